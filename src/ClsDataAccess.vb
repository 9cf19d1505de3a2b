#Region "Imports"

Imports System.Xml
Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The program's own database his43. getDB_Conn reads host, user, password and port from
''' Config\ConfigDB.xml (/Configuration/Configurations/DBMS, children 2 to 5) and opens the shared
''' connection that ClsBusiness and ClsBusinessEntity use. The other families (ClsDataAccess2 ...
''' ClsDataAccess7) take their settings from the forms and use the same Query and Execute.
''' </summary>
Public Class ClsDataAccess

    Public Shared G_ConnMDB_MySql As New MySql.Data.MySqlClient.MySqlConnection
    Public Shared G_DBName As String = "his43"
    Public Shared G_DBIPServer As String
    Public Shared G_DBUserName As String = ""
    Public Shared G_DBPassword As String = ""
    Public Shared G_DBPortServer As String = ""
    Public Shared Lc_DataAcc As ClsDataAccess = New ClsDataAccess

    Public Function getDB_Conn() As Boolean
        Try
            Dim doc As New XmlDocument
            doc.Load(ClsVariableShare.XmlConfigDbPath)
            Dim nodes As XmlNodeList = doc.SelectNodes("/Configuration/Configurations/DBMS")
            G_DBIPServer = nodes.Item(0).ChildNodes(2).InnerText
            G_DBUserName = nodes.Item(0).ChildNodes(3).InnerText
            G_DBPassword = nodes.Item(0).ChildNodes(4).InnerText
            G_DBPortServer = nodes.Item(0).ChildNodes(5).InnerText
            Return Connect(G_ConnMDB_MySql, G_DBIPServer, G_DBPortServer, G_DBUserName, G_DBPassword, G_DBName)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>(Re)opens a shared connection; a failure shows the message and answers False.</summary>
    Friend Shared Function Connect(ByVal conn As MySqlConnection, ByVal host As String, ByVal port As String, ByVal user As String, ByVal password As String, ByVal database As String) As Boolean
        Try
            Dim builder As New MySqlConnectionStringBuilder
            builder.Server = host
            If port <> "" Then builder.Port = CUInt(port)
            builder.UserID = user
            builder.Password = password
            builder.Database = database
            builder.CharacterSet = "utf8mb4"
            builder.ConvertZeroDateTime = True
            builder.DefaultCommandTimeout = 0
            ' The file loads of ClsBusinessEntity send the file from this machine (LOAD DATA LOCAL INFILE).
            builder("AllowLoadLocalInfile") = True
            If conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If
            conn.ConnectionString = builder.ConnectionString
            conn.Open()
            Return True
        Catch myerror As MySqlException
            MsgBox(myerror.Message)
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>The his43 connection, opened from the settings first if it is not open.</summary>
    Friend Shared Function Conn() As MySqlConnection
        If G_ConnMDB_MySql.State <> ConnectionState.Open Then
            Lc_DataAcc.getDB_Conn()
        End If
        Return G_ConnMDB_MySql
    End Function

    ''' <summary>Runs a query and answers its rows as table 0 of a DataSet. Values go in as @p0, @p1 ...</summary>
    Friend Shared Function Query(ByVal connection As MySqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As DataSet
        Dim ds As New DataSet
        Using da As New MySqlDataAdapter(NewCommand(connection, sql, values))
            da.Fill(ds)
        End Using
        If ds.Tables.Count = 0 Then ds.Tables.Add()
        Return ds
    End Function

    ''' <summary>Runs a statement and answers the number of rows it touched.</summary>
    Friend Shared Function Execute(ByVal connection As MySqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Return NewCommand(connection, sql, values).ExecuteNonQuery()
    End Function

    Private Shared Function NewCommand(ByVal connection As MySqlConnection, ByVal sql As String, ByVal values() As Object) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, connection)
        cmd.CommandTimeout = 0
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd
    End Function

End Class
