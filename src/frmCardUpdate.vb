' Lists residents alongside their stored card records and manages health-rights check results in
' two tables: tmp_nhso_check is a staging area and m_nhso_check is the kept history. ShowData
' picks one of four queries, and DisplayData turns the rows into ListView items. The export button
' writes decoded CIDs to a text file. The import button bulk-loads a result file into the staging
' table, converts it and copies it into m_nhso_check. The group check walks m_person using
' CHECK_RIGHT as a work queue and calls the web service once per person, with accounts rotated
' from n_user_nhso. It then merges staged rows into m_nhso_check and creates m_card rows for
' persons who have none.
Imports System.Data.OleDb
Imports FenvaTro.th.go.nhso
Public Class frmCardUpdate

    ''' <summary>
    ''' Set to the current date as yyyyMMdd by the export, where it forms part of the file name. The
    ''' import dialog only tests whether it is empty when choosing its start folder.
    ''' </summary>
    Private tmpFolder As String = ""
    ''' <summary>
    ''' Full path of the export file, built from the chosen folder and tmpFolder.
    ''' </summary>
    Private Path As String = ""
    ''' <summary>
    ''' File name without folder, set by the import dialog; ImPortData does nothing while this is
    ''' empty.
    ''' </summary>
    Private tmpFilename As String = ""
    ''' <summary>
    ''' Start folder for the import dialog, used once an export has set tmpFolder.
    ''' </summary>
    Private tmpFolderREP As String = ""
    ''' <summary>
    ''' Request count of the account chosen for the current web-service call; it is "0" right after
    ''' the monthly reset.
    ''' </summary>
    Private tmpAMOUNT As String = ""
    ''' <summary>
    ''' ROWID of the n_user_nhso account in use; later steps use it to increment that account's
    ''' AMOUNT or to set its STATUS_AF to '0' after a failure.
    ''' </summary>
    Private tmpROWID As String = ""

    ''' <summary>
    ''' Converts any value with Convert.ToString, so Nothing and DBNull become an empty string. It
    ''' then escapes the text with MySqlHelper.EscapeString so quotes inside values can sit inside
    ''' the single-quoted literals that every SQL string in this form builds.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Builds the grid columns and binds the village combo. Columns with width 0 stay hidden but
    ''' keep their position, because DisplayData adds sub-items strictly in this column order.
    ''' </summary>
    Private Sub frmCardUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ProgressBar1.Visible = False

        With ListView1
            ' ROWID must stay at index 0 and PID at index 1; ListView1action reads SubItems(0) and
            ' SubItems(1) by position.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)

            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Left)
            .Columns.Add("สิทธิ(รหัสเดิม)", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เริ่มใช้สิทธิ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการรอง", 150, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As DataSet
        ' Each combo value is TAMBOL_ID followed by VILLAGE. cmdGroupCheck_Click compares this
        ' value with CONCAT(C.TAMBON,C.VILLAGE) from m_home, so both must keep the same
        ' concatenation order. When the query returns no rows the combo stays unbound.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Runs one of four queries, chosen by the option buttons, and hands the result to DisplayData.
    ''' Every query keeps only rows with DISCHARGE = '9'. The queries alias the status columns so
    ''' that STATUS_AF_X is always the card status and STATUS_A is always the person status,
    ''' whichever table is joined first.
    ''' </summary>
    Private Sub ShowData()

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        Dim Dyear As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim NHSONAME As String = ""
        Dim roN As String = ""

        ' Option 1 starts from m_person with a LEFT JOIN, so people without any card still appear
        ' with a NULL ROWID. IFNULL keeps those people from being dropped by the card-status test.
        If optSelect1.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,INSTYPE_DESC,STATUS_NHSO", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) LEFT JOIN l_instype_new C ON(B.INSTYPE_NEW = INSTYPE_CODE)  ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' ORDER BY NAME,LNAME ")

        ElseIf optSelect2.Checked = True Then

            ' Option 2 keeps only people with no m_card row at all, because B.ROWID IS NULL holds
            ' only when the left join found nothing.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,INSTYPE_DESC,STATUS_NHSO", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) LEFT JOIN l_instype_new C ON(B.INSTYPE_NEW = INSTYPE_CODE)  ", "WHERE A.STATUS_AF <> '8' AND B.ROWID IS NULL AND DISCHARGE = '9' ORDER BY NAME,LNAME ")

        ElseIf optSelect3.Checked = True Then

            ' Option 3 starts from m_card with an inner join, so only cards that have a matching
            ' person are listed. ROWID, D_UPDATE and CODE_ID come from the card table A here.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,INSTYPE_DESC,STATUS_NHSO", "m_card A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_instype_new C ON(A.INSTYPE_NEW = INSTYPE_CODE)  ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' ORDER BY NAME,LNAME ")

        ElseIf optSelect4.Checked = True Then
            ' Option 4 lists cards whose STATUS_AF is '0', sorted by PID first. Because of the
            ' left join, a card with no matching person still appears.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,INSTYPE_DESC,STATUS_NHSO", "m_card A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_instype_new C ON(A.INSTYPE_NEW = INSTYPE_CODE)  ", "WHERE A.STATUS_AF = '0' AND DISCHARGE = '9'  ORDER BY A.PID,NAME,LNAME ")

        End If

        ' cmdProcess_Click makes sure one option is checked before calling this method. Otherwise
        ' no branch above runs and ds is never assigned.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The "#,##0" format groups thousands, so a count of 1234 shows as "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one ListViewItem per row, with sub-items in the exact column order set up in the Load
    ''' handler. Each null or failing field still adds a placeholder ("-", "" or an error text) so
    ''' later columns stay aligned. Any exception not caught per field stops the loop and shows the
    ''' last PID reached.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim log() As String = Nothing
        Dim dr As DataRow
        Dim ITM As ListViewItem

        Dim strFullName As String = ""
        Dim strLan As String = ""
        Dim strBirth As String = ""
        Dim strDate As DateTime = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        Dim strPID As String = ""

        Try

            ListView1.Items.Clear()

            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' ROWID is NULL for people without a card (options 1 and 2), so the first cell is
                ' left blank.
                If Not IsDBNull(dr("ROWID")) Then
                    ITM = ListView1.Items.Add(dr("ROWID"))
                Else
                    ITM = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    ITM.SubItems.Add(dr("PID"))
                    ' Remembered so that the error box at the end can name the row that was being
                    ' processed when something failed.
                    strPID = dr("PID")
                Else
                    ITM.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    ITM.SubItems.Add(dr("HN"))
                Else
                    ITM.SubItems.Add("-")
                End If

                'ตัวเลข13หลัก
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' Decoding runs per field inside its own Try, so one undecodable CID only
                        ' marks its own cell with an error text instead of aborting the whole
                        ' list.
                        ITM.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                    Catch ex As Exception
                        ITM.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    ITM.SubItems.Add("-")
                End If

                'ชื่อ
                If Not IsDBNull(dr("PRENAME")) Then
                    ' Looks up the display text for the title code; it is prepended to the decoded
                    ' first name.
                    strLan = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    ' NAME and LNAME are decoded together. A failure in either one, including a
                    ' DBNull value, replaces the whole name cell with the error text.
                    ITM.SubItems.Add(strLan & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                Catch ex As Exception
                    ITM.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                'วันเดือนปี
                If IsDBNull(dr("BIRTH")) Then
                    ITM.SubItems.Add("")
                    ITM.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then
                        ' Adds 543 to the first four digits before parsing. For example,
                        ' "19900515" becomes 1990+543 = 2533 followed by "0515", giving
                        ' "25330515". ParseExact then reads that year in the calendar of the
                        ' current culture.
                        Dim strDOB As String = (dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                        ' Only dates that CheckDate accepts in dd/MM/yyyy form get a displayed
                        ' date and age. Otherwise both cells are left blank.
                        If ModEnCrypt.CheckDate(Date.ParseExact(strDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            Dim nowage As Date = Date.ParseExact(strDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                            Dim yearX As Integer = 0
                            Dim monthX As Integer = 0
                            Dim dayX As Integer = 0
                            Dim strTIME As String = Nothing
                            ' Age is found by turning the elapsed time into a DateTime counted
                            ' from year 1 and subtracting 1 from each part. For example, 400 days
                            ' gives 0002-02-05, which reads as 1 year 1 month 4 days. A birth date
                            ' that is not before now gets an error text instead of an age.
                            If nowage < Date.Now Then
                                Dim tsTim As TimeSpan = Date.Now - nowage
                                Dim dtDifY As DateTime = New DateTime(tsTim.Ticks)
                                yearX = dtDifY.Year - 1
                                monthX = dtDifY.Month - 1
                                dayX = dtDifY.Day - 1
                                strTIME = yearX.ToString & " ปี " & monthX.ToString & " เดือน " & dayX.ToString & " วัน "
                            Else
                                strTIME = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            ITM.SubItems.Add(Date.ParseExact(strDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                            ITM.SubItems.Add(strTIME)
                        Else
                            ITM.SubItems.Add("")
                            ITM.SubItems.Add("")
                        End If
                    Else
                        ITM.SubItems.Add("")
                        ITM.SubItems.Add("")
                    End If

                End If
                'สิทธิ
                If Not IsDBNull(dr("INSTYPE_NEW")) Then
                    ' Shows the rights code followed by its description from the l_instype_new
                    ' join.
                    ITM.SubItems.Add(dr("INSTYPE_NEW") & " " & dr("INSTYPE_DESC"))
                Else
                    ITM.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("INSTYPE_OLD")) Then
                    ITM.SubItems.Add(dr("INSTYPE_OLD"))
                Else
                    ITM.SubItems.Add("-")
                End If

                ' STARTDATE follows the same rules as the expiry date below. NULL shows "-", an
                ' empty string or a parse failure shows "", and a date rejected by CheckDate shows
                ' an error text. Valid dates are shifted by 543 years and formatted as "d MMM
                ' yyyy".
                If Not IsDBNull(dr("STARTDATE")) Then
                    If dr("STARTDATE") <> "" Then
                        Try
                            Dim strTYearD As String = (dr("STARTDATE").ToString.Substring(0, 4) + 543) & dr("STARTDATE").ToString.Substring(4, 4)
                            If ModEnCrypt.CheckDate(Date.ParseExact(strTYearD, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                ITM.SubItems.Add(Date.ParseExact((dr("STARTDATE").ToString.Substring(0, 4) + 543) & dr("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            Else
                                ITM.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            End If
                        Catch ex As Exception
                            ITM.SubItems.Add("")
                        End Try
                    Else
                        ITM.SubItems.Add("")
                    End If
                Else
                    ITM.SubItems.Add("-")
                End If

                'สิทธิ
                If Not IsDBNull(dr("EXPIREDATE")) Then
                    If dr("EXPIREDATE") <> "" Then
                        Try
                            Dim strTYeareD As String = (dr("EXPIREDATE").ToString.Substring(0, 4) + 543) & dr("EXPIREDATE").ToString.Substring(4, 4)
                            If ModEnCrypt.CheckDate(Date.ParseExact(strTYeareD, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                                ITM.SubItems.Add(Date.ParseExact((dr("EXPIREDATE").ToString.Substring(0, 4) + 543) & dr("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            Else
                                ITM.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            End If
                        Catch ex As Exception
                            ITM.SubItems.Add("")
                        End Try

                    Else
                        ITM.SubItems.Add("")
                    End If
                Else
                    ITM.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("MAIN")) Then
                    ' Shows the hospital code and its name looked up by SELECT_NAME_HOSPITAL,
                    ' joined as "code : name". SUB below uses the same format.
                    ITM.SubItems.Add(dr("MAIN") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("MAIN").ToString))
                Else
                    ITM.SubItems.Add("")
                End If
                If Not IsDBNull(dr("SUB")) Then
                    ITM.SubItems.Add(dr("SUB") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("SUB").ToString))
                Else
                    ITM.SubItems.Add("")
                End If

                If Not IsDBNull(dr("D_UPDATE")) Then
                    Try
                        ' D_UPDATE holds yyyyMMddHHmmss. Substring(4,10) keeps the MMddHHmmss part
                        ' after the year is shifted, so a year part of 2024 is parsed as 2567.
                        ITM.SubItems.Add(Date.ParseExact((dr("D_UPDATE").ToString.Substring(0, 4) + 543) & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        ITM.SubItems.Add("")
                    End Try
                    ' When D_UPDATE is present, this extra empty sub-item fills the hidden CODE_ID
                    ' column.
                    ITM.SubItems.Add("")
                Else
                    ITM.SubItems.Add("")
                End If

                ' The colour checks run in order and each one overwrites the previous colour. Even
                ' rows get MintCream, option-1 rows without a card get Yellow, STATUS_NHSO "03"
                ' gets LightPink, and a card status of "0" gets Orange, which wins over all the
                ' others.
                If ITM.Index Mod 2 = 0 Then
                    ITM.BackColor = Color.MintCream
                End If
                If optSelect1.Checked = True Then
                    If IsDBNull(dr("ROWID")) Then
                        ITM.BackColor = Color.Yellow
                    End If
                End If
                If Not IsDBNull(dr("STATUS_NHSO")) Then
                    If dr("STATUS_NHSO") = "03" Then
                        ITM.BackColor = Color.LightPink
                    End If
                End If
                If Not IsDBNull(dr("STATUS_AF_X")) Then
                    If dr("STATUS_AF_X") = "0" Then
                        ITM.BackColor = Color.Orange
                    End If
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' The message is prefixed with the last PID assigned, which points to the row that
            ' failed or the one just before it.
            MessageBox.Show(strPID & ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        ' ShowData relies on this guard, because it assigns its DataSet only inside the option
        ' branches.
        If optSelect1.Checked = False And optSelect2.Checked = False And optSelect3.Checked = False And optSelect4.Checked = False Then
            MessageBox.Show("กรุณาเลือกประเภทรายชื่อก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            ShowData()
        End If

    End Sub

    ''' <summary>
    ''' Asks for a folder, writes the CID export there, then opens that folder in Explorer. Choosing
    ''' no folder leaves SelectedPath empty and nothing is written.
    ''' </summary>
    Private Sub cmdExportCID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportCID.Click

        FolderBrowserDialog1.ShowDialog()

        TextBox1.Text = FolderBrowserDialog1.SelectedPath

        If TextBox1.Text = "" Then

            Exit Sub

        Else
            Dim sStr As String = ""
            Dim encodeStr As String = ""
            tmpFolder = DateTime.Now.ToString("yyyyMMdd")

            ' The file is named CID_PERSON_ followed by today's yyyyMMdd and ".txt". Exporting
            ' again on the same day overwrites the file, because Exp_Data opens it with append set
            ' to False.
            Path = TextBox1.Text & "\" & "CID_PERSON_" & tmpFolder & ".txt"

            Exp_Data(Path)

            Dim helpProcess As New Process
            helpProcess.StartInfo.FileName = "explorer.exe"
            helpProcess.StartInfo.Arguments = TextBox1.Text
            helpProcess.Start()
            ' WaitForExit blocks the form until the launched Explorer process ends.
            helpProcess.WaitForExit()
            helpProcess.Close()

            helpProcess.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Writes one line for each m_person row that passes the filter. Each column is decoded and
    ''' columns are separated by commas; only CID is selected, so each line holds a single value.
    ''' The file uses the system default ANSI encoding. Errors go only to the console, and whatever
    ''' was written up to that point stays in the file after it is closed.
    ''' </summary>
    Private Sub Exp_Data(ByVal Path As String)
        Dim sStr As String = ""
        Dim ds, Temp As DataSet

        Dim file As System.IO.StreamWriter
        file = New System.IO.StreamWriter(Path, False, System.Text.Encoding.Default)

        ds = New DataSet
        Temp = New DataSet
        Dim strTemp As String = ""
        Dim dtTemp As New DataTable
        dtTemp.Columns.Add("CID")

        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()

            Temp = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' ")
            dtTemp = Temp.Tables(0)

            Dim dataFood As DataRow
            For Each dataFood In dtTemp.Rows 'Loop over the rows.
                Dim foodArray As Object() = dataFood.ItemArray
                For Each o As Object In foodArray
                    ' sStr is empty before the first value of a row and "," after it, so the
                    ' separator appears only between values. It is reset to "" at the end of each
                    ' row.
                    file.Write(sStr)
                    sStr = ","
                    file.Write(ModEnCrypt.Decode(o))
                Next
                sStr = ""
                file.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally

        End Try

        file.Close()
        file.Dispose()
        dtTemp.Dispose()

    End Sub

    ''' <summary>
    ''' Lets the user pick the result file, records its short name in tmpFilename and its full path
    ''' in txtFilename2, then runs the import. ImPortData reads the full path from
    ''' txtFilename2.Text, so that text box must be set before the call.
    ''' </summary>
    Private Sub cmdImportCID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportCID.Click
        Dim OpenDlg As OpenFileDialog
        OpenDlg = New OpenFileDialog
        If tmpFolder = "" Then
            OpenDlg.InitialDirectory = "c:\"
        Else
            OpenDlg.InitialDirectory = tmpFolderREP
        End If

        OpenDlg.Filter = "Text files (*.txt)|*.*|Text files (*.txt)|*.txt"

        OpenDlg.FilterIndex = 0
        OpenDlg.RestoreDirectory = True

        If OpenDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim VFileName As String = OpenDlg.FileName
            Dim objFile As New System.IO.FileInfo(VFileName)
            txtFilename.Text = objFile.Name
            tmpFilename = objFile.Name
            txtFilename2.Text = OpenDlg.FileName
            ImPortData()
        End If

    End Sub

    ''' <summary>
    ''' Replaces the staging table with the chosen file, converts each staged row, removes matching
    ''' rows from m_nhso_check, then copies the staged rows across. Errors inside a row are
    ''' swallowed, so that row keeps its raw values.
    ''' </summary>
    Private Sub ImPortData()
        Cursor.Current = Cursors.WaitCursor

        If tmpFilename = "" Then
            Exit Sub
        Else

            Dim ds As DataSet
            Dim i As Integer
            Dim rowID, PERSONID, fname, lname, birthdate As String

            ' Truncating first means only this file's rows are converted and copied below.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("tmp_nhso_check")

            Try
                ' The file's fields must appear in exactly this column order. If the load fails,
                ' the message is shown but the method carries on with whatever is in the emptied
                ' staging table.
                ClsBusinessEntity.Lc_BusinessEntity.load_table3(txtFilename2.Text, "tmp_nhso_check ", "(PERSON_ID,TITLE,FNAME,LNAME,SEX,BIRTHDATE,NATION,PRIMARYPROVINCE,STATUS,MAININSCL,SUBINSCL,CARD_ID,STARTDATE,EXPDATE,PURCHASEPROVINCE,HMAIN,HSUB,HMAIN_OP,MASTERCUP_ID,PAID_MODEL,NEW_TYPE_REGISTER,NEW_PURCHASEPROVINCE,NEW_HMAIN,NEW_HSUB,NEW_HMAIN_OP,NEW_PAID_MODEL,NEW_MAININSCL,NEW_SUBINSCL,NEW_STARTDATE,NEW_EXPDATE,NEW_STAFFNAME,NEW_DATE_REGISTER)")
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
            End Try

            ' Rows whose PERSON_ID is empty are not converted by the loop below.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PERSON_ID,FNAME,LNAME,BIRTHDATE,STARTDATE,EXPDATE,CARD_ID", "tmp_nhso_check", "WHERE IFNULL(PERSON_ID,'') <> ''")

            Dim intC As Integer

            Cursor.Current = Cursors.WaitCursor

            If ds.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    Try
                        rowID = ds.Tables(0).Rows(i)("ROWID")
                        ' The staged ID and names are encoded here so they match the encoded CID,
                        ' NAME and LNAME stored in m_person.
                        PERSONID = ModEnCrypt.Encode(ds.Tables(0).Rows(i)("PERSON_ID"))
                        fname = ModEnCrypt.Encode(ds.Tables(0).Rows(i)("FNAME"))
                        lname = ModEnCrypt.Encode(ds.Tables(0).Rows(i)("LNAME"))
                        ' Plain numeric subtraction lowers the year part of a yyyyMMdd value by
                        ' 543. For example, 25330515 - 5430000 = 19900515. A non-numeric or NULL
                        ' value throws and sends the row to the Catch unconverted.
                        intC = ds.Tables(0).Rows(i)("BIRTHDATE") - 5430000
                        birthdate = intC.ToString
                        Dim tmpStartDate As String = ""
                        ' An empty STARTDATE stays empty. EXPDATE is left empty both when it is
                        ' empty and when it is the text "NoExp".
                        If ds.Tables(0).Rows(i)("STARTDATE") <> "" Then
                            intC = ds.Tables(0).Rows(i)("STARTDATE") - 5430000
                            tmpStartDate = intC.ToString
                        End If
                        Dim tmpExpDate As String = ""
                        If ds.Tables(0).Rows(i)("EXPDATE") <> "" And ds.Tables(0).Rows(i)("EXPDATE") <> "NoExp" Then
                            intC = ds.Tables(0).Rows(i)("EXPDATE") - 5430000
                            tmpExpDate = intC.ToString
                        End If
                        ' Writes the converted values back to the same staging row, found by its
                        ' ROWID.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "PERSON_ID = '" & SqlText(PERSONID) & "', FNAME = '" & SqlText(fname) & "', LNAME = '" & SqlText(lname) & "', BIRTHDATE = '" & SqlText(birthdate) & "', STARTDATE = '" & SqlText(tmpStartDate) & "', EXPDATE = '" & SqlText(tmpExpDate) & "'", "ROWID = '" & SqlText(rowID) & "'")


                        'ลบข้อมูลซ้ำ
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_nhso_check", " WHERE PERSON_ID = '" & SqlText(PERSONID) & "' AND CARD_ID = '" & SqlText(ds.Tables(0).Rows(i)("CARD_ID")) & "' AND STARTDATE = '" & SqlText(tmpStartDate) & "' ")

                    Catch ex As Exception


                    End Try
                Next
            End If

            ' Copies the staged rows into the permanent result table.
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_nhso_check", "tmp_nhso_check", "")

            MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Cursor.Current = Cursors.Default

            Exit Sub

        End If

    End Sub

    Private Sub cmdResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdResult.Click

        ' Shows the check results in a modal window.
        Dim frmX As New frmCardUpdateResult
        frmX.ShowDialog()

    End Sub

    Private Sub ConvertTextfile()
        Dim objReader As New System.IO.StreamReader("G:\PERSOB.txt", System.Text.Encoding.UTF8, False)
        Dim objWriter As New System.IO.StreamWriter("G:\PERSOB.txt", False, System.Text.Encoding.ASCII)
    End Sub

    ''' <summary>
    ''' Copies ROWID and PID from the selected rows into module variables. With several rows
    ''' selected, the last one in the loop wins.
    ''' </summary>
    Private Sub ListView1action()
        Dim ITM As ListViewItem
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            ITM = ListView1.SelectedItems(i)
            ModVariable.pROWID = ITM.SubItems(0).Text
            ModVariable.pPID = ITM.SubItems(1).Text
        Next

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1action()
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
        ' pPID is cleared once the dialog closes; pROWID keeps its last value.
        ModVariable.pPID = ""
    End Sub

    ''' <summary>
    ''' Batch rights check. It counts the eligible people and asks for confirmation, resets the
    ''' CHECK_RIGHT flags, then repeatedly fetches people still flagged '0' and queries the web
    ''' service for each one. Results are staged in tmp_nhso_check, and each person is marked '1'
    ''' when done. After the queue is empty it removes duplicates, normalises dates, merges the
    ''' staged rows into m_nhso_check and creates missing m_card rows.
    ''' </summary>
    Private Sub cmdGroupCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGroupCheck.Click
        Dim ds As DataSet
        Dim h As New th.go.nhso.ucws.UCWSTokenP1

        Dim strTitle As String = ""
        Dim strStaffname As String = ""
        Dim strFname As String = ""
        Dim strLname As String = ""
        Dim strBirthdate As String = ""
        Dim strStatus As String = ""
        Dim strSex As String = ""
        Dim strHMAIN As String = ""
        Dim strHSUB As String = ""
        Dim strStartDate As String = ""
        Dim strExpDate As String = ""
        Dim strCardID As String = ""
        Dim strMaininscl As String = ""
        Dim strSubInSCL As String = ""
        Dim strNation As String = ""
        Dim tmpMainSub As String = ""
        Dim tPID(500) As String
        Dim tmpCID As String = ""
        Dim tmpTambon As String = ""

        Dim ds2, ds3, ds4 As DataSet

        Dim n As th.go.nhso.ucws.nhsoDataSetC1

        Dim tmpRowID2, tmpPersonID As String

        If chkVill.Checked = True Then
            ' Applied only when the village box is ticked; it limits the people to the selected
            ' value from the combo.
            tmpTambon = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
        End If

        If RadioButton1.Checked = True Then
            ' The count only feeds the confirmation text. In the loop below, every option other
            ' than RadioButton1 uses the same TYPEAREA IN('1','2','3','5') selection.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS m_COUNT", "m_person ", "  WHERE IFNULL(CID,'') <> '' AND TYPEAREA = '4' AND DISCHARGE = '9' ")
        ElseIf RadioButton2.Checked = True Then
            If chkVill.Checked = True Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS m_COUNT", "m_person A JOIN m_home C ON(A.HID = C.HID) ", "  WHERE IFNULL(CID,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3') " & tmpTambon & " ")
            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS m_COUNT", "m_person ", "  WHERE IFNULL(CID,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3')  ")
            End If
        ElseIf RadioButton3.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS m_COUNT", "m_person ", "  WHERE IFNULL(CID,'') <> '' AND TYPEAREA <> '5' AND DISCHARGE = '9' ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then

            ' COUNT(*) always returns one row, even for zero matches. The column is read as
            ' M_COUNT, which works because DataRow column lookup falls back to a case-insensitive
            ' match.
            If MessageBox.Show("ข้อมูลที่จะตรวจสอบทั้งหมดมี " & CInt(ds.Tables(0).Rows(0)("M_COUNT")).ToString("#,##0") & " รายการ คุณต้องการตรวจสอบหรือไม่?" & vbCrLf & "การตรวจสอบอาจใช้เวลาหลายนาที" & vbCrLf & "กด Yes หากต้องการตรวจสอบ กด No หากไม่ต้องการตรวจสอบ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

                Cursor.Current = Cursors.WaitCursor

                ' Puts every person whose flag is '1' or empty back to '0', so the whole group
                ' becomes eligible for this run.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "CHECK_RIGHT = '0' ", " CHECK_RIGHT= '1' OR IFNULL(CHECK_RIGHT,'') = '' ")

                Dim intX As Integer = 0

                ProgressBar1.Visible = True

                ProgressBar1.Value = 0
                ProgressBar1.Maximum = 100

                Dim i As Integer

                ' Each pass re-reads the people still flagged '0'. A person is set to '1' only
                ' after a successful check, so the loop ends once a pass finds no rows.
                Do
                    If RadioButton1.Checked = True Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person ", " WHERE IFNULL(CID,'') <> ''  " & _
                                                                                           " AND  IFNULL(CHECK_RIGHT,'0') = '0' AND TYPEAREA = '4' AND DISCHARGE = '9' " & _
                                                                                           " ")

                    Else

                        If chkVill.Checked = False Then
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person ", " WHERE IFNULL(CID,'') <> ''  " & _
                                                                                         " AND  " & _
                                                                                         " IFNULL(CHECK_RIGHT,'0')  = '0' AND TYPEAREA IN('1','2','3','5') AND DISCHARGE = '9'  " & _
                                                                                         " ")
                        Else
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person A JOIN m_home C ON(A.HID = C.HID)  ", " WHERE IFNULL(CID,'')  <> ''  " & _
                                                                                         " AND  " & _
                                                                                         " IFNULL(CHECK_RIGHT,'0')  = '0' AND TYPEAREA IN('1','2','3','5') " & tmpTambon & " AND DISCHARGE = '9'  ")
                        End If
                    End If
                    If ds.Tables(0).Rows.Count > 0 Then

                        For i = 0 To ds.Tables(0).Rows.Count - 1
                            Try
                                tmpCID = ModEnCrypt.Decode(ds.Tables(0).Rows(i)("CID")).ToString

                                ' The first six characters of the server time give the current
                                ' year and month.
                                Dim TmpYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 6)
                                ' Picks the active account with the lowest count below 3000 and a
                                ' non-empty password. AMOUNT+0 makes MySQL compare the values as
                                ' numbers, so '900' sorts before '3000' even though it would sort
                                ' after it as text.
                                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,USERNAME,PASSWORD,MONTH_SERV,AMOUNT", "n_user_nhso", " WHERE STATUS_AF = '1' AND AMOUNT+0 < 3000 AND IFNULL(PASSWORD,'') <> '' ORDER BY AMOUNT+0  LIMIT 1")

                                If ds2.Tables(0).Rows.Count > 0 Then
                                    tmpROWID = ds2.Tables(0).Rows(0)("ROWID")
                                    ' When the stored month differs from the current one, every
                                    ' active account's count is reset to 0 and stamped with the
                                    ' new month.
                                    If ds2.Tables(0).Rows(0)("MONTH_SERV") <> TmpYear Then
                                        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("n_user_nhso", " AMOUNT = '0',MONTH_SERV = '" & TmpYear & "' WHERE STATUS_AF = '1' ")
                                        tmpAMOUNT = "0"
                                    Else
                                        tmpAMOUNT = ds2.Tables(0).Rows(0)("AMOUNT")
                                    End If

                                    nhsoUsername = ds2.Tables(0).Rows(0)("USERNAME")
                                    nhsoPassword = ds2.Tables(0).Rows(0)("PASSWORD")
                                Else

                                    ' With no usable account, the user is sent to the account form
                                    ' and this form is closed.
                                    MessageBox.Show("ยังไม่มีการกำหนด USERNAME และ PASSWORD ผู้ใช้งาน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                    Dim frmX As New frmUserNHSO
                                    frmX.ShowDialog()
                                    Me.Close()
                                End If
                                ' Queries the service with the chosen account and the decoded CID.
                                ' An empty person_id in the reply is treated as a login failure:
                                ' the stored credentials are cleared and the whole handler exits,
                                ' so the merge steps after the loop do not run.
                                n = h.searchCurrentByPID(nhsoUsername, nhsoPassword, tmpCID)
                                tmpMainSub = n.person_id

                                If tmpMainSub = "" Then
                                    MessageBox.Show("Username หรือ Password ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    nhsoPassword = ""
                                    nhsoUsername = ""
                                    ProgressBar1.Visible = False
                                    Exit Sub
                                End If

                                strTitle = n.title

                                Try
                                    ' If encoding fails, the name becomes empty. An empty first
                                    ' name then stops the insert below.
                                    strFname = ModEnCrypt.Encode(n.fname)
                                Catch ex As Exception
                                    strFname = ""
                                End Try

                                Try
                                    strLname = ModEnCrypt.Encode(n.lname)
                                Catch ex As Exception
                                    strLname = ""
                                End Try

                                strBirthdate = n.birthdate
                                strStatus = n.status
                                strSex = n.sex
                                strHMAIN = n.hmain
                                strHSUB = n.hsub
                                strStartDate = n.startdate
                                strExpDate = n.expdate
                                strCardID = n.cardid
                                strMaininscl = n.maininscl
                                strSubInSCL = n.subinscl
                                strNation = n.nation

                                ' A staged row is added only when no row exists yet with the same
                                ' encoded ID, status, main scheme, card ID and sub-scheme.
                                ' NEW_STAFFNAME '1' marks rows added by this check.
                                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("PERSON_ID", "tmp_nhso_check ", " WHERE PERSON_ID = '" & SqlText(ModEnCrypt.Encode(n.person_id)) & "' AND STATUS = '" & SqlText(strStatus) & "' AND MAININSCL = '" & SqlText(strMaininscl) & "' AND CARD_ID = '" & SqlText(strCardID) & "' AND SUBINSCL = '" & SqlText(strSubInSCL) & "'  ")
                                If ds3.Tables(0).Rows.Count = 0 Then
                                    If strFname <> "" Then
                                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("tmp_nhso_check (PERSON_ID,TITLE,FNAME,LNAME,SEX,BIRTHDATE,NATION,STATUS,MAININSCL,SUBINSCL,CARD_ID,STARTDATE,EXPDATE,NEW_STAFFNAME,HMAIN,HSUB)", "'" & SqlText(ModEnCrypt.Encode(n.person_id)) & "','" & SqlText(strTitle) & "','" & SqlText(strFname) & "','" & SqlText(strLname) & "','" & SqlText(strSex) & "','" & SqlText(strBirthdate) & "','" & SqlText(strNation) & "','" & SqlText(strStatus) & "','" & SqlText(strMaininscl) & "','" & SqlText(strSubInSCL) & "','" & SqlText(strCardID) & "','" & SqlText(strStartDate) & "','" & SqlText(strExpDate) & "','1','" & SqlText(strHMAIN) & "','" & SqlText(strHSUB) & "'")
                                    End If
                                End If

                                ' The conditions are joined with AND, so a staged row for this
                                ' person is removed only when all four of its fields differ from
                                ' the new reply.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("tmp_nhso_check", " WHERE PERSON_ID = '" & SqlText(ModEnCrypt.Encode(n.person_id)) & "' AND (STATUS <> '" & SqlText(strStatus) & "' AND MAININSCL <> '" & SqlText(strMaininscl) & "' AND CARD_ID <> '" & SqlText(strCardID) & "' AND SUBINSCL <> '" & SqlText(strSubInSCL) & "')")

                                ' Finds the person by matching the encoded reply ID against the
                                ' stored CID, so Encode must produce the same text for a CID that
                                ' is already stored.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "CHECK_RIGHT = '1' ", " CID = '" & SqlText(ModEnCrypt.Encode(n.person_id)) & "' ")

                                'Update User Amount Check "n_user_nhso" ROWID 
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_user_nhso", " AMOUNT = AMOUNT +1  ", "ROWID = '" & SqlText(tmpROWID) & "'")

                            Catch ex As Exception
                                ' Any failure for this person disables the account in use. The
                                ' person stays flagged '0', so the next pass retries them with
                                ' another account.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_user_nhso", " STATUS_AF = '0'  ", "ROWID = '" & SqlText(tmpROWID) & "'")
                            End Try


                            ' Progress restarts on each pass. For example, row 50 of 200 shows 25.
                            ProgressBar1.Value = CInt((i * 100) / ds.Tables(0).Rows.Count)
                            ProgressBar1.Refresh()
                        Next

                    End If

                Loop Until ds.Tables(0).Rows.Count = 0

                ' Finds groups in m_nhso_check sharing PERSON_ID, MAININSCL, SUBINSCL and CARD_ID
                ' that have more than one row. The delete keeps only the group's smallest ROWID
                ' and removes every other row for that PERSON_ID.
                ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("MIN(ROWID) AS ROWID2,PERSON_ID,MAININSCL,COUNT(*) ", "m_nhso_check", " GROUP BY  PERSON_ID,MAININSCL,SUBINSCL,CARD_ID HAVING COUNT(*) > 1 ")
                If ds4.Tables(0).Rows.Count > 0 Then
                    For k As Integer = 0 To ds4.Tables(0).Rows.Count - 1
                        tmpRowID2 = ds4.Tables(0).Rows(k)("ROWID2")
                        tmpPersonID = ds4.Tables(0).Rows(k)("PERSON_ID")
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_nhso_check", " WHERE PERSON_ID = '" & SqlText(tmpPersonID) & "' AND ROWID <> '" & SqlText(tmpRowID2) & "'")
                    Next
                End If

                ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("tmp_nhso_check", "NEW_STAFFNAME = '' ")

                ' Subtracts 543 from the first four digits and turns a month-day of 0000 into
                ' 0701, for rows with NEW_STAFFNAME '1'. For example, 25330000 becomes 19900701.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "BIRTHDATE = CONCAT(SUBSTR(BIRTHDATE,1,4) - 543,REPLACE(SUBSTR(BIRTHDATE,5,4),'0000','0701'))", " BIRTHDATE > 0 AND NEW_STAFFNAME = '1'")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "STARTDATE = CONCAT(SUBSTR(STARTDATE ,1,4) - 543,REPLACE(SUBSTR(STARTDATE,5,4),'0000','0701'))", " STARTDATE > 0 AND NEW_STAFFNAME = '1'")


                ' Every no-expiry marker, and NULL, becomes an empty string. This runs before the
                ' numeric EXPDATE > 0 tests below.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "EXPDATE = '' ", " EXPDATE = 'Noexp' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "EXPDATE = '' ", " EXPDATE = 'NoExp' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "EXPDATE = '' ", " EXPDATE = 'NoEx' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "EXPDATE = '' ", " EXPDATE IS NULL ")


                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "EXPDATE = CONCAT(SUBSTR(EXPDATE,1,4) - 543,REPLACE(SUBSTR(EXPDATE,5,4),'0000','0701'))", " EXPDATE > 0 AND NEW_STAFFNAME = '1' ")


                ' Tags with 'xxx' the staged rows that have a first name and no identical row in
                ' m_nhso_check on the five key fields. Only those tagged rows are copied, so
                ' repeating a check does not add duplicates.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check A LEFT JOIN m_nhso_check B ON(A.PERSON_ID = B.PERSON_ID AND A.STATUS = B.STATUS AND A.MAININSCL = B.MAININSCL AND A.CARD_ID = B.CARD_ID AND A.SUBINSCL = B.SUBINSCL)", "A.NEW_STAFFNAME = 'xxx'", " B.ROWID IS NULL AND IFNULL(A.FNAME,'') <> '' ")

                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_nhso_check", "tmp_nhso_check", " WHERE NEW_STAFFNAME = 'xxx' ")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nhso_check", "EXPDATE = '' ", " EXPDATE = 'Noexp' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nhso_check", "EXPDATE = '' ", " EXPDATE = 'NoExp' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nhso_check", "EXPDATE = '' ", " EXPDATE = 'NoEx' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nhso_check", "EXPDATE = '' ", " EXPDATE IS NULL ")

                ' Only values starting with 24, 25 or 26 are shifted, so years already converted
                ' (19xx or 20xx) are never shifted twice. This makes the step safe to repeat. For
                ' example, 25330515 becomes 19900515, while 19900515 is left as it is.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nhso_check", "BIRTHDATE = CONCAT(SUBSTR(BIRTHDATE,1,4) - 543,REPLACE(SUBSTR(BIRTHDATE,5,4),'0000','0701'))", " BIRTHDATE > 0 AND (SUBSTR(BIRTHDATE,1,2) LIKE '24%' OR SUBSTR(BIRTHDATE,1,2) LIKE '25%' OR SUBSTR(BIRTHDATE,1,2) LIKE '26%')")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nhso_check", "STARTDATE = CONCAT(SUBSTR(STARTDATE ,1,4) - 543,REPLACE(SUBSTR(STARTDATE,5,4),'0000','0701'))", " STARTDATE > 0 AND (SUBSTR(STARTDATE,1,2) LIKE '24%' OR SUBSTR(STARTDATE,1,2) LIKE '25%' OR SUBSTR(STARTDATE,1,2) LIKE '26%')")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nhso_check", "EXPDATE = CONCAT(SUBSTR(EXPDATE,1,4) - 543,REPLACE(SUBSTR(EXPDATE,5,4),'0000','0701'))", " EXPDATE > 0 AND (SUBSTR(EXPDATE,1,2) LIKE '24%' OR SUBSTR(EXPDATE,1,2) LIKE '25%' OR SUBSTR(EXPDATE,1,2) LIKE '26%') ")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("tmp_nhso_check", "BIRTHDATE = CONCAT(SUBSTR(BIRTHDATE,1,4) - 543,REPLACE(SUBSTR(BIRTHDATE,5,4),'0000','0701'))", " BIRTHDATE > 0 AND (SUBSTR(BIRTHDATE,1,2) LIKE '24%' OR SUBSTR(BIRTHDATE,1,2) LIKE '25%' OR SUBSTR(BIRTHDATE,1,2) LIKE '26%')")


                ' ONLY MAINISCL is "UCS or WEL OR SSS" Insert Table "m_card"
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,SUBINSCL,CARD_ID,A.STARTDATE,EXPDATE,HMAIN,HSUB,A.STATUS,A.MAININSCL", "tmp_nhso_check A JOIN m_person B ON(A.PERSON_ID = B.CID) LEFT JOIN m_card C ON(B.PID = C.PID)", "WHERE C.PID IS NULL AND MAININSCL iN('UCS','WEL','SSS') ")
                ' Server time with 543 subtracted from its year; the year 2600 becomes 2057,
                ' followed by MMddHHmmss.
                Dim tmpD_UPDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                If ds3.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To ds3.Tables(0).Rows.Count - 1
                        ' SSS rows get INSTYPE_NEW '4200' and only a main hospital. Other rows get
                        ' '0100', with SUBINSCL stored as INSTYPE_OLD and CARD_ID as INSID. Both
                        ' kinds are written with STATUS_AF '2'.
                        If ds3.Tables(0).Rows(j)("MAININSCL") = "SSS" Then
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_NEW,STARTDATE,EXPIREDATE,MAIN,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(ds3.Tables(0).Rows(j)("PID")) & "'," & " '4200','" & SqlText(ds3.Tables(0).Rows(j)("STARTDATE")) & "'," & "'" & SqlText(ds3.Tables(0).Rows(j)("EXPDATE")) & "','" & SqlText(ds3.Tables(0).Rows(j)("HMAIN")) & "'," & "'" & SqlText(tmpD_UPDATE) & "','" & SqlText(ModVariable.vUSERID) & "','2'")
                        Else
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(ds3.Tables(0).Rows(j)("PID")) & "','" & SqlText(ds3.Tables(0).Rows(j)("SUBINSCL")) & "'," & " '0100','" & SqlText(ds3.Tables(0).Rows(j)("CARD_ID")) & "','" & SqlText(ds3.Tables(0).Rows(j)("STARTDATE")) & "'," & "'" & SqlText(ds3.Tables(0).Rows(j)("EXPDATE")) & "','" & SqlText(ds3.Tables(0).Rows(j)("HMAIN")) & "'," & "'" & SqlText(ds3.Tables(0).Rows(j)("HSUB")) & "','" & SqlText(tmpD_UPDATE) & "','" & SqlText(ModVariable.vUSERID) & "','2'")
                        End If

                    Next

                End If

                ' Applies the same 24/25/26 year shift to the card dates, including those just
                ' inserted from staged values.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "STARTDATE = CONCAT(SUBSTR(STARTDATE ,1,4) - 543,REPLACE(SUBSTR(STARTDATE,5,4),'0000','0701'))", " STARTDATE > 0 AND (SUBSTR(STARTDATE,1,2) LIKE '24%' OR SUBSTR(STARTDATE,1,2) LIKE '25%' OR SUBSTR(STARTDATE,1,2) LIKE '26%')")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "EXPIREDATE = CONCAT(SUBSTR(EXPIREDATE,1,4) - 543,REPLACE(SUBSTR(EXPIREDATE,5,4),'0000','0701'))", " EXPIREDATE > 0 AND (SUBSTR(EXPIREDATE,1,2) LIKE '24%' OR SUBSTR(EXPIREDATE,1,2) LIKE '25%' OR SUBSTR(EXPIREDATE,1,2) LIKE '26%') ")


                ProgressBar1.Maximum = 100
                ProgressBar1.Value = 100

                MessageBox.Show("ตรวจสอบสิทธิเสร็จเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Keeps the account credentials in the module variables unless nhsoRem is "0".
                If nhsoRem = "0" Then
                    nhsoUsername = ""
                    nhsoPassword = ""
                End If


                ProgressBar1.Visible = False

                Dim m As New frmCardUpdateResult
                m.ShowDialog()

            End If
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' After confirmation, empties both result tables. This cannot be undone from this form.
    ''' </summary>
    Private Sub cmdCleansing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCleansing.Click
        If MessageBox.Show("คุณต้องการล้างข้อมูลผลการตรวจสอบสิทธิใช่หรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("m_nhso_check")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("tmp_nhso_check")
            MessageBox.Show("ดำเนินการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


End Class
