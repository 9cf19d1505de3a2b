' Edits the cells of the drug list (ListView4) in place through a floating text box, with a
' dose-suggestion list (ListView99) beside it. When cDrugEdit is "1", Enter checks that the text
' is a number and writes it to the current cell; when tmpUpdate is set it also rewrites the saved
' m_drug_opd row and, on one path, reverses and reapplies stock counts. In other modes, Enter
' checks the text with CheckDRUG_DOSE instead. While cDrugEdit is "2", each key release with
' non-empty text searches dose prefixes into ListView99, and clicking a suggestion copies that
' dose into the row lvItem. Esc or a failed check sets bCancelEdit, so the LostFocus handler skips
' copying the text back; that handler then recomputes the drug price total.
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    Private Sub txtDrugAmountEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrugAmountEdit.KeyPress
        Select Case e.KeyChar
            Case Chr(13) 'Enter
                If cDrugEdit = "1" Then
                    Try
                        ' CInt throws on text that is not a number, which sends control to the
                        ' Catch; the text box then gets its old value back from tmpDAmount.
                        ' Writing the converted value back also normalises the text, so " 7"
                        ' becomes "7".
                        txtDrugAmountEdit.Text = CInt(txtDrugAmountEdit.Text)
                        CurrentSB.Text = txtDrugAmountEdit.Text
                        txtDrugAmountEdit.Hide()

                        If tmpUpdate = True Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LOT_NO,DIDSTD,WITHDRAW_NO,AMOUNT ", _
                                                                                " m_drug_opd ", " WHERE ROWID = '" & tmpDRowID & "' AND IFNULL(LOT_NO,'') = '' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 0 Then
                                Dim Lot_No As String = ds.Tables(0).Rows(0)("LOT_NO")
                                Dim DIDSTD As String = ds.Tables(0).Rows(0)("DIDSTD")
                                Dim WITHDRAW_NO As String = ds.Tables(0).Rows(0)("WITHDRAW_NO")
                                Dim Qty As String = ds.Tables(0).Rows(0)("AMOUNT")
                                Dim dttmp As String
                                ' Takes the first four characters of the server time as a number,
                                ' subtracts 543 from it, and appends the next ten characters to
                                ' build the timestamp stored in D_UPDATE.
                                dttmp = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                                'ตัดของเบิก
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED - " & Qty & _
                                                                ",REAL_USED = REAL_USED - " & CInt(Qty) & "", " DRUG_ID = '" & DIDSTD & "' AND LOT_NO = '" & Lot_No & "' AND WITHDRAW_NO = '" _
                                                                & WITHDRAW_NO & "'")

                                'คืนยอดตัดออก
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT + " & Qty & "", " DRUG_ID = '" & DIDSTD & "'")
                                'ตัดยอดใส่ใหม่
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT - " & CInt(txtDrugAmountEdit.Text) & "", " DRUG_ID = '" & DIDSTD & "'")

                                'แก้ วันรับยา
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " AMOUNT = '" & CInt(txtDrugAmountEdit.Text) & "',D_UPDATE = '" & dttmp & "',LOT_NO = '',WITHDRAW_NO = '',USER_REC = '" & _
                                                                vUSERID & "',D_UPDATE = '" & dttmp & "',STATUS_AF = '2',FILE_ID = '' ", " ROWID = '" & tmpDRowID & "' ")

                                ' Reloads every non-status-8 row for this visit (sSEQ) and
                                ' patient. The PID has its backslashes and quotes escaped so the
                                ' SQL literal stays intact.
                                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                                                                       " m_drug_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                                If ds.Tables(0).Rows.Count > 0 Then
                                    DisplayDataView4(ds)
                                    ' Marks the drug list as changed and turns off deleting while
                                    ' the edited rows are on show.
                                    tmpDRUG_UPDAE = True
                                    cmdDrugDel.Enabled = False
                                Else
                                    ListView4.Items.Clear()
                                End If
                            Else
                                ' This path only rewrites the amount and update time; stock tables
                                ' are left untouched.
                                Dim dttmp As String
                                dttmp = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " AMOUNT = '" & CInt(txtDrugAmountEdit.Text) & "',D_UPDATE = '" & dttmp & "'", " ROWID = '" & tmpDRowID & "' ")
                            End If
                        End If
                    Catch ex As Exception
                        ' The Catch also covers any failure in the database calls above, not only
                        ' a bad number, and shows the same message for both.
                        MessageBox.Show("กรุณาใส่ตัวเลขให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDrugAmountEdit.Text = tmpDAmount
                        txtDrugAmountEdit.Select()
                        txtDrugAmountEdit.SelectAll()
                        Exit Sub
                    End Try
                Else
                    Try
                        ' When the dose check fails, the editor stays visible. bCancelEdit stops
                        ' LostFocus from copying the rejected text into the cell.
                        If CheckDRUG_DOSE(tmpS_DIDSTD, txtDrugAmountEdit.Text) = False Then
                            MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            bCancelEdit = True
                            ListView99.Visible = False
                            Exit Sub
                        Else
                            CurrentSB.Text = txtDrugAmountEdit.Text
                            txtDrugAmountEdit.Hide()
                        End If

                    Catch ex As Exception
                        ' Any exception from CheckDRUG_DOSE is handled like a rejected dose.
                        MessageBox.Show("กรุณาใส่ข้อมูลให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bCancelEdit = True
                        txtDrugAmountEdit.Select()
                        txtDrugAmountEdit.SelectAll()

                        Exit Sub
                    End Try
                End If


            Case Chr(27) 'Esc
                bCancelEdit = True
                ' Marks the Esc key as handled before hiding the editor; hiding it moves focus
                ' away, so LostFocus sees bCancelEdit and keeps the cell's old text.
                e.Handled = True
                txtDrugAmountEdit.Hide()
        End Select
    End Sub

    Private Sub txtDrugAmountEdit_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDrugAmountEdit.KeyUp
        If cDrugEdit = "2" Then
            Try
                If txtDrugAmountEdit.Text.Length > 0 Then
                    ' Matches active doses of drug tmpDIDSTD whose prefix contains the typed text,
                    ' with spaces ignored on both sides. So typing "1 x 3" finds the prefix "1x3
                    ' pc". The results are sorted by dose.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", _
                                                                          "d_drug_dose", _
                                                                          " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND (REPLACE(DOSE_PREFIX,' ','') LIKE '%" _
                                                                            & txtDrugAmountEdit.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''") & "%') AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        ListView99.Visible = True
                        DisplayDataDose2(ds)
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
    ''' Fills ListView99 with one row per dose: ROWID, then prefix, then dose text. Null fields show
    ''' as "-" for the ROWID or as blank for the others.
    ''' </summary>
    Private Sub DisplayDataDose2(ByVal ds As DataSet)
        Cursor.Current = Cursors.WaitCursor
        Dim drowc As DataRow
        Dim doseItem As ListViewItem
        Dim i As Integer
        Try
            ListView99.Items.Clear()
            ListView99.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                drowc = ds.Tables(0).Rows(i)
                If IsDBNull(drowc("ROWID")) = False Then
                    doseItem = ListView99.Items.Add(drowc("ROWID"))
                Else
                    doseItem = ListView99.Items.Add("-")
                End If
                If IsDBNull(drowc("DOSE_PREFIX")) = False Then
                    doseItem.SubItems.Add(drowc("DOSE_PREFIX"))
                Else
                    doseItem.SubItems.Add("")
                End If
                If IsDBNull(drowc("DRUG_DOSE")) = False Then
                    doseItem.SubItems.Add(drowc("DRUG_DOSE"))
                Else
                    doseItem.SubItems.Add("")
                End If

                ' Rows at even indexes (0, 2, 4 …) are shaded, so the list alternates colours
                ' starting with the first row.
                If CInt(doseItem.Index) Mod 2 = 0 Then
                    doseItem.BackColor = Color.Ivory
                End If
            Next
            ListView99.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hides the editor whenever focus leaves it, which also covers clicking elsewhere without
    ''' pressing Enter or Esc.
    ''' </summary>
    Private Sub txtDrugAmountEdit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugAmountEdit.Leave
        txtDrugAmountEdit.Visible = False
    End Sub
    Private Sub txtDrugAmountEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugAmountEdit.LostFocus
        ' The cancel flag applies to one edit only: it is cleared here, so the next focus loss
        ' copies the text again.
        If bCancelEdit = False Then
            CurrentSB.Text = txtDrugAmountEdit.Text
        Else
            bCancelEdit = False
        End If
        'แสดงค่ายา
        Dim sdcPrice As Double = 0
        For i As Integer = 0 To ListView4.Items.Count - 1
            ' Multiplies column 11 by column 2 of each row, both converted from their text. Rows
            ' of 5.5 × 10 and 3 × 2 give 61, shown as "61.00"; a total of 1234.5 shows as
            ' "1,234.50".
            sdcPrice = sdcPrice + ((ListView4.Items(i).SubItems(11).Text) * (ListView4.Items(i).SubItems(2).Text))
        Next
        txtSunDrugPrice.Text = sdcPrice.ToString("#,##0.00")
        ListView4.Focus()
    End Sub
    Private Sub Listview99Action()
        For i As Integer = 0 To ListView99.SelectedItems.Count - 1
            Dim itm As ListViewItem
            itm = ListView99.SelectedItems(i)
            ' Copies the chosen dose's code, name and ROWID into columns 13, 14 and 20 of the row
            ' being edited (lvItem).
            ListView4.Items(lvItem).SubItems(13).Text = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(itm.SubItems(0).Text)
            ListView4.Items(lvItem).SubItems(14).Text = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(itm.SubItems(0).Text)
            ListView4.Items(lvItem).SubItems(20).Text = itm.SubItems(0).Text

        Next
        ' When tmpUpdate is set, every row's column-20 dose is written back to m_drug_opd, not
        ' just the row edited here. Column 17 supplies each row's ROWID.
        For j As Integer = 0 To ListView4.Items.Count - 1
            If tmpUpdate = True Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " DRUG_DOSE = '" & ListView4.Items(j).SubItems(20).Text & "'", "ROWID = " & ListView4.Items(j).SubItems(17).Text & "")
            End If
        Next

    End Sub


    Private Sub ListView99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView99.Click
        Listview99Action()
        ListView99.Visible = False
        ' Clearing tmpDRowID stops the ROWID of the row just handled from being reused by the next
        ' amount edit.
        tmpDRowID = ""
    End Sub
End Class
