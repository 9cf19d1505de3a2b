' Handles the editing events of a service-visit form: drug quantities with a stock check,
' diagnosis lists built from ICD-10 picker results, procedure lists built from a procedure picker,
' and loading diagnoses from a past visit. Picker dialogs hand their results back through shared
' variables such as gPdxCode, gICD2 and hxSEQ. Each handler reads those variables after ShowDialog
' returns and then clears them, so a later click cannot reuse a stale result. Drug rows are edited
' in place through TextBox4, which is laid over a ListView4 cell; committing an edit recomputes
' the row price, the row cost and the price total.
Imports System.Windows.Forms
Imports System.Drawing
Imports MySql.Data.MySqlClient
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the drug id and lot of the selected row for later handlers, then opens an in-place
    ''' editor over columns 2 or 3 when sSEQ is empty.
    ''' </summary>
    Private Sub ListView4_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView4.MouseDoubleClick
        Dim i As Integer = 0
        ' With several rows selected, the last one wins, because each pass overwrites tmpDIDSTD
        ' and tmpLOT_NO.
        For i = 0 To ListView4.SelectedItems.Count - 1
            Dim LVI As ListViewItem = ListView4.SelectedItems.Item(i)
            tmpDIDSTD = LVI.SubItems(0).Text
            tmpLOT_NO = LVI.SubItems(15).Text
        Next
        If sSEQ = "" Then
            CurrentItem = Me.ListView4.GetItemAt(e.X, e.Y)
            If CurrentItem Is Nothing Then
                Return
            End If


            ' CurrentItem and CurrentSB are kept at form level so the LostFocus handler can write
            ' the edited value back to the same cell.
            CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
            CurrentSB2 = CurrentItem.GetSubItemAt(e.X, e.Y)
            Dim SubIndex As Integer = CurrentItem.SubItems.IndexOf(CurrentSB)
            ' Only columns 2 and 3 can be edited; a double-click on any other cell selects the
            ' drug but opens no editor.
            Select Case SubIndex
                Case 2, 3
                Case Else
                    Return
            End Select

            Dim iLeft As Integer = CurrentSB.Bounds.Left + 2
            Dim iWidth As Integer = CurrentSB.Bounds.Width

            TextBox4.Visible = True
            TextBox4.Text = CurrentSB.Text
            ' Sub-item bounds are relative to the list view, so the list's Left and Top are added.
            ' Example: a cell at Left 100 in a list at Left 12 puts the box at 114, including the
            ' 2-pixel inset.
            TextBox4.SetBounds(iLeft + Me.ListView4.Left, CurrentSB.Bounds.Top + Me.ListView4.Top, iWidth, CurrentSB.Bounds.Height)

            TextBox4.Focus()
            TextBox4.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Enter commits and Esc cancels. Both only set bCancelEdit and hide the box; hiding it takes
    ''' focus away, and the LostFocus handler then does the real work.
    ''' </summary>
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Setting e.Handled stops the key from reaching the box, so Enter does not beep and Esc
        ' does not change the text.
        Select Case e.KeyChar
            Case Chr(13)
                bCancelEdit = False
                e.Handled = True
                TextBox4.Hide()
            Case Chr(27)
                bCancelEdit = True
                e.Handled = True
                TextBox4.Hide()
        End Select
    End Sub
    ''' <summary>
    ''' Runs on every loss of focus, including after Esc. It checks stock, writes the quantity,
    ''' price and cost back to the row, and recomputes the drug total.
    ''' </summary>
    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        ' The stock check runs before the cancel flag is read, so a shortage message can appear
        ' even when the edit was cancelled.
        CheckDrugStock(tmpDIDSTD, TextBox4.Text)
        ' On a shortage the row is left unchanged and the total is not recomputed.
        If chkDrugAmount = False Then
            MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox4.Hide()
            Exit Sub
        End If
        If bCancelEdit = False Then
            ' Example: entering 3 with tmpDRUGPRICE 12.5 and tmpDRUGCOST 8 writes "3", "37.50" in
            ' column 4 and "24.00" in column 6. Values of 1000 or more get a thousands separator,
            ' such as "1,234".
            CurrentSB.Text = CInt(TextBox4.Text).ToString("#,###0")
            CurrentItem.SubItems(4).Text = (CInt(TextBox4.Text) * tmpDRUGPRICE).ToString("#,##0.00")
            CurrentItem.SubItems(6).Text = (CInt(TextBox4.Text) * tmpDRUGCOST).ToString("#,##0.00")
        Else
            ' Resets the flag so the next edit commits by default.
            bCancelEdit = False
        End If
        ListView4.Focus()
        Dim Sum As Double = 0
        Dim i As Integer = 0
        Dim ListCount As Integer = ListView4.Items.Count - 1
        ' Column 4 of every row is summed. Its text carries thousands separators, which CDbl
        ' accepts under the current culture.
        For i = 0 To ListCount
            Sum = Sum + CDbl(ListView4.Items(i).SubItems(4).Text)
        Next
        txtSunDrugPrice.Text = Sum.ToString("#,##0.00")


    End Sub
    ''' <summary>
    ''' Recalculates stored stock from the withdrawal records in two steps. The order matters,
    ''' because the second statement reads the usage values that the first one writes.
    ''' </summary>
    Private Sub CheckStock()
        ' Withdrawals whose TYPE_OUT is not '1' are treated as fully used, with nothing expired.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("UPDATE  d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) SET REAL_USED = AMOUNT_ALL,USED = AMOUNT_ALL,EXPIRED_AMOUNT = '0' WHERE TYPE_OUT <> '1' ")

        ' Per drug, stock = total withdrawn − (real used + expired), with NULL counted as 0 and +0
        ' forcing numeric arithmetic. Example: rows of 100 (30 used, 5 expired) and 50 (type 2,
        ' now 50 used) give 150 − 85 = 65.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("UPDATE (SELECT DRUG_ID,SUM(AMOUNT_ALL+0) - (SUM((IFNULL(REAL_USED,0)+0) + (IFNULL(EXPIRED_AMOUNT,0)+0))) AS SUm_AMOUNT FROM d_drug_withdraw GROUP BY DRUG_ID) A JOIN d_drug_amount B ON(A.DRUG_ID = B.DRUG_ID) SET B.AMOUNT = A.SUm_AMOUNT")
    End Sub
    ''' <summary>
    ''' Sets chkDrugAmount to False when the requested amount exceeds d_drug_amount.AMOUNT. If the
    ''' drug has no stock row, the flag keeps its previous value.
    ''' </summary>
    Private Sub CheckDrugStock(ByVal strDIDSTD As String, ByVal strAmount As Integer)
        Dim cmd As New DataSet
        ' Backslashes and single quotes are doubled so the id stays inside the MySQL string
        ' literal.
        cmd = ClsBusiness.Lc_Business.SELECT_TABLE("AMOUNT", " d_drug_amount ", " WHERE DRUG_ID = '" & strDIDSTD.Replace("\", "\\").Replace("'", "''") & "'")
        Dim AmountALL As Integer
        If cmd.Tables(0).Rows.Count > 0 Then
            AmountALL = CInt(cmd.Tables(0).Rows(0).Item("AMOUNT"))
            ' Example: stock 10 with a request of 12 gives −2, so the flag is False; a request of
            ' exactly 10 gives 0, which still passes.
            If AmountALL - strAmount < 0 Then
                chkDrugAmount = False
            Else
                chkDrugAmount = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes the selected drug to the dose dialog through dDIDSTD and dDNAME, then reloads the
    ''' dose list once the dialog closes.
    ''' </summary>
    Private Sub cmdDrugDoseEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugDoseEdit.Click
        dDIDSTD = tmpDIDSTD
        dDNAME = txtDNAME.Text
        Dim wForm As New frmDrugSelectDose
        wForm.ShowDialog()
        SearchDrugDose()
    End Sub

    Private Sub cmdICDGuide1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdICDGuide1.Click
        ' gPdx = "1" is set only while the dialog is open, which tells the guideline form it is
        ' choosing the principal diagnosis.
        gPdx = "1"
        Dim frm As New frmICD10Guideline
        frm.ShowDialog()
        gPdx = ""
        ' A chosen code becomes the principal diagnosis and focus moves on to the secondary field;
        ' without a choice, focus returns to the principal field.
        If gPdxCode <> "" Then
            txtPDx.Text = gPdxCode
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)

            txtSDx.Select()
        Else
            txtPDx.Select()
        End If
        ' gICD2 holds a comma-separated list of extra codes from the same dialog, added as
        ' secondary rows.
        If gICD2 <> "" Then

            Call LoadValidateResult(gICD2)
        End If
        gPdxCode = ""
        gICD2 = ""
    End Sub
    ''' <summary>
    ''' Adds one ListView2 row per comma-separated ICD-10 code, with eight cells: code, type, type
    ''' label, name, provider, clinic, provider name and clinic name.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)

        Try
            ' The whole loop sits in one Try, so any failure, such as an empty element from
            ' "A01,,B02", silently stops processing of the remaining codes.
            If strVal = "" Then Exit Sub

            Dim AStr As String = strVal
            Dim ArrStr() As String = AStr.Split(",")  'แยก , ออกจากกัน แล้วเอามาใส่ตัวแปร ArrStr
            For Each sVal As String In ArrStr   ' array ArrStr
                Dim LVI2 As New ListViewItem
                LVI2.UseItemStyleForSubItems = False
                LVI2.Text = sVal                           'code
                'อุบัติเหตุ ,ชนิดผู้ป่วย
                If sVal.Substring(0, 1) = "V" Or sVal.Substring(0, 1) = "W" Or sVal.Substring(0, 1) = "X" Or sVal.Substring(0, 1) = "Y" Then

                    LVI2.SubItems.Add("5")
                    LVI2.SubItems.Add("5 :" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE("5"))

                Else
                    LVI2.SubItems.Add("4")
                    LVI2.SubItems.Add("4 :" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE("4"))

                End If

                LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(sVal, icdTHAI))   'ชื่อตัวโรค
                LVI2.SubItems.Add(txtPROVIDER.Text)
                LVI2.SubItems.Add(txtCLINIC.Text)
                LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))
                ListView2.Items.Add(LVI2)     'ส่งค่า ListView2

                ' The inner loop repeats the same test, so the outcome depends only on the new
                ' row's index: even-indexed rows are tinted Honeydew for alternating stripes.
                ' Every sub-item is coloured because UseItemStyleForSubItems is False.
                For i As Integer = 0 To ListView2.Items.Count - 1   ' Eleament(s) ใน ListView2
                    If LVI2.Index Mod 2 = 0 Then
                        LVI2.BackColor = Color.Honeydew
                        LVI2.SubItems(0).BackColor = Color.Honeydew
                        LVI2.SubItems(1).BackColor = Color.Honeydew
                        LVI2.SubItems(2).BackColor = Color.Honeydew
                        LVI2.SubItems(3).BackColor = Color.Honeydew
                        LVI2.SubItems(4).BackColor = Color.Honeydew
                        LVI2.SubItems(5).BackColor = Color.Honeydew
                        LVI2.SubItems(6).BackColor = Color.Honeydew
                        LVI2.SubItems(7).BackColor = Color.Honeydew
                    End If
                Next

            Next
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Provider and clinic must be set first, because both are copied into each diagnosis row.
    ''' Stripping "_" treats a mask of blanks only as empty.
    ''' </summary>
    Private Sub cmdICDGuide2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdICDGuide2.Click
        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtCLINIC.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดแผนกการให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim frm As New frmICD10Guideline
        frm.ShowDialog()
        ' Unlike cmdICDGuide1, the picked code is added as a secondary row rather than set as the
        ' principal diagnosis.
        If gPdxCode <> "" Then


            Dim LVI2 As New ListViewItem
            LVI2.UseItemStyleForSubItems = False
            LVI2.Text = gPdxCode
            If gPdxCode.Substring(0, 1) = "V" Or gPdxCode.Substring(0, 1) = "W" Or gPdxCode.Substring(0, 1) = "X" Or gPdxCode.Substring(0, 1) = "Y" Then

                LVI2.SubItems.Add("5")
                LVI2.SubItems.Add("5 :" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE("5"))
            Else
                LVI2.SubItems.Add("4")
                LVI2.SubItems.Add("4 :" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE("4"))
            End If


            LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(gPdxCode, icdTHAI))   'ชื่อตัวโรค
            LVI2.SubItems.Add(txtPROVIDER.Text)
            LVI2.SubItems.Add(txtCLINIC.Text)
            LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
            LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))
            ListView2.Items.Add(LVI2)


            For i As Integer = 0 To ListView2.Items.Count - 1
                If LVI2.Index Mod 2 = 0 Then
                    LVI2.BackColor = Color.Honeydew
                    LVI2.SubItems(0).BackColor = Color.Honeydew
                    LVI2.SubItems(1).BackColor = Color.Honeydew
                    LVI2.SubItems(2).BackColor = Color.Honeydew
                    LVI2.SubItems(3).BackColor = Color.Honeydew
                    LVI2.SubItems(4).BackColor = Color.Honeydew
                    LVI2.SubItems(5).BackColor = Color.Honeydew
                    LVI2.SubItems(6).BackColor = Color.Honeydew
                    LVI2.SubItems(7).BackColor = Color.Honeydew
                End If
            Next
        End If
        If gICD2 <> "" Then
            Call LoadValidateResult(gICD2)



        End If
        gPdxCode = ""
        gICD2 = ""

    End Sub

    ''' <summary>
    ''' Opens the procedure picker, adds the chosen codes to ListView3, totals column 3 (unit price)
    ''' into txtSumPrice, and clears the entry fields for the next procedure.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim frm As New frmProcedWound
        frm.ShowDialog()
        If gICD2 <> "" Then
            Call LoadValidateResult2(gICD2)
        End If
        gICD2 = ""

        Dim Sum As Double = 0
        Dim i As Integer = 0
        Dim ListCount As Integer = ListView3.Items.Count - 1
        For i = 0 To ListCount
            Sum = Sum + CDbl(ListView3.Items(i).SubItems(3).Text)
        Next
        txtSumPrice.Text = Sum.ToString("#,##0.00")

        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""
        txtSERVICEPRICE.Text = "0.00"
        txtSERVICECOST.Text = "0.00"
        txtProcedPAY.Text = "0.00"
        txtCHARGEITEM.Text = ""
        txtPROCEDCODE.Select()
        txtDENTAL.Text = ""

    End Sub
    ''' <summary>
    ''' Adds one ListView3 row per procedure code, with ten cells: code, name, quantity 1, price,
    ''' pay, cost, provider, provider name, charge item and dental. It also sets pPID, sDATE_SERV
    ''' and sName first, so the dental dialog opened from here has the patient context.
    ''' </summary>
    Private Sub LoadValidateResult2(ByVal strVal As String)
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        sName = txtName.Text & " " & txtLName.Text
        Try
            If strVal = "" Then Exit Sub
            Dim x As Integer
            Dim AStr As String = strVal
            Dim ArrStr() As String = AStr.Split(",")  'แยก , ออกจากกัน แล้วเอามาใส่ตัวแปร ArrStr
            For Each sVal As String In ArrStr   ' array ArrStr
                ' The count is tested again for each code, so only the first code added to an
                ' empty list takes this branch; every later code goes through the duplicate check
                ' below.
                If ListView3.Items.Count = 0 Then
                    Dim LVI2 As New ListViewItem

                    Dim dsNAME_ACT As New DataSet
                    dsNAME_ACT = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & Trim(sVal).Replace("\", "\\").Replace("'", "''") & "' AND A.STATUS = '1' ORDER BY CODE")
                    ' When the lookup finds nothing, the charge item, cost and dental fields keep
                    ' their earlier values, and the row is still added.
                    If dsNAME_ACT.Tables(0).Rows.Count > 0 Then
                        txtCHARGEITEM.Text = dsNAME_ACT.Tables(0).Rows(0).Item("CHARGEITEM").ToString

                        txtSERVICECOST.Text = dsNAME_ACT.Tables(0).Rows(0).Item("SERVICECOST").ToString
                        txtDENTAL.Text = dsNAME_ACT.Tables(0).Rows(0).Item("DENTAL").ToString
                    End If

                    LVI2.UseItemStyleForSubItems = False
                    LVI2.Text = sVal
                    LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9(sVal, vICD9TH))
                    LVI2.SubItems.Add("1")
                    LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(sVal))
                    LVI2.SubItems.Add(txtProcedPAY.Text)
                    LVI2.SubItems.Add(txtSERVICECOST.Text)
                    LVI2.SubItems.Add(gProvider)
                    LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(gProvider))
                    LVI2.SubItems.Add(txtCHARGEITEM.Text)
                    LVI2.SubItems.Add(txtDENTAL.Text)
                    ListView3.Items.Add(LVI2)
                    For i As Integer = 0 To ListView3.Items.Count - 1
                        If LVI2.Index Mod 2 = 0 Then
                            LVI2.BackColor = Color.Honeydew
                            LVI2.SubItems(0).BackColor = Color.Honeydew
                            LVI2.SubItems(1).BackColor = Color.Honeydew
                            LVI2.SubItems(2).BackColor = Color.Honeydew
                            LVI2.SubItems(3).BackColor = Color.Honeydew
                            LVI2.SubItems(4).BackColor = Color.Honeydew
                            LVI2.SubItems(5).BackColor = Color.Honeydew
                            LVI2.SubItems(6).BackColor = Color.Honeydew
                            LVI2.SubItems(7).BackColor = Color.Honeydew
                        End If
                    Next
                    sPROCEDURE = sVal

                    ' Charge item "13" opens the dental dialog, with sPROCEDURE naming the code
                    ' being charged.
                    If txtCHARGEITEM.Text = "13" Then
                        Dim wForm As New frmDental()
                        wForm.ShowDialog()
                    End If
                Else
                    ' A code already listed is blanked, so the lookup below matches no row and no
                    ' duplicate is added. Example: "A,B,A" adds A and B only.
                    For x = 0 To ListView3.Items.Count - 1
                        If ListView3.Items(x).Text = sVal Then
                            sVal = ""
                        End If
                    Next

                    Dim LVI2 As New ListViewItem
                    Dim dsNAME_ACT As New DataSet
                    dsNAME_ACT = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & Trim(sVal).Replace("\", "\\").Replace("'", "''") & "' AND A.STATUS = '1' ORDER BY CODE")
                    ' In this branch a row is added only when the code exists in the price table
                    ' with VALIDCODE 'T' and STATUS '1'.
                    If dsNAME_ACT.Tables(0).Rows.Count > 0 Then
                        txtCHARGEITEM.Text = dsNAME_ACT.Tables(0).Rows(0).Item("CHARGEITEM").ToString

                        txtSERVICECOST.Text = dsNAME_ACT.Tables(0).Rows(0).Item("SERVICECOST").ToString
                        txtDENTAL.Text = dsNAME_ACT.Tables(0).Rows(0).Item("DENTAL").ToString
                        LVI2.UseItemStyleForSubItems = False
                        LVI2.Text = sVal
                        LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9(sVal, vICD9TH))
                        LVI2.SubItems.Add("1")
                        LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(sVal))
                        LVI2.SubItems.Add(txtProcedPAY.Text)

                        LVI2.SubItems.Add(txtSERVICECOST.Text)
                        LVI2.SubItems.Add(gProvider)
                        LVI2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(gProvider))
                        LVI2.SubItems.Add(txtCHARGEITEM.Text)
                        LVI2.SubItems.Add(txtDENTAL.Text)
                        ListView3.Items.Add(LVI2)
                        For i As Integer = 0 To ListView3.Items.Count - 1
                            If LVI2.Index Mod 2 = 0 Then
                                LVI2.BackColor = Color.Honeydew
                                LVI2.SubItems(0).BackColor = Color.Honeydew
                                LVI2.SubItems(1).BackColor = Color.Honeydew
                                LVI2.SubItems(2).BackColor = Color.Honeydew
                                LVI2.SubItems(3).BackColor = Color.Honeydew
                                LVI2.SubItems(4).BackColor = Color.Honeydew
                                LVI2.SubItems(5).BackColor = Color.Honeydew
                                LVI2.SubItems(6).BackColor = Color.Honeydew
                                LVI2.SubItems(7).BackColor = Color.Honeydew
                            End If
                        Next
                    End If
                    sPROCEDURE = sVal

                    If txtCHARGEITEM.Text = "13" Then

                        Dim wForm As New frmDental()
                        wForm.ShowDialog()
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        ' Cleared so that a later dental dialog does not see the last procedure code.
        sPROCEDURE = ""
    End Sub


    Private Sub cboCAUSEOUT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCAUSEOUT.SelectionChangeCommitted

        ' The combo's value, not its display text, is copied into the field that gets saved.
        txtCAUSEOUT.Text = cboCAUSEOUT.SelectedValue
        cmdSave.Focus()

    End Sub

    ''' <summary>
    ''' Loads diagnoses from a previous visit, chosen in the history dialog. The first row becomes
    ''' the principal diagnosis and the rest become secondary rows; each code is then checked for
    ''' chronic disease.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        pPID = txtPID.Text
        Dim frm As New frmDiagHx
        frm.ShowDialog()
        ' The list is cleared even when the dialog returns no codes.
        ListView2.Items.Clear()
        ListView2.Items.Clear()
        If gICD2 <> "" Then
            Dim dsDiag As New DataSet
            ' hxSEQ identifies the chosen visit and gICD2 the chosen codes. Rows with STATUS_AF
            ' '8' are excluded, and the order by DIAGTYPE decides which code becomes the principal
            ' diagnosis.
            dsDiag = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DIAGTYPE", "m_diagnosis_opd", " WHERE SEQ = '" & hxSEQ.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' AND DIAGCODE IN(" & BuildCodeList(gICD2) & ") ORDER BY DIAGTYPE")
            If dsDiag.Tables(0).Rows.Count > 0 Then

                Dim i As Integer
                For i = 0 To dsDiag.Tables(0).Rows.Count - 1
                    If i = 0 Then
                        txtPDx.Text = dsDiag.Tables(0).Rows(i).Item("DIAGCODE")
                        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)

                    Else
                        Dim LVI As New ListViewItem

                        LVI.UseItemStyleForSubItems = False
                        LVI.Text = dsDiag.Tables(0).Rows(i).Item("DIAGCODE")
                        LVI.SubItems.Add(dsDiag.Tables(0).Rows(i).Item("DIAGTYPE"))
                        LVI.SubItems.Add(dsDiag.Tables(0).Rows(i).Item("DIAGTYPE") & ":" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(dsDiag.Tables(0).Rows(i).Item("DIAGTYPE")))
                        LVI.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(dsDiag.Tables(0).Rows(i).Item("DIAGCODE"), icdTHAI))
                        LVI.SubItems.Add(txtPROVIDER.Text)
                        LVI.SubItems.Add(txtCLINIC.Text)
                        LVI.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                        LVI.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))
                        ListView2.Items.Add(LVI)

                        For k As Integer = 0 To ListView2.Items.Count - 1
                            If LVI.Index Mod 2 = 0 Then
                                LVI.BackColor = Color.Honeydew
                                LVI.SubItems(0).BackColor = Color.Honeydew
                                LVI.SubItems(1).BackColor = Color.Honeydew
                                LVI.SubItems(2).BackColor = Color.Honeydew
                                LVI.SubItems(3).BackColor = Color.Honeydew
                                LVI.SubItems(4).BackColor = Color.Honeydew
                                LVI.SubItems(5).BackColor = Color.Honeydew
                                LVI.SubItems(6).BackColor = Color.Honeydew
                                LVI.SubItems(7).BackColor = Color.Honeydew
                            End If
                        Next
                    End If
                Next
                ' The principal diagnosis and every listed code are passed to CheckChronic, the
                ' listed ones through the shared sDIAGCODE.
                Call CheckChronic(txtPDx.Text)
                For i = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    Call CheckChronic(sDIAGCODE)
                Next
            End If

        End If
        gICD2 = ""
        hxSEQ = ""
    End Sub

    ''' <summary>
    ''' Turns a comma list into a quoted, escaped SQL IN list. Example: "A01, 'B02'" becomes
    ''' "'A01','B02'", and an empty input becomes "''".
    ''' </summary>
    Private Function BuildCodeList(ByVal strVal As String) As String
        Dim parts() As String = strVal.Split(","c)
        For i As Integer = 0 To parts.Length - 1
            ' Surrounding quotes are stripped before escaping so that codes already quoted are not
            ' quoted twice.
            parts(i) = "'" & parts(i).Trim().Trim("'"c, """"c).Replace("\", "\\").Replace("'", "''") & "'"
        Next
        Return String.Join(",", parts)
    End Function

    ''' <summary>
    ''' Sets the same patient context that LoadValidateResult2 sets, then opens the dental dialog
    ''' directly; the button is disabled once the dialog closes.
    ''' </summary>
    Private Sub cmdDental2_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDental2.Click
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        sName = txtName.Text & " " & txtLName.Text
        Dim wForm As New frmDental()
        wForm.ShowDialog()
        cmdDental2.Enabled = False
    End Sub
End Class
