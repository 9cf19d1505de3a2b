' Looks up ICD-10 codes in l_icd10 as the user types a code into txtPDX or a description into
' txtPDxDesc, then lists the matches in ListView5 and copies the chosen code and its descriptions
' back. Both searches build the same filter from class-level fields: tmpSex, the
' tmpAge/tmpAgeM/tmpAgeD values and the vICD10, vICD10TM and vICD10TMD flags. The person-search
' and error-list dialogs return their choice through pPID. That PID is resolved to exactly one
' m_person row, which stores tmpCID and calls SearchData. Error codes become a tooltip, and
' ListView2 fills the organism fields.
Partial Public Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes and single quotes so user text can sit inside a quoted SQL literal; for
    ''' example O'X becomes O''X. Nothing passes through unchanged.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs the code-prefix search on every key release, and calls CheckData at the end whether the
    ''' search ran, found nothing or threw.
    ''' </summary>
    Private Sub txtPDx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDX.KeyUp
        Dim strWho As String = ""
        Dim strTenTM As String = ""
        Dim strTenTMD As String = ""

        Dim strCheck As String = ""

        Dim valSex As String = ""
        ' Any tmpSex other than "1" or "2" leaves valSex empty, so the later SEX <> '' test
        ' compares against an empty string instead of a letter.
        If tmpSex = "1" Then
            valSex = "F"
        ElseIf tmpSex = "2" Then
            valSex = "M"
        End If

        ' The AGEDMIN test is added only when both tmpAge and tmpAgeM are "0". It goes inside the
        ' age parentheses below, where a blank AGEDMIN counts as 0.
        If (tmpAge = "0" And tmpAgeM = "0") Then
            strCheck = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        Try
            ' A single character does not trigger a query; the search starts from the second
            ' character onward.
            If Me.txtPDX.Text.Length > 1 Then
                Dim ds As DataSet
                Me.ListView5.Visible = True
                If vICD10 = "1" Then
                    strWho = " WHO = 'Y' "
                End If
                ' The flags join into one OR group. With vICD10="1", vICD10TM="1" and
                ' vICD10TMD="0" the group reads ( WHO = 'Y'  OR 10TM = 'Y' ). With only
                ' vICD10TMD="1" it reads ( 10TMD = 'Y' ), because the leading OR is dropped when
                ' no earlier term exists.
                If vICD10TM = "1" And vICD10 = "1" Then
                    strTenTM = " OR 10TM = 'Y' "
                ElseIf vICD10TM = "1" And vICD10 = "0" Then
                    strTenTM = " 10TM = 'Y' "
                End If

                If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                    strTenTMD = " OR 10TMD = 'Y' "
                ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                    strTenTMD = " 10TMD = 'Y' "
                End If


                ' Blank AGEMIN counts as 0 and blank AGEMAX as 124. With tmpAge "35", a row whose
                ' AGEMIN is blank and AGEMAX is 15 fails 15 >= 35 and is excluded. tmpAge and
                ' tmpAgeD are inserted unquoted, so they must hold numeric text.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & strWho & strTenTM & strTenTMD & ") AND CODE LIKE '" & EscapeSqlText(Me.txtPDX.Text) & "%'" & " AND STATUS = '1'" & _
                                              " AND SEX <> '" & valSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & strCheck & ") ORDER BY CODE")
                ' An empty result hides and clears the list so stale matches from the previous
                ' keystroke do not remain.
                If ds.Tables(0).Rows.Count > 0 Then
                    Call DisplayDataPdx(ds)
                Else
                    Me.ListView5.Visible = False
                    Me.ListView5.Items.Clear()
                End If
            End If

        Catch ex As Exception

        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' Upper-cases the typed code on exit before CheckData runs.
    ''' </summary>
    Private Sub txtPDx_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPDX.Leave
        txtPDX.Text = Me.txtPDX.Text.ToUpper
        CheckData()
    End Sub


    ''' <summary>
    ''' Fills ListView5 with one row per DataRow. The columns are CODE, VALID, DESC_THAI, DESC_ENG,
    ''' SEX, AGEMIN, AGEMAX and AGEDMIN, and a DBNull in any of them shows as "-".
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try

            With Me.ListView5
                .Items.Clear()
                ' BeginUpdate suspends repainting until EndUpdate, so rows are not drawn one at a
                ' time.
                .BeginUpdate()
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    Dim dr As DataRow = ds.Tables(0).Rows(i)

                    Dim itmX As ListViewItem
                    If Not IsDBNull(dr("CODE")) Then
                        itmX = .Items.Add(dr("CODE"))
                    Else
                        itmX = .Items.Add("-")
                    End If

                    If Not IsDBNull(dr("VALID")) Then
                        itmX.SubItems.Add(dr("VALID"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("DESC_THAI")) Then
                        itmX.SubItems.Add(dr("DESC_THAI"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("DESC_ENG")) Then
                        itmX.SubItems.Add(dr("DESC_ENG"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("SEX")) Then
                        itmX.SubItems.Add(dr("SEX"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("AGEMIN")) Then
                        itmX.SubItems.Add(dr("AGEMIN"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("AGEMAX")) Then
                        itmX.SubItems.Add(dr("AGEMAX"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("AGEDMIN")) Then
                        itmX.SubItems.Add(dr("AGEDMIN"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    ' --- set color
                    If itmX.Index Mod 2 = 0 Then
                        itmX.BackColor = Color.Ivory
                    End If
                    ' This runs after the even-row shading, so a STATUS of "0" replaces Ivory with
                    ' LightPink.
                    If dr("STATUS") = "0" Then
                        itmX.BackColor = Color.LightPink
                    End If

                Next
                .EndUpdate()
            End With
        Catch ex As Exception
            ' On error the method leaves through Exit Sub, so the cursor reset at the end does not
            ' run.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' When several rows are selected the loop keeps the last one's code. When none is selected,
    ''' tmpDiagcode keeps its earlier value and is written back to txtPDX anyway.
    ''' </summary>
    Private Sub ListView5Action()
        For i As Integer = 0 To Me.ListView5.SelectedItems.Count - 1
            Dim itmX As ListViewItem = Me.ListView5.SelectedItems(i)
            tmpDiagcode = itmX.SubItems(0).Text
        Next i
        txtPDX.Text = tmpDiagcode
        ' The same code is looked up twice, once with icdTHAI for the text box and once with
        ' icdTHAI2 for that box's tooltip.
        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(Me.txtPDX.Text, icdTHAI)
        ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(Me.txtPDX.Text, icdTHAI2))
        CheckData()

    End Sub
    ''' <summary>
    ''' A click commits the selection and closes the list.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        Me.ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' A selection change only copies the row and leaves the list open, so moving through rows with
    ''' the arrow keys previews each code.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ListView5Action()
    End Sub

    ''' <summary>
    ''' Enter commits the selection and closes the list, the same as a click.
    ''' </summary>
    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                Me.ListView5.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the description search and uses the same filter rules as txtPDx_KeyUp.
    ''' </summary>
    Private Sub txtPDxDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDxDesc.KeyDown
        Dim strWho As String = ""
        Dim strTenTM As String = ""
        Dim strTenTMD As String = ""

        Dim strCheck As String = ""

        Dim valSex As String = ""
        If tmpSex = "1" Then
            valSex = "F"
        ElseIf tmpSex = "2" Then
            valSex = "M"
        End If
        If (tmpAge = "0" And tmpAgeM = "0") Then
            strCheck = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter searches only when no code has been typed and the description is not
                ' blank. Any other Enter moves focus on to txtILLDATE.
                If Me.txtPDX.Text = "" And Not Trim(Me.txtPDxDesc.Text) = "" Then
                    Dim ds As DataSet
                    Me.ListView5.Visible = True
                    If vICD10 = "1" Then
                        strWho = " WHO = 'Y' "
                    End If
                    If vICD10TM = "1" And vICD10 = "1" Then
                        strTenTM = " OR 10TM = 'Y' "
                    ElseIf vICD10TM = "1" And vICD10 = "0" Then
                        strTenTM = " 10TM = 'Y' "
                    End If

                    If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                        strTenTMD = " OR 10TMD = 'Y' "
                    ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                        strTenTMD = " 10TMD = 'Y' "
                    End If

                    ' Matches the text anywhere in either DESC_ENG or DESC_THAI, with % on both
                    ' sides, instead of the prefix match used for codes.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & strWho & strTenTM & strTenTMD & ") AND (DESC_ENG LIKE '%" & EscapeSqlText(Me.txtPDxDesc.Text) & "%' OR DESC_THAI LIKE '%" & EscapeSqlText(Me.txtPDxDesc.Text) & "%' )" & " AND STATUS = '1'" & _
                                                  " AND SEX <> '" & valSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & strCheck & ") ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        Call DisplayDataPdx(ds)
                    Else
                        Me.ListView5.Visible = False
                        Me.ListView5.Items.Clear()

                    End If
                Else
                    Me.txtILLDATE.Select()
                End If
            End If
            ' Down moves focus into the result list and selects its first row, which through
            ' ItemSelectionChanged copies that code into txtPDX.
            If e.KeyCode = Keys.Down Then
                Me.ListView5.Focus()
                Me.ListView5.Items.Item(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The dialog hands its result back through pPID, which is read only after ShowDialog returns.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()
        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8' ")
            ' Rows with STATUS_AF '8' are excluded. Only exactly one matching row loads the
            ' person; two or more show an error and none shows a warning.
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else

        End If
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub

    Private Sub cmdDataError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ' ckFile is set before the dialog opens so that frmErrorList can see which source called
        ' it.
        ckFile = "SURVEILLANCE"
        Me.lblErrorCode.Text = ""
        Dim frm As New frmErrorList
        frm.ShowDialog()
        ' Copies pPID into txtPID and then looks that person up the same way
        ' cmdSearhFromHome_Click does. If no row is found, it also calls ClearData.
        If pPID <> "" Then
            Me.txtPID.Text = pPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(Me.txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Call ClearData()
                    Exit Sub
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Turns a comma-separated list of error codes into a comma-separated list of ERROR_DESC texts
    ''' from l_configcheck. For "E1,E2" the result is "desc of E1,desc of E2".
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim errDesc As String = ""
        Dim strSplit() As String
        Dim str As String
        tmpErrorDesc2 = ""
        Try
            ' An empty input clears tmpErrorDesc2 but leaves through Exit Sub, so the tooltip set
            ' at the end is not updated.
            If strVal = "" Then
                Exit Sub
            End If
            strSplit = strVal.Split(","c)
            For Each str In strSplit

                Dim ds As System.Data.DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & EscapeSqlText(str) & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    ' A code with no matching row keeps errDesc from the previous code, because
                    ' errDesc is not reset inside the loop.
                    errDesc = ds.Tables(0).Rows(0)("ERROR_DESC").ToString
                End If
                ' Commas go only between entries, so the result has no leading separator.
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = errDesc
                Else
                    tmpErrorDesc2 &= "," & errDesc
                End If

            Next
        Catch ex As Exception

        End Try
        ToolTip1.SetToolTip(Me.lblErrorCode, tmpErrorDesc2.ToString)

    End Sub


    ''' <summary>
    ''' Copies the combo's bound value into txtCOMPLICATION only when the user commits a choice, not
    ''' when the code changes the selection.
    ''' </summary>
    Private Sub cboCOMPLICATION_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCOMPLICATION.SelectionChangeCommitted
        txtCOMPLICATION.Text = cboCOMPLICATION.SelectedValue
    End Sub

    ''' <summary>
    ''' Column 0 of the selected row goes to txtORGANISM and column 1 to lblORGANISM. With several
    ''' rows selected, the last one wins.
    ''' </summary>
    Private Sub ListView2Action()
        For i As Integer = 0 To Me.ListView2.SelectedItems.Count - 1
            Dim itmX As ListViewItem = Me.ListView2.SelectedItems(i)
            Me.txtORGANISM.Text = itmX.SubItems(0).Text
            Me.lblORGANISM.Text = itmX.SubItems(1).Text
        Next i
    End Sub
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ListView2Action()
        Me.ListView2.Visible = False
    End Sub

    ''' <summary>
    ''' Selection changes fill the fields but keep the list open, while Click and Enter also hide
    ''' it.
    ''' </summary>
    Private Sub ListView2_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged
        ListView2Action()
    End Sub

    Private Sub ListView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView2Action()
                Me.ListView2.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
