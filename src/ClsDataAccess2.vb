#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The import source that frmDataFinding, frmImport43Files_JHCIS, frmMapData and frmLABFU_MAP set on screen (Config\ConfigDB2.xml).
''' getDB_Conn_db2 opens the shared connection with the G_DB*2 settings; Conn opens it again when
''' they have changed since.
''' </summary>
Public Class ClsDataAccess2

    Public Shared G_ConnMDB_MySql2 As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBName2 As String = ""
    Public Shared G_DBIPServer2 As String = ""
    Public Shared G_DBUserName2 As String = ""
    Public Shared G_DBPassword2 As String = ""
    Public Shared G_DBPortServer2 As String = ""
    Public Shared Lc_DataAcc2 As ClsDataAccess2 = New ClsDataAccess2
    Private Shared ConnectedTo As String = ""

    Public Function getDB_Conn_db2() As Boolean
        ConnectedTo = Settings()
        Return ClsDataAccess.Connect(G_ConnMDB_MySql2, G_DBIPServer2, G_DBPortServer2, G_DBUserName2, G_DBPassword2, G_DBName2)
    End Function

    Private Shared Function Settings() As String
        Return G_DBIPServer2 & ";" & G_DBPortServer2 & ";" & G_DBUserName2 & ";" & G_DBPassword2 & ";" & G_DBName2
    End Function

    Friend Shared Function Conn() As MySqlConnection
        If G_ConnMDB_MySql2.State <> ConnectionState.Open OrElse ConnectedTo <> Settings() Then
            Lc_DataAcc2.getDB_Conn_db2()
        End If
        Return G_ConnMDB_MySql2
    End Function

End Class
