' Handles the drug-and-dose part of the service form. When a drug is picked from ListView8, it is
' checked for allergy, for interaction with the drugs in ListView4 and for interaction with drugs
' dispensed recently. Typing in txtDose1 then looks up doses for that drug in ListView15. The
' chosen amount is checked against stock and priced before focus moves on to txtDrugPayprice. The
' handlers share form-level state: tmpDIDSTD (the current drug), tmpDRUGPRICE, tmpDrugAmountTotal
' and tmpDRowID. These are filled by cmdDrugSearch_Click or by the ListView8 path before the dose
' and amount handlers read them.
Imports FenvaTro.ClsBusiness
Imports System.Data.OleDb
Imports ThaiIDCard
Imports WebCam_Capture

Partial Public Class frmService
    Inherits System.Windows.Forms.Form


#Region "Search Dose"
    '===================== DOSE =======================

    Private Sub DisplayDataDose(ByVal ds As DataSet)

        Cursor.Current = Cursors.WaitCursor
        Try

            ' Rows are rebuilt from scratch each time. BeginUpdate/EndUpdate suppress repainting
            ' while the list is refilled.
            ListView15.Items.Clear()
            ListView15.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim li As ListViewItem
                ' Column order ROWID, DOSE_PREFIX, DRUG_DOSE must match the SubItems indexes 0, 1,
                ' 2 that Listview15Action reads. Null cells become "-" or "" so each row keeps all
                ' three columns.
                If Not IsDBNull(dr("ROWID")) Then
                    li = ListView15.Items.Add(dr("ROWID"))
                Else
                    li = ListView15.Items.Add("-")
                End If
                If Not IsDBNull(dr("DOSE_PREFIX")) Then
                    li.SubItems.Add(dr("DOSE_PREFIX"))
                Else
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("DRUG_DOSE")) Then
                    li.SubItems.Add(dr("DRUG_DOSE"))
                Else
                    li.SubItems.Add("")
                End If


                ' Stripes the list: rows with index 0, 2, 4 and so on get an ivory background.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = System.Drawing.Color.Ivory
                End If
            Next
            ListView15.EndUpdate()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, _
             MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    '//=============================== SEARCH DOSE ======================================\\
    Private Sub txtDose1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDose1.KeyDown
        ' Down arrow moves from the text box into the suggestion list and selects the first row.
        ' Selecting it fires ItemSelectionChanged, which copies that row into the dose fields.
        If e.KeyCode = Keys.Down Then
            ListView15.Focus()
            If ListView15.Items.Count > 0 Then
                ListView15.Items(0).Selected = True
            End If
        End If
    End Sub
    Private Sub txtDose1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDose1.KeyUp
        Dim ds As DataSet
        Try
            ' An empty box runs no query and leaves the list as it was. Spaces are removed from
            ' both the column and the typed text, so typing "1 x" matches a prefix stored as "1x".
            ' Only active rows (STATUS_AF = '1') of the current tmpDIDSTD are searched.
            If txtDose1.Text.Length > 0 Then
                ds = Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", _
                                                  "d_drug_dose", _
                                                  " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND (REPLACE(DOSE_PREFIX,' ','') LIKE '%" & txtDose1.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''") & "%') AND STATUS_AF = '1' ORDER BY DRUG_DOSE")

                ' With no match the list is hidden and emptied, so stale rows cannot be picked.
                ' Any error is swallowed without a message.
                If ds.Tables(0).Rows.Count > 0 Then
                    ListView15.Visible = True
                    Call DisplayDataDose(ds)
                Else
                    ListView15.Visible = False
                    ListView15.Items.Clear()
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Private Sub Listview15Action()
        Dim i As Integer
        ' Copies the selected row into the code, prefix and dose boxes. If several rows are
        ' selected, the last one wins.
        For i = 0 To ListView15.SelectedItems.Count - 1
            Dim li As ListViewItem
            li = ListView15.SelectedItems(i)
            txtDoseCode.Text = li.SubItems(0).Text
            txtDose1.Text = li.SubItems(1).Text
            txtDose2.Text = li.SubItems(2).Text
        Next
    End Sub
    ''' <summary>
    ''' A click both fills the fields and closes the list, then moves the user on to the amount.
    ''' </summary>
    Private Sub ListView15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView15.Click
        Call Listview15Action()
        ListView15.Visible = False
        txtPayAmount.SelectAll()
    End Sub
    ''' <summary>
    ''' Fires on every selection change, including arrow-key moves, so the fields follow the
    ''' highlighted row without closing the list.
    ''' </summary>
    Private Sub Listview15_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView15.ItemSelectionChanged
        Call Listview15Action()
    End Sub
    Private Sub Listview15_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView15.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Listview15Action()
                ListView15.Visible = False
                txtPayAmount.SelectAll()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
#End Region

    Private Sub Listview8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Dim dates As String
        Dim tmpds, ds1, ds2 As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                ' Three checks run in order before the drug is accepted: recorded allergy for this
                ' PID, interaction with each drug already in ListView4, and interaction with drugs
                ' dispensed within DAY_CHECK days. In each prompt, Yes cancels and returns focus
                ' to txtDNAME; No lets the next check run.
                If tmpDrugAllergy = True Then
                    ds2 = Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & tmpDIDSTD & "' AND STATUS_AF <> '8' AND PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' ")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        If MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ListView8.Visible = False
                            txtDNAME.Select()
                            txtDNAME.SelectAll()
                            Exit Sub
                        End If
                    End If
                End If

                ' Each ListView4 item text is used as a drug id to look up an interaction with the
                ' chosen drug. Only the first matching row's name and advice are shown.
                For i As Integer = 0 To ListView4.Items.Count - 1
                    ds1 = Lc_Business.SELECT_TABLE("DNAME,A.WARNNING", "d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND DRUG_INTER = '" & ListView4.Items(i).Text & "' AND A.STATUS_AF = '1' ")
                    If ds1.Tables(0).Rows.Count > 0 Then
                        If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds1.Tables(0).Rows(0)("DNAME") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds1.Tables(0).Rows(0)("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ListView8.Visible = False
                            txtDNAME.Select()
                            txtDNAME.SelectAll()
                            Exit Sub
                        End If
                    End If
                Next

                ' The formatted year is shifted down by 543 for the query. For example, "25670315"
                ' becomes 2567 − 543 = 2024, giving "20240315"; month and day are kept.
                dates = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                dates = CType(CDbl(dates.ToString.Substring(0, 4)) - 543, String) & dates.ToString.Substring(4, 4)

                '//=========================
                '//    ตรวจสอบปฎิกิริยา
                '//=========================
                tmpds = New DataSet
                ' Finds this patient's non-cancelled dispensings of any drug that interacts with
                ' tmpDIDSTD, dated on or after the service date minus that interaction's DAY_CHECK
                ' days.
                tmpds = Lc_Business.SELECT_TABLE("DATE_SERV,DNAME,WARNNING", _
                                                   "m_drug_opd A JOIN d_drug_inter B ON(A.DIDSTD = B.DRUG_ID) ", _
                                                   " WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND A.STATUS_AF <> '8' AND DIDSTD IN(SELECT DRUG_INTER FROM d_drug_inter WHERE DRUG_ID = '" & tmpDIDSTD & "') AND DATE_SERV >= DATE_FORMAT(ADDDATE(DATE(" & dates & "),- DAY_CHECK),'%Y%m%d')")

                If tmpds.Tables(0).Rows.Count > 0 Then
                    ' For display the stored year is shifted back up by 543. For example,
                    ' "20240315" is parsed as "25670315" and shown as "15 Mar 2567" in the current
                    ' culture's month names.
                    If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & tmpds.Tables(0).Rows(0)("DNAME") & vbNewLine & "จ่ายเเมื่อ " & Date.ParseExact(CType(CDbl(tmpds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543, String) & tmpds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & tmpds.Tables(0).Rows(0)("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        ListView8.Visible = False
                        txtDNAME.Select()
                        txtDNAME.SelectAll()
                        Exit Sub
                    End If
                End If

                ' Runs only when every check passed or the user answered No to each prompt. It
                ' then fills the drug, moves to the dose box and loads its doses.
                Call Listview8Action()
                ListView8.Visible = False
                txtDose1.Select()

                Call SearchDrugDose()

            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Private Sub cboDrugDose_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtPayAmount.Select()
    End Sub
    Private Sub txtPayAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPayAmount.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Rounds the amount to a whole number, so "2.6" becomes "3". Text that cannot
                    ' convert shows an error and keeps focus here.
                    txtPayAmount.Text = CDbl(txtPayAmount.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPayAmount.SelectAll()
                    Exit Sub
                End Try

                ' The stock limit applies only when dDrugStore is "1" and tmpDRowID is empty. When
                ' tmpDRowID is set, the amount is priced without comparing it to
                ' tmpDrugAmountTotal.
                If dDrugStore = "1" Then
                    If tmpDRowID = "" Then
                        If CInt(txtPayAmount.Text) > tmpDrugAmountTotal Then
                            MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtPayAmount.SelectAll()
                            Exit Sub
                        End If
                        ' Price is amount times unit price. For example, 3 × 12.5 is shown as
                        ' "37.50", and 1200 × 2 as "2,400.00".
                        lblDrugPrice.Text = (CDbl(txtPayAmount.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                        txtDrugPayprice.Select()
                    Else
                        lblDrugPrice.Text = (CDbl(txtPayAmount.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                        txtDrugPayprice.Select()
                        txtDrugPayprice.SelectAll()
                    End If
                Else
                    lblDrugPrice.Text = (CDbl(txtPayAmount.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                    txtDrugPayprice.Select()
                    txtDrugPayprice.SelectAll()
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the Enter logic when focus leaves the box. Because the Enter handler itself moves
    ''' focus to txtDrugPayprice, this also runs after Enter, so the rounding, stock check and price
    ''' are applied again.
    ''' </summary>
    Private Sub txtPayAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPayAmount.Leave
        Try
            txtPayAmount.Text = CDbl(txtPayAmount.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPayAmount.SelectAll()
            Exit Sub
        End Try

        If dDrugStore = "1" Then
            If tmpDRowID = "" Then
                If CInt(txtPayAmount.Text) > tmpDrugAmountTotal Then
                    MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPayAmount.SelectAll()
                    Exit Sub
                End If
                lblDrugPrice.Text = (CDbl(txtPayAmount.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                txtDrugPayprice.Select()
                txtDrugPayprice.SelectAll()
            Else
                lblDrugPrice.Text = (CDbl(txtPayAmount.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                txtDrugPayprice.Select()
                txtDrugPayprice.SelectAll()
            End If

        Else
            lblDrugPrice.Text = (CDbl(txtPayAmount.Text) * tmpDRUGPRICE).ToString("#,##0.00")
            txtDrugPayprice.Select()
            txtDrugPayprice.SelectAll()
        End If


    End Sub
    Private Sub lblDrugAllergy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDrugAllergy.Click
        ' The dialog gets the patient id through the shared pPID, so it must be set before
        ' ShowDialog.
        pPID = txtPID.Text
        Dim frm As New frmDrugAllergyService
        frm.ShowDialog()
    End Sub
    Private Sub cmdDrugSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugSearch.Click
        Dim frm As New frmDrugSelect
        Dim ds As DataSet
        ' The picker is modal. Its result is read from sDRUG_CODE after it closes, and an empty
        ' code means nothing is loaded.
        frm.ShowDialog()

        If sDRUG_CODE <> "" Then
            tmpDIDSTD = sDRUG_CODE
            ' Joins stock amounts with the price list for that code and keeps only drugs with
            ' STATUS '1'.
            ds = Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", _
                                          "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", _
                                          " WHERE DIDSTD = '" & sDRUG_CODE & "' AND B.STATUS = '1'  ORDER BY DNAME")
            ' Takes the first row only. It loads the charge item, name, default amount, unit name,
            ' price, cost and stock total that the amount handlers later check and price against.
            If ds.Tables(0).Rows.Count > 0 Then
                tmpCHARGEITEM = ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                txtDNAME.Text = ds.Tables(0).Rows(0).Item("DNAME").ToString
                txtPayAmount.Text = ds.Tables(0).Rows(0).Item("AMOUNT_DEFAULT").ToString
                lblUnit.Text = Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(0).Item("UNIT").ToString)
                tmpDRUGPRICE = CDbl(ds.Tables(0).Rows(0).Item("DRUG_PRICE").ToString)
                tmpDRUGCOST = CDbl(ds.Tables(0).Rows(0).Item("DRUG_COST").ToString)
                tmpDIDSTD = ds.Tables(0).Rows(0).Item("DIDSTD").ToString
                tmpUNIT = ds.Tables(0).Rows(0).Item("UNIT").ToString
                tmpDrugAmountTotal = CInt(ds.Tables(0).Rows(0).Item("AMOUNT"))
            End If

            ' Ends like the ListView8 path: focus goes to the dose box and doses for the new
            ' tmpDIDSTD are loaded.
            txtDose1.Select()
            Call SearchDrugDose()
        End If
    End Sub
End Class
