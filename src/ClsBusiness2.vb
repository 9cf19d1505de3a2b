''' <summary>
''' The reads of the database of ClsDataAccess2, as ClsBusiness does them for his43.
''' </summary>
Public Class ClsBusiness2

    ''' <summary>
    ''' Every member is Shared, so no call goes through this instance.
    ''' </summary>
    Public Shared Lc_Business2 As ClsBusiness2 = New ClsBusiness2

    Public Shared Function SELECT_TABLE(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        ' The where text is appended after a space as it stands, so it carries its own keyword or
        ' is "". For example, fields "*", table "t" and where "WHERE ID=1" give SELECT * FROM t
        ' WHERE ID=1. ClsDataAccess2.Conn reopens the connection when it is closed or when the
        ' G_DB*2 settings have changed.
        Return ClsBusiness.Fill(ClsDataAccess2.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

    Public Shared Function SELECT_TABLE_db2(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        ' This builds exactly the same statement as SELECT_TABLE.
        Return ClsBusiness.Fill(ClsDataAccess2.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

    Public Shared Function SELECT_SQL(ByVal sql As String) As DataSet
        Return ClsBusiness.Fill(ClsDataAccess2.Conn(), sql)
    End Function

    Public Shared Function SHOW_TABLE(ByVal condition As String) As DataSet
        ' The condition follows SHOW TABLES directly, such as a LIKE pattern.
        Return ClsBusiness.Fill(ClsDataAccess2.Conn(), "SHOW TABLES " & condition)
    End Function

    Public Shared Function SHOW_TABLE_COLUMN(ByVal tableAndCondition As String) As DataSet
        ' The table name comes first, with any LIKE or WHERE after it.
        Return ClsBusiness.Fill(ClsDataAccess2.Conn(), "SHOW COLUMNS FROM " & tableAndCondition)
    End Function

End Class
