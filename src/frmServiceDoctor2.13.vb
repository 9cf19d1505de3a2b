' Keeps the drug list of a service visit on this form: it checks stock before a drug is added,
' assigns dispensed drug rows to withdrawal lots, deletes drug rows and lets the user edit list
' cells in place. Clicking ListView4 runs ListView4Action, which copies the selected row into
' form-level tmp* fields. cmdDrugDel_Click and the dose lookup then read those fields, so a row is
' selected before they run. When tmpUpdate is True, changes go to the m_drug_opd, d_drug_withdraw
' and d_drug_amount tables; otherwise only the list view changes. CutStock spreads a dispensed
' amount over lots and can split one m_drug_opd row into two.
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the form-level chkDrugAmount to True when the stock AMOUNT in d_drug_amount covers the
    ''' requested amount, and False otherwise. For example, stock 10 and a request of 12 gives 10 -
    ''' 12 = -2, so False. When the drug has no stock row, chkDrugAmount keeps its previous value.
    ''' </summary>
    Private Sub CheckDrugStock(ByVal strDIDSTD As String, ByVal strAmount As Integer)

        Dim IsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMOUNT", " d_drug_amount ", " WHERE DRUG_ID = '" & strDIDSTD & "'")

        Dim iRow As Integer
        Dim cAmount As Integer

        If IsData.Tables(0).Rows.Count > 0 Then

            ' iRow is never assigned, so it stays 0 and the first returned row is read.
            cAmount = CInt(IsData.Tables(0).Rows(iRow).Item("AMOUNT"))

            If (cAmount - strAmount) < 0 Then
                chkDrugAmount = False
            Else
                chkDrugAmount = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Gives lot numbers to this drug's unlotted m_drug_opd rows in visit strSEQ, one row per pass,
    ''' while cutAmount stays positive. Each pass takes the first withdrawal lot ordered by newest
    ''' DATE_OUT, then earliest DATE_EXPIRED, then ROWID.
    ''' </summary>
    Private Sub CutStock(ByVal strDID As String, ByVal strAmount As Integer, ByVal strSEQ As String)
        Dim cutAmount As Integer = strAmount
        Dim iRow As Integer
        Dim MAXAMOUNT As Integer
        Dim WITHDRAW_NO_OLD As String

        ' A row that gets a lot is no longer unlotted, so the next pass finds another row. For
        ' example, strAmount 5 and a first row of 3 leaves 2, and the loop looks up a further row.
        While cutAmount > 0
            ' Candidate rows are those not marked STATUS_AF '8' whose LOT_NO is null or empty.
            ' LIMIT 1 takes the newest by DATE_SERV, then by SEQ.
            Dim IsD_Drug_OPD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" ROWID,AMOUNT,SEQ ", " m_drug_opd ", " WHERE DIDSTD = '" & strDID & "' AND SEQ = '" & strSEQ & "' AND STATUS_AF <> '8' AND IFNULL(LOT_NO,'') ='' ORDER BY DATE_SERV DESC,SEQ DESC LIMIT 1")
            Dim OldAmount As Integer = 0
            Dim OLDROWID As String

            Dim chkUsed As Integer
            Dim chkRowID As Integer
            If IsD_Drug_OPD.Tables(0).Rows.Count > 0 Then
                OldAmount = CInt(IsD_Drug_OPD.Tables(0).Rows(iRow).Item("AMOUNT"))
                OLDROWID = IsD_Drug_OPD.Tables(0).Rows(iRow).Item("ROWID")
                ' USEDTOTAL is the lot's remaining quantity: AMOUNT_ALL minus USED and expired
                ' stock. Only lots holding at least the whole row amount are returned, and a null
                ' REAL_USED is read as 0.
                Dim IsDataAll As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) AS USEDTOTAL,IFNULL(REAL_USED,0)+0 AS REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & strDID & "' AND  AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) >= " & OldAmount & " ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")
                If IsDataAll.Tables(0).Rows.Count > 0 Then
                    MAXAMOUNT = CInt(IsDataAll.Tables(0).Rows(iRow).Item("USEDTOTAL"))
                    WITHDRAW_NO_OLD = IsDataAll.Tables(0).Rows(iRow).Item("ROWID")
                    chkUsed = CInt(IsDataAll.Tables(0).Rows(iRow).Item("REAL_USED"))
                    chkRowID = CInt(IsDataAll.Tables(0).Rows(iRow).Item("ROWID"))
                    ' When the whole row fits in the lot, the row takes that lot's LOT_NO and
                    ' WITHDRAW_NO. The lot's USED grows by the row amount, and REAL_USED becomes
                    ' its read value plus that amount, e.g. 4 + 3 = 7.
                    If MAXAMOUNT >= OldAmount Then
                        chkUsed = chkUsed + OldAmount
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("LOT_NO") & "', WITHDRAW_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("WITHDRAW_NO") & "'", " ROWID = '" & OLDROWID & "'")
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & OldAmount & ",REAL_USED = " & chkUsed & "", " ROWID = '" & chkRowID & "'")

                    Else
                        ' When the row is larger than the lot, the row is cut to MAXAMOUNT in this
                        ' lot. The rest, e.g. 10 - 6 = 4, goes into a second lot below.
                        Dim newAmount As Integer = OldAmount - MAXAMOUNT
                        chkUsed = chkUsed + MAXAMOUNT
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & MAXAMOUNT & "', LOT_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("LOT_NO") & "', WITHDRAW_NO = '" & IsDataAll.Tables(0).Rows(iRow).Item("WITHDRAW_NO") & "'", " ROWID = '" & OLDROWID & "'")
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & MAXAMOUNT & ",REAL_USED = " & chkUsed & "", " ROWID = '" & chkRowID & "'")

                        ' Searches for a lot holding the remainder, keyed by the form-level
                        ' tmpDIDSTD rather than strDID, so the lot found depends on that field's
                        ' current value.
                        Dim IsDataAll2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) AS USEDTOTAL,REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & tmpDIDSTD & "' AND AMOUNT_ALL - (USED + (IFNULL(EXPIRED_AMOUNT,0))) >=  " & newAmount & "  ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")

                        Dim used2 As Integer
                        Dim LOT_NO2 As String
                        Dim WITHDRAW_NO2 As String
                        Dim chkUsed2 As Integer
                        Dim chkRowID2 As Integer
                        If IsDataAll2.Tables(0).Rows.Count > 0 Then
                            used2 = CInt(IsDataAll2.Tables(0).Rows(iRow).Item("USEDTOTAL"))
                            LOT_NO2 = IsDataAll2.Tables(0).Rows(iRow).Item("LOT_NO")
                            WITHDRAW_NO2 = IsDataAll2.Tables(0).Rows(iRow).Item("WITHDRAW_NO")
                            chkUsed2 = CInt(IsDataAll2.Tables(0).Rows(iRow).Item("REAL_USED"))
                            chkRowID2 = CInt(IsDataAll2.Tables(0).Rows(iRow).Item("ROWID"))
                            chkUsed2 = chkUsed2 + newAmount
                            ' Copies the original row with AMOUNT set to the remainder and with
                            ' the second lot's LOT_NO and WITHDRAW_NO. The dispensing then sits in
                            ' two m_drug_opd rows.
                            Call ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("INSERT INTO m_drug_opd(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,LOT_NO,WITHDRAW_NO) SELECT HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,'" & newAmount & "',UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,'" & LOT_NO2 & "','" & WITHDRAW_NO2 & "' FROM m_drug_opd WHERE ROWID = '" & OLDROWID & "' ")
                            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & newAmount & ",REAL_USED = " & chkUsed2 & "", " ROWID = '" & chkRowID2 & "'")

                        End If
                    End If
                End If
            Else
                ' No unlotted row is left. OldAmount is still 0, so the subtraction below keeps
                ' cutAmount at 0 and the loop ends.
                cutAmount = 0
            End If
            ' Counts down by the row's full read amount, including any part moved to a split row.
            cutAmount = cutAmount - OldAmount
        End While

    End Sub
    ''' <summary>
    ''' Deletes the selected drug. When tmpUpdate is True the stored data is updated; otherwise only
    ''' the selected list items are removed. Afterwards the list is renumbered and recoloured, the
    ''' total is recomputed and the entry controls are reset.
    ''' </summary>
    Private Sub cmdDrugDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugDel.Click

        If tmpUpdate = True Then

            ' Builds D_UPDATE from the server time: it subtracts 543 from the first four
            ' characters and appends the next ten characters. VB converts the substring to a
            ' number for the subtraction.
            Dim D_UPDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate()).ToString.Substring(0, 4) - 543 & (ClsBusiness.Lc_Business.MySQL_Sysdate()).ToString.Substring(4, 10)

            ' A blank sSEQ means no visit is chosen. The warning is shown and nothing is deleted,
            ' whichever button is pressed.
            If ModVariable.sSEQ = "" Then
                MessageBox.Show("กรุณาเลือกการรับบริการใหม่อีกครั้งเนื่องจากเกิดความผิดพลาด!!!!", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                Exit Sub
            Else
                If MessageBox.Show("ยืนยันการลบข้อมูลยา? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If


                ' Without a lot number, d_drug_amount gets the selected amount back and only the
                ' selected list items are removed. The m_drug_opd row is not changed in this
                ' branch.
                If tmpS_LOT_NO = "" Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "AMOUNT = AMOUNT + '" & CInt(tmpS_AMOUNT) & "' ", " DRUG_ID = '" & tmpS_DIDSTD & "'")

                    Dim ii As Integer
                    For ii = ListView4.Items.Count - 1 To 0 Step -1
                        If ListView4.Items(ii).Selected Then
                            ListView4.Items.RemoveAt(ii)
                        End If
                    Next

                Else
                    ' With a lot number, the lot, withdrawal number and amount are read back from
                    ' the stored row by ROWID rather than taken from the list.
                    Dim IsD_Drug_OPD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LOT_NO,DIDSTD,WITHDRAW_NO,AMOUNT ", " m_drug_opd ", " WHERE  ROWID = '" & tmpDRowID & "'")
                    Dim LOT_NO_OLD As String
                    Dim DIDSTD_OLD As String
                    Dim WITHDRAW_NO_OLD As String
                    Dim AMOUNT_OLD As String
                    If IsD_Drug_OPD.Tables(0).Rows.Count > 0 Then
                        LOT_NO_OLD = IsD_Drug_OPD.Tables(0).Rows(0).Item("LOT_NO")
                        DIDSTD_OLD = IsD_Drug_OPD.Tables(0).Rows(0).Item("DIDSTD")
                        WITHDRAW_NO_OLD = IsD_Drug_OPD.Tables(0).Rows(0).Item("WITHDRAW_NO")
                        AMOUNT_OLD = IsD_Drug_OPD.Tables(0).Rows(0).Item("AMOUNT")

                        ' Returns the amount to the matching lot by lowering both USED and
                        ' REAL_USED, e.g. USED 7 with AMOUNT 3 becomes 4. The lot is matched by
                        ' the selected tmpS_DIDSTD plus the stored lot and withdrawal numbers.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED - " & AMOUNT_OLD & ",REAL_USED = REAL_USED - " & CInt(AMOUNT_OLD) & "", " DRUG_ID = '" & tmpS_DIDSTD & "' AND LOT_NO = '" & LOT_NO_OLD & "' AND WITHDRAW_NO = '" & WITHDRAW_NO_OLD & "'")

                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT + " & AMOUNT_OLD & "", " DRUG_ID = '" & DIDSTD_OLD & "'")

                    End If
                    ' The row is kept but marked STATUS_AF '8', and its lot fields are cleared.
                    ' Queries in this form exclude STATUS_AF '8', so such rows no longer appear.
                    ' This update runs even when the lookup above found no row.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8',LOT_NO = '',WITHDRAW_NO = '', D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & ModVariable.vUSERID & "' ", "ROWID = '" & tmpDRowID & "'")

                    ' Reloads the visit's remaining drugs so the list matches the database.
                    Dim ADrug As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & ModVariable.sSEQ & "' AND PID = '" & ModVariable.pPID & "' AND STATUS_AF <> '8' ")
                    If ADrug.Tables(0).Rows.Count > 0 Then
                        DisplayDataView4(ADrug)

                    Else
                        ListView4.Items.Clear()
                    End If

                End If

            End If


        Else
            ' Without tmpUpdate, only the selected items are removed. Walking from the last index
            ' down keeps the remaining indexes valid during removal.
            Dim jj As Integer
            For jj = ListView4.Items.Count - 1 To 0 Step -1
                If ListView4.Items(jj).Selected Then
                    ListView4.Items.RemoveAt(jj)
                End If
            Next
        End If

        Dim kk As Integer
        Dim dp As Double
        dp = 0
        ' Sums the numeric text of column 2 and rewrites column 1 as a running number plus column
        ' 18's text, e.g. the third item becomes "3. " followed by that text. Even indexes are
        ' painted Honeydew and odd ones White, so the stripes stay right after removals. Each item
        ' needs at least 21 subitems.
        For kk = 0 To ListView4.Items.Count - 1
            dp = dp + CDbl(ListView4.Items(kk).SubItems(2).Text)
            ListView4.Items(kk).SubItems(1).Text = (kk + 1).ToString & ". " & ListView4.Items(kk).SubItems(18).Text
            If kk Mod 2 = 0 Then
                ListView4.Items(kk).SubItems(0).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(1).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(2).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(3).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(4).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(5).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(6).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(7).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(8).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(9).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(10).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(11).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(12).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(13).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(14).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(15).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(16).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(17).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(18).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(19).BackColor = Color.Honeydew
                ListView4.Items(kk).SubItems(20).BackColor = Color.Honeydew
            Else
                ListView4.Items(kk).SubItems(0).BackColor = Color.White
                ListView4.Items(kk).SubItems(1).BackColor = Color.White
                ListView4.Items(kk).SubItems(2).BackColor = Color.White
                ListView4.Items(kk).SubItems(3).BackColor = Color.White
                ListView4.Items(kk).SubItems(4).BackColor = Color.White
                ListView4.Items(kk).SubItems(5).BackColor = Color.White
                ListView4.Items(kk).SubItems(6).BackColor = Color.White
                ListView4.Items(kk).SubItems(7).BackColor = Color.White
                ListView4.Items(kk).SubItems(8).BackColor = Color.White
                ListView4.Items(kk).SubItems(9).BackColor = Color.White
                ListView4.Items(kk).SubItems(10).BackColor = Color.White
                ListView4.Items(kk).SubItems(11).BackColor = Color.White
                ListView4.Items(kk).SubItems(12).BackColor = Color.White
                ListView4.Items(kk).SubItems(13).BackColor = Color.White
                ListView4.Items(kk).SubItems(14).BackColor = Color.White
                ListView4.Items(kk).SubItems(15).BackColor = Color.White
                ListView4.Items(kk).SubItems(16).BackColor = Color.White
                ListView4.Items(kk).SubItems(17).BackColor = Color.White
                ListView4.Items(kk).SubItems(18).BackColor = Color.White
                ListView4.Items(kk).SubItems(19).BackColor = Color.White
                ListView4.Items(kk).SubItems(20).BackColor = Color.White
            End If
        Next

        ' Shows the sum with thousands separators and two decimals, e.g. 1234.5 as 1,234.50.
        txtSunDrugPrice.Text = dp.ToString("#,##0.00")

        ' Clears the entry controls and disables delete until another row is selected.
        txtDNAME.Enabled = True
        txtDNAME.Text = ""
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDNAME.Select()
        tmpDRUGPRICE = 0
        lblUnit.Text = ""
        cmdDrugDel.Enabled = False
        cmdDrugAdd.Enabled = True
        tmpDRowID = ""
        txtDoseCode.Text = ""
    End Sub
    ''' <summary>
    ''' Copies the selected list row into form-level tmp* fields used by delete, CutStock and the
    ''' dose lookup. With several rows selected, the last one's values remain. With tmpUpdate True,
    ''' the stored row is then reloaded by ROWID to fill amount, price and payment; otherwise every
    ''' value comes from the list columns.
    ''' </summary>
    Private Sub ListView4Action()
        ListView99.Visible = False
        If tmpUpdate = True Then
            Dim i As Integer
            Dim lvs As ListViewItem
            cmdDrugAdd.Enabled = True
            cmdDrugDel.Enabled = True
            For i = 0 To ListView4.SelectedItems.Count - 1
                lvs = ListView4.SelectedItems.Item(i)

                tmpS_DIDSTD = lvs.SubItems(0).Text       'DIDSTD
                tmpS_LOT_NO = lvs.SubItems(15).Text        'Lot No
                tmpS_AMOUNT = lvs.SubItems(2).Text       'Amount

                tmpDRUGPRICE = CDbl(lvs.SubItems(11).Text)    'ราคาขาย
                tmpDRUGCOST = CDbl(lvs.SubItems(12).Text)     'ราคาทุน
                tmpWITHDRAW_NO = lvs.SubItems(16).Text
                tmpDRowID = lvs.SubItems(17).Text         'ROWID
                lvItem = lvs.Index
            Next

            ' A row marked STATUS_AF '8' returns nothing, so those fields keep the previous
            ' selection's values.
            Dim IsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drug_opd", "WHERE ROWID = '" & tmpDRowID & "' AND STATUS_AF <> '8'")

            Dim iRow As Integer

            If IsData.Tables(0).Rows.Count > 0 Then

                tmpDIDSTD = CStr(IsData.Tables(0).Rows(iRow).Item("DIDSTD"))

                txtDrugAMOUNT.Text = IsData.Tables(0).Rows(iRow).Item("AMOUNT")
                tmpDAmount = CStr(CInt(IsData.Tables(0).Rows(iRow).Item("AMOUNT")))
                ' Shows DRUGPRICE times AMOUNT with two decimals, e.g. 2.5 times 4 gives 10.00.
                lblDrugPrice.Text = CDbl(IsData.Tables(0).Rows(iRow).Item("DRUGPRICE") * IsData.Tables(0).Rows(iRow).Item("AMOUNT")).ToString("0.00")

                ' An empty PAYPRICE is shown as 0.00.
                If IsData.Tables(0).Rows(iRow).Item("PAYPRICE") <> "" Then
                    txtDrugPAY.Text = CStr(IsData.Tables(0).Rows(iRow).Item("PAYPRICE"))
                Else
                    txtDrugPAY.Text = "0.00"
                End If

                tmpDIDSTD = IsData.Tables(0).Rows(0).Item("DIDSTD").ToString
                tmpUNIT = IsData.Tables(0).Rows(0).Item("UNIT").ToString
                tmpLOT_NO = IsData.Tables(0).Rows(0).Item("LOT_NO").ToString
                tmpWITHDRAW_NO = IsData.Tables(0).Rows(0).Item("WITHDRAW_NO").ToString
                tmpCHARGEITEM = IsData.Tables(0).Rows(iRow).Item("CHARGEITEM")

            End If

        Else
            Dim i As Integer
            Dim lvs As ListViewItem
            cmdDrugAdd.Enabled = True
            cmdDrugDel.Enabled = True
            For i = 0 To ListView4.SelectedItems.Count - 1
                lvs = ListView4.SelectedItems.Item(i)
                lvItem = lvs.Index

                tmpDIDSTD = lvs.SubItems(0).Text
                tmpDAmount = lvs.SubItems(2).Text

                tmpUNIT = lvs.SubItems(10).Text
                tmpLOT_NO = lvs.SubItems(15).Text
                tmpWITHDRAW_NO = lvs.SubItems(16).Text
                tmpCHARGEITEM = lvs.SubItems(9).Text

                tmpDRowID = lvs.SubItems(17).Text      'ROWID

                tmpDRUGPRICE = CDbl(lvs.SubItems(11).Text)
                tmpDRUGCOST = CDbl(lvs.SubItems(12).Text)
            Next
        End If
    End Sub

    Private Sub ListView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView4.Click
        Call ListView4Action()
    End Sub

    ''' <summary>
    ''' After the selection is copied, places txtDrugAmountEdit over the clicked cell when it is
    ''' column 2 (cDrugEdit "1") or column 13 (cDrugEdit "2"). Clicks on other columns or on empty
    ''' space go no further.
    ''' </summary>
    Private Sub ListView4_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView4.MouseClick
        Call ListView4Action()
        CurrentItem = ListView4.GetItemAt(e.X, e.Y)
        If CurrentItem Is Nothing Then
            Exit Sub
        End If
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
        Dim idx As Integer = CurrentItem.SubItems.IndexOf(CurrentSB)
        Select Case idx
            Case 2
                cDrugEdit = "1"
            Case 13
                cDrugEdit = "2"
                ' For column 13, the drug's active doses (STATUS_AF '1') are listed in ListView99;
                ' with none, that list is hidden and cleared.
                Dim IsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")

                If IsData.Tables(0).Rows.Count > 0 Then
                    ListView99.Visible = True
                    DisplayDataDose2(IsData)
                Else
                    ListView99.Visible = False
                    ListView99.Items.Clear()
                End If
            Case Else
                Exit Sub
        End Select
        Dim lft As Integer
        Dim H As Integer
        ' Cell bounds are relative to ListView4, so its Left and Top are added to place the box on
        ' the form, 2 pixels to the right of the cell edge.
        lft = CurrentSB.Bounds.Left + 2
        H = CurrentSB.Bounds.Width
        txtDrugAmountEdit.Visible = True
        txtDrugAmountEdit.Text = CurrentSB.Text
        txtDrugAmountEdit.SetBounds(lft + ListView4.Left, CurrentSB.Bounds.Top + ListView4.Top, H, CurrentSB.Bounds.Height)
        txtDrugAmountEdit.Focus()
        txtDrugAmountEdit.SelectAll()

    End Sub

End Class
