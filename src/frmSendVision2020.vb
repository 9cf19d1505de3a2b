''' <summary>
''' Exports vision-screening and visual-acuity records from the MySQL database into delimited text
''' files, and builds per-class school reports. Three folder pickers share FolderBrowserDialog1, and
''' each one enables its own export button, so a folder must be chosen before cmdSend, Button1 or
''' Button5 can run. The school combo is filled on load. Picking a school fills the class combo, and
''' picking a class enables the two report buttons and the class folder picker, so the order is
''' school, then class, then action. Each export queries through ClsBusiness.Lc_Business and passes
''' the DataSet to one of three writer methods that emit a header line and one delimited line per
''' row; the handler then opens the target folder in Explorer. The report buttons reshape student
''' rows into a fixed 20-column string table held in dsRpt2 and bind it to rptSchoolVA.rdlc through
''' the shared CurrentReportDataSource.
''' </summary>
Public Class frmSendVision2020

    Dim tmpFolder As String = ""
    ''' <summary>
    ''' Receives a yyyyMMddHHmmss timestamp on each export; only Button1_Click builds a path from
    ''' it, as a per-run subfolder such as 20240315093005.
    ''' </summary>
    Dim tmpFolder1 As String = ""
    ''' <summary>
    ''' Base name of the export file without the .txt extension, chosen per handler from the radio
    ''' buttons, the hospital code or the school name.
    ''' </summary>
    Dim tmpFileName As String = ""
    Dim Path As String = ""
    Dim tmpRowID As String = ""
    Dim tmpAmountFile As String = ""
    Dim tmpAmount As String = ""
    Dim tmpPath As String = ""
    ''' <summary>
    ''' Holds one table at a time: the report handlers clear it before adding the freshly built
    ''' table, because they bind dsRpt2.Tables(0) to the report.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so Name and Value are set through late binding at run time. The same
    ''' instance is reused by both report buttons and added to each new viewer's data sources under
    ''' the name DataSet20F.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()

    ''' <summary>
    ''' The dialog result isn't checked, so the text box takes whatever SelectedPath holds
    ''' afterwards. Because FolderBrowserDialog1 is shared with Button2 and Button6, that can be a
    ''' path picked for another export. An empty path keeps cmdSend disabled.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        FolderBrowserDialog1.ShowDialog()
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
        If TextBox1.Text <> "" Then
            cmdSend.Enabled = True
        Else
            cmdSend.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Starts with every action button disabled, so they are unlocked only by the folder and class
    ''' pickers, then fills the school list.
    ''' </summary>
    Private Sub frmSendVision2020_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdSend.Enabled = False
        Button1.Enabled = False

        Button4.Enabled = False
        Button3.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False

        ' Each school key is SCHOOL_TYPE followed by HID, so type '2' with HID '0457' gives
        ' '20457'; later queries compare CONCAT(A.SCHOOL_TYPE,A.HID) to this value. GROUP BY
        ' collapses the LEFT JOIN with n_school_class to one row per school, and only types 1 to 5
        ' are listed.
        Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.SCHOOL_TYPE,A.HID) SCHOOL,SCHOOL_NAME", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE)", " WHERE A.SCHOOL_TYPE IN('1','2','3','4','5') GROUP BY A.HID,A.SCHOOL_TYPE ORDER BY SCHOOL_NAME")
        If dss.Tables(0).Rows.Count > 0 Then
            With cboSchool
                .DataSource = dss.Tables(0)
                .DisplayMember = "SCHOOL_NAME"
                .ValueMember = "SCHOOL"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' class list stays empty until the user commits a school choice.
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Exports either screening results (RadioButton1) or acuity remarks for the date range in the
    ''' two pickers. The output is a pipe-separated file directly under the chosen folder,
    ''' overwriting any earlier file of the same name.
    ''' </summary>
    Private Sub cmdSend_Click(sender As System.Object, e As System.EventArgs) Handles cmdSend.Click
        Dim ds As DataSet
        If TextBox1.Text = "" Then
            MessageBox.Show("กำหนดตำแหน่งที่เก็บไฟล์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cmdSave.Focus()
            Exit Sub
        End If
        tmpFolder1 = DateTime.Now.ToString("yyyyMMddHHmmss")
        If RadioButton1.Checked = True Then
            tmpFileName = "screen_va"
        Else
            tmpFileName = "vaid"
        End If
        ' CreateDirectory does nothing if the folder already exists, so this only guarantees the
        ' write target; the file itself goes in that folder's root.
        System.IO.Directory.CreateDirectory(TextBox1.Text & "")
        Cursor.Current = Cursors.WaitCursor
        If RadioButton1.Checked = True Then
            ' Each picker date becomes a number compared with DATE_SERV. The first four characters
            ' of yyyyMMdd are reduced by 543 and MMdd is appended, so a picker giving 25670315
            ' yields 20240315. Both ends are inclusive, and rows with STATUS_AF '8' are left out.
            ' The three CASE columns give Y when the stored flag is '1' and N otherwise, NULL
            ' included.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID,C.PRENAME,NAME,LNAME,DATE_FORMAT(B.BIRTH,'%Y-%m-%d') AS birth,B.SEX,D.HOUSE,FORMAT(D.VILLAGE,0) AS VILLAGE,CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON) AS ADDRESS,DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d') AS SERVDATE,(CASE WHEN A.SCREEN_STATUS = '1' THEN 'Y' ELSE 'N' END), (CASE WHEN A.SCREEN_RT = '1' THEN 'Y' ELSE 'N' END), (CASE WHEN A.SCREEN_LT = '1' THEN 'Y' ELSE 'N' END),A.HOSPCODE", " n_va A JOIN send_person B ON(A.PID = B.PID) LEFT JOIN l_prename C ON(B.PRENAME = C.PRENAME_CODE) JOIN m_home D ON(B.HID = D.HID) ", " WHERE (A.DATE_SERV >= " & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND A.STATUS_AF <> '8' ")
        Else
            ' The acuity variant takes its date and hospital from m_service through SEQ and maps
            ' right and left acuity to l_va ids for the row's unit. It keeps only remarks where
            ' unit, right and left acuity are all non-empty; a subquery that finds no l_va row
            ' yields NULL for that id.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID,C.PRENAME,NAME,LNAME,DATE_FORMAT(B.BIRTH,'%Y-%m-%d') AS birth,B.SEX,D.HOUSE,FORMAT(D.VILLAGE,0) AS VILLAGE,CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON) AS ADDRESS,A.VA_UNIT,(SELECT id FROM l_va WHERE VA = A.R_VA AND UNIT = A.VA_UNIT) AS ID1,(SELECT id FROM l_va WHERE VA = A.l_va AND UNIT = A.VA_UNIT) AS ID2,DATE_FORMAT(E.DATE_SERV,'%Y-%m-%d') AS SERVDATE,E.HOSPCODE", " n_service_remark A JOIN m_service E ON(A.SEQ = E.SEQ) JOIN send_person B ON(A.PID = B.PID) LEFT JOIN l_prename C ON(B.PRENAME = C.PRENAME_CODE) JOIN m_home D ON(B.HID = D.HID)  ", " WHERE (E.DATE_SERV >= " & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND E.DATE_SERV <= " & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND E.STATUS_AF <> '8' AND (IFNULL(A.VA_UNIT,'') <> '' AND IFNULL(A.R_VA, '') <> '' AND  IFNULL(A.l_va, '') <> '' ) ")
        End If

        ' An empty result writes no file, opens no folder and shows no message.
        If ds.Tables(0).Rows.Count > 0 Then
            Exp_DataANSI(TextBox1.Text & "\" & tmpFileName & ".txt", ds)
            Dim process As System.Diagnostics.Process = New System.Diagnostics.Process()
            process.StartInfo.FileName = "explorer.exe"
            process.StartInfo.Arguments = TextBox1.Text
            process.Start()
            ' WaitForExit blocks this handler, and the UI thread with it, until the started
            ' explorer process ends.
            process.WaitForExit()
            process.Close()
            process.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Writes a header chosen by RadioButton1, then each row's ItemArray joined by '|'. Both header
    ''' variants list 14 names in the same order as the 14 columns of the matching query in
    ''' cmdSend_Click. The file is overwritten and encoded as UTF-8.
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal dsx As DataSet)
        Dim Sep As String = ""
        Dim sw As New System.IO.StreamWriter(Path, False, System.Text.Encoding.UTF8)
        Dim dt As New DataTable
        If RadioButton1.Checked = True Then
            sw.Write("cid|pname|fname|lname|birthday|sex|address|moo|aid|screen_date|screen_status|screen_right|screen_left|hospcode")
        Else
            sw.Write("cid|pname|fname|lname|birthday|sex|address|moo|aid|unit|va_r|va_l|va_date|hospcode")
        End If

        sw.WriteLine()
        Try
            dt = dsx.Tables(0)
            For Each dr As DataRow In dt.Rows
                ' Sep is empty before the first field of a row and '|' afterwards, so separators
                ' fall only between fields. Values go through Write(Object), so database nulls
                ' print as empty text, and no value is quoted or escaped.
                For Each fld In dr.ItemArray
                    sw.Write(Sep)
                    Sep = "|"
                    sw.Write(fld)
                Next
                ' Resetting here keeps the next row from starting with a separator.
                Sep = ""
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
    ''' Same writer loop as Exp_DataANSI with a fixed 18-name header for the per-class export. The
    ''' header order matches the SELECT in Button5_Click_1, where vr_r, ph_r, vr_l and ph_l take
    ''' ID1, ID3, ID2 and ID4.
    ''' </summary>
    Private Sub Exp_DataANSI3(ByVal Path As String, ByVal dsx As DataSet)
        Dim Sep As String = ""
        Dim sw As New System.IO.StreamWriter(Path, False, System.Text.Encoding.UTF8)
        Dim dt As New DataTable
        sw.Write("level_edu|room|cid|pname|fname|lname|birthday|sex|address|moo|aid|unit|vr_r|ph_r|vr_l|ph_l|hospcode|Screen_date")

        sw.WriteLine()
        Try
            dt = dsx.Tables(0)
            For Each dr As DataRow In dt.Rows
                For Each fld In dr.ItemArray
                    sw.Write(Sep)
                    Sep = "|"
                    sw.Write(fld)
                Next
                Sep = ""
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
    ''' Escapes a value for use between single quotes in the concatenated SQL below;
    ''' Convert.ToString turns Nothing or DBNull into an empty string before escaping.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Builds the first school report for the selected school and class. It lists each student with
    ''' STATUS_AF '1', ordered by room, fills FIELD1 to FIELD9 and leaves FIELD10 to FIELD20 empty.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim ds As DataSet
        Cursor.Current = Cursors.WaitCursor
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,SEX,CLASS_ROOM", _
                                      "n_school_class A JOIN m_person B ON(A.PID = B.PID) ", _
                                      "WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & SqlText(cboSchool.SelectedValue) & "'  AND A.STATUS_AF = '1' AND CLASS = '" & SqlText(cboClass.SelectedValue) & "' ORDER BY CLASS_ROOM ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim arrCol() As String = Nothing
            Dim dtt As DataTable = New DataTable
            dtt.Clear()
            Dim _row As DataRow
            Dim _row1 As DataRow
            Dim column As DataColumn
            Dim column2 As DataColumn
            Dim column3 As DataColumn
            Dim column4 As DataColumn
            Dim column5 As DataColumn
            Dim column6 As DataColumn
            Dim column7 As DataColumn
            Dim column8 As DataColumn
            Dim column9 As DataColumn
            Dim column10 As DataColumn
            Dim column11 As DataColumn
            Dim column12 As DataColumn
            Dim column13 As DataColumn
            Dim column14 As DataColumn
            Dim column15 As DataColumn
            Dim column16 As DataColumn
            Dim column17 As DataColumn
            Dim column18 As DataColumn
            Dim column19 As DataColumn
            Dim column20 As DataColumn
            ' Both report buttons build the same 20 string columns, so the one report definition
            ' always receives the same shape; unfilled columns stay DBNull.
            column = New DataColumn("FIELD1", Type.GetType("System.String"))
            column2 = New DataColumn("FIELD2", Type.GetType("System.String"))
            column3 = New DataColumn("FIELD3", Type.GetType("System.String"))
            column4 = New DataColumn("FIELD4", Type.GetType("System.String"))
            column5 = New DataColumn("FIELD5", Type.GetType("System.String"))
            column6 = New DataColumn("FIELD6", Type.GetType("System.String"))
            column7 = New DataColumn("FIELD7", Type.GetType("System.String"))
            column8 = New DataColumn("FIELD8", Type.GetType("System.String"))
            column9 = New DataColumn("FIELD9", Type.GetType("System.String"))
            column10 = New DataColumn("FIELD10", Type.GetType("System.String"))
            column11 = New DataColumn("FIELD11", Type.GetType("System.String"))
            column12 = New DataColumn("FIELD12", Type.GetType("System.String"))
            column13 = New DataColumn("FIELD13", Type.GetType("System.String"))
            column14 = New DataColumn("FIELD14", Type.GetType("System.String"))
            column15 = New DataColumn("FIELD15", Type.GetType("System.String"))
            column16 = New DataColumn("FIELD16", Type.GetType("System.String"))
            column17 = New DataColumn("FIELD17", Type.GetType("System.String"))
            column18 = New DataColumn("FIELD18", Type.GetType("System.String"))
            column19 = New DataColumn("FIELD19", Type.GetType("System.String"))
            column20 = New DataColumn("FIELD20", Type.GetType("System.String"))
            dtt.Columns.Add(column)
            dtt.Columns.Add(column2)
            dtt.Columns.Add(column3)
            dtt.Columns.Add(column4)
            dtt.Columns.Add(column5)
            dtt.Columns.Add(column6)
            dtt.Columns.Add(column7)
            dtt.Columns.Add(column8)
            dtt.Columns.Add(column9)
            dtt.Columns.Add(column10)
            dtt.Columns.Add(column11)
            dtt.Columns.Add(column12)
            dtt.Columns.Add(column13)
            dtt.Columns.Add(column14)
            dtt.Columns.Add(column15)
            dtt.Columns.Add(column16)
            dtt.Columns.Add(column17)
            dtt.Columns.Add(column18)
            dtt.Columns.Add(column19)
            dtt.Columns.Add(column20)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                _row = ds.Tables(0).Rows(i)
                ' Clearing inside the loop still guarantees that dsRpt2 holds no table from an
                ' earlier click when dtt is added after the loop, since the loop runs at least
                ' once when rows exist.
                dsRpt2.Tables.Clear()
                _row1 = dtt.NewRow()
                ' FIELD1 and FIELD2 are fixed Thai label texts, the same for every row; Button4
                ' puts PH in FIELD2 instead.
                _row1.Item("FIELD1") = "ตาเปล่า"
                _row1.Item("FIELD2") = "ใส่แว่นเดิม"
                Dim tmpCID As String = ModEnCrypt.Decode(_row("CID"))
                ' The decoded CID must have at least 13 characters or Substring throws. It is
                ' grouped 1-4-5-2-1, so 1234567890123 becomes 1-2345-67890-12-3.
                _row1.Item("FIELD3") = tmpCID.ToString.Substring(0, 1) & "-" & tmpCID.ToString.Substring(1, 4) & "-" & tmpCID.ToString.Substring(5, 5) & "-" & tmpCID.ToString.Substring(10, 2) & "-" & tmpCID.ToString.Substring(12, 1)
                _row1.Item("FIELD4") = ModEnCrypt.Decode(_row("NAME"))
                _row1.Item("FIELD5") = ModEnCrypt.Decode(_row("LNAME"))
                _row1.Item("FIELD6") = _row("SEX")
                ' BIRTH's text form must begin with a four-digit year followed by MMdd. The year
                ' is raised by 543, so 20100515 becomes 25530515, which is parsed with the current
                ' culture and written back as dd/MM/yyyy, starting 15/05.
                Dim _Birthdate_sheet As String = (CDbl(_row("BIRTH").ToString.Substring(0, 4)) + 543) & _row("BIRTH").ToString.Substring(4, 4)
                _row1.Item("FIELD7") = Date.ParseExact(_Birthdate_sheet, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' The class comes from the combo's display text with dots removed, not from the
                ' database row.
                _row1.Item("FIELD8") = cboClass.Text.Replace(".", "")
                _row1.Item("FIELD9") = _row("CLASS_ROOM")
                dtt.Rows.Add(_row1)
            Next
            dsRpt2.Tables.Add(dtt)
            Dim frm As New frmReportView
            Dim rparam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptSchoolVA.rdlc"
            frm.ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            ' Late-bound assignment through the shared Object field; dsRpt2.Tables(0) is the dtt
            ' just built.
            CurrentReportDataSource.value = dsRpt2.Tables(0)
            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When ClsLicense.strForTest is '1', the report is fully prepared but the dialog is
            ' not shown, and the handler returns before the cursor is set back to the default.
            If ClsLicense.strForTest = "1" Then Exit Sub
            frm.ShowDialog()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the same report with measured acuity. Unlike Button3, it doesn't filter on STATUS_AF,
    ''' and for each student it adds FIELD10 to FIELD13 from that student's latest remark with unit
    ''' 'F'.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim ds As DataSet
        Cursor.Current = Cursors.WaitCursor
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,SEX,CLASS_ROOM", _
                                      "n_school_class A JOIN m_person B ON(A.PID = B.PID) ", _
                                      "WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & SqlText(cboSchool.SelectedValue) & "' AND  CLASS = '" & SqlText(cboClass.SelectedValue) & "' ORDER BY CLASS_ROOM ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim arrCol() As String = Nothing
            Dim dtt As DataTable = New DataTable
            dtt.Clear()
            Dim _row As DataRow
            Dim _row1 As DataRow
            Dim column As DataColumn
            Dim column2 As DataColumn
            Dim column3 As DataColumn
            Dim column4 As DataColumn
            Dim column5 As DataColumn
            Dim column6 As DataColumn
            Dim column7 As DataColumn
            Dim column8 As DataColumn
            Dim column9 As DataColumn
            Dim column10 As DataColumn
            Dim column11 As DataColumn
            Dim column12 As DataColumn
            Dim column13 As DataColumn
            Dim column14 As DataColumn
            Dim column15 As DataColumn
            Dim column16 As DataColumn
            Dim column17 As DataColumn
            Dim column18 As DataColumn
            Dim column19 As DataColumn
            Dim column20 As DataColumn
            column = New DataColumn("FIELD1", Type.GetType("System.String"))
            column2 = New DataColumn("FIELD2", Type.GetType("System.String"))
            column3 = New DataColumn("FIELD3", Type.GetType("System.String"))
            column4 = New DataColumn("FIELD4", Type.GetType("System.String"))
            column5 = New DataColumn("FIELD5", Type.GetType("System.String"))
            column6 = New DataColumn("FIELD6", Type.GetType("System.String"))
            column7 = New DataColumn("FIELD7", Type.GetType("System.String"))
            column8 = New DataColumn("FIELD8", Type.GetType("System.String"))
            column9 = New DataColumn("FIELD9", Type.GetType("System.String"))
            column10 = New DataColumn("FIELD10", Type.GetType("System.String"))
            column11 = New DataColumn("FIELD11", Type.GetType("System.String"))
            column12 = New DataColumn("FIELD12", Type.GetType("System.String"))
            column13 = New DataColumn("FIELD13", Type.GetType("System.String"))
            column14 = New DataColumn("FIELD14", Type.GetType("System.String"))
            column15 = New DataColumn("FIELD15", Type.GetType("System.String"))
            column16 = New DataColumn("FIELD16", Type.GetType("System.String"))
            column17 = New DataColumn("FIELD17", Type.GetType("System.String"))
            column18 = New DataColumn("FIELD18", Type.GetType("System.String"))
            column19 = New DataColumn("FIELD19", Type.GetType("System.String"))
            column20 = New DataColumn("FIELD20", Type.GetType("System.String"))
            dtt.Columns.Add(column)
            dtt.Columns.Add(column2)
            dtt.Columns.Add(column3)
            dtt.Columns.Add(column4)
            dtt.Columns.Add(column5)
            dtt.Columns.Add(column6)
            dtt.Columns.Add(column7)
            dtt.Columns.Add(column8)
            dtt.Columns.Add(column9)
            dtt.Columns.Add(column10)
            dtt.Columns.Add(column11)
            dtt.Columns.Add(column12)
            dtt.Columns.Add(column13)
            dtt.Columns.Add(column14)
            dtt.Columns.Add(column15)
            dtt.Columns.Add(column16)
            dtt.Columns.Add(column17)
            dtt.Columns.Add(column18)
            dtt.Columns.Add(column19)
            dtt.Columns.Add(column20)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                _row = ds.Tables(0).Rows(i)
                dsRpt2.Tables.Clear()
                _row1 = dtt.NewRow()
                _row1.Item("FIELD1") = "ตาเปล่า"
                _row1.Item("FIELD2") = "PH"
                Dim tmpCID As String = ModEnCrypt.Decode(_row("CID"))
                _row1.Item("FIELD3") = tmpCID.ToString.Substring(0, 1) & "-" & tmpCID.ToString.Substring(1, 4) & "-" & tmpCID.ToString.Substring(5, 5) & "-" & tmpCID.ToString.Substring(10, 2) & "-" & tmpCID.ToString.Substring(12, 1)
                _row1.Item("FIELD4") = ModEnCrypt.Decode(_row("NAME"))
                _row1.Item("FIELD5") = ModEnCrypt.Decode(_row("LNAME"))
                _row1.Item("FIELD6") = _row("SEX")
                Dim _Birthdate_sheet As String = (CDbl(_row("BIRTH").ToString.Substring(0, 4)) + 543) & _row("BIRTH").ToString.Substring(4, 4)
                _row1.Item("FIELD7") = Date.ParseExact(_Birthdate_sheet, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                _row1.Item("FIELD8") = cboClass.Text.Replace(".", "")
                _row1.Item("FIELD9") = _row("CLASS_ROOM")

                ' One extra query per student. ORDER BY SEQ DESC LIMIT 1 takes the remark with the
                ' highest SEQ whose unit is 'F', and IFNULL turns missing values into empty
                ' strings.
                Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(l_va,'') AS l_va,IFNULL(R_VA,'') AS R_VA,IFNULL(L_PH,'') AS L_PH,IFNULL(R_PH,'') AS R_PH", " n_service_remark ", " WHERE PID = '" & SqlText(_row("PID")) & "' AND  IFNULL(VA_UNIT,'') = 'F' ORDER BY SEQ DESC LIMIT 1 ")

                If ds1.Tables(0).Rows.Count > 0 Then
                    _row1.Item("FIELD10") = ds1.Tables(0).Rows(0)("R_VA")
                    _row1.Item("FIELD11") = ds1.Tables(0).Rows(0)("l_va")
                    ' PH values stored as 'No PL (F)' are shown as 'no PL'; any other text passes
                    ' through unchanged.
                    _row1.Item("FIELD12") = ds1.Tables(0).Rows(0)("R_PH").ToString.Replace("No PL (F)", "no PL")
                    _row1.Item("FIELD13") = ds1.Tables(0).Rows(0)("L_PH").ToString.Replace("No PL (F)", "no PL")
                Else
                    _row1.Item("FIELD10") = ""
                    _row1.Item("FIELD11") = ""
                    _row1.Item("FIELD12") = ""
                    _row1.Item("FIELD13") = ""
                End If
                dtt.Rows.Add(_row1)
            Next
            dsRpt2.Tables.Add(dtt)
            Dim frm As New frmReportView
            Dim rparam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptSchoolVA.rdlc"
            frm.ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt2.Tables(0)
            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then Exit Sub
            frm.ShowDialog()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Disables the report buttons until a class is committed again, then loads the classes for the
    ''' chosen school key. If the query returns no classes, the class combo keeps its previous list.
    ''' </summary>
    Private Sub cboSchool_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboSchool.SelectionChangeCommitted
        Button4.Enabled = False
        Button3.Enabled = False
        Dim ds As DataSet
        ' Classes come from l_schooltype_class for the school's type, limited to the CLASS values
        ' in n_school_type. The LEFT JOIN to n_school_class does not drop classes without
        ' students, and GROUP BY collapses the joined rows per class code, ordered by code.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.SCHOOL_TYPE,CLASS_CODE,CLASS_DESC", _
                                      " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_class C ON(A.HID = C.HID AND B.CLASS_CODE = C.CLASS AND A.SCHOOL_TYPE = C.SCHOOL_TYPE) ", _
                                      " WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & SqlText(cboSchool.SelectedValue) & "'  AND CLASS_CODE IN(SELECT CLASS FROM n_school_type WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & SqlText(cboSchool.SelectedValue) & "' ) GROUP BY A.HID,C.SCHOOL_TYPE,CLASS_CODE ORDER BY CLASS_CODE ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboClass
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLASS_DESC"
                .ValueMember = "CLASS_CODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Only a user-committed class choice unlocks the two report buttons and the class folder
    ''' picker.
    ''' </summary>
    Private Sub cboClass_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboClass.SelectionChangeCommitted
        Button4.Enabled = True
        Button3.Enabled = True
        Button6.Enabled = True
    End Sub

    ''' <summary>
    ''' Same pattern as cmdSave_Click for the person export: a non-empty path enables Button1.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        FolderBrowserDialog1.ShowDialog()
        TextBox2.Text = FolderBrowserDialog1.SelectedPath
        If TextBox2.Text <> "" Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Exports each person with DISCHARGE '9' to a comma-separated file named after vHcode, inside
    ''' a new subfolder such as 20240315093005. Runs therefore land in separate folders unless two
    ''' start within the same second.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        tmpFolder1 = DateTime.Now.ToString("yyyyMMddHHmmss")
        tmpFileName = "Eye_" & vHcode

        System.IO.Directory.CreateDirectory(TextBox2.Text & "\" & tmpFolder1 & "")

        Cursor.Current = Cursors.WaitCursor
        ' GROUP BY A.PID keeps one line per person even when the LEFT JOIN to m_card matches
        ' several cards. SUBSTR(A.NATION,2,2) takes the second and third characters, so '099'
        ' gives '99', and the constant '9' fills the his column.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID AS cid,B.PRENAME AS prename,NAME AS fname,LNAME AS lname,A.SEX AS sex,DATE_FORMAT(A.BIRTH,'%d/%m/%Y') AS birth,FORMAT(D.VILLAGE,0) AS village_moo, A.HOUSE AS address,CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON) AS address_id,C.MAIN AS pttype_hosmain,C.SUB AS pttype_hossub,SUBSTR(A.NATION,2,2) AS nationality,'9'", "send_person A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE) LEFT JOIN m_card C ON(A.PID = C.PID) JOIN m_home D ON(A.HID = D.HID)", " WHERE DISCHARGE = '9'  GROUP BY A.PID ")
        Exp_DataANSI2(TextBox2.Text & "\" & tmpFolder1 & "\" & vHcode & ".txt", ds)
        Dim process As System.Diagnostics.Process = New System.Diagnostics.Process()
        process.StartInfo.FileName = "explorer.exe"
        process.StartInfo.Arguments = TextBox2.Text & "\" & tmpFolder1
        process.Start()
        process.WaitForExit()
        process.Close()
        process.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writer for Button1's export: same loop as Exp_DataANSI, but with ',' between fields and a
    ''' 13-name header matching the query's 13 columns; fields are written unquoted.
    ''' </summary>
    Private Sub Exp_DataANSI2(ByVal Path As String, ByVal dsx As DataSet)
        Dim Sep As String = ""
        Dim sw As New System.IO.StreamWriter(Path, False, System.Text.Encoding.UTF8)
        Dim dt As New DataTable
        sw.Write("cid,pname,fname,lname,sex,birth,village_moo,address,address_id,pttype_hosmain,pttype_hossub,nationality,his")
        sw.WriteLine()
        Try
            dt = dsx.Tables(0)
            For Each dr As DataRow In dt.Rows
                For Each fld In dr.ItemArray
                    sw.Write(Sep)
                    Sep = ","
                    sw.Write(fld)
                Next
                Sep = ""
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

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs)
        If TextBox1.Text = "" Then
            MessageBox.Show("กำหนดตำแหน่งที่เก็บไฟล์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cmdSave.Focus()
            Exit Sub
        End If
        tmpFolder1 = DateTime.Now.ToString("yyyyMMddHHmmss")
        If RadioButton1.Checked = True Then
            tmpFileName = "sreen_va"
        Else
            tmpFileName = "vaid"
        End If
    End Sub

    ''' <summary>
    ''' Folder picker for the per-class export; a non-empty path enables Button5, which Load left
    ''' disabled.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        FolderBrowserDialog1.ShowDialog()
        TextBox3.Text = FolderBrowserDialog1.SelectedPath
        If TextBox3.Text <> "" Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Exports acuity remarks for the selected school and class, with no date range. The file name
    ''' is the hospital code, '_StudentVA_' and the school's display name, and it goes directly in
    ''' the chosen folder.
    ''' </summary>
    Private Sub Button5_Click_1(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim ds As DataSet
        If TextBox3.Text = "" Then
            MessageBox.Show("กำหนดตำแหน่งที่เก็บไฟล์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cmdSave.Focus()
            Exit Sub
        End If
        tmpFolder1 = DateTime.Now.ToString("yyyyMMddHHmmss")
        tmpFileName = vHcode & "_StudentVA_" & cboSchool.Text
        ' Creates the chosen folder if needed; the school's display text goes into the file name
        ' unchanged.
        System.IO.Directory.CreateDirectory(TextBox3.Text & "")
        Cursor.Current = Cursors.WaitCursor
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("'" & SqlText(cboClass.Text.Replace(".", "")) & "',CLASS_ROOM,CID,C.PRENAME,NAME,LNAME,DATE_FORMAT(B.BIRTH,'%Y-%m-%d') AS birth,B.SEX,D.HOUSE,FORMAT(D.VILLAGE,0) AS VILLAGE,CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON) AS ADDRESS,A.VA_UNIT,(SELECT id FROM l_va WHERE VA = A.R_VA AND UNIT = A.VA_UNIT) AS ID1,(SELECT id FROM l_va WHERE VA = A.l_va AND UNIT = A.VA_UNIT) AS ID2,DATE_FORMAT(E.DATE_SERV,'%Y-%m-%d') AS SERVDATE,E.HOSPCODE", " n_service_remark A JOIN m_service E ON(A.SEQ = E.SEQ) JOIN n_school_class F ON(A.PID = F.PID) JOIN send_person B ON(A.PID = B.PID) LEFT JOIN l_prename C ON(B.PRENAME = C.PRENAME_CODE) JOIN m_home D ON(B.HID = D.HID)  ", " WHERE CONCAT(F.SCHOOL_TYPE,F.HID) = '" & SqlText(cboSchool.SelectedValue) & "' AND  CLASS = '" & SqlText(cboClass.SelectedValue) & "' AND E.STATUS_AF <> '8' AND (IFNULL(A.VA_UNIT,'') <> '' AND IFNULL(A.R_VA, '') <> '' AND  IFNULL(A.l_va, '') <> '' ) ")

        ' The UNION runs the same selection twice: once with the house from m_home through the
        ' person's HID, once from m_address through the PID. A student can therefore appear once
        ' per distinct address row, since UNION drops only rows identical in every column. Columns
        ' run class text, room, identity, address, unit, then right acuity, right PH, left acuity
        ' and left PH as l_va ids, hospital code and service date, matching Exp_DataANSI3's
        ' header.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("SELECT '" & SqlText(cboClass.Text.Replace(".", "")) & "',CLASS_ROOM,CID,C.PRENAME,NAME,LNAME,DATE_FORMAT(B.BIRTH,'%Y-%m-%d') AS birth,B.SEX,D.HOUSE,FORMAT(D.VILLAGE,0) AS VILLAGE," & _
                                    "CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON) AS ADDRESS,A.VA_UNIT, " & _
                                    "(SELECT id FROM l_va WHERE VA = A.R_VA AND UNIT = A.VA_UNIT) AS ID1, " & _
                                    "(SELECT id FROM l_va WHERE VA = A.R_PH AND UNIT = A.VA_UNIT) AS ID3, " & _
                                    "(SELECT id FROM l_va WHERE VA = A.l_va AND UNIT = A.VA_UNIT) AS ID2, " & _
                                    "(SELECT id FROM l_va WHERE VA = A.L_PH AND UNIT = A.VA_UNIT) AS ID4,E.HOSPCODE, " & _
                                    "DATE_FORMAT(E.DATE_SERV,'%Y-%m-%d') AS SERVDATE " & _
                                    "FROM n_service_remark A JOIN m_service E ON(A.SEQ = E.SEQ) JOIN n_school_class F ON(A.PID = F.PID) JOIN send_person B ON(A.PID = B.PID)  " & _
                                    "LEFT JOIN l_prename C ON(B.PRENAME = C.PRENAME_CODE) JOIN m_home D ON(B.HID = D.HID) " & _
                                    "WHERE CONCAT(F.SCHOOL_TYPE,F.HID) = '" & SqlText(cboSchool.SelectedValue) & "' AND  CLASS = '" & SqlText(cboClass.SelectedValue) & "' AND E.STATUS_AF <> '8' AND (IFNULL(A.VA_UNIT,'') <> '' AND IFNULL(A.R_VA, '') <> '' AND  IFNULL(A.l_va, '') <> '') " & _
                                    "UNION " & _
                                    "SELECT '" & SqlText(cboClass.Text.Replace(".", "")) & "',CLASS_ROOM,CID,C.PRENAME,NAME,LNAME,DATE_FORMAT(B.BIRTH,'%Y-%m-%d') AS birth,B.SEX,D.HOUSENO,FORMAT(D.VILLAGE,0) AS VILLAGE," & _
                                    "CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON) AS ADDRESS,A.VA_UNIT,(SELECT id FROM l_va WHERE VA = A.R_VA AND UNIT = A.VA_UNIT) AS ID1, " & _
                                    "(SELECT id FROM l_va WHERE VA = A.R_PH AND UNIT = A.VA_UNIT) AS ID3, " & _
                                    "(SELECT id FROM l_va WHERE VA = A.l_va AND UNIT = A.VA_UNIT) AS ID2, " & _
                                    "(SELECT id FROM l_va WHERE VA = A.L_PH AND UNIT = A.VA_UNIT) AS ID4,E.HOSPCODE, " & _
                                    "DATE_FORMAT(E.DATE_SERV,'%Y-%m-%d') AS SERVDATE " & _
                                    "FROM n_service_remark A JOIN m_service E ON(A.SEQ = E.SEQ) JOIN n_school_class F ON(A.PID = F.PID) JOIN send_person B ON(A.PID = B.PID)  " & _
                                    "LEFT JOIN l_prename C ON(B.PRENAME = C.PRENAME_CODE) JOIN m_address D ON(A.PID = D.PID) " & _
                                    "WHERE CONCAT(F.SCHOOL_TYPE,F.HID) = '" & SqlText(cboSchool.SelectedValue) & "' AND  CLASS = '" & SqlText(cboClass.SelectedValue) & "' AND E.STATUS_AF <> '8' AND (IFNULL(A.VA_UNIT,'') <> '' AND IFNULL(A.R_VA, '') <> '' AND  IFNULL(A.l_va, '') <> '') ")

        ' As in cmdSend_Click, an empty result writes nothing, and otherwise the handler waits for
        ' the started explorer process to end.
        If ds.Tables(0).Rows.Count > 0 Then
            Exp_DataANSI3(TextBox3.Text & "\" & tmpFileName & ".txt", ds)
            Dim process As System.Diagnostics.Process = New System.Diagnostics.Process()
            process.StartInfo.FileName = "explorer.exe"
            process.StartInfo.Arguments = TextBox3.Text
            process.Start()
            process.WaitForExit()
            process.Close()
            process.Dispose()
        End If

    End Sub
End Class
