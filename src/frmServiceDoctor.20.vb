' Code-behind for the visit screen's lab and "other service" tabs, plus the Save button that
' stores or soft-deletes a visit. Lab rows and visits are deleted by setting STATUS_AF to '8' with
' an update stamp, and every reload filters that value out. The "other" tab works as a
' lookup-then-add pipeline: typing or the search dialog fills the input boxes from l_otherprice,
' ListView12 serves as the drop-down of matches, and cmdOtherAdd copies the inputs into
' ListView10. Both running totals are recomputed from column 2 after each change. The code shares
' form-level state: sSEQ and tmpUpdate for the current visit, tmpDRowID for the selected lab row,
' and tmpOtherCOST/tmpOtherCHARGEITEM between selection and add.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    Private Sub cmdLabDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdLabDel.Click
        ' A saved visit is changed in the database and the grid reloaded; an unsaved one only
        ' loses its selected grid rows.
        If tmpUpdate = True Then
            If MessageBox.Show("การลบข้อมูล LAB จะมีผลต่อผลสรุปยอดค่าใช้จ่าย ต้องกลับไปคำนวณค่าใช้จ่ายใหม่ ยืนยันการลบข้อมูล? " & _
                               "กด Yes หากต้องการลบ " & _
                               "กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' The first four characters of the server time are turned into a number and reduced by
            ' 543, then the next ten characters are appended. For example, text starting "2566"
            ' gives "2023" plus those ten characters. This relies on implicit string-to-number
            ' conversion, and the server time is fetched twice.
            Dim iDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' Soft delete of the selected row: STATUS_AF '8' is what the reload below excludes, so
            ' the row disappears without being removed.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', " & _
                                            "D_UPDATE = '" & iDate & "'," & _
                                            "USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpDRowID & "'")
            Dim dstd As DataSet
            Dim checkLab As DataSet
            ' The row is looked up again after being marked, with no STATUS_AF filter, so it is
            ' still found. LAB_TYPE '2' rows are treated as profiles.
            checkLab = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", _
                                              " m_lab ", _
                                              " WHERE ROWID = '" & tmpDRowID & "' AND LAB_TYPE = '2' ")
            If checkLab.Tables(0).Rows.Count > 0 Then
                ' When the deleted row is a profile, every row of the same visit whose LAB_PROFILE
                ' equals its LAB_CODE is marked as well, so the profile's members go with it.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', " & _
                                               "D_UPDATE = '" & iDate & "'," & _
                                               "USER_REC = '" & vUSERID & "' ", " SEQ = '" & sSEQ & "' AND LAB_PROFILE = '" & checkLab.Tables(0).Rows(0)("LAB_CODE") & "'")
            End If
            ' The grid is rebuilt from the database rather than edited in place, so it matches
            ' what remains for this visit and person. Only LAB_TYPE 1 and 2 rows are shown.
            dstd = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                            " m_lab ", _
                                            " WHERE SEQ = '" & sSEQ & "' " & _
                                            "AND PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' " & _
                                            "AND STATUS_AF <> '8' " & _
                                            "AND LAB_TYPE IN('1','2') " & _
                                            "")
            If dstd.Tables(0).Rows.Count > 0 Then
                DisplayDataView9(dstd)
            Else
                ' Nothing left: the grid is cleared explicitly because DisplayDataView9 is only
                ' called with rows.
                ListView9.Items.Clear()
            End If
        Else 'ไม่ได้ save
            Dim i As Integer
            ' The loop walks backwards so RemoveAt does not shift the indices of rows not yet
            ' visited.
            For i = ListView9.Items.Count - 1 To 0 Step -1
                If ListView9.Items(i).Selected = True Then
                    ListView9.Items.RemoveAt(i)
                End If
            Next
        End If
        'หาผลรวมราคาทั้งสิ้น
        Dim SumPrice As Double = 0
        If ListView9.Items.Count = 0 Then
            SumPrice = 0
        Else
            Dim i As Integer
            For i = 0 To ListView9.Items.Count - 1
                ' Column 2 holds the price. Each cell must convert with CDbl, or the handler
                ' throws. For example, rows of 100 and 250.5 give 350.5, shown as "350.50".
                SumPrice = SumPrice + CDbl(ListView9.Items(i).SubItems(2).Text)
            Next
        End If
        txtSumLabPrice.Text = SumPrice.ToString("#,##0.00")
    End Sub

    Private Sub txtOther_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtOther.KeyDown
        Try
            ' Enter with text runs a prefix search on OTHER_CODE; Enter on an empty box moves
            ' focus to the name box instead.
            If e.KeyCode = Keys.Enter Then
                If txtOther.Text.Length > 0 Then
                    ListView12.Visible = True
                    Dim ds As DataSet
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                                  "l_otherprice", _
                                                  " WHERE OTHER_CODE LIKE '" & txtOther.Text.Replace("\", "\\").Replace("'", "''") & "%' " & _
                                                  "AND STATUS = '1' " & _
                                                  "ORDER BY OTHER_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        Me.DisplayDataOther(ds)
                    Else 'ไม่มีในฐานข้อมูล
                        ListView12.Items.Clear()
                    End If
                Else
                    txtOtherName.Select()
                End If
            End If
            ' Down hands focus to the match list and selects its first row. If the list is empty,
            ' the exception is swallowed by the empty Catch.
            If e.KeyCode = Keys.Down Then
                ListView12.Focus()
                ListView12.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtOther_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtOther.KeyUp
        ' Escape only hides a visible list and stops there.
        If e.KeyCode = Keys.Escape Then
            If ListView12.Visible = True Then
                ListView12.Visible = False
                Exit Sub
            End If
        End If
        ' Every key release with text in the box reruns the active-code prefix lookup, so the list
        ' follows typing.
        If txtOther.Text.Length > 0 Then
            ListView12.Visible = True
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                          "l_otherprice", _
                                          " WHERE OTHER_CODE LIKE '" & txtOther.Text.Replace("\", "\\").Replace("'", "''") & "%' " & _
                                          "AND STATUS = '1' " & _
                                          "ORDER BY OTHER_CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                Me.DisplayDataOther(ds)
            Else 'ไม่มีในฐานข้อมูล
                ListView12.Items.Clear()
            End If
        End If
    End Sub

    Private Sub txtOtherName_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtOtherName.KeyDown
        Try
            ' Searches by description prefix. An empty box makes the pattern just '%', which lists
            ' every active row.
            If e.KeyCode = Keys.Enter Then
                ListView12.Visible = True
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                              "l_otherprice", _
                                              " WHERE (OTHER_DESC LIKE '" & txtOtherName.Text.Replace("\", "\\").Replace("'", "''") & "%') " & _
                                              "AND STATUS = '1' " & _
                                              "ORDER BY OTHER_CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    Me.DisplayDataOther(ds)
                Else 'ไม่มีในฐานข้อมูล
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

    ''' <summary>
    ''' Fills ListView12 with five columns in a fixed order: code, description, price, cost, charge
    ''' item. Listview12Action reads them back by index, so the order must not change. NULL values
    ''' become "-".
    ''' </summary>
    Private Sub DisplayDataOther(ByVal ds As DataSet)
        Dim LvItemObject As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Dim I As Integer
        Dim rsTmp As DataRow
        Dim LvItem As ListViewItem
        Dim LvItemText As String
        Try
            ' The list is cleared before BeginUpdate, so each search replaces the previous
            ' matches.
            ListView12.Items.Clear()
            ListView12.BeginUpdate()
            For I = 0 To ds.Tables(0).Rows.Count - 1
                rsTmp = ds.Tables(0).Rows(I)
                LvItemText = ""
                If IsDBNull(rsTmp("OTHER_CODE")) = False Then
                    LvItem = ListView12.Items.Add(rsTmp("OTHER_CODE"))
                Else
                    LvItem = ListView12.Items.Add("-")
                End If
                If IsDBNull(rsTmp("OTHER_DESC")) = False Then
                    LvItem.SubItems.Add(rsTmp("OTHER_DESC"))
                Else
                    LvItem.SubItems.Add("-")
                End If
                If IsDBNull(rsTmp("OTHERPRICE")) = False Then
                    LvItem.SubItems.Add(rsTmp("OTHERPRICE"))
                Else
                    LvItem.SubItems.Add("-")
                End If
                If IsDBNull(rsTmp("OTHERCOST")) = False Then
                    LvItem.SubItems.Add(rsTmp("OTHERCOST"))
                Else
                    LvItem.SubItems.Add("-")
                End If
                If IsDBNull(rsTmp("CHARGEITEM")) = False Then
                    LvItem.SubItems.Add(rsTmp("CHARGEITEM"))
                Else
                    LvItem.SubItems.Add("-")
                End If
                ' Even-indexed rows get an ivory stripe. A STATUS of "0" overrides it with pink,
                ' though the searches in this form request only STATUS '1'.
                If LvItem.Index Mod 2 = 0 Then
                    LvItem.BackColor = Color.Ivory
                End If
                If rsTmp("STATUS") = "0" Then
                    LvItem.BackColor = Color.LightPink
                End If
            Next
            ListView12.EndUpdate()
        Catch ex As Exception
            ' On error the message is shown and the method returns before the cursor is reset.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected match into the input boxes and the cost/charge-item fields that
    ''' cmdOtherAdd later uses. With several rows selected, the last one wins.
    ''' </summary>
    Private Sub Listview12Action()
        Dim i As Integer
        For i = 0 To ListView12.SelectedItems.Count - 1
            With ListView12.SelectedItems.Item(i)
                txtOther.Text = .SubItems(0).Text
                txtOtherName.Text = .SubItems(1).Text
                lblOtherPrice.Text = .SubItems(2).Text
                tmpOtherCOST = .SubItems(3).Text
                tmpOtherCHARGEITEM = .SubItems(4).Text
            End With
        Next
    End Sub

    Private Sub cmdOtherSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdOtherSearch.Click
        ' The dialog returns its choice through the shared sOTHER_CODE; a non-empty value means a
        ' code was picked.
        Dim frm As New frmOtherSearch
        frm.ShowDialog()
        If sOTHER_CODE <> "" Then
            txtOther.Text = sOTHER_CODE
            Dim dsOther As DataSet
            ' Exact code match among active rows. If none is found, the name and price boxes keep
            ' their earlier values, but focus still moves to Add.
            dsOther = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_otherprice", " WHERE OTHER_CODE = '" & Trim(txtOther.Text).Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' ")
            If dsOther.Tables(0).Rows.Count > 0 Then
                txtOtherName.Text = dsOther.Tables(0).Rows(0)("OTHER_DESC").ToString
                lblOtherPrice.Text = dsOther.Tables(0).Rows(0)("OTHERPRICE").ToString
                tmpOtherCOST = dsOther.Tables(0).Rows(0)("OTHERCOST").ToString
                tmpOtherCHARGEITEM = dsOther.Tables(0).Rows(0)("CHARGEITEM").ToString
            End If
            cmdOtherAdd.Focus()
        End If
        ' Cleared on every path, so a later cancelled dialog cannot reuse an old choice.
        sOTHER_CODE = ""
    End Sub

    Private Sub Listview12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListView12.Click
        Call Listview12Action()
        ListView12.Visible = False
    End Sub

    ''' <summary>
    ''' This fires on both select and deselect, so moving through the list with arrow keys updates
    ''' the inputs as a preview.
    ''' </summary>
    Private Sub Listview12_ItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles ListView12.ItemSelectionChanged
        Call Listview12Action()
    End Sub

    ''' <summary>
    ''' Enter confirms the highlighted match, closes the list and moves on to Add.
    ''' </summary>
    Private Sub Listview12_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListView12.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Listview12Action()
                ListView12.Visible = False
                cmdOtherAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdOtherDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherDel.Click
        Dim i As Integer
        '1 Delete
        For i = ListView10.Items.Count - 1 To 0 Step -1
            If ListView10.Items(i).Selected = True Then
                ListView10.Items.RemoveAt(i)
            End If
        Next
        'หาผลรวมราคาทั้งสิ้น
        Dim SumPrice As Double = 0
        For i = 0 To ListView10.Items.Count - 1
            SumPrice = SumPrice + CDbl(ListView10.Items(i).SubItems(2).Text)
        Next
        txtSumOtherPrice.Text = SumPrice.ToString("#,##0.00")
    End Sub

    Private Sub cmdOtherAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherAdd.Click
        Dim i As Integer
        If txtOther.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtOther.Select()
            Exit Sub
        End If
        If txtOtherName.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtOtherName.Select()
            Exit Sub
        End If
        ' The code (item text) is the duplicate key; the same service cannot be added twice.
        For i = 0 To ListView10.Items.Count - 1
            If ListView10.Items(i).Text = txtOther.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtOther.Select()
                txtOther.SelectAll()
                Exit Sub
            End If
        Next
        ' The ListView10 row layout is code, name, price, a fixed "0.00", cost formatted to two
        ' decimals, then charge item. The total reads index 2, the price.
        Dim newp As New ListViewItem
        ' Turned off so each cell's own BackColor is used; that is why the stripe is applied to
        ' cells 0 to 4 one at a time, leaving the sixth cell at the default.
        newp.UseItemStyleForSubItems = False
        newp.Text = txtOther.Text
        newp.SubItems.Add(txtOtherName.Text)
        newp.SubItems.Add(lblOtherPrice.Text)
        newp.SubItems.Add("0.00")
        newp.SubItems.Add(tmpOtherCOST.ToString("0.00"))
        newp.SubItems.Add(tmpOtherCHARGEITEM)
        ListView10.Items.Add(newp)

        'สี
        For i = 0 To ListView10.Items.Count - 1
            ' Only the new row is tinted, and only when its index is even, so stripes alternate as
            ' rows are appended.
            If newp.Index Mod 2 = 0 Then
                newp.BackColor = Color.Honeydew
                newp.SubItems.Item(0).BackColor = Color.Honeydew
                newp.SubItems.Item(1).BackColor = Color.Honeydew
                newp.SubItems.Item(2).BackColor = Color.Honeydew
                newp.SubItems.Item(3).BackColor = Color.Honeydew
                newp.SubItems.Item(4).BackColor = Color.Honeydew
            End If
        Next

        'หาผลรวมราคาทั้งสิ้น
        Dim SumPrice As Double = 0
        For i = 0 To ListView10.Items.Count - 1
            SumPrice = SumPrice + CDbl(ListView10.Items(i).SubItems(2).Text)
        Next
        txtSumOtherPrice.Text = SumPrice.ToString("#,##0.00")
        ' Only the visible inputs are reset; tmpOtherCOST and tmpOtherCHARGEITEM keep the last
        ' values until the next selection.
        txtOther.Text = ""
        txtOtherName.Text = ""
        lblOtherPrice.Text = "0.00"
        txtOther.Select()
    End Sub

    ''' <summary>
    ''' Save first requires an existing person. With neither delete box ticked it saves normally;
    ''' otherwise it soft-deletes either the whole visit or only its service row, then resets the
    ''' screen.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim iDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' The first eight characters are compared with vProgramExp as text, so both must use
            ' the same digit layout for the order to follow the dates.
            If iDate.Substring(0, 8) > vProgramExp Then
                MessageBox.Show("ไม่สามารถบันทึกได้ โปรแกรมหมดอายุการใช้งานแล้ว ติดต่อผู้พัฒนาโปรแกรม ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If chkDelete.Checked = False And chkDelService.Checked = False Then
                Call SaveData()
            Else
                ' The whole-visit delete is checked first, so it wins when both boxes are ticked.
                If chkDelete.Checked = True Then
                    If MessageBox.Show("ยืนยันการลบข้อมูล? " & _
                                       "กด Yes หากต้องการลบ " & _
                                       "กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                    Dim dsTable As DataSet
                    Dim dsFlag As DataSet
                    Dim xSQL As String
                    ' l_table43 lists base table names; each gets an "m_" prefix. For example, a
                    ' row "service" targets m_service.
                    dsTable = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " ORDER BY m_TABLE")
                    If dsTable.Tables(0).Rows.Count > 0 Then
                        Dim i As Integer
                        For i = 0 To dsTable.Tables(0).Rows.Count - 1
                            ' The column query returns one row only when the table has a SEQ
                            ' column. Tables without one are skipped, since the update filters on
                            ' SEQ.
                            dsFlag = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN("m_" & dsTable.Tables(0).Rows(i)("M_TABLE").ToString & " WHERE FIELD = 'SEQ' ")
                            xSQL = "m_" & dsTable.Tables(0).Rows(i)("M_TABLE")
                            If dsFlag.Tables(0).Rows.Count = 1 Then
                                ' The IFNULL guard keeps an empty sSEQ from matching rows whose
                                ' SEQ is NULL or blank.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(xSQL, " STATUS_AF = '8', " & _
                                                                "D_UPDATE = '" & iDate & "'," & _
                                                                "USER_REC = '" & vUSERID & "' ", "SEQ = '" & sSEQ & "' " & _
                                                                "AND IFNULL(SEQ,'') <> '' ")
                            End If
                        Next
                    End If
                    ' After deleting, the form, its flags and the global visit keys are reset. The
                    ' six item grids are emptied so no stale visit data remains before the visit
                    ' list is reloaded.
                    Me.BackColor = System.Drawing.SystemColors.Control
                    Call ClearData()
                    chkACCIDENT.Checked = False
                    chkREFERIN.Checked = False
                    editAccident.Visible = False
                    editRefer.Visible = False
                    chkACCIDENT.BackColor = System.Drawing.SystemColors.Control
                    chkREFERIN.BackColor = System.Drawing.SystemColors.Control

                    sPID = ""
                    sSEQ = ""
                    sDATE_SERV = ""
                    sCLINIC = ""
                    sPROVIDER = ""
                    sD_UPDATE = ""
                    cmdSave.Enabled = True
                    ListView2.Items.Clear()
                    ListView3.Items.Clear()
                    ListView4.Items.Clear()
                    ListView9.Items.Clear()
                    ListView10.Items.Clear()
                    ListView13.Items.Clear()
                    cmdPrintDrug.Enabled = False
                    cmdPrintMoney.Enabled = False
                    cmdAppoint.Enabled = False
                    TabControl1.SelectedIndex = 0
                    ' Focus returns to whichever search box vPSEARCH selects: PID, HN, CID or
                    ' name.
                    If vPSEARCH = "1" Then
                        txtPID.Select()
                    ElseIf vPSEARCH = "2" Then
                        txtHN.Select()
                    ElseIf vPSEARCH = "3" Then
                        txtCID.Select()
                    ElseIf vPSEARCH = "4" Then
                        txtName.Select()
                    End If
                    ' Reloads the service list so the deleted visit no longer appears.
                    Call ServiceSearch()
                ElseIf chkDelService.Checked = True Then
                    If MessageBox.Show("ยืนยันการลบข้อมูล? " & _
                                       "กด Yes หากต้องการลบ " & _
                                       "กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        ' Only the visit's m_service row is marked; its detail tables are left
                        ' unchanged.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " STATUS_AF = '8', " & _
                                                                "D_UPDATE = '" & iDate & "'," & _
                                                                "USER_REC = '" & vUSERID & "' ", "SEQ = '" & sSEQ & "' " & _
                                                                "AND IFNULL(SEQ,'') <> '' ")
                        Me.BackColor = System.Drawing.SystemColors.Control
                        Call ClearData()
                        chkACCIDENT.Checked = False
                        chkREFERIN.Checked = False
                        editAccident.Visible = False
                        editRefer.Visible = False
                        chkACCIDENT.BackColor = System.Drawing.SystemColors.Control
                        chkREFERIN.BackColor = System.Drawing.SystemColors.Control

                        sPID = ""
                        sSEQ = ""
                        sDATE_SERV = ""
                        sCLINIC = ""
                        sPROVIDER = ""
                        sD_UPDATE = ""
                        cmdSave.Enabled = True
                        ListView2.Items.Clear()
                        ListView3.Items.Clear()
                        ListView4.Items.Clear()
                        ListView9.Items.Clear()
                        ListView10.Items.Clear()
                        ListView13.Items.Clear()
                        cmdPrintDrug.Enabled = False
                        cmdPrintMoney.Enabled = False
                        cmdAppoint.Enabled = False
                        TabControl1.SelectedIndex = 0
                        If vPSEARCH = "1" Then
                            txtPID.Select()
                        ElseIf vPSEARCH = "2" Then
                            txtHN.Select()
                        ElseIf vPSEARCH = "3" Then
                            txtCID.Select()
                        ElseIf vPSEARCH = "4" Then
                            txtName.Select()
                        End If
                        Call ServiceSearch()
                    End If
                End If
            End If
            ' Both boxes are unticked after a save or delete; answering No exits earlier and
            ' leaves them ticked.
            chkDelete.Checked = False
            chkDelService.Checked = False
        End If
    End Sub

End Class
