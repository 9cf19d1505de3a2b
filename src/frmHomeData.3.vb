' Each coded field on this form is held twice: as a one-character code in a text box and as a
' group of option buttons with one button per code. The KeyDown handlers carry a typed code to the
' buttons. They check the matching button, call CheckData and move focus to the next box, from
' water type through to chkALL. The Click handlers carry a change the other way through ChkOption,
' which rewrites every box from the checked buttons and then calls CheckData. Both directions end
' in CheckData, so it always sees boxes and buttons after they have been brought into step.
Imports System.Data
Imports System.Data.OleDb
Partial Public Class frmHomeData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter or Tab commits the water-type code. Only "1" to "6" and "9" check a button. Any other
    ''' text, including empty, "0", "7" or "8", leaves the buttons as they were, and CheckData and
    ''' the focus move still run.
    ''' </summary>
    Private Sub txtWATERTYPE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWATERTYPE.KeyDown
        ' The empty Catch discards any exception in the block. If CheckData throws, the following
        ' Select is skipped and focus stays in this box.
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                ' The match is on the whole string, so " 1" or "01" matches no case and no button
                ' changes.
                Select Case txtWATERTYPE.Text
                    ' Setting Checked in code clears the other buttons in the same container but
                    ' raises no Click. ChkOption therefore does not run here, and the typed text
                    ' is left as entered.
                    Case "1" : optWATERTYPE1.Checked = True
                    Case "2" : optWATERTYPE2.Checked = True
                    Case "3" : optWATERTYPE3.Checked = True
                    Case "4" : optWATERTYPE4.Checked = True
                    Case "5" : optWATERTYPE5.Checked = True
                    Case "6" : optWATERTYPE6.Checked = True
                    Case "9" : optWATERTYPE9.Checked = True
                End Select
                ' CheckData runs after the button is set, so it sees the new choice.
                Call CheckData()
                ' Focus moves to the garbage box even when the code matched no button, so an
                ' unknown code does not hold the user in place.
                txtGARBAGE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter or Tab commits the garbage code. It accepts "1" to "4" and "9", has no "0" case, then
    ''' moves focus to housing.
    ''' </summary>
    Private Sub txtGARBAGE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGARBAGE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtGARBAGE.Text
                    Case "1" : optGARBAGE1.Checked = True
                    Case "2" : optGARBAGE2.Checked = True
                    Case "3" : optGARBAGE3.Checked = True
                    Case "4" : optGARBAGE4.Checked = True
                    Case "9" : optGARBAGE9.Checked = True

                End Select
                ' CheckData runs whether or not a garbage button was checked.
                Call CheckData()
                txtHOUSING.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The housing code takes "0", "1" or "9". Any other entry passes on to the durability box
    ''' without changing the buttons.
    ''' </summary>
    Private Sub txtHOUSING_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtHOUSING.Text
                    Case "0" : optHOUSING0.Checked = True
                    Case "1" : optHOUSING1.Checked = True
                    Case "9" : optHOUSING9.Checked = True

                End Select
                ' CheckData runs before focus moves, so it sees the housing state that was just
                ' set.
                Call CheckData()
                txtDURABILITY.Select()
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' The durability code takes "0" to "3" and "9". The cases are distinct strings, so placing "0"
    ''' last changes nothing.
    ''' </summary>
    Private Sub txtDURABILITY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDURABILITY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtDURABILITY.Text
                    Case "1" : optDURABILITY1.Checked = True
                    Case "2" : optDURABILITY2.Checked = True
                    Case "3" : optDURABILITY3.Checked = True
                    Case "9" : optDURABILITY9.Checked = True
                    Case "0" : optDURABILITY0.Checked = True
                End Select
                ' CheckData runs, then focus goes to cleanliness. For example, typing "2" checks
                ' optDURABILITY2, clears its siblings and moves on.
                Call CheckData()
                txtCLEANLINESS.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The cleanliness code takes "0", "1" or "9", then moves focus to ventilation.
    ''' </summary>
    Private Sub txtCLEANLINESS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCLEANLINESS.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtCLEANLINESS.Text
                    Case "0" : optCLEANLINESS0.Checked = True
                    Case "1" : optCLEANLINESS1.Checked = True
                    Case "9" : optCLEANLINESS9.Checked = True
                End Select
                ' CheckData runs whether or not the entry matched a button.
                Call CheckData()
                txtVENTILATION.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The ventilation code takes "0", "1" or "9", then moves focus to the light box.
    ''' </summary>
    Private Sub txtVENTILATION_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVENTILATION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtVENTILATION.Text
                    Case "0" : optVENTILATION0.Checked = True
                    Case "1" : optVENTILATION1.Checked = True
                    Case "9" : optVENTILATION9.Checked = True
                End Select
                ' CheckData runs before focus leaves the ventilation box.
                Call CheckData()
                txtLIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The light code takes "0", "1" or "9", then moves focus to txtWATERTM.
    ''' </summary>
    Private Sub txtLIGHT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtLIGHT.Text
                    Case "0" : optLIGHT0.Checked = True
                    Case "1" : optLIGHT1.Checked = True
                    Case "9" : optLIGHT9.Checked = True
                End Select
                ' CheckData runs whether or not a light button was checked.
                Call CheckData()
                txtWATERTM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The Handles clause, not the mixed-case method name, binds this handler to txtWATERTM. It
    ''' takes "0", "1" or "9" and moves on to txtMFOOD.
    ''' </summary>
    Private Sub txtWATERTm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWATERTM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtWATERTM.Text
                    Case "0" : optWATERTM0.Checked = True
                    Case "1" : optWATERTM1.Checked = True
                    Case "9" : optWATERTM9.Checked = True
                End Select
                ' CheckData runs before focus goes to txtMFOOD.
                Call CheckData()
                txtMFOOD.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The txtMFOOD code takes "0", "1" or "9", then moves focus to txtBCONTROL.
    ''' </summary>
    Private Sub txtMFOOD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMFOOD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtMFOOD.Text
                    Case "0" : optMFOOD0.Checked = True
                    Case "1" : optMFOOD1.Checked = True
                    Case "9" : optMFOOD9.Checked = True
                End Select
                ' CheckData runs whether or not a button was checked.
                Call CheckData()
                txtBCONTROL.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The txtBCONTROL code takes "0", "1" or "9", then moves focus to txtACONTROL.
    ''' </summary>
    Private Sub txtBCONTROL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBCONTROL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtBCONTROL.Text
                    Case "0" : optBCONTROL0.Checked = True
                    Case "1" : optBCONTROL1.Checked = True
                    Case "9" : optBCONTROL9.Checked = True
                End Select
                ' CheckData runs before focus goes to txtACONTROL.
                Call CheckData()
                txtACONTROL.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The txtACONTROL code takes "0", "1" or "9", then moves focus to the chemical box.
    ''' </summary>
    Private Sub txtACONTROL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtACONTROL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtACONTROL.Text
                    Case "0" : optACONTROL0.Checked = True
                    Case "1" : optACONTROL1.Checked = True
                    Case "9" : optACONTROL9.Checked = True
                End Select
                ' CheckData runs whether or not a button was checked.
                Call CheckData()
                txtCHEMICAL.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The chemical code is the last box in the key-entry chain. It takes "0", "1" or "9".
    ''' </summary>
    Private Sub txtCHEMICAL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHEMICAL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                Select Case txtCHEMICAL.Text
                    Case "0" : optCHEMICAL0.Checked = True
                    Case "1" : optCHEMICAL1.Checked = True
                    Case "9" : optCHEMICAL9.Checked = True
                End Select
                Call CheckData()
                ' Focus leaves the chain for the chkALL check box and does not wrap back to the
                ' first coded box.
                chkALL.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ChkOption copies the checked buttons into the text boxes, the reverse of the KeyDown
    ''' handlers, and covers every group including toilet and water. In each If/ElseIf chain the
    ''' first checked button wins. If no button in a group is checked, that box keeps its current
    ''' text and is not cleared. Setting Text from code raises no KeyDown, so the two directions
    ''' cannot call each other in a loop.
    ''' </summary>
    Private Sub ChkOption()
        ' For example, with optTOILET1 checked the first test fails, the second passes and
        ' txtTOILET becomes "1".
        If optTOILET0.Checked = True Then
            txtTOILET.Text = "0"
        ElseIf optTOILET1.Checked = True Then
            txtTOILET.Text = "1"
        ElseIf optTOILET9.Checked = True Then
            txtTOILET.Text = "9"
        End If

        ' The water group uses the same three codes as toilet, "0", "1" and "9".
        If optWATER0.Checked = True Then
            txtWATER.Text = "0"
        ElseIf optWATER1.Checked = True Then
            txtWATER.Text = "1"
        ElseIf optWATER9.Checked = True Then
            txtWATER.Text = "9"
        End If

        ' The water-type group has seven buttons, so it writes one of "1" to "6" or "9". For
        ' example, optWATERTYPE5 checked gives "5".
        If optWATERTYPE1.Checked = True Then
            txtWATERTYPE.Text = "1"
        ElseIf optWATERTYPE2.Checked = True Then
            txtWATERTYPE.Text = "2"
        ElseIf optWATERTYPE3.Checked = True Then
            txtWATERTYPE.Text = "3"
        ElseIf optWATERTYPE4.Checked = True Then
            txtWATERTYPE.Text = "4"
        ElseIf optWATERTYPE5.Checked = True Then
            txtWATERTYPE.Text = "5"
        ElseIf optWATERTYPE6.Checked = True Then
            txtWATERTYPE.Text = "6"
        ElseIf optWATERTYPE9.Checked = True Then
            txtWATERTYPE.Text = "9"
        End If

        ' The housing group writes "0", "1" or "9". An empty box stays empty while no housing
        ' button is checked.
        If optHOUSING0.Checked = True Then
            txtHOUSING.Text = "0"
        ElseIf optHOUSING1.Checked = True Then
            txtHOUSING.Text = "1"
        ElseIf optHOUSING9.Checked = True Then
            txtHOUSING.Text = "9"
        End If
        ' The garbage group writes "1" to "4" or "9", the same codes its KeyDown handler accepts.
        If optGARBAGE1.Checked = True Then
            txtGARBAGE.Text = "1"
        ElseIf optGARBAGE2.Checked = True Then
            txtGARBAGE.Text = "2"
        ElseIf optGARBAGE3.Checked = True Then
            txtGARBAGE.Text = "3"
        ElseIf optGARBAGE4.Checked = True Then
            txtGARBAGE.Text = "4"
        ElseIf optGARBAGE9.Checked = True Then
            txtGARBAGE.Text = "9"
        End If
        ' Cleanliness, ventilation and light each map "0", "1" and "9" to three buttons.
        If optCLEANLINESS0.Checked = True Then
            txtCLEANLINESS.Text = "0"
        ElseIf optCLEANLINESS1.Checked = True Then
            txtCLEANLINESS.Text = "1"
        ElseIf optCLEANLINESS9.Checked = True Then
            txtCLEANLINESS.Text = "9"
        End If
        If optVENTILATION0.Checked = True Then
            txtVENTILATION.Text = "0"
        ElseIf optVENTILATION1.Checked = True Then
            txtVENTILATION.Text = "1"
        ElseIf optVENTILATION9.Checked = True Then
            txtVENTILATION.Text = "9"
        End If
        If optLIGHT0.Checked = True Then
            txtLIGHT.Text = "0"
        ElseIf optLIGHT1.Checked = True Then
            txtLIGHT.Text = "1"
        ElseIf optLIGHT9.Checked = True Then
            txtLIGHT.Text = "9"
        End If
        ' txtWATERTM, txtMFOOD, txtBCONTROL, txtACONTROL and the chemical box follow the same
        ' three-code pattern.
        If optWATERTM0.Checked = True Then
            txtWATERTM.Text = "0"
        ElseIf optWATERTM1.Checked = True Then
            txtWATERTM.Text = "1"
        ElseIf optWATERTM9.Checked = True Then
            txtWATERTM.Text = "9"
        End If

        If optMFOOD0.Checked = True Then
            txtMFOOD.Text = "0"
        ElseIf optMFOOD1.Checked = True Then
            txtMFOOD.Text = "1"
        ElseIf optMFOOD9.Checked = True Then
            txtMFOOD.Text = "9"
        End If
        If optBCONTROL0.Checked = True Then
            txtBCONTROL.Text = "0"
        ElseIf optBCONTROL1.Checked = True Then
            txtBCONTROL.Text = "1"
        ElseIf optBCONTROL9.Checked = True Then
            txtBCONTROL.Text = "9"
        End If
        If optACONTROL0.Checked = True Then
            txtACONTROL.Text = "0"
        ElseIf optACONTROL1.Checked = True Then
            txtACONTROL.Text = "1"
        ElseIf optACONTROL9.Checked = True Then
            txtACONTROL.Text = "9"
        End If
        If optCHEMICAL0.Checked = True Then
            txtCHEMICAL.Text = "0"
        ElseIf optCHEMICAL1.Checked = True Then
            txtCHEMICAL.Text = "1"
        ElseIf optCHEMICAL9.Checked = True Then
            txtCHEMICAL.Text = "9"
        End If
        ' The durability group tests "0" last. Only one button can be checked in a normal group,
        ' so the order does not change the result.
        If optDURABILITY1.Checked = True Then
            txtDURABILITY.Text = "1"
        ElseIf optDURABILITY2.Checked = True Then
            txtDURABILITY.Text = "2"
        ElseIf optDURABILITY3.Checked = True Then
            txtDURABILITY.Text = "3"
        ElseIf optDURABILITY9.Checked = True Then
            txtDURABILITY.Text = "9"
        ElseIf optDURABILITY0.Checked = True Then
            txtDURABILITY.Text = "0"
        End If
        ' CheckData runs once, after every box has been rewritten, so it sees all fields in step
        ' rather than one at a time.
        CheckData()
    End Sub

    ''' <summary>
    ''' Each option Click re-syncs every group, not just the clicked one. Clicking optTOILET0
    ''' rewrites txtTOILET to "0" and re-applies every other checked button. By the time Click
    ''' fires, the clicked button is already checked.
    ''' </summary>
    Private Sub optTOILET0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTOILET0.Click
        ChkOption()
    End Sub

    Private Sub optTOILET1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTOILET1.Click
        ChkOption()
    End Sub

    Private Sub optTOILET9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTOILET9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The water buttons share the same whole-form refresh as the toilet buttons.
    ''' </summary>
    Private Sub optWATER0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATER0.Click
        ChkOption()
    End Sub

    Private Sub optWATER1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATER1.Click
        ChkOption()
    End Sub

    Private Sub optWATER9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATER9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' Clicking optHOUSING0 sets txtHOUSING to "0". Typing "0" there and pressing Enter has the
    ''' same effect through the KeyDown handler.
    ''' </summary>
    Private Sub optHOUSING0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHOUSING0.Click
        ChkOption()
    End Sub

    Private Sub optHOUSING1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHOUSING1.Click
        ChkOption()
    End Sub

    Private Sub optHOUSING9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHOUSING9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The cleanliness Click handlers only refresh the boxes and do not move focus, unlike the
    ''' KeyDown path.
    ''' </summary>
    Private Sub optCLEANLINESS0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCLEANLINESS0.Click
        ChkOption()
    End Sub

    Private Sub optCLEANLINESS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCLEANLINESS1.Click
        ChkOption()
    End Sub

    Private Sub optCLEANLINESS9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCLEANLINESS9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The ventilation buttons feed txtVENTILATION through ChkOption.
    ''' </summary>
    Private Sub optVENTILATION0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVENTILATION0.Click
        ChkOption()
    End Sub

    Private Sub optVENTILATION1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVENTILATION1.Click
        ChkOption()
    End Sub

    Private Sub optVENTILATION9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVENTILATION9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The light buttons feed txtLIGHT through ChkOption.
    ''' </summary>
    Private Sub optLIGHT0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLIGHT0.Click
        ChkOption()
    End Sub

    Private Sub optLIGHT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLIGHT1.Click
        ChkOption()
    End Sub

    Private Sub optLIGHT9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLIGHT9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The optWATERTM buttons feed txtWATERTM through ChkOption.
    ''' </summary>
    Private Sub optWATERTM0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTM0.Click
        ChkOption()
    End Sub

    Private Sub optWATERTM1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTM1.Click
        ChkOption()
    End Sub

    Private Sub optWATERTM9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTM9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The optMFOOD buttons feed txtMFOOD through ChkOption.
    ''' </summary>
    Private Sub optMFOOD0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMFOOD0.Click
        ChkOption()
    End Sub

    Private Sub optMFOOD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMFOOD1.Click
        ChkOption()
    End Sub

    Private Sub optMFOOD9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMFOOD9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The optBCONTROL buttons feed txtBCONTROL through ChkOption.
    ''' </summary>
    Private Sub optBCONTROL0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBCONTROL0.Click
        ChkOption()
    End Sub

    Private Sub optBCONTROL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBCONTROL1.Click
        ChkOption()
    End Sub

    Private Sub optBCONTROL9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBCONTROL9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The optACONTROL buttons feed txtACONTROL through ChkOption.
    ''' </summary>
    Private Sub optACONTROL0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optACONTROL0.Click
        ChkOption()
    End Sub

    Private Sub optACONTROL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optACONTROL1.Click
        ChkOption()
    End Sub

    Private Sub optACONTROL9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optACONTROL9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' The chemical buttons feed txtCHEMICAL through ChkOption. Focus is not moved to chkALL as it
    ''' is after key entry.
    ''' </summary>
    Private Sub optCHEMICAL0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCHEMICAL0.Click
        ChkOption()
    End Sub

    Private Sub optCHEMICAL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCHEMICAL1.Click
        ChkOption()
    End Sub

    Private Sub optCHEMICAL9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCHEMICAL9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' Any of the seven water-type buttons writes its own digit into txtWATERTYPE. For example,
    ''' optWATERTYPE9 gives "9".
    ''' </summary>
    Private Sub optWATERTYPE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTYPE1.Click
        ChkOption()
    End Sub

    Private Sub optWATERTYPE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTYPE2.Click
        ChkOption()
    End Sub

    Private Sub optWATERTYPE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTYPE3.Click
        ChkOption()
    End Sub

    Private Sub optWATERTYPE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTYPE4.Click
        ChkOption()
    End Sub

    Private Sub optWATERTYPE5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTYPE5.Click
        ChkOption()
    End Sub

    Private Sub optWATERTYPE6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTYPE6.Click
        ChkOption()
    End Sub

    Private Sub optWATERTYPE9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWATERTYPE9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' A garbage button click writes its digit into txtGARBAGE, from "1" to "4" or "9".
    ''' </summary>
    Private Sub optGARBAGE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGARBAGE1.Click
        ChkOption()
    End Sub

    Private Sub optGARBAGE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGARBAGE2.Click
        ChkOption()
    End Sub

    Private Sub optGARBAGE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGARBAGE3.Click
        ChkOption()
    End Sub

    Private Sub optGARBAGE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGARBAGE4.Click
        ChkOption()
    End Sub

    Private Sub optGARBAGE9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGARBAGE9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' A durability button click writes its digit into txtDURABILITY, from "0" to "3" or "9".
    ''' </summary>
    Private Sub optDURABILITY1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDURABILITY1.Click
        ChkOption()
    End Sub

    Private Sub optDURABILITY2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDURABILITY2.Click
        ChkOption()
    End Sub

    Private Sub optDURABILITY3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDURABILITY3.Click
        ChkOption()
    End Sub

    Private Sub optDURABILITY9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDURABILITY9.Click
        ChkOption()
    End Sub

    ''' <summary>
    ''' optDURABILITY0 goes through the same full refresh, and its "0" is written by the last ElseIf
    ''' in ChkOption.
    ''' </summary>
    Private Sub optDURABILITY0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDURABILITY0.Click
        ChkOption()
    End Sub

End Class
