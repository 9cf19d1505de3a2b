' Edits a PostgreSQL connection profile held in an XML config file and lists the distinct table
' names recorded in l_configcheck. On load, the first DBMS node's children are read by position
' into the text boxes, copied into the ClsDataAccess2 globals, and then used to fill the list.
' cmdRun_Click writes the text boxes back into the same XML positions and then runs a SQL script
' file against a MySQL database built from the ClsDataAccess globals. cmdTest_Click tries an ODBC
' connection through the PG data source with the current text box values.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO
Imports System.IO.StreamReader
Imports System.Xml

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that handlers such as cmdRun_Click can attach to them
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdStart2 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkImportNew As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtScript As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdStop2 As System.Windows.Forms.Button
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

    ''' <summary>
    ''' The list column is set up before the config is read, so the list is ready even if loading
    ''' the XML fails.
    ''' </summary>
    Private Sub frmImport43FilePosgres_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xmlConnectionList As XmlNodeList
        Dim xmlDocument As XmlDocument
        Dim sServer As String
        cmdStop.Enabled = False
        Me.Label17.Text = ""
        Me.Label18.Text = ""

        With ListView1
            .Columns.Add("แฟ้ม", 244, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Try
            xmlDocument = New XmlDocument()
            xmlDocument.Load(ClsVariableShare.XmlConfigDbPath3)
            ' Only the first DBMS node is used, and its fields are matched by child position, not
            ' by element name: 0 database, 1 server, 2 host, 3 user, 4 password, 5 port.
            xmlConnectionList = xmlDocument.SelectNodes("/Configuration/Configurations/DBMS")
            Me.txtDatabaseName.Text = xmlConnectionList(0).ChildNodes.Item(0).InnerText.ToString()
            ' Child 1 is read into sServer but is not placed in any text box, and cmdRun_Click
            ' never writes it back.
            sServer = xmlConnectionList(0).ChildNodes.Item(1).InnerText.ToString()
            Me.txtHost.Text = xmlConnectionList(0).ChildNodes.Item(2).InnerText.ToString()
            Me.txtUserID.Text = xmlConnectionList(0).ChildNodes.Item(3).InnerText.ToString()
            Me.txtPassword.Text = xmlConnectionList(0).ChildNodes.Item(4).InnerText.ToString()
            Me.txtPort.Text = xmlConnectionList(0).ChildNodes.Item(5).InnerText.ToString()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
        ' These assignments run even after a failed load, so the ClsDataAccess2 globals can end up
        ' holding empty strings.
        ClsDataAccess2.G_DBName2 = txtDatabaseName.Text
        ClsDataAccess2.G_DBIPServer2 = txtHost.Text
        ClsDataAccess2.G_DBPortServer2 = txtPort.Text
        ClsDataAccess2.G_DBUserName2 = txtUserID.Text
        ' The password is stored lower-cased in the global, while the text box and the XML keep
        ' the original casing.
        ClsDataAccess2.G_DBPassword2 = txtPassword.Text.ToLower().ToLower()
        ShowData()
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        ' Grouping by m_TABLE and ordering by it gives each table name once, sorted, so the list
        ' shows one row per name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_configcheck", " GROUP BY m_TABLE ORDER BY m_TABLE  ")


        ' The code assumes the returned DataSet has at least one table; only the row count is
        ' checked.
        If ds.Tables(0).Rows.Count > 0 Then 'Check ค่าว่าง
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per row and shades alternating rows.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim item() As String = Nothing
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim D_PID As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate and EndUpdate stop the list from redrawing on each Add while it is being
            ' filled.
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' A null M_TABLE becomes an empty item, so row positions stay in step with the
                ' result set.
                If Not IsDBNull(dr("M_TABLE")) Then
                    lvi = ListView1.Items.Add(dr("M_TABLE"))
                Else
                    lvi = ListView1.Items.Add("")
                End If
                ' Items at indexes 0, 2 and 4 are shaded and 1, 3 and 5 are not, which gives
                ' alternating stripes starting with the first row.
                If (lvi.Index Mod 2 = 0) Then
                    lvi.BackColor = Color.LightBlue
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim OConn As New OdbcConnection ' ADO.net
        Dim szConnString As String

        ' The ODBC data source PG supplies the driver, and the database, server, port, uid and pwd
        ' values from the text boxes override its settings.
        szConnString = "Dsn=PG;" & _
                    "database=" & txtDatabaseName.Text & ";" & _
                    "server=" & txtHost.Text & ";" & _
                    "port=" & txtPort.Text & ";" & _
                    "uid=" & txtUserID.Text & ";" & _
                    "pwd=" & txtPassword.Text & ";"


        With OConn
            .ConnectionString = szConnString
        End With

        ' A successful Open shows a confirmation, and any failure shows the exception text
        ' instead.
        Try
            OConn.Open()
            MessageBox.Show("เชื่อมต่อฐานข้อมูลได้", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        Dim xmlConnectionList As XmlNodeList
        Dim xmlXmlDocument As XmlDocument = New XmlDocument()
        ' Loading and saving the XML happen outside the Try, so a missing or unwritable file
        ' raises out of the handler before the script runs.
        xmlXmlDocument.Load(ClsVariableShare.XmlConfigDbPath3)
        xmlConnectionList = xmlXmlDocument.SelectNodes("/Configuration/Configurations/DBMS")

        ' The values are written back to the same child positions that the load handler reads;
        ' position 1 is left unchanged.
        xmlConnectionList(0).ChildNodes.Item(0).InnerText = txtDatabaseName.Text
        xmlConnectionList(0).ChildNodes.Item(2).InnerText = txtHost.Text
        xmlConnectionList(0).ChildNodes.Item(3).InnerText = txtUserID.Text
        xmlConnectionList(0).ChildNodes.Item(4).InnerText = txtPassword.Text
        xmlConnectionList(0).ChildNodes.Item(5).InnerText = txtPort.Text
        'Save the data in XML file
        xmlXmlDocument.Save(ClsVariableShare.XmlConfigDbPath3)
        Dim connstr As String = ""
        Dim cmd As MySqlCommand = New MySqlCommand()

        ' This connection uses the ClsDataAccess globals, not the ClsDataAccess2 values set from
        ' this form, and always targets the his43 database.
        connstr = "Data Source=" & ClsDataAccess.G_DBIPServer & ";" & _
                          "Port=" & ClsDataAccess.G_DBPortServer & ";" & _
                          "User Id=" & ClsDataAccess.G_DBUserName & ";" & _
                          "Pwd=" & ClsDataAccess.G_DBPassword & ";" & _
                          "Database=his43"

        Try
            Dim myConnection As Object
            myConnection = New MySql.Data.MySqlClient.MySqlConnection(connstr)
            ' A new connection always starts Closed, so this branch runs whenever construction
            ' succeeds.
            If myConnection.State = ConnectionState.Closed Then
                myConnection.Open()
                Dim mytext As String = Application.StartupPath & "\Script\l_script_43_p3.sql"
                ' The whole script file is sent as one command text, so it runs in a single
                ' ExecuteNonQuery call.
                cmd = New MySqlCommand(System.IO.File.ReadAllText(mytext), myConnection)
                cmd.ExecuteNonQuery()
            End If
        Catch myerror As Exception
        End Try

        ' The confirmation is shown whether or not the script ran, so it only confirms that the
        ' XML was saved.
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
