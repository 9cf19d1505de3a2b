' Lets a user correct the received quantity and units of one stock lot of a drug item. On load the
' form sets up two list views, and a one-shot timer then fills both unit combo boxes and the item
' list. Picking an item in ListView1 stores its code in tmpDIDSTD and lists its receipt lots in
' ListView2. Picking a lot stores tmpROWID, copies the lot's amounts and unit codes into the edit
' boxes and sums what was already withdrawn. cmdSave_Click, enabled only after a lot is picked,
' writes the edits to d_drug_in and possibly d_drug_withdraw, then reloads the lots.
Imports MySql.Data.MySqlClient

Public Class frmAdjustAmount
    ''' <summary>
    ''' Code of the item picked in ListView1; it filters the lot query, the withdrawal lookup and
    ''' both updates on save.
    ''' </summary>
    Dim tmpDIDSTD As String = ""
    ''' <summary>
    ''' ROWID of the lot picked in ListView2; it is the key of the d_drug_in update in
    ''' cmdSave_Click.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Set when the withdrawal lookup returns more than one group for the lot; cmdSave_Click then
    ''' refuses to save. It is reset on each item pick.
    ''' </summary>
    Dim tmpNoUpdate As Boolean = False
    Private Sub frmAdjustAmount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label5.Text = ""
        Label6.Text = ""
        With ListView1
            ' Zero-width column that holds the item code out of sight, so ListView1Action can read
            ' it from SubItems(0).
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 380, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Columns 0, 11, 12 and 13 have zero width. They keep the row key, the raw expiry
            ' string and the raw unit codes, because the visible columns 2, 4 and 8 show formatted
            ' dates and unit names that cannot be written back.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 100, HorizontalAlignment.Left)
            .Columns.Add("วันที่หมดอายุ", 120, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 60, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("ราคาต่อหนวย", 80, HorizontalAlignment.Right)
            .Columns.Add("จำนวนต่อหน่วย", 100, HorizontalAlignment.Right) '6
            .Columns.Add("จำนวนทั้งหมด", 100, HorizontalAlignment.Right) '7
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 80, HorizontalAlignment.Right)
            .Columns.Add("ราคาขาย", 80, HorizontalAlignment.Right)
            .Columns.Add("DATE_EXPIRED", 0, HorizontalAlignment.Left)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Left)
            .Columns.Add("SUB_UNIT", 0, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' The unit combos and a second call to ShowData are deferred to the timer's first tick,
        ' after Load has returned.
        Timer1.Enabled = True
        ShowData()
    End Sub

    Private Sub ShowData()
        ' Lists each item code and name once, and only for codes that have a receipt row in
        ' d_drug_in and a price row with STATUS '1'. The GROUP BY removes duplicates from the
        ' join.
        Dim dT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME", " d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE B.STATUS = '1' GROUP BY DRUG_ID,DNAME ORDER BY DNAME")
        If (dT.Tables(0).Rows.Count > 0) Then
            DisplayData(dT)
            Label14.Text = "จำนวน " & dT.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim lvi As ListViewItem
        Dim dr As DataRow
        Dim vno As String = ""
        Dim itm As String() = Nothing
        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds off repainting while rows are added; EndUpdate repaints once at
            ' the end.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                vno = (i + 1).ToString
                lvi = ListView1.Items.Add(dr("DRUG_ID")) ' 0 DIDSTD
                If Not IsDBNull(dr("DNAME")) Then '1
                    lvi.SubItems.Add(dr("DNAME"))
                Else
                    lvi.SubItems.Add("")
                End If
                ' Shades rows 0, 2, 4 and so on to give banded rows.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The interval set here applies only to later ticks, and the timer is switched off at the
        ' end of this tick, so the body runs only once.
        Timer1.Interval = 100
        Dim dtUnit As DataSet

        ' Each row shows as "description = code" while SelectedValue is the bare code, so the unit
        ' text boxes and the combos can be kept in step by code.
        dtUnit = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If (dtUnit.Tables(0).Rows.Count > 0) Then
            With cboUNIT1
                .DataSource = dtUnit.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                ' Selecting index 0 here leaves a unit showing even before a lot has been picked.
                .SelectedIndex = 0
            End With
        End If
        '/ หน่วยนับตัวย่อย

        dtUnit = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If (dtUnit.Tables(0).Rows.Count > 0) Then
            With cboUNIT2
                .DataSource = dtUnit.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If


        Call ShowData()
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Runs on both Click and ItemSelectionChanged, so one pick may run it more than once. With
    ''' several rows selected, the last one wins.
    ''' </summary>
    Private Sub ListView1Action()
        ' Clears every edit field and resets tmpNoUpdate, so nothing from the previously picked
        ' item's lot carries over to the new item.
        txtLOT_NO.Text = ""
        txtAMOUNT.Text = ""
        txtAMOUNT_UNIT.Text = ""
        txtUNIT.Text = ""
        txtUNIT_PACK.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        tmpNoUpdate = False
        Dim intCol As Integer
        For i = 0 To ListView1.SelectedItems.Count - 1
            intCol = 0
            With ListView1.SelectedItems.Item(i)
                tmpDIDSTD = .SubItems(intCol).Text
                txtDNAME.Text = .SubItems(intCol + 1).Text
            End With
        Next
        ' Saving stays off until a lot is picked in ListView2, because tmpROWID and TextBox1 are
        ' only set there.
        cmdSave.Enabled = False
        ShowData2()
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    Private Sub ShowData2()
        ' Returns every receipt row for the item, joined to its receipt header by REGIS_NO, with
        ' the latest DATE_IN first.
        Dim dT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)  ", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' ORDER BY DATE_IN DESC")
        If (dT.Tables(0).Rows.Count > 0) Then
            DisplayData2(dT)
            Label3.Text = "จำนวน " & dT.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim lvi As ListViewItem
        Dim dr As DataRow
        Dim vno As String = ""
        Dim itm As String() = Nothing
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                vno = (i + 1).ToString
                lvi = ListView2.Items.Add(dr("ROWID")) ' 0 
                If Not IsDBNull(dr("LOT_NO")) Then '1
                    lvi.SubItems.Add(dr("LOT_NO"))
                Else
                    lvi.SubItems.Add("-")
                End If
                ' DATE_EXPIRED is read as a yyyyMMdd string. Its first four digits are raised by
                ' 543 before parsing with the current culture, so "20240315" becomes "25670315"
                ' and is shown in "d MMM yyyy" form.
                If dr("DATE_EXPIRED") <> "" Then '2 
                    lvi.SubItems.Add(Date.ParseExact((CStr(CDbl(dr("DATE_EXPIRED").ToString.Substring(0, 4)) + 543) & dr("DATE_EXPIRED").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If
                lvi.SubItems.Add(CInt(dr("AMOUNT")).ToString("#,##0")) '3
                If Not IsDBNull(dr("UNIT")) Then '4
                    ' Unit names come from one lookup call per cell, so a lot list of n rows makes
                    ' about 2n of these calls.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(CStr(dr("UNIT"))))
                Else
                    lvi.SubItems.Add("")
                End If
                lvi.SubItems.Add(CDbl(dr("COST")).ToString("#,##0.00")) '5
                lvi.SubItems.Add(CInt(dr("AMOUNT_UNIT")).ToString("#,##0")) '6
                ' Total in the smallest unit is AMOUNT times AMOUNT_UNIT; for example, 5 packs of
                ' 100 gives 500.
                lvi.SubItems.Add((CInt(dr("AMOUNT")) * CInt(dr("AMOUNT_UNIT"))).ToString("#,##0")) '7
                lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(CStr(dr("SUB_UNIT")))) '8
                lvi.SubItems.Add(CDbl(dr("UNIT_COST")).ToString("0.00")) '9
                lvi.SubItems.Add(CDbl(dr("UNIT_PRICE")).ToString("0.00")) '10
                lvi.SubItems.Add(dr("DATE_EXPIRED")) '11
                lvi.SubItems.Add(dr("UNIT")) '12
                lvi.SubItems.Add(dr("SUB_UNIT")) '13
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2Action()
        ' Fills the edit boxes from the picked lot. Unit codes come from hidden columns 12 and 13,
        ' and setting the combos' SelectedValue to those codes shows the matching unit.
        For i = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems.Item(i)
                tmpROWID = .SubItems(0).Text
                txtLOT_NO.Text = .SubItems(1).Text
                txtAMOUNT.Text = .SubItems(3).Text
                txtAMOUNT_UNIT.Text = .SubItems(6).Text

                txtUNIT.Text = .SubItems(12).Text
                txtUNIT_PACK.Text = .SubItems(13).Text

                cboUNIT1.SelectedValue = txtUNIT.Text
                cboUNIT2.SelectedValue = txtUNIT_PACK.Text

            End With
        Next
        ' For example, AMOUNT "10" and AMOUNT_UNIT "12" give a total of 120, followed by the name
        ' of the pack unit.
        Label5.Text = "จำนวนทั้งหมด " & (CInt(txtAMOUNT.Text) * CInt(txtAMOUNT_UNIT.Text)).ToString("#,##0") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(txtUNIT_PACK.Text)
        ' The GROUP BY includes WITHDRAW_NO, so there is one summed row per withdrawal number for
        ' this item and lot. Only the first row's sum is kept in TextBox1 as the amount already
        ' used.
        Dim dtP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(USED) AS S_USED", " d_drug_withdraw ", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND LOT_NO = '" & MySqlHelper.EscapeString(txtLOT_NO.Text) & "' GROUP BY DRUG_ID,LOT_NO,WITHDRAW_NO") ' หาจำนวนที่ใช้ไป
        If dtP.Tables(0).Rows.Count > 0 Then
            TextBox1.Text = CStr(dtP.Tables(0).Rows(0)("S_USED"))
            Label6.Text = "ใช้ไปแล้ว " & CInt(TextBox1.Text).ToString("#,##0") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(txtUNIT_PACK.Text)
        Else
            ' With no withdrawals the used amount is 0, so any total passes the check in
            ' cmdSave_Click.
            TextBox1.Text = "0"
        End If
        ' Two or more rows mean more than one withdrawal number has drawn on this lot; that blocks
        ' the save.
        If dtP.Tables(0).Rows.Count > 1 Then
            tmpNoUpdate = True
        End If
        cmdSave.Enabled = True
    End Sub
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ListView2Action()
    End Sub
    Private Sub txtAMOUNT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAMOUNT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CDbl accepts the typed number and the "#,##0" format rounds and groups it,
                    ' so "1234.6" becomes "1,235". On failure the text is selected and focus stays
                    ' in the box.
                    txtAMOUNT.Text = CDbl(txtAMOUNT.Text).ToString("#,##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAMOUNT.SelectAll()
                    Exit Sub
                End Try
                ' Enter moves focus along the chain: amount, unit, amount per unit, pack unit,
                ' then Save.
                txtUNIT.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtAMOUNT_Leave(sender As Object, e As EventArgs) Handles txtAMOUNT.Leave
        Try
            ' Same rounding as on Enter. This also runs when focus leaves through Enter, so the
            ' text is formatted twice with the same result.
            txtAMOUNT.Text = CDbl(txtAMOUNT.Text).ToString("#,##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAMOUNT.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtAMOUNT_UNIT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAMOUNT_UNIT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtAMOUNT_UNIT.Text = CDbl(txtAMOUNT_UNIT.Text).ToString("#,##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAMOUNT_UNIT.SelectAll()
                    Exit Sub
                End Try
                txtUNIT_PACK.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtAMOUNT_UNIT_Leave(sender As Object, e As EventArgs) Handles txtAMOUNT_UNIT.Leave
        Try
            txtAMOUNT_UNIT.Text = CDbl(txtAMOUNT_UNIT.Text).ToString("#,##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAMOUNT_UNIT.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Commas added by the Leave and KeyDown handlers are stripped here so CInt can read the
        ' number.
        Dim strAMOUNT As String = txtAMOUNT.Text.Replace(",", "")
        Dim strAMOUNT_PK As String

        ' Underscores are removed, so a box that holds only underscores is treated as empty. The
        ' same happens for the pack unit below.
        Dim strlast_unit As String = txtUNIT.Text.Replace("_", "") ' หน่วยเล็กสุด
        Dim strAMOUNT_UNIT As String = txtAMOUNT_UNIT.Text.Replace(",", "")
        strAMOUNT_PK = CStr(CInt(strAMOUNT) * CInt(strAMOUNT_UNIT)) ' จำนวนหน่วยเล็กสุด

        Dim strUNIT_PACK As String = txtUNIT_PACK.Text.Replace("_", "") ' หน่วยบรรจุ

        ' The new total in the smallest unit may not drop below what was already used. For
        ' example, 10 × 12 = 120 against 150 used is refused.
        If (CInt(strAMOUNT) * CInt(strAMOUNT_UNIT)) < CInt(TextBox1.Text) Then
            MessageBox.Show("ไม่สามารถแก้ไขได้เพราะจำนวนน้อยกว่าจำนวนที่ใช้ไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If tmpNoUpdate = True Then
            MessageBox.Show("ไม่สามารถแก้ไขได้เพราะมีการเบิกออกจากคลังนอกมากกว่า 1 ครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The timestamp comes from the database server, not the local clock.
        Dim strsysD As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Updates only the picked lot row, by ROWID, and stamps it with the server time and the
        ' current user.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "AMOUNT = '" & MySqlHelper.EscapeString(strAMOUNT) & "',UNIT = '" & MySqlHelper.EscapeString(strlast_unit) & "',AMOUNT_UNIT = '" & MySqlHelper.EscapeString(strAMOUNT_UNIT) & "',AMOUNT_ALL = '" & MySqlHelper.EscapeString(strAMOUNT_PK) & "',SUB_UNIT = '" & MySqlHelper.EscapeString(strUNIT_PACK) & "' ,D_UPDATE = '" & MySqlHelper.EscapeString(strsysD) & "',USER_REC = '" & MySqlHelper.EscapeString(CStr(vUSERID)) & "'", " ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")
        Dim dtP As DataSet
        ' Re-reads withdrawals for the same item and lot, grouped by withdrawal number; only the
        ' first group's WITHDRAW is compared.
        dtP = ClsBusiness.Lc_Business.SELECT_TABLE("WITHDRAW", " d_drug_withdraw ", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND LOT_NO = '" & MySqlHelper.EscapeString(txtLOT_NO.Text) & "' GROUP BY DRUG_ID,LOT_NO,WITHDRAW_NO") ' หาจำนวนที่ใช้ไป
        If dtP.Tables(0).Rows.Count > 0 Then
            ' If that withdrawal exceeds the new AMOUNT, every withdrawal row for this item and
            ' lot is set to the new amount, amount per unit and total.
            If CInt(dtP.Tables(0).Rows(0)("WITHDRAW")) > CInt(strAMOUNT) Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "WITHDRAW = '" & MySqlHelper.EscapeString(strAMOUNT) & "',AMOUNT_UNIT = '" & MySqlHelper.EscapeString(strAMOUNT_UNIT) & "',AMOUNT_ALL = '" & MySqlHelper.EscapeString(strAMOUNT_PK) & "'", " DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND  LOT_NO = '" & MySqlHelper.EscapeString(txtLOT_NO.Text) & "'")
            End If
        End If
        ' Reloads the lot list so it shows the saved values. The edit boxes keep the typed values
        ' until another lot is picked.
        ShowData2()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    Private Sub txtUNIT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUNIT.KeyDown
        Try

            If e.KeyCode = Keys.Return Then
                Try
                    ' CheckUNIT decides whether the typed code is accepted. If it is, the combo is
                    ' moved to that code; if not, the text is selected and focus stays.
                    If CheckUNIT(txtUNIT.Text) = True Then
                        cboUNIT1.SelectedValue = txtUNIT.Text
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                txtAMOUNT_UNIT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_Leave(sender As Object, e As EventArgs) Handles txtUNIT.Leave
        ' A blank box, or one holding only underscores, is left as it is without a check or a
        ' message.
        If txtUNIT.Text.Replace("_", "") <> "" Then
            If CheckUNIT(txtUNIT.Text) = True Then
                cboUNIT1.SelectedValue = txtUNIT.Text
            Else
                MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT.SelectAll()
            End If
        Else
        End If
    End Sub

    Private Sub cboUNIT1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboUNIT1.SelectionChangeCommitted
        ' Copies the picked unit code back into the text box, so the text box is what
        ' cmdSave_Click reads.
        txtUNIT.Text = CStr(cboUNIT1.SelectedValue)
        txtAMOUNT_UNIT.Select()
    End Sub

    Private Sub txtUNIT_PACK_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUNIT_PACK.KeyDown
        Try

            If e.KeyCode = Keys.Return Then
                Try
                    ' Same check as for txtUNIT, but for the pack unit, which is then saved as
                    ' SUB_UNIT.
                    If CheckUNIT(txtUNIT_PACK.Text) = True Then
                        cboUNIT2.SelectedValue = txtUNIT_PACK.Text
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT_PACK.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                ' Last step of the Enter chain: focus moves to Save.
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtUNIT_PACK_Leave(sender As Object, e As EventArgs) Handles txtUNIT_PACK.Leave
        ' Leaving an empty pack-unit box, or one holding only underscores, skips the check.
        If txtUNIT_PACK.Text.Replace("_", "") <> "" Then
            If CheckUNIT(txtUNIT_PACK.Text) = True Then
                cboUNIT2.SelectedValue = txtUNIT_PACK.Text
            Else
                MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT_PACK.SelectAll()
            End If
        Else
        End If
    End Sub

    Private Sub cboUNIT2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboUNIT2.SelectionChangeCommitted
        ' The code picked in the combo becomes the pack unit text that cmdSave_Click saves.
        txtUNIT_PACK.Text = CStr(cboUNIT2.SelectedValue)
        cmdSave.Focus()
    End Sub

End Class
