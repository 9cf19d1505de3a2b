#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The central online server; the forms set host, port, user, password and database from table l_config_mypcu_pro (or Config\ConfigDB3.xml).
''' getDB_Conn_db3 opens the shared connection with the G_DB*3 settings; Conn opens it again when
''' they have changed since.
''' </summary>
Public Class ClsDataAccess3

    Public Shared G_ConnMDB_MySql3 As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBName3 As String = ""
    Public Shared G_DBIPServer3 As String = ""
    Public Shared G_DBUserName3 As String = ""
    Public Shared G_DBPassword3 As String = ""
    Public Shared G_DBPortServer3 As String = ""
    Public Shared Lc_DataAcc3 As ClsDataAccess3 = New ClsDataAccess3
    Private Shared ConnectedTo As String = ""

    Public Function getDB_Conn_db3() As Boolean
        ConnectedTo = Settings()
        Return ClsDataAccess.Connect(G_ConnMDB_MySql3, G_DBIPServer3, G_DBPortServer3, G_DBUserName3, G_DBPassword3, G_DBName3)
    End Function

    Private Shared Function Settings() As String
        Return G_DBIPServer3 & ";" & G_DBPortServer3 & ";" & G_DBUserName3 & ";" & G_DBPassword3 & ";" & G_DBName3
    End Function

    Friend Shared Function Conn() As MySqlConnection
        If G_ConnMDB_MySql3.State <> ConnectionState.Open OrElse ConnectedTo <> Settings() Then
            Lc_DataAcc3.getDB_Conn_db3()
        End If
        Return G_ConnMDB_MySql3
    End Function

End Class
