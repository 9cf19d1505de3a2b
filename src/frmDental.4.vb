' Validates the entry fields of the form and keeps each coded text box in step with its combo box
' or option buttons, while count fields are normalized to whole numbers. CheckData is the central
' pass: it recomputes the shared chkData flag from the coded fields and paints each one light
' yellow when valid or pink when not. Enter handlers check or normalize their field, call
' CheckData and move focus along a fixed chain, staying put on bad input. Leave handlers repeat
' the check when focus leaves by other means, and combo or radio choices write their code back
' into the text box before revalidating. Choosing code 3 in the type combo also loads the current
' pPID's active school class from the database.
Imports MySql.Data.MySqlClient

Partial Public Class frmDental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes chkData from scratch on every call: it starts True and any invalid field clears
    ''' it, so callers can read it afterwards as an all-valid flag for the coded fields. Only
    ''' txtDENTTYPE is required. The other coded fields are checked only when they hold something
    ''' besides underscores, and a blank one neither clears the flag nor changes its color. The
    ''' count fields are not checked here.
    ''' </summary>
    Private Sub CheckData()
        chkData = True

        ' Underscores are stripped before the empty test, so text such as "_" counts as blank, and
        ' a blank required type is painted pink and fails.
        If txtDENTTYPE.Text.Replace("_", "") = "" Then
            txtDENTTYPE.BackColor = Color.LightPink
            chkData = False
        Else
            ' The unstripped text must equal one of the codes 1 to 5 exactly, so "3_" or " 3"
            ' fails even though it contains a valid digit.
            If Array.IndexOf(New String() {"1", "2", "3", "4", "5"}, txtDENTTYPE.Text) = -1 Then
                chkData = False
                txtDENTTYPE.BackColor = Color.LightPink
            Else
                txtDENTTYPE.BackColor = Color.FromArgb(255, 255, 128)
                ' Pushes the typed code into the combo, the reverse of
                ' cboDENTTYPE_SelectionChangeCommitted. SelectionChangeCommitted is raised only
                ' for a user choice, so this assignment does not call back into that handler.
                cboDENTTYPE.SelectedValue = txtDENTTYPE.Text
            End If
        End If

        ' Each radio-backed field maps code 1 or 2 to its option button and paints the box yellow.
        ' Any other non-blank text, such as "3", clears chkData and paints the box pink without
        ' touching the buttons.
        If Not txtNEED_FLUORIDE.Text.Replace("_", "") = "" Then
            Select Case txtNEED_FLUORIDE.Text
                Case "1"
                    optNEED_FLUORIDE1.Checked = True
                    txtNEED_FLUORIDE.BackColor = Color.FromArgb(255, 255, 128)
                Case "2"
                    optNEED_FLUORIDE2.Checked = True
                    txtNEED_FLUORIDE.BackColor = Color.FromArgb(255, 255, 128)
                Case Else
                    chkData = False
                    txtNEED_FLUORIDE.BackColor = Color.LightPink
            End Select
        End If

        If Not txtNEED_SCALING.Text.Replace("_", "") = "" Then
            Select Case txtNEED_SCALING.Text
                Case "1"
                    optNEED_SCALING1.Checked = True
                    txtNEED_SCALING.BackColor = Color.FromArgb(255, 255, 128)
                Case "2"
                    optNEED_SCALING2.Checked = True
                    txtNEED_SCALING.BackColor = Color.FromArgb(255, 255, 128)
                Case Else
                    chkData = False
                    txtNEED_SCALING.BackColor = Color.LightPink
            End Select
        End If

        ' Same pattern with four codes, each selecting one of four option buttons.
        If Not txtNPROSTHESIS.Text.Replace("_", "") = "" Then
            Select Case txtNPROSTHESIS.Text
                Case "1"
                    optNPROSTHESIS1.Checked = True
                    txtNPROSTHESIS.BackColor = Color.FromArgb(255, 255, 128)
                Case "2"
                    optNPROSTHESIS2.Checked = True
                    txtNPROSTHESIS.BackColor = Color.FromArgb(255, 255, 128)
                Case "3"
                    optNPROSTHESIS3.Checked = True
                    txtNPROSTHESIS.BackColor = Color.FromArgb(255, 255, 128)
                Case "4"
                    optNPROSTHESIS4.Checked = True
                    txtNPROSTHESIS.BackColor = Color.FromArgb(255, 255, 128)
                Case Else
                    chkData = False
                    txtNPROSTHESIS.BackColor = Color.LightPink
            End Select
        End If

        If Not txtSCHOOLTYPE.Text.Replace("_", "") = "" Then
            ' School type accepts codes 1 to 9, and a valid one is pushed into cboSCHOOLTYPE. That
            ' also re-syncs the combo after cboDENTTYPE_SelectionChangeCommitted fills the text
            ' from the database.
            If Array.IndexOf(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9"}, txtSCHOOLTYPE.Text) = -1 Then
                chkData = False
                txtSCHOOLTYPE.BackColor = Color.LightPink
            Else
                txtSCHOOLTYPE.BackColor = Color.FromArgb(255, 255, 128)
                cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, an invalid type shows an error and returns before focus moves, so the user stays
    ''' on the field. An empty box is not in the code list and takes the same path.
    ''' </summary>
    Private Sub txtDENTTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDENTTYPE.KeyDown
        ' Any exception in the handler is swallowed without a message.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If Array.IndexOf(New String() {"1", "2", "3", "4", "5"}, txtDENTTYPE.Text) = -1 Then
                        MessageBox.Show("บันทึกประเภทผู้รับบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Runs before returning so the rejected box is painted pink and chkData is
                        ' cleared.
                        CheckData()
                        Exit Sub
                    End If
                    ' A valid code goes through CheckData, which selects the matching combo entry,
                    ' and only then does focus jump to txtPTEETH.
                    CheckData()
                    txtPTEETH.Select()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Covers leaving by mouse or Tab. The message appears only for non-blank invalid text, but
    ''' CheckData runs in every case, so a blank required type is still painted pink without a
    ''' message.
    ''' </summary>
    Private Sub txtDENTTYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDENTTYPE.Leave
        If Not txtDENTTYPE.Text.Replace("_", "") = "" Then
            If Array.IndexOf(New String() {"1", "2", "3", "4", "5"}, txtDENTTYPE.Text) = -1 Then
                MessageBox.Show("บันทึกประเภทผู้รับบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        CheckData()
    End Sub

    Private Sub cboDENTTYPE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDENTTYPE.SelectionChangeCommitted
        ' Copies the chosen code back into the text box so CheckData validates the same value the
        ' combo shows.
        txtDENTTYPE.Text = cboDENTTYPE.SelectedValue
        ' Only code 3 loads school details; any other code clears the school type and class text.
        If cboDENTTYPE.SelectedValue = "3" Then
            ' Looks up rows for the current pPID with STATUS_AF '1'. A Nothing pPID is sent as an
            ' empty string, and EscapeString escapes quote characters in the value spliced into
            ' the WHERE clause. Only the first returned row is used.
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", "n_school_class", " WHERE PID = '" & MySqlHelper.EscapeString(If(pPID, "")) & "' AND  STATUS_AF = '1'")
            ' If no row matches, the school type and class text keep whatever they held before.
            If (ds.Tables(0).Rows.Count > 0) Then
                txtSCHOOLTYPE.Text = ds.Tables(0).Rows(0)("SCHOOL_TYPE")
                txtCLASS.Text = ds.Tables(0).Rows(0)("CLASS")
                cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
                ' Reloads the class list for that school type, sorted by CLASS_CODE. Entries are
                ' shown as "code : desc" while the combo value stays the bare code.
                Dim ds_class As DataSet = Lc_Business.SELECT_TABLE("CLASS_CODE,CONCAT(CLASS_CODE,' : ',CLASS_DESC) AS CLASS_DESC", "l_schooltype_class ", " WHERE STATUS = '1' AND SCHOOLTYPE_CODE = '" & MySqlHelper.EscapeString(txtSCHOOLTYPE.Text) & "' ORDER BY CLASS_CODE")
                If (ds_class.Tables(0).Rows.Count > 0) Then
                    With cboCLASS
                        .DataSource = ds_class.Tables(0)
                        .DisplayMember = "CLASS_DESC"
                        .ValueMember = "CLASS_CODE"
                        ' Index 0 is only a default; the assignment from txtCLASS below then tries
                        ' to select the stored class.
                        .SelectedIndex = 0
                    End With
                Else
                    ' With no classes for that type the combo is unbound, so no entries from an
                    ' earlier school type remain listed.
                    cboCLASS.DataSource = Nothing
                End If
                cboCLASS.SelectedValue = txtCLASS.Text
            End If
        Else
            txtSCHOOLTYPE.Text = ""
            txtCLASS.Text = ""
        End If
        ' Revalidates both the type and the school type just filled in, coloring them and syncing
        ' cboSCHOOLTYPE.
        CheckData()
    End Sub

    ''' <summary>
    ''' The count fields txtPTEETH through txtDEXTRACT share this pattern. On Enter, a non-blank
    ''' value is converted with CInt and rewritten with format "#0", so "007" becomes "7". CInt
    ''' rounds halves to even, so "2.5" becomes "2" and "3.5" becomes "4". Blank is allowed and
    ''' skips conversion.
    ''' </summary>
    Private Sub txtPTEETH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPTEETH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtPTEETH.Text = "" Then
                    Try
                        txtPTEETH.Text = CInt(txtPTEETH.Text).ToString("#0")
                    Catch ex As Exception
                        ' Text CInt cannot convert, such as "abc", lands here. Returning skips
                        ' CheckData and the focus move, so the cursor stays in the field.
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                ' Runs CheckData for the coded fields, then advances along the Enter chain to
                ' txtPCARIES.
                CheckData()
                txtPCARIES.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Normalizes the same way when focus leaves by other means. Unlike the Enter path, it neither
    ''' calls CheckData nor moves focus, and bad text only raises the message.
    ''' </summary>
    Private Sub txtPTEETH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPTEETH.Leave
        If Not txtPTEETH.Text = "" Then
            Try
                txtPTEETH.Text = CInt(txtPTEETH.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Next link in the Enter chain: the same normalization, then focus moves to txtPFILLING.
    ''' </summary>
    Private Sub txtPCARIES_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPCARIES.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtPCARIES.Text = "" Then
                    Try
                        txtPCARIES.Text = CInt(txtPCARIES.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtPFILLING.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave-time normalization for txtPCARIES, following the same steps as txtPTEETH_Leave.
    ''' </summary>
    Private Sub txtPCARIES_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPCARIES.Leave
        If Not txtPCARIES.Text = "" Then
            Try
                txtPCARIES.Text = CInt(txtPCARIES.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' After normalization, Enter moves on to txtPEXTRACT.
    ''' </summary>
    Private Sub txtPFILLING_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPFILLING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtPFILLING.Text = "" Then
                    Try
                        txtPFILLING.Text = CInt(txtPFILLING.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtPEXTRACT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rewrites a convertible value in whole-number form when focus leaves; unconvertible text
    ''' keeps its content and only shows the message.
    ''' </summary>
    Private Sub txtPFILLING_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPFILLING.Leave
        If Not txtPFILLING.Text = "" Then
            Try
                txtPFILLING.Text = CInt(txtPFILLING.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Last of the first group of counts; Enter continues into the second group at txtDTEETH.
    ''' </summary>
    Private Sub txtPEXTRACT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPEXTRACT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtPEXTRACT.Text = "" Then
                    Try
                        txtPEXTRACT.Text = CInt(txtPEXTRACT.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtDTEETH.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same leave-time normalization as the other count fields, with no call to CheckData.
    ''' </summary>
    Private Sub txtPEXTRACT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPEXTRACT.Leave
        If Not txtPEXTRACT.Text = "" Then
            Try
                txtPEXTRACT.Text = CInt(txtPEXTRACT.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' First of the second group of counts; Enter moves to txtDCARIES once the value converts.
    ''' </summary>
    Private Sub txtDTEETH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDTEETH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtDTEETH.Text = "" Then
                    Try
                        txtDTEETH.Text = CInt(txtDTEETH.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtDCARIES.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave-time whole-number rewrite for txtDTEETH.
    ''' </summary>
    Private Sub txtDTEETH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDTEETH.Leave
        If Not txtDTEETH.Text = "" Then
            Try
                txtDTEETH.Text = CInt(txtDTEETH.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enter normalizes the value and then advances to txtDFILLING.
    ''' </summary>
    Private Sub txtDCARIES_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDCARIES.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtDCARIES.Text = "" Then
                    Try
                        txtDCARIES.Text = CInt(txtDCARIES.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtDFILLING.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave-time whole-number rewrite for txtDCARIES.
    ''' </summary>
    Private Sub txtDCARIES_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDCARIES.Leave
        If Not txtDCARIES.Text = "" Then
            Try
                txtDCARIES.Text = CInt(txtDCARIES.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enter normalizes the value and then advances to txtDEXTRACT.
    ''' </summary>
    Private Sub txtDFILLING_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDFILLING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtDFILLING.Text = "" Then
                    Try
                        txtDFILLING.Text = CInt(txtDFILLING.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtDEXTRACT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave-time whole-number rewrite for txtDFILLING.
    ''' </summary>
    Private Sub txtDFILLING_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDFILLING.Leave
        If Not txtDFILLING.Text = "" Then
            Try
                txtDFILLING.Text = CInt(txtDFILLING.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Last count field; Enter hands off to txtNEED_FLUORIDE, where the coded fields resume.
    ''' </summary>
    Private Sub txtDEXTRACT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEXTRACT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtDEXTRACT.Text = "" Then
                    Try
                        txtDEXTRACT.Text = CInt(txtDEXTRACT.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                End If
                CheckData()
                txtNEED_FLUORIDE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave-time whole-number rewrite for txtDEXTRACT, the last of the count fields.
    ''' </summary>
    Private Sub txtDEXTRACT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEXTRACT.Leave
        If Not txtDEXTRACT.Text = "" Then
            Try
                txtDEXTRACT.Text = CInt(txtDEXTRACT.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Unlike txtDENTTYPE, a blank value here makes Enter do nothing and focus stays put, since the
    ''' field is optional and CheckData ignores it. Codes 1 and 2 pass, select the matching option
    ''' button through CheckData, and advance to txtNEED_SCALING.
    ''' </summary>
    Private Sub txtNEED_FLUORIDE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEED_FLUORIDE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNEED_FLUORIDE.Text.Replace("_", "") = "" Then Exit Sub
                Try
                    ' Anything else, such as "3", shows an error, turns the box pink through
                    ' CheckData, and keeps focus.
                    If Array.IndexOf(New String() {"1", "2"}, txtNEED_FLUORIDE.Text) = -1 Then
                        MessageBox.Show("บันทึกการทาเคลือบฟูออไรด์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CheckData()
                        Exit Sub
                    End If
                    CheckData()
                    txtNEED_SCALING.Select()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike txtDENTTYPE_Leave, CheckData runs only for non-blank text, so leaving the field blank
    ''' keeps its color and chkData as they were.
    ''' </summary>
    Private Sub txtNEED_FLUORIDE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNEED_FLUORIDE.Leave
        If Not txtNEED_FLUORIDE.Text.Replace("_", "") = "" Then
            If Array.IndexOf(New String() {"1", "2"}, txtNEED_FLUORIDE.Text) = -1 Then
                MessageBox.Show("บันทึกการทาเคลือบฟูออไรด์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            CheckData()
        End If
    End Sub

    ''' <summary>
    ''' The click writes its code into the text box, which keeps the text as the value CheckData
    ''' validates. CheckData then re-checks the same button and paints the box yellow.
    ''' </summary>
    Private Sub optNEED_FLUORIDE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNEED_FLUORIDE1.Click
        txtNEED_FLUORIDE.Text = "1"
        CheckData()
    End Sub

    ''' <summary>
    ''' Same as option 1, with code 2.
    ''' </summary>
    Private Sub optNEED_FLUORIDE2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNEED_FLUORIDE2.Click
        txtNEED_FLUORIDE.Text = "2"
        CheckData()
    End Sub

    ''' <summary>
    ''' Same flow as txtNEED_FLUORIDE_KeyDown for codes 1 and 2, advancing to txtNEED_SEALANT on
    ''' success.
    ''' </summary>
    Private Sub txtNEED_SCALING_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNEED_SCALING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNEED_SCALING.Text.Replace("_", "") = "" Then Exit Sub
                Try
                    If Array.IndexOf(New String() {"1", "2"}, txtNEED_SCALING.Text) = -1 Then
                        MessageBox.Show("บันทึกการจำเป็นต้องขูดหินน้ำลายไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CheckData()
                        Exit Sub
                    End If
                    CheckData()
                    txtNEED_SEALANT.Select()
                Catch ex As Exception
                    ' An exception in the check ends the handler without a message and without
                    ' moving focus.
                    Exit Sub
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
