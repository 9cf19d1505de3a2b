' Looks up ICD-10 codes for the primary diagnosis (txtPDx, ListView5) and the secondary diagnosis
' (txtSDx, ListView6), using the l_icd10 table through ClsBusiness.Lc_Business. Each lookup builds
' the same kind of WHERE clause: the code sets enabled by the vICD10, vICD10TM and vICD10TMD
' flags, the patient's sex and age from tmpSex, tmpAge, tmpAgeM and tmpAgeD, and the exclusion of
' codes starting V to Y. Primary matches go through DisplayDataPdx into ListView5. ListView5Action
' then copies the picked code into txtPDx through tmpDiagcode and fills in its description. A
' secondary code is checked for an exact match, and PicSdx is shown when the code fails the
' filters.
Imports System.Globalization
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes and single quotes so the text can sit inside a quoted SQL literal, and
    ''' turns Nothing into an empty string. For example, O'B\x becomes O''B\\x.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Searches by code prefix as the user types. Escape clears the box, which leaves its length at
    ''' 0, so no query runs. Any exception from the query is dropped without a message.
    ''' </summary>
    Private Sub txtPDx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDx.KeyUp
        Dim strWho, strWho10tm, strWho10tmd As String
        Dim strSex As String
        Dim tmpAgeX As String
        strWho = "" : strWho10tm = "" : strWho10tmd = ""
        tmpAgeX = ""
        strSex = ""
        ' tmpSex "1" maps to F and "2" maps to M. The query then drops rows whose SEX equals that
        ' letter. Any other tmpSex leaves strSex empty, so the clause becomes SEX <> ''.
        If tmpSex = "1" Then
            strSex = "F"
        ElseIf tmpSex = "2" Then
            strSex = "M"
        End If
        ' The extra AGEDMIN test (a blank value counts as 0) is added only when both the years and
        ' months parts of the age are "0". It compares AGEDMIN against tmpAgeD.
        If tmpAge = "0" And tmpAgeM = "0" Then
            tmpAgeX = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        If e.KeyCode = Keys.Escape Then
            txtPDx.Text = ""
            ListView5.Visible = False
        End If
        Try
            ' A single character does not trigger a search; for example, "A" does nothing but "A0"
            ' does.
            If txtPDx.Text.Length > 1 Then
                ListView5.Visible = True
                ' Builds the list of enabled code sets inside the parentheses, adding OR only when
                ' an earlier set is present. For example, vICD10="1", vICD10TM="1", vICD10TMD="0"
                ' gives " WHO = 'Y'  OR 10TM = 'Y' ", while only vICD10TMD="1" gives " 10TMD = 'Y'
                ' ".
                If vICD10 = "1" Then
                    strWho = " WHO = 'Y' "
                End If
                If vICD10TM = "1" And vICD10 = "1" Then
                    strWho10tm = " OR 10TM = 'Y' "
                ElseIf vICD10TM = "1" And vICD10 = "0" Then
                    strWho10tm = " 10TM = 'Y' "
                End If
                If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                    strWho10tmd = " OR 10TMD = 'Y' "
                ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                    strWho10tmd = " 10TMD = 'Y' "
                End If
                Dim SQL As String
                ' A blank AGEMIN counts as 0 and a blank AGEMAX as 124. For example, with tmpAge
                ' 30 a row with AGEMIN 15 and a blank AGEMAX passes. tmpAge and tmpAgeD are
                ' inserted without SqlText.
                SQL = " WHERE VALID = 'T' AND (" & strWho & strWho10tm & strWho10tmd & ") AND CODE LIKE '" & SqlText(txtPDx.Text) & "%' AND STATUS = '1' AND SEX <> '" & strSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & "" & tmpAgeX & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')  ORDER BY CODE"
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", SQL)
                ' With no matches, the list is hidden and emptied so that stale rows from an
                ' earlier prefix are not left behind.
                If ds.Tables(0).Rows.Count > 0 Then
                    Call DisplayDataPdx(ds)
                Else
                    ListView5.Visible = False
                    ListView5.Items.Clear()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub txtPDx_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPDx.Leave
        txtPDx.Text = txtPDx.Text.ToUpper
    End Sub

    ''' <summary>
    ''' Adds one ListView5 item per row, with columns in the order CODE, VALID, DESC_THAI, DESC_ENG,
    ''' SEX, AGEMIN, AGEMAX, AGEDMIN. Any DBNull column shows as "-". BeginUpdate and EndUpdate wrap
    ''' the loop so the control redraws only once.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Dim strs As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try

            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(i)
                Dim lvi As ListViewItem

                If Not IsDBNull(row("CODE")) Then
                    lvi = ListView5.Items.Add(row("CODE"))
                Else
                    lvi = ListView5.Items.Add("-")
                End If

                If Not IsDBNull(row("VALID")) Then
                    lvi.SubItems.Add(row("VALID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("DESC_THAI")) Then
                    lvi.SubItems.Add(row("DESC_THAI"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("DESC_ENG")) Then
                    lvi.SubItems.Add(row("DESC_ENG"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("SEX")) Then
                    lvi.SubItems.Add(row("SEX"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("AGEMIN")) Then
                    lvi.SubItems.Add(row("AGEMIN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("AGEMAX")) Then
                    lvi.SubItems.Add(row("AGEMAX"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("AGEDMIN")) Then
                    lvi.SubItems.Add(row("AGEDMIN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' Even-indexed items get an Ivory background. A STATUS of "0" is checked
                ' afterwards, so LightPink replaces the Ivory.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.Ivory
                End If
                If row("STATUS") = "0" Then
                    lvi.BackColor = Color.LightPink
                End If

            Next
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' When several items are selected, the last one's code ends up in tmpDiagcode. With none
    ''' selected, tmpDiagcode keeps its previous value and is written back to txtPDx again. The
    ''' description shown uses icdTHAI, and the tooltip uses icdTHAI2.
    ''' </summary>
    Private Sub ListView5Action()
        For i As Integer = 0 To ListView5.SelectedItems.Count - 1
            Dim n = ListView5.SelectedItems.Item(i)
            tmpDiagcode = n.SubItems(0).Text
        Next
        txtPDx.Text = tmpDiagcode
        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
        ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI2))
    End Sub

    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        Call ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on every selection change, so moving through the list with the arrow keys updates
    ''' txtPDx live while the list stays open. Click and Enter also hide the list.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        Call ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ListView5Action()
                ListView5.Visible = False
                ' After the primary code is confirmed with Enter, focus moves straight to the
                ' secondary diagnosis box.
                txtSDx.Select()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Searches by description, but only on Enter, only while txtPDx is empty and only when the
    ''' description has text other than spaces.
    ''' </summary>
    Private Sub txtPDxDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDxDesc.KeyDown
        Dim strWho, strWho10tm, strWho10tmd As String
        Dim strSex As String
        Dim tmpAgeX As String
        strWho = "" : strWho10tm = "" : strWho10tmd = ""
        tmpAgeX = ""
        strSex = ""
        If tmpSex = "1" Then
            strSex = "F"
        ElseIf tmpSex = "2" Then
            strSex = "M"
        End If
        If tmpAge = "0" And tmpAgeM = "0" Then
            tmpAgeX = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        Try
            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            End If
            If e.KeyCode = Keys.Return Then
                If txtPDx.Text = "" And Trim(txtPDxDesc.Text) <> "" Then
                    ListView5.Visible = True
                    If vICD10 = "1" Then
                        strWho = " WHO = 'Y' "
                    End If
                    If vICD10TM = "1" And vICD10 = "1" Then
                        strWho10tm = " OR 10TM = 'Y' "
                    ElseIf vICD10TM = "1" And vICD10 = "0" Then
                        strWho10tm = " 10TM = 'Y' "
                    End If
                    If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                        strWho10tmd = " OR 10TMD = 'Y' "
                    ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                        strWho10tmd = " 10TMD = 'Y' "
                    End If
                    Dim SQL As String
                    ' A row matches when DESC_ENG or DESC_THAI contains the text anywhere, or when
                    ' ABB equals the text exactly. All other filters are the same as in the
                    ' code-prefix search.
                    SQL = " WHERE VALID = 'T' AND (" & strWho & strWho10tm & strWho10tmd & ") AND (DESC_ENG LIKE '%" & SqlText(txtPDxDesc.Text) & "%' OR DESC_THAI LIKE '%" & SqlText(txtPDxDesc.Text) & "%' OR ABB = '" & SqlText(txtPDxDesc.Text) & "' ) AND STATUS = '1' AND SEX <> '" & strSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & "" & tmpAgeX & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')  ORDER BY CODE"
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", SQL)
                    If ds.Tables(0).Rows.Count > 0 Then
                        Call DisplayDataPdx(ds)
                    Else
                        ListView5.Visible = False
                        ListView5.Items.Clear()
                    End If
                End If
            End If

            ' Down moves focus into the list and selects the first item, which also fires
            ' ListView5Action. When the list is empty, Items(0) throws and the Catch absorbs the
            ' error.
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items.Item(0).Selected = True
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub txtPDxDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDxDesc.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView5.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the secondary diagnosis box. Enter on an empty box switches the keyboard input
    ''' language and jumps to the description field. Enter with a code validates that exact code and
    ''' moves on to txtDIAGTYPE.
    ''' </summary>
    Private Sub txtSDx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDx.KeyDown
        Dim strWho, strWho10tm, strWho10tmd As String
        Dim strSex As String
        Dim tmpAgeX As String
        strWho = "" : strWho10tm = "" : strWho10tmd = ""
        tmpAgeX = ""
        strSex = ""
        If tmpSex = "1" Then
            strSex = "F"
        ElseIf tmpSex = "2" Then
            strSex = "M"
        End If
        If vICD10 = "1" Then
            strWho = " WHO = 'Y' "
        End If
        If vICD10TM = "1" And vICD10 = "1" Then
            strWho10tm = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            strWho10tm = " 10TM = 'Y' "
        End If
        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            strWho10tmd = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            strWho10tmd = " 10TMD = 'Y' "
        End If
        If tmpAge = "0" And tmpAgeM = "0" Then
            tmpAgeX = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        Try
            If e.KeyCode = Keys.Escape Then
                txtSDx.Text = ""
                ListView6.Visible = False
            End If
            If e.KeyCode = Keys.Down Then
                ListView6.Focus()
                ListView6.Items.Item(0).Selected = True
            End If
            If e.KeyCode = Keys.Enter Then
                If txtSDx.Text = "" Then
                    ' vICD10TH = "1" selects Thai input and any other value selects US English.
                    ' This lets the user type a description in the matching script.
                    If vICD10TH = "1" Then
                        Dim ThaiCulture As New CultureInfo("TH-TH")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(ThaiCulture)
                    Else
                        Dim EngCulture As New CultureInfo("EN-US")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(EngCulture)
                    End If
                    txtSdxDesc.Select()
                Else
                    ListView6.Visible = False
                    txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
                    Dim SQL As String
                    ' Unlike the primary search, this needs an exact CODE match and also requires
                    ' the code to differ from the current primary code in txtPDx. The query uses
                    ' the text as typed, before it is uppercased below.
                    SQL = " WHERE VALID = 'T' AND (" & strWho & strWho10tm & strWho10tmd & ") AND CODE = '" & SqlText(txtSDx.Text) & "' AND STATUS = '1' AND CODE <> '" & SqlText(txtPDx.Text) & "' AND SEX <> '" & strSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & "" & tmpAgeX & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')  ORDER BY CODE"
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", SQL)
                    ' A match hides the PicSdx marker. With no match, for example when the
                    ' secondary code equals the primary code or is outside the age range, PicSdx
                    ' is shown. Its tooltip is the detail text for txtPDx.
                    If ds.Tables(0).Rows.Count > 0 Then
                        PicSdx.Visible = False
                    Else
                        ListView6.Visible = False
                        PicSdx.Visible = True
                        ToolTip1.SetToolTip(PicSdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))
                    End If
                    ' Both tooltips are set whether or not the code passed the filters, using the
                    ' icdTHAI2 name and detail lookups.
                    ToolTip1.SetToolTip(txtSdxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI2))
                    ToolTip1.SetToolTip(txtSDx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtSDx.Text, icdTHAI2))
                    txtSDx.Text = txtSDx.Text.ToUpper
                    txtDIAGTYPE.Select()
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Uppercases the code on exit, just like txtPDx_Leave, so lower-case entries are stored in
    ''' upper case.
    ''' </summary>
    Private Sub txtSDx_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDx.Leave
        txtSDx.Text = txtSDx.Text.ToUpper
    End Sub

End Class
