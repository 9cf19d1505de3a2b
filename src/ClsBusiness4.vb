''' <summary>
''' The reads of the database of ClsDataAccess4, as ClsBusiness does them for his43.
''' </summary>
Public Class ClsBusiness4

    Public Shared Lc_Business4 As ClsBusiness4 = New ClsBusiness4

    Public Shared Function SELECT_TABLE(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        ' The where text is appended after a space, so it must bring its own WHERE keyword, or be
        ' "" to read every row.
        Return ClsBusiness.Fill(ClsDataAccess4.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

    Public Shared Function SHOW_TABLE(ByVal condition As String) As DataSet
        ' The condition follows SHOW TABLES directly.
        Return ClsBusiness.Fill(ClsDataAccess4.Conn(), "SHOW TABLES " & condition)
    End Function

    Public Shared Function SHOW_TABLE_COLUMN(ByVal tableAndCondition As String) As DataSet
        ' The table name comes first, then any filter.
        Return ClsBusiness.Fill(ClsDataAccess4.Conn(), "SHOW COLUMNS FROM " & tableAndCondition)
    End Function

End Class
