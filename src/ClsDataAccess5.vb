#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The chat server that frmMyPCU_Chat sets before use.
''' getDB_Conn_db5 opens the shared connection with the G_DB*5 settings; Conn opens it again when
''' they have changed since.
''' </summary>
Public Class ClsDataAccess5

    Public Shared G_ConnMDB_MySql5 As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBName5 As String = ""
    Public Shared G_DBIPServer5 As String = ""
    Public Shared G_DBUserName5 As String = ""
    Public Shared G_DBPassword5 As String = ""
    Public Shared G_DBPortServer5 As String = ""
    Public Shared Lc_DataAcc5 As ClsDataAccess5 = New ClsDataAccess5
    Private Shared ConnectedTo As String = ""

    Public Function getDB_Conn_db5() As Boolean
        ConnectedTo = Settings()
        Return ClsDataAccess.Connect(G_ConnMDB_MySql5, G_DBIPServer5, G_DBPortServer5, G_DBUserName5, G_DBPassword5, G_DBName5)
    End Function

    Private Shared Function Settings() As String
        Return G_DBIPServer5 & ";" & G_DBPortServer5 & ";" & G_DBUserName5 & ";" & G_DBPassword5 & ";" & G_DBName5
    End Function

    Friend Shared Function Conn() As MySqlConnection
        If G_ConnMDB_MySql5.State <> ConnectionState.Open OrElse ConnectedTo <> Settings() Then
            Lc_DataAcc5.getDB_Conn_db5()
        End If
        Return G_ConnMDB_MySql5
    End Function

End Class
