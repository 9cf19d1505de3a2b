''' <summary>
''' The writes of the database of ClsDataAccess5, as ClsBusinessEntity does them for his43.
''' </summary>
Public Class ClsBusinessEntity5

    Public Shared Lc_BusinessEntity5 As ClsBusinessEntity5 = New ClsBusinessEntity5

    Public Shared Function Insertm_table(ByVal tableAndColumns As String, ByVal values As String) As Boolean
        Return ClsBusinessEntity.Run(ClsDataAccess5.Conn(), "INSERT INTO " & tableAndColumns & " VALUES(" & values & ")")
    End Function

    Public Shared Function Updatem_table(ByVal table As String, ByVal setClause As String, ByVal where As String) As Boolean
        Return ClsBusinessEntity.Run(ClsDataAccess5.Conn(), "UPDATE " & table & " SET " & setClause & " WHERE " & where)
    End Function

End Class
