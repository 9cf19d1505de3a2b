' Handles the button that adds a lab test row to ListView9, or replaces or updates one, and keeps
' the lab price total current. The handler first checks that a code and name are entered and that
' the test's cost does not exceed its price. Its path then depends on the form fields tmpDRowID
' and tmpUpdate, which other handlers set. With both set, it saves the edited result to the
' m_labfu table and reloads the list. With only tmpDRowID set, it replaces the selected rows. With
' tmpDRowID empty, it appends a new row after a duplicate-code check. For one particular test code
' it also appends a second row whose value is computed from the entered result, tmpSex and tmpAge.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the entry controls (txtLABCODE, txtLAB, lblLabPrice, txtLABRESULT, cboLabResult) and
    ''' the form fields tmpLABCOST, tmpLABFU, tmpResultType, tmpSex and tmpAge, so these must be
    ''' filled before the click.
    ''' </summary>
    Private Sub cmdLABADD_Click(sender As System.Object, e As System.EventArgs) Handles cmdLABADD.Click
        Dim sLABPRICE As String
        Dim sDescription As String
        ' Both the code and the name must be non-empty; on failure the matching box gets focus and
        ' nothing changes.
        If txtLABCODE.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABCODE.Select()
            Exit Sub
        ElseIf txtLAB.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLAB.Select()
            Exit Sub
        End If

        ' The label text is converted implicitly for the comparison, so a cost of 120 against a
        ' price label of "100.00" stops here with the code box selected.
        If tmpLABCOST > lblLabPrice.Text Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากราคาทุนมากกว่าราคาค่าบริการ ตรวจสอบการตั้งค่าราคาการตรวจทางห้องปฏิบัติการ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABCODE.Select()
            txtLABCODE.SelectAll()
            Exit Sub
        End If

        ' An empty tmpDRowID means a brand-new row; a non-empty one means an existing row is being
        ' edited.
        If tmpDRowID <> "" Then
            ' When tmpUpdate is True the change goes to the database, not just to the list.
            If tmpUpdate = True Then
                sDescription = tmpLABFU
                sLABPRICE = txtLABCODE.Text
                Dim sAMOUNT As String
                sAMOUNT = lblLabPrice.Text
                Dim sPrice As String
                sPrice = tmpLABCOST
                Dim sValue As String = ""
                Dim sDATE_SERV As String

                ' Whether CheckLAB accepts the code decides where the stored result comes from:
                ' free text from txtLABRESULT, or the combo's SelectedValue, with no selection
                ' saved as an empty string.
                If Not CheckLAB(txtLABCODE.Text) Then
                    sValue = txtLABRESULT.Text
                Else
                    If cboLabResult.SelectedValue = Nothing Then
                        sValue = ""
                    Else
                        sValue = cboLabResult.SelectedValue
                    End If
                End If

                ' Takes the first four characters of the system date string as a year, subtracts
                ' 543 and appends the next ten characters, so a string starting "2567" becomes one
                ' starting "2024".
                sDATE_SERV = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Try

                    ' Backslashes and single quotes are doubled so the value and row id stay
                    ' inside their SQL string literals; any exception from the update is caught,
                    ' and the reload below still runs.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '" & sValue.Replace("\", "\\").Replace("'", "''") & "'", "ROWID = '" & tmpDRowID.Replace("\", "\\").Replace("'", "''") & "'")
                Catch ex As Exception

                End Try

                ' Rebuilds ListView9 from every m_labfu row for this visit (sSEQ) and patient
                ' (txtPID) whose STATUS_AF is not '8', so the list shows what is stored rather
                ' than the old in-memory rows.
                Dim dtSelect As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_labfu ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                If dtSelect.Tables(0).Rows.Count > 0 Then
                    DisplayDataView9(dtSelect)
                Else
                    ListView9.Items.Clear()
                End If
                ' Clearing the row id puts the next click back on the new-row path.
                tmpDRowID = ""
            Else
                ' Walks backwards so removing an item does not shift the indexes still to be
                ' visited.
                For i As Integer = ListView9.Items.Count - 1 To 0 Step -1
                    If ListView9.Items(i).Selected Then ListView9.Items.RemoveAt(i)
                Next
                Dim itms9 As ListViewItem
                itms9 = New ListViewItem
                ' Must be False, or the per-cell BackColor settings below would be ignored.
                itms9.UseItemStyleForSubItems = False
                ' Column order is code, name, price, a fixed "0.00", cost, result value, result
                ' text, unit, "07", tmpLABFU, row id: 11 cells, indexes 0 to 10, which the
                ' colouring loop relies on.
                itms9.Text = txtLABCODE.Text
                itms9.SubItems.Add(txtLAB.Text)
                itms9.SubItems.Add(lblLabPrice.Text)
                itms9.SubItems.Add("0.00")
                itms9.SubItems.Add(tmpLABCOST.ToString("0.00"))

                'txt result type
                If tmpResultType = "0" Then ' 0=txt
                    ' For text results, the same entry fills both the value and the display
                    ' column.
                    itms9.SubItems.Add(txtLABRESULT.Text)
                    itms9.SubItems.Add(txtLABRESULT.Text)
                ElseIf tmpResultType = "1" Then '1=combo
                    ' For combo results, the display column holds the name that
                    ' SELECT_NAME_LABRESULT returns for the code and the chosen value.
                    If cboLabResult.SelectedValue <> "" Then
                        itms9.SubItems.Add(cboLabResult.SelectedValue.ToString)
                        itms9.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                    Else
                        itms9.SubItems.Add("")
                        itms9.SubItems.Add("")
                    End If
                ElseIf tmpResultType = "2" Then
                    itms9.SubItems.Add(txtLABRESULT.Text)
                    itms9.SubItems.Add(txtLABRESULT.Text)
                End If
                itms9.SubItems.Add(lblLABUNIT.Text)
                itms9.SubItems.Add("07")
                itms9.SubItems.Add(tmpLABFU)
                itms9.SubItems.Add(tmpDRowID)

                ' The item must be added before colouring, because its Index is only meaningful
                ' once it is in the list.
                ListView9.Items.Add(itms9)
                ' Shades the new row when its index is even (0, 2, 4…), giving striped rows; the
                ' loop re-applies the same colour once per list item.
                For k As Integer = 0 To ListView9.Items.Count - 1
                    If itms9.Index Mod 2 = 0 Then
                        '***Row Background color when it is even row no** 
                        itms9.BackColor = Color.Honeydew
                        itms9.SubItems(0).BackColor = Color.Honeydew
                        itms9.SubItems(1).BackColor = Color.Honeydew
                        itms9.SubItems(2).BackColor = Color.Honeydew
                        itms9.SubItems(3).BackColor = Color.Honeydew
                        itms9.SubItems(4).BackColor = Color.Honeydew
                        itms9.SubItems(5).BackColor = Color.Honeydew
                        itms9.SubItems(6).BackColor = Color.Honeydew
                        itms9.SubItems(7).BackColor = Color.Honeydew
                        itms9.SubItems(8).BackColor = Color.Honeydew
                        itms9.SubItems(9).BackColor = Color.Honeydew
                        itms9.SubItems(10).BackColor = Color.Honeydew
                    End If

                Next

                ' This code also adds a second row, under code "0581904", whose result is computed
                ' from the entered value.
                If txtLABCODE.Text = "0581902" Then
                    Dim newPrice As String = ""
                    ' tmpSex "1" uses 0.9 as divisor and threshold, other values use 0.7; the
                    ' exponent changes above the threshold. For example, a result of 0.9 with
                    ' tmpAge 40 and sex "1" gives 144 × 1 × 0.993^40 ≈ 108.73.
                    If tmpSex = "1" Then
                        If CDbl(txtLABRESULT.Text) <= 0.9 Then
                            newPrice = (144 * ((txtLABRESULT.Text / 0.9) ^ (-0.411)) * (0.993 ^ tmpAge)).ToString("0.00")
                        Else
                            newPrice = (144 * ((txtLABRESULT.Text / 0.9) ^ (-1.299)) * (0.993 ^ tmpAge)).ToString("0.00")
                        End If
                    Else
                        If CDbl(txtLABRESULT.Text) <= 0.7 Then
                            newPrice = (144 * ((txtLABRESULT.Text / 0.7) ^ (-0.329)) * (0.993 ^ tmpAge)).ToString("0.00")
                        Else
                            newPrice = (144 * ((txtLABRESULT.Text / 0.7) ^ (-1.299)) * (0.993 ^ tmpAge)).ToString("0.00")
                        End If
                    End If

                    ' The derived row takes its description and unit from the first l_labprice row
                    ' for its code, so that row must exist.
                    Dim dtLabPrice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE LAB_CODE = '0581904' ")
                    itms9 = New ListViewItem
                    itms9.UseItemStyleForSubItems = False
                    itms9.Text = "0581904"
                    itms9.SubItems.Add(dtLabPrice.Tables(0).Rows(0).Item("LAB_DESC"))
                    ' Price, fixed column and cost are all "0.00", so the derived row adds nothing
                    ' to the price total.
                    itms9.SubItems.Add("0.00")
                    itms9.SubItems.Add("0.00")
                    itms9.SubItems.Add("0.00")
                    'txt result type
                    If tmpResultType = "0" Then ' 0=txt
                        ' The computed value fills the result columns only for text-type results;
                        ' combo and type "2" fall back to the entry controls.
                        itms9.SubItems.Add(newPrice)
                        itms9.SubItems.Add(newPrice)
                    ElseIf tmpResultType = "1" Then '1=combo
                        If cboLabResult.SelectedValue <> "" Then
                            itms9.SubItems.Add(cboLabResult.SelectedValue.ToString)
                            itms9.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                        Else
                            itms9.SubItems.Add("")
                            itms9.SubItems.Add("")
                        End If
                    ElseIf tmpResultType = "2" Then
                        itms9.SubItems.Add(txtLABRESULT.Text)
                        itms9.SubItems.Add(txtLABRESULT.Text)
                    End If
                    itms9.SubItems.Add(dtLabPrice.Tables(0).Rows(0).Item("UNIT"))
                    itms9.SubItems.Add("07")
                    itms9.SubItems.Add("15")
                    ' The row id is tmpDRowID plus one, converted implicitly, so an id of "5"
                    ' gives 6.
                    itms9.SubItems.Add(tmpDRowID + 1)

                    ListView9.Items.Add(itms9)
                    For k As Integer = 0 To ListView9.Items.Count - 1
                        If itms9.Index Mod 2 = 0 Then
                            '***Row Background color when it is even row no** 
                            itms9.BackColor = Color.Honeydew
                            itms9.SubItems(0).BackColor = Color.Honeydew
                            itms9.SubItems(1).BackColor = Color.Honeydew
                            itms9.SubItems(2).BackColor = Color.Honeydew
                            itms9.SubItems(3).BackColor = Color.Honeydew
                            itms9.SubItems(4).BackColor = Color.Honeydew
                            itms9.SubItems(5).BackColor = Color.Honeydew
                            itms9.SubItems(6).BackColor = Color.Honeydew
                            itms9.SubItems(7).BackColor = Color.Honeydew
                            itms9.SubItems(8).BackColor = Color.Honeydew
                            itms9.SubItems(9).BackColor = Color.Honeydew
                            itms9.SubItems(10).BackColor = Color.Honeydew
                        End If

                    Next

                End If

                ' Sums the price column of every row, converting each text implicitly; rows of
                ' 1200.00 and 350.50 give "1,550.50".
                Dim tmpsum As Double
                tmpsum = 0
                For i As Integer = 0 To ListView9.Items.Count - 1
                    tmpsum = tmpsum + ListView9.Items(i).SubItems(2).Text
                Next
                txtSumLabPrice.Text = tmpsum.ToString("#,##0.00")
                ' Resets the entry controls so the next test can be typed straight away.
                txtLABCODE.Text = ""
                txtLAB.Text = ""
                lblLabPrice.Text = "0.00"
                txtLABRESULT.Text = "0.00"
                txtLABCODE.Select()

            End If
        Else
            ' A code already in the list blocks the add; the existing row is left untouched.
            For i As Integer = 0 To ListView9.Items.Count - 1
                If ListView9.Items(i).Text = txtLABCODE.Text Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABCODE.Select()
                    txtLABCODE.SelectAll()
                    Exit Sub
                End If
            Next
            ' Builds the same 11-cell layout as the replace path.
            Dim itms9 As ListViewItem
            itms9 = New ListViewItem
            itms9.UseItemStyleForSubItems = False
            itms9.Text = txtLABCODE.Text
            itms9.SubItems.Add(txtLAB.Text)
            itms9.SubItems.Add(lblLabPrice.Text)
            itms9.SubItems.Add("0.00")
            itms9.SubItems.Add(tmpLABCOST.ToString("0.00"))

            'txt result type
            If tmpResultType = "0" Then ' 0=txt
                itms9.SubItems.Add(txtLABRESULT.Text)
                itms9.SubItems.Add(txtLABRESULT.Text)
            ElseIf tmpResultType = "1" Then '1=combo
                If cboLabResult.SelectedValue <> "" Then
                    itms9.SubItems.Add(cboLabResult.SelectedValue.ToString)
                    itms9.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                Else
                    itms9.SubItems.Add("")
                    itms9.SubItems.Add("")
                End If
            ElseIf tmpResultType = "2" Then
                itms9.SubItems.Add(txtLABRESULT.Text)
                itms9.SubItems.Add(txtLABRESULT.Text)
            End If
            itms9.SubItems.Add(lblLABUNIT.Text)
            itms9.SubItems.Add("07")
            itms9.SubItems.Add(tmpLABFU)
            ' The row id is the item count before adding, which is the index this row will take,
            ' e.g. 3 when three rows already exist.
            itms9.SubItems.Add(ListView9.Items.Count)
            ListView9.Items.Add(itms9)
            For k As Integer = 0 To ListView9.Items.Count - 1
                If itms9.Index Mod 2 = 0 Then
                    '***Row Background color when it is even row no** 
                    itms9.BackColor = Color.Honeydew
                    itms9.SubItems(0).BackColor = Color.Honeydew
                    itms9.SubItems(1).BackColor = Color.Honeydew
                    itms9.SubItems(2).BackColor = Color.Honeydew
                    itms9.SubItems(3).BackColor = Color.Honeydew
                    itms9.SubItems(4).BackColor = Color.Honeydew
                    itms9.SubItems(5).BackColor = Color.Honeydew
                    itms9.SubItems(6).BackColor = Color.Honeydew
                    itms9.SubItems(7).BackColor = Color.Honeydew
                    itms9.SubItems(8).BackColor = Color.Honeydew
                    itms9.SubItems(8).BackColor = Color.Honeydew
                    itms9.SubItems(9).BackColor = Color.Honeydew
                    itms9.SubItems(10).BackColor = Color.Honeydew
                End If

            Next

            ' Same derived-row calculation as in the replace path, appended right after the row
            ' just added.
            If txtLABCODE.Text = "0581902" Then
                Dim newPrice As String = ""
                If tmpSex = "1" Then
                    If CDbl(txtLABRESULT.Text) <= 0.9 Then
                        newPrice = (144 * ((txtLABRESULT.Text / 0.9) ^ (-0.411)) * (0.993 ^ tmpAge)).ToString("0.00")
                    Else
                        newPrice = (144 * ((txtLABRESULT.Text / 0.9) ^ (-1.299)) * (0.993 ^ tmpAge)).ToString("0.00")

                    End If
                Else
                    If CDbl(txtLABRESULT.Text) <= 0.7 Then
                        newPrice = (144 * ((txtLABRESULT.Text / 0.7) ^ (-0.329)) * (0.993 ^ tmpAge)).ToString("0.00")
                    Else
                        newPrice = (144 * ((txtLABRESULT.Text / 0.7) ^ (-1.299)) * (0.993 ^ tmpAge)).ToString("0.00")
                    End If
                End If

                Dim dtLabPrice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE LAB_CODE = '0581904' ")
                itms9 = New ListViewItem
                itms9.UseItemStyleForSubItems = False
                itms9.Text = "0581904"
                itms9.SubItems.Add(dtLabPrice.Tables(0).Rows(0).Item("LAB_DESC"))
                itms9.SubItems.Add("0.00")
                itms9.SubItems.Add("0.00")
                itms9.SubItems.Add("0.00")
                'txt result type
                If tmpResultType = "0" Then ' 0=txt
                    itms9.SubItems.Add(newPrice)
                    itms9.SubItems.Add(newPrice)
                Else
                    ' Any result type other than "0" reads the combo here, including type "2".
                    If cboLabResult.SelectedValue <> "" Then
                        itms9.SubItems.Add(cboLabResult.SelectedValue.ToString)
                        itms9.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                    Else
                        itms9.SubItems.Add("")
                        itms9.SubItems.Add("")
                    End If
                End If
                itms9.SubItems.Add(dtLabPrice.Tables(0).Rows(0).Item("UNIT"))
                itms9.SubItems.Add("07")
                itms9.SubItems.Add("15")
                ' The count already includes the row just added, so with three earlier rows the
                ' first row gets id 3 and this one gets 4 + 1 = 5.
                itms9.SubItems.Add(ListView9.Items.Count + 1)
                ListView9.Items.Add(itms9)
                For k As Integer = 0 To ListView9.Items.Count - 1
                    If itms9.Index Mod 2 = 0 Then
                        '***Row Background color when it is even row no** 
                        itms9.BackColor = Color.Honeydew
                        itms9.SubItems(0).BackColor = Color.Honeydew
                        itms9.SubItems(1).BackColor = Color.Honeydew
                        itms9.SubItems(2).BackColor = Color.Honeydew
                        itms9.SubItems(3).BackColor = Color.Honeydew
                        itms9.SubItems(4).BackColor = Color.Honeydew
                        itms9.SubItems(5).BackColor = Color.Honeydew
                        itms9.SubItems(6).BackColor = Color.Honeydew
                        itms9.SubItems(7).BackColor = Color.Honeydew
                        itms9.SubItems(8).BackColor = Color.Honeydew
                        itms9.SubItems(9).BackColor = Color.Honeydew
                        itms9.SubItems(10).BackColor = Color.Honeydew
                    End If

                Next

            End If

            ' Recomputes the total over all rows, including the zero-priced derived row.
            Dim tmpsum As Double
            tmpsum = 0
            For i As Integer = 0 To ListView9.Items.Count - 1
                tmpsum = tmpsum + ListView9.Items(i).SubItems(2).Text
            Next
            txtSumLabPrice.Text = tmpsum.ToString("#,##0.00")
            ' Resets the inputs and returns focus to the code box, as in the replace path.
            txtLABCODE.Text = ""
            txtLAB.Text = ""
            lblLabPrice.Text = "0.00"
            txtLABRESULT.Text = "0.00"
            txtLABCODE.Select()
        End If
    End Sub

End Class
