' Lets a user correct the unit cost and selling price of one received lot of a drug, then pushes
' the change into the stored stock and dispensing records. Picking a drug in ListView1 stores its
' code in tmpDIDSTD and fills ListView2 with the receipts of that drug. Picking one of those rows
' copies its lot, expiry and prices into the edit boxes and enables cmdSave. Saving rewrites the
' prices on receipts, withdrawals and dispensed lines for that drug and lot, then recomputes the
' per-charge and per-visit totals that are built from those dispensed lines.
Imports System.Globalization
Public Class frmAdjustCost
    ''' <summary>
    ''' Drug code of the row last picked in ListView1; every query and update keyed on the drug
    ''' reads it, so it must be set before ShowData2 or cmdSave_Click run.
    ''' </summary>
    Private tmpDIDSTD As String = ""
    Private tmpROWID As String = ""
    Private Sub frmAdjustCost_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' Zero-width first column keeps the drug code in the item text without showing it;
            ' ListView1Action reads it back as SubItems(0).
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 380, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 100, HorizontalAlignment.Left)
            .Columns.Add("วันที่หมดอายุ", 120, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 60, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("ราคาต่อหนวย", 80, HorizontalAlignment.Right)
            .Columns.Add("จำนวนต่อหน่วย", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนทั้งหมด", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 80, HorizontalAlignment.Right)
            .Columns.Add("ราคาขาย", 80, HorizontalAlignment.Right)

            ' Hidden twelfth column (index 11) keeps the raw yyyyMMdd expiry string, because
            ' column 2 holds only the reformatted display text; ListView2Action parses this one.
            .Columns.Add("DATE_EXPIRED", 0, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Timer1_Tick runs ShowData a second time and then disables the timer, so the drug list
        ' loads once here and once more on the first tick.
        Timer1.Enabled = True

        ShowData()
    End Sub
    ''' <summary>
    ''' Doubles each backslash and each single quote so the value can sit inside a quoted SQL
    ''' literal; Nothing becomes an empty string. For example, O'Brien becomes O''Brien.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return If(value, "").Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub ShowData()
        Dim ds As DataSet
        ' Only drugs with an active price row (STATUS = '1') are listed, and grouping by DRUG_ID
        ' and DNAME lists each drug once, however many receipts it has.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME", " d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE B.STATUS = '1' GROUP BY DRUG_ID,DNAME ORDER BY DNAME")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim vaItem As String() = Nothing
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim rowid As String = ""
        Dim ad As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For ad = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(ad)
                rowid = (ad + 1).ToString
                ' The drug code becomes the item text, and a null name becomes an empty sub-item
                ' so every item keeps exactly two columns.
                lvi = ListView1.Items.Add(dr("DRUG_ID"))
                If Not IsDBNull(dr("DNAME")) Then
                    lvi.SubItems.Add(dr("DNAME"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' Shades rows with an even index (0, 2, 4 and so on) for alternating bands.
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
        Timer1.Interval = 100
        ShowData()
        Timer1.Enabled = False
    End Sub
    Private Sub ListView1Action()
        ' Clears the lot fields first, so a drug change leaves no lot from the previous drug ready
        ' to save.
        txtLOT_NO.Text = ""
        txtDATE_EXPIRED.Text = ""
        txtUNIT_COST.Text = Nothing
        txtUNIT_PRICE.Text = Nothing
        ' When several items are selected, the last one's values remain. ItemSelectionChanged also
        ' fires on deselection; with nothing selected the loop does nothing, and tmpDIDSTD keeps
        ' the earlier drug, which ShowData2 then reloads.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                tmpDIDSTD = .SubItems(0).Text
                txtDNAME.Text = .SubItems(1).Text

            End With
        Next
        ' Saving stays disabled until a lot is picked in ListView2, because the updates are keyed
        ' on txtLOT_NO as well as on the drug.
        cmdSave.Enabled = False

        ShowData2()

    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub ShowData2()
        Dim ds As DataSet
        ' Lists every receipt of the drug, newest DATE_IN first; while tmpDIDSTD is still empty
        ' the WHERE clause asks for DRUG_ID = ''.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)  ", " WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "' ORDER BY DATE_IN DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim vaItem As String() = Nothing
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim rowid As String = ""
        Dim ad As Integer
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For ad = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(ad)
                rowid = (ad + 1).ToString

                ' Column order here fixes the indexes ListView2Action reads: 1 lot, 6 units per
                ' pack, 9 unit cost, 10 unit price, 11 raw expiry.
                lvi = ListView2.Items.Add(dr("ROWID"))

                If Not IsDBNull(dr("LOT_NO")) Then
                    lvi.SubItems.Add(dr("LOT_NO"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If dr("DATE_EXPIRED") <> "" Then
                    ' Adds 543 to the four-digit year before parsing it with the current culture's
                    ' calendar; for example, 20250131 becomes the string 25680131, which is parsed
                    ' and shown as a day, abbreviated month and year.
                    lvi.SubItems.Add((Date.ParseExact((CDbl(dr("DATE_EXPIRED").ToString.Substring(0, 4)) + 543) & dr("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If
                lvi.SubItems.Add(CInt(dr("AMOUNT")).ToString("#,##0"))
                If Not IsDBNull(dr("UNIT")) Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                Else
                    lvi.SubItems.Add("")
                End If

                lvi.SubItems.Add((CDbl(dr("COST"))).ToString("#,##0.00"))
                lvi.SubItems.Add(CInt(dr("AMOUNT_UNIT")).ToString("#,##0"))
                ' Total units are packs times units per pack; for example, 5 packs of 100 give
                ' 500.
                lvi.SubItems.Add(((CInt(dr("AMOUNT")) * CInt(dr("AMOUNT_UNIT")))).ToString("#,##0"))
                lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))

                lvi.SubItems.Add((CDbl(dr("UNIT_COST"))).ToString("0.00"))
                lvi.SubItems.Add((CDbl(dr("UNIT_PRICE"))).ToString("0.00"))
                lvi.SubItems.Add(dr("DATE_EXPIRED"))
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView2Action()
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems.Item(i)
                txtLOT_NO.Text = .SubItems(1).Text
                ' Only a raw expiry of at least eight characters is parsed; anything shorter
                ' leaves the box empty rather than throwing from Substring.
                If .SubItems(11).Text.Length >= 8 Then
                    txtDATE_EXPIRED.Text = (Date.ParseExact((CDbl(.SubItems(11).Text.ToString.Substring(0, 4)) + 543) & .SubItems(11).Text.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")
                Else
                    txtDATE_EXPIRED.Text = ""
                End If
                txtUNIT_COST.Text = .SubItems(9).Text
                txtUNIT_PRICE.Text = .SubItems(10).Text

                ' TextBox1 is hidden and carries the units per pack (column 6) of the selected lot.
                ' cmdSave multiplies it by the new unit cost to get d_drug_withdraw.COST, as for
                ' d_drug_in.COST.
                TextBox1.Text = .SubItems(6).Text
            End With
        Next
        ' Enables saving only after a lot row has filled the edit boxes.
        cmdSave.Enabled = True
    End Sub
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ListView2Action()
    End Sub

    Private Sub txtUNIT_COST_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUNIT_COST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Reformats to two decimals with thousands separators. Invalid text keeps
                    ' focus in the box with its text selected; valid text moves focus on to the
                    ' selling price.
                    txtUNIT_COST.Text = CDbl(txtUNIT_COST.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtUNIT_COST.SelectAll()
                    Exit Sub
                End Try

                txtUNIT_PRICE.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtUNIT_COST_Leave(sender As Object, e As EventArgs) Handles txtUNIT_COST.Leave
        Try
            txtUNIT_COST.Text = CDbl(txtUNIT_COST.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUNIT_COST.SelectAll()
            Exit Sub
        End Try
    End Sub
    Private Sub txtUNIT_PRICE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUNIT_PRICE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' An empty price is treated as zero before formatting, so a blank field does not
                ' raise the invalid-number message.
                If txtUNIT_PRICE.Text = "" Then
                    txtUNIT_PRICE.Text = "0.00"
                End If
                Try
                    txtUNIT_PRICE.Text = CDbl(txtUNIT_PRICE.Text).ToString("#,##0.00")

                    ' Only a warning; saving is not blocked. This is Double division, so a zero
                    ' cost gives Infinity (warns) when the price is positive and NaN (no warning)
                    ' when the price is also zero.
                    If (CDbl(txtUNIT_PRICE.Text) / CDbl(txtUNIT_COST.Text)) > 10 Then
                        MessageBox.Show("ราคาขายมากกว่าราคาทุนเกิน 10 เท่า คุณอาจบันทึกราคาขายไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT_PRICE.SelectAll()

                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtUNIT_PRICE.SelectAll()
                    Exit Sub
                End Try

                If cmdSave.Enabled = True Then
                    cmdSave.Focus()
                Else
                    cmdSave.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtUNIT_PRICE_Leave(sender As Object, e As EventArgs) Handles txtUNIT_PRICE.Leave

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
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        If MessageBox.Show("การปรับราคาทุนและราคาขายจะมีผลต่อข้อมูลที่บันทึกไปแล้วจึงควรทำด้วยความระวัดระวัง คุณต้องการปรับเปลี่ยนใช่หรือไม่!!! ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ' Both boxes may hold thousands separators such as 1,234.00; IsNumeric and CDbl accept
            ' them, and the converted value is what gets written into the SQL.
            If Not IsNumeric(txtUNIT_COST.Text) OrElse Not IsNumeric(txtUNIT_PRICE.Text) Then
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
            ' Every receipt row with this drug and lot number is changed, not only the clicked
            ' ROWID; COST is recomputed per row from that row's own AMOUNT_UNIT.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " COST = AMOUNT_UNIT * " & CDbl(txtUNIT_COST.Text) & ",UNIT_COST = " & CDbl(txtUNIT_COST.Text) & ",UNIT_PRICE = " & CDbl(txtUNIT_PRICE.Text) & vbTab, " DRUG_ID = '" & SqlText(tmpDIDSTD) & "' AND LOT_NO = '" & SqlText(txtLOT_NO.Text) & "'")
            'COST / d_drug_in = AMOUNT_UNIT * ราคาทุนต่อหน่วย
            '2.UNIT_PRICE ใน d_drug_in เขียนตามราคาขาย
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " COST = " & CInt(TextBox1.Text) * CDbl(txtUNIT_COST.Text) & ",UNIT_COST = " & CDbl(txtUNIT_COST.Text) & ",UNIT_PRICE = " & CDbl(txtUNIT_PRICE.Text) & vbTab, " DRUG_ID = '" & SqlText(tmpDIDSTD) & "' AND LOT_NO = '" & SqlText(txtLOT_NO.Text) & "'")

            '4. ใน m_drug_opd	ให้บันทึก DRUGCOST ตามราคาทุนต่อหน่วย DRUGPRICE ตามราคาขายต่อหน่วย
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "DRUGCOST = " & CDbl(txtUNIT_COST.Text) & ",DRUGPRICE = " & CDbl(txtUNIT_PRICE.Text) & ",D_UPDATE = DATE_FORMAT(NOW(),'%Y%m%d%h%i%s')", "DIDSTD = '" & SqlText(tmpDIDSTD) & "' AND LOT_NO = '" & SqlText(txtLOT_NO.Text) & "'")

            Dim PRICE As Double = 0
            Dim COST As Double = 0
            Dim total_PRICE As Double = 0
            Dim PID As String = ""
            Dim Seq As String = ""

            Dim PRICE2 As Double = 0
            Dim COST2 As Double = 0
            Dim total_PRICE2 As Double = 0
            Dim Chargeitem As String = ""
            Dim ds As DataSet
            Dim ds2 As DataSet
            Dim ds3 As DataSet
            Dim i As Integer
            Dim total_price_int As Integer
            'รวมราคาใบเสร็จปรับตังเลขใน  m_charge_opd
            'ราคาทุน COST ใน m_charge_opd 	จะมาจาก SUM(m_drug.DRUGCOST*m_drug.AMOUNT)
            'ราคาขาย PRICE ใน m_charge_opd 	จะมาจาก SUM(m_drug.DRUGPRICE*m_drug.AMOUNT)
            '6. ใน m_service	COST ต้องเท่ากับ SUM(m_charge.COST)	PRICE ต้องเท่ากับ  SUM(m_charge.PRICE)
            PRICE = 0.00
            total_PRICE = 0.00
            COST = 0.00
            PID = ""
            Seq = ""
            PRICE = 0.00
            total_PRICE = 0.00
            COST = 0.00
            ' Collects each visit (PID, SEQ) that dispensed this drug and lot. The dispensed lines
            ' were already repriced above, so the sums below see the new prices.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SEQ,CHARGEITEM", "m_drug_opd", " WHERE DIDSTD = '" & SqlText(tmpDIDSTD) & "' AND LOT_NO = '" & SqlText(txtLOT_NO.Text) & "' GROUP BY PID,SEQ ")
            If ds.Tables(0).Rows.Count > 0 Then
                Chargeitem = ""
                COST2 = 0.00
                PRICE2 = 0.00
                total_PRICE2 = 0.00
                total_price_int = 0
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    Chargeitem = ds.Tables(0).Rows(i)("CHARGEITEM")
                    PID = ds.Tables(0).Rows(i)("PID")
                    Seq = ds.Tables(0).Rows(i)("SEQ")
                    ' Sums the dispensed lines of one charge item in one visit, skipping lines
                    ' with STATUS_AF = '8'.
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(DRUGPRICE*AMOUNT) AS PRICE,SUM(DRUGCOST*AMOUNT) AS COST", "m_drug_opd", " WHERE SEQ = '" & SqlText(Seq) & "' AND PID = '" & SqlText(PID) & "' AND CHARGEITEM = '" & SqlText(Chargeitem) & "' AND STATUS_AF <> '8' GROUP BY PID ")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        ' The two variables are filled crosswise here and swapped back in the
                        ' update below, so m_charge_opd.COST receives the summed cost and PRICE
                        ' the summed price. For example, lines of 10 × 2.50 cost / 5.00 price and
                        ' 4 × 1.00 / 3.00 give COST 29.00 and PRICE 62.00.
                        COST2 = ds2.Tables(0).Rows(0)("PRICE")
                        PRICE2 = ds2.Tables(0).Rows(0)("COST")
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", " COST = '" & PRICE2.ToString("0.00") & "', PRICE = '" & COST2.ToString("0.00") & "',D_UPDATE = DATE_FORMAT(NOW(),'%Y%m%d%h%i%s')", " SEQ = '" & SqlText(Seq) & "' AND PID = '" & SqlText(PID) & "' AND CHARGEITEM = '" & SqlText(Chargeitem) & "'")
                    End If

                    ' Runs after the charge row is updated so that the visit totals in m_service
                    ' include the new charge amounts; it adds up every charge item of the visit,
                    ' not only drug charges.
                    ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(PRICE) AS PRICE,SUM(COST) AS COST ", "m_charge_opd", " WHERE SEQ = '" & SqlText(Seq) & "' AND PID = '" & SqlText(PID) & "' GROUP BY PID ")
                    If ds3.Tables(0).Rows.Count > 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " COST = '" & CDbl(ds3.Tables(0).Rows(0)("COST")).ToString("0.00") & "', PRICE = '" & CDbl(ds3.Tables(0).Rows(0)("PRICE")).ToString("0.00") & "',D_UPDATE = DATE_FORMAT(NOW(),'%Y%m%d%h%i%s')", " SEQ = '" & SqlText(Seq) & "' AND PID = '" & SqlText(PID) & "'")
                    End If
                Next

            End If


        End If

        Cursor.Current = Cursors.Default
        ' Reloads the receipt list to show the saved prices; the edit boxes keep their values.
        ShowData2()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ' Selection changes by keyboard or mouse refresh the lot list, as well as clicks.
        ListView1Action()
    End Sub
End Class
