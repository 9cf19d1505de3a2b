' Provides a screen for reviewing and correcting stock records of drugs in a MySQL database, one
' drug and lot at a time. The radio buttons filter the drug list in ListView1. Selecting a drug
' stores its ID in tmpDIDSTD and calls ShowData2, which lists that drug's lots in ListView2.
' Clicking a lot fills txtLOT_NO and tmpAmount2 to tmpAmount4 from the visible columns, and the
' action buttons read those values. Listing the lots is not read-only: DisplayData2 rewrites USED
' counts and deletes duplicate intake rows while it builds each line.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Public Class frmDrugInAdjust
''' <summary>
''' tmpDIDSTD is the selected drug ID and is used in every query below. It stays set until another
''' drug is selected, so the buttons work on the last drug chosen.
''' </summary>
Dim tmpDIDSTD As String = "" : Dim tmpLOTNO As String = ""
''' <summary>
''' tmpAmount2, tmpAmount3 and tmpAmount4 are copied from ListView2 columns 4, 5 and 6 (withdrawn,
''' inner remaining, used) by ListView2_Click. tmpAmount1 is never assigned on this form.
''' </summary>
Dim tmpAmount1 As Integer = 0 : Dim tmpAmount2 As Integer = 0
Dim tmpAmount3 As Integer = 0 : Dim tmpAmount4 As Integer = 0

''' <summary>
''' Turns a cell or text into a string for a single-quoted SQL literal: Nothing and DBNull give "",
''' and anything else goes through MySqlHelper.EscapeString.
''' </summary>
Private Function SqlValue(ByVal value As Object) As String
    If value Is Nothing OrElse IsDBNull(value) Then Return ""
    Return MySqlHelper.EscapeString(value.ToString())
End Function

Private Sub frmDrugInAdjust_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    With ListView1.Columns
        ' Width 0 hides the ID column, but its text is still read back as SubItems(0).
        .Add("DIDSTD", 0, HorizontalAlignment.Center)
        .Add("รายการยา/เวชภัณฑ์", 380, HorizontalAlignment.Left)
    End With
    With ListView1
        .View = View.Details
        .GridLines = True
    End With
    With ListView2.Columns
        ' The column order fixes the SubItems indexes that ListView2_Click reads, so adding or
        ' moving a column here means changing those indexes too.
        .Add("ROWID", 0, HorizontalAlignment.Center)
        .Add("วันที่รับ", 120, HorizontalAlignment.Center)
        .Add("LOT_NO", 100, HorizontalAlignment.Center)
        .Add("จำนวนรับ", 100, HorizontalAlignment.Right)
        .Add("จำนวนเบิก", 100, HorizontalAlignment.Right)
        .Add("คงเหลือคลังใน", 100, HorizontalAlignment.Right)
        .Add("จำนวนที่ใช้", 100, HorizontalAlignment.Right)
        .Add("คงเหลือคลังนอก", 100, HorizontalAlignment.Right)
        .Add("หน่วย", 100, HorizontalAlignment.Center)
    End With
    With ListView2
        .View = View.Details
        .GridLines = True
    End With
End Sub

Private Sub ShowData()
    ' Clearing the name and lot boxes forces the user to pick a drug and lot again after the
    ' filter changes.
    Dim ds As DataSet : Dim vCondition As String = ""
    txtDNAME.Text = "" : txtDNAME2.Text = "" : txtLOT_NO.Text = ""
    ' If no radio button is checked, vCondition stays "", which gives the same unfiltered list as
    ' RadioButton1.
    If RadioButton1.Checked = True Then : vCondition = ""
    ElseIf RadioButton2.Checked = True Then : vCondition = " AND CHARGEITEM IN('04','03','17') "
    ElseIf RadioButton3.Checked = True Then : vCondition = " AND CHARGEITEM IN('02','05') "
    ElseIf RadioButton4.Checked = True Then : vCondition = " AND CHARGEITEM IN('05') AND SUBSTR(DIDSTD,1,4) = '0504' "
    ElseIf RadioButton5.Checked = True Then : vCondition = " AND CHARGEITEM IN('10') " : End If
    ' Only drugs that appear in d_drug_in and have STATUS '1' in l_drugprice are listed. GROUP BY
    ' gives one row per drug however many intake rows it has.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME", " d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", _
                                  " WHERE B.STATUS = '1' " & vCondition & " GROUP BY DRUG_ID,DNAME ORDER BY DNAME")
    If ds.Tables(0).Rows.Count > 0 Then
        Call DisplayData(ds)
        Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
    Else
        ListView1.Items.Clear()
        Label14.Text = "จำนวน 0 รายการ"
    End If
End Sub
Private Sub DisplayData(ByVal ds As DataSet)
    Dim wdrow As DataRow : Dim itmX As ListViewItem
    Dim strRow() As String = Nothing
    Dim LvItem As String = "" : Dim intRowCount As Integer
    Try
        ListView1.Items.Clear() : ListView1.BeginUpdate()
        ' Each row becomes a ListView item with the drug ID as hidden item text and the name, or
        ' "" for DBNull, as column 1.
        For intRowCount = 0 To ds.Tables(0).Rows.Count - 1
            wdrow = ds.Tables(0).Rows(intRowCount)
            LvItem = (intRowCount + 1).ToString

            itmX = ListView1.Items.Add(wdrow("DRUG_ID"))
            If IsDBNull(wdrow("DNAME")) = False Then : itmX.SubItems.Add(wdrow("DNAME"))
            Else : itmX.SubItems.Add("") : End If
            ' Items at even index 0, 2, 4 and so on get the MintCream background, so the first row
            ' and every second row after it are shaded.
            If itmX.Index Mod 2 = 0 Then
                itmX.BackColor = System.Drawing.Color.MintCream
            End If
        Next
        ListView1.EndUpdate()

    Catch ex As Exception
        MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub
Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
    Call ShowData()
End Sub
Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
    Call ShowData()
End Sub
Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
    Call ShowData()
End Sub
Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
    Call ShowData()
End Sub
Private Sub RadioButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
    Call ShowData()
End Sub
Private Sub ListView1Action()
    Dim itmx As ListViewItem
    txtLOT_NO.Text = ""
    ' If several items are selected, the last one wins. If none is selected, tmpDIDSTD and the
    ' name boxes keep their earlier values and the same drug is reloaded.
    For Each itmx In ListView1.SelectedItems
        tmpDIDSTD = itmx.SubItems(0).Text
        txtDNAME.Text = itmx.SubItems(1).Text
        txtDNAME2.Text = itmx.SubItems(1).Text
    Next
    ' Recomputes AMOUNT_ALL as quantity times units per package on both tables for this drug.
    ' ShowData2 and DisplayData2 read AMOUNT_ALL, so this must run first. For example, WITHDRAW 3
    ' with AMOUNT_UNIT 10 gives 30.
    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " AMOUNT_ALL = (WITHDRAW*AMOUNT_UNIT) ", " DRUG_ID = '" & tmpDIDSTD & "'")
    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " AMOUNT_ALL = (AMOUNT*AMOUNT_UNIT)", " DRUG_ID = '" & tmpDIDSTD & "'")
    Call ShowData2()
End Sub
'http://www.vbforums.com/showthread.php?272292-RESOLVED-ListView1-click-event
Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
    Call ListView1Action()
End Sub
''' <summary>
''' ItemSelectionChanged also fires when an item is deselected, so the data may be recomputed and
''' reloaded more than once for a single click.
''' </summary>
Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
    Call ListView1Action()
End Sub

Private Sub ShowData2()
    Dim ds As DataSet
    Cursor.Current = Cursors.WaitCursor
    ' Grouping by drug and lot gives one line per lot, newest DATE_IN first. A.ROWID is whichever
    ' intake row MySQL returns for the group, and DisplayData2 keeps that row.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DRUG_ID,A.LOT_NO,A.AMOUNT_ALL,A.SUB_UNIT,DATE_IN,A.ROWID ", " d_drug_in A JOIN d_input_no C ON(A.REGIS_NO = C.REGIS_NO) ", _
                                  " WHERE A.DRUG_ID = '" & tmpDIDSTD & "' GROUP BY A.DRUG_ID,A.LOT_NO ORDER BY DATE_IN DESC")
    If ds.Tables(0).Rows.Count > 0 Then
        Call DisplayData2(ds)
        Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
    Else
        ListView2.Items.Clear()
        Label3.Text = "จำนวน 0 รายการ"
    End If
    Cursor.Current = Cursors.Default
End Sub
Private Sub DisplayData2(ByVal ds As DataSet)
    Dim wdrow As DataRow : Dim itmX As ListViewItem
    Dim strRow() As String = Nothing
    Dim LvItem As String = "" : Dim intRowCount As Integer
    Dim AMOUNT_ALL_SUM As Integer = 0 : Dim AMOUNT_OUT_SUM As Integer = 0
    Dim USED_SUM As Integer = 0 : Dim AMOUNT_ALL_OSUM As Integer = 0
    Dim dsCheck As DataSet : Dim i As Integer : Dim USED As Integer
    Dim strWITHDRAW_NO As String : Dim strUSED As String : Dim dsComfirm As DataSet
    Dim dsAMOUNT_ALL As DataSet : Dim dsDelete As DataSet
    Try
        ListView2.Items.Clear() : ListView2.BeginUpdate()
        For intRowCount = 0 To ds.Tables(0).Rows.Count - 1
            wdrow = ds.Tables(0).Rows(intRowCount)
            LvItem = (intRowCount + 1).ToString

            itmX = ListView2.Items.Add(wdrow("DRUG_ID"))
            ' DATE_IN is read as yyyyMMdd. Its first four digits get 543 added before parsing with
            ' the current culture. For example, "20240115" becomes "25670115", which is then shown
            ' in "d MMM yyyy" form.
            If wdrow("DATE_IN") <> "" Then
                itmX.SubItems.Add(Date.ParseExact(CDbl(wdrow("DATE_IN").ToString.Substring(0, 4)) + 543 & wdrow("DATE_IN").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
            Else : itmX.SubItems.Add("") : End If
            If IsDBNull(wdrow("LOT_NO")) = False Then : itmX.SubItems.Add(wdrow("LOT_NO"))
            Else : itmX.SubItems.Add("-") : End If
            itmX.SubItems.Add(CInt(wdrow("AMOUNT_ALL")).ToString("#,##0"))
            Dim USED1 As Integer = 0 : Dim USED2 As Integer = 0
            'หาคงเหลือคลังนอก ยอดรับ ที่ กำหนดคลัง ว่าเป็น ยา
            dsComfirm = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL) AS AMOUNT_ALL", "d_drug_withdraw", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(wdrow("LOT_NO")) & "'  GROUP BY DRUG_ID,LOT_NO")
            If dsComfirm.Tables(0).Rows.Count > 0 Then
                itmX.SubItems.Add(CInt(dsComfirm.Tables(0).Rows(0).Item("AMOUNT_ALL")).ToString("#,##0"))
                ' Formatting with "#,##0" and then CInt back gives the same whole number as the
                ' SUM.
                USED1 = CInt(CInt(dsComfirm.Tables(0).Rows(0).Item("AMOUNT_ALL")).ToString("#,##0"))
            Else : itmX.SubItems.Add("0") : End If
            'คงเหลือคลังใน
            itmX.SubItems.Add((CInt(wdrow("AMOUNT_ALL")) - USED1).ToString("#,##0"))
            'หาคงเหลือคลังนอก ยอดใช้
            dsComfirm = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED", "m_drug_opd", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(wdrow("LOT_NO")) & "' AND STATUS_AF <> '8' GROUP BY DIDSTD,LOT_NO")
            ' USED2 sums only withdrawals whose TYPE_OUT is not '1'. It is taken off the outer
            ' remaining figure together with the dispensed amount.
            dsAMOUNT_ALL = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL) AS AMOUNT_ALL", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(wdrow("LOT_NO")) & "' AND TYPE_OUT <> '1'  GROUP BY DRUG_ID,LOT_NO")
            If dsAMOUNT_ALL.Tables(0).Rows.Count > 0 Then : USED2 = dsAMOUNT_ALL.Tables(0).Rows(0).Item("AMOUNT_ALL")
            Else : USED2 = 0 : End If
            ' Writes the dispensed total of each withdraw number back to that withdrawal's USED
            ' field, so displaying a lot changes stored data.
            dsCheck = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED,WITHDRAW_NO", "m_drug_opd", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(wdrow("LOT_NO")) & "' AND STATUS_AF <> '8' GROUP BY DIDSTD,LOT_NO,WITHDRAW_NO")
            If dsCheck.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsCheck.Tables(0).Rows.Count - 1
                    strWITHDRAW_NO = dsCheck.Tables(0).Rows(i).Item("WITHDRAW_NO")
                    strUSED = dsCheck.Tables(0).Rows(i).Item("USED")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '" & SqlValue(strUSED) & "'", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(wdrow("LOT_NO")) & "' AND WITHDRAW_NO = '" & SqlValue(strWITHDRAW_NO) & "'")
                Next
            Else : ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '0'", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(wdrow("LOT_NO")) & "' ") : End If
            If dsComfirm.Tables(0).Rows.Count > 0 Then
                itmX.SubItems.Add(CInt(dsComfirm.Tables(0).Rows(0).Item("USED")).ToString("#,##0"))
                USED = CInt(dsComfirm.Tables(0).Rows(0).Item("USED"))
            Else : itmX.SubItems.Add("0") : USED = 0 : End If
            ' Outer remaining equals withdrawn minus dispensed minus USED2. For example, received
            ' 100, withdrawn 60, dispensed 25 and USED2 10 give inner 40 and outer 25.
            itmX.SubItems.Add((USED1 - USED - USED2).ToString("#,##0"))

            If IsDBNull(wdrow("SUB_UNIT")) = False Then : itmX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(wdrow("SUB_UNIT")))
            Else : itmX.SubItems.Add("") : End If

            ' Any other d_drug_in row with the same drug and lot, but a different ROWID from the
            ' one listed, is deleted here. After this, each lot keeps a single intake row.
            dsDelete = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", "d_drug_in", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(wdrow("LOT_NO")) & "' AND ROWID <> '" & SqlValue(wdrow("ROWID")) & "' ")
            If dsDelete.Tables(0).Rows.Count > 0 Then
                For c = 0 To dsDelete.Tables(0).Rows.Count - 1
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_in", " WHERE ROWID = '" & dsDelete.Tables(0).Rows(c).Item("ROWID") & "'")
                Next
            End If

            ' The running sums feed the totals row. They add up the same values shown on each
            ' line.
            AMOUNT_ALL_SUM = AMOUNT_ALL_SUM + CInt(wdrow("AMOUNT_ALL"))
            AMOUNT_OUT_SUM = AMOUNT_OUT_SUM + USED1
            USED_SUM = USED_SUM + USED
            AMOUNT_ALL_OSUM = AMOUNT_ALL_OSUM + USED2
        Next
        ListView2.EndUpdate()
        ' The totals row is added after EndUpdate. "รวม" sits in the lot column, so clicking this
        ' row puts that text into txtLOT_NO.
        itmX = ListView2.Items.Add("") : itmX.SubItems.Add("") : itmX.SubItems.Add("รวม")
        itmX.SubItems.Add(AMOUNT_ALL_SUM.ToString("#,##0"))
        itmX.SubItems.Add(AMOUNT_OUT_SUM.ToString("#,##0")) : itmX.SubItems.Add((AMOUNT_ALL_SUM - AMOUNT_OUT_SUM).ToString("#,##0"))
        itmX.SubItems.Add(USED_SUM.ToString("#,##0"))
        ' The total outer remaining uses the same formula as each line: 60 - 25 - 10 = 25 in the
        ' example above.
        itmX.SubItems.Add((AMOUNT_OUT_SUM - USED_SUM - AMOUNT_ALL_OSUM).ToString("#,##0"))

    Catch ex As Exception
        MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub
Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
    ' Only tmpAmount2 is reset. tmpAmount3 and tmpAmount4 keep their old values when the click
    ' selects nothing.
    Dim itmx As ListViewItem : tmpAmount2 = 0
    For Each itmx In ListView2.SelectedItems
        txtLOT_NO.Text = itmx.SubItems(2).Text
        ' CInt parses the "#,##0" text shown in the columns, such as "1,200", back into integers.
        tmpAmount2 = CInt(itmx.SubItems(4).Text)
        tmpAmount3 = CInt(itmx.SubItems(5).Text)
        tmpAmount4 = CInt(itmx.SubItems(6).Text)
    Next
End Sub
Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
    ' An intake can only be removed when nothing from it has been withdrawn.
    If tmpAmount2 > 0 Then
        MessageBox.Show("ไม่สามารถยกเลิกการรับได้ เนื่องจากมีการเบิกจ่ายแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End If
    If MessageBox.Show("คุณแน่ใจว่าต้องการลบรายการนี้!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
        ' Every d_drug_in row for the drug and chosen lot is deleted, and the lot list is then
        ' rebuilt.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_in", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "'")
        Call ShowData2()
    End If
End Sub
Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    ' Button1 needs a selected lot with a withdrawn total above zero.
    If txtLOT_NO.Text = "" Then
        MessageBox.Show("กรุณาเลือก LOT ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End If
    If tmpAmount2 <= 0 Then
        MessageBox.Show("ไม่สามารถตัดจ่ายได้ เนื่องจากยังไม่มีการเบิก!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End If
    Dim ds As DataSet : Dim dsdate As DataSet : Dim i As Integer : Dim c As Integer
    Dim strWITHDRAW_NO As String : Dim used As Integer : Dim amount As Integer : Dim date_out As String : Dim opd_rowid As String
    Dim amount_ds As Integer

    ' Runs once for each withdrawal of the chosen lot, then assigns dispensing rows that have no
    ' lot yet to that withdrawal.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,AMOUNT_ALL,USED,DATE_OUT", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", _
                                  " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "'")
    If ds.Tables(0).Rows.Count > 0 Then
        For i = 0 To ds.Tables(0).Rows.Count - 1
            strWITHDRAW_NO = ds.Tables(0).Rows(i).Item("WITHDRAW_NO")
            used = ds.Tables(0).Rows(i).Item("USED")
            amount = ds.Tables(0).Rows(i).Item("AMOUNT_ALL")
            date_out = ds.Tables(0).Rows(i).Item("DATE_OUT")
            ' The candidates are this drug's m_drug_opd rows with an empty or NULL lot, an
            ' 11-character SEQ, and a service date on or after the withdrawal date, oldest first.
            ' Rows assigned for an earlier withdrawal no longer have an empty lot, so later
            ' queries do not return them.
            dsdate = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,SEQ,DIDSTD,AMOUNT", " m_drug_opd", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND IFNULL(LOT_NO,'') = '' AND LENGTH(SEQ) = 11 AND DATE_SERV >= '" & SqlValue(date_out) & "' ORDER BY DATE_SERV")
            If dsdate.Tables(0).Rows.Count > 0 Then
                For c = 0 To dsdate.Tables(0).Rows.Count - 1
                    amount_ds = dsdate.Tables(0).Rows(c).Item("AMOUNT")
                    opd_rowid = dsdate.Tables(0).Rows(c).Item("ROWID")
                    ' A row is tagged with the lot and withdraw number only if the room left
                    ' (amount - used) covers its whole amount.
                    If (amount - used) >= amount_ds Then
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "',WITHDRAW_NO = '" & SqlValue(strWITHDRAW_NO) & "'", " ROWID  = '" & SqlValue(opd_rowid) & "'")
                    End If
                    ' used grows even when a row is skipped, so once one row is too large, every
                    ' later row for this withdrawal is skipped as well. For example, amount 50,
                    ' used 30, rows 15 then 10: the first fits (20 >= 15), used becomes 45, and
                    ' the second fails (5 < 10).
                    used = used + amount_ds
                Next
            End If
        Next
    End If
    Call ShowData2()
End Sub
Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
    Dim ds As DataSet : Dim i As Integer : Dim amount_opd As Integer : Dim strWITHDRAW_NO As String
    ' Button2 only acts when the inner remaining is negative, meaning more was withdrawn than
    ' received, and some of the lot has been dispensed.
    If tmpAmount3 >= 0 Then
        MessageBox.Show("ไม่สามารถดำเนินการได้เพราะข้อมูลการเบิกจ่ายปกติ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End If
    If tmpAmount4 = 0 Then
        MessageBox.Show("ไม่สามารถการได้ ยังไม่มีการใช้ยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End If

    ' Resets the intake of this lot to 1 package of unit '003' holding tmpAmount4 units, so that
    ' received equals the dispensed total.
    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " AMOUNT = '1',UNIT = '003',AMOUNT_ALL = '" & tmpAmount4 & "',AMOUNT_UNIT = '" & tmpAmount4 & "',WITHDRAWAL = '1'", _
                                   " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "'")
    ' For each withdraw number that dispensing rows point to, the withdrawal is rewritten so that
    ' amount, units and USED all equal what was dispensed under it.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS SAMOUNT,LOT_NO,WITHDRAW_NO", " m_drug_opd", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND IFNULL(LOT_NO,'') = '" & SqlValue(txtLOT_NO.Text) & "' AND STATUS_AF <> '8' GROUP BY DIDSTD,LOT_NO,WITHDRAW_NO")
    If ds.Tables(0).Rows.Count > 0 Then
        For i = 0 To ds.Tables(0).Rows.Count - 1
            amount_opd = ds.Tables(0).Rows(i).Item("SAMOUNT")
            strWITHDRAW_NO = ds.Tables(0).Rows(i).Item("WITHDRAW_NO")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "WITHDRAW = '1',UNIT = '003',AMOUNT_UNIT = '" & amount_opd & "',AMOUNT_ALL = '" & amount_opd & "' ,USED = '" & amount_opd & "'", _
                                            " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "' AND WITHDRAW_NO = '" & SqlValue(strWITHDRAW_NO) & "'")
        Next
    End If
    Call ShowData2()
End Sub
Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
    Dim ds As DataSet : Dim i As Integer : Dim amount_opd As Integer : Dim strWITHDRAW_NO As String
    Dim dsAMOUNT_ALL As DataSet : Dim in_amount_all As Integer : Dim in_amount_unit As Integer
    Dim c As Integer
    If MessageBox.Show("คุณต้องการปรับจำนวนยาที่รับ เบิก และจ่าย ให้เท่ากัน เนื่องจากยาหมดแล้ว?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
        Cursor.Current = Cursors.WaitCursor
        ' Withdrawals for the lot are summed per TYPE_OUT, and each group is handled on its own
        ' below.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("TYPE_OUT,SUM(AMOUNT_ALL) AS SAMOUNT", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", _
                                      " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND IFNULL(LOT_NO,'') = '" & SqlValue(txtLOT_NO.Text) & "'   GROUP BY TYPE_OUT ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' For TYPE_OUT "1", USED is cleared on all the lot's withdrawals. Each withdrawal
                ' is then rebuilt from dispensing sums, and rows left with USED '0' are deleted,
                ' which removes withdrawals with no dispensing.
                If ds.Tables(0).Rows(i).Item("TYPE_OUT") = "1" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '0'", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "'")
                    dsAMOUNT_ALL = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS SAMOUNT,LOT_NO,WITHDRAW_NO", " m_drug_opd", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND IFNULL(LOT_NO,'') = '" & SqlValue(txtLOT_NO.Text) & "' AND STATUS_AF <> '8' GROUP BY DIDSTD,LOT_NO,WITHDRAW_NO")
                    If dsAMOUNT_ALL.Tables(0).Rows.Count > 0 Then
                        For c = 0 To dsAMOUNT_ALL.Tables(0).Rows.Count - 1
                            amount_opd = dsAMOUNT_ALL.Tables(0).Rows(c).Item("SAMOUNT")
                            strWITHDRAW_NO = dsAMOUNT_ALL.Tables(0).Rows(c).Item("WITHDRAW_NO")
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "WITHDRAW = '1',UNIT = '003',AMOUNT_UNIT = '" & amount_opd & "',AMOUNT_ALL = '" & amount_opd & "' ,USED = '" & amount_opd & "'", _
                                            " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "' AND WITHDRAW_NO = '" & SqlValue(strWITHDRAW_NO) & "'")
                        Next
                    End If
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_withdraw", " WHERE IFNULL(USED,'') = '0' AND DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "' ")
                    ' The intake row is then rewritten from the sums of the withdrawals that
                    ' remain, so received matches withdrawn.
                    dsAMOUNT_ALL = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(WITHDRAW) AS SWITHDRAW,SUM(AMOUNT_UNIT) AS SAMOUNT_UNIT,SUM(AMOUNT_ALL) AS SAMOUNT_ALL", " d_drug_withdraw", _
                                                            " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND IFNULL(LOT_NO,'') = '" & SqlValue(txtLOT_NO.Text) & "'  GROUP BY DRUG_ID,LOT_NO")
                    If dsAMOUNT_ALL.Tables(0).Rows.Count > 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " AMOUNT = '1',UNIT = '003',AMOUNT_ALL = '" & dsAMOUNT_ALL.Tables(0).Rows(0).Item("SAMOUNT_ALL") & "',AMOUNT_UNIT = '" & dsAMOUNT_ALL.Tables(0).Rows(0).Item("SAMOUNT_UNIT") & "',WITHDRAWAL = '1'", _
                                                        " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "'")
                    End If
                Else
                    ' For any other TYPE_OUT, withdrawals of types 4, 2 and 3 are marked fully
                    ' used. WITHDRAWAL on the intake row is set to this group's sum, so when there
                    ' are several such groups, the last one processed wins.
                    amount_opd = ds.Tables(0).Rows(i).Item("SAMOUNT")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", "USED = AMOUNT_ALL", _
                                                    " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "' AND TYPE_OUT IN('4','2','3') ")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "WITHDRAWAL = '" & amount_opd & "' ", _
                                     " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & SqlValue(txtLOT_NO.Text) & "'  ")
                End If
            Next
        End If
        Call ShowData2()
    End If
    ' The cursor is reset here on both the Yes and No paths.
    Cursor.Current = Cursors.Default
End Sub
End Class
