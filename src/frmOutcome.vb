''' <summary>
''' Records outgoing payments, each paid either from cash or from a bank account, and lists the
''' payments for one chosen day. Load fills the bank and provider combo boxes and the default
''' document number. ShowData then queries acc_outcome for DateTimePicker1's date, and DisplayData
''' fills ListView1 from the result. Clicking a grid row stores its ROWID and type in form fields,
''' which cmdSave and cmdDel use to update or soft-delete the outcome row and its linked acc_cash or
''' acc_bank_data row, matched by REF_ID. cmdAdd inserts the outcome row, reads back the newest
''' ROWID and inserts the linked ledger row, and every change ends with ClearData and then ShowData.
''' Displayed years are 543 higher than the years stored in the yyyyMMdd database form.
''' </summary>
Public Class frmOutcome
    ''' <summary>
    ''' OUTCOME_TYPE of the row last clicked in ListView1. cmdAdd writes "01" when RadioButton1 is
    ''' checked and "02" otherwise. This value decides which linked table cmdSave updates and
    ''' whether Delete is enabled.
    ''' </summary>
    Dim tmpType As String = ""
    ''' <summary>
    ''' ROWID of the row last clicked in ListView1. It is the WHERE key for the outcome row in
    ''' cmdSave and cmdDel, and it matches REF_ID on the linked rows. ClearData does not reset it.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' BOOK_NO read once from acc_config at load. ClearData puts it back into txtPaper after every
    ''' add, save or delete.
    ''' </summary>
    Dim tmpPaper As String = ""
    Private Sub frmOutcome_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The form starts in add mode. Save and Delete wait for a grid row click, and the bank
        ' combo waits for RadioButton2.
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        cboItem.Enabled = False

        Dim ds As DataSet
        Dim dsP As DataSet
        Dim dsC As DataSet

        With ListView1
            ' ROWID, TYPE and DATE_SERV have zero width, so they are hidden, but ListView1_Click
            ' reads them by subitem index 0, 1 and 7. DisplayData must add subitems in exactly
            ' this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปี", 120, HorizontalAlignment.Center)
            .Columns.Add("จ่ายจาก", 200, HorizontalAlignment.Left)
            .Columns.Add("เอกสาร", 150, HorizontalAlignment.Left)
            .Columns.Add("รายการ", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนเงิน", 100, HorizontalAlignment.Right)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
        End With


        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The first 14 characters of the server time are parsed as yyyyMMddHHmmss and shown
        ' without a year shift. For example "25670315103000" becomes "15/03/2567", which matches
        ' the displayed-year form.
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ' Lists bank accounts whose STATUS_AF is not '8', the soft-delete marker that cmdDel
        ' writes. Each entry shows "BANK (BANK_NO)" and its value is the ROWID that cmdAdd stores
        ' as BANK_ID. If no rows come back, the combo stays unbound.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(BANK,' (',BANK_NO,')') AS BANK,ROWID", "acc_bank ", " WHERE STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboItem
                .DataSource = ds.Tables(0)
                .DisplayMember = "BANK"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If

        ' Only providers with STATUS '1' are listed. The LEFT JOIN with IFNULL keeps providers
        ' that have no matching prename, and their display text then starts straight with NAME.
        dsP = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsP.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsP.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' Preselects the global provider id in both the code box and the combo.
        If vPROVIDER_ID <> "" Then
            txtProvider.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If


        ' Only BOOK_NO from config row 1 is used, as the default document number.
        dsC = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(CASH_BOOK,'') AS CASH_BOOK,IFNULL(BOOK_NO,'') AS BOOK_NO", "acc_config ", " WHERE ROWID = '1' ")
        If dsC.Tables(0).Rows.Count > 0 Then
            tmpPaper = dsC.Tables(0).Rows(0).Item("BOOK_NO")
            txtPaper.Text = tmpPaper
        End If

        ' ShowData reads DateTimePicker1, not txtDATE_SERV.
        ShowData()

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the text can sit inside a '...' MySQL literal. For
    ''' example O'Neil\A becomes O''Neil\\A. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ShowData()
        Dim ds As DataSet
        Dim s As String = ""
        Dim YY As String
        ' Takes the picker's year minus 543, then its MMdd. A picker date of 15 Mar 2567 gives YY
        ' "2024" and s "20240315". The string subtraction depends on late binding.
        YY = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543)
        s = YY & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Rows marked STATUS_AF '8' are hidden. ROWID order lists entries in the order they were
        ' inserted.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("acc_outcome", " WHERE DATE_SERV = '" & s & "' AND STATUS_AF <> '8' ORDER BY ROWID ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' DisplayData is not called on an empty result, so the grid is cleared here instead.
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Adds one ListView row per record, with subitems in the column order set up in Load. Any
    ''' exception shows a message and stops the fill part-way.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim i As Integer
        Dim flds() As String = Nothing
        Dim dt As New DataTable
        dt.Clear()

        Dim COL1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim COL2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim COL3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim COL4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim COL5 As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim COL6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim COL7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim COL8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim COL9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim COL10 As New DataColumn("FIELD10", Type.GetType("System.String"))

        dt.Columns.Add(COL1)
        dt.Columns.Add(COL2)
        dt.Columns.Add(COL3)
        dt.Columns.Add(COL4)
        dt.Columns.Add(COL5)
        dt.Columns.Add(COL6)
        dt.Columns.Add(COL7)
        dt.Columns.Add(COL8)
        dt.Columns.Add(COL9)
        dt.Columns.Add(COL10)

        Dim lvItem As ListViewItem

        Dim STR1 As String = ""
        Dim STR2 As String = ""
        Dim STR3 As String = ""
        Dim STR4 As String = ""
        Dim STR5 As String = ""

        Try
            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)

                    lvItem = ListView1.Items.Add(.Item("ROWID"))
                    lvItem.SubItems.Add(.Item("OUTCOME_TYPE"))

                    ' Stored DATE_SERV "20240315" has 543 added to its year, giving "25670315",
                    ' which is rendered "15/03/2567" for CheckDate. If the date fails the check,
                    ' the date cell is left blank. A DATE_SERV shorter than 8 characters throws,
                    ' and the catch then stops the remaining rows.
                    If ModEnCrypt.CheckDate(Date.ParseExact(CDbl(ds.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                        lvItem.SubItems.Add("")
                        STR1 = ""
                    Else
                        ' Shows the date as day, abbreviated month name of the current culture,
                        ' and the shifted year.
                        lvItem.SubItems.Add(Date.ParseExact(CDbl(ds.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        STR1 = Date.ParseExact(CDbl(ds.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    End If

                    ' Type "01" is labelled as cash. Any other type looks up the bank name from
                    ' BANK_ID, which costs one query per row.
                    If .Item("OUTCOME_TYPE") = "01" Then
                        lvItem.SubItems.Add("เงินสด")
                    Else
                        lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_BANK(.Item("BANK_ID")))
                    End If

                    ' NULL PAPER or SUB_ITEM still adds an empty subitem, so later columns keep
                    ' their index positions.
                    If Not IsDBNull(.Item("PAPER")) Then
                        lvItem.SubItems.Add(.Item("PAPER"))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("SUB_ITEM")) Then
                        lvItem.SubItems.Add(.Item("SUB_ITEM"))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    ' A blank AMOUNT gives a blank cell. Otherwise the cell gets two decimals with
                    ' grouping, so 1500 becomes "1,500.00". ListView1_Click copies this text back
                    ' into txtAmount.
                    If .Item("AMOUNT") <> "" Then
                        lvItem.SubItems.Add(CDbl(.Item("AMOUNT")).ToString("#,##0.00"))
                        STR2 = CDbl(.Item("AMOUNT")).ToString("#,##0.00")
                    Else
                        lvItem.SubItems.Add("")
                        STR2 = ""
                    End If
                    ' The raw stored date goes into hidden column 7, and ListView1_Click rebuilds
                    ' the display date from it.
                    lvItem.SubItems.Add(.Item("DATE_SERV"))


                    ' Rows with an even index (0, 2, 4, …) get the tinted background.
                    If lvItem.Index Mod 2 = 0 Then
                        lvItem.BackColor = Color.MintCream
                    End If

                End With

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Key code 13 is Enter. A mask holding only "/" and "_" skips validation and still reloads the
    ''' grid. A date that fails either check is cleared and focus stays in the box.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If

                    Dim DateSave As Date
                    ' The implicit String-to-Date conversion follows the current culture. For
                    ' example "15/03/2567" minus 543 years gives DATE2 "20240315", the stored form
                    ' that CheckDateToday receives.
                    DateSave = txtDATE_SERV.Text
                    Dim DATE2 As String
                    DATE2 = DateSave.AddYears(-543).ToString("yyyyMMdd")

                    If ModEnCrypt.CheckDateToday(DATE2) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                End If

                RadioButton1.Focus()
                ' The reload uses the picker's date, not the text typed here.
                ShowData()

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same checks as the Enter handler when focus leaves. On failure it also tints the
    ''' box LightPink.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                txtDATE_SERV.Select()
                Exit Sub
            End If

            Dim DateSave As Date
            DateSave = txtDATE_SERV.Text
            Dim DATE2 As String
            DATE2 = DateSave.AddYears(-543).ToString("yyyyMMdd")

            If ModEnCrypt.CheckDateToday(DATE2) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                txtDATE_SERV.Select()
                Exit Sub
            End If
        End If

        ' This line is reached when the box is blank or the date passed both checks.
        ShowData()

    End Sub

    ''' <summary>
    ''' Only makes the picker visible. Picking a value flows back through its ValueChanged handler.
    ''' </summary>
    Private Sub cldBirth_Click(sender As System.Object, e As System.EventArgs) Handles cldBirth.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker1.LostFocus
        ' Copies the picker value into the text box as dd/MM/yyyy and moves focus on, without
        ' reloading the grid.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        RadioButton1.Focus()
    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = 13 Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                ShowData()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Every picker change rewrites the text box and reloads the grid, so the picker is what sets
    ''' the listed day.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub

    ''' <summary>
    ''' Cash mode. cboItem is only read by cmdAdd when RadioButton2 is checked.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        cboItem.Enabled = False
    End Sub

    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        cboItem.Enabled = True
    End Sub

    Private Sub ComboBox1_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
        ShowItem()
    End Sub

    ''' <summary>
    ''' Loads the saved item texts for the category chosen in ComboBox1. The category key is
    ''' ComboBox1's SelectedIndex, not its text, so reordering ComboBox1's list would change which
    ''' items match. With no matches, ComboBox2 keeps its previous list.
    ''' </summary>
    Private Sub ShowItem()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DATA_TEXT", " acc_outcome_item ", " WHERE ITEM = '" & ComboBox1.SelectedIndex & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            With ComboBox2
                .DataSource = ds.Tables(0)
                .DisplayMember = "DATA_TEXT"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cmdAdd2_Click(sender As Object, e As System.EventArgs) Handles cmdAdd2.Click
        ' Stores the typed ComboBox2 text under the current category index and reloads the list.
        ' Unlike the lookup in cmdAdd, this step does not check for an existing entry with the
        ' same text.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_outcome_item (ITEM,DATA_TEXT)", "'" & ComboBox1.SelectedIndex & "','" & SqlText(ComboBox2.Text) & "'")
        ShowItem()
    End Sub

    Private Sub ComboBox2_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles ComboBox2.SelectionChangeCommitted
        ' The chosen item text becomes the remark that cmdAdd saves as REMARK.
        txtRemark.Text = ComboBox2.Text
        txtPaper.Select()
    End Sub

    ''' <summary>
    ''' Enter moves along the entry chain: paper, amount, provider, then Add or Save.
    ''' </summary>
    Private Sub txtPaper_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPaper.KeyDown
        Try
            If e.KeyCode = 13 Then
                txtAmount.Select()
                txtAmount.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPaper_Leave(sender As Object, e As System.EventArgs) Handles txtPaper.Leave
        ' Leaving txtPaper by any means, mouse included, sends focus to txtAmount.
        txtAmount.Select()
        txtAmount.SelectAll()
    End Sub

    Private Sub txtAmount_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAmount.KeyDown
        Try
            If e.KeyCode = 13 Then

                Try
                    ' Reformats the amount, so "1500" becomes "1,500.00". CDbl accepts the grouped
                    ' text again on later edits. Non-numeric text shows an error and keeps focus
                    ' here.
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

    Private Sub txtAmount_Leave(sender As Object, e As System.EventArgs) Handles txtAmount.Leave

        Try
            ' Same reformat when focus leaves. On bad input the message shows but focus still
            ' moves away.
            txtAmount.Text = CDbl(txtAmount.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAmount.SelectAll()
            Exit Sub
        End Try

    End Sub

    Private Sub txtProvider_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtProvider.KeyDown
        Try
            If e.KeyCode = 13 Then
                ' Selects the provider whose code was typed. Programmatic selection does not raise
                ' SelectionChangeCommitted, so focus does not jump here.
                cboPROVIDER.SelectedValue = txtProvider.Text
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the chosen code back into the text box, then focuses Add in add mode or Save when
        ' a row is loaded.
        txtProvider.Text = cboPROVIDER.SelectedValue
        If cmdAdd.Enabled = True Then
            cmdAdd.Focus()
        Else
            cmdSave.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Soft-deletes the clicked payment. It sets STATUS_AF '8' on the acc_outcome row and on
    ''' acc_bank_data rows whose REF_ID equals tmpROWID, and acc_cash rows are not touched.
    ''' ListView1_Click enables this button only for types other than "01".
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        Dim STR1 As String = tmpROWID
        Dim DateT As String = ""
        Dim DateC As String = ""
        Dim ds As DataSet

        If Trim(txtDATE_SERV.Text.Replace("_", "")).Replace("/", "") = "" Then
            DateT = ""
        Else
            Dim vDate As Date = txtDATE_SERV.Text
            DateC = vDate.ToString("yyyyMMdd")
            ' Converts the typed display date to stored form. For example "15/03/2567" gives
            ' "25670315", which becomes "20240315".
            DateC = (DateC.ToString.Substring(0, 4) - 543) & DateC.ToString.Substring(4, 4)
            DateT = DateC
        End If

        ' Deletion is refused if any active cash entry exists on that date. A blank date searches
        ' for DATE_SERV ''.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_cash ", " WHERE DATE_SERV = '" & DateT & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถลบข้อมูลได้ ต้องไปลบการบันทึกข้อมูลเงินสดก่อน!!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Two confirmations are required. Answering No to the first or second leaves everything
        ' unchanged.
        If MessageBox.Show("ยืนยันการยกเลิกข้อมูล หากยืนยันกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            If MessageBox.Show("ยืนยันการยกเลิกข้อมูลอีกครั้ง หากยืนยันกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                Exit Sub
            End If

            Try
                Dim STR_DATE As String
                ' The server time with 543 subtracted from its year becomes the audit stamp. For
                ' example "25670315103000" gives "20240315103000".
                STR_DATE = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_outcome", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & STR_DATE & "'", " ROWID = '" & tmpROWID & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_bank_data", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & STR_DATE & "'", " REF_ID = '" & tmpROWID & "'")
            Catch ex As Exception

            End Try

        Else
            Exit Sub
        End If

        ' Runs even if the updates threw, because the catch is empty.
        ClearData()
        ShowData()
    End Sub

    ''' <summary>
    ''' Adds a payment. The stored DATE_SERV comes from DateTimePicker1 (DATE1), while the
    ''' back-dating check below uses txtDATE_SERV. Checks run in order: date, document, amount above
    ''' 0, provider, item.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Dim DATE1 As String = ""
        Dim DATE2 As String = ""
        Dim YY As String
        YY = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543)
        DATE1 = YY & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtPaper.Text = "" Then
            MessageBox.Show("กรุณากำหนดที่เอกสารก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPaper.Select()
            Exit Sub
        End If

        If CDbl(txtAmount.Text) <= 0 Then
            MessageBox.Show("กรุณากำหนดจำนวนเงินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAmount.Select()
            Exit Sub
        End If

        If txtProvider.Text.Trim = "" Then
            MessageBox.Show("กรุณากำหนดผู้บันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtProvider.Select()
            Exit Sub
        End If
        If ComboBox2.Text.Trim = "" Then
            MessageBox.Show("กรุณากำหนดรายการเบิกจ่ายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ComboBox2.Select()
            Exit Sub
        End If

        Dim ds, DS2 As DataSet
        Dim DataID As String
        Dim DATE_NOW As String
        Dim PAPER As String
        Dim PAPER2 As String
        Dim REMARK As String

        DATE_NOW = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        PAPER = txtPaper.Text
        REMARK = txtRemark.Text

        ' Cash branch. The newest active acc_cash row supplies the running balance TOTAL and the
        ' last cash date.
        If RadioButton1.Checked = True Then ''เงินสด
            Dim BAHT1 As Double = 0


            ds = ClsBusiness.Lc_Business.SELECT_TABLE("TOTAL,DATE_SERV", " acc_cash ", " WHERE STATUS_AF <> '8' ORDER BY ROWID DESC LIMIT 1 ")
            If ds.Tables(0).Rows.Count > 0 Then
                BAHT1 = ds.Tables(0).Rows(0).Item("TOTAL")

                DATE2 = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                DATE2 = (DATE2.ToString.Substring(0, 4) - 543) & DATE2.ToString.Substring(4, 4)
                ' Fixed-width yyyyMMdd strings compare correctly as text, so "20240314" <
                ' "20240315" rejects a date earlier than the last cash entry.
                If DATE2 < ds.Tables(0).Rows(0).Item("DATE_SERV") Then
                    MessageBox.Show("ไม่สามารถบันทึกย้อนหลังได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                If CDbl(txtAmount.Text) > BAHT1 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้ จำนวนเงินไม่พอ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' New balance is old TOTAL minus amount, so 5000.00 minus 1200.00 gives 3800.00.
                ' With no cash rows yet, the checks are skipped and BAHT1 stays 0.
                BAHT1 = ds.Tables(0).Rows(0).Item("TOTAL") - CDbl(txtAmount.Text)

            End If

            ' Inserts the outcome row with type '01', ITEM as the category index and SUB_ITEM as
            ' the item text. The amount is formatted without grouping, so 1200 becomes "1200.00",
            ' and status is '1'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_outcome (DATE_SERV,HOSPCODE,OUTCOME_TYPE,ITEM,SUB_ITEM,PAPER,AMOUNT,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,REMARK)", "'" & DATE1 & "','" & vHcode & "','01','" & ComboBox1.SelectedIndex & "','" & SqlText(ComboBox2.Text) & "','" & SqlText(txtPaper.Text) & "','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & DATE_NOW & "','1','" & SqlText(REMARK) & "'")


            ' Treats the highest active ROWID as the row just inserted. That id becomes REF_ID,
            ' which links the ledger row for cmdSave and cmdDel.
            DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " acc_outcome ", " WHERE STATUS_AF <> '8' ORDER BY ROWID DESC LIMIT 1 ")

            DataID = ""
            DataID = DS2.Tables(0).Rows(0).Item("ROWID")

            ' Cash ledger row with CASH_TYPE '02': MONEY_OUT holds the amount, MONEY_IN and
            ' MONEY_BANK are empty, and TOTAL holds the new balance. cmdSave finds it by REF_ID
            ' plus CASH_TYPE '02'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash (DATE_SERV,CASH_TYPE,ITEM,PAPER,MONEY_IN,MONEY_OUT,MONEY_BANK,TOTAL,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,REF_ID)", "'" & DATE1 & "','02','" & SqlText(ComboBox2.Text) & "','" & SqlText(PAPER) & "','','" & CDbl(txtAmount.Text).ToString("0.00") & "','','" & BAHT1.ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & DATE_NOW & "','1','" & DataID & "'")

        Else
            ' Bank branch. Type '02' with BANK_ID from cboItem, and no balance check.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_outcome (DATE_SERV,HOSPCODE,OUTCOME_TYPE,ITEM,SUB_ITEM,BANK_ID,PAPER,AMOUNT,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,REMARK)", "'" & DATE1 & "','" & vHcode & "','02','" & ComboBox1.SelectedIndex & "','" & SqlText(ComboBox2.Text) & "','" & cboItem.SelectedValue & "','" & SqlText(txtPaper.Text) & "','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & DATE_NOW & "','1','" & SqlText(REMARK) & "'")

            DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " acc_outcome ", " WHERE STATUS_AF <> '8' ORDER BY ROWID DESC LIMIT 1 ")

            DataID = ""
            DataID = DS2.Tables(0).Rows(0).Item("ROWID")

            ' Bank movement row with MTYPE '2' and SUB_TYPE as the category index. cmdSave matches
            ' it by REF_ID plus MTYPE '2', and cmdDel by REF_ID only.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_bank_data (DATE_SERV,MTYPE,SUB_TYPE,BANK_ID,PAPER,AMOUNT,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,REF_ID,REMARK)", "'" & DATE1 & "','2','" & ComboBox1.SelectedIndex & "','" & cboItem.SelectedValue & "','" & SqlText(txtPaper.Text) & "','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & vUSERID & "','" & DATE_NOW & "','1','" & DataID & "','" & SqlText(REMARK) & "'")

        End If


        ' Saves the item text for reuse if no stored item has the same text under any category.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " acc_outcome_item ", " WHERE DATA_TEXT = '" & SqlText(ComboBox2.Text) & "'")
        If ds.Tables(0).Rows.Count = 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_outcome_item (ITEM,DATA_TEXT)", "'" & ComboBox1.SelectedIndex & "','" & SqlText(ComboBox2.Text) & "'")
        End If

        ClearData()
        ShowData()
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the form. If several rows are selected, the last one wins.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        For i = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                tmpROWID = .SubItems(0).Text
                tmpType = .SubItems(1).Text
                txtAmount.Text = .SubItems(6).Text
                txtPaper.Text = .SubItems(4).Text
                ' Rebuilds the display date from hidden column 7. For example "20240315" becomes
                ' "15/03/2567".
                txtDATE_SERV.Text = Date.ParseExact(CDbl(.SubItems(7).Text.ToString.Substring(0, 4)) + 543 & .SubItems(7).Text.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            End With
        Next

        ' Both types enable Save, but only non-cash rows enable Delete.
        If tmpType = "01" Then
            cmdSave.Enabled = True
            cmdDel.Enabled = False
        Else
            cmdSave.Enabled = True
            cmdDel.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Writes only PAPER and the audit fields, so date and amount edits in the form are not saved.
    ''' The linked row is chosen by tmpType, and any other type updates just acc_outcome.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click

        Dim DATE_NOW As String

        DATE_NOW = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_outcome", "PAPER = '" & SqlText(txtPaper.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & DATE_NOW & "'", " ROWID = '" & tmpROWID & "'")

        If tmpType = "01" Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_cash", "PAPER = '" & SqlText(txtPaper.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & DATE_NOW & "'", " REF_ID = '" & tmpROWID & "' AND CASH_TYPE = '02'")
        ElseIf tmpType = "02" Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_bank_data", "PAPER = '" & SqlText(txtPaper.Text) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & DATE_NOW & "'", " REF_ID = '" & tmpROWID & "' AND MTYPE = '2'")
        End If

        ClearData()
        ShowData()

    End Sub

    ''' <summary>
    ''' Returns the form to add mode. txtDATE_SERV is emptied, so cmdAdd will ask for a date again.
    ''' tmpROWID and tmpType keep their last values.
    ''' </summary>
    Private Sub ClearData()
        cmdSave.Enabled = False
        cmdDel.Enabled = False

        RadioButton1.Checked = True
        txtDATE_SERV.Text = ""
        txtPaper.Text = tmpPaper
        txtAmount.Text = "0.00"
        cboItem.Enabled = False
    End Sub

    Private Sub cmdDel2_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel2.Click
        Try
            ' Permanently removes the selected stored item by its ROWID. ComboBox2 is not reloaded
            ' here, so it keeps showing the item until ShowItem runs again.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("acc_outcome_item", " WHERE ROWID = '" & ComboBox2.SelectedValue & "'")
        Catch ex As Exception

        End Try

    End Sub

End Class
