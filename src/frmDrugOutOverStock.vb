''' <summary>
''' Lets a user move one patient dispensing record of the current drug (dD_ID) from one withdrawal
''' lot to another, and recomputes each lot's used quantity. ListView1 lists the drug's withdrawal
''' lots, and a lot click with no dispensing row picked fills ListView2 with that lot's dispensing
''' rows. Clicking a ListView2 row sets tmpDateServ and the old-lot labels, so the next ListView1
''' click only chooses the target lot. cmdSave checks the target lot, rewrites the dispensing row,
''' rebuilds USED for every lot of the drug and resets the form state. Button1 runs the same USED
''' rebuild without moving anything.
''' </summary>
Public Class frmDrugOutOverStock
    ''' <summary>
    ''' Withdraw number of the lot last chosen in ListView1; ShowData2 filters on it, and cmdSave
    ''' writes it into the moved dispensing row.
    ''' </summary>
    Dim tmpWithdrawNo As String = ""
    ''' <summary>
    ''' Withdraw number of the dispensing row picked in ListView2; with tmpSEQ and lblOldLot it
    ''' finds the single m_drug_opd row that cmdSave rewrites.
    ''' </summary>
    Dim tmpWithdrawNo2 As String = ""
    Dim tmpLotNo As String = ""
    ''' <summary>
    ''' Raw yyyyMMdd service date of the picked dispensing row, or empty when none is picked. Empty
    ''' makes a lot click list patients; non-empty makes it choose the target lot.
    ''' </summary>
    Dim tmpDateServ As String = ""
    Dim tmpSEQ As String = ""
    Dim tmpDateOut As String = ""
    ''' <summary>
    ''' Withdrawn quantity of the chosen lot; DisplayData marks rows orange once the running total
    ''' passes it.
    ''' </summary>
    Dim tmpLotAmount As Integer = 0
    ''' <summary>
    ''' Quantity still free in the chosen lot (withdrawn minus used); cmdSave rejects moves larger
    ''' than this.
    ''' </summary>
    Dim tmpAmount1 As Integer = 0

    Private Sub frmDrugOutOverStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' dD_ID comes from outside the form and also filters every query below, so it must be set
        ' before the form opens.
        Me.Text = Me.Text & " " & dDNAME & " (" & dD_ID & ")"

        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            ' Zero-width columns keep raw values that ListViewAction reads back by index: subitem
            ' 1 is WITHDRAW_NO and subitem 6 is the unformatted DATE_OUT.
            .Columns.Add("WITHDRAW_NO", 0, HorizontalAlignment.Center)
            .Columns.Add("LOT", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่เบิก", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่เบิก", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนที่ใช้", 100, HorizontalAlignment.Right)
            .Columns.Add("DATE_OUT", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ListView2_Click reads these columns by fixed index (4 name, 5 raw DATE_SERV, 6 shown
            ' date, 7 lot, 8 amount, 9 withdraw no, 10 SEQ), so adding or reordering columns
            ' shifts those reads.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 150, HorizontalAlignment.Right)
            .Columns.Add("WITHDRAW_NO", 100, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loading is deferred to the timer so the form is drawn before the first query runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        ShowData()
        ' Disabling the timer after the first tick makes the load run once.
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' One row per lot and withdraw number, newest withdrawal first; IFNULL turns missing
        ' totals into 0, so the later CInt calls on AMOUNT_ALL and USED get numbers.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(AMOUNT_ALL,0) AS AMOUNT_ALL,IFNULL(USED,0) AS USED,DATE_OUT,LOT_NO,A.WITHDRAW_NO", "d_drug_withdraw A JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE A.DRUG_ID = '" & dD_ID & "'   GROUP BY LOT_NO,A.WITHDRAW_NO ORDER BY DATE_OUT DESC ")
        If objDS.Tables(0).Rows.Count > 0 Then
            DisplayData2(objDS)
        Else
            ListView1.Items.Clear()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim RecNo() As String = Nothing
        Dim pRecord As DataRow
        Dim pItem As ListViewItem
        Dim nRecNo As String = ""
        Dim v_amount, v_used As String
        v_amount = ""
        v_used = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                pRecord = ds.Tables(0).Rows(i)
                nRecNo = (i + 1).ToString
                pItem = ListView1.Items.Add(nRecNo)

                If Not IsDBNull(pRecord("WITHDRAW_NO")) Then
                    pItem.SubItems.Add(pRecord("WITHDRAW_NO"))
                Else
                    pItem.SubItems.Add("")
                End If


                If Not IsDBNull(pRecord("LOT_NO")) Then
                    pItem.SubItems.Add(pRecord("LOT_NO"))
                Else
                    pItem.SubItems.Add("")
                End If

                If Not IsDBNull(pRecord("DATE_OUT")) Then
                    ' Four digits of the year get 543 added before parsing, e.g. DATE_OUT
                    ' "20230115" gives "2023"+543 = 2566, and the parsed text is "25660115". The
                    ' shown date depends on the current culture's calendar.
                    pItem.SubItems.Add(Date.ParseExact(pRecord("DATE_OUT").ToString.Substring(0, 4) + 543 & pRecord("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    pItem.SubItems.Add("")
                End If

                If Not IsDBNull(pRecord("AMOUNT_ALL")) Then
                    pItem.SubItems.Add(CInt(pRecord("AMOUNT_ALL")).ToString("#,##0"))
                Else
                    pItem.SubItems.Add("")
                End If

                If Not IsDBNull(pRecord("USED")) Then
                    pItem.SubItems.Add(CInt(pRecord("USED")).ToString("#,##0"))
                Else
                    pItem.SubItems.Add("")
                End If

                ' Raw DATE_OUT goes into the hidden last column so the date check in cmdSave
                ' compares unformatted yyyyMMdd text.
                pItem.SubItems.Add(pRecord("DATE_OUT"))


                ' Even rows are striped first; the orange test below runs afterward and overrides
                ' the stripe.
                If pItem.Index Mod 2 = 0 Then
                    pItem.BackColor = Color.MintCream
                End If

                v_amount = CInt(pRecord("AMOUNT_ALL"))
                v_used = CInt(pRecord("USED"))

                ' Lots whose recorded use exceeds the withdrawn amount are shown in orange, e.g.
                ' withdrawn 100 and used 120.
                If CInt(v_used) > CInt(v_amount) Then
                    pItem.BackColor = Color.Orange
                End If


            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListViewAction()
        ' With nothing selected the loop does not run, so the previous tmp values stay in place
        ' and the tail still runs with them.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim objItem As ListViewItem = ListView1.SelectedItems(i)
            tmpWithdrawNo = objItem.SubItems(1).Text
            tmpLotNo = objItem.SubItems(2).Text
            ' CInt reads back the "#,##0" display text, e.g. "1,200" becomes 1200 under a culture
            ' that groups with commas.
            tmpLotAmount = CInt(objItem.SubItems(4).Text)
            tmpAmount1 = CInt(objItem.SubItems(4).Text) - CInt(objItem.SubItems(5).Text)
            ' The raw date passes through CInt and back into the String field, e.g. "20230115"
            ' stays "20230115".
            tmpDateOut = CInt(objItem.SubItems(6).Text)  'ใส่ Condition เช็ควันที่
        Next

        ' Once a dispensing row is picked, a lot click only names the target lot and leaves
        ' ListView2 unchanged.
        If tmpDateServ <> "" Then lblLot.Text = tmpLotNo
        If tmpDateServ = "" Then ShowData2()
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListViewAction()
    End Sub

    ''' <summary>
    ''' Both the click and the selection-change handlers call ListViewAction, so a single click can
    ''' run it more than once.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListViewAction()
    End Sub


    Private Sub ShowData2()

        ' Lists the non-cancelled (STATUS_AF <> '8') dispensing rows of this drug for the chosen
        ' lot and withdraw number, in SEQ order, which is the order used for the running total.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,A.DATE_SERV,DIDSTD,DNAME,LOT_NO,AMOUNT,WITHDRAW_NO,SEQ", _
                                                        "m_drug_opd A JOIN m_person B ON(A.PID = B.PID)  ", "WHERE (A.STATUS_AF <> '8')  AND DIDSTD = '" & dD_ID & "' AND LOT_NO = '" & tmpLotNo & "' AND WITHDRAW_NO = '" & tmpWithdrawNo & "'  ORDER BY SEQ ")
        If objDS.Tables(0).Rows.Count > 0 Then
            DisplayData(objDS)
        Else
            ListView2.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim RecNo() As String = Nothing
        Dim pRecord As DataRow
        Dim pItem As ListViewItem
        Dim nRecNo, nTitleName, nCID, nFullName, nDate, nDateOut, nLotNo, nMain, nWithdrawNo, nSeq As String
        nRecNo = ""
        nTitleName = ""
        nCID = ""
        nFullName = ""
        nSeq = ""
        nWithdrawNo = ""
        Dim nSum As Integer = 0
        Dim dt As New DataTable
        Dim v_pid, v_cid, v_name, v_date_serv, v_date_out, v_lotNo, v_withdraw_no As String
        Dim i2 As Integer
        dt.Clear()
        v_pid = ""
        v_cid = ""
        v_name = ""
        v_date_serv = ""
        v_date_out = ""
        v_lotNo = ""
        v_withdraw_no = ""
        i2 = 0

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                pRecord = ds.Tables(0).Rows(i)
                ' ROWID becomes the item text, so index 0 of the row is ROWID and PID starts the
                ' subitems.
                If Not IsDBNull(pRecord("ROWID")) Then
                    pItem = ListView2.Items.Add(pRecord("ROWID"))
                Else
                    pItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(pRecord("PID")) Then
                    pItem.SubItems.Add(pRecord("PID"))
                Else
                    pItem.SubItems.Add("-")
                End If

                If Not IsDBNull(pRecord("HN")) Then
                    pItem.SubItems.Add(pRecord("HN"))
                Else
                    pItem.SubItems.Add("-")
                End If

                If Not IsDBNull(pRecord("CID")) Then
                    Try
                        ' If Decode throws for a CID, a fixed error text is shown in its place and
                        ' the row is still added.
                        pItem.SubItems.Add(Decode(pRecord("CID")))
                        v_cid = Decode(pRecord("CID"))
                    Catch ex As Exception
                        pItem.SubItems.Add("ข้อมูลผิดพลาด")
                        v_cid = ""
                    End Try
                Else
                    pItem.SubItems.Add("-")
                End If

                ' When PRENAME is null, nTitleName keeps whatever an earlier row set, or empty for
                ' the first row.
                If Not IsDBNull(pRecord("PRENAME")) Then
                    nTitleName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(pRecord("PRENAME"))
                End If
                Try
                    pItem.SubItems.Add(nTitleName & Decode(pRecord("NAME")) & " " & Decode(pRecord("LNAME")))
                    v_name = nTitleName & Decode(pRecord("NAME")) & " " & Decode(pRecord("LNAME"))
                Catch ex As Exception
                    pItem.SubItems.Add("ข้อมูลผิดพลาด")
                    v_name = ""
                End Try

                If Not IsDBNull(pRecord("DATE_SERV")) Then
                    ' Both the raw and the formatted service date are stored; cmdSave's date check
                    ' uses the raw one at index 5.
                    pItem.SubItems.Add(pRecord("DATE_SERV"))
                    pItem.SubItems.Add(Date.ParseExact(pRecord("DATE_SERV").ToString.Substring(0, 4) + 543 & pRecord("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    v_date_out = (Date.ParseExact(pRecord("DATE_SERV").ToString.Substring(0, 4) + 543 & pRecord("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    pItem.SubItems.Add("")
                    pItem.SubItems.Add("")
                End If

                pItem.SubItems.Add(pRecord("LOT_NO"))

                If Not IsDBNull(pRecord("AMOUNT")) Then
                    pItem.SubItems.Add(pRecord("AMOUNT"))
                Else
                    pItem.SubItems.Add("0")
                End If

                ' nSum is a running total in SEQ order and also feeds the total row.
                If Not IsDBNull(pRecord("AMOUNT")) Then nSum = nSum + CInt(pRecord("AMOUNT"))

                pItem.SubItems.Add(pRecord("WITHDRAW_NO"))
                pItem.SubItems.Add(pRecord("SEQ"))

                If pItem.Index Mod 2 = 0 Then
                    pItem.BackColor = Color.MintCream
                End If

                ' Rows turn orange from the point where the lot's withdrawn quantity runs out,
                ' e.g. with tmpLotAmount 100 and amounts 60, 50, 10, the second and third rows
                ' turn orange (110 and 120).
                If nSum > tmpLotAmount Then
                    pItem.BackColor = Color.Orange
                End If
            Next
            ListView2.EndUpdate()

            ' The total row is added after EndUpdate, with the label under the lot column and nSum
            ' under the amount column.
            pItem = ListView2.Items.Add("")
            pItem.SubItems.Add("")
            pItem.SubItems.Add("")
            pItem.SubItems.Add("")
            pItem.SubItems.Add("")
            pItem.SubItems.Add("")
            pItem.SubItems.Add("")
            pItem.SubItems.Add("รวม")
            pItem.SubItems.Add(nSum.ToString("#,##0"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim objItem As ListViewItem = ListView2.SelectedItems(i)
            ' Index 5 is the hidden raw DATE_SERV, which the date check in cmdSave needs.
            tmpDateServ = objItem.SubItems(5).Text
            Me.GroupBox1.Text = "ปรับเปลี่ยนการตัด Stock ยา " & objItem.SubItems(4).Text & " รับบริการ " & objItem.SubItems(6).Text

            lblOldLot.Text = objItem.SubItems(7).Text
            lblAmount.Text = objItem.SubItems(8).Text
            tmpWithdrawNo2 = objItem.SubItems(9).Text
            tmpSEQ = objItem.SubItems(10).Text
            tmpDateServ = CInt(objItem.SubItems(5).Text)  'ใส่ Condition เช็ควันที่
        Next
        ' lblLot is cleared so a new target lot must be picked in ListView1 for this dispensing
        ' row.
        lblLot.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If MessageBox.Show("คุณต้องการปรับปรุงข้อมูลจำนวนการใช้ยาใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
        ' Rebuilds USED for each lot and withdraw number as the sum of non-cancelled dispensed
        ' amounts. Because the WHERE clause tests B.STATUS_AF, lots with no dispensing rows drop
        ' out of the result and keep their stored USED.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,A.LOT_NO,A.WITHDRAW_NO,SUM(CASE WHEN B.STATUS_AF <> '8'   THEN AMOUNT ELSE 0 END) AS S_AMOUNT,USED", " d_drug_withdraw A LEFT JOIN m_drug_opd B ON(A.DRUG_ID = B.DIDSTD AND A.LOT_NO = B.LOT_NO AND A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE B.STATUS_AF <> '8'  AND DRUG_ID = '" & dD_ID & "'  GROUP BY DRUG_ID,A.LOT_NO,A.WITHDRAW_NO ")
        Dim nDrugid, nLot, nWithdrawNo As String
        Dim nAmount As String
        Dim nRec As Integer
        If objDS.Tables(0).Rows.Count > 0 Then
            For nRec = 0 To objDS.Tables(0).Rows.Count - 1
                nDrugid = objDS.Tables(0).Rows(nRec)("DRUG_ID")
                nLot = objDS.Tables(0).Rows(nRec)("LOT_NO")
                nWithdrawNo = objDS.Tables(0).Rows(nRec)("WITHDRAW_NO")
                nAmount = objDS.Tables(0).Rows(nRec)("S_AMOUNT")
                'Update
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '" & nAmount & "'", " DRUG_ID = '" & nDrugid & "' AND LOT_NO = '" & nLot & "' AND WITHDRAW_NO = '" & nWithdrawNo & "'")

                ' A lot listed in d_drug_expire with STATUS_AF '1' gets USED = AMOUNT_ALL for all
                ' its withdraw numbers, which replaces the sum just written.
                Dim objDS2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID ", "d_drug_expire", " WHERE DRUG_ID = '" & nDrugid & "' AND LOT_NO = '" & nLot & "' AND STATUS_AF = '1' ")
                If objDS2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = AMOUNT_ALL", " DRUG_ID = '" & nDrugid & "' AND LOT_NO = '" & nLot & "'")
                End If

            Next
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
        ' Reloads ListView1 so the orange marking reflects the new USED values.
        ShowData()


    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' lblLot is only filled by a lot click made after a dispensing row was picked, so an empty
        ' value means no target lot was chosen.
        If lblLot.Text = "" Then
            MessageBox.Show("กรุณากำหนด Lot ที่จะตัด Stock ใหม่ ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' For example, a target lot with 500 withdrawn and 480 used gives tmpAmount1 = 20, so
        ' moving 30 is rejected.
        If CInt(lblAmount.Text) > tmpAmount1 Then
            MessageBox.Show("ยาไม่พอกรุณาเลือก Lot ที่จะตัด Stock ใหม่!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' This is a string comparison of yyyyMMdd values, which orders them like dates, e.g.
        ' "20230201" > "20230115" is rejected because the withdrawal falls after the service date.
        If tmpDateOut > tmpDateServ Then
            MessageBox.Show("ไม่สามารถตัด Stock ได้ เนื่องจากวันที่เบิกยาเกิดหลังวันที่รับบริการ เลือก Lot ที่จะตัด Stock ใหม่!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Matching on SEQ, the old lot and the old withdraw number limits the update to the picked
        ' dispensing row; it receives the target lot and its withdraw number.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '" & lblLot.Text & "',WITHDRAW_NO = '" & tmpWithdrawNo & "'", " DIDSTD = '" & dD_ID & "' AND SEQ = '" & tmpSEQ & "' AND LOT_NO = '" & lblOldLot.Text & "' AND WITHDRAW_NO = '" & tmpWithdrawNo2 & "'")

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The USED rebuild runs after the move so both the old lot and the new lot reflect it,
        ' using the same rules as Button1.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,A.LOT_NO,A.WITHDRAW_NO,SUM(CASE WHEN B.STATUS_AF <> '8'   THEN AMOUNT ELSE 0 END) AS S_AMOUNT,USED", " d_drug_withdraw A LEFT JOIN m_drug_opd B ON(A.DRUG_ID = B.DIDSTD AND A.LOT_NO = B.LOT_NO AND A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE B.STATUS_AF <> '8'  AND DRUG_ID = '" & dD_ID & "'  GROUP BY DRUG_ID,A.LOT_NO,A.WITHDRAW_NO ")
        Dim nDrugid, nLot, nWithdrawNo As String
        Dim nAmount As String
        Dim nRec As Integer
        If objDS.Tables(0).Rows.Count > 0 Then
            For nRec = 0 To objDS.Tables(0).Rows.Count - 1
                nDrugid = objDS.Tables(0).Rows(nRec)("DRUG_ID")
                nLot = objDS.Tables(0).Rows(nRec)("LOT_NO")
                nWithdrawNo = objDS.Tables(0).Rows(nRec)("WITHDRAW_NO")
                nAmount = objDS.Tables(0).Rows(nRec)("S_AMOUNT")
                'Update
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '" & nAmount & "'", " DRUG_ID = '" & nDrugid & "' AND LOT_NO = '" & nLot & "' AND WITHDRAW_NO = '" & nWithdrawNo & "'")

                Dim objDS2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID ", "d_drug_expire", " WHERE DRUG_ID = '" & nDrugid & "' AND LOT_NO = '" & nLot & "' AND STATUS_AF = '1' ")
                If objDS2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = AMOUNT_ALL", " DRUG_ID = '" & nDrugid & "' AND LOT_NO = '" & nLot & "'")
                End If

            Next
        End If
        ' ShowData2 still filters on tmpLotNo and tmpWithdrawNo, so ListView2 now shows the target
        ' lot, including the moved row.
        ShowData()
        ShowData2()
        lblAmount.Text = ""
        lblLot.Text = ""
        lblOldLot.Text = ""
        ' Clearing tmpDateServ returns lot clicks to listing dispensing rows.
        tmpDateServ = ""
        Me.GroupBox1.Text = "ปรับเปลี่ยนการตัด Stock ยา"
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Cancels the pending move: clearing the labels and tmpDateServ returns the form to
        ' lot-browsing mode.
        lblAmount.Text = ""
        lblLot.Text = ""
        lblOldLot.Text = ""
        tmpDateServ = ""
        Me.GroupBox1.Text = "ปรับเปลี่ยนการตัด Stock ยา"
    End Sub
End Class
