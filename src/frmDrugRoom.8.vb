' Drug-room form logic that records a remark for each patient, assigns stock lots to dispensed
' drug lines that have none, and rebuilds stock balances. Lot assignment goes through CutStock,
' which is called once per lotless line. The cut-stock button feeds it the rows already loaded in
' the shared dsRx set, and the clear-stock button feeds it every patient visit it finds with
' lotless lines. CutStock writes a lot, withdraw number, price and cost onto the dispensed line
' and raises USED and REAL_USED on the chosen withdraw row. Process recomputes REAL_USED and
' EXPIRED_AMOUNT from the dispensed and expiry tables, then regenerates the d_drug_amount summary.
' All SQL is built as text, with most text values escaped first.
Imports Microsoft.Reporting.WinForms
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Button1 and Button2 in this code switch this timer off and on.
    ''' </summary>
    Friend WithEvents Timer1 As Timer

#Region " PROPERTIES "

#End Region
    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal. Backslashes are doubled before
    ''' quotes, so a backslash added for one quote is not escaped a second time; for example a\'b
    ''' becomes a\\''b. A Nothing value converts to an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Saves the remark text for the PID in the text box. An existing row is updated even when the
    ''' text is empty, but a new row is inserted only when there is text to store.
    ''' </summary>
    Private Sub DrugRemark()
        Dim ds As DataSet = Lc_Business.SELECT_DATA("d_drug_remark", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The first four characters of the server date are read as a year and 543 is
            ' subtracted from them. The next ten characters are then appended unchanged.
            Dim xDate As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            Lc_BusinessEntity.Updatem_table("d_drug_remark", " REMARK = '" & txtDrugRemark.Text.Replace("\", "\\").Replace("'", "''") & "', D_UPDATE = '" & xDate & "',USER_REC = '" & SqlText(vUSERID) & "' ", "PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'")
        Else
            If txtDrugRemark.Text <> "" Then
                Dim xDate As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Lc_BusinessEntity.Insertm_table("d_drug_remark (PID,REMARK,D_UPDATE,USER_REC)", "'" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "','" & txtDrugRemark.Text.Replace("\", "\\").Replace("'", "''") & "','" & xDate & "','" & SqlText(vUSERID) & "'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the remark box from the PID's stored row, or clears it when there is no row, so the
    ''' remark from a previous patient does not carry over.
    ''' </summary>
    Private Sub DrugRemarkShow()
        Dim ds As DataSet = Lc_Business.SELECT_DATA("d_drug_remark", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            txtDrugRemark.Text = ds.Tables(0).Rows(0)("REMARK")
        Else
            txtDrugRemark.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Assigns lots only to the lines in dsRx that have no lot; lines that already have one are
    ''' skipped. SearchDrug and SumChargeItem then run afterwards to show the updated lines and
    ''' charges.
    ''' </summary>
    Private Sub cmdCutStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCutStock.Click
        Dim i As Integer
        Dim tmpAmount As String, tmpDate As String, tmpDIDSTD As String, tmpCRowID As String
        Dim tmpSEQ As String
        If dsRx.Tables(0).Rows.Count = 0 Then Exit Sub
        For i = 0 To dsRx.Tables(0).Rows.Count - 1
            With dsRx
                If IsDBNull(.Tables(0).Rows(i)("LOT_NO")) Or .Tables(0).Rows(i)("LOT_NO") = "" Then

                    tmpDate = .Tables(0).Rows(i)("DATE_SERV")
                    tmpAmount = .Tables(0).Rows(i)("AMOUNT")
                    tmpDIDSTD = .Tables(0).Rows(i)("DIDSTD")
                    tmpCRowID = .Tables(0).Rows(i)("ROWID")
                    tmpSEQ = .Tables(0).Rows(i)("SEQ")

                    ' AMOUNT is passed as a string and converted implicitly to CutStock's Integer
                    ' parameter, so a non-numeric amount fails here.
                    Call CutStock(tmpDIDSTD, tmpAmount, tmpSEQ)
                End If
            End With
        Next
        Call SearchDrug()
        Call SumChargeItem()
    End Sub
    ''' <summary>
    ''' Assigns stock to the newest lotless, non-status-8 line for this drug and SEQ. Lots come from
    ''' withdraw rows of TYPE_OUT 1 that are not locked, taking the earliest DATE_OUT first, then
    ''' the earliest expiry, then ROWID. The loop counter starts at the requested amount and drops
    ''' by each line's amount. With an amount of 10 and a line of 10, one pass brings it to 0 and
    ''' the loop ends.
    ''' </summary>
    Private Sub CutStock(ByVal strDID As String, ByVal strAmount As Integer, ByVal strSEQ As String)
        Dim i As Integer = strAmount
        While i > 0
            Dim ds As DataSet = Lc_Business.SELECT_TABLE(" ROWID,AMOUNT,SEQ ", " m_drug_opd ", " WHERE DIDSTD = '" & SqlText(strDID) & "' AND SEQ = '" & SqlText(strSEQ) & "' AND STATUS_AF <> '8' AND IFNULL(LOT_NO,'') ='' ORDER BY DATE_SERV DESC,SEQ DESC LIMIT 1")
            Dim AAmount As Integer = 0, ARowID As String
            ' When no matching line is left, i is set to 0 and AAmount stays 0, so the subtraction
            ' below leaves 0 and the loop stops.
            If ds.Tables(0).Rows.Count > 0 Then
                AAmount = ds.Tables(0).Rows(0)("AMOUNT")
                ARowID = ds.Tables(0).Rows(0)("ROWID")

                ' Remaining stock on a lot is AMOUNT_ALL minus USED minus EXPIRED_AMOUNT. Only
                ' lots with at least the line's full amount qualify, and if none does, the line
                ' keeps an empty lot.
                Dim dsLot As DataSet = Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - ((USED+0) + (IFNULL(EXPIRED_AMOUNT,0)+0)) AS USEDTOTAL,IFNULL(REAL_USED,0)+0 AS REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & SqlText(strDID) & "' AND  AMOUNT_ALL - ((USED+0) + (IFNULL(EXPIRED_AMOUNT,0)+0)) >= " & AAmount & " AND TYPE_OUT = '1' AND  IFNULL(DATA_LOCK,'') <> '1' ORDER BY B.DATE_OUT,DATE_EXPIRED,A.ROWID")
                If dsLot.Tables(0).Rows.Count > 0 Then

                    Dim tmpLot As String, UnitCost As Integer, UnitPrice As Integer, WithDrawID As String, RowID As Integer, RealUsed As Integer

                    Dim QtyAmount As Integer = dsLot.Tables(0).Rows(0)("USEDTOTAL")
                    WithDrawID = dsLot.Tables(0).Rows(0)("ROWID")
                    RealUsed = dsLot.Tables(0).Rows(0)("REAL_USED")
                    RowID = dsLot.Tables(0).Rows(0)("ROWID")
                    UnitPrice = dsLot.Tables(0).Rows(0)("UNIT_PRICE")
                    UnitCost = dsLot.Tables(0).Rows(0)("UNIT_COST")

                    ' Here the whole line fits in the lot: it gets the lot's price, cost, lot and
                    ' withdraw number, and USED grows by the line amount.
                    If QtyAmount >= AAmount Then
                        RealUsed = RealUsed + AAmount

                        Lc_BusinessEntity.Updatem_table("m_drug_opd", "DRUGPRICE = '" & UnitPrice & "',DRUGCOST = '" & UnitCost & "', LOT_NO = '" & SqlText(dsLot.Tables(0).Rows(0)("LOT_NO")) & "', WITHDRAW_NO = '" & SqlText(dsLot.Tables(0).Rows(0)("WITHDRAW_NO")) & "'" _
                                                , " ROWID = '" & SqlText(ARowID) & "'")
                        Call Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & AAmount & ",REAL_USED = " & RealUsed & "", " ROWID = '" & RowID & "'")

                    Else
                        ' Here the line is split. With a line of 10 and a lot holding 6, the
                        ' original line is cut to 6 on the first lot, and NAmount is 4.
                        Dim NAmount As Integer = AAmount - QtyAmount
                        RealUsed = RealUsed + QtyAmount

                        Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & QtyAmount & "',DRUGPRICE = '" & UnitPrice & "',DRUGCOST = '" & UnitCost & "', LOT_NO = '" & SqlText(dsLot.Tables(0).Rows(0)("LOT_NO")) & "', WITHDRAW_NO = '" & SqlText(dsLot.Tables(0).Rows(0)("WITHDRAW_NO")) & "'" _
                        , " ROWID = '" & SqlText(ARowID) & "'")

                        Call Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & QtyAmount & ",REAL_USED = " & RealUsed & "", " ROWID = '" & RowID & "'")

                        ' A second lot must hold the full remainder, NAmount. When one is found, a
                        ' copy of the original line is inserted with amount NAmount and that lot's
                        ' lot and withdraw numbers.
                        Dim dsLot2 As DataSet = Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,AMOUNT_ALL - ((USED+0) + (IFNULL(EXPIRED_AMOUNT,0)+0)) AS USEDTOTAL,REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & SqlText(strDID) & "' AND AMOUNT_ALL - ((USED+0) + (IFNULL(EXPIRED_AMOUNT,0)+0)) >=  " & NAmount & " AND TYPE_OUT = '1' AND  IFNULL(DATA_LOCK,'') <> '1' ORDER BY B.DATE_OUT,DATE_EXPIRED,A.ROWID")
                        If dsLot2.Tables(0).Rows.Count > 0 Then
                            QtyAmount = dsLot2.Tables(0).Rows(0)("USEDTOTAL")
                            tmpLot = dsLot2.Tables(0).Rows(0)("LOT_NO")
                            Dim tmpWithdrawNo As String = dsLot2.Tables(0).Rows(0)("WITHDRAW_NO")
                            RealUsed = dsLot2.Tables(0).Rows(0)("REAL_USED")
                            RowID = dsLot2.Tables(0).Rows(0)("ROWID")
                            UnitPrice = dsLot2.Tables(0).Rows(0)("UNIT_PRICE")
                            UnitCost = dsLot2.Tables(0).Rows(0)("UNIT_COST")

                            RealUsed = RealUsed + NAmount
                            Lc_BusinessEntity.UpdateSQL("INSERT INTO m_drug_opd(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,LOT_NO,WITHDRAW_NO) " _
                                        & "SELECT HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,'" & NAmount & "',UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,'" & SqlText(tmpLot) & "','" & SqlText(tmpWithdrawNo) & "' FROM m_drug_opd WHERE ROWID = '" & SqlText(ARowID) & "' ") 'INSERT ITEM 2
                            Call Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & NAmount & ",REAL_USED = " & RealUsed & "", " ROWID = '" & RowID & "'")

                        End If
                    End If
                End If
            Else
                i = 0
            End If

            ' Each pass subtracts the amount of the line just handled, so the loop ends once the
            ' requested quantity has been covered or no lotless line is left.
            i = i - AAmount
        End While
    End Sub
    ''' <summary>
    ''' Runs Process first, so USED and expiry figures are refreshed before lots are chosen. It then
    ''' finds visits whose SEQ is at least 11 characters long and that still have lotless lines.
    ''' GROUP BY PID returns one row per patient, so only that row's SEQ is handled for each patient
    ''' in one run.
    ''' </summary>
    Private Sub cmdClearStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearStock.Click
        Call Process()
        Cursor.Current = Cursors.WaitCursor
        Dim ds1 As DataSet = Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,IFNULL(C.SEQ,'') AS SEQ_B,LOT_NO", " m_drug_opd A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN n_drug_room C ON(A.SEQ = C.SEQ) ", " WHERE A.STATUS_AF <> '8' AND LENGTH(A.SEQ) >= 11 AND A.SEQ IN(SELECT SEQ FROM m_drug_opd WHERE LENGTH(SEQ) >= 11 AND IFNULL(LOT_NO,'') = '' AND STATUS_AF <> '8' ) GROUP BY PID ORDER BY  A.SEQ ")
        If ds1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                ' tmpPID and tmpSEQ are form fields, set for each patient before SumChargeItem2
                ' runs. dsRx is the same shared set the cut-stock button reads, so after this loop
                ' it holds the last patient's lines.
                tmpPID = ds1.Tables(0).Rows(i)("PID")
                tmpSEQ = ds1.Tables(0).Rows(i)("SEQ")
                dsRx = Lc_Business.SELECT_TABLE("ROWID,DATE_SERV,AMOUNT,DIDSTD,SEQ,IFNULL(LOT_NO,'') AS LOT_NO", " m_drug_opd ", " WHERE SEQ = '" & SqlText(ds1.Tables(0).Rows(i)("SEQ")) & "' AND PID = '" & SqlText(ds1.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8'")
                If dsRx.Tables(0).Rows.Count > 0 Then
                    For x As Integer = 0 To dsRx.Tables(0).Rows.Count - 1
                        With dsRx
                            If IsDBNull(.Tables(0).Rows(x)("LOT_NO")) Or .Tables(0).Rows(x)("LOT_NO") = "" Then

                                Dim tmpDate As String = dsRx.Tables(0).Rows(x)("DATE_SERV")
                                Dim tmpAmount As String = dsRx.Tables(0).Rows(x)("AMOUNT")
                                Dim xDIDSTD As String = dsRx.Tables(0).Rows(x)("DIDSTD")
                                Dim tmpCRowID As String = dsRx.Tables(0).Rows(x)("ROWID")
                                Dim xSEQ As String = dsRx.Tables(0).Rows(x)("SEQ")

                                Call CutStock(xDIDSTD, tmpAmount, xSEQ)
                            End If
                        End With
                    Next
                End If
                Call SumChargeItem2()
            Next
        End If
        Cursor.Current = Cursors.Default
        Call ShowData()
    End Sub
    ''' <summary>
    ''' The three steps run in this order because the expiry step filters on the REAL_USED values
    ''' just recomputed, and the summary step reads both of them.
    ''' </summary>
    Private Sub Process()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("DRUG_ID,LOT_NO,WITHDRAW_NO ", " d_drug_withdraw ", " ") 'RE-MODIFY REAL_USED
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim DID As String = ds.Tables(0).Rows(i)("DRUG_ID")
                Dim tmpLot As String = ds.Tables(0).Rows(i)("LOT_NO")
                Dim tmpW As String = ds.Tables(0).Rows(i)("WITHDRAW_NO")

                ' REAL_USED becomes the total dispensed, excluding status 8, for the same drug,
                ' lot and withdraw number. A withdraw row with no dispensed lines keeps its old
                ' value.
                Dim dsUsed As DataSet = Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED", "m_drug_opd", " WHERE DIDSTD = '" & SqlText(DID) & "' AND LOT_NO = '" & SqlText(tmpLot) & "' AND WITHDRAW_NO = '" & SqlText(tmpW) & "' AND STATUS_AF <> '8' GROUP BY DIDSTD")
                If dsUsed.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = '" & SqlText(dsUsed.Tables(0).Rows(0)("USED")) & "'", " DRUG_ID = '" & SqlText(DID) & "' AND LOT_NO = '" & SqlText(tmpLot) & "' AND WITHDRAW_NO = '" & SqlText(tmpW) & "'")
                End If
            Next i
        End If

        Dim ds2 As DataSet = Lc_Business.SELECT_TABLE("DRUG_ID,LOT_NO,AMOUNT,WITHDRAW_NO ", " d_drug_expire ", " WHERE STATUS_AF = '1' ") 'RE-MODIFY EXPIRED
        If ds2.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                Dim DID As String = ds2.Tables(0).Rows(i)("DRUG_ID")
                Dim tmpLot As String = ds2.Tables(0).Rows(i)("LOT_NO")
                Dim tmpW As String = ds2.Tables(0).Rows(i)("WITHDRAW_NO")

                ' EXPIRED_AMOUNT is overwritten rather than added to. When several active expiry
                ' records match the same lot, the last one read sets the value. Lots with nothing
                ' left after REAL_USED are not changed.
                Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " EXPIRED_AMOUNT = '" & SqlText(ds2.Tables(0).Rows(i)("AMOUNT")) & "'", " DRUG_ID = '" & SqlText(DID) & "' AND LOT_NO = '" & SqlText(tmpLot) & "' AND WITHDRAW_NO = '" & SqlText(tmpW) & "' AND (AMOUNT_ALL - REAL_USED) > 0")
            Next i
        End If

        ' The summary table is emptied and rebuilt. For each drug, its balance is total stock
        ' minus REAL_USED and EXPIRED_AMOUNT across all TYPE_OUT 1 rows.
        Call Lc_BusinessEntity.Turncate_table("d_drug_amount")
        Dim ds3 As DataSet = Lc_Business.SELECT_TABLE(" DRUG_ID,SUM(AMOUNT_ALL - (IFNULL(REAL_USED,0)+0  + IFNULL(EXPIRED_AMOUNT,0)+0)) AS SUm_AMOUNT,MAX(UNIT_PRICE) AS PRICE,MAX(UNIT_COST) AS COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' GROUP BY DRUG_ID")
        If ds3.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds3.Tables(0).Rows.Count - 1
                ' Price, cost and unit are taken from the drug's most recent DATE_OUT row. The MAX
                ' values from the grouped query are not used, and empty strings are stored if no
                ' row is found.
                Dim dsPrice As DataSet = Lc_Business.SELECT_TABLE(" UNIT_PRICE,UNIT_COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' AND DRUG_ID = '" & SqlText(ds3.Tables(0).Rows(i)("DRUG_ID")) & "' ORDER BY DATE_OUT DESC LIMIT 1 ")
                Dim UnitCost As String = "", UnitPrice As String = "", UnitUnit As String = ""
                If dsPrice.Tables(0).Rows.Count > 0 Then
                    UnitCost = dsPrice.Tables(0).Rows(0)("UNIT_COST")
                    UnitPrice = dsPrice.Tables(0).Rows(0)("UNIT_PRICE")
                    UnitUnit = dsPrice.Tables(0).Rows(0)("SUB_UNIT")
                End If


                Lc_BusinessEntity.Insertm_table(" d_drug_amount (DRUG_ID,AMOUNT,DRUG_PRICE,DRUG_COST,UNIT)", "'" & SqlText(ds3.Tables(0).Rows(i)("DRUG_ID")) & "','" & SqlText(ds3.Tables(0).Rows(i)("SUm_AMOUNT")) & "','" & SqlText(UnitPrice) & "','" & SqlText(UnitCost) & "','" & SqlText(UnitUnit) & "'")
            Next
        End If
        RadioButton1.Checked = True
        Call ShowData()
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Stops the timer and enables only Button2, so the pair works as a stop and resume toggle.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Timer1.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = True
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Timer1.Enabled = True
        Button2.Enabled = False
        Button1.Enabled = True
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        ' Shared values qSpeak, qSpeakType and pPID are set before frmSpeak opens, and the dialog
        ' opens only when a PID is entered.
        qSpeak = "1"
        qSpeakType = "3"
        pPID = txtPID.Text
        If pPID <> "" Then
            Dim frm As New frmSpeak
            frm.ShowDialog()
        End If

        ' qSpeak and qSpeakType are cleared after the dialog closes, or straight away when there
        ' is no PID; pPID keeps its value.
        qSpeak = ""
        qSpeakType = ""
    End Sub
End Class
