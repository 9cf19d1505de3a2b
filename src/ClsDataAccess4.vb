#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The server that frmCheckTableMyHosp, frmThaiRefer and frmUpdateLookUp set before use.
''' getDB_Conn_db4 opens the shared connection with the G_DB*4 settings; Conn opens it again when
''' they have changed since.
''' </summary>
Public Class ClsDataAccess4

    Public Shared G_ConnMDB_MySql4 As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBName4 As String = ""
    Public Shared G_DBIPServer4 As String = ""
    Public Shared G_DBUserName4 As String = ""
    Public Shared G_DBPassword4 As String = ""
    Public Shared G_DBPortServer4 As String = ""
    Public Shared Lc_DataAcc4 As ClsDataAccess4 = New ClsDataAccess4
    Private Shared ConnectedTo As String = ""

    Public Function getDB_Conn_db4() As Boolean
        ConnectedTo = Settings()
        Return ClsDataAccess.Connect(G_ConnMDB_MySql4, G_DBIPServer4, G_DBPortServer4, G_DBUserName4, G_DBPassword4, G_DBName4)
    End Function

    Private Shared Function Settings() As String
        Return G_DBIPServer4 & ";" & G_DBPortServer4 & ";" & G_DBUserName4 & ";" & G_DBPassword4 & ";" & G_DBName4
    End Function

    Friend Shared Function Conn() As MySqlConnection
        If G_ConnMDB_MySql4.State <> ConnectionState.Open OrElse ConnectedTo <> Settings() Then
            Lc_DataAcc4.getDB_Conn_db4()
        End If
        Return G_ConnMDB_MySql4
    End Function

End Class
