' Windows form that reads MySQL connection settings from an XML configuration file, shows them in
' text boxes and copies them into shared ClsDataAccess2 fields, then lists the table names found
' in l_configcheck. The Load handler reads the configuration first, sets vImport43 from the
' database name, and calls ShowData, which fetches rows and hands them to DisplayData to fill
' ListView1. cmdTest_Click opens a server connection with the entered values and writes them back
' to the same XML file only when that connection opens. The file path
' ClsVariableShare.XmlConfigDbPath2 and the vImport43 flag are shared by both handlers.
Imports MySql.Data.MySqlClient
Imports System.Xml
Imports System.Net.NetworkInformation.PhysicalAddress
Imports System.Net.NetworkInformation
Imports Microsoft.Win32.Registry
Imports System.Media
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Imports System.Net.Sockets
Imports MySql.Data

Imports System.Data.OleDb
Imports System.Security.Cryptography


Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdStop2 As System.Windows.Forms.Button
    Friend WithEvents cmdStart2 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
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
    Friend WithEvents cmdTest As System.Windows.Forms.Button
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
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents chkImportNew As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Adds the single list column before any rows are added, fills the fields from configuration,
    ''' and calls ShowData only after the ClsDataAccess2 connection fields have been assigned.
    ''' </summary>
    Private Sub frmImport43Files_JHCIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "ระบบการดึงเข้าข้อมูล 43 แฟ้ม "
        cmdStop.Enabled = False
        Label17.Text = ""
        Label18.Text = ""

        Dim Host3 As String

        With ListView1
            .Columns.Add("แฟ้ม", 244, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim xnList3 As XmlNodeList
        Dim xd As XmlDocument
        Try
            xd = New XmlDocument()
            ' If the file or the DBMS node cannot be read, the error is shown and the text boxes
            ' keep their designer values, which are still copied into the shared fields below.
            xd.Load(ClsVariableShare.XmlConfigDbPath2)

            xnList3 = xd.SelectNodes("/Configuration/Configurations/DBMS")
            ' DBMS child elements are read by position: 0 is the database name, 1 goes only to the
            ' local Host3, 2 is the host, 3 the user, 4 the password and 5 the port, so reordering
            ' elements in the XML shifts every value.
            txtDatabaseName.Text = xnList3(0).ChildNodes.Item(0).InnerText.ToString()
            Host3 = xnList3(0).ChildNodes.Item(1).InnerText.ToString()
            txtHost.Text = xnList3(0).ChildNodes.Item(2).InnerText.ToString()
            txtUserID.Text = xnList3(0).ChildNodes.Item(3).InnerText.ToString()
            txtPassword.Text = xnList3(0).ChildNodes.Item(4).InnerText.ToString()
            txtPort.Text = xnList3(0).ChildNodes.Item(5).InnerText.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ClsDataAccess2.G_DBName2 = txtDatabaseName.Text
        ClsDataAccess2.G_DBIPServer2 = txtHost.Text
        ClsDataAccess2.G_DBPortServer2 = txtPort.Text
        ClsDataAccess2.G_DBUserName2 = txtUserID.Text
        ClsDataAccess2.G_DBPassword2 = txtPassword.Text
        ' Only the exact name "jhcisdb" gives "1"; any other name, including an empty one, gives
        ' "2".
        If txtDatabaseName.Text = "jhcisdb" Then
            vImport43 = "1"
        Else
            vImport43 = "2"
        End If

        CheckBox2.Checked = True
        txtDatabaseName.UseSystemPasswordChar = True
        txtHost.UseSystemPasswordChar = True
        txtPort.UseSystemPasswordChar = True
        txtUserID.UseSystemPasswordChar = True
        ShowData()

    End Sub

    ''' <summary>
    ''' Recomputes vImport43 from the current text because the database name may have been edited
    ''' since Load.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        If txtDatabaseName.Text = "jhcisdb" Then
            vImport43 = "1"
        Else
            vImport43 = "2"
        End If

        ' The string has no database name, so opening it checks only that the host and port are
        ' reachable and the credentials are accepted.
        Dim ConnectionString As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";"
        Dim sql As String = "SHOW DATABASE;"
        Dim mySqlCon As New MySqlConnection(ConnectionString)
        Dim myCommand As New MySqlCommand(sql)

        Try

            ' A MySqlException from Open skips the XML save, so failed settings are never written;
            ' errors of any other type, such as a missing configuration file, are not caught by
            ' this handler.
            mySqlCon.Open()
            MessageBox.Show("ทำการเชื่อมต่อ MySQL ได้", vProgram)
            mySqlCon.Close()
            Dim xnList2 As XmlNodeList
            Dim xd As New XmlDocument()
            xd.Load(ClsVariableShare.XmlConfigDbPath2)

            xnList2 = xd.SelectNodes("/Configuration/Configurations/DBMS")
            ' Writes back by the same positions read in Load, leaving element 1 unchanged.
            xnList2(0).ChildNodes.Item(0).InnerText = txtDatabaseName.Text
            xnList2(0).ChildNodes.Item(2).InnerText = txtHost.Text
            xnList2(0).ChildNodes.Item(3).InnerText = txtUserID.Text
            xnList2(0).ChildNodes.Item(4).InnerText = txtPassword.Text
            xnList2(0).ChildNodes.Item(5).InnerText = txtPort.Text

            xd.Save(ClsVariableShare.XmlConfigDbPath2)
        Catch ex As MySqlException
            MessageBox.Show("Error Connecting to Database: " + ex.Message, vProgram)
        Finally
            ' Runs whether or not the connection or save succeeded, releasing the connection
            ' object.
            mySqlCon.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Asks ClsBusiness.Lc_Business.SELECT_TABLE for the M_TABLE column of l_configcheck with a
    ''' GROUP BY and ORDER BY suffix, giving one row per table name in sorted order; when no rows
    ''' come back the list is simply cleared.
    ''' </summary>
    Private Sub ShowData()
        Dim dsTemp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_configcheck", " GROUP BY m_TABLE ORDER BY m_TABLE  ")
        If dsTemp.Tables(0).Rows.Count > 0 Then

            DisplayData(dsTemp)
        Else
            ListView1.Items.Clear()
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the first table of the dataset, one item per row, between
    ''' BeginUpdate and EndUpdate so the control redraws once.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim listData As String() = Nothing
        Try
            Dim row As DataRow
            Dim li As ListViewItem
            Dim Hncode As String = ""
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' A null M_TABLE still adds an item, with empty text, so item positions stay
                ' aligned with row positions.
                If Not IsDBNull(row("M_TABLE")) Then

                    li = ListView1.Items.Add(row("M_TABLE"))
                Else
                    li = ListView1.Items.Add("")

                End If
                ' Shades items at even indexes, so with five rows the first, third and fifth
                ' (indexes 0, 2, 4) are light blue.
                If (li.Index Mod 2) = 0 Then '  if divisible by 2 
                    li.BackColor = Color.LightBlue
                End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' Any failure while filling the list is reported with the caption Error002 instead of
            ' propagating to the caller.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
