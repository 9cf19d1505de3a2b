' Lets the user keep a list of diagnosis-code sampling rules in table n_audit and draw random
' service records that match them for an audit. Load builds both list views and calls ShowData,
' which reloads the rules into ListView1. Add, Save and Delete change n_audit and reload the list.
' Clicking a rule fills the editor and sets tmpRowID, which Save and Delete then use. Process runs
' one random query per checked rule and fills ListView2, and each print handler copies ListView2
' into a DataTable and hands it to an RDLC report shown in frmReportView.
Imports Microsoft.Reporting.WinForms
Public Class frmAudit
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so the variable is a late-bound Object. The print handlers set its
    ''' Name and Value at run time, and the one instance is reused by both reports.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' ROWID of the rule last clicked in ListView1. Save and Delete depend on it, which is why Load
    ''' keeps those buttons disabled until ListView1_Click has run.
    ''' </summary>
    Dim tmpRowID As String = ""
    Private Sub frmAudit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)                     'กำหนดความกว้างของ column
            ' The zero-width ROWID, TYPE and NUM columns hold data that other handlers read back
            ' by index. SubItems(1) is the ROWID, (2) is AUDITTYPE, (3) is AUDITCODE, (4) is
            ' AUDITLIMIT and (5) is AUDITLEN.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)                     'กำหนดความกว้างของ column
            .Columns.Add("TYPE", 0, HorizontalAlignment.Left)                     'กำหนดความกว้างของ column
            .Columns.Add("เงื่อนไขรหัสวินิจฉัย", 200, HorizontalAlignment.Left)                    'กำหนดความกว้างของ column
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("NUM", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            ' In ListView2, SubItems(0) is the rule code, (1) the ordinal within that rule, (2)
            ' PID, (3) the formatted date, (4) HH:mm and (5) PDX. The print handlers read SubItems
            ' 2 to 5.
            .Columns.Add("รหัสวินิฉัย", 100, HorizontalAlignment.Center)                     'กำหนดความกว้างของ column
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)                     'กำหนดความกว้างของ column
            .Columns.Add("PID", 120, HorizontalAlignment.Center)                     'กำหนดความกว้างของ column
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)                    'กำหนดความกว้างของ column
            .Columns.Add("เวลา", 100, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 100, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ShowData()
    End Sub
    Private Function SqlText(ByVal value As String) As String
        ' Backslashes and single quotes are doubled so the text can sit inside a single-quoted SQL
        ' literal, for example O'B becomes O''B.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub ShowData()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_audit", " ")
        ' With no rows in n_audit, the list is cleared instead, so a deleted last rule does not
        ' stay on screen.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SumItem As String() = Nothing
        Try
            Dim dr As DataRow
            Dim Item As ListViewItem
            Dim Str As String = ""
            Dim Str2 As String = ""
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For count As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(count)
                Item = ListView1.Items.Add((count + 1).ToString)
                Item.SubItems.Add(dr("ROWID"))
                Item.SubItems.Add(dr("AUDITTYPE"))
                Item.SubItems.Add(dr("AUDITCODE"))
                Item.SubItems.Add(dr("AUDITLIMIT"))
                Item.SubItems.Add(dr("AUDITLEN"))
                ' Rows at even indexes (0, 2, 4 and so on) get a MintCream background, which gives
                ' alternating stripes.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdDiagAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If RadioButton1.Checked = True Then
            If txtCODE1.Text = "" Then
                MessageBox.Show("กรุณากำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE1.Select()
            Else
                ' A single-letter rule stores AUDITTYPE '1' and AUDITLEN '1'. The Process query
                ' then compares LEFT(PDX,1) against the comma-separated letters in AUDITCODE.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_audit (AUDITTYPE,AUDITCODE,AUDITLIMIT,AUDITLEN)", "'1','" & SqlText(txtCODE1.Text) & "','" & NumericUpDown1.Value & "','1'")
                ShowData()
                txtCODE1.Text = ""
            End If
        Else
            If txtCODE2.Text = "" Then
                MessageBox.Show("กรุณากำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE2.Select()
                Exit Sub
            ElseIf txtCODE3.Text = "" Then
                MessageBox.Show("กรุณากำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE3.Select()
                Exit Sub
            ElseIf txtCODE2.Text.Substring(0, 1) <> txtCODE3.Text.Substring(0, 1) Then
                MessageBox.Show("กรุณากำหนดในหมวดอักษรเดียวกัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE2.Select()
                Exit Sub
            ElseIf txtCODE2.Text.Length <> txtCODE3.Text.Length Then
                MessageBox.Show("กรุณากำหนดจำนวนตัวอักษรให้เท่ากัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE2.Select()
                Exit Sub
            End If

            ' A range is stored as "start - end", for example "A00 - A09" with AUDITLEN 3.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_audit (AUDITTYPE,AUDITCODE,AUDITLIMIT,AUDITLEN)", "'2','" & SqlText(txtCODE2.Text) & " - " & SqlText(txtCODE3.Text) & "','" & NumericUpDown1.Value & "','" & txtCODE2.Text.Length & "'")
            ShowData()
            txtCODE2.Text = ""
            txtCODE3.Text = ""
        End If
    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' The picker year has 543 taken off before the month and day are appended. A picked date
        ' of 2566-03-15 gives 2566 - 543 = 2023, then "20230315". The subtraction runs before the
        ' & concatenation.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' The results list and the print buttons are reset once here. Each checked rule then
        ' appends its own rows.
        ListView2.Items.Clear()
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ds As DataSet

        For Each objItem As ListViewItem In ListView1.Items
            If objItem.Checked Then
                Dim tmpType As String = objItem.SubItems(2).Text
                Dim tmpCode As String = objItem.SubItems(3).Text
                Dim tmpItem As String = objItem.SubItems(4).Text
                Dim tmpLen As String = objItem.SubItems(5).Text
                If tmpType = "1" Then
                    ' For a letter rule, SqlText runs first and then each comma becomes a closing
                    ' and opening quote. "A,B" becomes IN('A','B') on the first PDX character.
                    ' ORDER BY RAND() LIMIT n returns a random sample of at most AUDITLIMIT rows
                    ' within the date range.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,DATE_SERV,PDX,TIME_SERV", "m_service A  ", " WHERE LEFT(PDX,1) IN('" & SqlText(tmpCode).Replace(",", "','") & "') AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") ORDER BY RAND() LIMIT " & tmpItem & " ")
                Else
                    ' For a range rule, " - " is turned into an AND between two quoted bounds.
                    ' "A00 - A09" becomes LEFT(PDX,3) BETWEEN 'A00' AND 'A09', compared as
                    ' strings.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,DATE_SERV,PDX,TIME_SERV", "m_service A  ", " WHERE LEFT(PDX," & tmpLen & ")  BETWEEN '" & SqlText(tmpCode).Replace(" - ", "' AND '") & "' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") ORDER BY RAND() LIMIT " & tmpItem & " ")
                End If

                ' The print buttons are enabled when at least one checked rule returned rows.
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayData2(ds, tmpCode)
                    cmdPrintReport1.Enabled = True
                    cmdPrintReport2.Enabled = True
                End If
            End If
        Next

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Appends one ListView2 row per record without clearing the list first, so results from
    ''' several rules collect together. Str, the rule code, fills the first column, and the ordinal
    ''' restarts at 1 for each rule.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet, ByVal Str As String)
        Dim SumItem As String() = Nothing
        Try
            Dim dr As DataRow
            Dim Item As ListViewItem
            Dim Str2 As String = ""
            Dim Str3 As String = ""
            Dim Str4 As String = ""

            For count As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(count)

                Item = ListView2.Items.Add(Str)
                Item.SubItems.Add((count + 1).ToString)
                Item.SubItems.Add(dr("PID"))
                If dr("DATE_SERV") <> "" Then
                    ' DATE_SERV is read as yyyyMMdd and 543 is added back to the year before
                    ' parsing with the current culture. "20230315" becomes "25660315", which is
                    ' shown as day, short month name and two-digit year.
                    Str2 = Date.ParseExact(CType(dr("DATE_SERV").ToString.Substring(0, 4), Double) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Item.SubItems.Add(Str2)
                Else
                    Item.SubItems.Add("")
                    Str2 = ""
                End If
                If dr("TIME_SERV") <> "" Then
                    ' TIME_SERV is taken as HHmm digits, so "0930" is shown as "09:30".
                    Item.SubItems.Add(dr("TIME_SERV").ToString.Substring(0, 2) & ":" & dr("TIME_SERV").ToString.Substring(2, 2))
                Else
                    Item.SubItems.Add("")
                End If
                Item.SubItems.Add(dr("PDX"))

                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the clicked rule into the editor, switches the buttons into edit mode (Add off, Delete
    ''' and Save on) and keeps its ROWID for Save or Delete.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click

        For Each objItem As ListViewItem In ListView1.SelectedItems
            tmpRowID = objItem.SubItems(1).Text
            If objItem.SubItems(2).Text = "1" Then
                RadioButton1.Checked = True
                txtCODE1.Text = objItem.SubItems(3).Text
            Else
                RadioButton2.Checked = True
                ' A range code is split using AUDITLEN. For "A00 - A09" with length 3, the start
                ' is Substring(0,3) = "A00" and the end is Substring(6,3) = "A09", skipping the
                ' three characters of " - ".
                txtCODE2.Text = objItem.SubItems(3).Text.Substring(0, CInt(objItem.SubItems(5).Text))
                txtCODE3.Text = objItem.SubItems(3).Text.Substring((CInt(objItem.SubItems(5).Text) + 3), CInt(objItem.SubItems(5).Text))
            End If
            NumericUpDown1.Value = CInt(objItem.SubItems(4).Text)
        Next
        Me.cmdAdd.Enabled = False
        Me.cmdDel.Enabled = True
        Me.cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the check state of every rule to match chkAll, which controls which rules Process will
    ''' run.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Dim intIndex As Integer
        If chkAll.Checked = True Then
            For intIndex = 0 To ListView1.Items.Count - 1
                ListView1.Items.Item(intIndex).Checked = True
            Next
        Else
            For intIndex = 0 To ListView1.Items.Count - 1
                ListView1.Items.Item(intIndex).Checked = False
            Next
        End If
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("คุณต้องการจะลบเงื่อนไขนี้ใช่หรือไม่!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Removes the rule whose ROWID was saved by ListView1_Click. The list is then reloaded
            ' and the editor goes back to add mode.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_audit", " WHERE ROWID = '" & tmpRowID & "'")
            ShowData()
            txtCODE1.Text = ""
            txtCODE2.Text = ""
            txtCODE3.Text = ""
            Me.RadioButton1.Checked = True
            Me.cmdDel.Enabled = False
            Me.cmdSave.Enabled = False
            Me.cmdAdd.Enabled = True
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If RadioButton1.Checked = True Then
            If txtCODE1.Text = "" Then
                MessageBox.Show("กรุณากำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE1.Select()
            Else
                ' For a letter rule, only AUDITCODE and AUDITLIMIT are written for the saved
                ' ROWID.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_audit", " AUDITCODE = '" & SqlText(txtCODE1.Text) & "',AUDITLIMIT = '" & NumericUpDown1.Value & "' ", "  ROWID = '" & tmpRowID & "'")
                ShowData()
                txtCODE1.Text = ""
                txtCODE2.Text = ""
                txtCODE3.Text = ""
                Me.RadioButton1.Checked = True
                Me.NumericUpDown1.Value = 1
                Me.cmdDel.Enabled = False
                Me.cmdSave.Enabled = False
                Me.cmdAdd.Enabled = True
            End If
        Else
            If txtCODE2.Text = "" Then
                MessageBox.Show("กรุณากำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE2.Select()
                Exit Sub
            ElseIf txtCODE3.Text = "" Then
                MessageBox.Show("กรุณากำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE3.Select()
                Exit Sub
            ElseIf txtCODE2.Text.Substring(0, 1) <> txtCODE3.Text.Substring(0, 1) Then
                MessageBox.Show("กรุณากำหนดในหมวดอักษรเดียวกัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE2.Select()
                Exit Sub
            ElseIf txtCODE2.Text.Length <> txtCODE3.Text.Length Then
                MessageBox.Show("กรุณากำหนดจำนวนตัวอักษรให้เท่ากัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCODE2.Select()
                Exit Sub
            End If
            ' For a range rule, AUDITLEN is rewritten along with the code, so the stored length
            ' always matches the new bounds.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_audit", " AUDITCODE = '" & SqlText(txtCODE2.Text) & " - " & SqlText(txtCODE3.Text) & "',AUDITLIMIT = '" & NumericUpDown1.Value & "',AUDITLEN = '" & txtCODE2.Text.Length & "' ", " ROWID = '" & tmpRowID & "'")
            ShowData()
            txtCODE1.Text = ""
            txtCODE2.Text = ""
            txtCODE3.Text = ""
            Me.RadioButton1.Checked = True
            Me.NumericUpDown1.Value = 1
            Me.cmdDel.Enabled = False
            Me.cmdSave.Enabled = False
            Me.cmdAdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies PID, date and time from each ListView2 row into a four-column string table and shows
    ''' it through rptAudit1.rdlc. FIELD1 holds the same heading on every row.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim myTable As New DataTable
        myTable.Clear()

        ' Define columns
        Dim Field1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Field2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Field3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Field4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))

        ' Add column to DataTable
        myTable.Columns.Add(Field1)
        myTable.Columns.Add(Field2)
        myTable.Columns.Add(Field3)
        myTable.Columns.Add(Field4)
        For objItem As Integer = 0 To ListView2.Items.Count - 1
            ' dsRpt is emptied inside the loop, so when myTable is added below it is the only
            ' table and Tables(0) refers to it.
            dsRpt.Tables.Clear()
            ' Add row data to DataTable
            Dim newRow11 As DataRow = myTable.NewRow()
            ' The heading ends with the facility name looked up from vHcode, with the Thai
            ' abbreviation replaced by its full form.
            newRow11("FIELD1") = "ตารางบันทึกผลการตรวจสอบคุณภาพการบันทึกข้อมูลผู้ป่วยนอก " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            newRow11("FIELD2") = ListView2.Items(objItem).SubItems(2).Text
            newRow11("FIELD3") = ListView2.Items(objItem).SubItems(3).Text
            newRow11("FIELD4") = ListView2.Items(objItem).SubItems(4).Text
            myTable.Rows.Add(newRow11)
        Next

        dsRpt.Tables.Add(myTable)
        Dim frmX As New frmReportView()
        Dim rateIdReportParameter As New ReportParameter("RateId")
        frmX.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptAudit1.rdlc"
        frmX.ReportViewer1.LocalReport.DataSources.Clear()
        ' A local report matches a data source to its dataset by name, so "DataSet20F" has to be
        ' the dataset name defined in the .rdlc file.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmX.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmX.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Works like the first print handler, but adds FIELD5 with the PDX code and uses
    ''' rptAudit2.rdlc under a different heading.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim myTable As New DataTable
        myTable.Clear()

        ' Define columns
        Dim Field1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Field2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Field3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Field4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Field5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))

        ' Add column to DataTable
        myTable.Columns.Add(Field1)
        myTable.Columns.Add(Field2)
        myTable.Columns.Add(Field3)
        myTable.Columns.Add(Field4)
        myTable.Columns.Add(Field5)

        For objItem As Integer = 0 To ListView2.Items.Count - 1
            dsRpt.Tables.Clear()
            ' Add row data to DataTable
            Dim newRow11 As DataRow = myTable.NewRow()
            ' The heading is repeated on every row, with the facility name expanded as in the
            ' first report.
            newRow11("FIELD1") = "ตารางบันทึกผลการตรวจสอบคุณภาพการให้รหัส ICD ผู้ป่วยนอก " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            newRow11("FIELD2") = ListView2.Items(objItem).SubItems(2).Text
            newRow11("FIELD3") = ListView2.Items(objItem).SubItems(3).Text
            newRow11("FIELD4") = ListView2.Items(objItem).SubItems(4).Text
            newRow11("FIELD5") = ListView2.Items(objItem).SubItems(5).Text
            myTable.Rows.Add(newRow11)
        Next

        dsRpt.Tables.Add(myTable)
        Dim frmX As New frmReportView()
        Dim rateIdReportParameter As New ReportParameter("RateId")
        frmX.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptAudit2.rdlc"
        frmX.ReportViewer1.LocalReport.DataSources.Clear()
        ' The same data source name is reused, so rptAudit2.rdlc has to declare a dataset with
        ' this name as well.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmX.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' As with the first report, the dialog is skipped when ClsLicense.strForTest is "1".
        If ClsLicense.strForTest = "1" Then
        Else
            frmX.ShowDialog()
        End If
    End Sub
End Class
