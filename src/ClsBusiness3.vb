''' <summary>
''' The reads of the database of ClsDataAccess3, as ClsBusiness does them for his43.
''' </summary>
Public Class ClsBusiness3

    Public Shared Lc_Business3 As ClsBusiness3 = New ClsBusiness3

    Public Shared Function SELECT_TABLE(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        Return ClsBusiness.Fill(ClsDataAccess3.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

    ''' <summary>The server's day of the week as DOW (1 Sunday ... 7 Saturday).</summary>
    Public Shared Function SHOW_DAY() As DataSet
        Return ClsBusiness.Fill(ClsDataAccess3.Conn(), "SELECT DAYOFWEEK(NOW()) AS DOW")
    End Function

End Class
