#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The work-time server that frmUserRegisterWork and frmReportWorkerTime set from l_config before use.
''' getDB_Conn_db6 opens the shared connection with the G_DB*6 settings; Conn opens it again when
''' they have changed since.
''' </summary>
Public Class ClsDataAccess6

    Public Shared G_ConnMDB_MySql6 As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBName6 As String = ""
    Public Shared G_DBIPServer6 As String = ""
    Public Shared G_DBUserName6 As String = ""
    Public Shared G_DBPassword6 As String = ""
    Public Shared G_DBPortServer6 As String = ""
    Public Shared Lc_DataAcc6 As ClsDataAccess6 = New ClsDataAccess6
    Private Shared ConnectedTo As String = ""

    Public Function getDB_Conn_db6() As Boolean
        ConnectedTo = Settings()
        Return ClsDataAccess.Connect(G_ConnMDB_MySql6, G_DBIPServer6, G_DBPortServer6, G_DBUserName6, G_DBPassword6, G_DBName6)
    End Function

    Private Shared Function Settings() As String
        Return G_DBIPServer6 & ";" & G_DBPortServer6 & ";" & G_DBUserName6 & ";" & G_DBPassword6 & ";" & G_DBName6
    End Function

    Friend Shared Function Conn() As MySqlConnection
        If G_ConnMDB_MySql6.State <> ConnectionState.Open OrElse ConnectedTo <> Settings() Then
            Lc_DataAcc6.getDB_Conn_db6()
        End If
        Return G_ConnMDB_MySql6
    End Function

End Class
