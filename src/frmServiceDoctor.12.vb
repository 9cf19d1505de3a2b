' Handles data entry for the clinical-data boxes on the doctor service form: PR, RR, WEIGHT,
' HEIGHT, WAIST_CM, HEADCIRCUM, SBP2/DBP2, TYPEIN and PDx. Each numeric box has a KeyDown handler.
' On Enter it parses and reformats the value, applies any range checks, and moves focus along a
' fixed chain: RR, WEIGHT, HEIGHT, WAIST_CM, HEADCIRCUM, TYPEIN, and separately SBP2, DBP2,
' TYPEIN. A matching Leave handler repeats the same parse and checks whenever focus goes
' elsewhere, so a value accepted on Enter is checked again as focus departs. Valid height and
' diastolic values trigger BMI and CheckPingPong from their Leave handlers. The PDx box checks the
' typed diagnosis code against l_icd10, filtered by form-level sex, age and edition flags, and
' shows a warning picture when the code fails the filter.
Imports System.Security.Cryptography
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

#Region "Clinical data"

#Region "txtPR"
    ''' <summary>
    ''' On leaving, parses the text with CInt and writes it back as a plain integer. CInt rounds
    ''' halves to the nearest even number, so "72.5" becomes "72" and "73.5" becomes "74". Empty or
    ''' non-numeric text makes CInt throw and lands in the Catch.
    ''' </summary>
    Private Sub txtPR_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPR.Leave
        Try
            'PR
            txtPR.Text = CInt(txtPR.Text).ToString("##0")
        Catch ex As Exception
            ' Unlike the KeyDown path, nothing here keeps focus in the box; the bad text is only
            ' selected.
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.SelectAll()
        End Try

    End Sub
#End Region

#Region "txtRR"

    ''' <summary>
    ''' On Enter, validates RR the same way as its Leave handler and moves focus to txtWEIGHT only
    ''' if parsing succeeds; other keys are ignored.
    ''' </summary>
    Private Sub txtRR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRR.KeyDown
        ' The outer Try silently swallows anything thrown outside the inner Try, such as during
        ' the focus move; every KeyDown handler here follows this pattern.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    'RR
                    txtRR.Text = CInt(txtRR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRR.SelectAll()
                    ' Exit Sub skips the focus move, so the cursor stays on the rejected value for
                    ' correction.
                    Exit Sub
                End Try
                ' Moving focus raises txtRR.Leave, which reparses the already formatted text;
                ' reformatting "72" gives "72" again, so the value is unchanged.
                txtWEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtRR_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRR.Leave
        Try
            'RR
            txtRR.Text = CInt(txtRR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRR.SelectAll()
        End Try

    End Sub

#End Region

#Region "txtWEIGHT"
    ''' <summary>
    ''' Weight keeps one decimal: CDbl then "##0.0" rounds the value, so "65.27" becomes "65.3". A
    ''' valid value sends focus on to txtHEIGHT.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    'WEIGHT
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                    ' The limit is tested on the reformatted text, so rounding happens first:
                    ' 500.04 becomes "500.0" and passes, while 500.06 becomes "500.1" and is
                    ' rejected.
                    If CDbl(txtWEIGHT.Text) > 500 Then
                        MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWEIGHT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtHEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same parse, rounding and 500 limit as the Enter path, but focus is not held on failure.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            'WEIGHT
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
            If CDbl(txtWEIGHT.Text) > 500 Then
                MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWEIGHT.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
        End Try

    End Sub
#End Region

#Region "txtHEIGHT"
    ''' <summary>
    ''' Height is a whole number. Values over 300 or from 1 to 19 are rejected, while 0 passes
    ''' because the lower check starts above 0.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    'height
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtWAIST_CM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the height checks on leaving and then calls BMI.
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            'height
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            End If
            ' BMI is reached only after every height check passes; a rejected or unparsable height
            ' exits or jumps to Catch first, so BMI is not called for it.
            BMI()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
        End Try

    End Sub
#End Region

#Region "txtWAIST_Cm"
    ''' <summary>
    ''' Waist is an integer with only an upper bound of 500; on Enter a valid value moves focus to
    ''' txtHEADCIRCUM.
    ''' </summary>
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    'WAIST
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                    If CInt(txtWAIST_CM.Text) > 500 Then
                        MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWAIST_CM.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                txtHEADCIRCUM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leave applies the same 500 limit but lets focus go even when the value is rejected.
    ''' </summary>
    Private Sub txtWAIST_Cm_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Try
            'WAIST
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
            If CInt(txtWAIST_CM.Text) > 500 Then
                MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWAIST_CM.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
        End Try

    End Sub
#End Region

#Region "txtSBP2"
    ''' <summary>
    ''' SBP2 has no range check; Enter moves on to txtDBP2, whose check compares against this box.
    ''' </summary>
    Private Sub txtSBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    'SBP2
                    txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP2.SelectAll()
                    Exit Sub
                End Try
                txtDBP2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSBP2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSBP2.Leave
        Try
            'SBP2
            txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.SelectAll()
        End Try

    End Sub
#End Region

#Region "txtDBP2"
    ''' <summary>
    ''' On Enter, DBP2 is parsed and must not exceed SBP2 before focus moves on.
    ''' </summary>
    Private Sub txtDBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    'DBP2
                    txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
                    ' txtSBP2 is reparsed too. If it holds no valid integer, CInt throws and the
                    ' generic invalid-number message appears even when DBP2 is fine. Equal values
                    ' pass, since only a strictly greater diastolic is rejected.
                    If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP2.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP2.SelectAll()
                    Exit Sub
                End Try
                ' Enter skips txtHEADCIRCUM and goes straight to txtTYPEIN.
                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDBP2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDBP2.Leave
        Try
            'DBP2
            txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
            If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP2.SelectAll()
                Exit Sub
            End If
            ' CheckPingPong runs only after DBP2 parses and does not exceed SBP2. The Enter path
            ' reaches it indirectly, because moving focus to txtTYPEIN raises this Leave.
            CheckPingPong()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP2.SelectAll()
        End Try

    End Sub
#End Region

#Region "txtHEADCIRCUm"
    ''' <summary>
    ''' Head circumference has no range check; Enter moves to txtTYPEIN.
    ''' </summary>
    Private Sub txtHEADCIRCUm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEADCIRCUM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    'HEADCIRCUM
                    txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEADCIRCUM.SelectAll()
                    Exit Sub
                End Try
                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtHEADCIRCUm_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHEADCIRCUM.Leave
        Try
            'HEADCIRCUM
            txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEADCIRCUM.SelectAll()
        End Try

    End Sub
#End Region

#Region "txtTYPEIN & cboTYPEIN"

    ''' <summary>
    ''' On Enter, the typed code must pass CheckTYPEIN before the combo box is synced and the form
    ''' moves to the diagnosis tab.
    ''' </summary>
    Private Sub txtTYPEIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If CheckTYPEIN(txtTYPEIN.Text) = False Then
                    MessageBox.Show("กรุณากำหนดข้อมูลให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPEIN.SelectAll()
                    Exit Sub
                End If
                ' Syncs the combo box to the typed code; cboTYPEIN_SelectionChangeCommitted does
                ' the reverse. That event fires only on a user selection, so this assignment does
                ' not loop back.
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
                ' Switches to the second tab page before focusing txtPDx.
                TabControl1.SelectedIndex = 1
                txtPDx.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the user's combo choice into the text box so both controls show the same code.
    ''' </summary>
    Private Sub cboTYPEIN_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEIN.SelectionChangeCommitted
        txtTYPEIN.Text = cboTYPEIN.SelectedValue
    End Sub

#End Region

#Region "txtPDx"


    ''' <summary>
    ''' The filter fragments are built on every key press, before the key is examined, from tmpSex,
    ''' tmpAge, tmpAgeM, tmpAgeD and the vICD10 flags; only the Enter branch uses them.
    ''' </summary>
    Private Sub txtPDx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDx.KeyDown
        Dim Data_sex As String = ""
        Dim WHO As String = ""
        Dim TM As String = ""
        Dim TMD As String = ""
        Dim AGEDMIN As String = ""
        ' tmpSex "1" maps to "F" and "2" maps to "M". The query then excludes codes whose SEX
        ' column equals that letter, so with tmpSex "1" any code marked F is dropped.
        If tmpSex = "1" Then
            Data_sex = "F"
        ElseIf tmpSex = "2" Then
            Data_sex = "M"
        End If

        ' Each enabled edition flag adds one condition, with OR prefixed only when an earlier
        ' condition exists. With vICD10 "1", vICD10TM "1" and vICD10TMD "0" the clause reads WHO =
        ' 'Y' OR 10TM = 'Y'.
        If vICD10 = "1" Then
            WHO = " WHO = 'Y' "
        End If
        If vICD10TM = "1" And vICD10 = "1" Then
            TM = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            TM = " 10TM = 'Y' "
        End If

        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            TMD = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            TMD = " 10TMD = 'Y' "
        End If
        ' The day-based minimum is added only when both tmpAge and tmpAgeM are "0". A blank
        ' AGEDMIN counts as 0, so such codes pass whenever tmpAgeD is 0 or more.
        If tmpAge = "0" And tmpAgeM = "0" Then
            AGEDMIN = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If

        Try
            ' Escape clears the code and hides the suggestion list.
            If e.KeyCode = Keys.Escape Then
                txtPDx.Text = ""
                ListView5.Visible = False
            End If
            ' Down moves into the suggestion list and selects its first item. If the list is
            ' empty, Items(0) throws and the outer Catch swallows it.
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            End If
            If e.KeyCode = Keys.Enter Then
                ' An empty code on Enter switches the keyboard input language according to
                ' vICD10TH and jumps to the description box for free text.
                If txtPDx.Text = "" Then
                    If vICD10TH = "1" Then
                        Dim NewLanguageCultureTH As CultureInfo = New CultureInfo("TH-TH")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(NewLanguageCultureTH)
                    Else
                        Dim NewLanguageCultureEN As CultureInfo = New CultureInfo("EN-US")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(NewLanguageCultureEN)
                    End If
                    txtPDxDesc.Select()
                    Exit Sub
                End If
                ListView5.Visible = False
                ' The description is looked up before validation, so it is filled even for codes
                ' the filter below rejects.
                txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)

                ' The code is escaped for a SQL string literal by doubling backslashes and single
                ' quotes. A blank AGEMIN counts as 0 and a blank AGEMAX as 124, so with tmpAge 30
                ' a code with AGEMAX 20 fails. Codes starting with V, W, X or Y never match.
                Dim dsCheckICD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & WHO & TM & TMD & ") AND CODE = '" & txtPDx.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' AND SEX <> '" & Data_sex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & AGEDMIN & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') ORDER BY CODE")
                ' Any matching row hides the warning picture; no match shows picPdx with the
                ' code's detail text as its tooltip.
                If dsCheckICD.Tables(0).Rows.Count > 0 Then
                    picPdx.Visible = False
                Else
                    ListView5.Visible = False
                    picPdx.Visible = True
                    ToolTip1.SetToolTip(picPdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))
                End If

                ' These tooltips are built with icdTHAI2, whereas the description box was filled
                ' using icdTHAI.
                ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI2))
                ToolTip1.SetToolTip(txtPDx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))
                ' Uppercasing happens after all lookups, so the queries above run on the text
                ' exactly as typed.
                txtPDx.Text = txtPDx.Text.ToUpper
                txtSDx.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

End Class
