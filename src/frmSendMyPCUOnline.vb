' Exports this unit's local MySQL data to one or two remote databases whose connection settings
' are in l_config_mypcu_pro rows 01 and 02. A send goes through cmdSend_Click. It tidies local
' rows and rebuilds summary tables. SendData then writes each table listed in l_mypcu_send to a
' pipe-delimited file under ExportOnline, and Import loads that file into a remote TMP_ table that
' CheckData merges into the live table. Conntest3 then points ClsDataAccess3 at row 02 and runs
' SendData again. Timer1 starts a send when the clock matches the remote TIME_AUTO, and Timer2
' starts one once at load; the fields tmpROWID, sumAmount and tmpSuccess carry state between these
' steps.
Imports System.IO

Imports System.IO.StreamWriter
Imports System.IO.StreamReader
Imports System.Text
Imports System.Text.ASCIIEncoding
Imports System.Drawing.Drawing2D
Imports System.Globalization

Public Class frmSendMyPCUOnline
    ''' <summary>
    ''' Export file path shared by the SendData loop and Exp_Data_School; each assignment replaces
    ''' the previous table's path.
    ''' </summary>
    Dim Path As String = "" 'ที่อยู่ของไฟล์ที่จะ Export
    Dim chkFileList(17) As String
    Dim fileListUC() As String
    Dim fileList() As String
    ''' <summary>
    ''' Exp_DataANSI and Exp_DataANSI2 each declare a local String with this name, so inside them
    ''' tmpAmount means the local, not this field.
    ''' </summary>
    Dim tmpAmount As Integer
    ''' <summary>
    ''' ROWID of the m_files_upload record for the current send, set in SendData to the remote
    ''' MAX(ROWID+0) + 1. Import_DATA stamps it into FILE_ID of every loaded row, and SendData later
    ''' writes that record's totals.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Sum of l_mypcu_send.AMOUNT as of the last DisplayData2 refresh; DisplayData2 resets and
    ''' rebuilds it, and SendData stores it as m_files_upload.AMOUNT.
    ''' </summary>
    Dim sumAmount As Integer = 0
    ''' <summary>
    ''' Remote TIME_AUTO with colons removed, e.g. 08:30:00 becomes 083000; Timer1_Tick compares it
    ''' with six-digit HHmmss text, so only a value that includes seconds can match.
    ''' </summary>
    Dim tmpAutotime As String = ""
    ''' <summary>
    ''' Set to "1" only when SendData reaches its end; cmdSend_Click clears it before sending and
    ''' shows the completion message only if it is "1" afterwards.
    ''' </summary>
    Dim tmpSuccess As String = ""

    ''' <summary>
    ''' Sets up the list and buttons, then either arms Timer2 for an automatic send (vAutoSend2 =
    ''' "1") or tests the first remote connection and lists the tables. cmdSend stays disabled until
    ''' a connection test succeeds.
    ''' </summary>
    Private Sub frmSendMyPCUOnline_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar2.Visible = False
        PictureBox2.Enabled = False
        PictureBox3.Enabled = False
        Label1.Text = ""
        cmdSend.Enabled = False
        ' Four columns: a narrow one for the status image set by DisplayData2, the table
        ' description, the formatted D_UPDATE and the number of rows sent.
        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("รายการที่ส่ง", 400, HorizontalAlignment.Left)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
            .Columns.Add("ข้อมูลที่ส่ง", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' In automatic mode Conntest and ShowData are skipped here; Timer2_Tick runs Conntest2,
        ' which assigns the row 01 connection itself before sending.
        If ModVariable.vAutoSend2 = "1" Then ' ให้ส่งอัตโนมัติ
            Timer2.Enabled = True
        Else
            Conntest()
            ShowData()
        End If

        Dim dsC As DataSet

        ' Chunk size for large exports: IFNULL gives 5000 when AMOUNT is NULL, and the Else gives
        ' 5000 when row 01 is missing. The value must lie within NumericUpDown1's Minimum..Maximum
        ' or the assignment throws.
        dsC = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(AMOUNT,'5000') AS AMOUNT", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If dsC.Tables(0).Rows.Count > 0 Then
            NumericUpDown1.Value = CInt(dsC.Tables(0).Rows(0)("AMOUNT"))
        Else
            NumericUpDown1.Value = 5000
        End If
    End Sub

    ''' <summary>
    ''' Loads every l_mypcu_send row, ordered by TABLE_SEND, into ListView1; when there are no rows
    ''' the list is left untouched.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_mypcu_send", " ORDER BY TABLE_SEND  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Builds the initial view: amounts always show 0 and no status image is set, unlike
    ''' DisplayData2. Any exception, including a D_UPDATE that fails to parse, stops the fill and
    ''' shows one error box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim oneRow As DataRow
        Dim arr() As String = Nothing
        Dim lvwItems As ListViewItem
        Dim tmp_Value As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                oneRow = ds.Tables(0).Rows(i)
                lvwItems = ListView1.Items.Add("")
                If (IsDBNull(oneRow("TABLE_DESC")) <> True) Then
                    lvwItems.SubItems.Add(oneRow("TABLE_DESC"))
                Else
                    lvwItems.SubItems.Add("")
                End If

                If (IsDBNull(oneRow("D_UPDATE")) <> True) Then
                    If (oneRow("D_UPDATE") <> "") Then
                        Dim tmpDate As String = oneRow("D_UPDATE")
                        ' Adds 543 to the four year digits before parsing. The String plus Integer
                        ' is a numeric addition, so a value starting 2000 becomes one starting
                        ' 2543, followed by the unchanged ten MMddHHmmss digits. A D_UPDATE
                        ' shorter than 14 characters makes Substring throw.
                        tmpDate = (tmpDate.ToString.Substring(0, 4) + 543) & tmpDate.ToString.Substring(4, 10)
                        ' The first eight digits are parsed on their own so that CheckDate can vet
                        ' the day before the full 14-digit parse; if CheckDate rejects the day,
                        ' the cell stays blank instead of showing a time.
                        Dim dt As DateTime = DateTime.ParseExact(tmpDate.ToString.Substring(0, 8), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If ModEnCrypt.CheckDate(dt.ToString("dd/MM/yyyy")) = False Then
                            lvwItems.SubItems.Add("")
                        Else
                            dt = DateTime.ParseExact(tmpDate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                            lvwItems.SubItems.Add(dt.ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        lvwItems.SubItems.Add("")
                    End If
                Else
                    lvwItems.SubItems.Add("")
                End If

                ' Placeholder count; the real per-table amounts appear only when DisplayData2 runs
                ' during a send.
                lvwItems.SubItems.Add("0")

                ' Even rows are tinted to stripe the list.
                If lvwItems.Index Mod 2 = 0 Then
                    lvwItems.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdServiceQueue_Click(sender As Object, e As EventArgs)
        Dim frm As New frmSendMyPCUConfig
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Assigns the server settings from l_config_mypcu_pro row 01 to ClsDataAccess3 and tests the
    ''' connection. On success it enables cmdSend and reads this unit's schedule from the remote
    ''' r_hcode. Without row 01 nothing changes, and cmdSend stays disabled from Load.
    ''' </summary>
    Private Sub Conntest()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim tmpDBIPServer As String = "", tmpDBUserName As String = "", tmpDBPassword As String = "", tmpDBPortServer As String = "", tmpDBName As String = ""


        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpDBIPServer = ds.Tables(0).Rows(0)("HOST")
            tmpDBUserName = ds.Tables(0).Rows(0)("USERNAME")
            tmpDBPassword = ds.Tables(0).Rows(0)("PASSWORD")
            tmpDBPortServer = ds.Tables(0).Rows(0)("PORT")
            tmpDBName = ds.Tables(0).Rows(0)("DATABASENAME")

            ' These shared ClsDataAccess3 settings keep their values until Conntest2 or Conntest3
            ' assigns them again.
            ClsDataAccess3.G_DBIPServer3 = tmpDBIPServer
            ClsDataAccess3.G_DBPortServer3 = tmpDBPortServer
            ClsDataAccess3.G_DBUserName3 = tmpDBUserName
            ClsDataAccess3.G_DBPassword3 = tmpDBPassword
            ClsDataAccess3.G_DBName3 = tmpDBName

            Try
            Catch ex As Exception
                PictureBox2.Visible = False
                PictureBox3.Enabled = True
                Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ได้"
                cmdSend.Enabled = False
            End Try

            'ตรวจสอบการเชือมต่อ MySQL
            Try
                ' Failure arrives either as False or as an exception; both paths hide PictureBox2,
                ' show PictureBox3 and disable cmdSend.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    PictureBox2.Enabled = True
                    Label1.Text = "เชื้อมต่อฐานข้อมูล MyData ได้"
                    cmdSend.Enabled = True
                    Dim ds0 As DataSet
                    ' The r_hcode row must be active (a NULL STATUS_AF counts as '1') and have a
                    ' non-blank TIME_AUTO; only the first matching row is used.
                    ds0 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" TIME_AUTO,IFNULL(CHECKALL,'') AS CHECKALL", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(TIME_AUTO,'') <> '' ")
                    If ds0.Tables(0).Rows.Count > 0 Then
                        AutoTime.Text = ds0.Tables(0).Rows(0)("TIME_AUTO")
                        tmpAutotime = ds0.Tables(0).Rows(0)("TIME_AUTO").ToString.Replace(":", "")
                        ' vAutoCheckAll becomes "1" only when CHECKALL is exactly "/"; IFNULL
                        ' turns NULL into '' so this comparison never sees DBNull.
                        If ds0.Tables(0).Rows(0)("CHECKALL") = "/" Then
                            vAutoCheckAll = "1"
                        Else
                            vAutoCheckAll = ""
                        End If
                        ' Timer1 is started only here and in Conntest3, so a unit without a
                        ' schedule row gets no timed sends.
                        Timer1.Enabled = True
                    Else
                        AutoTime.Text = ""
                        ' No schedule: the auto-time group is disabled and Timer1 is not started
                        ' by this code.
                        GroupBox1.Enabled = False
                    End If
                Else
                    PictureBox2.Visible = False
                    PictureBox3.Visible = True
                    PictureBox3.Enabled = True
                    Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ได้"
                    cmdSend.Enabled = False
                End If
            Catch ex As Exception
                PictureBox2.Visible = False
                PictureBox3.Enabled = True
                PictureBox3.Visible = True
                Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ได้"
                cmdSend.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as Conntest but for row 02, and on success it runs SendData again once those
    ''' settings are in place. Label1.Refresh forces a repaint because the whole send runs on the UI
    ''' thread without pumping messages. Afterwards ClsDataAccess3 keeps the row 02 values until
    ''' Conntest or Conntest2 assigns row 01 again.
    ''' </summary>
    Private Sub Conntest3()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim tmpDBIPServer As String = "", tmpDBUserName As String = "", tmpDBPassword As String = "", tmpDBPortServer As String = "", tmpDBName As String = ""


        ' If row 02 is missing, no second send happens and the row 01 settings stay in effect.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpDBIPServer = ds.Tables(0).Rows(0)("HOST")
            tmpDBUserName = ds.Tables(0).Rows(0)("USERNAME")
            tmpDBPassword = ds.Tables(0).Rows(0)("PASSWORD")
            tmpDBPortServer = ds.Tables(0).Rows(0)("PORT")
            tmpDBName = ds.Tables(0).Rows(0)("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = tmpDBIPServer
            ClsDataAccess3.G_DBPortServer3 = tmpDBPortServer
            ClsDataAccess3.G_DBUserName3 = tmpDBUserName
            ClsDataAccess3.G_DBPassword3 = tmpDBPassword
            ClsDataAccess3.G_DBName3 = tmpDBName

            Try
            Catch ex As Exception
                PictureBox2.Visible = False
                PictureBox3.Enabled = True
                Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ตัวที่ 2 ได้"
                Label1.Refresh()
                cmdSend.Enabled = False
            End Try

            'ตรวจสอบการเชือมต่อ MySQL
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    PictureBox2.Enabled = True
                    Label1.Text = "เชื้อมต่อฐานข้อมูล MyData ตัวที่ 2 ได้"
                    Label1.Refresh()
                    cmdSend.Enabled = True
                    Dim ds0 As DataSet
                    ds0 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" TIME_AUTO,IFNULL(CHECKALL,'') AS CHECKALL", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(TIME_AUTO,'') <> '' ")
                    If ds0.Tables(0).Rows.Count > 0 Then
                        AutoTime.Text = ds0.Tables(0).Rows(0)("TIME_AUTO")
                        ' Overwrites tmpAutotime with the second server's schedule, so Timer1
                        ' follows whichever server was read last.
                        tmpAutotime = ds0.Tables(0).Rows(0)("TIME_AUTO").ToString.Replace(":", "")
                        If ds0.Tables(0).Rows(0)("CHECKALL") = "/" Then
                            vAutoCheckAll = "1"
                        Else
                            vAutoCheckAll = ""
                        End If
                        Timer1.Enabled = True
                    Else
                        AutoTime.Text = ""
                        GroupBox1.Enabled = False
                    End If
                    ' SendData runs only when this connection test succeeds, and its gates
                    ' (allowed day and time, r_check43) are applied again for this pass.
                    SendData()
                Else
                    PictureBox2.Visible = False
                    PictureBox3.Visible = True
                    PictureBox3.Enabled = True
                    Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ตัวที่ 2 ได้"
                    Label1.Refresh()
                    cmdSend.Enabled = False
                End If
            Catch ex As Exception
                PictureBox2.Visible = False
                PictureBox3.Enabled = True
                PictureBox3.Visible = True
                Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ตัวที่ 2 ได้"
                Label1.Refresh()
                cmdSend.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Performs one full export using the current ClsDataAccess3 settings. The order of steps
    ''' matters: local person and settings updates, remote clean-up, schedule and check gates, drug
    ''' summaries, a fresh ExportOnline folder, the upload record, the per-table loop, schools,
    ''' totals and status flags. Each early Exit Sub leaves tmpSuccess unchanged.
    ''' </summary>
    Private Sub SendData() 'การส่งข้อมูลไปยัง MyData(MySQL)
        Cursor.Current = Cursors.WaitCursor
        ' Flags a send_person row with STATUS_AF 7 when its m_person row has a newer D_UPDATE (a
        ' NULL stored stamp counts as 00000000000000, older than any real stamp), so the next
        ' lines delete those rows along with STATUS_AF 0 rows.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN m_person B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '0' ")
        ' Then fills send_person from m_person for each PID not already held with a status other
        ' than 8, which brings back the rows just deleted with their current data.
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_person", "m_person", " WHERE PID NOT IN(SELECT PID FROM send_person WHERE STATUS_AF <> '8' )")
        ' The chosen chunk size is saved to both server rows, so Load, which reads row 01, shows
        ' it next time.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_config_mypcu_pro", " AMOUNT = '" & NumericUpDown1.Value.ToString & "'", " ROWID = '01' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_config_mypcu_pro", " AMOUNT = '" & NumericUpDown1.Value.ToString & "'", " ROWID = '02' ")

        ' These remote deletes for this HOSPCODE run before the permission checks below, so they
        ' take effect even when the send is then refused.
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("acc_pro", " WHERE HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("acc_income", " WHERE HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("acc_outcome", " WHERE HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("n_drug_in", " WHERE HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("n_drug_out", " WHERE HOSPCODE = '" & vHcode & "'")


        Dim dsC As DataSet
        ' Six-digit HHmmss of the database clock: 543 is subtracted from the first four digits,
        ' the next ten characters are appended, separators are stripped and characters 8 to 13 are
        ' kept. For example, 143005 passes a 08:00:00 to 16:30:00 window because 080000 < 143005 <
        ' 163000; both bounds are strict.
        Dim tmpROW_As_Of As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)).Replace("-", "").Replace(" ", "").Replace(":", "").Substring(8, 6)
        Dim tmpROW_As_Of2 As String = tmpROW_As_Of
        ' The same clock as a 14-digit string with 543 subtracted from the year; it is used as the
        ' upload record's date.
        Dim tmpDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim rC12 As DataSet
        Dim rC12_1 As DataSet
        Dim rC12_2 As DataSet
        Dim rC12_3 As DataSet
        Dim rC12_4 As DataSet
        Dim rC12_5 As DataSet
        Dim rC12_6 As DataSet
        Dim rC12_7 As DataSet

        ' Manual sends only: with vAutoSend = "1" (both timer paths) the r_hcode status check and
        ' the day and time window are skipped.
        If vAutoSend = "" Then
            ' Here STATUS_AF must be exactly '1', so a NULL status fails, unlike the
            ' IFNULL(...,'1') used in the day checks below.
            rC12 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'') = '1' ")
            If rC12.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ได้มีการกำหนดหน่วยบริการที่ให้ส่งหรือมีการระงับการส่งไว้ ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            dsC = ClsBusiness3.Lc_Business3.SHOW_DAY()
            ' The DOW value from SHOW_DAY picks the day column: 1 checks DAY7, and 2 to 7 check
            ' DAY1 to DAY6. That day must be ticked with "/" and the time must fall strictly
            ' inside the window; a DOW outside 1 to 7 matches no Case and passes unchecked.
            Select Case dsC.Tables(0).Rows(0)("DOW")
                Case 1
                    rC12_1 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(DAY7,'') = '/' AND (" & tmpROW_As_Of & " > REPLACE(TIME_START,':','') AND  " & tmpROW_As_Of & " < REPLACE(TIME_END,':','')) ")
                    If rC12_1.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ใช่วันและเวลาที่กำหนดไว้ให้ส่ง ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case 2
                    rC12_2 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(DAY1,'') = '/' AND (" & tmpROW_As_Of & " > REPLACE(TIME_START,':','') AND  " & tmpROW_As_Of & " < REPLACE(TIME_END,':','')) ")
                    If rC12_2.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ใช่วันและเวลาที่กำหนดไว้ให้ส่ง ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case 3
                    rC12_3 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(DAY2,'') = '/' AND (" & tmpROW_As_Of & " > REPLACE(TIME_START,':','') AND  " & tmpROW_As_Of & " < REPLACE(TIME_END,':','')) ")
                    If rC12_3.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ใช่วันและเวลาที่กำหนดไว้ให้ส่ง ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case 4
                    rC12_4 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(DAY3,'') = '/' AND (" & tmpROW_As_Of & " > REPLACE(TIME_START,':','') AND " & tmpROW_As_Of & " < REPLACE(TIME_END,':','')) ")
                    If rC12_4.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ใช่วันและเวลาที่กำหนดไว้ให้ส่ง ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case 5
                    rC12_5 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(DAY4,'') = '/' AND (" & tmpROW_As_Of & " > REPLACE(TIME_START,':','') AND  " & tmpROW_As_Of & " <  REPLACE(TIME_END,':','')) ")
                    If rC12_5.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ใช่วันและเวลาที่กำหนดไว้ให้ส่ง ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case 6
                    rC12_6 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(DAY5,'') = '/' AND (" & tmpROW_As_Of & " > REPLACE(TIME_START,':','') AND  " & tmpROW_As_Of & " < REPLACE(TIME_END,':','')) ")
                    If rC12_6.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ใช่วันและเวลาที่กำหนดไว้ให้ส่ง ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case 7
                    rC12_7 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" HOSPCODE,STATUS_AF", " r_hcode", " WHERE HOSPCODE = '" & vHcode & "' AND IFNULL(STATUS_AF,'1') = '1' AND IFNULL(DAY6,'') = '/' AND (" & tmpROW_As_Of & " > REPLACE(TIME_START,':','') AND  " & tmpROW_As_Of & " < REPLACE(TIME_END,':','')) ")
                    If rC12_7.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากไม่ใช่วันและเวลาที่กำหนดไว้ให้ส่ง ติดต่อผู้ดูแลระบบ MyData!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
            End Select
        End If


        ' Rebuilds the local n_drug_in and n_drug_out summaries and deletes the remote copies for
        ' this HOSPCODE before the export loop runs.
        CheckDrugIn() 'ตรวจสอบยา
        CheckDrugOut()

        ' The folder is deleted recursively and recreated, so each send starts with no export
        ' files from an earlier run; Directory.Delete throws if a file in it is still open.
        If Not System.IO.Directory.Exists(Application.StartupPath + "\ExportOnline") Then
            System.IO.Directory.CreateDirectory(Application.StartupPath + "\ExportOnline")
        Else
            System.IO.Directory.Delete(Application.StartupPath + "\ExportOnline", True)
            System.IO.Directory.CreateDirectory(Application.StartupPath + "\ExportOnline")
        End If

        Dim rC As DataSet

        ' The local r_check43 must hold at least 43 rows; with fewer, the send stops with a
        ' message and nothing below runs.
        rC = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_check43 ", " ")
        If rC.Tables(0).Rows.Count < 43 Then
            MessageBox.Show("ไม่สามารถดำเนินการได้ กรุณาไปตรวจสอบข้อมูลทั้งหมดก่อนส่ง!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else

            ' In drug-store mode any nonzero SUM(ERROR) blocks the send; in the other mode ERROR
            ' values do not block it.
            If dDrugStore = "1" Then
                Dim rC2 As DataSet
                rC2 = ClsBusiness.Lc_Business.SELECT_TABLE(" SUM(ERROR) AS S_AMOUNT", " r_check43 ", " ")
                If CInt(rC2.Tables(0).Rows(0)("S_AMOUNT")) > 0 Then
                    MessageBox.Show("ไม่สามารถดำเนินการได้ เนื่องจากยังมีข้อมูลไม่ผ่านการตรวจสอบ กรุณาแก้ไขให้ถูกต้องก่อน !!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' AMOUNT and STATUS are reset for every table, so DisplayData2 shows only this run's
            ' progress and its CInt on AMOUNT never meets a NULL.
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_mypcu_send", "AMOUNT = '0' ")
            ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_mypcu_send", "STATUS = '0' ")

            Dim ds1 As DataSet
            ' Next upload id: the remote MAX(ROWID+0) + 1, e.g. a highest ROWID of 41 gives 42; an
            ' empty m_files_upload yields NULL and so "1". The +0 makes MySQL take ROWID as a
            ' number.
            ds1 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" MAX(ROWID+0) AS AMOUNT", "m_files_upload", "")
            If IsDBNull(ds1.Tables(0).Rows(0)("AMOUNT")) <> True Then
                tmpROWID = CInt(ds1.Tables(0).Rows(0)("AMOUNT")) + 1
            Else
                tmpROWID = "1"
            End If

            ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("r_hcode", " VERSION= '" & vVersion & "'", " HOSPCODE = '" & vHcode & "'")
            ' The upload record is created with zero counts; the totals are written after the loop
            ' using the same tmpROWID.
            ClsBusinessEntity3.Lc_BusinessEntity3.InstTables_m_FILE_UPLOAD(tmpROWID, "Online", vHcode, tmpDate, "0", "0", "00000")

            ' Remote check results for this HOSPCODE are cleared here and flagged again at the end
            ' of the send.
            ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("r_check43", " WHERE HOSPCODE = '" & vHcode & "'")
            ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("r_check43_error", " WHERE HOSPCODE = '" & vHcode & "'")

            Dim tmpD_UPDATE As String = ""
            Dim tmpD_UPDATE2 As String = ""

            Dim dsSend As DataSet
            dsSend = ClsBusiness.Lc_Business.SELECT_TABLE("TABLE_SEND,TABLE_DESC,FIELD_DATE", "l_mypcu_send", " ORDER BY TABLE_SEND")
            If dsSend.Tables(0).Rows.Count > 0 Then
                ProgressBar1.Value = 0
                ProgressBar1.Maximum = 100
                For j As Integer = 0 To dsSend.Tables(0).Rows.Count - 1
                    ' Label12 shows the current table; Refresh repaints it because this loop
                    ' blocks the UI thread.
                    Label12.Text = dsSend.Tables(0).Rows(j)("TABLE_DESC")
                    Dim tmpTable As String = dsSend.Tables(0).Rows(j)("TABLE_SEND").ToLower
                    Dim tmpField As String = dsSend.Tables(0).Rows(j)("FIELD_DATE")
                    Label12.Refresh()
                    ' Watermark: the newest stamp already on the remote side for this HOSPCODE, so
                    ' only newer local rows are sent. With no remote rows, GROUP BY HOSPCODE
                    ' returns nothing and 00000000000000 sends everything. For l_confighcode no
                    ' watermark is read, and both variables keep the previous table's values.
                    If tmpTable <> "l_confighcode" Then
                        If dDrugStore = "1" Then
                            Dim dsD As DataSet
                            dsD = ClsBusiness3.Lc_Business3.SELECT_TABLE(" MAX(D_UPDATE) AS D_UPDATE ", tmpTable.ToLower, " WHERE HOSPCODE = '" & vHcode & "' GROUP BY HOSPCODE")
                            If dsD.Tables(0).Rows.Count > 0 Then
                                tmpD_UPDATE = dsD.Tables(0).Rows(0)("D_UPDATE")
                            Else
                                tmpD_UPDATE = "00000000000000"
                            End If
                        Else
                            Dim dsD As DataSet
                            dsD = ClsBusiness3.Lc_Business3.SELECT_TABLE(" MAX(" & tmpField & ") AS D_UPDATE ", tmpTable.ToLower, " WHERE HOSPCODE = '" & vHcode & "' GROUP BY HOSPCODE")
                            If dsD.Tables(0).Rows.Count > 0 Then
                                tmpD_UPDATE = dsD.Tables(0).Rows(0)("D_UPDATE")
                            Else
                                tmpD_UPDATE = "00000000000000"
                            End If


                            Dim dsD2 As DataSet
                            dsD2 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" MAX(D_UPDATE) AS D_UPDATE ", tmpTable.ToLower, " WHERE HOSPCODE = '" & vHcode & "' GROUP BY HOSPCODE")
                            If dsD2.Tables(0).Rows.Count > 0 Then
                                tmpD_UPDATE2 = dsD2.Tables(0).Rows(0)("D_UPDATE")
                            Else
                                tmpD_UPDATE2 = "00000000000000"
                            End If
                        End If
                    ElseIf tmpTable = "l_confighcode" Then
                    End If
                    ' Both passes write this same file; the second overwrites the first after the
                    ' first has been loaded.
                    Path = Application.StartupPath + "\ExportOnline\" + tmpTable + ".txt"
                    If dDrugStore = "1" Then
                        Exp_DataANSI(Path, tmpTable, tmpD_UPDATE)
                    Else
                        Exp_DataANSI(Path, tmpTable, tmpD_UPDATE)
                        Exp_DataANSI2(Path, tmpTable, tmpD_UPDATE2)
                    End If

                    ' STATUS '1' makes DisplayData2 show image 0 of ImageList1 beside this table.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_mypcu_send", "STATUS = '1'", " TABLE_SEND = '" & tmpTable & "' ")

                    ShowData2()
                    ListView1.Refresh()

                    ' Percent of tables done, rounded. With 40 tables the first gives 2.5, which
                    ' Math.Round takes to 2 (ties go to even), and the last gives 100.
                    ProgressBar1.Value = Math.Round(((j + 1) * 100) / (dsSend.Tables(0).Rows.Count))
                    ProgressBar1.Refresh()
                Next
            End If

            ' School tables are sent only when CheckBox1 is ticked.
            If CheckBox1.Checked = True Then
                Send_School()
            End If

            Label12.Text = "ปรับปรุงผลการตรวจสอบข้อมูล"
            Label12.Refresh()
            ' FILE_AMOUNT is the number of rows in l_mypcu_send, and AMOUNT is sumAmount from the
            ' last DisplayData2 refresh.
            ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("m_files_upload", "AMOUNT = '" & sumAmount & "',FILE_AMOUNT = '" & (dsSend.Tables(0).Rows.Count) & "'", "  ROWID = '" & tmpROWID & "' ")

            Label12.Text = "ปรับปรุงผลการตรวจสอบข้อมูล2"
            Label12.Refresh()

            Label12.Text = "ปรับปรุงผลการตรวจสอบข้อมูล3"
            Label12.Refresh()


            ' Pulls remote newborn rows back into the local table when the remote side holds more
            ' of them.
            checkNewborn()

            ' Flags this unit's remote check rows last; tmpSuccess is set only after everything
            ' above has run without an exception escaping.
            ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("r_check43", "STATUS_AF = '1'", " HOSPCODE = '" & vHcode & "'")
            ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("r_check43_error", "STATUS_AF = '0'", " HOSPCODE = '" & vHcode & "'")

            tmpSuccess = "1"

            Cursor.Current = Cursors.Default

        End If

    End Sub


    ''' <summary>
    ''' Sends to both servers: prepares local rows, runs SendData with the current ClsDataAccess3
    ''' settings, then Conntest3 for row 02. Conntest3 runs even when the first SendData stopped
    ''' early. Both timer paths reach this method through Conntest2.
    ''' </summary>
    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        Cursor.Current = Cursors.WaitCursor
        tmpSuccess = ""

        Dim ds As DataSet
        ' A CID longer than 30 characters marks a stored row whose CID, NAME and LNAME are decoded
        ' with ModEnCrypt.Decode and written back. If any of the three decodes throws, all three
        ' keep their stored values.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PID,CID,NAME,LNAME", "send_person", "WHERE (IFNULL(CID,'') <> '') AND (LENGTH(CID) > 30)")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpPID As String = ds.Tables(0).Rows(i)("PID")
                Dim tmpCID As String = ""
                Dim tmpNAME As String = ""
                Dim tmpLNAME As String = ""
                Try
                    tmpCID = ModEnCrypt.Decode(ds.Tables(0).Rows(i)("CID"))
                    tmpNAME = ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME"))
                    tmpLNAME = ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME"))
                Catch ex As Exception
                    tmpCID = ds.Tables(0).Rows(i)("CID")
                    tmpNAME = ds.Tables(0).Rows(i)("NAME")
                    tmpLNAME = ds.Tables(0).Rows(i)("LNAME")
                End Try
                ' Values are escaped with MySqlHelper.EscapeString before being quoted; the row is
                ' matched by PID, so every row sharing that PID receives the same values.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person", "CID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpCID) & "', NAME = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpNAME) & "', LNAME = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpLNAME) & "'", "PID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpPID) & "'")
            Next
        End If

        ' Rows with a blank or NULL HOSPCODE in these three tables are given this unit's code
        ' before export.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", " HOSPCODE = '" & vHcode & "'", " IFNULL(HOSPCODE,'') = '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", " HOSPCODE = '" & vHcode & "'", " IFNULL(HOSPCODE,'') = '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_outcome", " HOSPCODE = '" & vHcode & "'", " IFNULL(HOSPCODE,'') = '' ")

        ACC_SUM()

        ' SendData uses whatever server ClsDataAccess3 currently names: row 01 after Conntest or
        ' Conntest2, or row 02 if Conntest3 already ran in an earlier click.
        SendData()
        Conntest3()
        Cursor.Current = Cursors.Default

        ' Automatic start-up send: the form closes itself; Close does not stop the rest of this
        ' method from running.
        If vAutoSend2 = "1" Then
            Me.Close()
        End If

        ' vAutoSend is "1" on both timer paths, so the success box appears only for a manual
        ' click.
        If vAutoSend <> "1" Then
            If tmpSuccess = "1" Then
                MessageBox.Show("ส่งออกข้อมูล Online ไปยัง MyData เสร็จเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the local acc_pro summary: the newest active cash row, then the bank balance on the
    ''' same row.
    ''' </summary>
    Private Sub ACC_SUM()
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_pro")
        Dim ds As DataSet
        Dim ds2 As New DataSet
        ' Newest active acc_cash row by DATE_SERV. With none, acc_pro stays empty and the BANK
        ' update below matches no row.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,TOTAL,D_UPDATE ", " acc_cash ", " WHERE STATUS_AF = '1' ORDER BY DATE_SERV DESC LIMIT 1")
        If ds2.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" acc_pro (HOSPCODE,DATE_ACC,CASH,D_UPDATE,STATUS_AF)", "'" & vHcode & "','" & ds2.Tables(0).Rows(0)("DATE_SERV") & "','" & ds2.Tables(0).Rows(0)("TOTAL") & "','" & ds2.Tables(0).Rows(0)("D_UPDATE") & "','1'")
        End If

        ds = New DataSet
        ' BANK = total of MTYPE 0 + total of MTYPE 1 − total of MTYPE 2, e.g. 1000 + 500 − 200 =
        ' 1300. In SQL a type with no rows gives a NULL SUM, which makes the whole expression
        ' NULL. An aggregate query returns one row, so the If below is always entered.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(CASE WHEN MTYPE = '0' THEN AMOUNT END) + SUM(CASE WHEN MTYPE = '1' THEN AMOUNT END) - SUM(CASE WHEN MTYPE = '2' THEN AMOUNT END) AS BANK ", " acc_bank_data ", " WHERE STATUS_AF = '1'")
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_pro ", " BANK = '" & ds.Tables(0).Rows(0)("BANK") & "'", " HOSPCODE = '" & vHcode & "' ")
        End If
    End Sub

    ''' <summary>
    ''' Writes one table's rows to Path as pipe-delimited text in the system's default ANSI code
    ''' page and loads the file through Import. TYPE_SEND "0" sends the whole table (l_confighcode)
    ''' or rows with D_UPDATE after strUpdate. Other types send active rows newer than strUpdate,
    ''' compared on FIELD_DATE or, in drug-store mode, on D_UPDATE, split into ROWID windows when
    ''' there are more than NumericUpDown1 of them. Errors inside are written to the console and
    ''' swallowed.
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal strTable As String, ByVal strUpdate As String)
        Dim msg As String = ""  'สำหรับกำหนดเก็บข้อความที่ส่งผ่าน Stream
        Dim spr As String = ""
        Dim tmpAmount As String = ""
        Dim rC, rC2, rC3 As New DataSet
        Dim dt As New DataTable
        Dim strHN, strUpdated As String
        Dim strFields, strField As String
        strHN = ""
        strUpdated = ""
        Dim tmpTYPE As String = ""

        ' The table's l_mypcu_send row must exist: Rows(0) throws otherwise, and this read is
        ' outside the Try.
        rC2 = ClsBusiness.Lc_Business.SELECT_TABLE("TYPE_SEND,TABLE_SEND,TABLE_FIELD,FIELD_DATE", "l_mypcu_send", "  WHERE TABLE_SEND = '" & strTable & "' ")
        ' TABLE_FIELD is placed into the SELECT unchanged, so it fixes the column order of the
        ' file and must match the column list Import later passes to the load.
        strFields = rC2.Tables(0).Rows(0)("TABLE_FIELD") 'แสดงผลเฉพาะ Field ที่กำหนดไว้
        If (IsDBNull(rC2.Tables(0).Rows(0)("FIELD_DATE")) <> True) Then
            strUpdated = rC2.Tables(0).Rows(0)("FIELD_DATE")
        End If

        tmpTYPE = rC2.Tables(0).Rows(0)("TYPE_SEND")
        Try   'ดำเนินการ Exception กรณีมี Error
            ClsDataAccess.Lc_DataAcc.getDB_Conn()

            If tmpTYPE = "0" Then
                Dim sw As New StreamWriter(Path, False, System.Text.Encoding.Default)
                If strTable = "l_confighcode" Then
                    rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, "")
                Else
                    rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, "WHERE D_UPDATE > '" & strUpdate & "' ")
                End If
                dt = rC.Tables(0)
                ' Each row becomes one line. spr is empty before the first value and "|" after it,
                ' so values A, B, C are written as A|B|C; DBNull writes as nothing. spr is reset
                ' after each row.
                For Each dr As DataRow In dt.Rows
                    Dim result As Object() = dr.ItemArray
                    For Each str As Object In result
                        sw.Write(spr)    'spr กำหนดให้บ้านจำนวน Field - 1
                        spr = "|"
                        sw.Write(str)

                    Next
                    spr = ""
                    sw.WriteLine()
                Next
                sw.Close()
                sw.Dispose()
                dt.Dispose()

                ' Import reads the file just closed, so the writer must be closed first to flush
                ' it to disk.
                Import(strTable.ToLower)
            Else
                If dDrugStore <> "1" Then
                    ' The row count decides between a single file and ROWID windows; it uses the
                    ' same filter as the export queries below.
                    rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("COUNT(*) AS C_COUNT", strTable, " WHERE STATUS_AF = '1' AND " & strUpdated & " > '" & strUpdate & "' ORDER BY D_UPDATE ")
                Else
                    rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("COUNT(*) AS C_COUNT", strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' ORDER BY D_UPDATE ")
                End If


                ' More rows than the chunk size means sending in ROWID windows. Example: 12000
                ' rows, chunk 5000, ROWIDs 1 to 12000 give intCount = Ceiling(2.4) = 3 and
                ' intLimit = Ceiling(11999 / 3) = 4000.
                If CInt(rC.Tables(0).Rows(0)("C_COUNT")) > NumericUpDown1.Value Then
                    tmpAmount = "1"


                    Dim rMinMax As DataSet

                    If dDrugStore <> "1" Then
                        ' MIN and MAX ROWID of the rows to send; because of GROUP BY HOSPCODE,
                        ' only the first group's range is read when the table holds more than one
                        ' HOSPCODE.
                        rMinMax = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("MIN(ROWID+0) AS MINROW,MAX(ROWID+0) AS MAXROW", strTable, " WHERE STATUS_AF = '1' AND " & strUpdated & "  > '" & strUpdate & "' GROUP BY HOSPCODE ")
                    Else
                        rMinMax = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("MIN(ROWID+0) AS MINROW,MAX(ROWID+0) AS MAXROW", strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' GROUP BY HOSPCODE ")
                    End If
                    Dim tmpMinRow As Integer = rMinMax.Tables(0).Rows(0)("MINROW")
                    Dim tmpMaxRow As Integer = rMinMax.Tables(0).Rows(0)("MAXROW")

                    Dim intCount As Integer = Math.Ceiling(CInt(rC.Tables(0).Rows(0)("C_COUNT")) / NumericUpDown1.Value)
                    Dim intLimit As Integer = Math.Ceiling((tmpMaxRow - tmpMinRow) / intCount)

                    Dim intStart As Integer = 0
                    Dim rC4 As DataSet

                    ' ProgressBar2 is shown only while windows are being sent.
                    ProgressBar2.Visible = True
                    ProgressBar2.Value = 0
                    ProgressBar2.Maximum = 100
                    ' The loop runs intCount + 1 times. In the example the windows are [1,4001),
                    ' [4001,8001), [8001,12001) and [12001,16001). Windows cover ROWID spans, not
                    ' row counts, so gaps in ROWID make a window hold fewer rows.
                    For i As Integer = 0 To intCount
                        If dDrugStore <> "1" Then
                            rC4 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, " WHERE STATUS_AF = '1' AND " & strUpdated & " > '" & strUpdate & "' AND (ROWID >= " & tmpMinRow & " AND ROWID < " & (tmpMinRow + intLimit) & " ) ORDER BY D_UPDATE ")
                        Else
                            rC4 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' AND (ROWID >= " & tmpMinRow & " AND ROWID < " & (tmpMinRow + intLimit) & " ) ORDER BY D_UPDATE ")
                        End If

                        If rC4.Tables(0).Rows.Count > 0 Then

                            ' Each window overwrites the file (append False), and Import loads it
                            ' before the next window is written.
                            Dim sw As New StreamWriter(Path, False, System.Text.Encoding.Default)
                            dt = rC4.Tables(0)

                            For Each dr As DataRow In dt.Rows
                                Dim result As Object() = dr.ItemArray
                                For Each str As Object In result
                                    sw.Write(spr)   'spr กำหนดให้บ้านจำนวน Field-1
                                    spr = "|"
                                    sw.Write(str)
                                Next
                                spr = ""
                                sw.WriteLine()
                            Next

                            sw.Close()
                            sw.Dispose()
                            dt.Dispose()
                        End If
                        tmpMinRow = tmpMinRow + intLimit
                        Import(strTable.ToLower)
                        ' Percent of windows done, capped at 100 because the extra pass would give
                        ' (intCount + 1) × 100 / intCount, e.g. 133 with three windows.
                        ProgressBar2.Value = Math.Min(100, Math.Round(((i + 1) * 100) / (intCount)))
                        ProgressBar2.Refresh()
                    Next

                    ProgressBar2.Value = 100
                    ProgressBar2.Visible = False

                Else

                    ' Row count within the chunk size: one query, one file, one load.
                    If dDrugStore <> "1" Then
                        rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, " WHERE STATUS_AF = '1' AND " & strUpdated & " > '" & strUpdate & "' ORDER BY D_UPDATE ")
                    Else
                        rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' ORDER BY D_UPDATE ")
                    End If

                    Dim sw As New StreamWriter(Path, False, System.Text.Encoding.Default)
                    dt = rC.Tables(0)

                    For Each dr As DataRow In dt.Rows
                        Dim result As Object() = dr.ItemArray
                        For Each str As Object In result
                            sw.Write(spr)   'spr กำหนดให้บ้านจำนวน Field-1
                            spr = "|"
                            sw.Write(str)
                        Next
                        spr = ""
                        sw.WriteLine()
                    Next
                    sw.Close()
                    sw.Dispose()

                    dt.Dispose()

                    Import(strTable.ToLower)
                End If

            End If

        Catch ex As Exception   'เมื่อ Program พบ Error จะมาทำงานส่วนนี้
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try


        ' Records how many rows were sent: the full count in window mode, otherwise the rows of
        ' the last result set. If rC never got a table because an error came first, Tables(0)
        ' throws and this Try swallows it.
        Try
            If tmpAmount = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_mypcu_send", "AMOUNT = '" & CInt(rC.Tables(0).Rows(0)("C_COUNT")) & "'", " TABLE_SEND = '" & strTable & "' ")
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_mypcu_send", "AMOUNT = '" & rC.Tables(0).Rows.Count.ToString & "'", " TABLE_SEND = '" & strTable & "' ")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Second pass, used outside drug-store mode. The file format and loading are the same as
    ''' Exp_DataANSI, but active rows are always selected by D_UPDATE against the remote
    ''' MAX(D_UPDATE) passed in. Its AMOUNT update replaces the first pass's count for the table,
    ''' and that update is not wrapped in a Try, so an exception there reaches SendData.
    ''' </summary>
    Private Sub Exp_DataANSI2(ByVal Path As String, ByVal strTable As String, ByVal strUpdate As String)
        Dim msg As String = ""  'สำหรับกำหนดเก็บข้อความที่ส่งผ่าน Stream
        Dim spr As String = ""
        Dim tmpAmount As String = ""
        Dim rC, rC2, rC3 As New DataSet
        Dim dt As New DataTable
        Dim strHN, strUpdated As String
        Dim strFields, strField As String
        strHN = ""
        strUpdated = ""
        Dim tmpTYPE As String = ""

        rC2 = ClsBusiness.Lc_Business.SELECT_TABLE("TYPE_SEND,TABLE_SEND,TABLE_FIELD,FIELD_DATE", "l_mypcu_send", "  WHERE TABLE_SEND = '" & strTable & "' ")
        strFields = rC2.Tables(0).Rows(0)("TABLE_FIELD") 'แสดงผลเฉพาะ Field ที่กำหนดไว้
        If (IsDBNull(rC2.Tables(0).Rows(0)("FIELD_DATE")) <> True) Then
            strUpdated = rC2.Tables(0).Rows(0)("FIELD_DATE")
        End If

        tmpTYPE = rC2.Tables(0).Rows(0)("TYPE_SEND")
        Try   'ดำเนินการ Exception กรณีมี Error
            ClsDataAccess.Lc_DataAcc.getDB_Conn()

            If tmpTYPE = "0" Then
                Dim sw As New StreamWriter(Path, False, System.Text.Encoding.Default)
                If strTable = "l_confighcode" Then
                    rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, "")
                Else
                    rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, "WHERE D_UPDATE > '" & strUpdate & "' ")
                End If
                dt = rC.Tables(0)
                For Each dr As DataRow In dt.Rows
                    Dim result As Object() = dr.ItemArray
                    For Each str As Object In result
                        sw.Write(spr)    'spr กำหนดให้บ้านจำนวน Field - 1
                        spr = "|"
                        sw.Write(str)

                    Next
                    spr = ""
                    sw.WriteLine()
                Next
                sw.Close()
                sw.Dispose()
                dt.Dispose()

                Import(strTable.ToLower)
            Else
                ' The count of active rows with D_UPDATE after the watermark chooses between one
                ' file and ROWID windows, as in Exp_DataANSI.
                rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("COUNT(*) AS C_COUNT", strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' ORDER BY D_UPDATE ")

                If CInt(rC.Tables(0).Rows(0)("C_COUNT")) > NumericUpDown1.Value Then
                    tmpAmount = "1"

                    Dim rMinMax As DataSet
                    ' Same window arithmetic as Exp_DataANSI. For example, 7000 rows, chunk 5000
                    ' and ROWIDs 10 to 7009 give intCount 2 and intLimit Ceiling(6999 / 2) = 3500,
                    ' so the windows are [10,3510), [3510,7010) and the extra [7010,10510).
                    rMinMax = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("MIN(ROWID+0) AS MINROW,MAX(ROWID+0) AS MAXROW", strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' GROUP BY HOSPCODE ")

                    Dim tmpMinRow As Integer = rMinMax.Tables(0).Rows(0)("MINROW")
                    Dim tmpMaxRow As Integer = rMinMax.Tables(0).Rows(0)("MAXROW")

                    Dim intCount As Integer = Math.Ceiling(CInt(rC.Tables(0).Rows(0)("C_COUNT")) / NumericUpDown1.Value)
                    Dim intLimit As Integer = Math.Ceiling((tmpMaxRow - tmpMinRow) / intCount)

                    Dim intStart As Integer = 0
                    Dim rC4 As DataSet

                    ProgressBar2.Visible = True
                    ProgressBar2.Value = 0
                    ProgressBar2.Maximum = 100
                    For i As Integer = 0 To intCount
                        rC4 = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' AND (ROWID >= " & tmpMinRow & " AND ROWID < " & (tmpMinRow + intLimit) & " ) ORDER BY D_UPDATE ")
                        If rC4.Tables(0).Rows.Count > 0 Then
                            ' The file is overwritten for each window and loaded before the next
                            ' window is written.
                            Dim sw As New StreamWriter(Path, False, System.Text.Encoding.Default)
                            dt = rC4.Tables(0)

                            For Each dr As DataRow In dt.Rows
                                Dim result As Object() = dr.ItemArray
                                For Each str As Object In result
                                    sw.Write(spr)   'spr กำหนดให้บ้านจำนวน Field-1
                                    spr = "|"
                                    sw.Write(str)
                                Next
                                spr = ""
                                sw.WriteLine()
                            Next

                            sw.Close()
                            sw.Dispose()
                            dt.Dispose()
                        End If
                        tmpMinRow = tmpMinRow + intLimit
                        Import(strTable.ToLower)
                        ProgressBar2.Value = Math.Min(100, Math.Round(((i + 1) * 100) / (intCount)))
                        ProgressBar2.Refresh()
                    Next

                    ProgressBar2.Value = 100
                    ProgressBar2.Visible = False

                Else

                    ' One query and one file when the count does not exceed the chunk size.
                    rC = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strFields, strTable, " WHERE STATUS_AF = '1' AND D_UPDATE > '" & strUpdate & "' ORDER BY D_UPDATE ")
                    Dim sw As New StreamWriter(Path, False, System.Text.Encoding.Default)
                    dt = rC.Tables(0)

                    For Each dr As DataRow In dt.Rows
                        Dim result As Object() = dr.ItemArray
                        For Each str As Object In result
                            sw.Write(spr)   'spr กำหนดให้บ้านจำนวน Field-1
                            spr = "|"
                            sw.Write(str)
                        Next
                        spr = ""
                        sw.WriteLine()
                    Next
                    sw.Close()
                    sw.Dispose()

                    dt.Dispose()

                    Import(strTable.ToLower)
                End If

            End If

        Catch ex As Exception   'เมื่อ Program พบ Error จะมาทำงานส่วนนี้
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try


        If tmpAmount = "1" Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_mypcu_send", "AMOUNT = '" & CInt(rC.Tables(0).Rows(0)("C_COUNT")) & "'", " TABLE_SEND = '" & strTable & "' ")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_mypcu_send", "AMOUNT = '" & rC.Tables(0).Rows.Count.ToString & "'", " TABLE_SEND = '" & strTable & "' ")
        End If
    End Sub

    Private Sub Add2()


    End Sub

    ''' <summary>
    ''' Reloads l_mypcu_send for the progress view; ordering by ROWID+1 sorts ROWID as a number
    ''' rather than as text.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_mypcu_send", " ORDER BY ROWID+1  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else

        End If


    End Sub

    ''' <summary>
    ''' Refreshes the list during a send, showing image 0 for tables with STATUS '1', the formatted
    ''' D_UPDATE and AMOUNT, and rebuilds sumAmount from every row. Any exception stops the fill and
    ''' shows one message box, and sumAmount then covers only the rows reached.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim oneRow As DataRow
        Dim arr() As String = Nothing
        Dim lvwItems As ListViewItem
        Dim tmp_Value As String = ""
        sumAmount = 0
        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()

            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                oneRow = ds.Tables(0).Rows(i)

                If oneRow("STATUS") = "1" Then
                    lvwItems = ListView1.Items.Add("", 0)
                Else
                    lvwItems = ListView1.Items.Add("")
                End If

                If (IsDBNull(oneRow("TABLE_DESC")) <> True) Then
                    lvwItems.SubItems.Add(oneRow("TABLE_DESC"))
                Else
                    lvwItems.SubItems.Add("")
                End If

                If (IsDBNull(oneRow("D_UPDATE")) <> True) Then
                    If oneRow("D_UPDATE") <> "" Then
                        ' Only the date part is built here: + binds before &, so the four year
                        ' digits plus 543 are added as numbers and then joined to the MMdd digits,
                        ' e.g. a year of 2000 gives 2543 followed by month and day.
                        Dim tmpDate As String = oneRow("D_UPDATE").ToString.Substring(0, 4) + 543 & "" & oneRow("D_UPDATE").ToString.Substring(4, 4)
                        Dim dt As DateTime = DateTime.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If ModEnCrypt.CheckDate(dt.ToString("dd/MM/yyyy")) = False Then
                            lvwItems.SubItems.Add("")
                        Else
                            ' The full 14-digit form is built and parsed only after CheckDate
                            ' accepts the date.
                            Dim tmpDate2 As String = oneRow("D_UPDATE").ToString.Substring(0, 4) + 543 & "" & oneRow("D_UPDATE").ToString.Substring(4, 10)
                            dt = DateTime.ParseExact(tmpDate2, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                            lvwItems.SubItems.Add(dt.ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        lvwItems.SubItems.Add("")
                    End If
                Else
                    lvwItems.SubItems.Add("")
                End If

                ' AMOUNT is shown with thousands separators, e.g. 12345 as 12,345.
                lvwItems.SubItems.Add(CInt(oneRow("AMOUNT")).ToString("#,##0"))


                If lvwItems.Index Mod 2 = 0 Then
                    lvwItems.BackColor = Color.MintCream
                End If

                sumAmount = sumAmount + CInt(oneRow("AMOUNT"))

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one exported file into its remote TMP_ staging table and merges it with CheckData.
    ''' l_confighcode is never loaded here, although its file is written. A missing l_mypcu_send row
    ''' means nothing happens, and any error shows a message box instead of reaching the caller.
    ''' </summary>
    Private Sub Import(ByVal strTable As String)
        Dim ds As DataSet
        Dim tmpTable As String
        Dim tmpTMPTable As String
        Dim tmpField As String
        Dim tmpDesc As String
        Dim tmpJoin As String
        Dim tmpCheck As String
        Dim tmpCheck2 As String
        Dim dtFile As String
        Try
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("TABLE_SEND,TABLE_DESC,TABLE_FIELD,TABLE_JOIN,TABLE_CHECK,TABLE_CHECK2", "l_mypcu_send", " WHERE TABLE_SEND = '" & strTable & "' ")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpTable = ds.Tables(0).Rows(0)("TABLE_SEND")
                ' The staging table name is "TMP_" plus TABLE_SEND, lowercased before use, e.g.
                ' m_person becomes tmp_m_person.
                tmpTMPTable = "TMP_" & ds.Tables(0).Rows(0)("TABLE_SEND")
                tmpField = ds.Tables(0).Rows(0)("TABLE_FIELD")
                tmpDesc = ds.Tables(0).Rows(0)("TABLE_DESC")
                ' TABLE_JOIN, TABLE_CHECK and TABLE_CHECK2 are SQL fragments that CheckData uses
                ' as the join condition and the two filters; a NULL in any of them makes the
                ' String assignment throw.
                tmpJoin = ds.Tables(0).Rows(0)("TABLE_JOIN")
                tmpCheck = ds.Tables(0).Rows(0)("TABLE_CHECK")
                tmpCheck2 = ds.Tables(0).Rows(0)("TABLE_CHECK2")

                dtFile = Application.StartupPath + "\ExportOnline\" + tmpTable + ".txt"

                If strTable <> "l_confighcode" Then
                    Import_DATA(dtFile, tmpTMPTable.ToString.Replace("l_confighcode", "r_hcode").ToLower, tmpField, tmpDesc)
                    CheckData(tmpTMPTable.ToString.Replace("l_confighcode", "r_hcode").ToLower, tmpTable.Replace("l_confighcode", "r_hcode").ToLower, tmpJoin, tmpCheck, tmpCheck2)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("เกิดข้อผิดพลาดในการนำเข้าข้อมูล" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the file strVal into the remote table strTable through load_table, passing the column
    ''' list plus a clause that sets FILE_ID to tmpROWID; the suffix has the shape of a MySQL LOAD
    ''' DATA column list with SET. A missing file is ignored, and other errors go back to Import.
    ''' </summary>
    Public Sub Import_DATA(ByVal strVal As String, ByVal strTable As String, ByVal strField As String, ByVal strDesc As String)
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        Dim ds2 As New DataSet

        Try
            ClsBusinessEntity3.Lc_BusinessEntity3.load_table(strVal, strTable.ToLower, "(" & strField & ") SET FILE_ID = '" & tmpROWID & "' ;")
        Catch ex As System.IO.FileNotFoundException
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole file and splits it on Environment.NewLine; a missing file shows a
    ''' notification box instead.
    ''' </summary>
    Public Sub Import_DATA2(ByVal strVal As String, ByVal strTable As String, ByVal strField As String, ByVal strDesc As String)
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        If (My.Computer.FileSystem.FileExists(strVal)) Then
            Dim text As String = My.Computer.FileSystem.ReadAllText(strVal)
            Dim lines() As String = Split(text, Environment.NewLine)
        Else
            MessageBox.Show("No record found.", "Notification", MessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Merges the remote staging table strTable into the live table strTable2 for this HOSPCODE.
    ''' Staging rows that match live rows under strWHERE are flagged 7 and removed. Live rows that
    ''' match the remaining staging rows under strWHERE2 are flagged 7 and removed. The remaining
    ''' staging rows are then copied into the live table, and staging is cleared. The second join
    ''' only sees staging rows that survived the first filter.
    ''' </summary>
    Private Sub CheckData(ByVal strTable As String, ByVal strTable2 As String, ByVal strJoin As String, ByVal strWHERE As String, ByVal strWHERE2 As String)
        ' Here A is the staging row and B the live row, so strJoin and strWHERE are written
        ' against these aliases.
        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("" & strTable & " A JOIN " & strTable2 & " B ON(" & strJoin & " )", "A.STATUS_AF = '7'", "" & strWHERE & " AND A.HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table(strTable, " WHERE STATUS_AF = '7' ")

        ' The aliases swap here: A is the live row and B the staging row, and strWHERE2 is written
        ' for that order while the same strJoin is reused.
        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("" & strTable2 & " A JOIN " & strTable & " B ON(" & strJoin & " )", "A.STATUS_AF = '7'", "" & strWHERE2 & " AND A.HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table(strTable2, " WHERE STATUS_AF = '7' ")

        ClsBusinessEntity3.Lc_BusinessEntity3.Insert_from_tmp(strTable2, strTable, "") 'ใส่ข้อมูลซ้ำเดิมไว้
        ' Clears this unit's staging rows so that the next window or pass starts empty.
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table(strTable, " WHERE HOSPCODE = '" & vHcode & "' ")
    End Sub

    ''' <summary>
    ''' Compares the counts of this unit's m_labor rows on the remote and local sides. When the
    ''' remote side has more, the local table is emptied and refilled from the remote rows, with
    ''' D_UPDATE set to the current clock, USER_REC to vUSERID and STATUS_AF '1'.
    ''' </summary>
    Private Sub checkLabor()
        Dim ds2 As DataSet
        Dim tmpAmount1 As Integer = 0
        Dim tmpAmount2 As Integer = 0
        ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_labor", " WHERE HOSPCODE =  '" & vHcode & "' GROUP BY HOSPCODE")
        If ds2.Tables(0).Rows.Count > 0 Then
            tmpAmount1 = ds2.Tables(0).Rows(0)("C_COUNT")
        End If

        Dim ds5 As DataSet
        ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_labor", " WHERE HOSPCODE =  '" & vHcode & "' GROUP BY HOSPCODE")
        If ds5.Tables(0).Rows.Count > 0 Then
            tmpAmount2 = ds5.Tables(0).Rows(0)("C_COUNT")
        End If

        If tmpAmount1 > tmpAmount2 Then
            Dim ds3 As DataSet
            ds3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "m_labor", " WHERE HOSPCODE = '" & vHcode & "'")
            ' The database clock with 543 subtracted from its four-digit year, followed by the
            ' next ten characters.
            Dim dateupdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
            If ds3.Tables(0).Rows.Count > 0 Then  'Update ++++++++++++++++++++++++++++++++
                ' TRUNCATE empties the local table for every HOSPCODE, not just this one, before
                ' the remote rows are inserted.
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("m_labor")
                For k As Integer = 0 To ds3.Tables(0).Rows.Count - 1
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,USER_REC,STATUS_AF)", "'" & ds3.Tables(0).Rows(k)("HOSPCODE") & "','" & ds3.Tables(0).Rows(k)("PID") & "','" & ds3.Tables(0).Rows(k)("GRAVIDA") & "','" & ds3.Tables(0).Rows(k)("LMP") & "','" & ds3.Tables(0).Rows(k)("EDC") & "','" & ds3.Tables(0).Rows(k)("BDATE") & "','" & ds3.Tables(0).Rows(k)("BRESULT") & "','" & ds3.Tables(0).Rows(k)("BPLACE") & "','" & ds3.Tables(0).Rows(k)("BHOSP") & "','" & ds3.Tables(0).Rows(k)("BTYPE") & "','" & ds3.Tables(0).Rows(k)("BDOCTOR") & "','" & ds3.Tables(0).Rows(k)("LBORN") & "','" & ds3.Tables(0).Rows(k)("SBORN") & "','" & dateupdate & "','" & vUSERID & "','1'")
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as checkLabor, for m_newborn, and called near the end of SendData. If the remote
    ''' side holds more rows for this HOSPCODE, the local table is truncated and reloaded from them
    ''' with a fresh D_UPDATE, USER_REC and STATUS_AF '1'; e.g. 12 remote against 10 local reloads,
    ''' while 10 against 10 changes nothing.
    ''' </summary>
    Private Sub checkNewborn()
        Dim ds2 As DataSet
        Dim tmpAmount1 As Integer = 0
        Dim tmpAmount2 As Integer = 0
        ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_newborn", " WHERE HOSPCODE =  '" & vHcode & "' GROUP BY HOSPCODE")
        If ds2.Tables(0).Rows.Count > 0 Then
            tmpAmount1 = ds2.Tables(0).Rows(0)("C_COUNT")
        End If

        Dim ds5 As DataSet
        ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_newborn", " WHERE HOSPCODE =  '" & vHcode & "' GROUP BY HOSPCODE")
        If ds5.Tables(0).Rows.Count > 0 Then
            tmpAmount2 = ds5.Tables(0).Rows(0)("C_COUNT")
        End If

        If tmpAmount1 > tmpAmount2 Then
            Dim ds3 As DataSet
            ds3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "m_newborn", " WHERE HOSPCODE = '" & vHcode & "'")
            Dim dateupdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
            If ds3.Tables(0).Rows.Count > 0 Then  'Update ++++++++++++++++++++++++++++++++
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("m_newborn")
                For k As Integer = 0 To ds3.Tables(0).Rows.Count - 1
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,USER_REC,STATUS_AF)", "'" & ds3.Tables(0).Rows(k)("HOSPCODE") & "','" & ds3.Tables(0).Rows(k)("PID") & "','" & ds3.Tables(0).Rows(k)("MPID") & "','" & ds3.Tables(0).Rows(k)("GRAVIDA") & "'," & "'" & ds3.Tables(0).Rows(k)("GA") & "','" & ds3.Tables(0).Rows(k)("BDATE") & "','" & ds3.Tables(0).Rows(k)("BTIME") & "','" & ds3.Tables(0).Rows(k)("BPLACE") & "'," & "'" & ds3.Tables(0).Rows(k)("BHOSP") & "','" & ds3.Tables(0).Rows(k)("BIRTHNO") & "','" & ds3.Tables(0).Rows(k)("BTYPE") & "','" & ds3.Tables(0).Rows(k)("BDOCTOR") & "'," & "'" & ds3.Tables(0).Rows(k)("BWEIGHT") & "','" & ds3.Tables(0).Rows(k)("ASPHYXIA") & "','" & ds3.Tables(0).Rows(k)("VITK") & "','" & ds3.Tables(0).Rows(k)("TSH") & "','" & ds3.Tables(0).Rows(k)("TSHRESULT") & "','" & dateupdate & "','" & vUSERID & "','1'")
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the local n_drug_in from received lots that still have stock (WITHDRAWAL below
    ''' AMOUNT, compared as numbers through +0) for drugs with an active price row, one row per
    ''' DRUG_ID and LOT_NO. Quantity is AMOUNT × AMOUNT_UNIT, and cost and price multiply it by
    ''' UNIT_COST and UNIT_PRICE, e.g. 3 packs of 10 at a unit cost of 2 give 30 units costing 60.
    ''' The remote copy for this HOSPCODE is then deleted.
    ''' </summary>
    Private Sub CheckDrugIn()
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("n_drug_in")
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("INSERT INTO n_drug_in (HOSPCODE,CHARGEITEM,DIDSTD,DNAME,LOT_NO,DATE_EXPIRED,AMOUNT,UNIT,COST,PRICE,D_UPDATE,STATUS_AF) SELECT '" & vHcode & "',CHARGEITEM,DIDSTD,DNAME,LOT_NO,DATE_EXPIRED,A.AMOUNT*A.AMOUNT_UNIT,A.SUB_UNIT,(A.AMOUNT*A.AMOUNT_UNIT)*UNIT_COST,(A.AMOUNT*A.AMOUNT_UNIT)*UNIT_PRICE,DATE_FORMAT(NOW(),'%Y%m%d%h%i%s'),'1' FROM d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID =  B.DIDSTD)  WHERE A.WITHDRAWAL+0 < A.AMOUNT+0 AND B.STATUS = '1' GROUP BY DRUG_ID,LOT_NO ORDER BY DIDSTD")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("n_drug_in", " WHERE HOSPCODE = '" & vHcode & "'")
    End Sub

    ''' <summary>
    ''' Same rebuild for n_drug_out from d_drug_withdraw: lots whose USED is below AMOUNT_ALL, with
    ''' quantity AMOUNT_ALL and cost and price equal to AMOUNT_ALL times the unit values, e.g. 50 at
    ''' a UNIT_PRICE of 4 gives 200. The remote copy for this HOSPCODE is then deleted.
    ''' </summary>
    Private Sub CheckDrugOut()
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("n_drug_out")
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("INSERT INTO n_drug_out (HOSPCODE,CHARGEITEM,DIDSTD,DNAME,LOT_NO,DATE_EXPIRED,AMOUNT,USED,UNIT,COST,PRICE,D_UPDATE,STATUS_AF) SELECT '" & vHcode & "',CHARGEITEM,DIDSTD,DNAME,LOT_NO,DATE_EXPIRED,A.AMOUNT_ALL,A.USED,A.SUB_UNIT,(A.AMOUNT_ALL)*UNIT_COST,(A.AMOUNT_ALL)*UNIT_PRICE,DATE_FORMAT(NOW(),'%Y%m%d%h%i%s'),'1'  FROM d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID =  B.DIDSTD)  WHERE A.USED+0 < A.AMOUNT_ALL+0 AND B.STATUS = '1' GROUP BY DRUG_ID,LOT_NO ORDER BY DIDSTD")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("n_drug_out", " WHERE HOSPCODE = '" & vHcode & "'")
    End Sub

    ''' <summary>
    ''' Shows the database clock each second and starts an automatic send when it equals
    ''' tmpAutotime.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The interval is set inside the tick, so the first tick follows the designer's interval
        ' and later ticks come every 1000 ms.
        Timer1.Interval = 1000

        ' 543 is subtracted from the year and then added back before parsing, so the net result is
        ' the database clock's own 14-digit text parsed as yyyyMMddHHmmss.
        Dim timestring As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim dt As DateTime = DateTime.ParseExact(timestring.ToString.Substring(0, 4) + 543 & "" & timestring.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        timestring = (dt.ToString("HH:mm:ss"))
        TimeNow.Text = timestring

        Dim tMiutes As String = ""
        tMiutes = TimeNow.Text.Replace(":", "")

        ' Exact HHmmss match, e.g. 083000 for a TIME_AUTO of 08:30:00. frmCheckData runs modally
        ' first, then Conntest2 sends with vAutoSend = "1", so SendData skips the day and time
        ' window; the flag is cleared afterwards.
        If tMiutes = tmpAutotime Then
            vAutoSend = "1"
            Dim frm As New frmCheckData()
            frm.ShowDialog()
            Conntest2()
            vAutoSend = ""
        End If
    End Sub

    ''' <summary>
    ''' Connection step for automatic sends: assigns the row 01 settings to ClsDataAccess3 and, if
    ''' the test returns True, calls cmdSend_Click directly, which then also sends to row 02 through
    ''' Conntest3. Without row 01, the test uses whatever values ClsDataAccess3 already held.
    ''' </summary>
    Private Sub Conntest2()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim tmpDBIPServer1 As String = "", tmpDBUserName1 As String = "", tmpDBPassword1 As String = "", tmpDBPortServer1 As String = "", tmpDBName1 As String = ""
        Try
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpDBIPServer1 = ds.Tables(0).Rows(0)("HOST")
                tmpDBUserName1 = ds.Tables(0).Rows(0)("USERNAME")
                tmpDBPassword1 = ds.Tables(0).Rows(0)("PASSWORD")
                tmpDBPortServer1 = ds.Tables(0).Rows(0)("PORT")
                tmpDBName1 = ds.Tables(0).Rows(0)("DATABASENAME")

                ClsDataAccess3.G_DBIPServer3 = tmpDBIPServer1
                ClsDataAccess3.G_DBPortServer3 = tmpDBPortServer1
                ClsDataAccess3.G_DBUserName3 = tmpDBUserName1
                ClsDataAccess3.G_DBPassword3 = tmpDBPassword1
                ClsDataAccess3.G_DBName3 = tmpDBName1
            End If
        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ได้"
            cmdSend.Enabled = False
        End Try

        Try
            If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                cmdSend_Click(cmdSend, New System.EventArgs)
            Else
                PictureBox2.Visible = False
                PictureBox3.Visible = True
                PictureBox3.Enabled = True
                Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ได้"
                cmdSend.Enabled = False
            End If
        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            PictureBox3.Visible = True
            Label1.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล MyData ได้"
            cmdSend.Enabled = False
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' One-shot send when the form was opened with vAutoSend2 = "1": runs frmCheckData, sends
    ''' through Conntest2, clears both flags and disables Timer2. cmdSend_Click closes the form
    ''' during this call because vAutoSend2 is still "1" at that point.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Interval = 1000
        vAutoSend = "1"
        Dim frm As New frmCheckData()
        frm.ShowDialog()
        Conntest2()
        vAutoSend = ""
        vAutoSend2 = ""
        Timer2.Enabled = False
    End Sub

    ''' <summary>
    ''' Replaces this unit's remote school data: the three remote tables are cleared for this
    ''' HOSPCODE, then each local table that has rows is exported and loaded. An empty local table
    ''' leaves its remote rows deleted.
    ''' </summary>
    Private Sub Send_School()
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("n_school", " WHERE HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("n_school_class", " WHERE HOSPCODE = '" & vHcode & "'")
        ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("n_school_type", " WHERE HOSPCODE = '" & vHcode & "'")

        Dim rc As DataSet

        ' A literal '' and this HOSPCODE fill the first two file columns; the select list alone
        ' sets the file's column order, because load_table4 is given an empty third argument.
        rc = ClsBusiness.Lc_Business.SELECT_TABLE("'','" & vHcode & "',SCHOOL_NAME,SCHOOL_TYPE,HID", "n_school", "")
        If rc.Tables(0).Rows.Count > 0 Then
            Exp_Data_School(rc, "n_school")
        End If

        Dim rc2 As DataSet
        ' For n_school_class, HOSPCODE comes first, with no leading blank column.
        rc2 = ClsBusiness.Lc_Business.SELECT_TABLE("'" & vHcode & "',PID,HID,CLASS,STATUS_AF,SCHOOL_TYPE,CLASS_ROOM", "n_school_class", "")
        If rc2.Tables(0).Rows.Count > 0 Then
            Exp_Data_School(rc2, "n_school_class")
        End If

        Dim rc3 As DataSet
        rc3 = ClsBusiness.Lc_Business.SELECT_TABLE("'','" & vHcode & "',HID,SCHOOL_TYPE,CLASS", "n_school_type", "")
        If rc3.Tables(0).Rows.Count > 0 Then
            Exp_Data_School(rc3, "n_school_type")
        End If
    End Sub

    ''' <summary>
    ''' Writes ds to ExportOnline\&lt;table&gt;.txt in the same pipe-delimited ANSI format as
    ''' Exp_DataANSI and loads it with Import_DATA_School. The writer is opened before the Try and
    ''' closed after it, so after a write error the file is still closed and whatever was written is
    ''' loaded.
    ''' </summary>
    Private Sub Exp_Data_School(ByVal ds As DataSet, ByVal tmpTable As String)
        Path = Application.StartupPath + "\ExportOnline\" + tmpTable + ".txt"
        Dim msg As String = ""  'สำหรับกำหนดเก็บข้อความที่ส่งผ่าน Stream
        Dim sw As New StreamWriter(Path, False, System.Text.Encoding.Default)
        Dim spr As String = ""
        Dim dt As New DataTable

        Try   'ดำเนินการ Exception กรณีมี Error
            msg = ""
            dt = ds.Tables(0)

            For Each dr As DataRow In dt.Rows
                Dim result As Object() = dr.ItemArray
                For Each str As Object In result
                    sw.Write(spr)   'spr กำหนดให้บ้านจำนวน Field-1
                    spr = "|"
                    sw.Write(str)
                Next
                spr = ""
                sw.WriteLine()
            Next

        Catch ex As Exception   'เมื่อ Program พบ Error จะมาทำงานส่วนนี้
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        sw.Close()
        sw.Dispose()
        dt.Dispose()

        Import_DATA_School(Path, tmpTable)


    End Sub

    ''' <summary>
    ''' Loads the file into the remote table named by File through load_table4 with an empty extra
    ''' clause. A missing file is ignored; any other error is shown and rethrown, and it reaches
    ''' Send_School, SendData and cmdSend_Click, none of which catch it.
    ''' </summary>
    Public Sub Import_DATA_School(ByVal Path As String, ByVal File As String)
        Try
            ClsBusinessEntity3.Lc_BusinessEntity3.load_table4(Path, File, "")
        Catch ex As System.IO.FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
    End Sub

End Class
