' Diagnosis entry for the secondary-diagnosis fields of the service form. Typing a code prefix in
' txtSDx or pressing Enter in txtSdxDesc builds an ICD-10 query filtered by the enabled code sets
' and the patient's sex and age, and fills ListView6 through DisplayDataSDx. Picking a row copies
' its code back into the text boxes, and CheckChronic may then open the chronic-disease dialog.
' Filter settings and the picked code are shared with the rest of the class through fields such as
' tmpSex, tmpAge, vICD10 and tmpDiagcode.
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports DPUruNet
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms

Partial Public Class frmService
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Doubles single quotes and backslashes so user text can sit inside a quoted SQL literal, e.g.
    ''' O'Neil becomes O''Neil. Nothing returns Nothing unchanged.
    ''' </summary>
    Private Function EscapeSqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs on every key release and searches only once the code box holds at least two characters.
    ''' </summary>
    Private Sub txtSDx_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDx.KeyUp
        Dim ds As DataSet
        Dim where_icd10, where_icd10tm, where_icd10tmd As String
        where_icd10 = ""
        where_icd10tm = ""
        where_icd10tmd = ""

        Dim strSEX As String
        Dim strAGEDMIN As String
        strAGEDMIN = ""
        strSEX = ""

        ' Maps the patient sex code to the SEX value to exclude; any other tmpSex leaves strSEX
        ' empty, so the filter becomes SEX <> ''.
        If tmpSex = "1" Then
            strSEX = "F"
        ElseIf tmpSex = "2" Then
            strSEX = "M"
        End If

        'change function icd10
        If tmpAge = "0" And tmpAgeM = "0" Then
            strAGEDMIN = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If


        ' Escape empties the box, so the length test below is false and no search runs.
        If e.KeyCode = Keys.Escape Then
            txtSDx.Text = ""
            ListView6.Visible = False
        End If

        Try
            If txtSDx.Text.Length > 1 Then
                ListView6.Visible = True
                ' Builds the OR list of enabled code sets. With ICD10 off and TM and TMD on, the
                ' pieces join to " 10TM = 'Y'  OR 10TMD = 'Y' ". The leading OR is added only when
                ' an earlier term exists.
                If vICD10 = "1" Then
                    where_icd10 = " WHO = 'Y' "
                End If
                If vICD10TM = "1" And vICD10 = "1" Then
                    where_icd10tm = " OR 10TM = 'Y' "
                ElseIf vICD10TM = "1" And vICD10 = "0" Then
                    where_icd10tm = " 10TM = 'Y' "
                End If

                If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                    where_icd10tmd = " OR 10TMD = 'Y' "
                ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                    where_icd10tmd = " 10TMD = 'Y' "
                End If

                ' Prefix match on CODE, excluding the principal diagnosis in txtPDx. An empty
                ' AGEMIN counts as 0 and an empty AGEMAX as 124, so codes without limits fit every
                ' age.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & where_icd10 & where_icd10tm & where_icd10tmd & ") AND CODE LIKE '" & EscapeSqlLiteral(txtSDx.Text) & "%' AND STATUS = '1' AND CODE <> '" & EscapeSqlLiteral(txtPDx.Text) & "' AND SEX <> '" & strSEX & "' " & _
                                               "AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & strAGEDMIN & ") ORDER BY CODE")
                ' An empty result hides and clears the list, so no stale rows stay visible.
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataSDx(ds)
                Else
                    ListView6.Visible = False
                    ListView6.Items.Clear()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Description search runs on Enter, and only while the code box is empty; otherwise Enter
    ''' moves on to the diagnosis type. Down moves focus into the result list.
    ''' </summary>
    Private Sub txtSdxDesc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSdxDesc.KeyDown
        Dim ds2 As DataSet
        Dim where_icd10, where_icd10tm, where_icd10tmd As String
        where_icd10 = ""
        where_icd10tm = ""
        where_icd10tmd = ""
        Dim strSEX As String
        Dim strAGEDMIN As String
        strAGEDMIN = ""
        strSEX = ""
        If tmpSex = "1" Then
            strSEX = "F"
        ElseIf tmpSex = "2" Then
            strSEX = "M"
        End If
        'change function icd10
        If tmpAge = "0" And tmpAgeM = "0" Then
            strAGEDMIN = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If

        Try
            If e.KeyCode = Keys.Escape Then
                ListView6.Visible = False
            End If
            If e.KeyCode = Keys.Enter Then
                If txtSDx.Text = "" And Trim(txtSdxDesc.Text) <> "" Then
                    ListView6.Visible = True
                    If vICD10 = "1" Then
                        where_icd10 = " WHO = 'Y' "
                    End If
                    If vICD10TM = "1" And vICD10 = "1" Then
                        where_icd10tm = " OR 10TM = 'Y' "
                    ElseIf vICD10TM = "1" And vICD10 = "0" Then
                        where_icd10tm = " 10TM = 'Y' "
                    End If

                    If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                        where_icd10tmd = " OR 10TMD = 'Y' "
                    ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                        where_icd10tmd = " 10TMD = 'Y' "
                    End If

                    ' Same filters as the code search, but it matches the text anywhere in either
                    ' description or exactly against ABB.
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & where_icd10 & where_icd10tm & where_icd10tmd & ") AND (DESC_ENG LIKE '%" & EscapeSqlLiteral(txtSdxDesc.Text) & "%' OR DESC_THAI LIKE '%" & EscapeSqlLiteral(txtSdxDesc.Text) & "%' OR DESC_THAI LIKE '%" & EscapeSqlLiteral(txtSdxDesc.Text) & "%' OR ABB = '" & EscapeSqlLiteral(txtSdxDesc.Text) & "' ) AND STATUS = '1' AND SEX <> '" & strSEX & "' " & _
                                                     "AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & strAGEDMIN & ") ORDER BY CODE")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        DisplayDataSDx(ds2)
                    Else
                        ListView6.Visible = False
                        ListView6.Items.Clear()
                    End If
                Else
                    txtDIAGTYPE.Select()
                End If
            End If

            ' Selecting item 0 in an empty list raises an exception, which the Catch swallows.
            If e.KeyCode = Keys.Down Then
                ListView6.Focus()
                ListView6.Items(0).Selected = True
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSdxDesc_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSdxDesc.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView6 with one row per result in the fixed column order CODE, VALID, DESC_THAI,
    ''' DESC_ENG, SEX, AGEMIN, AGEMAX, AGEDMIN. Database nulls are shown as "-". Listview6Action
    ''' relies on CODE being the first column.
    ''' </summary>
    Private Sub DisplayDataSDx(ByVal ds As DataSet)

        Dim dr As DataRow
        Dim item As ListViewItem
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView6.Items.Clear()
            ' BeginUpdate stops the control from redrawing for each added row until EndUpdate.
            ListView6.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                If Not IsDBNull(dr("CODE")) Then
                    item = ListView6.Items.Add(dr("CODE"))
                Else
                    item = ListView6.Items.Add("-")
                End If

                If Not IsDBNull(dr("VALID")) Then
                    item.SubItems.Add(dr("VALID"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("DESC_THAI")) Then
                    item.SubItems.Add(dr("DESC_THAI"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("DESC_ENG")) Then
                    item.SubItems.Add(dr("DESC_ENG"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("SEX")) Then
                    item.SubItems.Add(dr("SEX"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("AGEMIN")) Then
                    item.SubItems.Add(dr("AGEMIN"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("AGEMAX")) Then
                    item.SubItems.Add(dr("AGEMAX"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("AGEDMIN")) Then
                    item.SubItems.Add(dr("AGEDMIN"))
                Else
                    item.SubItems.Add("-")
                End If

                ' Even-indexed rows get an ivory band.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Ivory
                End If

                ' This test comes after the banding, so a STATUS of "0" overrides the band colour
                ' with pink.
                If dr("STATUS") = "0" Then
                    item.BackColor = Color.LightPink
                End If

            Next

            ListView6.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error ICD10", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Copies the code of the selected row into txtSDx and looks up its two names, one for the box
    ''' and one for the tooltip. With several rows selected the last one wins. With none selected,
    ''' tmpDiagcode keeps its earlier value.
    ''' </summary>
    Private Sub Listview6Action()

        For i As Integer = 0 To ListView6.SelectedItems.Count - 1
            With ListView6.SelectedItems.Item(i)
                tmpDiagcode = .SubItems(0).Text
            End With

        Next
        txtSDx.Text = tmpDiagcode
        txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
        ToolTip1.SetToolTip(txtSdxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI2))
    End Sub
    ''' <summary>
    ''' A click confirms the choice: it fills the boxes, hides the list and runs the chronic check.
    ''' </summary>
    Private Sub Listview6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView6.Click
        Listview6Action()
        ListView6.Visible = False
        Call CheckChronic(txtSDx.Text)
    End Sub

    ''' <summary>
    ''' Fires as the selection moves, for example with the arrow keys, so the boxes follow the
    ''' highlighted row without closing the list or running CheckChronic.
    ''' </summary>
    Private Sub Listview6_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView6.ItemSelectionChanged
        Listview6Action()
    End Sub


    ''' <summary>
    ''' Enter does the same as a click and then moves focus to the diagnosis-type box.
    ''' </summary>
    Private Sub Listview6_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView6.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview6Action()
                ListView6.Visible = False
                Call CheckChronic(txtSDx.Text)
                txtDIAGTYPE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For Z131 or Z136, a patient who already has an open DMHT chronic record gets an error, and
    ''' the method returns before the chronic dialog. For any code listed as an active chronic
    ''' disease, frmChronicSearch opens only when the patient has no open record for that code.
    ''' </summary>
    Private Sub CheckChronic(ByVal strDiag As String)
        If strDiag = "Z131" Or strDiag = "Z136" Then
            Dim ds0 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE PID = '" & EscapeSqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y' ")
            If ds0.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ผู้ป่วยรายนี้เป็นโรคเบาหวานหรือความดันโลหติสูงแล้ว ไม่สามารถให้รหัสนี้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        Dim dss As DataSet
        Dim strDATE As String

        dss = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_chronic ", " WHERE CODE = '" & EscapeSqlLiteral(strDiag) & "' AND STATUS = '1' ")
        Dim ds2 As DataSet
        If dss.Tables(0).Rows.Count > 0 Then
            ' STATUS_AF <> '8' and TYPEDISCH = '03' are the conditions this class uses for an
            ' existing chronic record, in both CheckChronic and CheckChronic2.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic ", " WHERE PID = '" & EscapeSqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8' AND CHRONIC = '" & EscapeSqlLiteral(strDiag) & "' AND TYPEDISCH = '03' ")
            If ds2.Tables(0).Rows.Count = 0 Then
                sName = "ของ " & txtName.Text & " " & txtLName.Text
                ' Formats the service date as yyyyMMdd and subtracts 543 from the four-digit year
                ' part, keeping MMdd. A year part of 2600 becomes 2057.
                strDATE = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                strDATE = CDbl(strDATE.ToString().Substring(0, 4)) - 543 & strDATE.ToString().Substring(4, 4)
                ' These shared fields pass the patient, date and code to the dialog, which is
                ' modal. They are cleared once it closes, though pPID is left set.
                sDATE_SERV = strDATE
                sDIAGCODE = strDiag
                pPID = txtPID.Text
                Dim frm As New frmChronicSearch()
                frm.ShowDialog()
                sName = ""
                sDATE_SERV = ""
                sDIAGCODE = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists every open chronic code of the patient, joined by commas, in Label99 and shows
    ''' cmdChronic. With no records it clears the label and hides the button.
    ''' </summary>
    Private Sub CheckChronic2()
        Dim strDiag2 As String = ""
        Dim ds2 As DataSet
        Dim row As DataRow
        Dim i As Integer

        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic ", " WHERE PID = '" & EscapeSqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' ")

        If ds2.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds2.Tables(0).Rows.Count - 1
                row = ds2.Tables(0).Rows(i)
                If i = 0 Then
                    strDiag2 = row("CHRONIC")
                Else
                    strDiag2 = strDiag2 & "," & row("CHRONIC")
                End If
            Next
            Label99.Text = "การวินิจฉัยโรคเรื้อรัง " & strDiag2 & " (คลิกดูรายละเอียด)"
            cmdChronic.Visible = True
        Else
            Label99.Text = ""
            cmdChronic.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Applies only to codes starting with S or T. Answering No opens frmAccident, and the shared
    ''' flag acACCIDENT it leaves behind sets the accident checkbox and the edit button together.
    ''' </summary>
    Private Sub CheckAccident(ByVal strDiag As String)
        If strDiag.Substring(0, 1) = "S" Or strDiag.Substring(0, 1) = "T" Then
            If MessageBox.Show("ผู้ป่วยรายนี้เคยได้รับการรักษาอาการบาดเจ็บหรือบาดแผบที่สถานพยาบาลอื่นมาก่อนใช่หรือไม่!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Dim frm As New frmAccident
                frm.ShowDialog()
                If acACCIDENT = True Then
                    chkACCIDENT.Checked = True
                    editAccident.Visible = True
                ElseIf acACCIDENT = False Then
                    chkACCIDENT.Checked = False
                    editAccident.Visible = False
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter accepts only the types 2 to 5. Any other value shows an error and keeps focus in the
    ''' box with its text selected.
    ''' </summary>
    Private Sub txtDIAGTYPE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDIAGTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDIAGTYPE.Text <> "2" And txtDIAGTYPE.Text <> "3" And txtDIAGTYPE.Text <> "4" And txtDIAGTYPE.Text <> "5" Then
                    MessageBox.Show("ประเภทการวินิจฉัยไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDIAGTYPE.SelectAll()
                    Exit Sub
                End If
                ' Keeps the combo box in step with the typed code before focus moves to the add
                ' button.
                cboDIAGTYPE.SelectedValue = txtDIAGTYPE.Text
                cmdDiagAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the value the user commits in the combo box back into the text box, so both controls
    ''' show the same type.
    ''' </summary>
    Private Sub cboDIAGTYPE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDIAGTYPE.SelectionChangeCommitted
        txtDIAGTYPE.Text = cboDIAGTYPE.SelectedValue
    End Sub

End Class
