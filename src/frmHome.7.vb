' Validates and steers the household location entry on the home form. CheckSani scores the
' household sanitation codes into the shared hSanitation flag. CheckData re-validates every
' address and coordinate field, colours each one, normalizes numeric text, syncs the radio buttons
' and combo boxes, and sets ChkData. Nearly every key and focus handler calls CheckData, and Enter
' moves focus along a fixed field order. Province and district choices reload the dependent
' district and subdistrict lists from the area tables, while the map button passes coordinates to
' a map dialog through shared fields and reads the chosen ones back.
Imports System.IO.Ports
Imports DPUruNet
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports System.Drawing.Printing

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts sanitation fields that are blank or outside their allowed code set and turns any hit
    ''' into hSanitation = False. Most fields accept 0, 1 or 9. The result is read only through
    ''' hSanitation, which CheckData uses to start or stop the warning timer.
    ''' </summary>
    Private Sub CheckSani()

        ' iCnt counts failing fields; only whether it ends above zero matters, not its size.
        Dim iCnt As Integer = 0

        If hTOILET = "" Then
            iCnt = iCnt + 1
        ElseIf hTOILET <> "0" And hTOILET <> "1" And hTOILET <> "9" Then
            iCnt = iCnt + 1
        End If

        If hWATER = "" Then
            iCnt = iCnt + 1
        ElseIf hWATER <> "0" And hWATER <> "1" And hWATER <> "9" Then
            iCnt = iCnt + 1
        End If

        If hWATERTYPE = "" Then
            iCnt = iCnt + 1
        ElseIf hWATERTYPE = "0" And hWATERTYPE = "7" And hWATERTYPE = "8" Then
            iCnt = iCnt + 1
        End If

        ' Garbage uses its own code set of 1 to 4 or 9, so hGARBAGE = "0" adds one to iCnt here
        ' even though other fields accept it.
        If hGARBAGE = "" Then
            iCnt = iCnt + 1
        ElseIf hGARBAGE <> "1" And hGARBAGE <> "2" And hGARBAGE <> "3" And hGARBAGE <> "4" And hGARBAGE <> "9" Then
            iCnt = iCnt + 1
        End If

        If hHOUSING = "" Then
            iCnt = iCnt + 1
        ElseIf hHOUSING <> "0" And hHOUSING <> "1" And hHOUSING <> "9" Then
            iCnt = iCnt + 1
        End If

        ' Durability accepts 0 through 3 plus 9, so "3" passes while "4" fails.
        If hDURABILITY = "" Then
            iCnt = iCnt + 1
        ElseIf hDURABILITY <> "1" And hDURABILITY <> "2" And hDURABILITY <> "3" And hDURABILITY <> "9" And hDURABILITY <> "0" Then
            iCnt = iCnt + 1
        End If

        If hCLEANLINESS = "" Then
            iCnt = iCnt + 1
        ElseIf hCLEANLINESS <> "0" And hCLEANLINESS <> "1" And hCLEANLINESS <> "9" Then
            iCnt = iCnt + 1
        End If

        If hVENTILATION = "" Then
            iCnt = iCnt + 1
        ElseIf hVENTILATION <> "0" And hVENTILATION <> "1" And hVENTILATION <> "9" Then
            iCnt = iCnt + 1
        End If

        If hLIGHT = "" Then
            iCnt = iCnt + 1
        Else
        End If
        ' This test is a separate If rather than an ElseIf, so a blank hLIGHT adds two to iCnt;
        ' only iCnt > 0 is checked, so the outcome is unchanged.
        If hLIGHT <> "0" And hLIGHT <> "1" And hLIGHT <> "9" Then
            iCnt = iCnt + 1
        End If


        If hWATERTM = "" Then
            iCnt = iCnt + 1
        ElseIf hWATERTM <> "0" And hWATERTM <> "1" And hWATERTM <> "9" Then
            iCnt = iCnt + 1
        End If

        If hMFOOD = "" Then
            iCnt = iCnt + 1
        ElseIf hMFOOD <> "0" And hMFOOD <> "1" And hMFOOD <> "9" Then
            iCnt = iCnt + 1
        End If

        If hBCONTROL = "" Then
            iCnt = iCnt + 1
        ElseIf hBCONTROL <> "0" And hBCONTROL <> "1" And hBCONTROL <> "9" Then
            iCnt = iCnt + 1
        End If

        If hACONTROL = "" Then
            iCnt = iCnt + 1
        ElseIf hACONTROL <> "0" And hACONTROL <> "1" And hACONTROL <> "9" Then
            iCnt = iCnt + 1
        End If

        If hCHEMICAL = "" Then
            iCnt = iCnt + 1
        ElseIf hCHEMICAL <> "0" And hCHEMICAL <> "1" And hCHEMICAL <> "9" Then
            iCnt = iCnt + 1
        End If

        ' One failing field is enough: with every code valid except hHOUSING = "5", iCnt is 1 and
        ' hSanitation becomes False.
        If iCnt > 0 Then
            hSanitation = False
        Else
            hSanitation = True
        End If

    End Sub
    Private Sub cmdMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMap.Click

        ' Builds the address text handed to the map dialog through vHomeAddress. The names are
        ' looked up from the stored province, district and subdistrict codes, and each name gets
        ' its Thai abbreviation prefix.
        vHomeAddress = "ต." + ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) + " อ." + ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR) + " จ." + ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(hCHANGWAT)
        ' Clears the hand-off fields first so coordinates from an earlier household are never
        ' passed in.
        hLatitude = ""
        hLongitude = ""
        hHouseName = ""
        ' The coordinate boxes hold mask placeholders. Stripping "_" and "." leaves text only when
        ' digits were typed, so an untouched mask counts as empty. Both boxes must be filled for
        ' their values and the house name to be passed on.
        If txtLATITUDE.Text.Replace("_", "").Replace(".", "") <> "" And txtLONGITUDE.Text.Replace("_", "").Replace(".", "") <> "" Then
            hLatitude = txtLATITUDE.Text
            hLongitude = txtLONGITUDE.Text
            hHouseName = tmpAssress
        End If

        ' ShowDialog blocks until the map closes, and the picked point comes back through the
        ' shared vLatitude and vLongitude fields.
        Dim m As New frmGoogleMaps
        m.ShowDialog()
        vHomeAddress = ""
        ' An empty vLatitude means no point was picked, so the coordinates that went in are
        ' restored; they are blank if none were passed.
        If vLatitude.ToString() <> "" Then
            txtLATITUDE.Text = vLatitude.ToString()
            txtLONGITUDE.Text = vLongitude.ToString()
        Else
            txtLATITUDE.Text = hLatitude.ToString()
            txtLONGITUDE.Text = hLongitude.ToString()
        End If

        ' Resets the shared result so the next opening starts without a stale pick, then CheckData
        ' reformats and validates the new coordinates.
        vLatitude = ""
        vLongitude = ""
        CheckData()
    End Sub
    ''' <summary>
    ''' Starts by assuming the data is valid and clears ChkData on any failure. Every field is
    ''' checked even after one fails, so all bad fields are highlighted at once. Pink marks a
    ''' missing or invalid code, orange marks missing coordinates, and pale yellow (255,255,128)
    ''' marks a valid coded field.
    ''' </summary>
    Private Sub CheckData()
        ChkData = True
        If txtLOCATYPE.Text = Nothing Then
            txtLOCATYPE.BackColor = Color.LightPink
            ChkData = False
        ElseIf txtLOCATYPE.Text <> "1" And txtLOCATYPE.Text <> "2" Then
            txtLOCATYPE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtLOCATYPE.BackColor = Color.FromArgb(255, 255, 128)
            If txtLOCATYPE.Text = "1" Then
                optLOCALTYPE1.Checked = True
            Else
                optLOCALTYPE2.Checked = True
            End If

        End If

        If txtHOUSETYPE.Text = Nothing Then
            txtHOUSETYPE.BackColor = Color.LightPink
            ChkData = False
        ElseIf txtHOUSETYPE.Text = "0" Or txtHOUSETYPE.Text = "7" Then
            txtHOUSETYPE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtHOUSETYPE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtHOUSE.Text = "" Then
            txtHOUSE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtHOUSE.BackColor = SystemColors.Window
        End If


        If txtVILLAGE.Text = Nothing Then
            txtVILLAGE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtVILLAGE.BackColor = Color.FromArgb(255, 255, 128)
            ' Re-pads the village number to two digits, so "5" becomes "05". CInt throws on
            ' non-numeric text, and the Enter handlers' Try blocks swallow that exception.
            txtVILLAGE.Text = CInt(txtVILLAGE.Text).ToString("00")
        End If

        If txtTAMBON.Text = Nothing Then
            txtTAMBON.BackColor = Color.LightPink
            ChkData = False
        Else
            txtTAMBON.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' This first district pass only checks for presence. The pass below repeats the test and
        ' also validates the code against the province, so its colour is the one that remains.
        If txtAMPUR.Text = Nothing Then
            txtAMPUR.BackColor = Color.LightPink
            ChkData = False
        Else
            txtAMPUR.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' The province is checked before the district and subdistrict because those lookups take
        ' the province code from txtCHANGWAT.
        If txtCHANGWAT.Text = Nothing Then
            txtCHANGWAT.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not CheckCHANGWAT(txtCHANGWAT.Text) Then
                txtCHANGWAT.BackColor = Color.LightPink
                ChkData = False
            Else
                txtCHANGWAT.BackColor = Color.FromArgb(255, 255, 128)
                ' Selecting the combo entry by code keeps the displayed name in step with the
                ' typed code.
                cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
            End If

        End If

        If txtAMPUR.Text = Nothing Then
            txtAMPUR.BackColor = Color.LightPink
            ChkData = False
        Else
            ' District validity depends on the province: a code that is valid under one province
            ' can fail under another.
            If Not CheckAMPUR(txtCHANGWAT.Text, txtAMPUR.Text) Then
                txtAMPUR.BackColor = Color.LightPink
                ChkData = False
            Else

                txtAMPUR.BackColor = Color.FromArgb(255, 255, 128)
                cboAMPHUR.SelectedValue = txtAMPUR.Text

            End If

        End If

        If txtTAMBON.Text = Nothing Then
            txtTAMBON.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not CheckTAMBON(txtCHANGWAT.Text, txtAMPUR.Text, txtTAMBON.Text) Then
                txtTAMBON.BackColor = Color.LightPink
                ChkData = False
            Else

                txtTAMBON.BackColor = Color.FromArgb(255, 255, 128)
                cboTAMBON.SelectedValue = txtTAMBON.Text

            End If

        End If

        ' The dot is stripped because the mask's decimal point stays in the box even when it is
        ' empty.
        If Trim(txtLATITUDE.Text.Replace(".", "")) = "" Then
            txtLATITUDE.BackColor = Color.Orange
            ChkData = False
        Else

            txtLATITUDE.BackColor = Color.FromArgb(255, 255, 128)
            ' Reformats to three integer digits and six decimals, so "13.75" becomes "013.750000".
            ' CDbl throws if the text is not a number.
            txtLATITUDE.Text = CDbl(txtLATITUDE.Text).ToString("000.000000")
        End If

        If Trim(txtLONGITUDE.Text.Replace(".", "")) = "" Then
            txtLONGITUDE.BackColor = Color.Orange
            ChkData = False
        Else
            txtLONGITUDE.BackColor = Color.FromArgb(255, 255, 128)
            txtLONGITUDE.Text = CDbl(txtLONGITUDE.Text).ToString("000.000000")

        End If


        If txtNFAMILY.Text = Nothing Then
            txtNFAMILY.BackColor = Color.LightPink
            ChkData = False
        Else
            txtNFAMILY.BackColor = SystemColors.Window
            ' The family count is padded to two digits, so "3" becomes "03".
            txtNFAMILY.Text = CInt(txtNFAMILY.Text).ToString("00")
        End If

        ' The sanitation warning applies only while adding or updating. A failed CheckSani result
        ' starts Timer1 at a one-second interval; a passing one stops it and hides lblWarnning.
        If TmpAdd = True Or tmpupdate = True Then
            If hSanitation = False Then

                Timer1.Interval = 1000
                Timer1.Enabled = True
                Timer1.Start()

            ElseIf hSanitation = True Then

                Timer1.Stop()
                Timer1.Enabled = False
                lblWarnning.Visible = False
            End If

        End If
        ' TextBox1 mirrors the result as the text "True" or "False".
        TextBox1.Text = ChkData.ToString()
        ' Any re-validation unticks chkDelete.
        chkDelete.Checked = False
    End Sub
    Private Sub txtHOUSE_ID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE_ID.KeyDown
        Try
            ' Key code 13 is Enter: validate, then move to the next field in entry order. If
            ' CheckData throws, the exception is swallowed and the focus move is skipped.
            If e.KeyCode = 13 Then
                CheckData()
                txtLOCATYPE.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtLOCATYPE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLOCATYPE.KeyDown
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtHOUSE.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The Leave handlers re-validate whenever focus leaves a field, so the colours update even
    ''' without pressing Enter.
    ''' </summary>
    Private Sub txtLOCATYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLOCATYPE.Leave
        CheckData()
    End Sub

    Private Sub optLOCALTYPE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLOCALTYPE1.Click
        ' The radio click writes the code into the text box before CheckData runs, because
        ' CheckData reads the box and re-ticks the radio button from it.
        txtLOCATYPE.Text = "1"
        CheckData()
        txtHOUSE.Select()
    End Sub

    Private Sub optLOCALTYPE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLOCALTYPE2.Click
        txtLOCATYPE.Text = "2"
        CheckData()
        txtHOUSE.Select()
    End Sub


    Private Sub txtHOUSE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE.KeyDown
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtROOMNO.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHOUSE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOUSE.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' Room number and condo are not validated; Enter only moves focus onward.
    ''' </summary>
    Private Sub txtROOMNO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROOMNO.KeyDown
        Try
            If e.KeyCode = 13 Then

                txtCONDO.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCONDO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCONDO.KeyDown
        Try
            If e.KeyCode = 13 Then
                txtHOUSETYPE.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtHOUSETYPE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSETYPE.KeyDown
        Try
            If e.KeyCode = 13 Then
                ' Pushes the typed code into the combo before validating, so the list shows the
                ' matching house type.
                cboHOUSETYPE.SelectedValue = txtHOUSETYPE.Text
                CheckData()
                txtSOISUB.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHOUSETYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOUSETYPE.Leave
        CheckData()
    End Sub
    Private Sub cboHOUSETYPE_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHOUSETYPE.SelectionChangeCommitted
        ' Copies the chosen combo code into the text box, which is the field CheckData actually
        ' reads.
        txtHOUSETYPE.Text = cboHOUSETYPE.SelectedValue
        CheckData()
    End Sub
    Private Sub txtSOISUB_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSOISUB.KeyDown
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtSOIMAIN.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSOIMAIN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSOIMAIN.KeyDown
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtROAD.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtROAD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROAD.KeyDown
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtVILLANAME.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtVILLANAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLANAME.KeyDown
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtVILLAGE.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtVILLAGE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLAGE.KeyDown
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtCHANGWAT.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtVILLAGE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVILLAGE.Leave
        CheckData()
    End Sub
    Private Sub txtCHANGWat_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHANGWAT.KeyDown
        Try

            If e.KeyCode = 13 Then
                CheckData()
                txtAMPUR.Select()

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCHANGWat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHANGWAT.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' Copies the chosen province code, then rebuilds the district list from the area table joined
    ''' to l_catm. The query is grouped so each district appears once.
    ''' </summary>
    Private Sub cboCHANGWat_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCHANGWAT.SelectionChangeCommitted
        txtCHANGWAT.Text = cboCHANGWAT.SelectedValue
        ' Backslashes and single quotes in the code are doubled before it is placed inside the SQL
        ' string literal.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.AMPHUR_ID,AMPHUR_NAME ", "l_area A INNER JOIN l_catm B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID)", "WHERE A.PROVINCE_ID = '" & txtCHANGWAT.Text.Replace("\", "\\").Replace("'", "''") & "'  GROUP BY A.AMPHUR_ID,AMPHUR_NAME ")

        If DS.Tables(0).Rows.Count > 0 Then
            With cboAMPHUR
                .DataSource = DS.Tables(0)
                .DisplayMember = "AMPHUR_NAME"
                .ValueMember = "AMPHUR_ID"
                ' Preselects the first district, but txtAMPUR is not updated here, so it keeps its
                ' previous code until a district is chosen or typed.
                .SelectedIndex = 0


            End With
            txtAMPUR.Select()
        Else
            ' DataSource must be detached before Items.Clear, because WinForms does not allow
            ' Items to change on a bound combo.
            cboAMPHUR.DataSource = Nothing
            cboAMPHUR.Items.Clear()
        End If

    End Sub

    Private Sub txtAMPHUR_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMPUR.KeyDown
        Dim DS As DataSet

        Try

            If e.KeyCode = 13 Then
                CheckData()
                ' Loads the subdistrict list for the typed province and district by joining l_cat
                ' on all three codes, grouped so each subdistrict appears once.
                DS = ClsBusiness.Lc_Business.SELECT_TABLE("A.TAMBOL_ID,TAMBOL_NAME ", "l_area A INNER JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", "WHERE A.PROVINCE_ID = '" & txtCHANGWAT.Text.Replace("\", "\\").Replace("'", "''") & "' AND B.AMPHUR_ID = '" & txtAMPUR.Text.Replace("\", "\\").Replace("'", "''") & "' GROUP BY A.TAMBOL_ID,TAMBOL_NAME ")
                If DS.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON
                        .DataSource = DS.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"
                        .SelectedIndex = 0
                    End With
                    txtTAMBON.Select()
                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
                ' Focus moves to the subdistrict box whether or not any rows were found.
                txtTAMBON.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtAMPUR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMPUR.Leave
        CheckData()
    End Sub

    Private Sub cboAMPHUR_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAMPHUR.SelectionChangeCommitted
        ' Copies the chosen district code into the text box and re-validates it against the
        ' current province.
        txtAMPUR.Text = cboAMPHUR.SelectedValue
        CheckData()
    End Sub
    Private Sub txtTAMBON_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTAMBON.KeyDown
        Try
            If e.KeyCode = 13 Then

                CheckData()
                txtLATITUDE.Select()


            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtTAMBON_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTAMBON.Leave
        CheckData()
    End Sub

    Private Sub cboTAMBON_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTAMBON.SelectionChangeCommitted
        ' Copies the chosen subdistrict code into the text box before validating, the same pattern
        ' as the other combos.
        txtTAMBON.Text = cboTAMBON.SelectedValue
        CheckData()
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only when attached with AddHandler. Enter
    ''' validates and moves from latitude to longitude.
    ''' </summary>
    Private Sub txtLATITUDE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = 13 Then
                CheckData()
                txtLONGITUDE.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Like the key handler above, this method runs only if attached elsewhere; it re-validates,
    ''' and so reformats the latitude, when focus leaves.
    ''' </summary>
    Private Sub txtLATITUDE_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckData()
    End Sub
End Class
