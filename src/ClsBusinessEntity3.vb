''' <summary>
''' The writes of the database of ClsDataAccess3, as ClsBusinessEntity does them for his43.
''' </summary>
Public Class ClsBusinessEntity3

    Public Shared Lc_BusinessEntity3 As ClsBusinessEntity3 = New ClsBusinessEntity3

    Public Shared Function Insertm_table(ByVal tableAndColumns As String, ByVal values As String) As Boolean
        ' The values text goes between the parentheses unchanged, so the caller quotes each value.
        ' Run catches a failing statement, shows its message and answers False.
        Return ClsBusinessEntity.Run(ClsDataAccess3.Conn(), "INSERT INTO " & tableAndColumns & " VALUES(" & values & ")")
    End Function

    Public Shared Function Updatem_table(ByVal table As String, ByVal setClause As String, ByVal where As String) As Boolean
        ' The where text here takes no WHERE keyword, because this method adds it. Delete_table
        ' below expects the caller to supply it.
        Return ClsBusinessEntity.Run(ClsDataAccess3.Conn(), "UPDATE " & table & " SET " & setClause & " WHERE " & where)
    End Function

    Public Shared Function Delete_table(ByVal table As String, ByVal where As String) As Boolean
        ' The where text needs its own WHERE keyword. An empty one deletes every row.
        Return ClsBusinessEntity.Run(ClsDataAccess3.Conn(), "DELETE FROM " & table & " " & where)
    End Function

    Public Shared Function Insert_from_tmp(ByVal table As String, ByVal tmpTable As String, ByVal where As String) As Boolean
        ' SELECT * copies columns by position, so the work table needs the same columns in the
        ' same order.
        Return ClsBusinessEntity.Run(ClsDataAccess3.Conn(), "INSERT INTO " & table & " SELECT * FROM " & tmpTable & " " & where)
    End Function

    ''' <summary>Records an upload run of a unit (HOSPCODE) in the m_files_upload of the central server.</summary>
    Public Shared Function InstTables_m_FILE_UPLOAD(ByVal rowId As Object, ByVal fileName As String, ByVal hospcode As String, ByVal dateSend As Object, ByVal fileAmount As Object, ByVal amount As Object, ByVal userRec As Object) As Boolean
        ' The seven values go in as @p0 to @p6 parameters. The Object arguments are turned to text
        ' with ToString before Run is called, so a Nothing argument raises a
        ' NullReferenceException that reaches the caller instead of a message box.
        Return ClsBusinessEntity.Run(ClsDataAccess3.Conn(), "INSERT INTO m_files_upload (ROWID,FILENAME,HOSPCODE,DATE_SEND,FILE_AMOUNT,AMOUNT,USER_REC) VALUES(@p0,@p1,@p2,@p3,@p4,@p5,@p6)", _
                   rowId.ToString, fileName, hospcode, dateSend.ToString, fileAmount.ToString, amount.ToString, userRec.ToString)
    End Function

    Public Shared Sub load_table(ByVal file As String, ByVal table As String, ByVal columns As String)
        ' No lines are skipped. Errors from reading the file or from the load are not caught here,
        ' so they reach the caller.
        ClsBusinessEntity.LoadFile(ClsDataAccess3.Conn(), file, table, columns, 0)
    End Sub

    Public Shared Sub load_table4(ByVal file As String, ByVal table As String, ByVal columns As String)
        ' This makes the same call as load_table, also with 0 lines skipped.
        ClsBusinessEntity.LoadFile(ClsDataAccess3.Conn(), file, table, columns, 0)
    End Sub

End Class
