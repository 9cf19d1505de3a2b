' Adds lab test entries to the ListView9 grid or saves edits to them, and removes selected entries
' from the ListView3 grid, on a service form. The lab add handler first checks the form's input
' controls. It then takes one of three paths: it writes an edit straight to the m_labfu table and
' reloads the grid, it replaces the selected grid row, or it appends a new row after checking for
' a duplicate code. Form fields such as tmpDRowID, tmpUpdate, tmpResultType, tmpLABCOST and
' tmpLABFU must be set before the button is clicked. Both handlers finish by summing a price
' column of their grid into a total box, and SqlText escapes the form values spliced into SQL
' text.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal: Nothing becomes an empty string,
    ''' backslashes are doubled, and each single quote is doubled. For example, O'Neil\x becomes
    ''' O''Neil\\x. Backslashes are doubled before quotes are handled, so the backslashes this step
    ''' adds are not doubled again.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Input is checked in this order: code, name, then cost against price. Any failure shows an
    ''' error, puts focus back on an input and exits before anything is changed.
    ''' </summary>
    Private Sub cmdLABADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLABADD.Click

        If txtLABCODE.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABCODE.Select()
            Exit Sub
        End If
        If txtLAB.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLAB.Select()
            Exit Sub
        End If
        ' With late binding the label text is turned into a number for this comparison, so a cost
        ' of 120 against a price of "100.00" blocks the save. A label that is not numeric would
        ' throw here.
        If tmpLABCOST > lblLabPrice.Text Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากราคาทุนมากกว่าราคาค่าบริการ ตรวจสอบการตั้งค่าราคาการตรวจทางห้องปฏิบัติการ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABCODE.Select()
            txtLABCODE.SelectAll()
            Exit Sub

        End If
        ' A non-empty tmpDRowID means a row was picked for editing earlier. tmpUpdate then decides
        ' whether the edit goes to the database (True) or only replaces rows in the grid (False).
        If tmpDRowID <> "" Then
            If tmpUpdate = True Then
                ' Without a SEQ the reload query below has no visit to filter on, so the grid is
                ' cleared and nothing is written.
                If sSEQ = "" Then
                    MessageBox.Show("ไม่มี SEQ ไม่สามารถบันทึกได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.ListView9.Items.Clear()
                    Exit Sub
                End If
                Dim tmpLABOUT As String = tmpLABFU
                Dim tmpLABCODE As String = txtLABCODE.Text
                Dim tmpLABPAY As String = txtLABPAY.Text
                Dim tmpLABPRICE As String = lblLabPrice.Text
                Dim tmpLABCOST As String = Me.tmpLABCOST
                Dim tmpLABRESULT As String = ""

                '*****  COMBO LAB RESULT  *****
                If CheckLAB(txtLABCODE.Text) = False Then
                    tmpLABRESULT = txtLABRESULT.Text
                Else
                    If cboLabResult.SelectedValue = Nothing Then
                        tmpLABRESULT = ""
                    Else
                        tmpLABRESULT = cboLabResult.SelectedValue
                    End If
                End If

                Dim D_UPDATE As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Try
                    ' Only LABRESULT and PAYPRICE are updated, for the one ROWID being edited. Any
                    ' error from the update is swallowed, so the grid is reloaded below whether or
                    ' not the write succeeded.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " LABRESULT = '" & SqlText(tmpLABRESULT) & "',PAYPRICE  = '" & SqlText(tmpLABPAY) & "'", "ROWID = '" & SqlText(tmpDRowID) & "'")
                Catch ex As Exception

                End Try

                ' The grid is rebuilt from the database for this SEQ and PID, leaving out rows
                ' whose STATUS_AF is '8'. It therefore shows the stored state, not the values just
                ' typed.
                Dim objDataset8 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_labfu ", " WHERE SEQ = '" & SqlText(sSEQ) & "' AND PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8'")
                If objDataset8.Tables(0).Rows.Count > 0 Then
                    DisplayDataView9(objDataset8)
                Else
                    Me.ListView9.Items.Clear()
                End If
                ' Clearing the row id makes the next click take the add-new path instead of
                ' editing again.
                tmpDRowID = ""
            Else
                ' Selected rows are removed from the last index down, so removing one does not
                ' shift the indexes still to be visited. The replacement row is then appended at
                ' the end.
                For i As Integer = ListView9.Items.Count - 1 To 0 Step -1
                    If ListView9.Items(i).Selected = True Then
                        ListView9.Items.RemoveAt(i)
                    End If
                Next
                ' Row layout, by subitem index: 0 code, 1 name, 2 price, 3 pay, 4 cost, 5 result
                ' value, 6 result text, 7 unit, 8 "07", 9 tmpLABFU, 10 row id. This holds when
                ' tmpResultType is "0", "1" or "2", because each of those branches adds exactly
                ' two result columns.
                Dim LIT As New ListViewItem
                ' Turned off so that each subitem keeps its own BackColor. This is why the shading
                ' loops below colour every subitem one by one.
                LIT.UseItemStyleForSubItems = False
                LIT.Text = txtLABCODE.Text
                LIT.SubItems.Add(txtLAB.Text)
                LIT.SubItems.Add(lblLabPrice.Text)
                LIT.SubItems.Add(txtLABPAY.Text)
                LIT.SubItems.Add(tmpLABCOST.ToString("0.00"))

                '*****  COMBO LAB RESULT  *****
                If tmpResultType = "0" Then
                    LIT.SubItems.Add(txtLABRESULT.Text)
                    LIT.SubItems.Add(txtLABRESULT.Text)
                ElseIf tmpResultType = "1" Then
                    ' For combo-type results, the stored code goes in column 5 and the name that
                    ' SELECT_NAME_LABRESULT looks up for that code goes in column 6.
                    If cboLabResult.SelectedValue <> "" Then
                        LIT.SubItems.Add(cboLabResult.SelectedValue.ToString)
                        LIT.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                    Else
                        LIT.SubItems.Add("")
                        LIT.SubItems.Add("")
                    End If
                ElseIf tmpResultType = "2" Then
                    LIT.SubItems.Add(txtLABRESULT.Text)
                    LIT.SubItems.Add(txtLABRESULT.Text)
                End If

                LIT.SubItems.Add(lblLABUNIT.Text)
                LIT.SubItems.Add("07")
                LIT.SubItems.Add(tmpLABFU)
                LIT.SubItems.Add(tmpDRowID)
                Me.ListView9.Items.Add(LIT)
                ' Only the even-indexed rows (0, 2, 4 and so on) are shaded Honeydew. Just the new
                ' row is touched, and every pass of the loop sets the same colours.
                For i As Integer = 0 To ListView9.Items.Count - 1
                    If LIT.Index Mod 2 = 0 Then
                        LIT.BackColor = Color.Honeydew
                        LIT.SubItems(0).BackColor = Color.Honeydew 'Back
                        LIT.SubItems(1).BackColor = Color.Honeydew
                        LIT.SubItems(2).BackColor = Color.Honeydew
                        LIT.SubItems(3).BackColor = Color.Honeydew
                        LIT.SubItems(4).BackColor = Color.Honeydew
                        LIT.SubItems(5).BackColor = Color.Honeydew
                        LIT.SubItems(6).BackColor = Color.Honeydew
                        LIT.SubItems(7).BackColor = Color.Honeydew
                        LIT.SubItems(8).BackColor = Color.Honeydew
                        LIT.SubItems(9).BackColor = Color.Honeydew
                        LIT.SubItems(10).BackColor = Color.Honeydew
                    End If
                Next

                ' When vGFR is "0" and the entered code is 0581902, a second, derived row with
                ' code 0581904 is appended after the first one.
                If vGFR = "0" Then

                    If txtLABCODE.Text = "0581902" Then


                        Dim txtlfr As String = ""
                        ' tmpSex "1" takes the male constants (cut-off 0.9), and any other value
                        ' takes the female ones (cut-off 0.7). Worked example for a male with
                        ' result 0.9 and age 50: 144 * 1 ^ -0.411 * 0.993 ^ 50 gives 144 * 0.7038,
                        ' which is about 101.35.
                        If tmpSex = "1" Then
                            ' The result text is converted to a number for this test and for the
                            ' division, so a result box that is not numeric throws here.
                            If txtLABRESULT.Text <= 0.9 Then
                                'GFR Male

                                txtlfr = (144 * (txtLABRESULT.Text / 0.9) ^ -0.411 * (0.993) ^ tmpAge).ToString("0.00")
                            Else
                                'GFR Male

                                txtlfr = (144 * (txtLABRESULT.Text / 0.9) ^ -1.299 * (0.993) ^ tmpAge).ToString("0.00")
                            End If

                        Else
                            If txtLABRESULT.Text <= 0.7 Then
                                'GFR Female

                                txtlfr = (144 * (txtLABRESULT.Text / 0.7) ^ -0.329 * (0.993) ^ tmpAge).ToString("0.00")
                            Else
                                'GFR Female

                                txtlfr = (144 * (txtLABRESULT.Text / 0.7) ^ -1.299 * (0.993) ^ tmpAge).ToString("0.00")
                            End If
                        End If

                        ' Reads the description and unit of the derived test from l_labprice.
                        ' Rows(0) assumes a row for 0581904 exists.
                        Dim dsgfr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE LAB_CODE = '0581904' ")


                        ' The derived row carries zero price, pay and cost, so it adds nothing to
                        ' the total. It has the computed value in both result columns, "15" in
                        ' column 9, and the edited row id plus one in column 10, which needs
                        ' tmpDRowID to be numeric.
                        LIT = New ListViewItem()
                        LIT.UseItemStyleForSubItems = False
                        LIT.Text = ("0581904")
                        LIT.SubItems.Add(dsgfr.Tables(0).Rows(0).Item("LAB_DESC"))
                        LIT.SubItems.Add("0.00")
                        LIT.SubItems.Add("0.00")
                        LIT.SubItems.Add("0.00")
                        LIT.SubItems.Add(txtlfr)
                        LIT.SubItems.Add(txtlfr)
                        LIT.SubItems.Add(dsgfr.Tables(0).Rows(0).Item("UNIT"))
                        LIT.SubItems.Add("07")
                        LIT.SubItems.Add("15")
                        LIT.SubItems.Add(CDbl(tmpDRowID) + 1)
                        Me.ListView9.Items.Add(LIT)
                        For i As Integer = 0 To ListView9.Items.Count - 1
                            If LIT.Index Mod 2 = 0 Then
                                LIT.BackColor = Color.Honeydew
                                LIT.SubItems(0).BackColor = Color.Honeydew 'Back
                                LIT.SubItems(1).BackColor = Color.Honeydew
                                LIT.SubItems(2).BackColor = Color.Honeydew
                                LIT.SubItems(3).BackColor = Color.Honeydew
                                LIT.SubItems(4).BackColor = Color.Honeydew
                                LIT.SubItems(5).BackColor = Color.Honeydew
                                LIT.SubItems(6).BackColor = Color.Honeydew
                                LIT.SubItems(7).BackColor = Color.Honeydew
                                LIT.SubItems(8).BackColor = Color.Honeydew
                                LIT.SubItems(9).BackColor = Color.Honeydew
                                LIT.SubItems(10).BackColor = Color.Honeydew
                            End If
                        Next
                    End If
                End If
                ' Sums column 2 (price) over every row in the grid, converting each text to a
                ' number. The total is shown with grouping, so 1234.5 becomes 1,234.50.
                Dim mPrice3 As Double = 0
                For j As Integer = 0 To ListView9.Items.Count - 1
                    mPrice3 += ListView9.Items(j).SubItems(2).Text
                Next
                Me.txtSumLabPrice.Text = mPrice3.ToString("#,##0.00")

                ' Resets the inputs for the next entry and puts focus back on the code box.
                Me.txtLABCODE.Text = ""
                Me.txtLAB.Text = ""
                Me.lblLabPrice.Text = "0.00"
                Me.txtLABRESULT.Text = "0.00"
                Me.txtLABCODE.Select()
            End If
        Else
            ' Duplicates are found by exact match of the code against column 0. Codes are compared
            ' as typed, and only the first match is needed to stop.
            For i As Integer = 0 To ListView9.Items.Count - 1
                If ListView9.Items(i).Text = txtLABCODE.Text Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtLABCODE.Select()
                    Me.txtLABCODE.SelectAll()
                    Exit Sub
                End If
            Next
            Dim LIT As New ListViewItem
            LIT.UseItemStyleForSubItems = False
            LIT.Text = txtLABCODE.Text
            LIT.SubItems.Add(txtLAB.Text)
            LIT.SubItems.Add(lblLabPrice.Text)
            LIT.SubItems.Add(txtLABPAY.Text)
            LIT.SubItems.Add(tmpLABCOST.ToString("0.00"))
            '*****  COMBO LAB RESULT  *****
            If tmpResultType = "0" Then
                LIT.SubItems.Add(txtLABRESULT.Text)
                LIT.SubItems.Add(txtLABRESULT.Text)
            ElseIf tmpResultType = "1" Then
                If cboLabResult.SelectedValue <> "" Then
                    LIT.SubItems.Add(cboLabResult.SelectedValue.ToString)
                    LIT.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(txtLABCODE.Text, cboLabResult.SelectedValue.ToString))
                Else
                    LIT.SubItems.Add("")
                    LIT.SubItems.Add("")
                End If
            ElseIf tmpResultType = "2" Then
                LIT.SubItems.Add(txtLABRESULT.Text)
                LIT.SubItems.Add(txtLABRESULT.Text)
            End If
            LIT.SubItems.Add(lblLABUNIT.Text)
            LIT.SubItems.Add("07")
            LIT.SubItems.Add(tmpLABFU)
            ' A new row's id is the row count before it is added, which is its zero-based
            ' position. For example, with 3 rows already in the grid the row gets 3.
            LIT.SubItems.Add(ListView9.Items.Count)
            Me.ListView9.Items.Add(LIT)
            For i As Integer = 0 To ListView9.Items.Count - 1
                If LIT.Index Mod 2 = 0 Then
                    LIT.BackColor = Color.Honeydew
                    LIT.SubItems(0).BackColor = Color.Honeydew 'Back
                    LIT.SubItems(1).BackColor = Color.Honeydew
                    LIT.SubItems(2).BackColor = Color.Honeydew
                    LIT.SubItems(3).BackColor = Color.Honeydew
                    LIT.SubItems(4).BackColor = Color.Honeydew
                    LIT.SubItems(5).BackColor = Color.Honeydew
                    LIT.SubItems(6).BackColor = Color.Honeydew
                    LIT.SubItems(7).BackColor = Color.Honeydew
                    LIT.SubItems(8).BackColor = Color.Honeydew
                    LIT.SubItems(8).BackColor = Color.Honeydew
                    LIT.SubItems(9).BackColor = Color.Honeydew
                    LIT.SubItems(10).BackColor = Color.Honeydew
                End If
            Next

            ' Same derived row as in the replace path, except for the row id.
            If vGFR = "0" Then
                If txtLABCODE.Text = "0581902" Then

                    Dim txtlfr As String = ""
                    If tmpSex = "1" Then
                        If txtLABRESULT.Text <= 0.9 Then
                            'GFR Male

                            txtlfr = (144 * (txtLABRESULT.Text / 0.9) ^ -0.411 * (0.993) ^ tmpAge).ToString("0.00")
                        Else
                            'GFR Male

                            txtlfr = (144 * (txtLABRESULT.Text / 0.9) ^ -1.299 * (0.993) ^ tmpAge).ToString("0.00")
                        End If

                    Else
                        If txtLABRESULT.Text <= 0.7 Then
                            'GFR Female

                            txtlfr = (144 * (txtLABRESULT.Text / 0.7) ^ -0.329 * (0.993) ^ tmpAge).ToString("0.00")

                        Else
                            'GFR Female

                            txtlfr = (144 * (txtLABRESULT.Text / 0.7) ^ -1.299 * (0.993) ^ tmpAge).ToString("0.00")
                        End If
                    End If

                    Dim dsgfr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE LAB_CODE = '0581904' ")


                    LIT = New ListViewItem()
                    LIT.UseItemStyleForSubItems = False
                    LIT.Text = ("0581904")
                    LIT.SubItems.Add(dsgfr.Tables(0).Rows(0).Item("LAB_DESC"))
                    LIT.SubItems.Add("0.00")
                    LIT.SubItems.Add("0.00")
                    LIT.SubItems.Add("0.00")
                    LIT.SubItems.Add(txtlfr)
                    LIT.SubItems.Add(txtlfr)
                    LIT.SubItems.Add(dsgfr.Tables(0).Rows(0).Item("UNIT"))
                    LIT.SubItems.Add("07")
                    LIT.SubItems.Add("15")
                    ' The count is read before this row is added but after the first row, so with
                    ' 3 rows to begin with, the first row gets 3 and this row gets 5.
                    LIT.SubItems.Add(ListView9.Items.Count + 1)
                    Me.ListView9.Items.Add(LIT)
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        If LIT.Index Mod 2 = 0 Then
                            LIT.BackColor = Color.Honeydew
                            LIT.SubItems(0).BackColor = Color.Honeydew 'Back
                            LIT.SubItems(1).BackColor = Color.Honeydew
                            LIT.SubItems(2).BackColor = Color.Honeydew
                            LIT.SubItems(3).BackColor = Color.Honeydew
                            LIT.SubItems(4).BackColor = Color.Honeydew
                            LIT.SubItems(5).BackColor = Color.Honeydew
                            LIT.SubItems(6).BackColor = Color.Honeydew
                            LIT.SubItems(7).BackColor = Color.Honeydew
                            LIT.SubItems(8).BackColor = Color.Honeydew
                            LIT.SubItems(9).BackColor = Color.Honeydew
                            LIT.SubItems(10).BackColor = Color.Honeydew
                        End If
                    Next
                End If


            End If
            ' Recomputes the price total as in the replace path, including the zero-priced derived
            ' row.
            Dim mPrice3 As Double = 0
            For j As Integer = 0 To ListView9.Items.Count - 1
                mPrice3 += ListView9.Items(j).SubItems(2).Text
            Next
            Me.txtSumLabPrice.Text = mPrice3.ToString("#,##0.00")
            Me.txtLABCODE.Text = ""
            Me.txtLAB.Text = ""
            Me.lblLabPrice.Text = "0.00"
            Me.txtLABRESULT.Text = "0.00"
            Me.txtLABCODE.Select()
        End If
    End Sub
    ''' <summary>
    ''' Removes every selected row of ListView3, going from the last index down so that the indexes
    ''' still to be visited stay valid. It then re-totals column 3 into txtSumPrice.
    ''' </summary>
    Private Sub cmdDelPx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelPx.Click
        For i As Integer = ListView3.Items.Count - 1 To 0 Step -1
            If ListView3.Items(i).Selected = True Then
                ListView3.Items.RemoveAt(i)
            End If
        Next
        Dim mPrice As Double = 0
        ' An empty grid gives a total of 0.00. Otherwise each column 3 text is converted to a
        ' number and added, and text that is not numeric would throw.
        If ListView3.Items.Count = 0 Then
            mPrice = 0
        Else
            For j As Integer = 0 To ListView3.Items.Count - 1
                mPrice += ListView3.Items(j).SubItems(3).Text
            Next
        End If
        Me.txtSumPrice.Text = mPrice.ToString("#,##0.00")
    End Sub

End Class
