' Handles the dispensing part of a drug room form: the pay amount is checked and formatted,
' warehouse stock is checked before dispensing, dispensed rows are added or edited, and deleted
' rows are soft-deleted while their stock is returned. After each add or delete, ListView2 is
' reloaded from the m_drug_opd rows whose STATUS_AF is not '8'. SumChargeItem then adds up the
' list's columns per charge item into m_charge_opd, and adds those into the visit's m_service row.
' The handlers share form-level state (tmpSEQ, tmpPID, tmpDIDSTD, tmpDROWID, tmpLOT_NO,
' tmpWITHDRAW_NO, tmpDAMOUNT, tmpUpdate, chkDrugAmount), which must be filled before cmdDrugAdd or
' cmdDrugDel runs. CardSearch fills the insurance labels, and SqlText escapes text placed inside
' quoted SQL.
Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reformats the pay amount with thousands separators and two decimals, so "1234.5" becomes
    ''' "1,234.50". If CDbl cannot parse the text, an error box is shown and the text is selected so
    ''' the user can type over it.
    ''' </summary>
    Private Sub txtDRUGPAY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugPAY.Leave
        Try
            txtDrugPAY.Text = CDbl(txtDrugPAY.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDrugPAY.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared chkDrugAmount flag to True when stock in d_drug_amount covers the request.
    ''' Stock 10 with request 12 gives -2, so the flag is False; a request of 10 gives 0, so it is
    ''' True. When the drug has no row, the flag keeps its previous value.
    ''' </summary>
    Private Sub CheckDrugStock(ByVal strDIDSTD As String, ByVal strAmount As Integer)
        Dim Ds As DataSet
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("AMOUNT", " d_drug_amount ", " WHERE DRUG_ID = '" & strDIDSTD & "'")
        'ทำการตรวจสอบสต็อคของยา
        If Ds.Tables(0).Rows.Count > 0 Then
            ' Only the first returned row is used.
            Dim AMOUNT As Integer = Ds.Tables(0).Rows(0).Item("AMOUNT")
            If AMOUNT - strAmount < 0 Then
                chkDrugAmount = False
            Else
                chkDrugAmount = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Has two modes. When tmpUpdate is False, a new dispense checks the full amount against stock
    ''' and then calls CutStock. Otherwise an existing row is edited, and the branch depends on how
    ''' the new amount compares with the previously dispensed tmpDAMOUNT.
    ''' </summary>
    Private Sub cmdDrugAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugAdd.Click
        If tmpUpdate = False Then
            ' The text box value is converted implicitly to the Integer parameter, so non-numeric
            ' text throws here.
            CheckDrugStock(tmpDIDSTD, txtDrugAMOUNT.Text)
            If chkDrugAmount = False Then
                MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDrugAMOUNT.Select()
                ' Leaving here means nothing has been written to the database yet.
                Exit Sub
            End If
            Call CutStock(tmpDIDSTD, txtDrugAMOUNT.Text, tmpSEQ)
        Else 'กรณีที่ให้แก้ไขรายละเอียดยา
            ' When the amount grows, only the extra units need stock. Going from 5 to 8 checks 3
            ' units.
            If CInt(txtDrugAMOUNT.Text) > CInt(tmpDAMOUNT) Then
                CheckDrugStock(tmpDIDSTD, CInt(txtDrugAMOUNT.Text) - CInt(tmpDAMOUNT))
                If chkDrugAmount = False Then
                    MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugAMOUNT.Select()
                    Exit Sub
                End If
                'ยืมยาเพื่ออัพเดทฐานข้อมูล
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & CInt(txtDrugAMOUNT.Text) & "', " & _
                                                                        "DRUG_DOSE = '" & cboDrugDose.SelectedValue & "', PAYPRICE = '" & CDbl(txtDrugPAY.Text).ToString("0.00") & "'" & _
                                                                        ",LOT_NO = '',WITHDRAW_NO = '' ", "ROWID = '" & tmpDROWID & "'")
                'คืนยา
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED -  " & CInt(tmpDAMOUNT) & "", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLOT_NO & "' AND WITHDRAW_NO = '" & tmpWITHDRAW_NO & "'")

                ' The full new amount is passed to CutStock, not the difference, because the old
                ' tmpDAMOUNT was just taken back out of USED in d_drug_withdraw.
                Call CutStock(tmpDIDSTD, txtDrugAMOUNT.Text, tmpSEQ)
            ElseIf CInt(txtDrugAMOUNT.Text) < CInt(tmpDAMOUNT) Then
                ' When the amount shrinks, fewer units are needed, so no stock check runs before
                ' the same rewrite, return and cut sequence.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & CInt(txtDrugAMOUNT.Text) & "', " & _
                                                                        "DRUG_DOSE = '" & cboDrugDose.SelectedValue & "', PAYPRICE = '" & CDbl(txtDrugPAY.Text).ToString("0.00") & "'" & _
                                                                        ",LOT_NO = '',WITHDRAW_NO = '' ", "ROWID = '" & tmpDROWID & "'")
                'คืนยา
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED -  " & CInt(tmpDAMOUNT) & "", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLOT_NO & "' AND WITHDRAW_NO = '" & tmpWITHDRAW_NO & "'")

                Call CutStock(tmpDIDSTD, txtDrugAMOUNT.Text, tmpSEQ)
            Else
                'ยืมยาเพื่ออัพเดทฐานข้อมูล
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & CInt(txtDrugAMOUNT.Text) & "', " & _
                                                                        "DRUG_DOSE = '" & cboDrugDose.SelectedValue & "', PAYPRICE = '" & CDbl(txtDrugPAY.Text).ToString("0.00") & "'" & _
                                                                        ",LOT_NO = '',WITHDRAW_NO = '' ", "ROWID = '" & tmpDROWID & "'")
                'คืนยา
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED -  " & CInt(tmpDAMOUNT) & "", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLOT_NO & "' AND WITHDRAW_NO = '" & tmpWITHDRAW_NO & "'")

                ' Equal amounts still rewrite the dose and pay price, and still repeat the return
                ' and cut.
                Call CutStock(tmpDIDSTD, txtDrugAMOUNT.Text, tmpSEQ)
            End If
        End If
        Call ShowData()
        ' STATUS_AF '8' is the deleted mark set in cmdDrugDel, so only live rows are shown.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataView4(ds)
            cmdPrintDrug.Enabled = True
            cmdSave.Enabled = True
            cmdPrintDrug.Enabled = True
        Else
            ListView2.Items.Clear()
        End If

        ' SumChargeItem reads ListView2, so it must run after DisplayDataView4 has refreshed the
        ' list. ClearDataDrug resets the inputs last.
        Call SumChargeItem()
        Call ClearDataDrug()
    End Sub
    ''' <summary>
    ''' For each code in l_chargeitem, it adds up the ListView2 rows whose column 8 matches the
    ''' code. Column 13 goes into PRICE, column 4 into PAYPRICE and column 5 into COST, and the
    ''' result is written to that code's m_charge_opd row for the visit. Two rows under one code
    ''' with column 13 values of 100 and 50 give PRICE "150.00".
    ''' </summary>
    Private Sub SumChargeItem()
        Dim Ds As DataSet
        Dim Ds2 As DataSet
        Dim TmpPrice As Double = 0
        Dim TmpCost As Double
        Dim TmpPayPrice As Double
        Dim tmpCode As String

        TmpCost = 0
        TmpPayPrice = 0
        TmpPrice = 0
        TmpCost = 0
        TmpPayPrice = 0
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEm_CODE", "l_chargeitem", " ORDER BY CHARGEITEm_CODE")
        If Ds.Tables(0).Rows.Count > 0 Then
            tmpCode = ""
            Dim itemPayPrice As Double = 0
            Dim itemPrice As Double = 0
            Dim itemCost As Double = 0
            Dim itemCount As Integer = 0
            Dim i As Integer
            For i = 0 To Ds.Tables(0).Rows.Count - 1
                ' Totals are reset for each code, so a code only counts its own rows.
                itemPayPrice = 0
                itemPrice = 0
                itemCost = 0
                tmpCode = Ds.Tables(0).Rows(i).Item("CHARGEITEm_CODE")

                For n As Integer = 0 To ListView2.Items.Count - 1
                    '-- ตรวจสอบหมวดการเบิกค่ายา 
                    If ListView2.Items(n).SubItems(8).Text = tmpCode Then
                        ' Cell text is converted implicitly to Double, so a non-numeric cell
                        ' throws.
                        itemPrice += ListView2.Items(n).SubItems(13).Text 'จำนวนยา * ราคาทุน*ปริมาณ
                        itemPayPrice += ListView2.Items(n).SubItems(4).Text
                        itemCost += ListView2.Items(n).SubItems(5).Text
                    End If
                Next
                ' Runs for every code, even one with no matching rows, which writes 0.00 and
                ' zeroes a category whose drugs are all removed.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", " COST = '" & itemCost.ToString("0.00") & "'" & ", PRICE = '" & itemPrice.ToString("0.00") & "', PAYPRICE = '" & itemPayPrice.ToString("0.00") & "'", " SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "' AND CHARGEITEM = '" & tmpCode & "'")
            Next

        End If
        ' Runs after every category is written; GROUP BY PID gives one row of visit totals, which
        ' are copied into m_service.
        Ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(PRICE) AS PRICE,SUM(COST) AS COST,SUM(PAYPRICE) AS PAYPRICE ", "m_charge_opd", " WHERE SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "' GROUP BY PID ")
        If Ds2.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " COST = '" & CDbl(Ds2.Tables(0).Rows(0).Item("COST")).ToString("0.00") & "'" & ", PRICE = '" & CDbl(Ds2.Tables(0).Rows(0).Item("PRICE")).ToString("0.00") & "', PAYPRICE = '" & CDbl(Ds2.Tables(0).Rows(0).Item("PAYPRICE")).ToString("0.00") & "'", " SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "'")
        End If

    End Sub

    ''' <summary>
    ''' Does the same roll-up as SumChargeItem, but reads m_drug_opd instead of the list. PRICE is
    ''' SUM(DRUGPRICE*AMOUNT) and COST is SUM(DRUGCOST*AMOUNT), so 3 units at DRUGPRICE 20 give
    ''' 60.00. A code with no drug rows leaves its m_charge_opd row unchanged instead of zeroing it.
    ''' </summary>
    Private Sub SumChargeItem2()
        Dim Ds As DataSet
        Dim ds2 As DataSet
        Dim TmpPrice As Double = 0
        Dim TmpCost As Double
        Dim TmpPayPrice As Double
        Dim tmpCode As String

        TmpCost = 0
        TmpPayPrice = 0
        TmpPrice = 0
        TmpCost = 0
        TmpPayPrice = 0
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEm_CODE", "l_chargeitem", " ORDER BY CHARGEITEm_CODE")
        If Ds.Tables(0).Rows.Count > 0 Then
            tmpCode = ""
            Dim ItemPayPrice As Double = 0
            Dim ItemPrice As Double = 0
            Dim ItemCost As Double = 0
            Dim ItemCount As Integer = 0
            For n As Integer = 0 To Ds.Tables(0).Rows.Count - 1
                tmpCode = Ds.Tables(0).Rows(n).Item("CHARGEITEm_CODE")
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(DRUGPRICE*AMOUNT) AS PRICE,SUM(DRUGCOST*AMOUNT) AS COST,SUM(PAYPRICE) AS PAYPRICE ", "m_drug_opd", " WHERE SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "' AND CHARGEITEM = '" & tmpCode & "' GROUP BY PID ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    ItemPrice = ds2.Tables(0).Rows(0).Item("PRICE")
                    ItemPayPrice = ds2.Tables(0).Rows(0).Item("PAYPRICE")
                    ItemCost = ds2.Tables(0).Rows(0).Item("COST")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", " COST = '" & ItemCost.ToString("0.00") & "'" _
                    & ", PRICE = '" & ItemPrice.ToString("0.00") & "', PAYPRICE = '" & ItemPayPrice.ToString("0.00") & "'", " SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "' AND CHARGEITEM = '" & tmpCode & "'")

                End If

                ' The m_service total is recomputed after each code, so the value left after the
                ' last code is the full visit total.
                Ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID, SUM(PRICE) AS PRICE,SUM(COST) AS COST,SUM(PAYPRICE) AS PAYPRICE ", "m_charge_opd", " WHERE SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "' GROUP BY PID ")
                If Ds2.Tables(0).Rows.Count > 0 Then

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " COST = '" & CDbl(Ds2.Tables(0).Rows(0).Item("COST")).ToString("0.00") & "'" & ", PRICE = '" & CDbl(Ds2.Tables(0).Rows(0).Item("PRICE")).ToString("0.00") & "', PAYPRICE = '" & CDbl(Ds2.Tables(0).Rows(0).Item("PAYPRICE")).ToString("0.00") & "'", " SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "'")
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' After a confirmation, the row is marked STATUS_AF '8' with the update time and user, and its
    ''' quantity is returned to stock.
    ''' </summary>
    Private Sub cmdDrugDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูลยา? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim ds As DataSet
        ' Takes the first four characters of the database time as a Buddhist-era year and
        ' subtracts 543, then appends the ten characters that start at index 4. The time string
        ' must be at least 14 characters long.
        Dim cTime As String = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)))
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8', D_UPDATE = '" & cTime & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpDROWID & "'")
        If tmpLOT_NO <> "" Then 'ต้องไม่ใช่ยาสูญหาย
            'เพิ่มสต็อกของยาที่ต้องการคืน
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw ", "USED = USED - " & CInt(tmpAMOUNT) & ",REAL_USED = REAL_USED - " & CInt(tmpAMOUNT) & "", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLOT_NO & "' AND WITHDRAW_NO = '" & tmpWITHDRAW_NO & "'")
            ' Stock is returned by the same tmpAMOUNT that was taken out of the withdraw lot
            ' above.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "AMOUNT = AMOUNT + " & tmpAMOUNT & "", " DRUG_ID = '" & tmpDIDSTD & "'")
        Else 'ถ้าเป็นยาสูญหาย ซึ่ง LOT_NO ถูกให้เป็น NULL ไว้
            ' Here the returned quantity comes from the amount text box, not from tmpAMOUNT.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "AMOUNT = AMOUNT + '" & CInt(txtDrugAMOUNT.Text) & "' ", " DRUG_ID = '" & tmpDIDSTD & "'")
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & tmpSEQ & "' AND PID = '" & tmpPID & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataView4(ds)
        Else
            ListView2.Items.Clear()
        End If
        ' Reloaded items start unchecked, so the check-all state is applied again.
        If chkAll.Checked = True Then
            For k As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(k).Checked = True

            Next
        End If
        ' Adds column 2 of every listed row into the displayed drug total.
        Dim sunprice As Double = 0
        For I As Integer = 0 To ListView2.Items.Count - 1
            sunprice += ListView2.Items(I).SubItems(2).Text
        Next

        txtSunDrugPrice.Text = sunprice.ToString("#,##0.00")
        Call SumChargeItem()
        txtDNAME.Enabled = True
        txtDNAME.Text = ""
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDNAME.Select()
        tmpDRUGPRICE = 0
        lblUnit.Text = ""
        lblLot_NO.Text = ""
        ' Clears the drug inputs and disables both buttons until another row is selected.
        cboDrugDose.DataSource = Nothing
        cmdDrugDel.Enabled = False
        cmdDrugAdd.Enabled = False
        Call ShowData()
        Call ClearDataDrug()
    End Sub
    ''' <summary>
    ''' Checks or unchecks every row to match the checkbox.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        If chkAll.Checked = True Then
            For x As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(x).Checked = True
            Next
        Else
            For q As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(q).Checked = False
            Next
        End If
    End Sub

    Private Sub cmdRxHx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRxHx.Click
        ' pPID is set before the modal history dialog opens.
        pPID = txtPID.Text
        Dim Frm As New frmDrugHx
        Frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Loads the m_card row for pPID and fills the insurance type and main hospital labels through
    ''' name lookups. A null column, or no card at all, clears the label. An exception leaves the
    ''' labels as they were.
    ''' </summary>
    Private Sub CardSearch()
        Try
            Dim DsQrymCard As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_card", "WHERE PID = '" & SqlText(pPID) & "'")
            If DsQrymCard.Tables(0).Rows.Count > 0 Then

                If Not IsDBNull(DsQrymCard.Tables(0).Rows(0).Item("INSTYPE_NEW")) Then
                    lblINTYPE_NEW.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(DsQrymCard.Tables(0).Rows(0).Item("INSTYPE_NEW"))
                Else
                    lblINTYPE_NEW.Text = ""
                End If
                If Not IsDBNull(DsQrymCard.Tables(0).Rows(0).Item("MAIN")) Then
                    lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(DsQrymCard.Tables(0).Rows(0).Item("MAIN"))
                Else
                    lblMAIN.Text = ""
                End If
                If Not IsDBNull(DsQrymCard.Tables(0).Rows(0).Item("SUB")) Then
                Else
                End If
                If Not IsDBNull(DsQrymCard.Tables(0).Rows(0).Item("EXPIREDATE")) And DsQrymCard.Tables(0).Rows(0).Item("EXPIREDATE") <> "" Then
                Else
                End If
            Else
                lblINTYPE_NEW.Text = ""
                lblMAIN.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes, so it's becomes it''s and a\b becomes a\\b. Nothing
    ''' becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Reloads the data through ShowData only when the button becomes checked.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        If RadioButton1.Checked = True Then
            Call ShowData()
        End If
    End Sub
End Class
