''' <summary>
''' The writes of the database of ClsDataAccess4, as ClsBusinessEntity does them for his43.
''' </summary>
Public Class ClsBusinessEntity4

    Public Shared Lc_BusinessEntity4 As ClsBusinessEntity4 = New ClsBusinessEntity4

    Public Shared Function Insertm_table(ByVal tableAndColumns As String, ByVal values As String) As Boolean
        Return ClsBusinessEntity.Run(ClsDataAccess4.Conn(), "INSERT INTO " & tableAndColumns & " VALUES(" & values & ")")
    End Function

End Class
