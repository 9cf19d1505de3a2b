' Opens the shared MySQL connection for the eclaimdb database. getDB_ConnEc builds a connection
' string from the shared server, user, password and port fields, reopens the one shared
' connection, then runs a USE statement to select the database. Callers must set those fields
' first. Errors are shown in a message box and returned as False.
#Region "Imports"

Imports System.Data.Odbc
Imports System.DBNull
Imports System.text
Imports MySql.Data.MySqlClient


#End Region

Public Class ClsDataAccessEc

    Public Shared G_ConnMDB_MySqlEc As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBPathNameEc As String
    Public Shared G_DBNameEc As String
    Public Shared G_DBIPServerEc As String
    Public Shared G_DBService_NameEc As String
    Public Shared G_DBSIDEc As String
    Public Shared G_DBUserNameEc As String = ""
    Public Shared G_DBPasswordEc As String = ""
    Public Shared G_DBPortServerEc As String = ""
    Public Shared Lc_DataAccEc As ClsDataAccessEc = New ClsDataAccessEc

    Public Function getDB_ConnEc() As Boolean
        Try
            Dim strConnection_MySql As String = ""
            G_DBNameEc = "eclaimdb"
            ' The database name is left out of this string and is chosen afterwards by the USE
            ' command.
            strConnection_MySql = "Data Source=" & G_DBIPServerEc & ";user id=" & G_DBUserNameEc & ";password=" & G_DBPasswordEc & ";port=" & G_DBPortServerEc & ";"
            With G_ConnMDB_MySqlEc
                ' Closing first lets a repeat call apply new settings, since the connection string
                ' cannot be changed while the connection is open.
                If .State = ConnectionState.Open Then
                    .Close()
                End If
                .ConnectionString = strConnection_MySql
                .Open()
                'Choose database
                Dim cmd = New MySqlCommand("Use " & G_DBNameEc, G_ConnMDB_MySqlEc)
                ''Running with no result
                cmd.ExecuteNonQuery()
            End With
            Return True
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MsgBox(myerror.Message)
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function


End Class
