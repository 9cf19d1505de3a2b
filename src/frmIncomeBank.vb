''' <summary>
''' Records bank income deposits and keeps a running daily income total in step with them. On load
''' the form fills the provider and bank lists and then shows the latest deposits. Adding a deposit
''' first adds its amount into that day's acc_income row, or creates the row. It then writes an
''' acc_bank_data row whose REF_ID points at the newest acc_income row. Clicking a listed deposit
''' loads it into the inputs and sets tmpROWID, which Save and Delete then act on. The radio buttons
''' choose the income category: they set the default remark and enable one of two editable phrase
''' lists.
''' </summary>
Public Class frmIncomeBank
    ''' <summary>
    ''' ROWID of the acc_bank_data record last loaded by ListView1_Click. cmdSave and cmdDel use it
    ''' in their WHERE clauses. Those buttons stay disabled until ListView1_Click has run, so this
    ''' holds a real row id whenever they can be pressed.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Filled by DisplayData with one report row per listed deposit. Its tables are cleared and the
    ''' same DataTable is added again on every loop pass.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Escapes a value for a single-quoted MySQL string literal. Backslashes are doubled first,
    ''' because MySQL treats them as escapes; single quotes are then doubled, so it's becomes it''s.
    ''' Nothing becomes an empty string. Every free-text field written by this form passes through
    ''' here.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Sets up the form's idle state, list columns and lookup combos, then shows the data. The bank
    ''' combo must be bound before ShowData runs, because the per-bank query reads
    ''' cboItem.SelectedValue.
    ''' </summary>
    Private Sub frmIncomeBank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Save and Delete need a clicked record (tmpROWID), and the phrase-list controls belong
        ' only to the social-security and other categories, so all start disabled.
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        ComboBox1.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False

        txtRemark.Text = "เงินโอน PP"
        With ListView1
            ' The zero-width ROWID and DATE_SERV columns carry hidden values. ListView1_Click
            ' reads them back by index: 0 is ROWID, 5 is amount, 6 is remark and 8 is the raw
            ' yyyyMMdd date.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปี", 120, HorizontalAlignment.Center)
            .Columns.Add("ธนาคาร", 220, HorizontalAlignment.Left)
            .Columns.Add("เอกสาร", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนเงิน", 100, HorizontalAlignment.Right)
            .Columns.Add("หมายเหตุ", 200, HorizontalAlignment.Left)
            .Columns.Add("TYPE", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Dim Rs As DataSet

        ' The display text is "code : prename name lname". The LEFT JOIN plus IFNULL keep a
        ' provider listed even when the prename code has no match. Only STATUS '1' providers are
        ' loaded, and the value is the provider code.
        Rs = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If Rs.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = Rs.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If
        Dim ds As DataSet
        ' Banks show as "BANK (BANK_NO)" with ROWID as the value. Status '8' is the deleted marker
        ' this form also writes in cmdDel, so deleted banks are hidden.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(BANK,' (',BANK_NO,')') AS BANK,ROWID", "acc_bank ", " WHERE STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboItem
                .DataSource = ds.Tables(0)
                .DisplayMember = "BANK"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
        ' Preselects the shared vPROVIDER_ID in both the text box and the combo, so a user usually
        ' does not have to pick a recorder.
        If vPROVIDER_ID <> "" Then
            txtProvider.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If

        Call ShowData()
    End Sub
    ''' <summary>
    ''' Loads at most the 20 newest MTYPE '1' deposits by DATE_SERV, skipping status '8' rows. It
    ''' then hands them to DisplayData or clears the list.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        ' RadioButton6 means all banks; otherwise the list is limited to the bank chosen in
        ' cboItem.
        If RadioButton6.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_DATA("acc_bank_data A JOIN acc_bank B ON(A.BANK_ID = B.ROWID)", " WHERE A.STATUS_AF <> '8' AND MTYPE = '1' ORDER BY DATE_SERV DESC LIMIT 20 ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_DATA("acc_bank_data A JOIN acc_bank B ON(A.BANK_ID = B.ROWID)", " WHERE A.STATUS_AF <> '8' AND MTYPE = '1' AND B.ROWID = '" & cboItem.SelectedValue & "'  ORDER BY DATE_SERV DESC LIMIT 20 ")
        End If

        ' The label shows the count of rows returned, so it never exceeds 20 because of the LIMIT.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Me.Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the query result and builds a parallel report table in dsRpt. Any
    ''' exception is shown in a message box tagged Error002, and the rest of the rows are skipped.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim aryData As String() = Nothing

        ' A ten-column string table used as report rows. Only some columns are filled below.
        Dim dt As New DataTable
        dt.Clear()
        Dim dcFIELD1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dcFIELD2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dcFIELD3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dcFIELD4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dcFEILD5 As New DataColumn("FEILD5", System.Type.GetType("System.String"))
        Dim dcFIELD6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dcFIELD7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dcFIELD8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dcFIELD9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))

        Dim dcFIELD10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        dt.Columns.Add(dcFIELD1)
        dt.Columns.Add(dcFIELD2)
        dt.Columns.Add(dcFIELD3)
        dt.Columns.Add(dcFIELD4)
        dt.Columns.Add(dcFEILD5)
        dt.Columns.Add(dcFIELD6)
        dt.Columns.Add(dcFIELD7)
        dt.Columns.Add(dcFIELD8)
        dt.Columns.Add(dcFIELD9)

        dt.Columns.Add(dcFIELD10)
        Dim objItem As ListViewItem
        Dim tmpDate As String = ""
        Dim tmpDate1 As String = ""
        Dim tmpDate2 As String = ""
        Dim tmpDate3 As String = ""
        Dim tmpHosOwnerName As String = ""
        Try
            Me.ListView1.Items.Clear()
            Dim rowData As DataRow
            ListView1.BeginUpdate()
            ' BeginUpdate holds redrawing until EndUpdate, so adding many sub-items does not
            ' repaint the list on each step.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                rowData = ds.Tables(0).Rows(i)
                objItem = ListView1.Items.Add(rowData.Item("ROWID"))

                ' DATE_SERV is stored as yyyyMMdd and shown with 543 added to the year. For
                ' example, "20240115" gives 2024 + 543 = 2567, then "25670115", which is parsed
                ' with the current culture.
                Dim DateServ As DateTime = DateTime.ParseExact((rowData.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & rowData.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                ' If the shifted date fails CheckDate, the date cell and the report date are left
                ' blank.
                If Not CheckDate(DateServ.ToString("dd/MM/yyyy")) Then
                    objItem.SubItems.Add("")
                    tmpDate = ""
                Else
                    objItem.SubItems.Add(DateTime.ParseExact((rowData.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & rowData.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDate = DateTime.ParseExact((rowData.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & rowData.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                End If
                ' The bank label uses the same "BANK (BANK_NO)" form as the cboItem list.
                objItem.SubItems.Add(rowData.Item("BANK") & " (" & rowData.Item("BANK_NO") & ")")
                If Not IsDBNull(rowData("PAPER")) Then
                    objItem.SubItems.Add(rowData.Item("PAPER"))
                Else
                    objItem.SubItems.Add("")
                End If
                ' MTYPE "0" gets its own label. Otherwise SUB_TYPE 01–05 maps to the same five
                ' categories cmdAdd writes from RadioButton1, 2, 3, 4 and 7.
                If Not IsDBNull(rowData("MTYPE")) Then
                    If rowData("MTYPE") = "0" Then
                        objItem.SubItems.Add("ตั้งต้น")
                    Else
                        If rowData("SUB_TYPE") = "01" Then
                            objItem.SubItems.Add("เงิน PP")
                        ElseIf rowData("SUB_TYPE") = "02" Then
                            objItem.SubItems.Add("เงิน UC")
                        ElseIf rowData("SUB_TYPE") = "03" Then
                            objItem.SubItems.Add("ประกันสังคม")
                        ElseIf rowData("SUB_TYPE") = "04" Then
                            objItem.SubItems.Add("ดอกเบี้ย")
                        ElseIf rowData("SUB_TYPE") = "05" Then
                            objItem.SubItems.Add("อื่นๆ")
                        End If
                    End If
                End If

                ' The amount is reformatted with thousands separators and two decimals, so "1500"
                ' shows as "1,500.00". An empty amount leaves the cell blank.
                If rowData("AMOUNT") <> "" Then
                    objItem.SubItems.Add(CDbl(rowData.Item("AMOUNT")).ToString("#,##0.00"))
                    tmpDate1 = CDbl(rowData.Item("AMOUNT")).ToString("#,##0.00")
                Else
                    objItem.SubItems.Add("")
                    tmpDate1 = ""
                End If
                If Not IsDBNull(rowData("REMARK")) Then
                    objItem.SubItems.Add(rowData.Item("REMARK"))
                Else
                    objItem.SubItems.Add("")
                End If
                ' The TYPE column is always blank. The raw DATE_SERV is kept in the last column so
                ' ListView1_Click can rebuild the entry date without reparsing the display text.
                objItem.SubItems.Add("")
                objItem.SubItems.Add(rowData.Item("DATE_SERV"))
                ' Every even-indexed row, counting from 0, gets a tinted background for striping.
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.MintCream
                End If
                ' The tables are cleared before dt is added back, because a DataTable can belong
                ' to only one DataSet table collection once.
                dsRpt.Tables.Clear()
                Dim dr As DataRow = dt.NewRow
                ' Looks up the unit name for vHcode on every row, so each report row repeats the
                ' same header text.
                dr("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode)
                dr("FIELD2") = tmpDate
                dr("FIELD3") = rowData("PAPER")
                dr("FEILD5") = tmpDate1
                dr("FIELD6") = tmpDate2
                dr("FIELD7") = tmpDate3
                dr("FIELD8") = tmpHosOwnerName
                dt.Rows.Add(dr)
                dsRpt.Tables.Add(dt)
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enter validates the typed date and then moves focus to the first category radio button.
    ''' Invalid or rejected dates clear the box and keep focus there.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Dim mDATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        mDATE_SERV = (mDATE_SERV.ToString.Substring(0, 4) - 543) & mDATE_SERV.ToString.Substring(4, 4)
        Try
            If e.KeyCode = Keys.Enter Then
                ' A masked box that is empty still holds "/" and "_" characters, so these are
                ' stripped before testing for input.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(txtDATE_SERV.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        ' The typed year carries the 543 offset, so it is removed before
                        ' CheckDateToday compares the date as yyyyMMdd.
                        Dim DateServ As DateTime = CDate(txtDATE_SERV.Text).AddYears(-543)
                        If Not CheckDateToday(DateServ.ToString("yyyyMMdd")) Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If
                End If

                RadioButton1.Focus()
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Applies the same two date checks as the Enter key, and also turns the box pink on failure so
    ''' the rejected field stands out.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate((txtDATE_SERV.Text)) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                txtDATE_SERV.Select()
                Exit Sub
            Else
                Dim xDate As DateTime = CDate(txtDATE_SERV.Text)
                Dim DateServ As DateTime = xDate.AddYears(-543)
                If Not CheckDateToday(DateServ.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                    txtDATE_SERV.Select()
                Else
                End If
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Reveals the picker; its events below copy its value into txtDATE_SERV as dd/MM/yyyy.
    ''' </summary>
    Private Sub cldBirth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldBirth.Click
        DateTimePicker1.Visible = True
    End Sub
    ''' <summary>
    ''' Copies the picker's value into the date box when the picker loses focus, then moves focus on
    ''' to the category buttons.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        RadioButton1.Focus()
    End Sub
    ''' <summary>
    ''' Enter copies the chosen date into the box without moving focus.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the text box in step with every change made in the picker.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' The PP category turns off both phrase lists and their buttons, and sets a default remark.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        txtRemark.Text = "เงินโอน PP"
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        ' Puts the caret after the default remark so the user can type on from it.
        txtRemark.SelectionStart = txtRemark.TextLength
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        txtRemark.Text = "เงินโอน UC"
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        txtRemark.SelectionStart = txtRemark.TextLength
    End Sub

    Private Sub RadioButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        txtRemark.Text = "ดอกเบี้ย"
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        txtRemark.SelectionStart = txtRemark.TextLength
    End Sub


    Private Sub RadioButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ComboBox1.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False
    End Sub

    ''' <summary>
    ''' The social-security category enables the acc_sss phrase list (ComboBox1 with cmdAdd2 and
    ''' cmdDel2) and reloads it.
    ''' </summary>
    Private Sub RadioButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        txtRemark.Text = "เงินโอนประกันสังคม"
        ComboBox1.Enabled = True
        cmdAdd2.Enabled = True
        cmdDel2.Enabled = True
        ComboBox2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        Call showSSS()
    End Sub
    ''' <summary>
    ''' Rebinds ComboBox1 to every DATA_TEXT in acc_sss. If the table is empty the combo is left
    ''' unbound.
    ''' </summary>
    Private Sub showSSS()

        ' Clearing DataSource first lets the combo be rebound to a fresh table after an add or
        ' delete.
        ComboBox1.DataSource = Nothing
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_TEXT", "acc_sss ", " ")

        If ds.Tables(0).Rows.Count > 0 Then
            With ComboBox1
                .DataSource = ds.Tables(0)
                .DisplayMember = "DATA_TEXT"
                .ValueMember = "DATA_TEXT"
                ' Selecting the first entry raises SelectedValueChanged, so
                ' ComboBox1_SelectedValueChanged rewrites the remark from it.
                .SelectedIndex = 0
            End With
        End If
    End Sub
    ''' <summary>
    ''' Same as showSSS but for ComboBox2 and the acc_other phrase list.
    ''' </summary>
    Private Sub showOther()
        ComboBox2.DataSource = Nothing
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_TEXT", "acc_other ", " ")

        If ds.Tables(0).Rows.Count > 0 Then
            With ComboBox2
                .DataSource = ds.Tables(0)
                .DisplayMember = "DATA_TEXT"
                .ValueMember = "DATA_TEXT"
                .SelectedIndex = 0
            End With
        End If
    End Sub
    ''' <summary>
    ''' Saves whatever is typed in ComboBox1 as a new acc_sss phrase, then reloads the list.
    ''' </summary>
    Private Sub cmdAdd2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd2.Click
        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_sss (DATA_TEXT)", "'" & SqlText(ComboBox1.Text) & "'")
        showSSS()
    End Sub

    Private Sub cmdDel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel2.Click

        Try
            ' Removes every acc_sss row whose text equals the combo text. Errors are ignored and
            ' the list reloads either way.
            Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("acc_sss", " WHERE DATA_TEXT = '" & SqlText(ComboBox1.Text) & "' ")
        Catch ex As Exception

        End Try

        showSSS()
    End Sub

    ''' <summary>
    ''' A committed bank choice refreshes the per-bank list and moves on to the document field.
    ''' </summary>
    Private Sub cboItem_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboItem.SelectionChangeCommitted
        Call ShowData()
        txtPaper.Select()
    End Sub
    ''' <summary>
    ''' Enter moves on to the amount with its text selected for overwriting.
    ''' </summary>
    Private Sub txtPaper_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPaper.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtAmount.Select()
                txtAmount.SelectAll()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub txtPaper_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaper.Leave
        txtAmount.SelectAll()
    End Sub
    ''' <summary>
    ''' Enter reformats the amount and moves on to the provider code. Text that CDbl cannot parse
    ''' shows an error and keeps focus here.
    ''' </summary>
    Private Sub txtAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAmount.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' For example, "1500" becomes "1,500.00". cmdAdd later turns it back through
                    ' CDbl and writes "1500.00".
                    txtAmount.Text = CDbl(txtAmount.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAmount.SelectAll()
                    Exit Sub
                End Try

                txtProvider.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies the same reformatting on leaving. Text that cannot be parsed stays as typed after
    ''' the error message.
    ''' </summary>
    Private Sub txtAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.Leave
        Try
            txtAmount.Text = CDbl(txtAmount.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAmount.SelectAll()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Enter looks up the typed provider code in cboPROVIDER by value.
    ''' </summary>
    Private Sub txtProvider_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProvider.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboPROVIDER.SelectedValue = txtProvider.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the chosen provider's code into txtProvider. Focus then goes to Add when it is
    ''' enabled, otherwise to Save.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtProvider.Text = cboPROVIDER.SelectedValue
        If cmdAdd.Enabled = True Then
            cmdAdd.Focus()
        Else
            cmdSave.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Both list-scope buttons just rerun ShowData, which reads RadioButton6 to choose all banks or
    ''' one.
    ''' </summary>
    Private Sub RadioButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
        Call ShowData()
    End Sub
    Private Sub RadioButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
        Call ShowData()
    End Sub
    ''' <summary>
    ''' Validates the inputs, updates the daily income total, and then inserts the bank deposit
    ''' linked to it. Add_income must run first, because the REF_ID read afterwards comes from
    ''' acc_income.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim tmpDateSend As String = ""
        ' Converts dd/MM/yyyy with the 543 offset into a stored yyyyMMdd. For example,
        ' "15/01/2567" gives "25670115", then 2567 − 543 = 2024, giving "20240115".
        If Trim(txtDATE_SERV.Text.Replace("_", "")).Replace("/", "") = "" Then
            tmpDateSend = ""
        Else
            Dim ss As DateTime = CDate(txtDATE_SERV.Text)
            tmpDateSend = ss.ToString("yyyyMMdd")
            tmpDateSend = (tmpDateSend.ToString.Substring(0, 4) - 543) & tmpDateSend.ToString.Substring(4, 4)
        End If
        ' An empty date stops the add before anything is written.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        ' A document number is needed for every category except interest (RadioButton4); a
        ' provider code is always needed.
        If RadioButton4.Checked = False And txtPaper.Text = "" Then
            MessageBox.Show("กรุณากำหนดที่เอกสารก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPaper.Select()
            Exit Sub
        ElseIf txtProvider.Text.Trim = "" Then
            MessageBox.Show("กรุณากำหนดผู้บันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtProvider.Select()
            Exit Sub
        End If

        ' The server time is taken from MySQL_Sysdate: the first four characters are read as a
        ' year with 543 subtracted, and the next ten characters are appended.
        Dim tmpD_UPDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim tmpPAPER As String = txtPaper.Text
        Dim tmpSubItem As String = ""

        ' Category codes written to SUB_TYPE. These are the codes DisplayData maps back to labels.
        If RadioButton1.Checked = True Then
            tmpSubItem = "01"
        ElseIf RadioButton2.Checked = True Then
            tmpSubItem = "02"
        ElseIf RadioButton3.Checked = True Then
            tmpSubItem = "03"
        ElseIf RadioButton4.Checked = True Then
            tmpSubItem = "04"
        ElseIf RadioButton7.Checked = True Then
            tmpSubItem = "05"
        End If
        Dim tmpREMARK As String = ""
        tmpREMARK = txtRemark.Text
        Call Add_income()
        ' Takes the highest live acc_income ROWID as the link target. Add_income has just inserted
        ' or updated a row, so this read must follow it.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " acc_income ", " WHERE STATUS_AF <> '8' ORDER BY ROWID DESC LIMIT 1 ")

        Dim ROWID As String = ""
        ROWID = ds.Tables(0).Rows(0)("ROWID")
        ' Writes the deposit as MTYPE '1' and STATUS_AF '1', which is the MTYPE ShowData lists.
        ' The amount is written as plain "0.00" text without separators.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_bank_data (DATE_SERV,MTYPE,SUB_TYPE,BANK_ID,PAPER,AMOUNT,REMARK,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,REF_ID)", _
                                        "'" & tmpDateSend & "','1','" & tmpSubItem & "','" & cboItem.SelectedValue & "','" & SqlText(txtPaper.Text) & "','" & CDbl(txtAmount.Text).ToString("0.00") & "','" _
                                        & SqlText(tmpREMARK) & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & tmpD_UPDATE & "','1','" & ROWID & "'")

        ' Resets the form to the PP category with empty inputs, and disables Save and Delete until
        ' another row is clicked.
        RadioButton1.Checked = True
        ComboBox1.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False
        txtPaper.Text = ""
        txtAmount.Text = "0.00"
        txtDATE_SERV.Text = ""
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        Call ShowData()
    End Sub
    ''' <summary>
    ''' Adds the entered amount into the column for the selected category in the acc_income row for
    ''' that date, or inserts a new row. PP, UC, SSS, INTEREST and OTHER2 match RadioButton1, 2, 3,
    ''' 4 and 7.
    ''' </summary>
    Private Sub Add_income()
        Dim ANC_DATE = CDate(txtDATE_SERV.Text)
        Dim ANC_DATE1 As String = ANC_DATE.ToString("yyyyMMdd")
        ANC_DATE1 = (ANC_DATE1.ToString.Substring(0, 4) - 543) & ANC_DATE1.ToString.Substring(4, 4)

        Dim tmpDateSend As String = ANC_DATE1
        Dim tmpD_UPDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The date lookup ignores STATUS_AF, so any row for that date, including a status '8' one,
        ' takes the update path.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_income", " WHERE DATE_SERV = '" & tmpDateSend & "' ")

        If ds.Tables(0).Rows.Count > 0 Then
            If RadioButton1.Checked = True Then
                ' The addition runs in SQL; FORMAT(...,2) rounds to two places and REPLACE strips
                ' its commas. For example, PP 1000.00 plus 250.50 gives "1,250.50", which is
                ' stored as "1250.50". A NULL column counts as 0.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "PP = REPLACE(FORMAT(IFNULL(PP,0) + '" & CDbl(txtAmount.Text).ToString("0.00") & "',2),',',''),PROVIDER = '" & SqlText(txtProvider.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", " DATE_SERV = '" & tmpDateSend & "' ")
            ElseIf RadioButton2.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "UC = REPLACE(FORMAT(IFNULL(UC,0) + '" & CDbl(txtAmount.Text).ToString("0.00") & "',2),',',''),PROVIDER = '" & SqlText(txtProvider.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", " DATE_SERV = '" & tmpDateSend & "' ")
            ElseIf RadioButton3.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "SSS = REPLACE(FORMAT(IFNULL(SSS,0) + '" & CDbl(txtAmount.Text).ToString("0.00") & "',2),',',''),PROVIDER = '" & SqlText(txtProvider.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", " DATE_SERV = '" & tmpDateSend & "' ")
            ElseIf RadioButton4.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "INTEREST = REPLACE(FORMAT(IFNULL(INTEREST,0) + '" & CDbl(txtAmount.Text).ToString("0.00") & "',2),',',''),PROVIDER = '" & SqlText(txtProvider.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", " DATE_SERV = '" & tmpDateSend & "' ")
            ElseIf RadioButton7.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "OTHER2 = REPLACE(FORMAT(IFNULL(OTHER2,0) + '" & CDbl(txtAmount.Text).ToString("0.00") & "',2),',',''),PROVIDER = '" & SqlText(txtProvider.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", " DATE_SERV = '" & tmpDateSend & "' ")
            End If
        Else
            ' A first deposit on a date creates the row with INCOME_TYPE '1', STATUS_AF '1' and
            ' vHcode, and puts the amount in the category column.
            If RadioButton1.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_income (DATE_SERV,HOSPCODE,INCOME_TYPE,PP,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,PAPER)", "'" & tmpDateSend & "','" & vHcode & "','1','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & tmpD_UPDATE & "','1','" & SqlText(txtPaper.Text) & "'")
            ElseIf RadioButton2.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_income (DATE_SERV,HOSPCODE,INCOME_TYPE,UC,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,PAPER)", "'" & tmpDateSend & "','" & vHcode & "','1','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & tmpD_UPDATE & "','1','" & SqlText(txtPaper.Text) & "'")
            ElseIf RadioButton3.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_income (DATE_SERV,HOSPCODE,INCOME_TYPE,SSS,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,PAPER)", "'" & tmpDateSend & "','" & vHcode & "','1','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & tmpD_UPDATE & "','1','" & SqlText(txtPaper.Text) & "'")
            ElseIf RadioButton4.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_income (DATE_SERV,HOSPCODE,INCOME_TYPE,INTEREST,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,PAPER)", "'" & tmpDateSend & "','" & vHcode & "','1','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & tmpD_UPDATE & "','1','" & SqlText(txtPaper.Text) & "'")
            ElseIf RadioButton7.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_income (DATE_SERV,HOSPCODE,INCOME_TYPE,OTHER2,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,PAPER)", "'" & tmpDateSend & "','" & vHcode & "','1','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & tmpD_UPDATE & "','1','" & SqlText(txtPaper.Text) & "'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the clicked deposit into the inputs and remembers its ROWID for Save and Delete.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim li As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = li.SubItems(0).Text
            txtAmount.Text = li.SubItems(5).Text
            txtRemark.Text = li.SubItems(6).Text
            ' Rebuilds the entry text from the hidden raw date. For example, "20240115" becomes
            ' 2567 + "0115", shown as "15/01/2567".
            txtDATE_SERV.Text = DateTime.ParseExact((li.SubItems(8).Text.ToString.Substring(0, 4) + 543) & li.SubItems(8).Text.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Next
        ' The document number is read from the table by ROWID, not taken from the list cell.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_bank_data ", " WHERE ROWID = '" & tmpROWID & "'")
        If Not IsDBNull(ds.Tables(0).Rows(0)("PAPER")) Then txtPaper.Text = ds.Tables(0).Rows(0)("PAPER")
        ' Save and Delete are enabled only after a record with a SUB_TYPE has been loaded here.
        If Not IsDBNull(ds.Tables(0).Rows(0)("SUB_TYPE")) Then
            If ds.Tables(0).Rows(0)("SUB_TYPE") <> "05" Or ds.Tables(0).Rows(0)("SUB_TYPE") <> "" Then
                cmdSave.Enabled = True
                cmdDel.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates only the document number and remark of the clicked deposit, plus who changed it and
    ''' when. The amount, date and acc_income totals are left as they were.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tmpD_UPDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_bank_data", "PAPER = '" & SqlText(txtPaper.Text) & "',REMARK = '" & SqlText(txtRemark.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", " ROWID = '" & tmpROWID & "'")
        RadioButton1.Checked = True
        ComboBox1.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False

        txtPaper.Text = ""
        txtRemark.Text = ""
        txtAmount.Text = "0.00"
        txtDATE_SERV.Text = ""
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Soft-deletes the clicked deposit and its linked acc_income row by setting STATUS_AF to '8'.
    ''' It refuses if live acc_cash rows exist for the same date.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim tmpDateSend As String = ""
        If Trim(txtDATE_SERV.Text.Replace("_", "")).Replace("/", "") = "" Then
            tmpDateSend = ""
        Else
            Dim ss As DateTime = CDate(txtDATE_SERV.Text)
            Dim tmpDate As String = ss.ToString("yyyyMMdd")
            tmpDate = (tmpDate.ToString.Substring(0, 4) - 543) & tmpDate.ToString.Substring(4, 4)
            tmpDateSend = tmpDate
        End If

        ' Deletion is blocked while acc_cash has non-deleted records on this date.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_cash ", " WHERE DATE_SERV = '" & tmpDateSend & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถลบข้อมูลได้ ต้องไปลบการบันทึกข้อมูลเงินสดก่อน!!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Two confirmations are needed. Answering No to the second one leaves the sub before the
        ' form is reset.
        If MessageBox.Show("ยืนยันการยกเลิกข้อมูล หากยืนยันกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("ยืนยันการยกเลิกข้อมูลอีกครั้ง หากยืนยันกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Dim tmpD_UPDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ' The deposit is marked first. Its REF_ID is then read back to find the acc_income row
            ' to mark with the same status.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_bank_data", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", "ROWID = '" & tmpROWID & "'")
            Dim dsUpdate As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REF_ID", "acc_bank_data ", " WHERE ROWID = '" & tmpROWID & "'")
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "'", " ROWID = '" & dsUpdate.Tables(0).Rows(0)("REF_ID") & "'")
        End If
        ' Runs after the confirmations whether or not anything was deleted, unless the second
        ' prompt returned early.
        RadioButton1.Checked = True
        ComboBox1.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False

        txtPaper.Text = ""
        txtAmount.Text = "0.00"
        txtDATE_SERV.Text = ""
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        Call ShowData()
    End Sub
    ''' <summary>
    ''' A social-security phrase becomes the remark with a fixed prefix, and the caret goes to its
    ''' end.
    ''' </summary>
    Private Sub ComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged
        txtRemark.Text = "ปกส. " & ComboBox1.Text
        txtRemark.SelectionStart = txtRemark.TextLength
    End Sub
    ''' <summary>
    ''' Enter selects the amount text.
    ''' </summary>
    Private Sub txtRemark_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                txtAmount.Select()
                txtAmount.SelectAll()

            End If
        Catch ex As Exception

        End Try
        ' This runs for every key, not only Enter: focus ends on the bank combo with its dropdown
        ' open.
        cboItem.Focus()
        cboItem.DroppedDown = True
    End Sub

    ''' <summary>
    ''' Saves the ComboBox2 text as a new acc_other phrase and reloads the list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_other (DATA_TEXT)", "'" & SqlText(ComboBox2.Text) & "'")
        showOther()
    End Sub

    ''' <summary>
    ''' Removes every acc_other row matching the combo text, ignores errors, and reloads.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Try
            Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("acc_other", " WHERE DATA_TEXT = '" & SqlText(ComboBox2.Text) & "' ")
        Catch ex As Exception

        End Try

        showOther()
    End Sub

    ''' <summary>
    ''' The "other" category clears the remark and enables only the acc_other phrase list, then
    ''' loads it.
    ''' </summary>
    Private Sub RadioButton7_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.Click
        txtRemark.Text = ""
        ComboBox2.Enabled = True
        Button1.Enabled = True
        Button2.Enabled = True
        ComboBox1.Enabled = False
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False

        Call showOther()
    End Sub

    ''' <summary>
    ''' The chosen "other" phrase becomes the whole remark, with the caret at its end.
    ''' </summary>
    Private Sub ComboBox2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedValueChanged
        txtRemark.Text = ComboBox2.Text
        txtRemark.SelectionStart = txtRemark.TextLength
    End Sub
End Class
