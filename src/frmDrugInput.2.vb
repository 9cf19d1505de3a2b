' Drives keyboard entry for one drug-receipt form: each Enter key validates and reformats the
' current field and moves focus to the next, while matching Leave handlers repeat the same checks
' when the user tabs or clicks away. Two chains run through it: receipt date, type code, source
' and remark, and a drug line of name lookup, lot, expiry, amounts, units, cost and price. Typing
' in the drug name queries active rows of l_drugprice by name prefix and fills ListView8, whose
' selection copies name, id, cost and price into the form. Dates are checked through ModEnCrypt,
' unit codes through ModEnCrypt.CheckUNIT and mirrored into combo boxes, and numeric fields are
' rewritten with thousands separators before later CDbl and CInt calls read them back. Accepted
' dates turn light yellow; rejected ones are cleared and shaded pink.
Imports System.Drawing.Drawing2D
Imports FenvaTro.ModEnCrypt
Imports ZipForge

Partial Public Class frmDrugInput
    Inherits System.Windows.Forms.Form

    Private Sub txtDATE_IN_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_IN.Leave
        ' Slashes and underscores are stripped so an untouched masked date counts as empty and
        ' leaving it raises no error.
        If txtDATE_IN.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATE_IN.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_IN.Clear()
                txtDATE_IN.BackColor = Color.LightPink
                Exit Sub
            Else
                ' The entered year is moved back by 543 before formatting as yyyyMMdd, so for
                ' example 15/03/2566 is passed to CheckDateToday as 20230315; on False the field
                ' is cleared and shaded pink.
                Dim mStart As Date = CDate(txtDATE_IN.Text)
                Dim mNhso As Date = mStart.AddYears(-543)
                If ModEnCrypt.CheckDateToday(mNhso.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_IN.Clear()
                    txtDATE_IN.BackColor = Color.LightPink
                    Exit Sub
                Else
                    ' RGB 255,255,128 is the light yellow used for each accepted date in this
                    ' form, replacing any pink left by an earlier rejection.
                    txtDATE_IN.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                End If
            End If
        End If
    End Sub

    Private Sub cmdDATE_IN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only reveals DateTimePicker3; the picker's own handlers copy its value back into
        ' txtDATE_IN.
        DateTimePicker3.Visible = True
    End Sub

    Private Sub DateTimePicker3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Writes the same dd/MM/yyyy text as ValueChanged, so Enter re-applies the picked
                ' value without moving focus.
                txtDATE_IN.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.LostFocus
        ' Leaving the picker always overwrites txtDATE_IN with its value, even one the user never
        ' changed, and then continues to the type field.
        txtDATE_IN.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        txtTYPE_IN.Select()
    End Sub

    Private Sub DateTimePicker3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_IN.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtTYPE_IN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPE_IN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Only the codes 1 to 3 are accepted and each maps to the combo index one lower,
                ' so 2 selects index 1; anything else keeps focus in this box.
                If txtTYPE_IN.Text = "1" Or txtTYPE_IN.Text = "2" Or txtTYPE_IN.Text = "3" Then
                    cboTYPE_IN.SelectedIndex = CInt(txtTYPE_IN.Text) - 1
                    txtFROM.Select()
                Else
                    MessageBox.Show("กำหนดประเภทการลงรับไม่ถูกต้อง", vProgram, MessageBoxButtons.OK)
                    txtTYPE_IN.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtTYPE_IN_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPE_IN.Leave
        ' An empty field is skipped; unlike the Enter path, an invalid code only warns and lets
        ' focus leave.
        If txtTYPE_IN.Text.Replace("_", "") <> "" Then
            If txtTYPE_IN.Text = "1" Or txtTYPE_IN.Text = "2" Or txtTYPE_IN.Text = "3" Then
                cboTYPE_IN.SelectedIndex = CInt(txtTYPE_IN.Text) - 1
            Else
                MessageBox.Show("กำหนดประเภทการลงรับไม่ถูกต้อง", vProgram, MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub txtFROm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFROM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Header chain on Enter: source, then remark, then the add button.
                txtREMARK.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtREMARK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREMARK.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Focus lands on the add button so a further Enter presses it.
                cmdAdd.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Try
            ' Down arrow hands focus to the result list and selects its first row, which raises
            ' ItemSelectionChanged and fills the drug fields; on an empty list Items(0) throws and
            ' the Catch swallows it.
            If e.KeyCode = Keys.Down Then
                ListView8.Focus()
                ListView8.Items(0).Selected = True
            ElseIf txtDNAME.Text.Length >= 0 Then
                ListView8.Visible = True
                Dim ds As New DataSet
                ' Prefix search on rows with STATUS '1', ordered by name; backslashes and single
                ' quotes are doubled before the text sits inside the quoted LIKE pattern, and
                ' IFNULL turns missing price and cost into 0.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,IFNULL(DRUGPRICE,0) AS DRUGPRICE,IFNULL(DRUGCOST,0) AS DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DNAME LIKE '" & txtDNAME.Text.Replace("\", "\\").Replace("'", "''") & "%' AND STATUS = '1' ORDER BY DNAME")
                ' No match clears the previous results instead of leaving stale rows visible.
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataRx(ds)
                Else
                    ListView8.Items.Clear()
                End If
            Else

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ListView8 with four columns per row, name, DIDSTD, cost and price, which
    ''' Listview8Action reads back by these same sub-item positions.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim row As DataRow
        Dim rowItem As ListViewItem
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView8.Items.Clear()
            ' BeginUpdate and EndUpdate suspend repainting while the rows are added.
            ListView8.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' A null name or id shows as a dash so every row keeps the same column positions.
                If Not IsDBNull(row("DNAME")) Then
                    rowItem = ListView8.Items.Add(row("DNAME"))
                Else
                    rowItem = ListView8.Items.Add("-")
                End If
                If Not IsDBNull(row("DIDSTD")) Then
                    rowItem.SubItems.Add(row("DIDSTD"))
                Else
                    rowItem.SubItems.Add("-")
                End If
                ' The query's IFNULL means cost and price arrive non-null; they are shown with two
                ' decimals, so 12.5 becomes 12.50.
                If row("DRUGCOST") <> "" Then
                    rowItem.SubItems.Add(CDbl(row("DRUGCOST")).ToString("0.00"))
                Else
                    rowItem.SubItems.Add("0.00")
                End If
                If row("DRUGPRICE") <> "" Then
                    rowItem.SubItems.Add(CDbl(row("DRUGPRICE")).ToString("0.00"))
                Else
                    rowItem.SubItems.Add("0.00")
                End If
                ' Even indexes 0, 2, 4 and so on get an ivory background, striping the list.
                If rowItem.Index Mod 2 = 0 Then
                    rowItem.BackColor = Color.Ivory
                End If
            Next
            ListView8.EndUpdate()
        Catch ex As Exception
            ' Any failure is reported under the caption Error002 and the method returns early.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Listview8Action()
        ' Runs once per selected item, so with several selected the last one's values remain in
        ' the fields.
        For i As Integer = 0 To ListView8.SelectedItems.Count - 1
            Dim lvwItem As ListViewItem = ListView8.SelectedItems(i)
            txtDNAME.Text = lvwItem.SubItems(0).Text
            ' DIDSTD goes into lblDRUG_ID, and the row's cost and price prefill the unit cost and
            ' unit price fields.
            lblDRUG_ID.Text = lvwItem.SubItems(1).Text
            txtUNIT_COST.Text = lvwItem.SubItems(2).Text
            txtUNIT_PRICE.Text = lvwItem.SubItems(3).Text
        Next
    End Sub

    Private Sub Listview8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView8.Click
        Listview8Action()
        ListView8.Visible = False
    End Sub

    Private Sub Listview8_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        ' Fires on every selection change, including arrow moves, so the fields follow the
        ' highlighted row while the list stays open; Click and Enter also hide the list.
        Listview8Action()
    End Sub

    Private Sub Listview8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview8Action()
                ListView8.Visible = False
                ' After a pick by Enter, the lot number is next in the drug-line chain.
                txtLOT_NO.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtLOT_NO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLOT_NO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_EXPIRED.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDATE_EXPIRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_EXPIRED.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A non-empty date that fails CheckDate is cleared and refocused; an empty one
                ' skips this check, and CDate on the blank mask then throws into the outer Catch,
                ' so Enter does nothing.
                If txtDATE_EXPIRED.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If ModEnCrypt.CheckDate(txtDATE_EXPIRED.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_EXPIRED.Clear()
                        txtDATE_EXPIRED.BackColor = Color.LightPink
                        txtDATE_EXPIRED.Select()
                        Exit Sub
                    End If
                End If
                Dim mStart As Date = CDate(txtDATE_EXPIRED.Text)
                Dim mNhso As Date = mStart.AddYears(-543)
                ' Same 543-year shift as the receipt date, but checked with CheckDateExpire; on
                ' False the field is cleared, shaded pink and refocused.
                If ModEnCrypt.CheckDateExpire(mNhso.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("ยาหมดอายุแล้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_EXPIRED.Clear()
                    txtDATE_EXPIRED.BackColor = Color.LightPink
                    txtDATE_EXPIRED.Select()
                    Exit Sub
                Else
                    txtDATE_EXPIRED.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                End If
                ' lblRegNO holding 1 skips straight to txtAMOUNT_UNIT; any other value sends focus
                ' to txtAMOUNT first.
                If lblRegNO.Text = "1" Then
                    txtAMOUNT_UNIT.Select()
                Else
                    txtAMOUNT.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDATE_EXPIRED_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_EXPIRED.Leave
        ' Repeats the Enter checks when focus leaves, but an empty field is simply skipped here.
        If txtDATE_EXPIRED.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATE_EXPIRED.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_EXPIRED.Clear()
                txtDATE_EXPIRED.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim mStart As Date = CDate(txtDATE_EXPIRED.Text)
                Dim mNhso As Date = mStart.AddYears(-543)
                If ModEnCrypt.CheckDateExpire(mNhso.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("ยาหมดอายุแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_EXPIRED.Clear()
                    txtDATE_EXPIRED.BackColor = Color.LightPink
                    txtDATE_EXPIRED.Select()
                    Exit Sub
                Else
                    txtDATE_EXPIRED.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                End If
            End If
        End If
    End Sub

    Private Sub cmdDATE_EXPIRED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only reveals DateTimePicker1; its handlers below write the value into txtDATE_EXPIRED.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_EXPIRED.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_EXPIRED.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ' Leaving the expiry picker always continues to txtAMOUNT, whatever lblRegNO holds.
        txtAMOUNT.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_EXPIRED.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtAMOUNT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMOUNT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Rounds to a whole number with grouping, so 1234.6 becomes 1,235; text CDbl
                    ' cannot read keeps focus with the text selected.
                    txtAMOUNT.Text = CDbl(txtAMOUNT.Text).ToString("#,##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAMOUNT.SelectAll()
                    Exit Sub
                End Try
                txtUNIT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtAMOUNT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMOUNT.Leave
        ' Empty text is left alone; otherwise the same whole-number format as the Enter path is
        ' applied.
        If txtAMOUNT.Text <> "" Then
            Try
                txtAMOUNT.Text = CDbl(txtAMOUNT.Text).ToString("#,##0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtAMOUNT.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub txtUNIT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A code CheckUNIT accepts selects the matching value in cboUNIT1; an
                    ' exception inside is swallowed and focus still moves on to the cost field.
                    If ModEnCrypt.CheckUNIT(txtUNIT.Text) = True Then
                        cboUNIT1.SelectedValue = txtUNIT.Text
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                txtCOST.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUNIT.Leave
        ' Underscores are stripped so an untouched mask is skipped without a warning.
        If txtUNIT.Text.Replace("_", "") <> "" Then
            If ModEnCrypt.CheckUNIT(txtUNIT.Text) = True Then
                cboUNIT1.SelectedValue = txtUNIT.Text
            Else
                MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT.SelectAll()
                Exit Sub
            End If
        Else

        End If
    End Sub

    Private Sub cboUNIT1_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUNIT1.SelectionChangeCommitted
        ' Reverse of the text-to-combo link: a committed combo choice writes its value back into
        ' txtUNIT and moves on to cost.
        txtUNIT.Text = cboUNIT1.SelectedValue
        txtCOST.Select()
    End Sub

    Private Sub txtCOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A blank cost becomes 0.00 before formatting, so the later CInt(txtCOST.Text) in
                ' the txtAMOUNT_UNIT handlers has a number to read.
                If txtCOST.Text = "" Then
                    txtCOST.Text = "0.00"
                End If
                Try
                    ' Two decimals with grouping, so 1200 becomes 1,200.00.
                    txtCOST.Text = CDbl(txtCOST.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCOST.SelectAll()
                    Exit Sub
                End Try
                txtAMOUNT_UNIT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCOST_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOST.Leave
        ' Unlike unit cost and unit price, a blank cost is filled with 0.00 even when focus merely
        ' passes through.
        If txtCOST.Text = "" Then
            txtCOST.Text = "0.00"
        End If
        Try
            txtCOST.Text = CDbl(txtCOST.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCOST.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtAMOUNT_UNIT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMOUNT_UNIT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Whole-number format with grouping, as for txtAMOUNT; unreadable text keeps
                    ' focus with the text selected.
                    txtAMOUNT_UNIT.Text = CDbl(txtAMOUNT_UNIT.Text).ToString("#,##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAMOUNT_UNIT.SelectAll()
                    Exit Sub
                End Try
                ' When CInt of the cost is above 0, unit cost is cost divided by txtAMOUNT_UNIT,
                ' so 1,200.00 over 24 gives 50.00; otherwise any existing unit cost, such as one
                ' copied from the drug list, is kept and only a blank one is filled with 0.00.
                If CInt(txtCOST.Text) > 0 Then
                    txtUNIT_COST.Text = (CDbl(txtCOST.Text) / CInt(txtAMOUNT_UNIT.Text)).ToString("#,##0.00")
                Else
                    '------ ตรวจตรา 25560722
                    If txtUNIT_COST.Text = "" Then txtUNIT_COST.Text = "0.00"
                    '----------------
                End If
                ' Next in the chain is the pack unit code.
                txtUNIT_PACK.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtAMOUNT_UNIT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMOUNT_UNIT.Leave
        ' Guarded by txtAMOUNT rather than this field; lblTotalAmount becomes txtAMOUNT times
        ' txtAMOUNT_UNIT, so 10 and 24 give 240.
        If txtAMOUNT.Text <> "" Then
            Try
                txtAMOUNT_UNIT.Text = CDbl(txtAMOUNT_UNIT.Text).ToString("#,##0")
                lblTotalAmount.Text = (CInt(txtAMOUNT.Text) * CInt(txtAMOUNT_UNIT.Text)).ToString("#,##0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtAMOUNT_UNIT.SelectAll()
                Exit Sub
            End Try
            ' Same unit-cost rule as the Enter path, so tabbing away also recalculates it.
            If CInt(txtCOST.Text) > 0 Then
                txtUNIT_COST.Text = (CDbl(txtCOST.Text) / CInt(txtAMOUNT_UNIT.Text)).ToString("#,##0.00")
            Else
                '------ ตรวจตรา 25560722
                If txtUNIT_COST.Text = "" Then txtUNIT_COST.Text = "0.00"
                '----------------
            End If
        End If
    End Sub

    Private Sub txtUNIT_PACK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT_PACK.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A valid pack unit selects cboUNIT2 and shows the name returned by
                    ' SELECT_NAME_UNIT in lblUnitAmount; errors are swallowed and focus moves to
                    ' unit cost anyway.
                    If ModEnCrypt.CheckUNIT(txtUNIT_PACK.Text) = True Then
                        cboUNIT2.SelectedValue = txtUNIT_PACK.Text
                        lblUnitAmount.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(txtUNIT_PACK.Text)
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT_PACK.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                txtUNIT_COST.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_COST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT_COST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Blank becomes 0.00 only on Enter; the Leave handler below leaves a blank unit
                ' cost blank.
                If txtUNIT_COST.Text = "" Then
                    txtUNIT_COST.Text = "0.00"
                End If
                Try
                    txtUNIT_COST.Text = CDbl(txtUNIT_COST.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtUNIT_COST.SelectAll()
                    Exit Sub
                End Try
                ' Unit price follows, then the remark field, so the drug-line chain ends at the
                ' same remark box the header chain uses.
                txtUNIT_PRICE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_COST_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUNIT_COST.Leave
        ' Empty text exits early; invalid text is selected and reported, but focus is not forced
        ' back.
        If txtUNIT_COST.Text = "" Then Exit Sub
        Try
            txtUNIT_COST.Text = CDbl(txtUNIT_COST.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUNIT_COST.SelectAll()
        End Try
    End Sub

    Private Sub txtUNIT_PRICE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT_PRICE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Blank becomes 0.00 before the two-decimal format, as with unit cost.
                If txtUNIT_PRICE.Text = "" Then
                    txtUNIT_PRICE.Text = "0.00"
                End If
                Try
                    txtUNIT_PRICE.Text = CDbl(txtUNIT_PRICE.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtUNIT_PRICE.SelectAll()
                    Exit Sub
                End Try
                txtREMARK.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_PRICE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUNIT_PRICE.Leave
        ' Mirrors the unit-cost Leave rule: blank stays blank, anything else is reformatted to two
        ' decimals with grouping.
        If txtUNIT_PRICE.Text = "" Then Exit Sub
        Try
            txtUNIT_PRICE.Text = CDbl(txtUNIT_PRICE.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUNIT_PRICE.SelectAll()
        End Try
    End Sub

End Class
