''' <summary>
''' The writes of the database of ClsDataAccess6, as ClsBusinessEntity does them for his43.
''' </summary>
Public Class ClsBusinessEntity6

    Public Shared Lc_BusinessEntity6 As ClsBusinessEntity6 = New ClsBusinessEntity6

    Public Shared Function Insertm_table(ByVal tableAndColumns As String, ByVal values As String) As Boolean
        Return ClsBusinessEntity.Run(ClsDataAccess6.Conn(), "INSERT INTO " & tableAndColumns & " VALUES(" & values & ")")
    End Function

    Public Shared Function Updatem_table(ByVal table As String, ByVal setClause As String, ByVal where As String) As Boolean
        Return ClsBusinessEntity.Run(ClsDataAccess6.Conn(), "UPDATE " & table & " SET " & setClause & " WHERE " & where)
    End Function

End Class
