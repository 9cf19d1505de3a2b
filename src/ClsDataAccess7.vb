#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The server that the star, NSAID and drug-buy forms connect to (settings set by the caller).
''' getDB_Conn_db7 opens the shared connection with the G_DB*7 settings; Conn opens it again when
''' they have changed since.
''' </summary>
Public Class ClsDataAccess7

    Public Shared G_ConnMDB_MySql7 As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBName7 As String = ""
    Public Shared G_DBIPServer7 As String = ""
    Public Shared G_DBUserName7 As String = ""
    Public Shared G_DBPassword7 As String = ""
    Public Shared G_DBPortServer7 As String = ""
    Public Shared Lc_DataAcc7 As ClsDataAccess7 = New ClsDataAccess7
    Private Shared ConnectedTo As String = ""

    Public Function getDB_Conn_db7() As Boolean
        ConnectedTo = Settings()
        Return ClsDataAccess.Connect(G_ConnMDB_MySql7, G_DBIPServer7, G_DBPortServer7, G_DBUserName7, G_DBPassword7, G_DBName7)
    End Function

    Private Shared Function Settings() As String
        Return G_DBIPServer7 & ";" & G_DBPortServer7 & ";" & G_DBUserName7 & ";" & G_DBPassword7 & ";" & G_DBName7
    End Function

    Friend Shared Function Conn() As MySqlConnection
        If G_ConnMDB_MySql7.State <> ConnectionState.Open OrElse ConnectedTo <> Settings() Then
            Lc_DataAcc7.getDB_Conn_db7()
        End If
        Return G_ConnMDB_MySql7
    End Function

End Class
