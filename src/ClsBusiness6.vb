''' <summary>
''' The reads of the database of ClsDataAccess6, as ClsBusiness does them for his43.
''' </summary>
Public Class ClsBusiness6

    Public Shared Lc_Business6 As ClsBusiness6 = New ClsBusiness6

    Public Shared Function SELECT_TABLE(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        Return ClsBusiness.Fill(ClsDataAccess6.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

End Class
