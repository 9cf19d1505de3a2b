' Handles a doctor's service screen for one person. It loads that person's card row into labels
' and shared tmp fields, and opens the exam, vital-sign, health-status and drug-history dialogs.
' It passes them data through shared variables such as pPID and vCID, which are set before
' ShowDialog and cleared afterwards. Principal-diagnosis entry works in two steps: txtPDx KeyUp
' fills ListView5 with l_icd10 codes matching the typed prefix through DisplayDataPdx, and Enter
' in txtPDx checks the exact code against the same filter. The filter is built from the enabled
' code sets, the patient's sex and the patient's age. Choosing a ListView5 row goes through
' ListView5Action, which copies the code back into txtPDx and loads its description.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Drawing.Image
Imports System.Globalization
Imports MySql.Data.MySqlClient


Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the m_card row for tmpPID and uses only the first row returned. Each column is copied
    ''' into a label, and where it is used later also into a tmp field. When a column is NULL, it
    ''' clears only the matching label, and the tmp field where one is handled. Any exception ends
    ''' the method without a message.
    ''' </summary>
    Private Sub CardSearch()
        Dim oDS As DataSet
        Try
            ' Backslashes and single quotes in the PID are doubled so the value stays inside the
            ' quoted MySQL literal.
            oDS = ClsBusiness.Lc_Business.SELECT_DATA("m_card", "WHERE PID = '" & tmpPID.Replace("\", "\\").Replace("'", "''") & "'")
            If oDS.Tables(0).Rows.Count > 0 Then
                '-- INSTYPE_OLD
                Dim f1 As Boolean
                f1 = Not IsDBNull(oDS.Tables(0).Rows(0).Item("INSTYPE_OLD"))
                If f1 = True Then
                    tmpINSTYPE_OLD = oDS.Tables(0).Rows(0).Item("INSTYPE_OLD")
                Else
                    tmpINSTYPE_OLD = ""
                End If

                '-- INSTYPE_NEW
                f1 = Not IsDBNull(oDS.Tables(0).Rows(0).Item("INSTYPE_NEW"))
                ' When INSTYPE_NEW is NULL, txtINSTYPE_NEW, cboINSTYPE_NEW and tmpINSTYPE keep
                ' whatever values they already held.
                If f1 = True Then
                    lblINTYPE_NEW.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(oDS.Tables(0).Rows(0).Item("INSTYPE_NEW"))
                    txtINSTYPE_NEW.Text = oDS.Tables(0).Rows(0).Item("INSTYPE_NEW")
                    ' Setting SelectedValue from the text box keeps the combo in step with the
                    ' loaded code, and tmpINSTYPE keeps the raw code for later use.
                    cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
                    tmpINSTYPE = txtINSTYPE_NEW.Text
                Else
                    lblINTYPE_NEW.Text = ""
                End If

                '-- INSID
                f1 = Not IsDBNull(oDS.Tables(0).Rows(0).Item("INSID"))
                If f1 = True Then
                    lblINSID.Text = oDS.Tables(0).Rows(0).Item("INSID")
                    tmpINSID = lblINSID.Text
                Else
                    lblINSID.Text = ""
                    tmpINSID = ""
                End If

                '-- MAIN
                f1 = Not IsDBNull(oDS.Tables(0).Rows(0).Item("MAIN"))
                ' MAIN and SUB are stored as codes. The labels show the names returned by
                ' SELECT_NAME_HOSPITAL, while tmpMAIN and tmpHSUB keep the codes themselves.
                If f1 = True Then
                    lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(oDS.Tables(0).Rows(0).Item("MAIN"))
                    tmpMAIN = oDS.Tables(0).Rows(0).Item("MAIN")
                Else
                    lblMAIN.Text = ""
                    tmpMAIN = ""
                End If

                '-- SUB
                f1 = Not IsDBNull(oDS.Tables(0).Rows(0).Item("SUB"))
                If f1 = True Then
                    lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(oDS.Tables(0).Rows(0).Item("SUB"))
                    tmpHSUB = oDS.Tables(0).Rows(0).Item("SUB")
                Else
                    lblSUB.Text = ""
                    tmpHSUB = ""
                End If

                Dim f2 As Boolean
                f2 = (Not IsDBNull(oDS.Tables(0).Rows(0).Item("EXPIREDATE"))) And (oDS.Tables(0).Rows(0).Item("EXPIREDATE") <> "")
                If f2 = True Then

                Else

                End If
            Else
                ' With no card row, the insurance type defaults to 9100 in both the text box and
                ' the combo. The tmp hospital and insurance fields are left untouched.
                lblINTYPE_NEW.Text = ""
                lblMAIN.Text = ""
                lblINSID.Text = ""
                txtINSTYPE_NEW.Text = "9100"
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdPhysicalExam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPhysicalExam.Click
        ' The exam dialog reads pPID. If sDxResult is non-empty once the dialog closes, it
        ' replaces the remark text, and pPID is then cleared so the next dialog does not see this
        ' person.
        pPID = txtPID.Text
        Dim frm As New frmPhysicalExamDoctor
        frm.ShowDialog()
        If sDxResult <> "" Then
            txtDx_Remark.Text = sDxResult
        End If
        pPID = ""
    End Sub

    Private Sub cmdVitalSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVitalSign.Click
        If txtPID.Text = "" Then
            Exit Sub
        End If
        sDATE_SERV = txtDATE_SERV.Text
        pPID = txtPID.Text

        ' The age decides which dialog opens: for example, tmpAge 6 opens frmVitalSign, while
        ' tmpAge 5 or less opens frmNutriChart. The nutrition chart also receives sex, weight,
        ' height and service date through shared variables.
        If tmpAge > 5 Then
            Dim frm As New frmVitalSign
            frm.ShowDialog()
        Else
            sSex = tmpSex
            sWEIGHT = txtWEIGHT.Text
            sHEIGHT = txtHEIGHT.Text
            sDATE_SERV = txtDATE_SERV.Text
            Dim frm As New frmNutriChart
            frm.ShowDialog()
        End If

        pPID = ""
    End Sub

    Private Sub cmdHealthStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHealthStatus.Click

        ' Without a person in txtPID a warning is shown; otherwise frmPersonHealth opens with
        ' pPID, and pPID is cleared once it closes.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            pPID = txtPID.Text
            Dim frm As New frmPersonHealth
            frm.ShowDialog()

            pPID = ""
            Exit Sub
        End If

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim sPROVIDER_TYPE As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If sPROVIDER_TYPE = "" Then
            MessageBox.Show("ไม่สามารถดูข้อมูลได้ เนื่องจากไม่ใช่ผู้ให้บริการ", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If txtCID.Text = "" Then
            MessageBox.Show("กำหนดข้อมูลบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim f3 As Boolean
            f3 = ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3()
            If f3 = True Then
                vCID = txtCID.Text
                Dim frm As New frmDrugOtherHx
                frm.ShowDialog()
                vCID = ""
            Else
                MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtPDx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDx.KeyDown
        '--
        Dim sWHO As String = ""
        Dim sTM As String = ""
        Dim sTMD As String = ""
        Dim sAgeDay As String = ""
        Dim sSex As String = ""
        ' sSex is the SEX value to exclude through SEX <> '...': tmpSex "1" drops rows marked 'F',
        ' and "2" drops rows marked 'M'. Any other tmpSex gives SEX <> '', which drops rows whose
        ' SEX is empty or NULL.
        If tmpSex = "1" Then
            sSex = "F"
        ElseIf tmpSex = "2" Then
            sSex = "M"
        End If
        If vICD10 = "1" Then
            sWHO = " WHO = 'Y' "
        End If
        ' These pieces are joined inside parentheses to choose the code sets. For example, vICD10
        ' "1", vICD10TM "1" and vICD10TMD "0" give ( WHO = 'Y'  OR 10TM = 'Y' ). With only
        ' vICD10TMD "1", the result is ( 10TMD = 'Y' ).
        If vICD10TM = "1" And vICD10 = "1" Then
            sTM = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            sTM = " 10TM = 'Y' "
        End If
        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            sTMD = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            sTMD = " 10TMD = 'Y' "
        End If
        ' For a patient aged 0 years and 0 months, a day-age limit is also applied. For example,
        ' with tmpAgeD 20, a code whose AGEDMIN is empty counts as 0 and passes, while one with
        ' AGEDMIN 28 is excluded.
        If tmpAge = "0" And tmpAgeM = "0" Then
            sAgeDay = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        '--
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Escape Then
                txtPDx.Text = ""
                ListView5.Visible = False
            End If

            ' Selecting the first item raises ItemSelectionChanged, which copies that code into
            ' txtPDx through ListView5Action. If the list is empty, Items(0) throws and the Try
            ' ends the handler.
            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If txtPDx.Text = "" Then
                    ' On Enter with no code, the keyboard is switched to Thai or English according
                    ' to vICD10TH before focus moves to the description box.
                    If vICD10TH = "1" Then
                        Dim myThai As New CultureInfo("TH-TH")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(myThai)
                    Else
                        Dim myUS As New CultureInfo("EN-US")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(myUS)
                    End If
                    txtPDxDesc.Select()
                Else
                    ListView5.Visible = False
                    ' The description is looked up for any code entered. The exact-match query
                    ' below then decides whether picPdx is shown, which happens when the code
                    ' fails the active filters. Empty AGEMIN counts as 0 and empty AGEMAX as 124,
                    ' and codes beginning with V, W, X or Y are always excluded.
                    txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
                    Dim oDS As DataSet
                    oDS = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & sWHO & "" & sTM & "" & sTMD & ") AND CODE = '" & txtPDx.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' AND SEX <> '" & sSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & sAgeDay & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') ORDER BY CODE")
                    If oDS.Tables(0).Rows.Count > 0 Then
                        picPdx.Visible = False
                    Else
                        ListView5.Visible = False
                        picPdx.Visible = True
                    End If
                    ' Uppercasing happens after the query, so the query runs with the case exactly
                    ' as typed.
                    txtPDx.Text = txtPDx.Text.ToUpper()

                    txtSDx.Select()
                End If


            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handler runs on every key release. Escape empties the text first, so no query follows
    ''' it, and the search runs only once two or more characters are present.
    ''' </summary>
    Private Sub txtPDx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDx.KeyUp
        '--
        Dim sWHO As String = ""
        Dim sTM As String = ""
        Dim sTMD As String = ""
        Dim sAgeDay As String = ""
        Dim sSex As String = ""
        If tmpSex = "1" Then
            sSex = "F"
        ElseIf tmpSex = "2" Then
            sSex = "M"
        End If
        If tmpAge = "0" And tmpAgeM = "0" Then
            sAgeDay = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            txtPDx.Text = ""
            ListView5.Visible = False
        End If
        '--
        Try
            If txtPDx.Text.Length > 1 Then
                ListView5.Visible = True
                If vICD10 = "1" Then
                    sWHO = " WHO = 'Y' "
                End If
                If vICD10TM = "1" And vICD10 = "1" Then
                    sTM = " OR 10TM = 'Y' "
                ElseIf vICD10TM = "1" And vICD10 = "0" Then
                    sTM = " 10TM = 'Y' "
                End If
                If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                    sTMD = " OR 10TMD = 'Y' "
                ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                    sTMD = " 10TMD = 'Y' "
                End If
                Dim oDS As DataSet
                ' Unlike the exact check in KeyDown, this uses a prefix match: typing "A0"
                ' searches CODE LIKE 'A0%' under the same sex, age and code-set filters.
                oDS = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE VALID = 'T' AND (" & sWHO & "" & sTM & "" & sTMD & ") AND CODE LIKE '" & txtPDx.Text.Replace("\", "\\").Replace("'", "''") & "%' AND STATUS = '1' AND SEX <> '" & sSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & sAgeDay & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%')  ORDER BY CODE")

                If oDS.Tables(0).Rows.Count > 0 Then
                    DisplayDataPdx(oDS)
                Else
                    ' When nothing matches, the list is hidden and emptied so an earlier result
                    ' cannot be picked.
                    ListView5.Visible = False
                    ListView5.Items.Clear()

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPDx_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPDx.Leave
        txtPDx.Text = txtPDx.Text.ToUpper()
    End Sub

    ''' <summary>
    ''' Fills ListView5 with one row per code in this column order: CODE, VALID, DESC_ENG, SEX,
    ''' AGEMIN, AGEMAX, AGEDMIN, with NULLs shown as "-". ListView5Action relies on the code being
    ''' in SubItems(0). BeginUpdate and EndUpdate hold off redrawing while the rows are added. On an
    ''' exception, the error message is shown and the method returns.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Dim lvItem As ListViewItem
        Dim i As Integer
        Dim sp() As String = Nothing
        Dim oRow As DataRow

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                oRow = ds.Tables(0).Rows(i)
                If Not IsDBNull(oRow.Item("CODE")) Then
                    lvItem = ListView5.Items.Add(oRow.Item("CODE"))
                Else
                    lvItem = ListView5.Items.Add("-")
                End If
                If Not IsDBNull(oRow.Item("VALID")) Then
                    lvItem.SubItems.Add(oRow.Item("VALID"))
                Else
                    lvItem.SubItems.Add("-")
                End If
                If Not IsDBNull(oRow.Item("DESC_ENG")) Then
                    lvItem.SubItems.Add(oRow.Item("DESC_ENG"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(oRow.Item("SEX")) Then
                    lvItem.SubItems.Add(oRow.Item("SEX"))
                Else
                    lvItem.SubItems.Add("-")
                End If
                If Not IsDBNull(oRow.Item("AGEMIN")) Then
                    lvItem.SubItems.Add(oRow.Item("AGEMIN"))
                Else
                    lvItem.SubItems.Add("-")
                End If
                If Not IsDBNull(oRow.Item("AGEMAX")) Then
                    lvItem.SubItems.Add(oRow.Item("AGEMAX"))
                Else
                    lvItem.SubItems.Add("-")
                End If
                If Not IsDBNull(oRow.Item("AGEDMIN")) Then
                    lvItem.SubItems.Add(oRow.Item("AGEDMIN"))
                Else
                    lvItem.SubItems.Add("-")
                End If


                ' Rows at index 0, 2, 4 and so on get an ivory background. The STATUS check comes
                ' after it, so a pink row overrides that striping.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.Ivory
                End If
                If oRow.Item("STATUS") = "0" Then
                    lvItem.BackColor = Color.LightPink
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
    ''' The loop leaves tmpDiagcode holding the code of the last selected item. With nothing
    ''' selected, the loop does nothing, and the previous tmpDiagcode is written back into txtPDx.
    ''' </summary>
    Private Sub ListView5Action()
        Dim SelectedItem As ListViewItem

        Dim i As Integer = 0
        For i = 0 To ListView5.SelectedItems.Count - 1
            SelectedItem = ListView5.SelectedItems(i)
            tmpDiagcode = SelectedItem.SubItems(0).Text
        Next
        txtPDx.Text = tmpDiagcode
        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
    End Sub

    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ' A click applies the chosen code and closes the suggestion list.
        ListView5Action()
        ListView5.Visible = False
    End Sub

    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ' This also fires when the selection moves or clears, so moving through the list with the
        ' arrow keys updates txtPDx and its description as each row is reached.
        ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            ' Enter applies the highlighted code, hides the list and moves on to the secondary
            ' diagnosis box.
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False
                txtSDx.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
