' Sets up or updates the MySQL database his43 from a Windows Forms dialog, keeping its connection
' settings in XML config files that are read and written by the position of child elements. Load
' fills the text boxes from the config, cmdTest_Click checks those values by opening a connection
' and saves them back, and only that success enables cmdRun_Click. Run takes one of three paths. A
' full server install drops and recreates his43, runs a structure script and loads lookup tables
' from text files under Script. An update checks the structure, reruns an update script and
' rewrites lab codes. A client setup only changes config flags. Each step reports progress by
' adding a striped row to ListView1, and ConnectDB copies the saved settings into the
' ClsDataAccess globals before data calls go through ClsBusiness and ClsBusinessEntity. The
' remaining routines repair data with fixed SQL statements, and Button1 runs Add506.
Imports System.IO
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Xml
Imports System.Text


Public Class frmSetup
    ''' <summary>
    ''' Prepares the form before the user can act: Run is disabled, the client checkbox is shown
    ''' only in install mode, the text boxes are filled from the main config, and the client flag is
    ''' read from the print config. Each config read has its own Try, so a bad main config still
    ''' lets the print flag be applied.
    ''' </summary>
    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' cmdTest_Click is the only place that sets this back to True, so a fresh form always
        ' needs a successful connection test first.
        cmdRun.Enabled = False

        ' chkClient is made visible only here, so in update mode (ConfigUpdate "0") the user
        ' cannot pick the client path unless the print config has already locked it on.
        If ConfigUpdate = "2" Then
            chkClient.Visible = True
        End If

        Dim nodes As XmlNodeList
        Dim doc As XmlDocument
        Dim strHost As String
        'Read Config 
        Try
            doc = New XmlDocument
            ' If the file is missing or has no DBMS node, the exception is caught and shown, and
            ' the text boxes keep their designer values.
            doc.Load(ClsVariableShare.XmlConfigDbPath)
            nodes = doc.SelectNodes("/Configuration/Configurations/DBMS")
            ' Values are read by index within the first DBMS node: child 1 into strHost, then
            ' children 2 to 5 into host, user, password and port. Comment nodes count in
            ' ChildNodes, so adding or reordering elements in the XML shifts every index used here
            ' and in cmdTest_Click and ConnectDB.
            strHost = nodes.Item(0).ChildNodes(1).InnerText.ToString
            txtHost.Text = nodes.Item(0).ChildNodes(2).InnerText.ToString
            txtUserID.Text = nodes.Item(0).ChildNodes(3).InnerText.ToString
            txtPassword.Text = nodes.Item(0).ChildNodes(4).InnerText.ToString
            txtPort.Text = nodes.Item(0).ChildNodes(5).InnerText.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        With ListView1
            ' One column, 483 pixels wide, holds every progress message added by the import
            ' helpers.
            .Columns.Add("ขั้นตอนการดำเนินการ", 483, HorizontalAlignment.Center)
        End With

        'Read Config Print
        Try
            doc = New XmlDocument
            ' The print config is a separate file. Its DBMS child 20 is the client flag that the
            ' client branch of cmdRun_Click writes.
            doc.Load(ClsVariableShare.XmlConfigDbPathPrint)
            nodes = doc.SelectNodes("/Configuration/Configurations/DBMS")
            ' When the flag is "1", the checkbox is forced on and disabled, so a machine already
            ' set up as a client can only take the client branch again.
            If nodes.Item(0).ChildNodes(20).InnerText.ToString = "1" Then
                chkClient.Checked = True
                chkClient.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try


        ' Details view is what makes the column header and the one-line rows appear.
        ListView1.View = View.Details
        ListView1.GridLines = False

    End Sub

    ''' <summary>
    ''' Tests the typed connection settings against the server with no database selected. On success
    ''' it saves the four fields to the main config and enables Run. Only MySqlException is caught,
    ''' so an XML load or save failure after the connection test propagates out of the handler.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click

        ' The text box values are pasted into the connection string as they are, so a value that
        ' contains ';' is read as a separator by the connector.
        Dim strCnString As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";"

        Dim cn As New MySqlConnection(strCnString)
        Dim strDatabase As String = "SHOW DATABASE;"
        Dim cm As New MySqlCommand(strDatabase)
        Dim doc As XmlDocument
        Dim nodes As XmlNodeList
        Try
            ' Opening the connection is the whole test. Reaching the message means host, port,
            ' user and password were accepted.
            cn.Open()
            MessageBox.Show("ทำการเชื่อมต่อ MySQL ได้", vProgram)
            cn.Close()

            doc = New XmlDocument
            doc.Load(ClsVariableShare.XmlConfigDbPath)
            nodes = doc.SelectNodes("/Configuration/Configurations/DBMS")

            ' Children 2 to 5 are written at the same positions Load and ConnectDB read them, so
            ' later steps use exactly the values that just connected.
            nodes(0).ChildNodes(2).InnerText = txtHost.Text
            nodes(0).ChildNodes(3).InnerText = txtUserID.Text
            nodes(0).ChildNodes(4).InnerText = txtPassword.Text
            nodes(0).ChildNodes(5).InnerText = txtPort.Text

            ' The save has to happen before Run is enabled, because ConnectDB, called from the Run
            ' paths, reads these values back from this file and not from the text boxes.
            doc.Save(ClsVariableShare.XmlConfigDbPath)

            cmdRun.Enabled = True

        Catch myerror As MySqlException
            MessageBox.Show("Error Connecting to Database: " & myerror.Message, vProgram)
            ' A failed test disables Run again, even if an earlier test in this session succeeded.
            cmdRun.Enabled = False
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the chosen setup path. chkClient takes priority. When it is unchecked, ConfigUpdate "2"
    ''' means a full install and "0" means an update. With any other value neither branch runs, and
    ''' only the ConfigDB3 copy and ConnectDB at the end take place.
    ''' </summary>
    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click

        Dim newversion As String = "1.0.03-4"
        Dim strVer As String
        ' strVer keeps vProgram. The update and client paths write it into child 2 of the UD
        ' config and show it in their closing message.
        strVer = vProgram
        If chkClient.Checked = False Then
            If ConfigUpdate = "2" Then
                ' The install wipes his43, so two separate Yes/No prompts must both be answered
                ' Yes. No at either prompt exits before anything is changed.
                If MessageBox.Show("คุณต้องการติดตั้งเป็นเครื่องหลัก (SERVER) ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                If MessageBox.Show("ยืนยันการติดตั้งเป็นเครื่องหลัก (SERVER) ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                '------สร้าง xtule----------------------------
                Dim strExport As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";"
                Dim strSQL As String
                Dim cn As New MySqlConnection(strExport)

                ' Both statements go in one command text, so the connector runs them as a batch.
                ' The existing his43 and all its data are removed, then recreated with the tis620
                ' character set and tis620_thai_ci collation.
                strSQL = "DROP DATABASE IF EXISTS his43 ; CREATE DATABASE his43 DEFAULT CHARACTER SET tis620 DEFAULT COLLATE tis620_thai_ci;"

                Dim cm As New MySqlCommand(strSQL)
                cm.Connection = cn
                Dim lvItem As ListViewItem

                ' A failure here is only shown in a message box. Execution goes on to the
                ' structure script and imports, which then run against whatever database state
                ' exists.
                Try
                    cn.Open()
                    cm.ExecuteNonQuery()
                Catch MyError As Exception
                    MessageBox.Show(MyError.Message)
                End Try
                Cursor.Current = Cursors.Default
                ' Every progress row is added the same way. The loop tests the same new item on
                ' each pass, so the effect is a single check: the new row is tinted Honeydew when
                ' its index is even, which gives alternating stripes.
                lvItem = New ListViewItem
                lvItem.UseItemStyleForSubItems = False
                lvItem.Text = "สร้างฐานข้อมูลเรียบร้อยแล้ว"
                ListView1.Items.Add(lvItem)

                Dim i As Integer
                For i = 0 To ListView1.Items.Count - 1
                    ' check even/odd
                    If lvItem.Index Mod 2 = 0 Then
                        lvItem.BackColor = Color.Honeydew
                        lvItem.SubItems(0).BackColor = Color.Honeydew
                    End If
                Next

                ListView1.Refresh()
                '-------------------------------------------
                'Import Structure Database
                '-------------------------------------------
                SetupStructure()

                'Connect Database
                ConnectDB()
                '-------------------------------------------
                'นำเข้าตารางจัดทำ Lookup Table

                ImportTableLookup()
                ' l_user is truncated and, if Script\l_user.txt exists, reloaded from it.
                ImportData2("l_user")

                'ประกาศตัวแปรนำข้อมูล Struture Table + Data ของ Lookup Table
                Dim ds As DataSet
                ' Each L_TABLE value names both a target table and its source file
                ' Script\<name>.txt, which ImportData looks up.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("L_TABLE", "l_table_lookup", "ORDER BY L_TABLE")
                If ds.Tables(0).Rows.Count > 0 Then

                    Dim strTable As String
                    Dim iRow As Integer
                    ProgressBar1.Value = 0
                    ProgressBar1.Maximum = 100

                    For iRow = 0 To ds.Tables(0).Rows.Count - 1
                        strTable = "'"
                        strTable = ds.Tables(0).Rows(iRow).Item("L_TABLE")
                        ImportData(strTable)
                        ' The bar shows the share of tables done. With 3 tables, the passes give
                        ' (1*100)/3 = 33.33 → 33, 66.67 → 67, and then 100.
                        ProgressBar1.Value = CInt((((iRow + 1) * 100) / ds.Tables(0).Rows.Count))
                        ProgressBar1.Refresh()
                    Next
                End If

                'เขียน Config
                Dim xDoc As New XmlDocument
                ' The same pattern appears in all three paths: child 0 of the UD config's DBMS
                ' node is set to "1" once setup has finished.
                xDoc.Load(ClsVariableShare.XmlConfigUD)
                Dim nodes As XmlNodeList = xDoc.SelectNodes("/Configuration/Configurations/DBMS")
                Dim strProjectNo As String = ""
                Dim strCheckProject As String = ""

                nodes(0).ChildNodes(0).InnerText = "1"

                xDoc.Save(ClsVariableShare.XmlConfigUD)
                ControlBox = True

                MessageBox.Show("จัดทำฐานข้อมูลและตารางที่เกี่ยวข้องเรียบร้อยแล้ว", vProgram)

                ' The hospital configuration dialog is modal, so this form closes only after the
                ' user finishes it.
                Dim fH As New frmHospConfig
                fH.ShowDialog()

                ' Close does not leave this method, so the ConfigDB3 copy and ConnectDB after the
                ' outer If still run.
                Me.Close()
            ElseIf ConfigUpdate = "0" Then
                ' Offers a backup before the update. Yes connects and opens frmBkupData modally.
                ' Either answer then goes on with the update.
                If MessageBox.Show("กรุณา Backup ข้อมูลก่อน Update โปรแกรม!!!" + vbCrLf + "กด Yes หากต้องการ Backup " + vbCrLf + "กด No หากไม่ต้องการ Backup ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ConnectDB()
                    Dim fBkupData As New frmBkupData
                    fBkupData.ShowDialog()
                End If

                ConnectDB()

                'กำหนดวันหมดอายุของโปรแกรม
                vProgramExp = "20501231"
                If vProgramExp = "" Then
                    MessageBox.Show("ไม่สามารถ UPDATE เนื่องจากยังไม่ได้ผ่านการอบรม (ตั้งแต่ 1 มกราคม 2557 เป็นต้นมา) หากมีข้อผิดพลาด (เคยอบรมแล้ว) กรุณาแจ้งมาที่ support@helpdesk.example ขอบคุณครับ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ConnectDB()

                '-------ตรวจสอบโครงสร้าง--------

                'ตรวจสอบการ update โครงสร้าง
                Dim ds4 As DataSet
                ' If any table name matches LIKE 'an%', the update aborts before any change with a
                ' message about the database structure.
                ds4 = ClsBusiness.Lc_Business.SelectSQL("SHOW TABLES LIKE 'an%'  ")

                If ds4.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถ UPDATE เนื่องจากโครงสร้างฐานข้อมูลไม่ถูกต้อง กรุณาติดต่อผู้ดูแลระบบ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub

                End If

                '-------ตรวจสอบ version file-------
                Dim ds3 As DataSet
                ' The update requires l_version to hold a row named with either of the two version
                ' names in the WHERE clause. Otherwise it warns, opens frmMyPCU modally and exits
                ' without changes.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("VERSION", "l_version", " WHERE VERSION_NAME = '000037' OR VERSION_NAME = '000036' ")

                If ds3.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("ไม่สามารถ UPDATE โปรแกรมได้ต้อง UPDATE Version Code : 000036 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Dim fP As New frmMyPCU
                    fP.ShowDialog()
                    Exit Sub
                End If


                Cursor.Current = Cursors.WaitCursor
                ConnectDB()

                ' Saves the current l_labprice rows to Script\l_labprice.txt before the update
                ' script runs. ImportData2 below truncates l_labprice and reloads it from this
                ' file, so the existing price list survives the structure change. The export must
                ' come before both of those calls.
                Exp_Data(Application.StartupPath & "\Script\l_labprice.txt", "l_labprice")

                SetupStructureUpdate()

                ImportData2("l_labprice")
                '-- แก้ไข xml
                Dim strsysdate As String
                ' The first four characters of the server date string, taken as a number, have 543
                ' subtracted and are joined to the next ten characters. For example, a string
                ' starting "2560" gives a result starting "2017". A date string shorter than 14
                ' characters makes Substring throw.
                strsysdate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                Dim xDoc As New XmlDocument
                xDoc.Load(ClsVariableShare.XmlConfigUD)
                Dim nodes As XmlNodeList = xDoc.SelectNodes("/Configuration/Configurations/DBMS")
                Dim strProjectNo As String = ""
                Dim strCheckProject As String = ""

                nodes(0).ChildNodes(0).InnerText = "1"
                ' Child 2 of the UD config records the program version the database was updated
                ' to.
                nodes(0).ChildNodes(2).InnerText = strVer


                xDoc.Save(ClsVariableShare.XmlConfigUD)
                ControlBox = True


                ' Rewrites the l_version row with ROWID 1 to the newer version name, which is the
                ' value the version check above looks for on the next run.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_version", "VERSION_NAME = '000037',EDIT = '000'", " ROWID = '1'")

                ' Maps the two-digit LABTEST codes '01' to '23' in m_labfu to seven-digit codes.
                ' None of the new values is two characters long, so no later statement in this
                ' list can match a row that an earlier one has already changed, and the order of
                ' the statements does not matter.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0531002' ", " LABTEST = '01'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0531004' ", " LABTEST = '02'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0531101' ", " LABTEST = '03'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0531102' ", " LABTEST = '04'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0531601' ", " LABTEST = '05'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0546602' ", " LABTEST = '06'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0541602' ", " LABTEST = '07'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0541202' ", " LABTEST = '08'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0541402' ", " LABTEST = '09'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0583001' ", " LABTEST = '10'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0581902' ", " LABTEST = '11'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0440204' ", " LABTEST = '12'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0581903' ", " LABTEST = '13'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0440203' ", " LABTEST = '14'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0581904' ", " LABTEST = '15'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0621401' ", " LABTEST = '16'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0440205' ", " LABTEST = '17'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0511402' ", " LABTEST = '18'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0510402' ", " LABTEST = '19'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0511202' ", " LABTEST = '20'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0614402' ", " LABTEST = '21'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0440206' ", " LABTEST = '22'  ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABTEST = '0621201' ", " LABTEST = '23'  ")

                ' Copies each lab result into m_ncdscreen.BSLEVEL for the same PID and SEQ,
                ' limited to labs whose l_labprice row has one of these four LABFU_CODE values and
                ' to rows whose STATUS_AF is not '8'. It relies on the l_labprice rows that were
                ' just reloaded.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) JOIN m_ncdscreen c ON(a.PID = c.PID AND a.SEQ = c.SEQ) ", " c.BSLEVEL = a.LABRESULT ", " LABFU_CODE = '0531002' AND a.STATUS_AF <> '8' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) JOIN m_ncdscreen c ON(a.PID = c.PID AND a.SEQ = c.SEQ) ", " c.BSLEVEL = a.LABRESULT ", " LABFU_CODE = '0531004' AND a.STATUS_AF <> '8' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) JOIN m_ncdscreen c ON(a.PID = c.PID AND a.SEQ = c.SEQ) ", " c.BSLEVEL = a.LABRESULT ", " LABFU_CODE = '0531101' AND a.STATUS_AF <> '8' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) JOIN m_ncdscreen c ON(a.PID = c.PID AND a.SEQ = c.SEQ) ", " c.BSLEVEL = a.LABRESULT ", " LABFU_CODE = '0531102' AND a.STATUS_AF <> '8' ")

                ' Empties r_log as the last database step of the update.
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_log")

                Cursor.Current = Cursors.Default

                MessageBox.Show("Update โปรแกรมเป็น Version Code " + strVer + " เรียบร้อยแล้ว", vProgram)
                Me.Close()
            End If

        Else 'เมื่อกำหนดเป็นถูกข่าย

            ' The client path changes no database. It only marks the UD config as done with the
            ' version, and sets the print-config client flag.
            Dim xDoc As New XmlDocument
            xDoc.Load(ClsVariableShare.XmlConfigUD)
            Dim nodes As XmlNodeList = xDoc.SelectNodes("/Configuration/Configurations/DBMS")
            Dim strProjectNo As String = ""
            Dim strCheckProject As String = ""
            nodes(0).ChildNodes(0).InnerText = "1"
            nodes(0).ChildNodes(2).InnerText = strVer
            xDoc.Save(ClsVariableShare.XmlConfigUD)
            ControlBox = True

            Dim xDocPrint As New XmlDocument
            Dim nodesPrint As XmlNodeList

            xDocPrint.Load(ClsVariableShare.XmlConfigDbPathPrint)
            nodesPrint = xDocPrint.SelectNodes("/Configuration/Configurations/DBMS")

            ' This branch is reached only when chkClient is checked, so child 20 becomes "1". On
            ' the next open, Load then locks the checkbox on.
            If chkClient.Checked Then
                nodesPrint(0).ChildNodes(20).InnerText = "1"
            Else
                nodesPrint(0).ChildNodes(20).InnerText = "0"
            End If

            xDocPrint.Save(ClsVariableShare.XmlConfigDbPathPrint)

            MessageBox.Show("Update โปรแกรมเป็น Version " + strVer + " เรียบร้อยแล้ว", vProgram)
            Me.Close()
        End If

        ' Reached by every path that did not use Exit Sub, including those that already called
        ' Close. ConfigDB3.xml is created once as a copy of ConfigDB2.xml. The existence check is
        ' needed because File.Copy without overwrite throws if the target exists.
        If Not System.IO.File.Exists(Application.StartupPath & "\Config\" & "ConfigDB3.xml") Then
            System.IO.File.Copy(Application.StartupPath & "\Config\" & "ConfigDB2.xml", Application.StartupPath & "\Config\" & "ConfigDB3.xml")
        End If

        ' Refreshes the ClsDataAccess globals from the main config after the chosen path has
        ' finished.
        ConnectDB()

    End Sub

    ''' <summary>
    ''' Runs Script\installstructure.sql against his43 as a single command and records start and
    ''' finish rows in ListView1. Every exception, including a missing script file or a failed
    ''' statement, is caught with no message, so the finish row and the message box appear in every
    ''' case.
    ''' </summary>
    Private Sub SetupStructure()
        Dim strSQL As String = ""
        Dim cm As New MySqlCommand
        Dim lvItem As ListViewItem
        Dim mylist As ListViewItem
        lvItem = New ListViewItem
        mylist = New ListViewItem

        lvItem.UseItemStyleForSubItems = False
        lvItem.Text = "สร้างตารางและ UPDATE ตาราง....."
        ListView1.Items.Add(lvItem)

        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If lvItem.Index Mod 2 = 0 Then
                lvItem.BackColor = Color.Honeydew
                lvItem.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()

        Cursor.Current = Cursors.WaitCursor
        Dim strConnect As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";Database=his43"


        Try
            ' cn is typed Object, so State and Open are resolved at run time against
            ' MySqlConnection.
            Dim cn As Object = New MySqlConnection(strConnect)

            ' A newly constructed connection is always Closed, so the script is run each time this
            ' method is called.
            If cn.State = ConnectionState.Closed Then
                cn.Open()

                Dim sqlPath As String = Application.StartupPath + "\Script\installstructure.sql"

                ' The whole file is sent as one command text. The connector runs the statements as
                ' a batch and stops at the first statement that fails.
                cm = New MySqlCommand(File.ReadAllText(sqlPath), cn)
                cm.ExecuteNonQuery()

            End If
        Catch MyError As Exception
        End Try
        Cursor.Current = Cursors.Default
        mylist.UseItemStyleForSubItems = False
        mylist.Text = "สร้างตารางและ UPDATE ตาราง เรียบร้อยแล้ว"
        ListView1.Items.Add(mylist)


        Dim j As Integer

        For j = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If mylist.Index Mod 2 = 0 Then
                mylist.BackColor = Color.Honeydew
                mylist.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()

        ' This modal message holds up cmdRun_Click until dismissed, before the lookup imports
        ' start.
        MessageBox.Show("ติดตั้งฐานข้อมูลเรียบร้อยแล้ว ดำเนินการนำเข้ารหัสมาตรฐานต่อ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    ''' <summary>
    ''' Works like SetupStructure but runs Script\installstructureUpdate.sql, shows any exception in
    ''' a message box, and ends without a closing message. cmdRun_Click then continues with
    ''' ImportData2 either way.
    ''' </summary>
    Private Sub SetupStructureUpdate()
        Dim strSQL As String = ""
        Dim cm As New MySqlCommand
        Dim lvItem As ListViewItem
        Dim mylist As ListViewItem
        lvItem = New ListViewItem
        mylist = New ListViewItem


        lvItem.UseItemStyleForSubItems = False
        lvItem.Text = "สร้างตารางและ UPDATE ตาราง....."
        ListView1.Items.Add(lvItem)

        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If lvItem.Index Mod 2 = 0 Then
                lvItem.BackColor = Color.Honeydew
                lvItem.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()

        Cursor.Current = Cursors.WaitCursor
        Dim strConnect As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";Database=his43"

        Try
            Dim cn As Object = New MySqlConnection(strConnect)

            If cn.State = ConnectionState.Closed Then
                cn.Open()

                Dim sqlPath As String = Application.StartupPath + "\Script\installstructureUpdate.sql"

                cm = New MySqlCommand(File.ReadAllText(sqlPath), cn)
                cm.ExecuteNonQuery()

            End If
        Catch MyError As Exception
            MessageBox.Show(MyError.Message)
        End Try

        Cursor.Current = Cursors.Default

        mylist.UseItemStyleForSubItems = False
        mylist.Text = "สร้างตารางและ UPDATE ตาราง เรียบร้อยแล้ว"
        ListView1.Items.Add(mylist)

        Dim j As Integer

        For j = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If mylist.Index Mod 2 = 0 Then
                mylist.BackColor = Color.Honeydew
                mylist.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()


    End Sub


    ''' <summary>
    ''' Loads Script\l_table_lookup.txt into l_table_lookup through load_table without truncating
    ''' the table first. If the file is missing, the method returns before adding any progress row.
    ''' </summary>
    Private Sub ImportTableLookup()
        Dim strSQL As String = ""
        Dim cm As New MySqlCommand
        Dim lvItem As ListViewItem
        Dim mylist As ListViewItem
        lvItem = New ListViewItem
        mylist = New ListViewItem

        If Not System.IO.File.Exists(Application.StartupPath & "\Script\l_table_lookup.txt") Then Exit Sub

        lvItem.UseItemStyleForSubItems = False
        lvItem.Text = "นำเข้าตารางจัดทำ Lookup Table........."
        ListView1.Items.Add(lvItem)

        Dim i As Integer

        For i = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If lvItem.Index Mod 2 = 0 Then
                lvItem.BackColor = Color.Honeydew
                lvItem.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()
        ' Opens the data-access connection that load_table uses, after ConnectDB has set its
        ' globals.
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()

        Try
            Cursor.Current = Cursors.WaitCursor

            ClsBusinessEntity.Lc_BusinessEntity.load_table(Application.StartupPath & "\Script\l_table_lookup.txt", "l_table_lookup", "")

            Cursor.Current = Cursors.Default
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" + ex.Message + ")")
            Throw ex
        End Try

        mylist.UseItemStyleForSubItems = False
        mylist.Text = "นำเข้าตารางจัดทำ Lookup Table เรียบร้อยแล้ว"
        ListView1.Items.Add(mylist)

        Dim j As Integer

        For j = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If mylist.Index Mod 2 = 0 Then
                mylist.BackColor = Color.Honeydew
                mylist.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()


    End Sub
    ''' <summary>
    ''' Replaces one lookup table with the contents of Script\&lt;strData&gt;.txt. The existence
    ''' check comes before the truncate, so a missing file leaves the table's rows in place.
    ''' </summary>
    Private Sub ImportData(ByVal strData As String)


        Dim strSQL As String = ""
        Dim cm As New MySqlCommand
        Dim lvItem As ListViewItem
        Dim mylist As ListViewItem
        lvItem = New ListViewItem
        mylist = New ListViewItem

        If Not System.IO.File.Exists(Application.StartupPath & "\Script\" & strData & ".txt") Then Exit Sub
        ' The table name is lowercased for the truncate and the load, while the file path keeps
        ' the name's original case.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(strData.ToString.ToLower)

        lvItem.UseItemStyleForSubItems = False
        lvItem.Text = "นำเข้าตาราง Lookup " & strData & "......"
        ListView1.Items.Add(lvItem)

        Dim i As Integer

        For i = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If lvItem.Index Mod 2 = 0 Then
                lvItem.BackColor = Color.Honeydew
                lvItem.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()

        Try
            Cursor.Current = Cursors.WaitCursor
            ClsBusinessEntity.Lc_BusinessEntity.load_table(Application.StartupPath & "\Script\" & strData & ".txt", strData.ToString.ToLower, "")
            Cursor.Current = Cursors.Default
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" + ex.Message + ")")
            Throw ex
        End Try

        mylist.UseItemStyleForSubItems = False
        mylist.Text = "นำเข้าตาราง Lookup " & strData & " เรียบร้อยแล้ว"
        ListView1.Items.Add(mylist)

        Dim j As Integer

        For j = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If mylist.Index Mod 2 = 0 Then
                mylist.BackColor = Color.Honeydew
                mylist.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()
        ListView1.Focus()
        ' At least the start and finish rows exist at this point, so the index Count - 1 is valid.
        ' Focusing the last row keeps the newest step selected.
        ListView1.Items(ListView1.Items.Count - 1).Focused = True

    End Sub
    ''' <summary>
    ''' Copies the host, port, user and password from the main config into the ClsDataAccess globals
    ''' that the data calls in this form use. The globals are first set to empty strings, and if
    ''' reading the file fails they keep the empty strings, apart from any fields read before the
    ''' failure.
    ''' </summary>
    Private Sub ConnectDB()
        Dim strServer As String = ""
        Dim strUID As String = ""
        Dim strPWD As String = ""
        Dim strPort As String = ""
        ' These locals hold the previous global values. The rest of the method uses only the
        ' values read from the file.
        Dim strIPserverOld As String = ClsDataAccess.G_DBIPServer
        Dim strUIDOld As String = ClsDataAccess.G_DBUserName
        Dim strPWDOld As String = ClsDataAccess.G_DBPassword
        Dim strPortOld As String = ClsDataAccess.G_DBPortServer

        ClsDataAccess.G_DBIPServer = strServer
        ClsDataAccess.G_DBPortServer = strPort
        ClsDataAccess.G_DBUserName = strUID
        ClsDataAccess.G_DBPassword = strPWD

        Try
            'Read Config 
            Dim doc As New XmlDocument
            doc.Load(ClsVariableShare.XmlConfigDbPath)
            Dim nodes As XmlNodeList = doc.SelectNodes("/Configuration/Configurations/DBMS")
            ' Reads the same child positions as Load: 2 is the server, 3 the user, 4 the password,
            ' 5 the port.
            Dim strHost As String = nodes.Item(0).ChildNodes(1).InnerText.ToString
            strServer = nodes.Item(0).ChildNodes(2).InnerText.ToString
            strUID = nodes.Item(0).ChildNodes(3).InnerText.ToString
            strPWD = nodes.Item(0).ChildNodes(4).InnerText.ToString
            strPort = nodes.Item(0).ChildNodes(5).InnerText.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ClsDataAccess.G_DBIPServer = strServer
        ClsDataAccess.G_DBPortServer = strPort
        ClsDataAccess.G_DBUserName = strUID
        ClsDataAccess.G_DBPassword = strPWD


    End Sub


    ''' <summary>
    ''' Writes every row of the table named File to the text file Path, one line per row, with
    ''' values separated by '|' and no header. The file is overwritten, and the system's default
    ''' ANSI encoding is used.
    ''' </summary>
    Private Sub Exp_Data(ByVal Path As String, ByVal File As String)

        'กำหนดตัวแปรใช้ในการอ่านไฟล์ 
        Dim data As String = ""

        'ต้องระบุ ชื่อไฟล์เพื่อเขียน และ.. true=append text ,false=overwrite ไฟล์เดิม
        Dim sw As New System.IO.StreamWriter(Path, False, System.Text.Encoding.Default)

        Dim ds As DataSet = New DataSet
        Dim dsData As DataSet = New DataSet
        Dim sSQL As String = ""
        Dim dt As DataTable = New DataTable

        Dim item As Object

        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        Try

            data = ""

            ClsDataAccess.Lc_DataAcc.getDB_Conn()

            dsData = ClsBusiness.Lc_Business.SelectAll(File)
            dt = dsData.Tables(0)
            For Each myrow As DataRow In dt.Rows
                For Each item In myrow.ItemArray
                    ' data is "" before the first value of each row and "|" after it, so the
                    ' separator falls only between values. A row (1, "A", DBNull) is written as
                    ' "1|A|", since DBNull prints as an empty string.
                    sw.Write(data)
                    data = "|"
                    sw.Write(item)
                Next
                data = ""
                sw.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally

        End Try

        sw.Close()
        sw.Dispose()
        dt.Dispose()

    End Sub

    ''' <summary>
    ''' Empties the table strData and reloads it from Script\&lt;strData&gt;.txt. Unlike ImportData,
    ''' the truncate comes before the existence check, so a missing file leaves the table empty. The
    ''' table name is used with its case unchanged.
    ''' </summary>
    Private Sub ImportData2(ByVal strData As String)


        Dim strSQL As String = ""
        Dim cm As New MySqlCommand
        Dim lvItem As ListViewItem
        Dim mylist As ListViewItem
        lvItem = New ListViewItem
        mylist = New ListViewItem
        ' In the update path this truncate is safe for l_labprice only because Exp_Data has just
        ' written its rows to the file that is loaded next.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(strData)

        If Not System.IO.File.Exists(Application.StartupPath & "\Script\" & strData & ".txt") Then Exit Sub

        lvItem.UseItemStyleForSubItems = False
        lvItem.Text = "ปรับปรุงและนำเข้าตาราง " & strData & "......"
        ListView1.Items.Add(lvItem)

        Dim i As Integer

        For i = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If lvItem.Index Mod 2 = 0 Then
                lvItem.BackColor = Color.Honeydew
                lvItem.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()

        Try
            Cursor.Current = Cursors.WaitCursor
            ClsBusinessEntity.Lc_BusinessEntity.load_table(Application.StartupPath & "\Script\" & strData & ".txt", strData, "")
            Cursor.Current = Cursors.Default
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" + ex.Message + ")")
            Throw ex
        End Try

        mylist.UseItemStyleForSubItems = False
        mylist.Text = "ปรับปรุงและนำเข้าตาราง " & strData & " เรียบร้อยแล้ว"
        ListView1.Items.Add(mylist)

        Dim j As Integer

        For j = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If mylist.Index Mod 2 = 0 Then
                mylist.BackColor = Color.Honeydew
                mylist.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()
        ListView1.Focus()
        ListView1.Items(ListView1.Items.Count - 1).Focused = True

    End Sub


    ''' <summary>
    ''' Loads Script\&lt;strData2&gt;.txt into the table strData without truncating it, so the rows
    ''' are added to the existing ones. Exception handling matches ImportData.
    ''' </summary>
    Private Sub ImportData3(ByVal strData As String, ByVal strData2 As String)


        Dim strSQL As String = ""
        Dim cm As New MySqlCommand
        Dim lvItem As ListViewItem
        Dim mylist As ListViewItem
        lvItem = New ListViewItem
        mylist = New ListViewItem

        If Not System.IO.File.Exists(Application.StartupPath & "\Script\" & strData2 & ".txt") Then Exit Sub

        lvItem.UseItemStyleForSubItems = False
        lvItem.Text = "ปรับปรุงและนำเข้าตาราง " & strData & "......"
        ListView1.Items.Add(lvItem)

        Dim i As Integer

        For i = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If lvItem.Index Mod 2 = 0 Then
                lvItem.BackColor = Color.Honeydew
                lvItem.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()

        Try
            Cursor.Current = Cursors.WaitCursor
            ClsBusinessEntity.Lc_BusinessEntity.load_table(Application.StartupPath & "\Script\" & strData2 & ".txt", strData, "")
            Cursor.Current = Cursors.Default
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" + ex.Message + ")")
            Throw ex
        End Try

        mylist.UseItemStyleForSubItems = False
        mylist.Text = "ปรับปรุงและนำเข้าตาราง " & strData & " เรียบร้อยแล้ว"
        ListView1.Items.Add(mylist)

        Dim j As Integer

        For j = 0 To ListView1.Items.Count - 1
            ' check even/odd
            If mylist.Index Mod 2 = 0 Then
                mylist.BackColor = Color.Honeydew
                mylist.SubItems(0).BackColor = Color.Honeydew
            End If
        Next

        ListView1.Refresh()
        ListView1.Focus()
        ListView1.Items(ListView1.Items.Count - 1).Focused = True

    End Sub


    ''' <summary>
    ''' Deletes Script\&lt;strFile&gt;.txt if it exists. A missing file is not an error.
    ''' </summary>
    Private Sub DeleteFile(ByVal strFile As String)
        If System.IO.File.Exists(Application.StartupPath & "\Script\" & strFile & ".txt") Then
            System.IO.File.Delete(Application.StartupPath & "\Script\" & strFile & ".txt")
        End If
    End Sub

    ''' <summary>
    ''' Runs load_table for any path and table with the same exception rule as the import helpers: a
    ''' missing file is ignored, and any other error is shown and rethrown.
    ''' </summary>
    Sub Import_DATA(ByVal Path As String, ByVal File As String)
        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table(Path, File, "")
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" + ex.Message + ")")
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Reads HOSPCODE from the first row of l_confighcode into a local. When the table is empty,
    ''' the local stays an empty string.
    ''' </summary>
    Private Sub Check_DATA()
        Dim strHcode As String = ""
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE", "l_confighcode", "")

        If ds.Tables(0).Rows.Count > 0 Then
            strHcode = ds.Tables(0).Rows(0).Item("HOSPCODE")

        End If


    End Sub


    ''' <summary>
    ''' Sets vProgramExp to a default, then replaces it with the expiry value of the first
    ''' ClsLicense registration list that contains strHcode. The lists are checked in order, so a
    ''' code found in several lists takes the value of the earliest one.
    ''' </summary>
    Private Sub CheckLicense(ByVal strHcode As String)
        vProgramExp = "20501231"

        If Array.IndexOf(Of String)(ClsLicense.strHospRegis, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire

        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis1, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire1
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis2, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire2
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis3, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire3
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis4, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire4
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis5, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire5
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis6, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire6
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis7, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire7
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis8, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire8
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis9, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire9
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis10, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire10
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis11, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire11
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis12, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire12
        ElseIf Array.IndexOf(Of String)(ClsLicense.strHospRegis13, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire13

        End If
    End Sub


    ''' <summary>
    ''' Totals PRICE per PID and SEQ in m_CHARGEITEM for the charge items listed in strValue, and
    ''' writes each total into the column strField of m_service for that SEQ. strValue is placed
    ''' into IN(...) as raw SQL, so it must already be a quoted list such as "'01','02'". FORMAT
    ''' adds thousands separators, so 1234.5 is stored as "1,234.50".
    ''' </summary>
    Private Sub SumPriceService(ByVal strValue As String, ByVal strTable As String, ByVal strField As String)
        Dim ds As DataSet
        Dim strPrice, strSEQ As String

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SEQ,CHARGEITEM,FORMAT(SUM(PRICE),2) AS PRICE", "m_CHARGEITEM", " WHERE CHARGEITEM IN(" & strValue & ") GROUP BY PID,SEQ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim iRow As Integer
            For iRow = 0 To ds.Tables(0).Rows.Count - 1

                strPrice = ds.Tables(0).Rows(iRow).Item("PRICE")
                strSEQ = ds.Tables(0).Rows(iRow).Item("SEQ")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", "" & strField & " = '" & SqlText(strPrice) & "'", " SEQ = '" & SqlText(strSEQ) & "'")

            Next

        End If

    End Sub


    ''' <summary>
    ''' Totals AMOUNT * DRUGPRICE per CHARGEITEM and SEQ in m_drug_opd for SEQ values longer than 10
    ''' characters, and writes each total into m_charge_opd.PRICE. REPLACE removes FORMAT's
    ''' thousands separators, so 1234.5 becomes "1,234.50" and then "1234.50".
    ''' </summary>
    Private Sub SumPriceDrug()
        Dim ds As DataSet
        Dim strPrice, strSEQ, strCHARGEITEM As String

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SEQ,CHARGEITEM,REPLACE(FORMAT(SUM(AMOUNT * DRUGPRICE),2),',','') AS PRICE", "m_drug_opd", " WHERE LENGTH(SEQ) > 10 GROUP BY CHARGEITEM,SEQ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim iRow As Integer
            For iRow = 0 To ds.Tables(0).Rows.Count - 1

                strPrice = ds.Tables(0).Rows(iRow).Item("PRICE")
                strSEQ = ds.Tables(0).Rows(iRow).Item("SEQ")
                strCHARGEITEM = ds.Tables(0).Rows(iRow).Item("CHARGEITEM")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", "PRICE = '" & SqlText(strPrice) & "'", " SEQ = '" & SqlText(strSEQ) & "' AND CHARGEITEM = '" & SqlText(strCHARGEITEM) & "'")

            Next

        End If

    End Sub

    ''' <summary>
    ''' Repairs drug stock records in two passes. First, d_drug_in.WITHDRAWAL is set to the sum of
    ''' the matching d_drug_withdraw rows for each drug and lot where the two differ. Then the
    ''' running balances are rebuilt for every drug and lot that has more than one withdrawal row.
    ''' </summary>
    Private Sub FixError()

        Dim ds, ds2, ds3 As DataSet
        Dim strAMOUNT_AF As Long = 0

        'ประกาศตัวแปร
        Dim strDrug_id, strLOT_NO As String


        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DRUG_ID,A.LOT_NO,A.WITHDRAWAL,SUM(B.WITHDRAW) AS WITHDRAW", "d_drug_in A join d_drug_withdraw B on(A.DRUG_ID = B.DRUG_ID AND A.LOT_NO = B.LOT_NO)", " GROUP BY A.DRUG_ID,A.LOT_NO HAVING  SUM(B.WITHDRAW) <> A.WITHDRAWAL")

        If ds.Tables(0).Rows.Count > 1 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1


                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " WITHDRAWAL = '" & SqlText(ds.Tables(0).Rows(i).Item("WITHDRAW")) & "'", " DRUG_ID = '" & SqlText(ds.Tables(0).Rows(i).Item("DRUG_ID")) & "' AND LOT_NO =  '" & SqlText(ds.Tables(0).Rows(i).Item("LOT_NO")) & "' ")


            Next
        End If

        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,LOT_NO,COUNT(*)", "d_drug_withdraw", " GROUP BY DRUG_ID,LOT_NO HAVING COUNT(*) > 1 ")
        If ds2.Tables(0).Rows.Count > 0 Then
            Dim iRow2 As Integer
            For iRow2 = 0 To ds2.Tables(0).Rows.Count - 1

                strDrug_id = ds2.Tables(0).Rows(iRow2).Item("DRUG_ID")
                strLOT_NO = ds2.Tables(0).Rows(iRow2).Item("LOT_NO")

                ' ROWID+0 makes the sort numeric, so ROWID "10" comes after "9" and the balances
                ' follow the order the rows were inserted.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,LOT_NO,AMOUNT_AF,AMOUNT_BF,WITHDRAW,ROWID", "d_drug_withdraw", " WHERE DRUG_ID = '" & SqlText(ds2.Tables(0).Rows(iRow2).Item("DRUG_ID")) & "' AND LOT_NO =  '" & SqlText(ds2.Tables(0).Rows(iRow2).Item("LOT_NO")) & "' ORDER BY ROWID+0 ")

                'Prepare Variable
                Dim iCountAf As Integer = 0
                Dim iCountBf As Integer = 0
                Dim iWithdraw As Integer
                Dim sRowid As String
                For j As Integer = 0 To ds3.Tables(0).Rows.Count - 1


                    iWithdraw = ds3.Tables(0).Rows(j).Item("WITHDRAW")
                    sRowid = ds3.Tables(0).Rows(j).Item("ROWID")

                    ' The first row keeps its stored AMOUNT_BF. Each row then gets AMOUNT_AF =
                    ' REMAIN = BF - WITHDRAW, and the next row's BF is that result. For example,
                    ' BF 100 with withdrawals 30 and 20 gives 100→70, then 70→50.
                    If j = 0 Then
                        iCountAf = ds3.Tables(0).Rows(j).Item("AMOUNT_AF")
                        iCountBf = ds3.Tables(0).Rows(j).Item("AMOUNT_BF")
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " AMOUNT_BF = '" & iCountBf & "',AMOUNT_AF = '" & iCountBf - iWithdraw & "',REMAIN = '" & iCountBf - iWithdraw & "'", " ROWID =  '" & SqlText(sRowid) & "' ")
                        iCountBf = iCountBf - iWithdraw
                    End If

                    If j > 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " AMOUNT_BF = '" & iCountBf & "',AMOUNT_AF = '" & iCountBf - iWithdraw & "',REMAIN = '" & iCountBf - iWithdraw & "'", " ROWID =  '" & SqlText(sRowid) & "' ")

                        iCountBf = iCountBf - iWithdraw
                    End If

                Next
            Next
        End If


    End Sub

    ''' <summary>
    ''' Brings visit totals into line with the lab price list for SEQ values of length 11. Lab rows
    ''' take their PRICE and COST from l_labprice. Their sums per SEQ go into m_charge_opd charge
    ''' item '04', and the sum of all charge rows for that SEQ goes into m_service. Each step has
    ''' its own error box (E001 to E004), so one failing SEQ does not stop the others.
    ''' </summary>
    Private Sub FixError2()

        Dim ds, ds2 As DataSet
        Dim strSEQ As String = ""
        Dim strCOST As String = ""
        Dim strCOST_SV As String = ""
        Dim strPRICE As String = ""
        Dim strPRICE_SV As String = ""

        Try
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE)", " PRICE = LABPRICE,COST = LABCOST", " LENGTH(SEQ) = 11")

        Catch ex As Exception
            MessageBox.Show("E001")
        End Try


        Try
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,SUM(PRICE) AS PRICE,SUM(COST) AS COST", "m_labfu", " WHERE LENGTH(SEQ) = 11 GROUP BY SEQ")

            If ds.Tables(0).Rows.Count > 1 Then
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    strSEQ = ds.Tables(0).Rows(i).Item("SEQ")

                    ' Totals are stored as text with two decimals. For example, a sum of 12.5 is
                    ' written as "12.50".
                    strCOST = CDbl(ds.Tables(0).Rows(i).Item("COST")).ToString("0.00")
                    strPRICE = CDbl(ds.Tables(0).Rows(i).Item("PRICE")).ToString("0.00")

                    Try
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", " COST = '" & SqlText(strCOST) & "',PRICE = '" & SqlText(strPRICE) & "'", " SEQ = '" & SqlText(strSEQ) & "' AND CHARGEITEM =  '04' ")
                    Catch ex As Exception
                        MessageBox.Show("E003" & ex.ToString)
                    End Try

                    'แก้ไข Service 

                    Try
                        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,SUM(PRICE) AS PRICE,SUM(COST) AS COST", "m_charge_opd", " WHERE SEQ = '" & SqlText(strSEQ) & "' GROUP BY SEQ")

                        If ds2.Tables(0).Rows.Count > 0 Then
                            strCOST_SV = CDbl(ds2.Tables(0).Rows(0).Item("COST")).ToString("0.00")
                            strPRICE_SV = CDbl(ds2.Tables(0).Rows(0).Item("PRICE")).ToString("0.00")

                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " COST = '" & SqlText(strCOST_SV) & "',PRICE = '" & SqlText(strPRICE_SV) & "'", " SEQ = '" & SqlText(strSEQ) & "'")

                        End If

                    Catch ex As Exception
                        MessageBox.Show("E004" & ex.ToString)
                    End Try

                Next

            End If

        Catch ex As Exception
            MessageBox.Show("E002" & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies PID from m_service into the matching m_ncdscreen rows by SEQ, then caps
    ''' d_drug_in.WITHDRAWAL at AMOUNT wherever it is larger.
    ''' </summary>
    Private Sub UPDATELAB()

        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_ncdscreen A JOIN m_service B ON(A.SEQ = B.SEQ)", " A.PID = B.PID ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " WITHDRAWAL = AMOUNT ", " WITHDRAWAL > AMOUNT")

    End Sub


    ''' <summary>
    ''' A set of data repairs. m_card rows with no PID are marked STATUS_AF '8'. Null dose prefixes
    ''' become ''. Result lists are deleted for labs of RESULT_TYPE '0'. Drug charge rows whose
    ''' PRICE does not match their drug lines are recomputed, and the affected visits are totalled
    ''' again.
    ''' </summary>
    Private Sub FIX_DRUG_DOSE()

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", " STATUS_AF = '8' ", " IFNULL(PID,'') = '' ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", " DOSE_PREFIX = '' ", " IFNULL(DOSE_PREFIX,'') = '' ")

        'Fix Error Lab
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_result", " WHERE LAB_CODE IN(SELECT LAB_CODE FROM l_labprice WHERE RESULT_TYPE = '0')")

        Dim dsC_opd, dsD_opd, dsSum_opd As DataSet
        Dim drugService, drugCalService As Double
        Dim strPID, strSEQ As String
        Dim drugPAY, drugPrice, drugCost As Double
        drugService = 0
        drugPAY = 0
        drugPrice = 0
        strPID = ""
        strSEQ = ""
        drugService = 0
        drugPAY = 0
        drugPrice = 0

        ' A charge row is picked when its PRICE differs from the sum of DRUGPRICE*AMOUNT over all
        ' matching drug lines. The new totals below leave out lines whose STATUS_AF is '8'.
        dsC_opd = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.SEQ,A.CHARGEITEM,A.PRICE", "m_charge_opd A JOIN m_drug_opd B ON(A.SEQ = B.SEQ AND A.CHARGEITEM = B.CHARGEITEM)", " WHERE LENGTH(A.SEQ) > 10 GROUP BY B.SEQ,B.CHARGEITEM HAVING A.PRICE <> SUM(B.DRUGPRICE*AMOUNT)")
        If dsC_opd.Tables(0).Rows.Count > 0 Then
            Dim strCharge As String = ""
            drugCalService = 0
            drugPrice = 0
            drugCost = 0

            Dim iRow As Integer = 0
            For iRow = 0 To dsC_opd.Tables(0).Rows.Count - 1
                strCharge = dsC_opd.Tables(0).Rows(iRow).Item("CHARGEITEM")
                strPID = dsC_opd.Tables(0).Rows(iRow).Item("PID")
                strSEQ = dsC_opd.Tables(0).Rows(iRow).Item("SEQ")

                dsSum_opd = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(DRUGPRICE*AMOUNT) AS PRICE,SUM(DRUGCOST*AMOUNT) AS COST,SUM(PAYPRICE) AS PAYPRICE ", "m_drug_opd", " WHERE SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "' AND CHARGEITEM = '" & SqlText(strCharge) & "' AND STATUS_AF <> '8' GROUP BY PID ")
                If dsSum_opd.Tables(0).Rows.Count > 0 Then
                    drugCalService = dsSum_opd.Tables(0).Rows(0).Item("PRICE")
                    drugPAY = dsSum_opd.Tables(0).Rows(0).Item("PAYPRICE")
                    drugCost = dsSum_opd.Tables(0).Rows(0).Item("COST")

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", " COST = '" & drugCost.ToString("0.00") & "', PRICE = '" & drugCalService.ToString("0.00") & "', PAYPRICE = '" & drugPAY.ToString("0.00") & "'", " SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "' AND CHARGEITEM = '" & SqlText(strCharge) & "'")
                End If

                ' Runs after the charge-row update, so the m_service totals for the visit include
                ' the charge row just corrected.
                dsD_opd = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(PRICE) AS PRICE,SUM(COST) AS COST,SUM(PAYPRICE) AS PAYPRICE ", "m_charge_opd", " WHERE SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "' GROUP BY PID ")
                If dsD_opd.Tables(0).Rows.Count > 0 Then

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " COST = '" & CDbl(dsD_opd.Tables(0).Rows(0).Item("COST")).ToString("0.00") & "', PRICE = '" & CDbl(dsD_opd.Tables(0).Rows(0).Item("PRICE")).ToString("0.00") & "', PAYPRICE = '" & CDbl(dsD_opd.Tables(0).Rows(0).Item("PAYPRICE")).ToString("0.00") & "'", " SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "'")

                End If


            Next
        End If

        'nschool
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school A JOIN n_school_class B ON(A.HID = B.HID)", " B.SCHOOL_TYPE = A.SCHOOL_TYPE" & vbTab, " IFNULL(B.SCHOOL_TYPE,'') = '' ")

    End Sub

    ''' <summary>
    ''' Sets the connection globals with ConnectDB before Add506, because Add506 makes no connection
    ''' setup of its own.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor

        ConnectDB()
        Call Add506()

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Adds the l_aptype rows with codes '073' and '901' if they are missing. Each code is checked
    ''' before its insert, so running this again adds no duplicates of these rows.
    ''' </summary>
    Private Sub APTYPE()
        'กำหนดประเภทวัคซีน 

        Dim ds As DataSet

        Try
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("APTYPE_CODE", "l_aptype ", " WHERE APTYPE_CODE = '073' ")

            If ds.Tables(0).Rows.Count = 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_aptype (APTYPE_CODE,APTYPE_DESC_E,APTYPE_DESC_T,STATUS,USE_ICD)", "'073','MRs','หัด หัดเยอรมัน','1','0' ")
            End If

        Catch ex As Exception
            MessageBox.Show("E002" & ex.ToString)
        End Try

        Dim ds2 As DataSet

        Try
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("APTYPE_CODE", "l_aptype ", " WHERE APTYPE_CODE = '901' ")

            If ds2.Tables(0).Rows.Count = 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_aptype (APTYPE_CODE,APTYPE_DESC_E,APTYPE_DESC_T,STATUS,USE_ICD)", " '901','DTC','คอตีบ บาดทะยัก','1','0' ")
            End If

        Catch ex As Exception
            MessageBox.Show("E002" & ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Fills n_506 from OPD diagnoses whose code is an active surveillance code, with C_YEAR taken
    ''' from the first four characters of DATE_SERV. Then each year's rows are numbered. E0 is the
    ''' order within the year, and E1 is the order within the year for the same DIAGCODE, both by
    ''' ROWID. For example, rows A, B, A in one year get E0 1, 2, 3 and E1 1, 1, 2.
    ''' </summary>
    Private Sub Add506()

        Dim ds, ds2 As DataSet
        Dim strSEQ As String = ""
        Dim year As String = ""
        Dim diagcode As String = ""
        Dim month As String = ""
        Dim day As String = ""

        Try
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,SUBSTR(DATE_SERV,1,4) AS C_YEAR,DIAGCODE", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) ", " WHERE B.STATUS = '1' AND A.STATUS_AF = '1' ORDER BY DATE_SERV,SEQ")

            If ds.Tables(0).Rows.Count > 1 Then
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    strSEQ = ds.Tables(0).Rows(i).Item("SEQ")
                    year = ds.Tables(0).Rows(i).Item("C_YEAR")
                    diagcode = ds.Tables(0).Rows(i).Item("DIAGCODE")

                    Try
                        ' A failed insert shows E003 and the loop goes on with the next diagnosis.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_506(SEQ,C_YEAR,DIAGCODE)", "'" & SqlText(strSEQ) & "','" & SqlText(year) & "','" & SqlText(diagcode) & "'")

                    Catch ex As Exception
                        MessageBox.Show("E003" & ex.ToString)
                    End Try
                Next

            End If

        Catch ex As Exception
            MessageBox.Show("E002" & ex.ToString)
        End Try

        Dim dsC_opd As DataSet

        ' The numbering covers every year in n_506, including rows that were there before this
        ' run.
        dsC_opd = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR", "n_506", " GROUP BY C_YEAR ORDER BY C_YEAR ")
        If dsC_opd.Tables(0).Rows.Count > 0 Then

            For iRow As Integer = 0 To dsC_opd.Tables(0).Rows.Count - 1

                Dim strYear As String = dsC_opd.Tables(0).Rows(iRow).Item("C_YEAR")

                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & SqlText(strYear) & "' ORDER BY ROWID ")
                If ds.Tables(0).Rows.Count > 0 Then

                    For Inum As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim strROWID = ds.Tables(0).Rows(Inum).Item("ROWID")

                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E0 = '" & (Inum + 1) & "'", " ROWID = '" & SqlText(strROWID) & "'")

                    Next

                End If


                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR,DIAGCODE", "n_506", " WHERE C_YEAR = '" & SqlText(strYear) & "' GROUP BY DIAGCODE ORDER BY ROWID ")
                If ds2.Tables(0).Rows.Count > 0 Then

                    For Inum2 As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        Dim strDIAGCODE = ds2.Tables(0).Rows(Inum2).Item("DIAGCODE")

                        Dim Ds3 As DataSet
                        Ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & SqlText(strYear) & "' AND DIAGCODE = '" & SqlText(strDIAGCODE) & "' ORDER BY ROWID ")

                        If Ds3.Tables(0).Rows.Count > 0 Then

                            For Inum3 As Integer = 0 To Ds3.Tables(0).Rows.Count - 1
                                Dim strROWID = Ds3.Tables(0).Rows(Inum3).Item("ROWID")

                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E1 = '" & (Inum3 + 1) & "'", " ROWID = '" & SqlText(strROWID) & "'")

                            Next

                        End If


                    Next

                End If


            Next
        End If


    End Sub

    ''' <summary>
    ''' Sets d_drug_withdraw.USED to the dispensed amount that is not cancelled, for each drug, lot
    ''' and withdrawal number. Lots that have a d_drug_expire entry are then marked fully used (USED
    ''' = AMOUNT_ALL) for all their withdrawal rows.
    ''' </summary>
    Private Sub FixDRUGAMOUNT()


        Dim dsLot, dsExp As DataSet
        'ประกาศตัวแปร
        Dim strDrug_id, strLOT_NO, strWithdraw_no, strS_amount As String

        ' The WHERE on B.STATUS_AF removes the rows that the LEFT JOIN leaves unmatched, because a
        ' NULL compared with '8' is not true. Withdrawal rows with no dispensing are therefore not
        ' updated.
        dsLot = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,A.LOT_NO,A.WITHDRAW_NO,SUM(CASE WHEN B.STATUS_AF <> '8'   THEN AMOUNT ELSE 0 END) AS S_AMOUNT,USED", " d_drug_withdraw A LEFT JOIN m_drug_opd B ON(A.DRUG_ID = B.DIDSTD AND A.LOT_NO = B.LOT_NO AND A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE B.STATUS_AF <> '8'  GROUP BY DRUG_ID,A.LOT_NO,A.WITHDRAW_NO ")

        If dsLot.Tables(0).Rows.Count > 1 Then
            For i As Integer = 0 To dsLot.Tables(0).Rows.Count - 1

                strDrug_id = dsLot.Tables(0).Rows(i).Item("DRUG_ID")
                strLOT_NO = dsLot.Tables(0).Rows(i).Item("LOT_NO")
                strWithdraw_no = dsLot.Tables(0).Rows(i).Item("WITHDRAW_NO")
                strS_amount = dsLot.Tables(0).Rows(i).Item("S_AMOUNT")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '" & SqlText(strS_amount) & "'", " DRUG_ID = '" & SqlText(strDrug_id) & "' AND LOT_NO = '" & SqlText(strLOT_NO) & "' AND WITHDRAW_NO = '" & SqlText(strWithdraw_no) & "'")

                dsExp = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID ", "d_drug_expire", " WHERE DRUG_ID = '" & SqlText(strDrug_id) & "' AND LOT_NO = '" & SqlText(strLOT_NO) & "' ")

                If dsExp.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = AMOUNT_ALL", " DRUG_ID = '" & SqlText(strDrug_id) & "' AND LOT_NO = '" & SqlText(strLOT_NO) & "'")
                End If


            Next
        End If


    End Sub

    ''' <summary>
    ''' Turns lab 070012 into a coded-result test. It gets RESULT_TYPE '1', its result list is
    ''' replaced with four entries, and recorded results 20, 50 and 100 become 1.00, 2.00 and 3.00.
    ''' The new values never match the old ones, so the remaps do not chain into each other, and
    ''' running the block again changes nothing.
    ''' </summary>
    Private Sub FixLAB()
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", " RESULT_TYPE = '1'", " LAB_CODE = '070012'")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_result", " WHERE LAB_CODE = '070012' ")
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result(LAB_CODE,LAB_DESC,LAB_VALUE)", "'070012','Negative','0.00'")
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result(LAB_CODE,LAB_DESC,LAB_VALUE)", "'070012','20','1.00'")
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result(LAB_CODE,LAB_DESC,LAB_VALUE)", "'070012','50','2.00'")
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result(LAB_CODE,LAB_DESC,LAB_VALUE)", "'070012','100','3.00'")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '1.00'", " LAB_CODE = '070012' AND LABRESULT = '20.00' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '2.00'", " LAB_CODE = '070012' AND LABRESULT = '50.00' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '3.00'", " LAB_CODE = '070012' AND LABRESULT = '100.00' ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '1.00'", " LAB_CODE = '070012' AND LABRESULT = '20.00' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '2.00'", " LAB_CODE = '070012' AND LABRESULT = '50.00' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '3.00'", " LAB_CODE = '070012' AND LABRESULT = '100.00' ")

        Dim ds As DataSet
        Dim iLabcode As Integer
        Dim strLabcode As String = ""

        ' Makes the next six-digit code from the highest LAB_CODE. For example, "070011" becomes
        ' 70011 + 1 = 70012, formatted "070012". An empty table gives "070001".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(LAB_CODE) AS LAB_CODE", " l_labprice", "")
        If IsDBNull(ds.Tables(0).Rows(0).Item("LAB_CODE")) Then
            strLabcode = "070001"
        Else
            strLabcode = CInt(ds.Tables(0).Rows(0).Item("LAB_CODE") + 1)
        End If

        iLabcode = strLabcode
        strLabcode = iLabcode.ToString("000000")
        Dim strsysdate As String
        strsysdate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim ds2 As DataSet
        ' If no price row has LABFU_CODE '21', one is inserted with LAB_CODE 0614402, and the
        ' generated code is stored as OLD_CODE. Otherwise the code of the existing row is linked
        ' to 0614402 through OLD_CODE in l_labprice and l_lab.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_CODE,LABFU_CODE", " l_labprice", " WHERE LABFU_CODE = '21' ")

        If ds2.Tables(0).Rows.Count = 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_labprice (CHARGEITEM,CHARGELIST,LAB_CODE,LAB_DESC,LABPRICE,LABCOST,LABFU_CODE,USER_REC,D_UPDATE,STATUS,RESULT_TYPE,OLD_CODE)", "'07','000000','0614402','ตรวจ PTH (กรณี CKD stage 3 ขึ้นไป)','0.00','0.00','21','" & SqlText(vUSERID) & "','" & SqlText(strsysdate) & "','1','0','" & SqlText(strLabcode) & "'")

        Else
            'OLD_CODE
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "LAB_CODE = '0614402'", " OLD_CODE = '" & SqlText(ds2.Tables(0).Rows(0).Item("LAB_CODE")) & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab", "OLD_CODE = '" & SqlText(ds2.Tables(0).Rows(0).Item("LAB_CODE")) & "'", " LAB_CODE = '0614402' ")

        End If

        ' Every priced lab with an empty OLD_CODE gets its current code as OLD_CODE, so the joins
        ' below can map old codes to new ones.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "OLD_CODE = LAB_CODE", " IFNULL(LAB_CODE,'') <> '' AND OLD_CODE = '' ")

        ' Each statement carries the new code from l_lab into one table that still holds the old
        ' code. The tables are l_labprice, m_labfu, l_lab_group (column LABCODE) and l_lab_report.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab A JOIN l_labprice B ON(A.OLD_CODE = B.LAB_CODE)", "B.LAB_CODE = A.LAB_CODE", " IFNULL(A.OLD_CODE,'') <> '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab A JOIN m_labfu B ON(A.OLD_CODE = B.LAB_CODE) ", "B.LAB_CODE = A.LAB_CODE", " IFNULL(A.OLD_CODE,'') <> '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab A JOIN l_labprice B ON(A.OLD_CODE = B.LAB_CODE)", "B.LAB_CODE = A.LAB_CODE", " IFNULL(A.OLD_CODE,'') <> '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab A JOIN l_lab_group B ON(A.OLD_CODE = B.LABCODE)", "B.LABCODE = A.LAB_CODE", " IFNULL(A.OLD_CODE,'') <> '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab A JOIN l_lab_report B ON(A.OLD_CODE = B.LAB_CODE)", "B.LAB_CODE = A.LAB_CODE", " IFNULL(A.OLD_CODE,'') <> '' ")

    End Sub


    ''' <summary>
    ''' Recomputes drug usage and rebuilds d_drug_amount. For each withdrawal row, REAL_USED is set
    ''' to the dispensed amount that is not cancelled. USED then adds EXPIRED_AMOUNT for every row
    ''' of that drug with a positive expired amount. d_drug_amount is emptied and refilled with each
    ''' drug's remaining stock across withdrawals of TYPE_OUT '1'.
    ''' </summary>
    Private Sub FIX_BUG()
        Cursor.Current = Cursors.WaitCursor

        Dim ds, ds3 As DataSet
        'ประกาศตัวแปร
        Dim strDrug_id, strLOT_NO, strWithdraw_no As String

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,LOT_NO,WITHDRAW_NO ", " d_drug_withdraw ", " ")

        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                strDrug_id = ds.Tables(0).Rows(i).Item("DRUG_ID")
                strLOT_NO = ds.Tables(0).Rows(i).Item("LOT_NO")
                strWithdraw_no = ds.Tables(0).Rows(i).Item("WITHDRAW_NO")
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED", "m_drug_opd", " WHERE DIDSTD = '" & SqlText(strDrug_id) & "' AND LOT_NO = '" & SqlText(strLOT_NO) & "' AND WITHDRAW_NO = '" & SqlText(strWithdraw_no) & "' AND STATUS_AF <> '8' GROUP BY DIDSTD")

                If ds3.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = '" & SqlText(ds3.Tables(0).Rows(0).Item("USED")) & "'", " DRUG_ID = '" & SqlText(strDrug_id) & "' AND LOT_NO = '" & SqlText(strLOT_NO) & "' AND WITHDRAW_NO = '" & SqlText(strWithdraw_no) & "'")

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " USED = REAL_USED + EXPIRED_AMOUNT ", " DRUG_ID = '" & SqlText(strDrug_id) & "' AND IFNULL(EXPIRED_AMOUNT,0)+0 > 0")
                End If

            Next
        End If
        Dim ds5 As DataSet
        ' The truncate comes after the REAL_USED updates, because the remaining amounts below are
        ' computed from them.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_amount")
        ds5 = ClsBusiness.Lc_Business.SELECT_TABLE(" DRUG_ID,SUM(AMOUNT_ALL - (IFNULL(REAL_USED,0)+0  + IFNULL(EXPIRED_AMOUNT,0)+0)) AS SUm_AMOUNT,MAX(UNIT_PRICE) AS PRICE,MAX(UNIT_COST) AS COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' GROUP BY DRUG_ID")

        If ds5.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To ds5.Tables(0).Rows.Count - 1

                Dim ds6 As DataSet
                ' Unit price, cost and unit come from the latest DATE_OUT withdrawal of the drug.
                ' If there is none, empty strings are inserted.
                ds6 = ClsBusiness.Lc_Business.SELECT_TABLE(" UNIT_PRICE,UNIT_COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' AND DRUG_ID = '" & SqlText(ds5.Tables(0).Rows(i).Item("DRUG_ID")) & "' ORDER BY DATE_OUT DESC LIMIT 1 ")


                Dim strPrice, strCost, strsub_unit As String
                strPrice = ""
                strCost = ""
                strsub_unit = ""

                If ds6.Tables(0).Rows.Count > 0 Then
                    ' strPrice receives UNIT_COST and strCost receives UNIT_PRICE, and the insert
                    ' swaps them again. The net result is that DRUG_PRICE gets UNIT_PRICE and
                    ' DRUG_COST gets UNIT_COST.
                    strPrice = ds6.Tables(0).Rows(0).Item("UNIT_COST")
                    strCost = ds6.Tables(0).Rows(0).Item("UNIT_PRICE")
                    strsub_unit = ds6.Tables(0).Rows(0).Item("SUB_UNIT")

                End If

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" d_drug_amount (DRUG_ID,AMOUNT,DRUG_PRICE,DRUG_COST,UNIT)", "'" & SqlText(ds5.Tables(0).Rows(i).Item("DRUG_ID")) & "','" & SqlText(ds5.Tables(0).Rows(i).Item("SUm_AMOUNT")) & "','" & SqlText(strCost) & "','" & SqlText(strPrice) & "','" & SqlText(strsub_unit) & "'")

            Next
        End If

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Does the same as Add506, but only for one fixed year, both when collecting diagnoses and
    ''' when numbering E0 and E1.
    ''' </summary>
    Private Sub Fix_Surveil()


        Dim strSEQ As String = ""
        Dim year As String = ""
        Dim diagcode As String = ""
        Dim month As String = ""
        Dim day As String = ""
        Cursor.Current = Cursors.WaitCursor

        Dim ds, ds2 As DataSet

        Try
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,SUBSTR(DATE_SERV,1,4) AS C_YEAR,DIAGCODE", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) ", " WHERE B.STATUS = '1' AND A.STATUS_AF = '1' AND SUBSTR(DATE_SERV,1,4) = '2015' ORDER BY DATE_SERV,SEQ")

            If ds.Tables(0).Rows.Count > 1 Then
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    strSEQ = ds.Tables(0).Rows(i).Item("SEQ")
                    year = ds.Tables(0).Rows(i).Item("C_YEAR")
                    diagcode = ds.Tables(0).Rows(i).Item("DIAGCODE")

                    Try
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_506(SEQ,C_YEAR,DIAGCODE)", "'" & SqlText(strSEQ) & "','" & SqlText(year) & "','" & SqlText(diagcode) & "'")

                    Catch ex As Exception
                        MessageBox.Show("E003" & ex.ToString)
                    End Try
                Next

            End If

        Catch ex As Exception
            MessageBox.Show("E002" & ex.ToString)
        End Try

        Dim dsC_opd As DataSet

        dsC_opd = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR", "n_506", " WHERE C_YEAR  = '2015' GROUP BY C_YEAR ORDER BY C_YEAR ")
        If dsC_opd.Tables(0).Rows.Count > 0 Then

            For iRow As Integer = 0 To dsC_opd.Tables(0).Rows.Count - 1

                Dim strYear As String = dsC_opd.Tables(0).Rows(iRow).Item("C_YEAR")

                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & SqlText(strYear) & "' ORDER BY ROWID ")
                If ds.Tables(0).Rows.Count > 0 Then

                    For Inum As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim strROWID = ds.Tables(0).Rows(Inum).Item("ROWID")

                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E0 = '" & (Inum + 1) & "'", " ROWID = '" & SqlText(strROWID) & "'")

                    Next

                End If


                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("C_YEAR,DIAGCODE", "n_506", " WHERE C_YEAR = '" & SqlText(strYear) & "' GROUP BY DIAGCODE ORDER BY ROWID ")
                If ds2.Tables(0).Rows.Count > 0 Then

                    For Inum2 As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        Dim strDIAGCODE = ds2.Tables(0).Rows(Inum2).Item("DIAGCODE")

                        Dim Ds3 As DataSet
                        Ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "n_506", " WHERE C_YEAR = '" & SqlText(strYear) & "' AND DIAGCODE = '" & SqlText(strDIAGCODE) & "' ORDER BY ROWID ")

                        If Ds3.Tables(0).Rows.Count > 0 Then

                            For Inum3 As Integer = 0 To Ds3.Tables(0).Rows.Count - 1
                                Dim strROWID = Ds3.Tables(0).Rows(Inum3).Item("ROWID")

                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_506", " E1 = '" & (Inum3 + 1) & "'", " ROWID = '" & SqlText(strROWID) & "'")

                            Next

                        End If


                    Next

                End If


            Next
        End If
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Pads one-character symptom codes with a leading zero, so "5" becomes "05". This is done in
    ''' l_symptom and in m_drugallergy, where D_UPDATE is also stamped with the current time.
    ''' </summary>
    Private Sub Fix_Symtomp()

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_symptom", "SYMPTOm_CODE = CONCAT('0',SYMPTOm_CODE) ", " LENGTH(SYMPTOm_CODE) = 1")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drugallergy", "SYMPTOM = CONCAT('0',SYMPTOM) ,D_UPDATE = DATE_FORMAT(NOW(),'%Y%m%d%h%i%s') ", " LENGTH(SYMPTOM) = 1")

    End Sub


    ''' <summary>
    ''' Saves the third database's connection settings into l_config_mypcu_pro row '01' if that row
    ''' does not exist yet. Each of children 2 to 6 of the third config is passed through
    ''' ModEnCrypt.Decode and put into the ClsDataAccess3 globals, and the row is inserted only when
    ''' getDB_Conn_db3 returns True. Every exception is ignored, so on failure nothing is inserted
    ''' and no message appears.
    ''' </summary>
    Private Sub MyPCU_pro()

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        If ds.Tables(0).Rows.Count = 0 Then
            Dim doc As XmlDocument
            Dim nodes As XmlNodeList
            Dim strIPServer As String = ""
            Dim strUser As String = ""
            Dim strPWD As String = ""
            Dim strPort As String = ""
            Dim strDBName As String = ""

            Try
                doc = New XmlDocument
                doc.Load(ClsVariableShare.XmlConfigDbPath3)
                nodes = doc.SelectNodes("/Configuration/Configurations/DBMS")
                strIPServer = ModEnCrypt.Decode(nodes.Item(0).ChildNodes(2).InnerText.ToString)
                strUser = ModEnCrypt.Decode(nodes.Item(0).ChildNodes(3).InnerText.ToString)
                strPWD = ModEnCrypt.Decode(nodes.Item(0).ChildNodes(4).InnerText.ToString)
                strPort = ModEnCrypt.Decode(nodes.Item(0).ChildNodes(5).InnerText.ToString)
                strDBName = ModEnCrypt.Decode(nodes.Item(0).ChildNodes(6).InnerText.ToString)

                ClsDataAccess3.G_DBIPServer3 = strIPServer
                ClsDataAccess3.G_DBPortServer3 = strPort
                ClsDataAccess3.G_DBUserName3 = strUser
                ClsDataAccess3.G_DBPassword3 = strPWD
                ClsDataAccess3.G_DBName3 = strDBName

            Catch ex As Exception

            End Try

            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_config_mypcu_pro(ROWID,HOST,DATABASENAME,PORT,USERNAME,PASSWORD)", "'01','" & SqlText(strIPServer) & "','" & SqlText(strDBName) & "','" & SqlText(strPort) & "','" & SqlText(strUser) & "','" & SqlText(strPWD) & "'")
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Resets lab COST to the price-list LABCOST for visit rows where the stored cost differs from
    ''' the list and is above the row's own PRICE. The lab costs that are not cancelled are then
    ''' totalled into m_charge_opd charge item '07', and all charge costs are totalled into
    ''' m_service for the same PID and SEQ.
    ''' </summary>
    Private Sub FIX_LABPRICE()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strPID, strSEQ As String
        Dim LABPRICE, LABCOST, LAB_COST As Double
        LABCOST = 0
        LABPRICE = 0
        LAB_COST = 0
        strPID = ""
        strSEQ = ""
        LABCOST = 0
        LABPRICE = 0
        LAB_COST = 0

        ' Adding +0 makes MySQL compare COST and PRICE as numbers, so "9" is not treated as
        ' greater than "10".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,B.SEQ,B.COST,B.LAB_CODE", "l_labprice A JOIN m_labfu B ON(A.LAB_CODE = B.LAB_CODE)", " WHERE LENGTH(SEQ) > 10 AND B.COST <> A.LABCOST AND B.COST+0 > B.PRICE+0")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strtemp As String = ""
            LABPRICE = 0
            LABCOST = 0
            LAB_COST = 0
            Dim iRow As Integer = 0
            For iRow = 0 To ds.Tables(0).Rows.Count - 1
                strtemp = ds.Tables(0).Rows(iRow).Item("LAB_CODE")
                strPID = ds.Tables(0).Rows(iRow).Item("PID")
                strSEQ = ds.Tables(0).Rows(iRow).Item("SEQ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice A JOIN m_labfu B ON(A.LAB_CODE = B.LAB_CODE)", " B.COST = A.LABCOST", " SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "' AND A.LAB_CODE = '" & SqlText(strtemp) & "'")

                Dim ds2 As DataSet
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(COST) AS COST ", "m_labfu", " WHERE SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "' AND STATUS_AF <> '8' GROUP BY PID ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    LAB_COST = ds2.Tables(0).Rows(0).Item("COST")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", " COST = '" & LAB_COST.ToString("0.00") & "'", " SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "' AND CHARGEITEM = '07'")
                End If

                Dim ds3 As DataSet
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(COST) AS COST ", "m_charge_opd", " WHERE SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "' GROUP BY PID ")
                If ds3.Tables(0).Rows.Count > 0 Then

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " COST = '" & CDbl(ds3.Tables(0).Rows(0).Item("COST")).ToString("0.00") & "'", " SEQ = '" & SqlText(strSEQ) & "' AND PID = '" & SqlText(strPID) & "'")

                End If
            Next
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns any value into text for a single-quoted SQL literal. Nothing and DBNull become "", and
    ''' MySqlHelper.EscapeString puts a backslash before quotes and backslashes, so O'Neil becomes
    ''' O\'Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

End Class
