' Supports an outpatient service form: it checks a drug's stock, assigns dispensed drug rows to
' stock-withdrawal lots, and handles entry of the discharge type, referral hospital and referral
' cause. Values put into SQL text go through SqlText first. CheckDrugStock reports through the
' form field chkDrugAmount instead of a return value. CutStock reads m_drug_opd rows that have no
' lot yet and charges their amounts to d_drug_withdraw lots, splitting a row across two lots when
' needed. Discharge type "3" shows the referral panel, and the referral-cause check applies only
' in that case.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data
Imports MySql.Data.MySqlClient
Imports MySql.Data
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string; any other value is converted to text and
    ''' escaped by MySqlHelper for use inside a quoted MySQL literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySqlHelper.EscapeString(value.ToString())
    End Function
    ''' <summary>
    ''' Sets chkDrugAmount to False when the requested amount exceeds AMOUNT in d_drug_amount,
    ''' otherwise True. For example, a stock of 10 and a request of 12 gives -2, so the result is
    ''' False. If the drug has no row, chkDrugAmount keeps its earlier value.
    ''' </summary>
    Private Sub CheckDrugStock(ByVal strDIDSTD As String, ByVal strAmount As Integer)
        Dim iAmount As Integer

        Dim DTAMt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMOUNT", " d_drug_amount ", " WHERE DRUG_ID = '" & SqlText(strDIDSTD) & "'")
        If DTAMt.Tables(0).Rows.Count > 0 Then   ''แสดงว่ามียา
            iAmount = DTAMt.Tables(0).Rows(0)("AMOUNT")
            If iAmount - strAmount < 0 Then
                chkDrugAmount = False
            Else
                chkDrugAmount = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Each pass takes the newest m_drug_opd row for this drug and SEQ that has no LOT_NO and a
    ''' STATUS_AF other than '8'. Writing a LOT_NO onto that row takes it out of the next pass's
    ''' query. X starts at the requested amount and drops by each row's AMOUNT, so the loop ends
    ''' once that much has been handled.
    ''' </summary>
    Private Sub CutStock(ByVal strDID As String, ByVal strAmount As Integer, ByVal strSEQ As String)
        Dim X As Integer = strAmount
        Do While X > 0  ''ลูปตัดยา
            Dim DTO As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" ROWID,AMOUNT,SEQ ", _
                                                          " m_drug_opd ", " WHERE DIDSTD = '" & SqlText(strDID) & "' AND SEQ = '" & SqlText(strSEQ) & "' AND STATUS_AF <> '8' AND IFNULL(LOT_NO,'') ='' " & _
                                                          "ORDER BY DATE_SERV DESC,SEQ DESC LIMIT 1")
            Dim iAmountD As Integer = 0
            Dim strROWID As String
            ' If no unassigned row is left, X becomes 0, iAmountD is still 0, and the loop ends.
            If DTO.Tables(0).Rows.Count > 0 Then
                iAmountD = DTO.Tables(0).Rows(0)("AMOUNT")
                strROWID = DTO.Tables(0).Rows(0)("ROWID")
                ''Stock
                Dim DTW As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) AS USEDTOTAL,IFNULL(REAL_USED,0)+0 AS REAL_USED ", _
                                                           " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", _
                                                           " WHERE  DRUG_ID  = '" & SqlText(strDID) & "' AND  AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) >= " & iAmountD & " ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")
                If DTW.Tables(0).Rows.Count > 0 Then
                    Dim UsedTotal As Integer
                    Dim strWITHDRAW_NO As String
                    Dim keyRealUsed As Integer
                    Dim RowID As Integer
                    UsedTotal = DTW.Tables(0).Rows(0)("USEDTOTAL")
                    strWITHDRAW_NO = DTW.Tables(0).Rows(0)("ROWID")
                    keyRealUsed = DTW.Tables(0).Rows(0)("REAL_USED")
                    RowID = DTW.Tables(0).Rows(0)("ROWID")
                    ' The whole row fits in this lot. The row gets the lot's LOT_NO and
                    ' WITHDRAW_NO, and the lot's USED and REAL_USED both rise by the row amount.
                    If UsedTotal >= iAmountD Then
                        keyRealUsed = keyRealUsed + iAmountD ''Real Used
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '" & SqlText(DTW.Tables(0).Rows(0)("LOT_NO")) & "', WITHDRAW_NO = '" & SqlText(DTW.Tables(0).Rows(0)("WITHDRAW_NO")) & "'", " ROWID = '" & SqlText(strROWID) & "'")
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & iAmountD & ",REAL_USED = " & keyRealUsed & "", " ROWID = '" & RowID & "'")
                        ''----------------------------------------------------------------------------
                    Else
                        ' The row does not fit in this lot, so it is split. For example, with a
                        ' row of 10 and a lot with 6 left, the row is cut to 6 and charged to this
                        ' lot, and the remaining 4 go to a second lot.
                        Dim ResultCutD As Integer = iAmountD - UsedTotal
                        keyRealUsed = keyRealUsed + UsedTotal ''Real_Used
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & UsedTotal & "', LOT_NO = '" & SqlText(DTW.Tables(0).Rows(0)("LOT_NO")) & "', WITHDRAW_NO = '" & SqlText(DTW.Tables(0).Rows(0)("WITHDRAW_NO")) & "'", " ROWID = '" & SqlText(strROWID) & "'")
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & UsedTotal & ",REAL_USED = " & keyRealUsed & "", " ROWID = '" & RowID & "'")

                        ''CUT Again

                        Dim DTW1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) AS USEDTOTAL,REAL_USED ", _
                                                   " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", _
                                                   " WHERE  DRUG_ID  = '" & SqlText(tmpDIDSTD) & "' AND AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) >=  " & ResultCutD & "  ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")
                        If DTW1.Tables(0).Rows.Count > 0 Then
                            Dim UsedTotalResult As Integer
                            Dim LotNold As String
                            Dim WithDrawNold As String
                            Dim keyRealUsedResult As Integer
                            Dim RowIDResult As Integer
                            UsedTotalResult = DTW1.Tables(0).Rows(0)("USEDTOTAL")
                            LotNold = DTW1.Tables(0).Rows(0)("LOT_NO")
                            WithDrawNold = DTW1.Tables(0).Rows(0)("WITHDRAW_NO")
                            keyRealUsedResult = DTW1.Tables(0).Rows(0)("REAL_USED")
                            RowIDResult = DTW1.Tables(0).Rows(0)("ROWID")
                            keyRealUsedResult = keyRealUsedResult + ResultCutD

                            ' Copies the original m_drug_opd row into a new row. The new row gets
                            ' AMOUNT set to the remaining amount and the second lot's LOT_NO and
                            ' WITHDRAW_NO, so the two rows together keep the original amount.
                            Call ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("INSERT INTO m_drug_opd(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,LOT_NO,WITHDRAW_NO) SELECT HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,'" & ResultCutD & "',UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,'" & SqlText(LotNold) & "','" & SqlText(WithDrawNold) & "' FROM m_drug_opd WHERE ROWID = '" & SqlText(strROWID) & "' ")
                            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & ResultCutD & ",REAL_USED = " & keyRealUsedResult & "", " ROWID = '" & RowIDResult & "'")
                        End If
                    End If

                End If
            Else
                X = 0
            End If
            X = X - iAmountD
        Loop
    End Sub
    ''' <summary>
    ''' On Enter, the discharge-type code is validated. Because VB's And does not short-circuit,
    ''' CheckTYPEOUT runs even when the masked box holds only underscores. An empty box counts as
    ''' valid and is copied into the combo. Code "3" opens the referral panel and moves to the
    ''' hospital field; any other code hides the panel and focuses Save.
    ''' </summary>
    Private Sub txtTYPEOUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEOUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtTYPEOUT.Text.Replace("_", "") <> "" And CheckTYPEOUT(txtTYPEOUT.Text) = False Then
                    MessageBox.Show("บันทึกรหัสสรุปการให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPEOUT.Select()
                    txtTYPEOUT.SelectAll()
                Else
                    cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
                    If txtTYPEOUT.Text = "3" Then
                        PanelReferOut.Visible = True
                        txtREFEROUTHOSP.Select()
                    Else
                        PanelReferOut.Visible = False
                        cmdSave.Focus()
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation when focus leaves the box, without moving focus on success. On
    ''' failure the text is reselected, so the user can retype it at once.
    ''' </summary>
    Private Sub txtTYPEOUT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPEOUT.Leave
        If txtTYPEOUT.Text.Replace("_", "") <> "" And CheckTYPEOUT(txtTYPEOUT.Text) = False Then
            MessageBox.Show("บันทึกรหัสสรุปการให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTYPEOUT.Select()
            txtTYPEOUT.SelectAll()
        Else
            cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
            If txtTYPEOUT.Text = "3" Then
                PanelReferOut.Visible = True
            Else
                PanelReferOut.Visible = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Keeps the text box in step with a choice made in the combo and applies the same panel and
    ''' focus rule for code "3".
    ''' </summary>
    Private Sub cboTYPEOUT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEOUT.SelectionChangeCommitted
        txtTYPEOUT.Text = cboTYPEOUT.SelectedValue
        If txtTYPEOUT.Text = "3" Then
            PanelReferOut.Visible = True
            txtREFEROUTHOSP.Select()
        Else
            PanelReferOut.Visible = False
            cmdSave.Focus()
        End If

    End Sub
    ''' <summary>
    ''' After a valid or empty hospital code, the box color is reset and the label shows the name
    ''' from SELECT_NAME_HOSPITAL. An invalid code turns the box light pink and keeps focus there.
    ''' </summary>
    Private Sub txtREFEROUTHOSP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREFEROUTHOSP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtREFEROUTHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtREFEROUTHOSP.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtREFEROUTHOSP.BackColor = Color.LightPink
                    txtREFEROUTHOSP.Select()
                    txtREFEROUTHOSP.SelectAll()
                Else
                    txtREFEROUTHOSP.BackColor = System.Drawing.SystemColors.Window
                    lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                    txtCAUSEOUT.Select()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same check as the Enter handler, run when focus leaves the box; it neither moves focus on
    ''' success nor restores it elsewhere.
    ''' </summary>
    Private Sub txtREFEROUTHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtREFEROUTHOSP.Leave
        If txtREFEROUTHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtREFEROUTHOSP.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtREFEROUTHOSP.BackColor = Color.LightPink
            txtREFEROUTHOSP.Select()
            txtREFEROUTHOSP.SelectAll()
        Else
            txtREFEROUTHOSP.BackColor = System.Drawing.SystemColors.Window
            lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
        End If
    End Sub

    ''' <summary>
    ''' An invalid referral cause is rejected only when the discharge type is "3". For any other
    ''' type the text is copied to the combo unchecked.
    ''' </summary>
    Private Sub txtCAUSEOUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCAUSEOUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCAUSEOUT.Text.Replace("_", "") <> "" And CheckCAUSEOUT(txtCAUSEOUT.Text) = False And txtTYPEOUT.Text = "3" Then
                    MessageBox.Show("บันทึกรหัสสาเหตุการส่งต่อไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCAUSEOUT.Select()
                    txtCAUSEOUT.SelectAll()
                Else
                    cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
                    cmdSave.Focus()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Repeats the cause check when focus leaves the box, again enforcing it only for discharge
    ''' type "3".
    ''' </summary>
    Private Sub txtCAUSEOUT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAUSEOUT.Leave
        If txtCAUSEOUT.Text.Replace("_", "") <> "" And CheckCAUSEOUT(txtCAUSEOUT.Text) = False And txtTYPEOUT.Text = "3" Then
            MessageBox.Show("บันทึกรหัสสาเหตุการส่งต่อไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCAUSEOUT.Select()
            txtCAUSEOUT.SelectAll()
        Else
            cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
        End If
    End Sub
    ''' <summary>
    ''' pPID carries the patient ID to frmLabHx. ShowDialog is modal, so pPID is cleared only after
    ''' the lab history window closes.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        pPID = txtPID.Text
        Dim LABHX As New frmLabHx
        LABHX.ShowDialog()
        pPID = ""
    End Sub

End Class
