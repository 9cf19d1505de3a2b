' Windows form that builds the eclaimdb MySQL database from connection settings kept in a shared
' XML config file. On load, the host, user, password and port boxes are filled from the first DBMS
' node of that file. The run button stays disabled until the test button connects with those
' values and writes them back. Running asks for two confirmations and a password, then drops and
' recreates eclaimdb, runs the table script from Script\eclaimdb, copies the XML settings into the
' ClsDataAccessEc shared fields and imports one text file per lookup table. Each step appends a
' row to ListView1 as a progress log.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Text 'เพิ่ม Reference เอง
Imports System.Xml
Public Class frmEclaimDatabase
    ''' <summary>
    ''' The settings are read before the list column is built, so a config failure shows its message
    ''' but the log column is still created. cmdRun starts disabled and is enabled only by a
    ''' successful cmdTest_Click.
    ''' </summary>
    Private Sub frmEclaimDatabase_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdRun.Enabled = False
        Try
            Dim doc As New XmlDocument
            doc.Load(ClsVariableShare.XmlConfigDbPath)
            Dim Configurations As XmlNodeList = doc.SelectNodes("/Configuration/Configurations/DBMS")
            ' Child nodes 2 to 5 of the first DBMS node hold host, user, password and port in that
            ' order. cmdTest_Click and ConnectDB use the same positions, so reordering the XML
            ' elements affects all three. If there is no DBMS node, Item(0) is Nothing and the
            ' access throws into the Catch below.
            Dim strHost As String = Configurations.Item(0).ChildNodes(1).InnerText.ToString
            txtHost.Text = Configurations.Item(0).ChildNodes(2).InnerText.ToString
            txtUserID.Text = Configurations.Item(0).ChildNodes(3).InnerText.ToString
            txtPassword.Text = Configurations.Item(0).ChildNodes(4).InnerText.ToString
            txtPort.Text = Configurations.Item(0).ChildNodes(5).InnerText.ToString

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        'สร้างหัวข้อใน ListView
        With ListView1
            .Columns.Add("ขั้นตอนการดำเนินการ", 483, HorizontalAlignment.Center)
        End With
        ' The Details view is what makes the column header show; each later step adds one item to
        ' it as a log row.
        ListView1.View = View.Details
        ListView1.GridLines = False
    End Sub

    Private Sub cmdTest_Click(sender As System.Object, e As System.EventArgs) Handles cmdTest.Click
        ' No Database key is given, so this only checks that the server accepts these credentials,
        ' not that eclaimdb exists.
        Dim myConn As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";"
        Dim dbConn As MySqlConnection = New MySqlConnection(myConn)

        Dim strSQL As String = "SHOW DATABASE;"
        Dim dbComm As MySqlCommand = New MySqlCommand(strSQL)
        Try
            dbConn.Open()
            MessageBox.Show("ทำการเชื่อมต่อ MySQL ได้", vProgram)
            dbConn.Close()

            ' The settings are written back only after the open succeeds, so the file is updated
            ' only with values that have just connected.
            Dim doc As New XmlDocument
            doc.Load(ClsVariableShare.XmlConfigDbPath)
            Dim Configurations As XmlNodeList = doc.SelectNodes("/Configuration/Configurations/DBMS")
            Configurations(0).ChildNodes(2).InnerText = txtHost.Text
            Configurations(0).ChildNodes(3).InnerText = txtUserID.Text
            Configurations(0).ChildNodes(4).InnerText = txtPassword.Text
            Configurations(0).ChildNodes(5).InnerText = txtPort.Text
            doc.Save(ClsVariableShare.XmlConfigDbPath)
            cmdRun.Enabled = True
        Catch myerror As MySqlException
            ' Only MySqlException is caught here. An error while loading or saving the XML leaves
            ' this handler, although Finally still disposes the connection.
            MessageBox.Show("Error Connecting to Database: " & myerror.Message, vProgram)
            cmdRun.Enabled = False
        Finally
            dbConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The rebuild is destructive, and every step below runs in sequence inside this handler. If
    ''' ImportData2 rethrows, the remaining tables are not imported and the final message is never
    ''' shown.
    ''' </summary>
    Private Sub cmdRun_Click(sender As System.Object, e As System.EventArgs) Handles cmdRun.Click
        If MessageBox.Show("คุณต้องการสร้างฐานข้อมูล e-Claim ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการสร้างฐานข้อมูล e-Claim ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim xInput As String = String.Empty
        Dim xMsg As String = String.Empty
        Dim xTitle As String = String.Empty
        xInput = "กรุณามใส่ Password"
        xMsg = "กรุณามใส่ Password"
        xTitle = ""

        ' InputBox returns an empty string on Cancel. That never matches the expected value, which
        ' is a fixed non-empty prefix joined with vHcode, so cancelling exits here.
        Dim result = InputBox(xInput, xMsg, xTitle)
        If result <> "mypcu" & vHcode Then
            MessageBox.Show("รหัสผ่านไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim myConn As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";"
        Dim dbConn As MySqlConnection = New MySqlConnection(myConn)
        ' Both statements run as one command on a connection with no Database key, since eclaimdb
        ' may not exist yet. Dropping first discards any existing eclaimdb data.
        Dim strSQL As String = "DROP DATABASE IF EXISTS eclaimdb ; CREATE DATABASE eclaimdb DEFAULT CHARACTER SET utf8 DEFAULT COLLATE utf8_general_ci;"
        Dim dbComm As MySqlCommand = New MySqlCommand(strSQL)
        dbComm.Connection = dbConn
        Try
            dbConn.Open()
            dbComm.ExecuteNonQuery()
        Catch ex As Exception
            ' A failure is only displayed; execution still continues into SetupStructure and the
            ' imports.
            MessageBox.Show(ex.Message)
        End Try


        Dim objItem As ListViewItem = New ListViewItem
        objItem.UseItemStyleForSubItems = False
        objItem.Text = "สร้างฐานข้อมูลเรียบร้อยแล้ว"
        ListView1.Items.Add(objItem)
        ' The new row is shaded Honeydew when its Index is even, which gives alternating colours;
        ' for example, the third row has Index 2 and is shaded. The condition uses only the new
        ' item's Index, and the same block follows every log row below.
        For I As Integer = 0 To ListView1.Items.Count - 1
            If objItem.Index Mod 2 = 0 Then
                objItem.BackColor = System.Drawing.Color.Honeydew
                objItem.SubItems.Item(0).BackColor = Color.Honeydew
            End If
        Next
        ListView1.Refresh()

        ' This must come after CREATE DATABASE, because SetupStructure connects with
        ' Database=eclaimdb.
        SetupStructure()

        ' Copies the saved XML settings into the ClsDataAccessEc shared fields before any
        ' ImportData2 call reaches that class.
        ConnectDB()
        'Drug Data
        ImportData2("l_drug")
        ' Each call empties the named table and reloads it from Script\eclaimdb\<name>.txt. The
        ' calls run strictly in this order and stop at the first one that rethrows.
        ImportData2("l_icd101")
        ImportData2("l_hospital")
        ImportData2("l_instrumentitem")
        ImportData2("l_icd10_chk")
        ImportData2("l_department")
        ImportData2("l_c40i10")
        ImportData2("l_icdcm1")
        ImportData2("l_sev7")
        ImportData2("l_c40ccex")
        ImportData2("l_validatedata")
        ImportData2("l_hospital_register")
        ImportData2("l_specialdiag")
        ImportData2("l_icd09_chk")
        ImportData2("l_c40proc")
        ImportData2("l_caformula")
        ImportData2("l_hrib")
        ImportData2("l_c40drg")
        ImportData2("l_sev13")
        ImportData2("l_caformula_details")
        ImportData2("l_c40prpdc")
        ImportData2("l_c40ax")
        ImportData2("l_c40da")
        ImportData2("l_accpid")
        ImportData2("l_icd10_ca")
        ImportData2("l_sev6")
        ImportData2("l_titles")
        ImportData2("l_c40dc")
        ImportData2("l_drug_ca")
        ImportData2("l_sev15")
        ImportData2("l_serviceother")
        ImportData2("l_drug_nhso")
        ImportData2("l_c40pdc")
        ImportData2("l_c40dcv")
        ImportData2("l_hcae_dw")
        ImportData2("l_caradio")
        ImportData2("l_province")
        ImportData2("l_c40pdc")
        ImportData2("l_nation")
        ImportData2("l_c40cclm")
        ImportData2("l_inscl")
        ImportData2("l_caprotocol")
        ImportData2("l_hospital_special")
        ImportData2("l_c40pcom")
        ImportData2("l_hospital_type")
        ImportData2("l_occupations")
        ImportData2("l_medical_supplies")
        ImportData2("l_projectcode")
        ImportData2("l_company_insttype")
        ImportData2("l_right")
        ImportData2("l_intensive_care_units")
        ImportData2("l_c40bmdc")
        ImportData2("l_inst_surgery_type")
        ImportData2("l_warning_error")
        ImportData2("l_drugremark")
        ImportData2("l_serviceitem")
        ImportData2("l_ll_protocol")
        ImportData2("l_status")
        ImportData2("l_cagroup")
        ImportData2("l_ppcom")
        ImportData2("l_appeal_reason")
        ImportData2("l_hc")
        ImportData2("l_icdcm_ca")
        ImportData2("l_drug_group")
        ImportData2("l_lkverify")
        ImportData2("l_unaccpid")
        ImportData2("l_c40adjrw")
        ImportData2("l_drug_dosageform")
        ImportData2("l_ll_type")
        ImportData2("l_protocol")
        ImportData2("l_laboratory")
        ImportData2("l_marital_status")
        ImportData2("l_relation_desc")
        ImportData2("l_databaseversion")
        ImportData2("l_config")

        ' Reached only when no import rethrew.
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MessageBox.Show("ติดตั้งฐานข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Runs the whole eclaimdb.sql script against the freshly created database and logs a start row
    ''' and an end row. Any exception, including a missing script file or a failed connection, is
    ''' swallowed by the empty Catch. In that case the end row and the success message still appear.
    ''' </summary>
    Private Sub SetupStructure()
        Dim objDbDatatSource As String = ""
        Dim objConComm As New MySqlCommand
        Dim objItem As ListViewItem = New ListViewItem
        Dim subItem As ListViewItem = New ListViewItem
        objItem.UseItemStyleForSubItems = False
        objItem.Text = "สร้างตารางและ UPDATE ตาราง....."
        ListView1.Items.Add(objItem)
        For I As Integer = 0 To ListView1.Items.Count - 1
            If objItem.Index Mod 2 = 0 Then
                objItem.BackColor = System.Drawing.Color.Honeydew
                objItem.SubItems.Item(0).BackColor = Color.Honeydew
            End If
        Next
        ListView1.Refresh()

        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        objDbDatatSource = "Data Source=" & txtHost.Text & _
            ";Port=" & txtPort.Text & _
            ";User Id=" & txtUserID.Text & _
            ";Pwd=" & txtPassword.Text & _
            ";Database=eclaimdb"
        ' Because con is typed Object, State, Open and its use as the command's connection are
        ' resolved by late binding at run time.
        Dim con As Object
        Try
            con = New MySqlConnection(objDbDatatSource)
            ' A newly constructed connection is Closed, so this branch runs whenever the
            ' constructor succeeds.
            If con.State = ConnectionState.Closed Then
                con.Open()
                Dim sfile As String = Application.StartupPath + "\Script\eclaimdb\eclaimdb.sql"
                ' The whole file is sent as a single command text, relying on the connector
                ' accepting several semicolon-separated statements in one command.
                objConComm = New MySqlCommand(File.ReadAllText(sfile), con)
                objConComm.ExecuteNonQuery()
            End If
        Catch ex As Exception

        End Try
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        subItem.UseItemStyleForSubItems = False
        subItem.Text = "สร้างตารางและ UPDATE ตาราง เรียบร้อยแล้ว"
        ListView1.Items.Add(subItem)
        For I As Integer = 0 To ListView1.Items.Count - 1
            If subItem.Index Mod 2 = 0 Then
                subItem.BackColor = System.Drawing.Color.Honeydew
                subItem.SubItems.Item(0).BackColor = Color.Honeydew
            End If
        Next
        ListView1.Refresh()
        MessageBox.Show("ติดตั้งฐานข้อมูลเรียบร้อยแล้ว ดำเนินการนำเข้ารหัสมาตรฐานต่อ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Blanks the four ClsDataAccessEc connection fields, then refills them from the same XML node
    ''' positions that the form reads on load. If the XML read fails partway, the values read before
    ''' the failure are written and the rest stay as initialized.
    ''' </summary>
    Private Sub ConnectDB()
        Dim xHost As String = ""
        Dim xPort As String = ""
        Dim xUser As String = ""
        Dim xPass As String = ""
        Dim tmpDBIPServer As String = ClsDataAccessEc.G_DBIPServerEc
        Dim tmpDBUserName As String = ClsDataAccessEc.G_DBUserNameEc
        Dim tmpDBPassword As String = ClsDataAccessEc.G_DBPasswordEc
        Dim tmpDBPortServer As String = ClsDataAccessEc.G_DBPortServerEc
        ClsDataAccessEc.G_DBIPServerEc = xHost
        ClsDataAccessEc.G_DBPortServerEc = xPort
        ClsDataAccessEc.G_DBUserNameEc = xUser
        ClsDataAccessEc.G_DBPasswordEc = xPass

        Try
            Dim doc As New XmlDocument
            doc.Load(ClsVariableShare.XmlConfigDbPath)
            Dim Configurations As XmlNodeList = doc.SelectNodes("/Configuration/Configurations/DBMS")
            Dim strHost As String = Configurations.Item(0).ChildNodes(1).InnerText.ToString
            xHost = Configurations.Item(0).ChildNodes(2).InnerText.ToString
            xUser = Configurations.Item(0).ChildNodes(3).InnerText.ToString
            xPass = Configurations.Item(0).ChildNodes(4).InnerText.ToString
            xPort = Configurations.Item(0).ChildNodes(5).InnerText.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ClsDataAccessEc.G_DBIPServerEc = xHost
        ClsDataAccessEc.G_DBPortServerEc = xPort
        ClsDataAccessEc.G_DBUserNameEc = xUser
        ClsDataAccessEc.G_DBPasswordEc = xPass
    End Sub

    ''' <summary>
    ''' Empties the table named by strData and, if the matching text file exists, reloads it with
    ''' load_table and logs start and end rows. For example, strData = "l_drug" uses
    ''' &lt;StartupPath&gt;\Script\eclaimdb\l_drug.txt.
    ''' </summary>
    Private Sub ImportData2(ByVal strData As String)
        Dim objDbDatatSource As String = ""
        Dim objConComm As New MySqlCommand
        Dim objItem As ListViewItem = New ListViewItem
        Dim subItem As ListViewItem = New ListViewItem

        ' Truncation happens before the file check, so a table with no .txt file is left empty and
        ' no log row is added for it.
        ClsBusinessEntityEc.Lc_BusinessEntityEc.Turncate_table(strData)
        If System.IO.File.Exists(Application.StartupPath + "\Script\eclaimdb\" + strData + ".txt") Then

            objItem.UseItemStyleForSubItems = False
            objItem.Text = "ปรับปรุงและนำเข้าตาราง " + strData + "......"
            ListView1.Items.Add(objItem)
            For I As Integer = 0 To ListView1.Items.Count - 1
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = System.Drawing.Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()

            ' Called before each load; load_table then receives the file path, the table name and
            ' an empty third argument.
            ClsDataAccessEc.Lc_DataAccEc.getDB_ConnEc()

            Try
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ClsBusinessEntityEc.Lc_BusinessEntityEc.load_table(Application.StartupPath + "\Script\eclaimdb\" + strData + ".txt", strData, "")
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Catch ex As System.IO.FileNotFoundException
            Catch ex As Exception
                ' FileNotFoundException is ignored by the clause above. Any other error is shown
                ' and rethrown, and since cmdRun_Click does not catch it, that ends the import
                ' sequence.
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try

            subItem.UseItemStyleForSubItems = False
            subItem.Text = "ปรับปรุงและนำเข้าตาราง " + strData + " เรียบร้อยแล้ว"
            ListView1.Items.Add(subItem)
            For I As Integer = 0 To ListView1.Items.Count - 1
                If subItem.Index Mod 2 = 0 Then
                    subItem.BackColor = System.Drawing.Color.Honeydew
                    subItem.SubItems.Item(0).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
            ListView1.Focus()
            ' Gives the list focus and marks the newest log row as the focused item.
            ListView1.Items(ListView1.Items.Count - 1).Focused = True
        End If
    End Sub

End Class
