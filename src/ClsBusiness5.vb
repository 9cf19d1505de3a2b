''' <summary>
''' The reads of the database of ClsDataAccess5, as ClsBusiness does them for his43.
''' </summary>
Public Class ClsBusiness5

    Public Shared Lc_Business5 As ClsBusiness5 = New ClsBusiness5

    Public Shared Function SELECT_TABLE(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        Return ClsBusiness.Fill(ClsDataAccess5.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

    Public Shared Function MySQL_Sysdate() As String
        Return ClsBusiness.SysdateOn(ClsDataAccess5.Conn(), 0)
    End Function

End Class
