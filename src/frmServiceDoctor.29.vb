' Edits drug rows of ListView4 in place. Clicking a row copies its cells into form fields,
' re-reading the stored m_drug_opd row when tmpUpdate is set; clicking the amount column (2) or
' the dose column (13) lays txtDrugAmountEdit over that cell, and cDrugEdit records which. Enter
' commits the edit: an amount change in update mode adjusts the stock tables and m_drug_opd, and a
' dose is checked by CheckDRUG_DOSE. Typing a dose filters d_drug_dose into ListView99, and
' clicking it writes the chosen dose into row lvItem. lvItem, CurrentSB, cDrugEdit, bCancelEdit
' and tmpDRowID carry state from one handler to the next.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

#Region "Variable"


    ''' <summary>
    ''' Copies the selected row into the form fields and hides the dose list. The loop keeps the
    ''' last selected item, so with several selected the highest one in the selection wins; lvItem
    ''' ends as its index, or 0 if nothing is selected.
    ''' </summary>
    Private Sub ListView4Action()
        ListView99.Visible = False
        lvItem = 0
        If tmpUpdate Then 'กำลังแก้ไขข้อมูลจากระบบ
            Me.cmdDrugAdd.Enabled = True
            Me.cmdDrugDel.Enabled = True
            For i As Integer = 0 To Me.ListView4.SelectedItems.Count - 1
                Dim lvi As ListViewItem
                lvi = Me.ListView4.SelectedItems.Item(i)
                tmpS_DIDSTD = lvi.SubItems(0).Text
                tmpS_LOT_NO = lvi.SubItems(15).Text
                tmpS_AMOUNT = lvi.SubItems(2).Text
                tmpDRUGPRICE = CType(lvi.SubItems(11).Text, Double)
                tmpDRUGCOST = CType(lvi.SubItems(12).Text, Double)
                tmpWITHDRAW_NO = lvi.SubItems(16).Text
                tmpDRowID = lvi.SubItems(17).Text
                lvItem = lvi.Index
            Next
            'ตรวจสอบการใช้ยา
            Dim dsDs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drug_opd", "WHERE ROWID = '" & SqlText(Me.tmpDRowID) & "' AND STATUS_AF <> '8'")
            If dsDs.Tables(0).Rows.Count > 0 Then
                tmpDIDSTD = dsDs.Tables(0).Rows(0).Item("DIDSTD")
                tmpDAmount = CType(dsDs.Tables(0).Rows(0).Item("AMOUNT"), Integer)
                tmpDIDSTD = dsDs.Tables(0).Rows(0).Item("DIDSTD").ToString
                tmpUNIT = dsDs.Tables(0).Rows(0).Item("UNIT").ToString
                tmpLOT_NO = dsDs.Tables(0).Rows(0).Item("LOT_NO").ToString
                tmpWITHDRAW_NO = dsDs.Tables(0).Rows(0).Item("WITHDRAW_NO").ToString
                tmpCHARGEITEM = dsDs.Tables(0).Rows(0).Item("CHARGEITEM")
            End If
        Else
            Me.cmdDrugAdd.Enabled = True
            Me.cmdDrugDel.Enabled = True
            For i As Integer = 0 To Me.ListView4.SelectedItems.Count - 1
                Dim lvi As ListViewItem
                lvi = Me.ListView4.SelectedItems.Item(i)
                tmpDIDSTD = lvi.SubItems(0).Text
                ' tmpDAmount is assigned straight from the cell text, relying on implicit
                ' conversion; non-numeric text throws here rather than later.
                tmpDAmount = lvi.SubItems(2).Text
                tmpUNIT = lvi.SubItems(10).Text
                tmpLOT_NO = lvi.SubItems(15).Text
                tmpWITHDRAW_NO = lvi.SubItems(16).Text
                tmpCHARGEITEM = lvi.SubItems(9).Text
                tmpDRowID = lvi.SubItems(17).Text
                tmpDRUGPRICE = CType(lvi.SubItems(11).Text, Double)
                tmpDRUGCOST = CType(lvi.SubItems(12).Text, Double)
                lvItem = lvi.Index
            Next
        End If
    End Sub

    ''' <summary>
    ''' A mouse click raises both Click and MouseClick, so ListView4Action can run twice for one
    ''' click; it only reassigns fields, so the second run gives the same result.
    ''' </summary>
    Private Sub ListView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView4.Click
        ListView4Action()
    End Sub

    ''' <summary>
    ''' ListView4Action runs first, so tmpDIDSTD and lvItem belong to the clicked row before the
    ''' dose query and the editor use them.
    ''' </summary>
    Private Sub ListView4_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView4.MouseClick
        ListView4Action()
        CurrentItem = ListView4.GetItemAt(e.X, e.Y) 'ค้นหา Item ปัจจุบัน
        If CurrentItem Is Nothing Then Exit Sub 'ไม่พบ Item ไม่ต้องทำไร
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y) 'เก็บค่า SubItem ปัจจุบัน
        Dim nColumn, nLeft, nWidth As Integer
        ' IndexOf returns the column number, with 0 being the item's own text; only columns 2 and
        ' 13 open the editor, and any other column exits here.
        nColumn = CurrentItem.SubItems.IndexOf(CurrentSB)
        Select Case nColumn
            Case 2
                cDrugEdit = "1"
            Case 13
                cDrugEdit = "2"
                ' Preloads every active dose of the current drug, ordered by DRUG_DOSE, so the
                ' picker is full before the user types anything.
                Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & SqlText(Me.tmpDIDSTD) & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
                If dsData.Tables(0).Rows.Count > 0 Then
                    ListView99.Visible = True
                    Me.DisplayDataDose2(dsData)
                Else
                    ListView99.Visible = False
                    ListView99.Items.Clear()
                End If
            Case Else
                Exit Sub
        End Select

        ' Subitem bounds are relative to ListView4's client area, so ListView4's Left and Top are
        ' added to place the textbox over the cell when both share a parent. For example, a cell
        ' at left 100 in a list at left 12 puts the box at 114, including the 2-pixel offset.
        nLeft = CurrentSB.Bounds.Left + 2 'หาตำแหน่งซ้าย
        nWidth = CurrentSB.Bounds.Width 'หาความกว้าง
        txtDrugAmountEdit.Visible = True
        txtDrugAmountEdit.Text = CurrentSB.Text 'เก็บค่าเดิม
        txtDrugAmountEdit.SetBounds(nLeft + ListView4.Left, CurrentSB.Bounds.Top + ListView4.Top, _
                                    nWidth, CurrentSB.Bounds.Height) 'ย้ายตำแหน่ง
        txtDrugAmountEdit.Focus() 'รับโฟกัส
        txtDrugAmountEdit.SelectAll() 'เลือกข้อความ

    End Sub

    ''' <summary>
    ''' Enter commits according to cDrugEdit. Escape sets bCancelEdit so that the LostFocus handler
    ''' does not copy the typed text back into the cell.
    ''' </summary>
    Private Sub txtDrugAmountEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrugAmountEdit.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter) 'บันทึก
                If cDrugEdit = "1" Then
                    Dim ds1 As DataSet
                    Dim tmpL As String
                    Dim tmpA As String
                    Dim tmpWitd As String
                    Dim tmpDid As String
                    Dim sysDate As String
                    Try
                        ' Round-tripping through Integer turns "05" into "5" and sends non-numeric
                        ' text into the Catch, which keeps the editor open and sets bCancelEdit.
                        txtDrugAmountEdit.Text = CType(txtDrugAmountEdit.Text, Integer)
                        CurrentSB.Text = txtDrugAmountEdit.Text
                        txtDrugAmountEdit.Hide() 'ซ่อน txt

                        ' The database is written only in update mode; otherwise the new amount
                        ' lives only in the list until it is saved elsewhere.
                        If tmpUpdate Then
                            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE(" LOT_NO,DIDSTD,WITHDRAW_NO,AMOUNT ", " m_drug_opd ", " WHERE ROWID = '" & SqlText(tmpDRowID) & "' AND IFNULL(LOT_NO,'') = '' AND STATUS_AF <> '8' ")
                            If ds1.Tables(0).Rows.Count = 0 Then 'คนไข้ได้รับแล้ว ไม่ให้แก้ไขจำนวน
                                tmpL = CType(ds1.Tables(0).Rows(0).Item("LOT_NO"), String)
                                tmpDid = CType(ds1.Tables(0).Rows(0).Item("DIDSTD"), String)
                                tmpWitd = CType(ds1.Tables(0).Rows(0).Item("WITHDRAW_NO"), String)
                                tmpA = CType(ds1.Tables(0).Rows(0).Item("AMOUNT"), String)
                                ' Takes the first four characters of the server time as a number,
                                ' subtracts 543, and appends the next ten characters to build the
                                ' D_UPDATE text.
                                sysDate = (CType(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4), Double) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                                ' Returns the old amount to stock: it is taken off USED and
                                ' REAL_USED for the drug, lot and withdrawal. The next two updates
                                ' add it back to d_drug_amount and then subtract the new amount,
                                ' so an old amount of 10 and a new one of 6 leave a net +4.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED - " & CType(tmpA, Integer) & ",REAL_USED = REAL_USED - " & CType(tmpA, Integer) & "", " DRUG_ID = '" & SqlText(tmpDid) & "' AND LOT_NO = '" & _
                                                                SqlText(tmpL) & "' AND WITHDRAW_NO = '" & SqlText(tmpWitd) & "'")
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT + " & CType(tmpA, Integer) & "", " DRUG_ID = '" & SqlText(tmpDid) & "'")
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT - " & CType(txtDrugAmountEdit.Text, Integer) & "", " DRUG_ID = '" & SqlText(tmpDid) & "'")
                                ' Besides the amount, this clears LOT_NO, WITHDRAW_NO and FILE_ID,
                                ' sets STATUS_AF to '2' and records the current user.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " AMOUNT = '" & CType(txtDrugAmountEdit.Text, Integer) & "',D_UPDATE = '" & sysDate & "',LOT_NO = '',WITHDRAW_NO = '',USER_REC = '" & SqlText(CStr(vUSERID)) & "',D_UPDATE = '" & sysDate & "',STATUS_AF = '2',FILE_ID = '' ", " ROWID = '" & SqlText(tmpDRowID) & "' ")
                                ' Reloads all non-cancelled drug rows for this visit (SEQ and PID)
                                ' so the list shows what was stored.
                                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(CStr(sSEQ)) & "' AND PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'")
                                If ds1.Tables(0).Rows.Count > 0 Then
                                    Me.DisplayDataView4(ds1)
                                    Me.cmdPrintDrug.Enabled = True
                                    Me.tmpDRUG_UPDAE = True
                                    Me.cmdDrugDel.Enabled = False
                                Else
                                    ListView4.Items.Clear()
                                End If
                            Else
                                ' On this path only AMOUNT and D_UPDATE change; stock counts are
                                ' left as they are.
                                sysDate = (CType(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4), Double) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " AMOUNT = '" & CType(txtDrugAmountEdit.Text, Integer) & "',D_UPDATE = '" & sysDate & "'", " ROWID = '" & SqlText(tmpDRowID) & "' ")
                            End If
                            ' Clearing the row id means a later edit needs a fresh row click
                            ' before it can reach the database.
                            tmpDRowID = ""
                        End If
                    Catch ex As Exception
                        MessageBox.Show("กรุณาใส่ตัวเลขให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bCancelEdit = True
                        txtDrugAmountEdit.Select()
                        txtDrugAmountEdit.SelectAll()
                        Exit Sub
                    End Try

                Else
                    Try
                        ' The dose text is checked against the drug in tmpS_DIDSTD. On rejection
                        ' the editor stays visible, and bCancelEdit stops the next LostFocus from
                        ' copying the text into the cell.
                        If CheckDRUG_DOSE(Me.tmpS_DIDSTD, txtDrugAmountEdit.Text) = False Then
                            MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            bCancelEdit = True
                            ListView99.Visible = False
                            Exit Sub
                        Else
                            CurrentSB.Text = txtDrugAmountEdit.Text

                            txtDrugAmountEdit.Hide() 'ซ่อน txt
                        End If

                    Catch ex As Exception
                        MessageBox.Show("กรุณาใส่ข้อมูลให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bCancelEdit = True
                        txtDrugAmountEdit.Select()
                        txtDrugAmountEdit.SelectAll()
                        Exit Sub
                    End Try
                End If
            ' Setting Handled stops the Escape key from getting any further default processing.
            Case Chr(Keys.Escape) 'ยกเลิก
                bCancelEdit = True
                e.Handled = True
                txtDrugAmountEdit.Hide() 'ซ่อน txt
        End Select
    End Sub

    ''' <summary>
    ''' In dose mode each keystroke narrows the picker to active doses whose DOSE_PREFIX contains
    ''' the typed text, with spaces removed on both sides; typing "1 x" matches "1x3". Empty text
    ''' leaves the list unchanged, and errors are swallowed so typing is not interrupted.
    ''' </summary>
    Private Sub txtDrugAmountEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDrugAmountEdit.KeyUp
        If cDrugEdit = "2" Then
            Try
                If txtDrugAmountEdit.Text.Length > 0 Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & SqlText(Me.tmpDIDSTD) & "' AND (REPLACE(DOSE_PREFIX,' ','') LIKE '%" & SqlText(txtDrugAmountEdit.Text.Replace(" ", "")) & "%') AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        ListView99.Visible = True
                        Me.DisplayDataDose2(ds)
                    Else
                        ListView99.Visible = False
                        ListView99.Items.Clear()
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView99 with ROWID, DOSE_PREFIX and DRUG_DOSE, using "-" or "" for nulls.
    ''' Listview99Action later reads the ROWID from column 0.
    ''' </summary>
    Private Sub DisplayDataDose2(ByVal ds As DataSet)
        Dim strDose() As String
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim itmX As ListViewItem
            ListView99.Items.Clear()
            ListView99.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr("ROWID")) Then
                    itmX = ListView99.Items.Add(dr("ROWID"))
                Else
                    itmX = ListView99.Items.Add("-")
                End If

                If Not IsDBNull(dr("DOSE_PREFIX")) Then
                    itmX.SubItems.Add(dr("DOSE_PREFIX"))
                Else
                    itmX.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DRUG_DOSE")) Then
                    itmX.SubItems.Add(dr("DRUG_DOSE"))
                Else
                    itmX.SubItems.Add("")
                End If

                ' Rows 0, 2, 4 and so on get an ivory background to give alternate shading.
                If itmX.Index Mod 2 = 0 Then
                    itmX.BackColor = Color.Ivory
                End If
            Next
            ListView99.EndUpdate()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub txtDrugAmountEdit_Leave(sender As Object, e As System.EventArgs) Handles txtDrugAmountEdit.Leave
        txtDrugAmountEdit.Visible = False
    End Sub
    ''' <summary>
    ''' Unless the edit was cancelled, the typed text is copied into the cell. The flag is then
    ''' reset, so a cancel affects only one loss of focus.
    ''' </summary>
    Private Sub txtDrugAmountEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugAmountEdit.LostFocus
        If bCancelEdit = False Then
            CurrentSB.Text = txtDrugAmountEdit.Text
        Else
            bCancelEdit = False
        End If
        ' The total is the sum over all rows of price (column 11) times amount (column 2): 12.5×4
        ' plus 3×10 gives 80.00, and 1234.5 shows as 1,234.50.
        Dim sum As Double = 0
        For i As Integer = 0 To Me.ListView4.Items.Count - 1
            sum = sum + (CType(Me.ListView4.Items(i).SubItems(11).Text, Double) * CType(Me.ListView4.Items(i).SubItems(2).Text, Double))
        Next
        txtSunDrugPrice.Text = sum.ToString("#,##0.00")
        ListView4.Focus()
    End Sub

    ''' <summary>
    ''' Writes the picked dose's code (column 13), name (column 14) and ROWID (column 20) into row
    ''' lvItem, which was set by ListView4Action.
    ''' </summary>
    Private Sub Listview99Action()
        For i As Integer = 0 To Me.ListView99.SelectedItems.Count - 1
            Dim lvi As ListViewItem
            lvi = Me.ListView99.SelectedItems.Item(i)
            ListView4.Items(lvItem).SubItems(13).Text = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(lvi.SubItems(0).Text)
            ListView4.Items(lvItem).SubItems(14).Text = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(lvi.SubItems(0).Text)
            ListView4.Items(lvItem).SubItems(20).Text = lvi.SubItems(0).Text
        Next

        ' In update mode, every row's column-20 dose is written back to m_drug_opd using its
        ' column-17 ROWID, not only the row just edited.
        For i As Integer = 0 To Me.ListView4.Items.Count - 1
            If Me.tmpUpdate Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " DRUG_DOSE = '" & SqlText(Me.ListView4.Items(i).SubItems(20).Text) & "'", "ROWID = '" & SqlText(Me.ListView4.Items(i).SubItems(17).Text) & "'")
            End If
        Next
    End Sub

    ''' <summary>
    ''' The picker closes after one choice, and clearing tmpDRowID makes the next amount edit wait
    ''' for a new row click.
    ''' </summary>
    Private Sub ListView99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView99.Click
        Listview99Action()

        ListView99.Visible = False
        tmpDRowID = ""
    End Sub

#End Region

End Class
