' Validates fourteen single-character household survey codes typed into masked text boxes. Each
' box turns pink when it is empty or holds a code outside its accepted set, and pale yellow
' otherwise. The overall result goes into hSanitation, and CheckData always finishes by copying
' every box's text into the matching h-prefixed field through DataVariable. The check-all box
' fills every masked box in the form's panels with 9, or clears them and their radio buttons, and
' then re-runs CheckData. chkText and the two key handlers mirror a typed code onto its radio
' button, and the key handlers also validate and move focus to the next box.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Image
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Math

Partial Public Class frmHomeData
    Inherits System.Windows.Forms.Form

    Private Sub CheckData()
        ' Counts failing boxes, adding one for each box that is empty or out of range, so a single
        ' failure is enough to make hSanitation False.
        Dim ch = 0

        'สุขาภิบาล
        If txtTOILET.Text = Nothing Then ' ถ้าว่าง
            ' In Visual Basic, comparing a string to Nothing with = also matches an empty string,
            ' so a blank box takes this branch.
            txtTOILET.BackColor = Color.LightPink
            ch += 1
        ElseIf txtTOILET.Text <> "0" And txtTOILET.Text <> "1" And txtTOILET.Text <> "9" Then
            ' Accepted codes here are 0, 1 and 9, so an entry of 2 lands in this branch, turns
            ' pink and adds one to ch.
            txtTOILET.BackColor = Color.LightPink
            ch += 1
        Else
            ' Pale yellow is the colour for a valid entry, and it replaces any pink left from an
            ' earlier failed check.
            txtTOILET.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtWATER.Text = Nothing Then ' ถ้าว่าง
            txtWATER.BackColor = Color.LightPink
            ch += 1
        ElseIf txtWATER.Text <> "0" And txtWATER.Text <> "1" And txtWATER.Text <> "9" Then
            txtWATER.BackColor = Color.LightPink
            ch += 1
        Else
            txtWATER.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' This box has no entry in the allowed list below; instead, the next branch rejects only
        ' specific values.
        If txtWATERTYPE.Text = Nothing Then
            txtWATERTYPE.BackColor = Color.LightPink
            ch += 1
        ElseIf txtWATERTYPE.Text = "0" Or txtWATERTYPE.Text = "7" Or txtWATERTYPE.Text = "8" Then
            ' Only 0, 7 and 8 are rejected, so any other non-empty text passes, for example 5, and
            ' also values such as 9.
            txtWATERTYPE.BackColor = Color.LightPink
            ch += 1
        Else
            txtWATERTYPE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' แมลง สัตว์พาหะ

        If txtGARBAGE.Text = Nothing Then ' ถ้าว่าง
            txtGARBAGE.BackColor = Color.LightPink
            ch += 1
        ElseIf txtGARBAGE.Text <> "1" And txtGARBAGE.Text <> "2" And txtGARBAGE.Text <> "3" And txtGARBAGE.Text <> "4" And txtGARBAGE.Text <> "9" Then
            txtGARBAGE.BackColor = Color.LightPink
            ch += 1
        Else
            txtGARBAGE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        'กายภาพ
        If txtHOUSING.Text = Nothing Then ' ถ้าว่าง
            txtHOUSING.BackColor = Color.LightPink
            ch += 1
        ElseIf txtHOUSING.Text <> "0" And txtHOUSING.Text <> "1" And txtHOUSING.Text <> "9" Then
            txtHOUSING.BackColor = Color.LightPink
            ch += 1
        Else
            txtHOUSING.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtDURABILITY.Text = Nothing Then ' ถ้าว่าง
            txtDURABILITY.BackColor = Color.LightPink
            ch += 1
        ElseIf txtDURABILITY.Text <> "1" And txtDURABILITY.Text <> "2" And txtDURABILITY.Text <> "3" And txtDURABILITY.Text <> "9" And txtDURABILITY.Text <> "0" Then
            txtDURABILITY.BackColor = Color.LightPink
            ch += 1
        Else
            txtDURABILITY.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtCLEANLINESS.Text = Nothing Then ' ถ้าว่าง
            txtCLEANLINESS.BackColor = Color.LightPink
            ch += 1
        ElseIf txtCLEANLINESS.Text <> "0" And txtCLEANLINESS.Text <> "1" And txtCLEANLINESS.Text <> "9" Then
            txtCLEANLINESS.BackColor = Color.LightPink
            ch += 1
        Else
            txtCLEANLINESS.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtVENTILATION.Text = Nothing Then ' ถ้าว่าง
            txtVENTILATION.BackColor = Color.LightPink
            ch += 1
        ElseIf txtVENTILATION.Text <> "0" And txtVENTILATION.Text <> "1" And txtVENTILATION.Text <> "9" Then
            txtVENTILATION.BackColor = Color.LightPink
            ch += 1
        Else
            txtVENTILATION.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtLIGHT.Text = Nothing Then ' ถ้าว่าง
            txtLIGHT.BackColor = Color.LightPink
            ch += 1
        ElseIf txtLIGHT.Text <> "0" And txtLIGHT.Text <> "1" And txtLIGHT.Text <> "9" Then
            txtLIGHT.BackColor = Color.LightPink
            ch += 1
        Else
            txtLIGHT.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtWATERTM.Text = Nothing Then ' ถ้าว่าง
            txtWATERTM.BackColor = Color.LightPink
            ch += 1
        ElseIf txtWATERTM.Text <> "0" And txtWATERTM.Text <> "1" And txtWATERTM.Text <> "9" Then
            txtWATERTM.BackColor = Color.LightPink
            ch += 1
        Else
            txtWATERTM.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtMFOOD.Text = Nothing Then ' ถ้าว่าง
            txtMFOOD.BackColor = Color.LightPink
            ch += 1
        ElseIf txtMFOOD.Text <> "0" And txtMFOOD.Text <> "1" And txtMFOOD.Text <> "9" Then
            txtMFOOD.BackColor = Color.LightPink
            ch += 1
        Else
            txtMFOOD.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' 41. การควบคุมสถานประกอบการและสิ่งแวดล้อม
        If txtBCONTROL.Text = Nothing Then ' ถ้าว่าง
            txtBCONTROL.BackColor = Color.LightPink
            ch += 1
        ElseIf txtBCONTROL.Text <> "0" And txtBCONTROL.Text <> "1" And txtBCONTROL.Text <> "9" Then
            txtBCONTROL.BackColor = Color.LightPink
            ch += 1
        Else
            txtBCONTROL.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtACONTROL.Text = Nothing Then ' ถ้าว่าง
            txtACONTROL.BackColor = Color.LightPink
            ch += 1
        ElseIf txtACONTROL.Text <> "0" And txtACONTROL.Text <> "1" And txtACONTROL.Text <> "9" Then
            txtACONTROL.BackColor = Color.LightPink
            ch += 1
        Else
            txtACONTROL.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtCHEMICAL.Text = Nothing Then ' ถ้าว่าง
            txtCHEMICAL.BackColor = Color.LightPink
            ch += 1
        ElseIf txtCHEMICAL.Text <> "0" And txtCHEMICAL.Text <> "1" And txtCHEMICAL.Text <> "9" Then
            txtCHEMICAL.BackColor = Color.LightPink
            ch += 1
        Else
            txtCHEMICAL.BackColor = Color.FromArgb(255, 255, 128)
        End If


        ' hSanitation is True only when all fourteen checks above passed and ch is still zero.
        If ch > 0 Then
            hSanitation = False
        Else
            hSanitation = True
        End If


        ' Runs whether or not validation passed, so the h fields also take on invalid or blank
        ' entries.
        DataVariable()

    End Sub

    ''' <summary>
    ''' Only controls that sit directly inside a control of exact type Panel on the form are
    ''' visited; anything nested deeper, or inside another kind of container, is left alone.
    ''' </summary>
    Private Sub chkALL_Click(sender As Object, e As EventArgs) Handles chkALL.Click
        If chkALL.Checked = True Then
            For Each ctrl As Control In Me.Controls 'ในฟอร์ม
                If ctrl.GetType Is GetType(Panel) Then 'ถ้าเป็น tab
                    For Each ctrlTB As Control In ctrl.Controls 'ในtab
                        Dim uxTB As MaskedTextBox = Nothing
                        If ctrlTB.GetType Is GetType(MaskedTextBox) Then 'เลือกเฉพาะtxt
                            ' Assigning the Control to a MaskedTextBox variable relies on an
                            ' implicit narrowing conversion, which the type test just above makes
                            ' valid.
                            uxTB = ctrlTB
                            uxTB.Text = "9"
                        End If
                    Next ctrlTB
                End If
            Next ctrl

            ' Setting the box text does not update the radio buttons, so each group's 9 option is
            ' checked by hand to keep both views in step.
            optTOILET9.Checked = True
            optWATER9.Checked = True
            optWATERTYPE9.Checked = True
            optGARBAGE9.Checked = True
            optHOUSING9.Checked = True
            optDURABILITY9.Checked = True
            optCLEANLINESS9.Checked = True
            optVENTILATION9.Checked = True
            optLIGHT9.Checked = True
            optWATERTM9.Checked = True
            optMFOOD9.Checked = True
            optBCONTROL9.Checked = True
            optACONTROL9.Checked = True
            optCHEMICAL9.Checked = True

        Else
            ' Unchecking reverses the fill: every masked box in each panel is cleared and every
            ' radio button there is unchecked.
            For Each ctrl As Control In Me.Controls
                If ctrl.GetType Is GetType(Panel) Then
                    For Each ctrlTB As Control In ctrl.Controls
                        Dim uxTB As MaskedTextBox = Nothing
                        If ctrlTB.GetType Is GetType(MaskedTextBox) Then
                            uxTB = ctrlTB
                            uxTB.Clear()
                        End If
                    Next ctrlTB

                    For Each ctrlRB As Control In ctrl.Controls
                        Dim uxRB As RadioButton = Nothing
                        If ctrlRB.GetType Is GetType(RadioButton) Then
                            uxRB = ctrlRB
                            uxRB.Checked = False
                        End If
                    Next ctrlRB
                End If
            Next ctrl

        End If
        ' After a fill, every box holds 9, which each check accepts, so hSanitation becomes True;
        ' after a clear, all fourteen boxes are empty, so ch is 14 and hSanitation becomes False.
        Call CheckData()

    End Sub

    ''' <summary>
    ''' Copies each box into its h field after removing underscore characters, so a box still
    ''' showing only its prompt underscore gives an empty string.
    ''' </summary>
    Private Sub DataVariable()
        hTOILET = txtTOILET.Text.Replace("_", "")
        hWATER = txtWATER.Text.Replace("_", "")
        hWATERTYPE = txtWATERTYPE.Text.Replace("_", "")
        hGARBAGE = txtGARBAGE.Text.Replace("_", "")
        hHOUSING = txtHOUSING.Text.Replace("_", "")
        hDURABILITY = txtDURABILITY.Text.Replace("_", "")
        hCLEANLINESS = txtCLEANLINESS.Text.Replace("_", "")
        hVENTILATION = txtVENTILATION.Text.Replace("_", "")
        hLIGHT = txtLIGHT.Text.Replace("_", "")
        hWATERTM = txtWATERTM.Text.Replace("_", "")
        hMFOOD = txtMFOOD.Text.Replace("_", "")
        hBCONTROL = txtBCONTROL.Text.Replace("_", "")
        hACONTROL = txtACONTROL.Text.Replace("_", "")
        hCHEMICAL = txtCHEMICAL.Text.Replace("_", "")
    End Sub

    ''' <summary>
    ''' Selects the radio button that matches each box's current code without validating anything;
    ''' any text with no matching button leaves that group's selection as it was.
    ''' </summary>
    Private Sub chkText()

        'สุขาภิบาล
        If txtTOILET.Text = "0" Then
            optTOILET0.Checked = True
        ElseIf txtTOILET.Text = "1" Then
            optTOILET1.Checked = True
        ElseIf txtTOILET.Text = "9" Then
            optTOILET9.Checked = True
        End If

        If txtWATER.Text = "0" Then
            optWATER0.Checked = True
        ElseIf txtWATER.Text = "1" Then
            optWATER1.Checked = True
        ElseIf txtWATER.Text = "9" Then
            optWATER9.Checked = True
        End If

        ' Buttons exist for codes 1 to 6 and 9, matching the values that CheckData accepts for
        ' this box apart from anything beyond 9.
        If txtWATERTYPE.Text = "1" Then
            optWATERTYPE1.Checked = True
        ElseIf txtWATERTYPE.Text = "2" Then
            optWATERTYPE2.Checked = True
        ElseIf txtWATERTYPE.Text = "3" Then
            optWATERTYPE3.Checked = True
        ElseIf txtWATERTYPE.Text = "4" Then
            optWATERTYPE4.Checked = True
        ElseIf txtWATERTYPE.Text = "5" Then
            optWATERTYPE5.Checked = True
        ElseIf txtWATERTYPE.Text = "6" Then
            optWATERTYPE6.Checked = True
        ElseIf txtWATERTYPE.Text = "9" Then
            optWATERTYPE9.Checked = True
        End If

        ' แมลง สัตว์พาหะ

        If txtGARBAGE.Text = "1" Then
            optGARBAGE1.Checked = True
        ElseIf txtGARBAGE.Text = "2" Then
            optGARBAGE2.Checked = True
        ElseIf txtGARBAGE.Text = "3" Then
            optGARBAGE3.Checked = True
        ElseIf txtGARBAGE.Text = "4" Then
            optGARBAGE4.Checked = True
        ElseIf txtGARBAGE.Text = "9" Then
            optGARBAGE9.Checked = True
        End If

        'กายภาพ
        If txtHOUSING.Text = "0" Then
            optHOUSING0.Checked = True
        ElseIf txtHOUSING.Text = "1" Then
            optHOUSING1.Checked = True
        ElseIf txtHOUSING.Text = "9" Then
            optHOUSING9.Checked = True
        End If

        ' Only 1, 2, 3 and 9 have buttons, so a valid 0 leaves the durability group unchanged.
        If txtDURABILITY.Text = "1" Then
            optDURABILITY1.Checked = True
        ElseIf txtDURABILITY.Text = "2" Then
            optDURABILITY2.Checked = True
        ElseIf txtDURABILITY.Text = "3" Then
            optDURABILITY3.Checked = True
        ElseIf txtDURABILITY.Text = "9" Then
            optDURABILITY9.Checked = True
        End If

        If txtCLEANLINESS.Text = "0" Then
            optCLEANLINESS0.Checked = True
        ElseIf txtCLEANLINESS.Text = "1" Then
            optCLEANLINESS1.Checked = True
        ElseIf txtCLEANLINESS.Text = "9" Then
            optCLEANLINESS9.Checked = True
        End If

        If txtVENTILATION.Text = "0" Then
            optVENTILATION0.Checked = True
        ElseIf txtVENTILATION.Text = "1" Then
            optVENTILATION1.Checked = True
        ElseIf txtVENTILATION.Text = "9" Then
            optVENTILATION9.Checked = True
        End If

        If txtLIGHT.Text = "0" Then
            optLIGHT0.Checked = True
        ElseIf txtLIGHT.Text = "1" Then
            optLIGHT1.Checked = True
        ElseIf txtLIGHT.Text = "9" Then
            optLIGHT9.Checked = True
        End If

        If txtWATERTM.Text = "0" Then
            optWATERTM0.Checked = True
        ElseIf txtWATERTM.Text = "1" Then
            optWATERTM1.Checked = True
        ElseIf txtWATERTM.Text = "9" Then
            optWATERTM9.Checked = True
        End If

        If txtMFOOD.Text = "0" Then
            optMFOOD0.Checked = True
        ElseIf txtMFOOD.Text = "1" Then
            optMFOOD1.Checked = True
        ElseIf txtMFOOD.Text = "9" Then
            optMFOOD9.Checked = True
        End If

        ' 41. การควบคุมสถานประกอบการและสิ่งแวดล้อม
        If txtBCONTROL.Text = "0" Then
            optBCONTROL0.Checked = True
        ElseIf txtBCONTROL.Text = "1" Then
            optBCONTROL1.Checked = True
        ElseIf txtBCONTROL.Text = "9" Then
            optBCONTROL9.Checked = True
        End If

        If txtACONTROL.Text = "0" Then
            optACONTROL0.Checked = True
        ElseIf txtACONTROL.Text = "1" Then
            optACONTROL1.Checked = True
        ElseIf txtACONTROL.Text = "9" Then
            optACONTROL9.Checked = True
        End If

        If txtCHEMICAL.Text = "0" Then
            optCHEMICAL0.Checked = True
        ElseIf txtCHEMICAL.Text = "1" Then
            optCHEMICAL1.Checked = True
        ElseIf txtCHEMICAL.Text = "9" Then
            optCHEMICAL9.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Handles Enter or Tab only; other keys fall through with no effect, and any exception raised
    ''' inside is caught and discarded.
    ''' </summary>
    Private Sub txtTOILET_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTOILET.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                ' Repeats chkText's mapping for this one box, so the radio button reflects the
                ' code just typed before validation runs.
                If txtTOILET.Text = "0" Then
                    optTOILET0.Checked = True
                ElseIf txtTOILET.Text = "1" Then
                    optTOILET1.Checked = True
                ElseIf txtTOILET.Text = "9" Then
                    optTOILET9.Checked = True
                End If

                ' Revalidates all fourteen boxes, not only this one, and then updates the h fields
                ' through DataVariable.
                Call CheckData()
                ' Moves focus to the water box so the codes can be entered in sequence from the
                ' keyboard.
                txtWATER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the toilet handler: mirror the code onto a radio button, revalidate
    ''' everything, then move on to the water type box.
    ''' </summary>
    Private Sub txtWATER_Keydown(sender As Object, e As KeyEventArgs) Handles txtWATER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                If txtWATER.Text = "0" Then
                    optWATER0.Checked = True
                ElseIf txtWATER.Text = "1" Then
                    optWATER1.Checked = True
                ElseIf txtWATER.Text = "9" Then
                    optWATER9.Checked = True
                End If

                Call CheckData()
                ' Focus moves to the water type box, which is the next field in entry order.
                txtWATERTYPE.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
