' Deletes drug and lab lines from the service form, and looks up and picks "other" charge items.
' When tmpUpdate is True, the two delete handlers write to the database: they set STATUS_AF to '8'
' on the chosen row and reload the list from rows whose STATUS_AF is not '8'. Drug deletes also
' return the used amount to d_drug_amount and take it off d_drug_withdraw. When tmpUpdate is
' False, the lab delete only removes the selected ListView rows, and the drug delete also returns
' tmpDAmount to stock. Both handlers rely on tmpDRowID, sSEQ and the tmpS_/tmpD values being set
' before the button is clicked, and both end by re-summing the price column into a total box. The
' other-charge lookup runs prefix queries on l_otherprice into ListView12, and choosing a row
' copies its five columns into the entry fields.
Imports ClsBusiness
Imports ClsBusinessEntity

Partial Public Class frmService
    Inherits System.Windows.Forms.Form



    Private Sub cmdDrugDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugDel.Click

        Dim sysdate As String
        Dim rsDrugLot, rsdrugopd As DataSet
        Dim sSqlD, LotNO, UsedAmount, DIDSTD, WithDraw_NO As String
        Dim i, y, cRow As Integer
        Dim amount() As String
        Dim updatetime() As String
        Dim sumTotal, sumRate As Double
        If tmpUpdate = True Then 'True กรณีเป็นการแก้ไขข้อมูล 
            ' Takes the first four characters of the server time as the year and subtracts 543
            ' from it, then appends the next ten characters unchanged. The server string must
            ' therefore be at least 14 characters long, or Substring throws.
            sysdate = CStr(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10) 'วัน/เดือน/ปี(พ.ศ) เวลา

            ' With no visit sequence, neither the drug row nor the stock can be matched. Either
            ' answer in this box leaves the handler.
            If sSEQ = "" Then
                MessageBox.Show("กรุณาเลือกการรับบริการใหม่อีกครั้งเนื่องจากเกิดความผิดพลาด!!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If MessageBox.Show("ยืนยันการลบข้อมูลยา? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' An empty lot number means no withdrawal lot is tied to the line. The stock goes
            ' straight back to d_drug_amount using the cached tmpS_AMOUNT and tmpS_DIDSTD, and no
            ' d_drug_withdraw row is touched.
            If tmpS_LOT_NO = "" Then
                Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "AMOUNT = AMOUNT + '" & CInt(tmpS_AMOUNT) & "' ", " DRUG_ID = '" & EscapeSqlValue(tmpS_DIDSTD) & "'")
                Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8',LOT_NO = '',WITHDRAW_NO = '', D_UPDATE = '" & EscapeSqlValue(sysdate) & "',USER_REC = '" & EscapeSqlValue(vUSERID) & "' ", "ROWID = '" & EscapeSqlValue(tmpDRowID) & "'")
                'ลบการรับยาของ Opd
                For i = ListView4.Items.Count - 1 To 0 Step -1
                    ' Walks from the last index down so that RemoveAt does not shift the indexes
                    ' of items still to be checked.
                    If ListView4.Items(i).Selected Then ListView4.Items.RemoveAt(i)
                Next
            Else
                ' Reads the stored lot, drug, withdrawal number and amount from the row itself, so
                ' the reversal uses what was saved, not what is on screen. If the ROWID matches
                ' nothing, no stock is adjusted, but the row update below still runs.
                rsdrugopd = Lc_Business.SELECT_TABLE(" LOT_NO,DIDSTD,WITHDRAW_NO,AMOUNT ", " m_drug_opd ", " WHERE  ROWID = '" & EscapeSqlValue(tmpDRowID) & "'")
                If rsdrugopd.Tables(0).Rows.Count > 0 Then
                    LotNO = rsdrugopd.Tables(0).Rows(0)("LOT_NO")
                    DIDSTD = rsdrugopd.Tables(0).Rows(0)("DIDSTD")
                    WithDraw_NO = rsdrugopd.Tables(0).Rows(0)("WITHDRAW_NO")
                    UsedAmount = rsdrugopd.Tables(0).Rows(0)("AMOUNT")
                    'ลบการเบิกจ่าย ยาใน แต่ละวันมีการcal -- ลดจำนวน quantity ใน d_drug_amount
                    Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED - '" & EscapeSqlValue(UsedAmount) & "',REAL_USED = REAL_USED - " & CInt(UsedAmount) & "", " DRUG_ID = '" & EscapeSqlValue(tmpS_DIDSTD) & "' AND LOT_NO = '" & EscapeSqlValue(LotNO) & "' AND WITHDRAW_NO = '" & EscapeSqlValue(WithDraw_NO) & "'")
                    ' Return the same amount to general stock. For example, a line of 5 lowers
                    ' USED and REAL_USED by 5 on the matching withdrawal lot and raises AMOUNT by
                    ' 5 here.
                    Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT + '" & EscapeSqlValue(UsedAmount) & "'", " DRUG_ID = '" & EscapeSqlValue(DIDSTD) & "'")
                End If
                Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8',LOT_NO = '',WITHDRAW_NO = '', D_UPDATE = '" & EscapeSqlValue(sysdate) & "',USER_REC = '" & EscapeSqlValue(vUSERID) & "' ", "ROWID = '" & EscapeSqlValue(tmpDRowID) & "'")
                ' Reloads from the database rather than removing the ListView item, so the list
                ' shows exactly the rows that are not marked '8' after the update.
                Dim rsdrug As DataSet = Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & EscapeSqlValue(sSEQ) & "' AND PID = '" & EscapeSqlValue(pPID) & "' AND STATUS_AF <> '8' ")

                If rsdrug.Tables(0).Rows.Count > 0 Then
                    DisplayDataView4(rsdrug)
                Else
                    ListView4.Items.Clear()
                End If

            End If
        Else 'กรณีเป็นการเพิ่มข้อมูล 
            ' Add mode: the line is not in m_drug_opd yet, so only the stock held back for it
            ' (tmpDAmount of tmpDIDSTD) is returned before the row leaves the list.
            Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "AMOUNT = AMOUNT + '" & CInt(tmpDAmount) & "' ", " DRUG_ID = '" & EscapeSqlValue(tmpDIDSTD) & "'")
            For i = ListView4.Items.Count - 1 To 0 Step -1
                If ListView4.Items(i).Selected Then ListView4.Items.RemoveAt(i)
            Next
        End If

        sumTotal = 0
        If ListView4.Items.Count = 0 Then
            sumTotal = 0.0
        Else
            ' Rebuilds the numbering and the striping after any removal. With three rows left,
            ' column 1 becomes "1. ", "2. ", "3. " followed by column 18, and rows 0 and 2 are
            ' Honeydew. Each item must have at least 21 subitems, and column 2 must hold text that
            ' CDbl accepts.
            For y = 0 To ListView4.Items.Count - 1
                sumTotal += CDbl(ListView4.Items(y).SubItems(2).Text)
                ListView4.Items(y).SubItems(1).Text = CStr(y + 1).ToString & ". " & ListView4.Items(y).SubItems(18).Text
                If (y Mod 2 = 0) Then
                    ListView4.Items(y).SubItems(0).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(1).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(2).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(3).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(4).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(5).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(6).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(7).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(8).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(9).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(10).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(11).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(12).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(13).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(14).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(15).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(16).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(17).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(18).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(19).BackColor = System.Drawing.Color.Honeydew
                    ListView4.Items(y).SubItems(20).BackColor = System.Drawing.Color.Honeydew
                Else
                    ListView4.Items(y).SubItems(0).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(1).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(2).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(3).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(4).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(5).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(6).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(7).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(8).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(9).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(10).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(11).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(12).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(13).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(14).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(15).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(16).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(17).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(18).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(19).BackColor = System.Drawing.Color.White
                    ListView4.Items(y).SubItems(20).BackColor = System.Drawing.Color.White
                End If
            Next
        End If
        ' The total is formatted with group separators and two decimals, for example 1234.5 shows
        ' as 1,234.50.
        txtSunDrugPrice.Text = sumTotal.ToString("#,##0.00")

        ' Resets the entry fields and clears tmpDRowID. Delete is disabled until another row is
        ' chosen, and Add is enabled again.
        txtDNAME.Enabled = True
        txtDNAME.Text = ""
        txtPayAmount.Text = "0"
        lblDrugPrice.Text = "0.00"

        txtDNAME.Select()
        tmpDRUGPRICE = 0.0
        lblUnit.Text = ""
        cmdDrugDel.Enabled = False
        cmdDrugAdd.Enabled = True
        tmpDRowID = ""
        txtDoseCode.Text = ""
    End Sub

    Private Sub cmdLabDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabDel.Click
        Dim i As Integer
        Dim amount() As String
        Dim sumTotal As Double
        Dim rs As DataSet
        Dim sysdate As String
        Dim rsLabProfile As DataSet
        If tmpUpdate = True Then
            If MessageBox.Show("การลบข้อมูล LAB จะมีผลต่อผลสรุปยอดค่าใช้จ่าย ต้องกลับไปคำนวณค่าใช้จ่ายใหม่ ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' Same server-time conversion as in the drug delete, used for D_UPDATE.
            sysdate = CStr(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10) 'วัน/เดือน/ปี(พ.ศ) เวลา

            Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', D_UPDATE = '" & EscapeSqlValue(sysdate) & "',USER_REC = '" & EscapeSqlValue(vUSERID) & "' ", "ROWID = '" & EscapeSqlValue(tmpDRowID) & "'")

            ' This query runs after the status update, but it does not filter on STATUS_AF, so the
            ' row is still found. When the deleted row has LAB_TYPE '2', its LAB_CODE is taken as
            ' a profile code.
            rsLabProfile = Lc_Business.SELECT_TABLE(" LAB_CODE ", " m_lab ", " WHERE ROWID = '" & EscapeSqlValue(tmpDRowID) & "' AND LAB_TYPE = '2' ")
            If rsLabProfile.Tables(0).Rows.Count > 0 Then
                ' Marks every row of this visit whose LAB_PROFILE equals that code, so the items
                ' under a profile leave together with it.
                Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', D_UPDATE = '" & EscapeSqlValue(sysdate) & "',USER_REC = '" & EscapeSqlValue(vUSERID) & "' ", " SEQ = '" & EscapeSqlValue(sSEQ) & "' AND LAB_PROFILE = '" & EscapeSqlValue(rsLabProfile.Tables(0).Rows(0)("LAB_CODE").ToString) & "'")
            End If


            ' The reload keeps only LAB_TYPE '1' and '2' rows that are not marked '8', which
            ' leaves out the profile members just marked.
            rs = Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & EscapeSqlValue(sSEQ) & "' AND PID = '" & EscapeSqlValue(txtPID.Text) & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','2') ")

            If rs.Tables(0).Rows.Count > 0 Then
                DisplayDataView9(rs)
            Else
                ListView9.Items.Clear()
            End If
        Else
            ' Add mode: nothing is saved yet, so only the selected rows are dropped, from the end
            ' backwards to keep the indexes valid.
            For i = ListView9.Items.Count - 1 To 0 Step -1
                If ListView9.Items(i).Selected Then ListView9.Items.RemoveAt(i)
            Next
        End If
        ' Sums column 2 of the remaining lab rows. An empty list gives 0.00.
        sumTotal = 0 'รวม
        If ListView9.Items.Count = 0 Then
            sumTotal = 0.0
        Else
            For i = 0 To ListView9.Items.Count - 1
                sumTotal += CDbl(ListView9.Items(i).SubItems(2).Text)
            Next
        End If
        txtSumLabPrice.Text = sumTotal.ToString("#,##0.00")
    End Sub

    Private Sub txtOther_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOther.KeyDown
        Try
            ' Enter with text runs a prefix search on OTHER_CODE over active items (STATUS '1').
            ' Enter on an empty box moves on to the name box instead.
            If e.KeyCode = Keys.Enter Then
                If txtOther.Text.Length > 0 Then
                    ListView12.Visible = True
                    Dim rs As DataSet = Lc_Business.SELECT_TABLE("*", "l_otherprice", " WHERE OTHER_CODE LIKE '" & EscapeSqlValue(txtOther.Text) & "%' AND STATUS = '1' ORDER BY OTHER_CODE")

                    If rs.Tables(0).Rows.Count > 0 Then
                        DisplayDataOther(rs)
                    Else
                        ListView12.Items.Clear()
                    End If
                Else
                    txtOtherName.Select()
                End If
            End If

            ' Down moves into the result list and selects its first item. If the list is empty,
            ' Items(0) throws and the surrounding Catch ignores it.
            If e.KeyCode = Keys.Down Then
                ListView12.Focus()
                ListView12.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtOther_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOther.KeyUp
        ' Escape only hides an open result list and stops there, so no search follows it.
        If e.KeyCode = Keys.Escape Then
            If ListView12.Visible = True Then
                ListView12.Visible = False
                Exit Sub
            End If
        End If

        ' Re-runs the code search on every key release while text is present, so the list follows
        ' what is typed. Enter is therefore searched both here and in KeyDown. Clearing the box
        ' leaves the previous results shown.
        If txtOther.Text.Length > 0 Then
            ListView12.Visible = True
            Dim rs As DataSet = Lc_Business.SELECT_TABLE("*", "l_otherprice", " WHERE OTHER_CODE LIKE '" & EscapeSqlValue(txtOther.Text) & "%' AND STATUS = '1' ORDER BY OTHER_CODE")

            If rs.Tables(0).Rows.Count > 0 Then
                DisplayDataOther(rs)
            Else
                ListView12.Items.Clear()
            End If
        End If
    End Sub

    Private Sub txtOtherName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView12.Visible = True
                ' Same search as for the code box, but it matches the start of OTHER_DESC while
                ' the results stay ordered by OTHER_CODE.
                Dim rs As DataSet = Lc_Business.SELECT_TABLE("*", "l_otherprice", " WHERE (OTHER_DESC LIKE '" & EscapeSqlValue(txtOtherName.Text) & "%') AND STATUS = '1' ORDER BY OTHER_CODE")

                If rs.Tables(0).Rows.Count > 0 Then
                    DisplayDataOther(rs)
                Else
                    ListView12.Items.Clear()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                ListView12.Focus()
                ListView12.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtotherPAY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherPay.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Normalises the typed amount, for example 1500 becomes 1,500.00. Text that
                    ' CDbl rejects keeps focus in the box with everything selected, and focus only
                    ' moves to the add button on success.
                    txtOtherPay.Text = CDbl(txtOtherPay.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtOtherPay.SelectAll()
                    Exit Sub
                End Try
                cmdOtherAdd.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtotherPAY_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherPay.Leave
        Try
            ' Leaving the box applies the same formatting. The formatted text is parsed again on
            ' the next Leave or Enter, so it must stay readable by CDbl.
            txtOtherPay.Text = CDbl(txtOtherPay.Text).ToString("#,##0.00")
        Catch ex As Exception 'กันกรณีคีย์ตัวเลขในราคา
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtOtherPay.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills ListView12 with five columns per row: code, description, price, cost and charge item.
    ''' Listview12Action reads them back by index 0 to 4, so their order must not change. DBNull
    ''' values show as "-".
    ''' </summary>
    Private Sub DisplayDataOther(ByVal ds As DataSet)
        Dim item() As String = Nothing
        Cursor.Current = Cursors.WaitCursor

        Try
            With ListView12
                Dim lvi As ListViewItem
                Dim i As Integer

                .Items.Clear()
                ' BeginUpdate suspends redrawing while the rows are added, and EndUpdate shows
                ' them all at once.
                .BeginUpdate()
                ' Add items to the ListView.
                For i = 0 To ds.Tables(0).Rows.Count - 1

                    Dim Cardr As DataRow = ds.Tables(0).Rows(i)
                    Dim strOTHER_CODE As String = ""
                    'ref อ้างอิง
                    If Not IsDBNull(Cardr("OTHER_CODE")) Then
                        lvi = ListView12.Items.Add(Cardr("OTHER_CODE"))

                    Else
                        lvi = ListView12.Items.Add("-")
                    End If

                    If Not IsDBNull(Cardr("OTHER_DESC")) Then
                        lvi.SubItems.Add(Cardr("OTHER_DESC"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(Cardr("OTHERPRICE")) Then
                        lvi.SubItems.Add(Cardr("OTHERPRICE"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(Cardr("OTHERCOST")) Then
                        lvi.SubItems.Add(Cardr("OTHERCOST"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(Cardr("CHARGEITEM")) Then
                        lvi.SubItems.Add(Cardr("CHARGEITEM"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    ' Even rows get Ivory. A row with STATUS "0" is then set to LightPink, which
                    ' overrides the stripe.
                    If (lvi.Index Mod 2 = 0) Then
                        lvi.BackColor = System.Drawing.Color.Ivory
                    End If
                    If Cardr("STATUS") = "0" Then
                        lvi.BackColor = System.Drawing.Color.LightPink
                    End If
                Next i
                .EndUpdate()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error OTHER PRICE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Listview12Action()
        Dim i As Integer
        ' Copies every selected item in turn, so with several selected the last one wins.
        ' ItemSelectionChanged also fires on deselection, and with nothing selected the loop does
        ' nothing and the earlier values stay.
        For i = 0 To ListView12.SelectedItems.Count - 1
            Dim iList As ListViewItem = ListView12.SelectedItems(i)
            txtOther.Text = iList.SubItems.Item(0).Text
            txtOtherName.Text = iList.SubItems.Item(1).Text
            lblOtherPrice.Text = iList.SubItems.Item(2).Text
            ' Cost and charge item are kept in form fields rather than controls, for use when the
            ' item is added.
            tmpOtherCOST = iList.SubItems.Item(3).Text
            tmpOtherCHARGEITEM = iList.SubItems.Item(4).Text
        Next
    End Sub

    Private Sub cmdOtherSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherSearch.Click
        ' Shows the search form modally. sOTHER_CODE is read only after it closes.
        Dim OtherSearch As New frmOtherSearch
        OtherSearch.ShowDialog()

        If sOTHER_CODE <> "" Then
            txtOther.Text = sOTHER_CODE
            ' Exact match on the chosen code among active items. If no active row matches, the
            ' code is still placed in the box, the name and price fields are left as they were,
            ' and focus still moves to the amount.
            Dim rs As DataSet = Lc_Business.SELECT_TABLE("*", "l_otherprice", " WHERE OTHER_CODE = '" & EscapeSqlValue(Trim(txtOther.Text)) & "' AND STATUS = '1' ")

            If rs.Tables(0).Rows.Count > 0 Then
                txtOtherName.Text = rs.Tables(0).Rows(0)("OTHER_DESC").ToString
                lblOtherPrice.Text = rs.Tables(0).Rows(0)("OTHERPRICE").ToString
                tmpOtherCOST = rs.Tables(0).Rows(0)("OTHERCOST").ToString
                tmpOtherCHARGEITEM = rs.Tables(0).Rows(0)("CHARGEITEM").ToString
            End If

            txtOtherPay.Select()
        End If
        ' Clears the shared code so the next search that is cancelled does not reuse this one.
        sOTHER_CODE = ""
    End Sub

    Private Sub Listview12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView12.Click
        Listview12Action()
        ' A click confirms the choice: the values are copied first, then the list is hidden so the
        ' entry fields can be seen.
        ListView12.Visible = False
    End Sub

    Private Sub Listview12_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView12.ItemSelectionChanged
        Listview12Action()
    End Sub

End Class
