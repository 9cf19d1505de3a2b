''' <summary>
''' The writes of the database of ClsDataAccess7, as ClsBusinessEntity does them for his43.
''' </summary>
Public Class ClsBusinessEntity7

    Public Shared Lc_BusinessEntity7 As ClsBusinessEntity7 = New ClsBusinessEntity7

    Public Shared Function Insertm_table(ByVal tableAndColumns As String, ByVal values As String) As Boolean
        ' The values text is placed inside VALUES() as given. A failing statement shows a message
        ' and answers False.
        Return ClsBusinessEntity.Run(ClsDataAccess7.Conn(), "INSERT INTO " & tableAndColumns & " VALUES(" & values & ")")
    End Function

    Public Shared Function Updatem_table(ByVal table As String, ByVal setClause As String, ByVal where As String) As Boolean
        ' This method adds the WHERE keyword itself, so the where text is only the condition.
        Return ClsBusinessEntity.Run(ClsDataAccess7.Conn(), "UPDATE " & table & " SET " & setClause & " WHERE " & where)
    End Function

    Public Shared Function Delete_table(ByVal table As String, ByVal where As String) As Boolean
        ' Here the where text must carry its own WHERE keyword. An empty one removes every row.
        Return ClsBusinessEntity.Run(ClsDataAccess7.Conn(), "DELETE FROM " & table & " " & where)
    End Function

End Class
