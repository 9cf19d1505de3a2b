''' <summary>
''' The reads of the database of ClsDataAccess7, as ClsBusiness does them for his43.
''' </summary>
Public Class ClsBusiness7

    Public Shared Lc_Business7 As ClsBusiness7 = New ClsBusiness7

    Public Shared Function SELECT_TABLE(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        Return ClsBusiness.Fill(ClsDataAccess7.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

End Class
