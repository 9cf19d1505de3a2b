' Lets the user pick, edit and add laboratory test rows in ListView9 for the current visit.
' Clicking a row copies its subitems into the entry controls and the form-level tmp fields.
' cmdLABADD then checks those controls and goes one of two ways: when a row id is held and
' tmpUpdate is True, it writes the result straight to m_labfu and reloads the list; otherwise it
' rebuilds the row only in the list. Rows built here have eleven columns: code, name, price, a
' fixed 0.00, cost, result value, result text, unit, 07, the labfu value and a row id. Adding code
' 0581902 also appends a computed 0581904 row, and every add recomputes the price total.
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the selected row back into the entry controls. If several rows are selected, each
    ''' pass overwrites the same fields, so the last one wins. The subitem indexes match the column
    ''' order used when cmdLABADD_Click builds rows: 0 code, 2 price, 4 cost, 5 result value, 7
    ''' unit, 9 labfu, 10 row id.
    ''' </summary>
    Private Sub ListView9action()
        For l As Integer = 0 To ListView9.SelectedItems.Count - 1
            Dim lvl As ListViewItem = ListView9.SelectedItems.Item(l)
            txtLABCODE.Text = lvl.SubItems(0).Text
            ' The name shown is looked up again from the code, not taken from subitem 1 of the
            ' row.
            txtLAB.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(txtLABCODE.Text)
            lblLabPrice.Text = lvl.SubItems(2).Text
            ' The cost is kept here for the cost-versus-price check and for column 4 when
            ' cmdLABADD_Click rebuilds the row.
            tmpLABCOST = lvl.SubItems(4).Text
            'หา Default View=============================
            If CheckLAB(txtLABCODE.Text) = True Then
                tmpResultType = "1"
                LabResult()
                cboLabResult.Visible = True
                cboLabResult.SelectedValue = lvl.SubItems(5).Text
            Else
                ' tmpResultType is not reset on this path, so it keeps whatever value it had
                ' before. Both branches show the text box filled with subitem 5.
                If tmpResultType = "0" Then
                    cboLabResult.Visible = False
                    txtLABRESULT.Text = lvl.SubItems(5).Text
                Else
                    cboLabResult.Visible = False
                    txtLABRESULT.Text = lvl.SubItems(5).Text
                End If
            End If

            lblLABUNIT.Text = lvl.SubItems(7).Text
            tmpLABFU = lvl.SubItems(9).Text
            ' A non-empty row id is what later sends cmdLABADD_Click down its edit path instead of
            ' its new-row path.
            tmpDRowID = lvl.SubItems(10).Text
        Next l
    End Sub

    ''' <summary>
    ''' A click on the list only forwards to ListView9action, which reads whatever rows are selected
    ''' at that moment.
    ''' </summary>
    Private Sub ListView9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView9.Click
        ListView9action()
    End Sub

    ''' <summary>
    ''' Only a type "0" result is treated as a number. It is rewritten with two decimals, so "5"
    ''' becomes "5.00" and "3.456" becomes "3.46".
    ''' </summary>
    Private Sub txtLABRESULT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLABRESULT.Leave
        Try
            If tmpResultType = "0" Then
                txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABRESULT.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure selects the offending control and stops:
    ''' missing code, missing name, then cost above price.
    ''' </summary>
    Private Sub cmdLABADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLABADD.Click
        If txtLABCODE.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABCODE.Select()
            Exit Sub
        ElseIf txtLAB.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLAB.Select()
            Exit Sub
        ElseIf tmpLABCOST > lblLabPrice.Text Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากราคาทุนมากกว่าราคาค่าบริการ ตรวจสอบการตั้งค่าราคาการตรวจทางห้องปฏิบัติการ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABCODE.Select()
            txtLABCODE.SelectAll()
            Exit Sub
        Else
            ' A row id is only present after a row was clicked, so this branch edits an existing
            ' row. The Else branch at the end adds a new code.
            If tmpDRowID <> "" Then
                ' With tmpUpdate True the change goes to the database at once, and the list is
                ' reloaded from it rather than edited by hand.
                If tmpUpdate = True Then
                    'Update ทันที
                    Dim lLabfu As String, llCode As String, lPrice As String, llCost As String, llResult As String, llDate As String
                    lLabfu = tmpLABFU
                    llCode = txtLABCODE.Text
                    lPrice = lblLabPrice.Text
                    llCost = tmpLABCOST
                    llResult = ""
                    ' The result comes from the text box unless CheckLAB says the test uses the
                    ' combo. A combo with nothing selected gives an empty result.
                    If CheckLAB(txtLABCODE.Text) = False Then
                        llResult = txtLABRESULT.Text
                    Else
                        If cboLabResult.SelectedValue = Nothing Then
                            llResult = ""
                        Else
                            llResult = cboLabResult.SelectedValue
                        End If
                    End If
                    ' The first four characters of the server date are taken as a year number and
                    ' reduced by 543. The ten characters that follow are appended unchanged.
                    llDate = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                    Try
                        ' Backslashes are doubled first and then single quotes, so O'K is written
                        ' as O''K inside the SQL literal. Any exception is swallowed, so the
                        ' reload below runs even if the update failed.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '" & llResult.Replace("\", "\\").Replace("'", "''") & "'", "ROWID = '" & tmpDRowID & "'")
                    Catch ex As Exception
                    End Try
                    ' The list is rebuilt from every m_labfu row of this SEQ and PID whose
                    ' STATUS_AF is not 8. An empty result just clears the list.
                    Dim mSQLLAB As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_labfu ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & tmpPID & "' AND STATUS_AF <> '8'")
                    If mSQLLAB.Tables(0).Rows.Count > 0 Then
                        DisplayDataView9(mSQLLAB)
                    Else
                        ListView9.Items.Clear()
                    End If
                    ' Clearing the row id makes the next add take the new-row path unless another
                    ' row is clicked first.
                    tmpDRowID = ""
                Else
                    'Delete List View
                    For l As Integer = ListView9.Items.Count - 1 To 0 Step -1
                        ' The list is walked from the end, so removing an item does not shift the
                        ' indexes still to be visited.
                        If ListView9.Items(l).Selected Then
                            ListView9.Items.RemoveAt(l)
                        End If
                    Next l
                    ' The replacement row keeps tmpDRowID in column 10, so clicking it again still
                    ' leads to the edit path.
                    Dim lvlAdd As New ListViewItem
                    With lvlAdd
                        .UseItemStyleForSubItems = False
                        .Text = txtLABCODE.Text
                        .SubItems.Add(txtLAB.Text)
                        .SubItems.Add(lblLabPrice.Text)
                        ' Column 3 is always 0.00 in rows built here. Column 4 carries the cost
                        ' with two decimals.
                        .SubItems.Add("0.00")
                        .SubItems.Add(tmpLABCOST.ToString("0.00"))

                        ' Types "0" and "2" store the typed text as both value and display text.
                        ' Type "1" stores the combo value plus its name, looked up for this code.
                        If tmpResultType = "0" Then
                            .SubItems.Add(txtLABRESULT.Text)
                            .SubItems.Add(txtLABRESULT.Text)
                        ElseIf tmpResultType = "1" Then
                            If cboLabResult.SelectedValue <> "" Then
                                .SubItems.Add(cboLabResult.SelectedValue.ToString)
                                .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                            Else
                                .SubItems.Add("")
                                .SubItems.Add("")
                            End If
                        ElseIf tmpResultType = "2" Then
                            .SubItems.Add(txtLABRESULT.Text)
                            .SubItems.Add(txtLABRESULT.Text)
                        End If

                        .SubItems.Add(lblLABUNIT.Text)
                        ' Column 8 is always the fixed text 07 for rows added here.
                        .SubItems.Add("07")
                        .SubItems.Add(tmpLABFU)
                        .SubItems.Add(tmpDRowID)


                        ListView9.Items.Add(lvlAdd)
                    End With

                    'Display Color Pattern ================================
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        ' Alternate background colors
                        If lvlAdd.Index Mod 2 = 0 Then
                            ' Only the new item is coloured, and only when its index is even, so
                            ' alternate rows get Honeydew and odd rows keep the default. Each pass
                            ' of the loop sets the same colours again.
                            lvlAdd.BackColor = Color.Honeydew
                            lvlAdd.SubItems(0).BackColor = Color.Honeydew
                            lvlAdd.SubItems(1).BackColor = Color.Honeydew
                            lvlAdd.SubItems(2).BackColor = Color.Honeydew
                            lvlAdd.SubItems(3).BackColor = Color.Honeydew
                            lvlAdd.SubItems(4).BackColor = Color.Honeydew
                            lvlAdd.SubItems(5).BackColor = Color.Honeydew
                            lvlAdd.SubItems(6).BackColor = Color.Honeydew
                            lvlAdd.SubItems(7).BackColor = Color.Honeydew
                            lvlAdd.SubItems(8).BackColor = Color.Honeydew
                            lvlAdd.SubItems(9).BackColor = Color.Honeydew
                            lvlAdd.SubItems(10).BackColor = Color.Honeydew
                        End If
                    Next '====================== End Display Color Pattern==============================

                    ' Code 0581902 makes the form append a second row, 0581904, whose value is
                    ' computed from this result, tmpSex and tmpAge.
                    If txtLABCODE.Text = "0581902" Then
                        Dim lResultGFR As String = "", tmpGFRCell As Double
                        ' The result is divided by 0.9 for sex "1" and by 0.7 otherwise. The
                        ' exponent is -0.411 or -0.329 up to that threshold and -1.299 above it.
                        ' The outcome is then multiplied by 144 and by 0.993 raised to the age.
                        ' For example, sex "1", result 0.9 and age 50 give 144 × 1 × 0.7038 =
                        ' 101.34.
                        If tmpSex = "1" Then
                            If CDbl(txtLABRESULT.Text) <= 0.9 Then
                                tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ (-0.411)) * (0.993 ^ CDbl(tmpAge))
                                lResultGFR = tmpGFRCell.ToString("0.00")
                            Else
                                tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ (-1.299)) * (0.993 ^ CDbl(tmpAge))
                                lResultGFR = tmpGFRCell.ToString("0.00")
                            End If
                        Else
                            If CDbl(txtLABRESULT.Text) <= 0.7 Then
                                tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ (-0.329)) * (0.993 ^ CDbl(tmpAge))
                                lResultGFR = tmpGFRCell.ToString("0.00")
                            Else
                                tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ (-1.299)) * (0.993 ^ CDbl(tmpAge))
                                lResultGFR = tmpGFRCell.ToString("0.00")
                            End If
                        End If

                        ' Rows(0) is read without a count check, so l_labprice must hold a row for
                        ' 0581904 or this line throws.
                        Dim mSQLLAB As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE LAB_CODE = '0581904' ")
                        lvlAdd = New ListViewItem
                        With lvlAdd
                            .UseItemStyleForSubItems = False
                            .Text = "0581904"
                            .SubItems.Add(mSQLLAB.Tables(0).Rows(0).Item("LAB_DESC"))
                            ' Price and cost are zero, so the derived row adds nothing to the
                            ' total computed below.
                            .SubItems.Add("0.00")
                            .SubItems.Add("0.00")
                            .SubItems.Add("0.00")

                            If tmpResultType = "0" Then
                                .SubItems.Add(lResultGFR)
                                .SubItems.Add(lResultGFR)
                            ElseIf tmpResultType = "1" Then
                                If cboLabResult.SelectedValue <> "" Then
                                    .SubItems.Add(cboLabResult.SelectedValue.ToString)
                                    .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                                Else
                                    .SubItems.Add("")
                                    .SubItems.Add("")
                                End If
                            ElseIf tmpResultType = "2" Then
                                .SubItems.Add(txtLABRESULT.Text)
                                .SubItems.Add(txtLABRESULT.Text)
                            End If

                            .SubItems.Add(mSQLLAB.Tables(0).Rows(0).Item("UNIT"))
                            .SubItems.Add("07")
                            ' The labfu column gets the fixed text 15 rather than tmpLABFU.
                            .SubItems.Add("15")
                            ' The + makes VB convert the row id text to a number, so a row id of
                            ' "12" gives 13 for the derived row.
                            .SubItems.Add(tmpDRowID + 1)

                            ListView9.Items.Add(lvlAdd)
                        End With

                        'Display Color Pattern ================================
                        For i As Integer = 0 To ListView9.Items.Count - 1
                            ' Alternate background colors
                            If lvlAdd.Index Mod 2 = 0 Then
                                lvlAdd.BackColor = Color.Honeydew
                                lvlAdd.SubItems(0).BackColor = Color.Honeydew
                                lvlAdd.SubItems(1).BackColor = Color.Honeydew
                                lvlAdd.SubItems(2).BackColor = Color.Honeydew
                                lvlAdd.SubItems(3).BackColor = Color.Honeydew
                                lvlAdd.SubItems(4).BackColor = Color.Honeydew
                                lvlAdd.SubItems(5).BackColor = Color.Honeydew
                                lvlAdd.SubItems(6).BackColor = Color.Honeydew
                                lvlAdd.SubItems(7).BackColor = Color.Honeydew
                                lvlAdd.SubItems(8).BackColor = Color.Honeydew
                                lvlAdd.SubItems(9).BackColor = Color.Honeydew
                                lvlAdd.SubItems(10).BackColor = Color.Honeydew
                            End If
                        Next '====================== End Display Color Pattern==============================
                    End If

                    Dim tSumPrice As Double = 0
                    For s As Integer = 0 To ListView9.Items.Count - 1

                        ' Each price cell's text is converted to Double as it is added. The total
                        ' is shown with grouping, so 1234.5 becomes "1,234.50".
                        tSumPrice += ListView9.Items(s).SubItems(2).Text
                    Next s
                    txtSumLabPrice.Text = tSumPrice.ToString("#,##0.00")

                    ' The entry fields are reset and focus returns to the code box, ready for the
                    ' next test.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"

                    txtLABCODE.Select()
                End If


            Else
                ' Only new codes are checked for duplicates. A code already in the list is refused
                ' before anything is added.
                For s As Integer = 0 To ListView9.Items.Count - 1
                    If ListView9.Items(s).Text = txtLABCODE.Text Then
                        MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLABCODE.Select()
                        txtLABCODE.SelectAll()
                        Exit Sub
                    End If
                Next s
                'Display No Save
                Dim lvlAdd As New ListViewItem
                With lvlAdd
                    .UseItemStyleForSubItems = False
                    .Text = txtLABCODE.Text
                    .SubItems.Add(txtLAB.Text)
                    .SubItems.Add(lblLabPrice.Text)
                    .SubItems.Add("0.00")
                    .SubItems.Add(tmpLABCOST.ToString("0.00"))

                    If tmpResultType = "0" Then
                        .SubItems.Add(txtLABRESULT.Text)
                        .SubItems.Add(txtLABRESULT.Text)
                    ElseIf tmpResultType = "1" Then
                        If cboLabResult.SelectedValue <> "" Then
                            .SubItems.Add(cboLabResult.SelectedValue.ToString)
                            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                        Else
                            .SubItems.Add("")
                            .SubItems.Add("")
                        End If
                    ElseIf tmpResultType = "2" Then
                        .SubItems.Add(txtLABRESULT.Text)
                        .SubItems.Add(txtLABRESULT.Text)
                    End If

                    .SubItems.Add(lblLABUNIT.Text)
                    .SubItems.Add("07")
                    .SubItems.Add(tmpLABFU)
                    ' The row id here is the item count before the add, so with three rows present
                    ' the new row gets 3.
                    .SubItems.Add(ListView9.Items.Count)

                    ListView9.Items.Add(lvlAdd)
                End With

                'Display Color Pattern ================================
                For i As Integer = 0 To ListView9.Items.Count - 1
                    ' Alternate background colors
                    If lvlAdd.Index Mod 2 = 0 Then
                        lvlAdd.BackColor = Color.Honeydew
                        lvlAdd.SubItems(0).BackColor = Color.Honeydew
                        lvlAdd.SubItems(1).BackColor = Color.Honeydew
                        lvlAdd.SubItems(2).BackColor = Color.Honeydew
                        lvlAdd.SubItems(3).BackColor = Color.Honeydew
                        lvlAdd.SubItems(4).BackColor = Color.Honeydew
                        lvlAdd.SubItems(5).BackColor = Color.Honeydew
                        lvlAdd.SubItems(6).BackColor = Color.Honeydew
                        lvlAdd.SubItems(7).BackColor = Color.Honeydew
                        lvlAdd.SubItems(8).BackColor = Color.Honeydew
                        lvlAdd.SubItems(8).BackColor = Color.Honeydew
                        lvlAdd.SubItems(9).BackColor = Color.Honeydew
                        lvlAdd.SubItems(10).BackColor = Color.Honeydew
                    End If
                Next '====================== End Display Color Pattern==============================

                ' The derived row is computed the same way as in the edit path, with the same
                ' thresholds, exponents and multipliers.
                If txtLABCODE.Text = "0581902" Then
                    Dim lResultGFR As String = "", tmpGFRCell As Double
                    If tmpSex = "1" Then
                        If CDbl(txtLABRESULT.Text) <= 0.9 Then
                            tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ (-0.411)) * (0.993 ^ CDbl(tmpAge))
                            lResultGFR = tmpGFRCell.ToString("0.00")
                        Else
                            tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ (-1.299)) * (0.993 ^ CDbl(tmpAge))
                            lResultGFR = tmpGFRCell.ToString("0.00")
                        End If
                    Else
                        If CDbl(txtLABRESULT.Text) <= 0.7 Then
                            tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ (-0.329)) * (0.993 ^ CDbl(tmpAge))
                            lResultGFR = tmpGFRCell.ToString("0.00")
                        Else
                            tmpGFRCell = 144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ (-1.299)) * (0.993 ^ CDbl(tmpAge))
                            lResultGFR = tmpGFRCell.ToString("0.00")
                        End If
                    End If

                    Dim mSQLLAB As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE LAB_CODE = '0581904' ")
                    lvlAdd = New ListViewItem
                    With lvlAdd
                        .UseItemStyleForSubItems = False
                        .Text = "0581904"
                        .SubItems.Add(mSQLLAB.Tables(0).Rows(0).Item("LAB_DESC"))
                        .SubItems.Add("0.00")
                        .SubItems.Add("0.00")
                        .SubItems.Add("0.00")

                        ' On this path any type other than "0" fills the derived row from the
                        ' combo, including type "2".
                        If tmpResultType = "0" Then
                            .SubItems.Add(lResultGFR)
                            .SubItems.Add(lResultGFR)
                        Else
                            If cboLabResult.SelectedValue <> "" Then
                                .SubItems.Add(cboLabResult.SelectedValue.ToString)
                                .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                            Else
                                .SubItems.Add("")
                                .SubItems.Add("")
                            End If
                        End If

                        .SubItems.Add(mSQLLAB.Tables(0).Rows(0).Item("UNIT"))
                        .SubItems.Add("07")
                        .SubItems.Add("15")
                        ' This count is taken after the first row was added. With three rows
                        ' present at the start, the first row gets 3 and this derived row gets 5.
                        .SubItems.Add(ListView9.Items.Count + 1)

                        ListView9.Items.Add(lvlAdd)
                    End With

                    'Display Color Pattern ================================
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        ' Alternate background colors
                        If lvlAdd.Index Mod 2 = 0 Then
                            lvlAdd.BackColor = Color.Honeydew
                            lvlAdd.SubItems(0).BackColor = Color.Honeydew
                            lvlAdd.SubItems(1).BackColor = Color.Honeydew
                            lvlAdd.SubItems(2).BackColor = Color.Honeydew
                            lvlAdd.SubItems(3).BackColor = Color.Honeydew
                            lvlAdd.SubItems(4).BackColor = Color.Honeydew
                            lvlAdd.SubItems(5).BackColor = Color.Honeydew
                            lvlAdd.SubItems(6).BackColor = Color.Honeydew
                            lvlAdd.SubItems(7).BackColor = Color.Honeydew
                            lvlAdd.SubItems(8).BackColor = Color.Honeydew
                            lvlAdd.SubItems(9).BackColor = Color.Honeydew
                            lvlAdd.SubItems(10).BackColor = Color.Honeydew
                        End If
                    Next '====================== End Display Color Pattern==============================
                End If

                Dim tSumPrice As Double = 0
                For s As Integer = 0 To ListView9.Items.Count - 1

                    tSumPrice += ListView9.Items(s).SubItems(2).Text
                Next s
                ' The total covers every row now in the list, including rows loaded earlier, not
                ' only the rows added in this call.
                txtSumLabPrice.Text = tSumPrice.ToString("#,##0.00")

                txtLABCODE.Text = ""
                txtLAB.Text = ""
                lblLabPrice.Text = "0.00"
                txtLABRESULT.Text = "0.00"

                txtLABCODE.Select()
            End If
        End If
    End Sub

End Class
