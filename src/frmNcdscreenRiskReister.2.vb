' Fills the provider and blood-sugar-test pick lists, then runs SearchData, and either runs
' SearchNcdscreen or shows the search button, depending on ModVariable.pROWID. It then loads the
' active m_ncdscreen_regis row for ModVariable.pPID into the form's text boxes, option buttons and
' risk check boxes. After loading, it re-derives the diabetes, hypertension and BMI flags from the
' measured values and checks family illness records. tmpUpdate is set to True only when that
' registration row exists.
Imports System.Globalization
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class frmNcdscreenRiskReister
    Inherits System.Windows.Forms.Form

    Private Sub frmNcdscreenRiskReister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The search button stays hidden unless no row id was passed in, as decided below.
        cmdSearchNCDSCREEN.Visible = False


        ' Each entry reads "PROVIDER : prename NAME LNAME". IFNULL keeps a provider with no
        ' prename from making the whole MySQL CONCAT null. Only providers with status '1' are
        ' listed.
        Dim dt = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A " _
                                                      & " LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")

        If dt.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dt.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Preselects the current provider. This runs only when the list has rows, so an
                ' empty provider table leaves the combo unbound.
                .SelectedValue = ModVariable.sPROVIDER
            End With
        End If
        ' Set whether or not the combo was bound. A stored PROVIDER further down overwrites it.
        txtPROVIDER.Text = ModVariable.sPROVIDER

        dt = ClsBusiness.Lc_Business.SELECT_TABLE("BSTEST_CODE,CONCAT(BSTEST_CODE,' : ',BSTEST_DESC) AS BSTEST_DESC", "l_bstest", " WHERE STATUS = '1' ORDER BY BSTEST_CODE")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboBSTEST
                .DataSource = dt.Tables(0)
                .DisplayMember = "BSTEST_DESC"
                .ValueMember = "BSTEST_CODE"
                ' Defaults to the first test type. A stored BSTEST further down replaces this
                ' choice.
                .SelectedIndex = 0
            End With
        End If

        ' Runs before the registration row is read, so the values loaded below are applied after
        ' it.
        SearchData()

        ' A non-empty row id loads that screening directly. Otherwise the user is offered the
        ' search button.
        If ModVariable.pROWID <> "" Then
            SearchNcdscreen()
        Else
            cmdSearchNCDSCREEN.Visible = True

        End If

        ' The PID is escaped for a MySQL string literal by doubling backslashes and then single
        ' quotes. Only the first matching active row is used.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreen_regis", " WHERE PID = '" & Replace(Replace(ModVariable.pPID, "\", "\\"), "'", "''") & "' AND STATUS_AF = '1' ")
        If dt.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("DATE_SERV")) Then
                If dt.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                    ' DATE_SERV is read as yyyyMMdd and 543 is added to its year before parsing.
                    ' For example, "20240115" becomes "25670115" and is shown as "15/01/2567". The
                    ' value needs at least eight characters for the two Substring calls.
                    txtDATE_SERV.Text = DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_SERV").ToString().Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("WEIGHT")) Then
                txtWEIGHT.Text = dt.Tables(0).Rows(0).Item("WEIGHT")
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("HEIGHT")) Then
                txtHEIGHT.Text = dt.Tables(0).Rows(0).Item("HEIGHT")
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("WAIST_CM")) Then
                txtWAIST_CM.Text = dt.Tables(0).Rows(0).Item("WAIST_CM")
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("SBP_1")) Then
                txtSBP_1.Text = dt.Tables(0).Rows(0).Item("SBP_1")
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("DBP_1")) Then
                txtDBP_1.Text = dt.Tables(0).Rows(0).Item("DBP_1")
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("SBP_2")) Then
                txtSBP_2.Text = dt.Tables(0).Rows(0).Item("SBP_2")
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("DBP_2")) Then
                txtDBP_2.Text = dt.Tables(0).Rows(0).Item("DBP_2")
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("BSLEVEL")) Then
                txtBSLEVEL.Text = dt.Tables(0).Rows(0).Item("BSLEVEL")
            End If


            If Not IsDBNull(dt.Tables(0).Rows(0).Item("BSTEST")) Then
                txtBSTEST.Text = dt.Tables(0).Rows(0).Item("BSTEST")
                ' Selects the combo entry whose code matches the stored test value.
                cboBSTEST.SelectedValue = txtBSTEST.Text
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER.Text = dt.Tables(0).Rows(0).Item("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text

                ' SMOKE and ALCOHOL are read only inside the PROVIDER check, so a null PROVIDER
                ' leaves both unloaded.
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("SMOKE")) Then
                    txtSMOKE.Text = dt.Tables(0).Rows(0).Item("SMOKE")

                    ' Codes 1 to 4 map to the four option buttons. Any other value leaves none
                    ' checked.
                    Select Case txtSMOKE.Text
                        Case "1"
                            optSMOKE1.Checked = True
                        Case "2"
                            optSMOKE2.Checked = True
                        Case "3"
                            optSMOKE3.Checked = True
                        Case "4"
                            optSMOKE4.Checked = True
                    End Select
                End If

                If Not IsDBNull(dt.Tables(0).Rows(0).Item("ALCOHOL")) Then
                    txtALCOHOL.Text = dt.Tables(0).Rows(0).Item("ALCOHOL")

                    Select Case txtALCOHOL.Text
                        Case "1"
                            optALCOHOL1.Checked = True
                        Case "2"
                            optALCOHOL2.Checked = True
                        Case "3"
                            optALCOHOL3.Checked = True
                        Case "4"
                            optALCOHOL4.Checked = True
                    End Select
                End If
            End If

            ' A stored flag of "1" checks the box and colours it red. Any other value leaves the
            ' box as the designer set it.
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("DM")) Then
                If dt.Tables(0).Rows(0).Item("DM") = "1" Then
                    chkDM.Checked = True
                    chkDM.ForeColor = Color.Red
                End If
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("HT")) Then
                If dt.Tables(0).Rows(0).Item("HT") = "1" Then
                    chkHT.Checked = True
                    chkHT.ForeColor = Color.Red
                End If
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("BMI")) Then
                If dt.Tables(0).Rows(0).Item("BMI") = "1" Then
                    chkBMI.Checked = True
                    chkBMI.ForeColor = Color.Red
                End If
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("FAMILY")) Then
                If dt.Tables(0).Rows(0).Item("FAMILY") = "1" Then
                    chkFamily.Checked = True
                    chkFamily.ForeColor = Color.Red
                End If
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("BEHAV")) Then
                If dt.Tables(0).Rows(0).Item("BEHAV") = "1" Then
                    chkBEHAV.Checked = True
                    chkBEHAV.ForeColor = Color.Red
                End If
            End If

            ' BMI() runs before the BMI threshold check below, which reads txtBMI.
            BMI()

            ' The checks that follow can only set a risk flag, never clear one loaded from the
            ' stored row. A blank or non-numeric field makes CInt throw, and the empty Catch then
            ' skips that check.
            Try
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("BSTEST")) Then
                    If CInt(txtBSTEST.Text) > 100 Then
                        chkDM.Checked = True
                        chkDM.ForeColor = Color.Red
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                ' Averages the two readings. For example, SBP 118 and 124 give 121, which is 120
                ' or more, so HT is flagged. Diastolic is checked only when the systolic average
                ' is below 120; DBP 78 and 84 give 81, which also flags. A failed systolic parse
                ' skips both checks.
                If (CInt(txtSBP_1.Text) + CInt(txtSBP_2.Text)) / 2 >= 120 Then
                    chkHT.Checked = True
                    chkHT.ForeColor = Color.Red
                ElseIf (CInt(txtDBP_1.Text) + CInt(txtDBP_2.Text)) / 2 >= 80 Then
                    chkHT.Checked = True
                    chkHT.ForeColor = Color.Red
                End If
            Catch ex As Exception

            End Try

            Try
                ' CInt rounds to the nearest integer, with halves going to the even number. So a
                ' BMI of 24.6 becomes 25 and is flagged, while 24.5 becomes 24 and is not.
                If CInt(txtBMI.Text) >= 25 Then
                    chkBMI.Checked = True
                    chkBMI.ForeColor = Color.Red
                End If
            Catch ex As Exception

            End Try

            ' Matches any 'Y' in the mother, father or family columns for DM or HT. IFNULL treats
            ' a null column as not 'Y'.
            Dim dtF = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_person_illness ", _
                                                           " WHERE PID = '" & Replace(Replace(ModVariable.pPID, "\", "\\"), "'", "''") & "' AND (IFNULL(DM_MOTHER,'') = 'Y' OR IFNULL(DM_FATHER,'') = 'Y' OR IFNULL(DM_FAMILY,'') = 'Y' " _
                                                           & " OR IFNULL(HT_MOTHER,'') = 'Y' OR IFNULL(HT_FATHER,'') = 'Y' OR IFNULL(HT_FAMILY,'') = 'Y')")

            If dtF.Tables(0).Rows.Count > 0 Then
                chkFamily.Checked = True
                chkFamily.ForeColor = Color.Red
            End If

            ' Reached only when a registration row was found.
            tmpUpdate = True
        End If
    End Sub

End Class
