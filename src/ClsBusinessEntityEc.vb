#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The writes of the e-claim database (ClsDataAccessEc), as ClsBusinessEntity does them for his43.
''' </summary>
Public Class ClsBusinessEntityEc

    Public Shared Lc_BusinessEntityEc As ClsBusinessEntityEc = New ClsBusinessEntityEc

    ''' <summary>The e-claim connection, opened first if it is not open.</summary>
    Private Shared Function Conn() As MySqlConnection
        If ClsDataAccessEc.G_ConnMDB_MySqlEc.State <> ConnectionState.Open Then
            ClsDataAccessEc.Lc_DataAccEc.getDB_ConnEc()
        End If
        Return ClsDataAccessEc.G_ConnMDB_MySqlEc
    End Function

    Public Shared Function Turncate_table(ByVal table As String) As Boolean
        Return ClsBusinessEntity.Run(Conn(), "TRUNCATE TABLE " & table)
    End Function

    Public Shared Sub load_table(ByVal file As String, ByVal table As String, ByVal columns As String)
        ClsBusinessEntity.LoadFile(Conn(), file, table, columns, 0)
    End Sub

End Class
