' Validates and keeps in step the newborn fields of frmNewborn, and handles its lookup buttons.
' Key, leave and option-button handlers tidy their own field and then call checkNB. checkNB
' colours each field pink or light yellow, copies codes into the matching option buttons and
' leaves the overall result in the shared chkDataNB flag. Enter keys and option clicks move focus
' along a fixed chain: birth time, birth order, weight, asphyxia, vitamin K, TSH, then the TSH
' result or the save button. The lookup buttons pass values to and from modal dialogs through
' shared variables, read them after ShowDialog returns, and reload person data through tmpCID and
' SearchData.
Imports ClsBusiness
Imports ModVariable
Imports ModEnCrypt
Imports ModLibary
Imports System.Data.SqlClient

Partial Public Class frmNewborn
    Inherits Form

#Region "Sub Public"

    ''' <summary>
    ''' Checks every newborn field in one pass, so calling it after any single edit recolours the
    ''' whole group. chkDataNB starts True and any failed rule sets it False. Invalid fields turn
    ''' LightPink and valid ones turn light yellow (255,255,128). Fields that pass also select their
    ''' option button, so the text box and the buttons stay in step.
    ''' </summary>
    Private Sub checkNB()
        chkDataNB = True
        Dim sBIRTHNO As String
        Dim sVITK As String
        Dim sTSH As String

        ' The chained <> tests pass only when the text equals one of the listed codes exactly. An
        ' empty box, " 1" or "01" therefore all fail.
        If txtBIRTHNO.Text <> "1" And txtBIRTHNO.Text <> "2" And txtBIRTHNO.Text <> "3" And txtBIRTHNO.Text <> "4" And txtBIRTHNO.Text <> "5" Then
            chkDataNB = False
            txtBIRTHNO.BackColor = System.Drawing.Color.LightPink
        Else
            txtBIRTHNO.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
            sBIRTHNO = txtBIRTHNO.Text
            Select Case sBIRTHNO
                Case "1"
                    optBIRTHNO1.Checked = True
                Case "2"
                    optBIRTHNO2.Checked = True
                Case "3"
                    optBIRTHNO3.Checked = True
                Case "4"
                    optBIRTHNO4.Checked = True
                Case "5"
                    optBIRTHNO5.Checked = True
            End Select
        End If

        ' Weight only has to be non-empty here. Its numeric format and the 500 minimum are
        ' enforced in the txtBWEIGHT handlers.
        If txtBWEIGHT.Text = "" Then
            chkDataNB = False
            txtBWEIGHT.BackColor = System.Drawing.Color.LightPink
        Else
            txtBWEIGHT.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        End If

        ' Accepts 1 to 10 and 99, where 99 is what CheckBox2 writes. Unlike the other coded
        ' fields, no option button is selected from this value.
        If txtASPHYXIA.Text <> "1" And txtASPHYXIA.Text <> "2" And txtASPHYXIA.Text <> "3" And txtASPHYXIA.Text <> "4" And _
            txtASPHYXIA.Text <> "5" And txtASPHYXIA.Text <> "6" And txtASPHYXIA.Text <> "7" And txtASPHYXIA.Text <> "8" And _
            txtASPHYXIA.Text <> "9" And txtASPHYXIA.Text <> "10" And _
            txtASPHYXIA.Text <> "99" Then
            chkDataNB = False
            txtASPHYXIA.BackColor = System.Drawing.Color.LightPink
        Else
            txtASPHYXIA.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        End If

        ' Vitamin K and TSH accept only 1, 2 or 9, and each valid code checks its matching option
        ' button.
        If txtVITK.Text <> "1" And txtVITK.Text <> "2" And txtVITK.Text <> "9" Then
            chkDataNB = False
            txtVITK.BackColor = System.Drawing.Color.LightPink
        Else
            txtVITK.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
            sVITK = txtVITK.Text
            Select Case sVITK
                Case "1"
                    optVITK1.Checked = True
                Case "2"
                    optVITK2.Checked = True
                Case "9"
                    optVITK9.Checked = True
            End Select

        End If

        If txtTSH.Text <> "1" And txtTSH.Text <> "2" And txtTSH.Text <> "9" Then
            chkDataNB = False
            txtTSH.BackColor = System.Drawing.Color.LightPink
        Else
            txtTSH.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
            sTSH = txtTSH.Text
            Select Case sTSH
                Case "1"
                    optTSH1.Checked = True
                Case "2"
                    optTSH2.Checked = True
                Case "9"
                    optTSH9.Checked = True
            End Select
        End If

        ' A TSH result is required only when TSH is "1". For any other TSH value the result box is
        ' reset to the valid colour, even if it still holds text.
        If txtTSH.Text = "1" Then
            If txtTSHRESULT.Text = "" Then
                chkDataNB = False
                txtTSHRESULT.BackColor = System.Drawing.Color.LightPink
            Else
                txtTSHRESULT.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
            End If
        Else
            txtTSHRESULT.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        End If

    End Sub

    ''' <summary>
    ''' Prepares a value to sit inside a single-quoted literal in the WHERE strings built below.
    ''' Nothing becomes "", and an input such as O'Neil becomes O''Neil.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        ' Backslashes are doubled first, then each quote is doubled. For example, a\b' becomes
        ' a\\b''.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
#End Region

#Region "txtBTIME"

    ''' <summary>
    ''' On Enter, the mask placeholders are turned into zeros, focus moves to birth order and the
    ''' group is rechecked. The outer empty Catch discards any exception, so a keystroke never shows
    ''' an error from here.
    ''' </summary>
    Private Sub txtBTIME_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBTIME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtBTIME.Text = txtBTIME.Text.Replace("_", "0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTIME.SelectAll()
                    Exit Sub
                End Try

                txtBIRTHNO.Select()
                checkNB()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves, the time is normalised to six digits. Placeholders become 0, then colons
    ''' and underscores are stripped before conversion.
    ''' </summary>
    Private Sub txtBTIME_Leave(sender As Object, e As EventArgs) Handles txtBTIME.Leave
        Try
            txtBTIME.Text = txtBTIME.Text.Replace("_", "0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTIME.SelectAll()
            Exit Sub
        End Try
        ' Example: "09:30:__" becomes "09:30:00", then "093000", then the integer 93000, and
        ' ToString("000000") restores the leading zero to give "093000".
        txtBTIME.Text = CInt(txtBTIME.Text.Replace(":", "").Replace("_", "")).ToString("000000")

        checkNB()
    End Sub

#End Region

#Region "txtBIRTHNO"

    ''' <summary>
    ''' Enter rechecks the group and advances to weight. Leaving the box only rechecks.
    ''' </summary>
    Private Sub txtBIRTHNO_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBIRTHNO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtBWEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtBIRTHNO_Leave(sender As Object, e As EventArgs) Handles txtBIRTHNO.Leave
        checkNB()
    End Sub

    ''' <summary>
    ''' The code is written only when the button ends up checked. checkNB then re-selects the same
    ''' button from the text, and focus moves on to weight. The other birth-order buttons follow the
    ''' same pattern.
    ''' </summary>
    Private Sub optBIRTHNO1_Click(sender As Object, e As EventArgs) Handles optBIRTHNO1.Click
        If optBIRTHNO1.Checked = True Then
            txtBIRTHNO.Text = "1"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub

    Private Sub optBIRTHNO2_Click(sender As Object, e As EventArgs) Handles optBIRTHNO2.Click
        If optBIRTHNO2.Checked = True Then
            txtBIRTHNO.Text = "2"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub

    Private Sub optBIRTHNO3_Click(sender As Object, e As EventArgs) Handles optBIRTHNO3.Click
        If optBIRTHNO3.Checked = True Then
            txtBIRTHNO.Text = "3"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub

    Private Sub optBIRTHNO4_Click(sender As Object, e As EventArgs) Handles optBIRTHNO4.Click
        If optBIRTHNO4.Checked = True Then
            txtBIRTHNO.Text = "4"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub

    Private Sub optBIRTHNO5_Click(sender As Object, e As EventArgs) Handles optBIRTHNO5.Click
        If optBIRTHNO5.Checked = True Then
            txtBIRTHNO.Text = "5"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub

#End Region

#Region "txtBWEIGHT"

    ''' <summary>
    ''' On Enter, a non-empty weight is passed through CInt and formatted with "00", so "0499"
    ''' becomes "499". Text that cannot be converted shows an error and keeps focus. Weights under
    ''' 500 are rejected before checkNB runs, so the field keeps its previous colour and focus stays
    ''' in the box.
    ''' </summary>
    Private Sub txtBWEIGHT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtBWEIGHT.Text <> "" Then
                    Dim bw As Integer
                    Try
                        txtBWEIGHT.Text = CInt(txtBWEIGHT.Text).ToString("00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBWEIGHT.SelectAll()
                        Exit Sub
                    End Try

                    ' Runs after the reformat, so the comparison uses the cleaned text. Example:
                    ' 499 is refused and 500 is accepted.
                    If CInt(txtBWEIGHT.Text) < 500 Then
                        MessageBox.Show("น้ำหนักน้อยกว่า 500 กรัม ไม่สามารถบันทึกได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBWEIGHT.SelectAll()
                        Exit Sub
                    End If
                End If

                checkNB()
                txtASPHYXIA.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same checks as the Enter path, without moving focus. An empty weight skips straight to
    ''' checkNB, which marks it pink.
    ''' </summary>
    Private Sub txtBWEIGHT_Leave(sender As Object, e As EventArgs) Handles txtBWEIGHT.Leave

        If txtBWEIGHT.Text <> "" Then
            Dim bw As Integer
            Try
                txtBWEIGHT.Text = CInt(txtBWEIGHT.Text).ToString("00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBWEIGHT.SelectAll()
                Exit Sub
            End Try

            If CInt(txtBWEIGHT.Text) < 500 Then
                MessageBox.Show("น้ำหนักน้อยกว่า 500 กรัม ไม่สามารถบันทึกได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBWEIGHT.SelectAll()
                Exit Sub
            End If
        End If
        checkNB()
    End Sub

#End Region

#Region "txtASPHYXIA"

    ''' <summary>
    ''' Option buttons exist only for asphyxia codes 1, 2 and 9, even though checkNB accepts 1 to 10
    ''' and 99. Each button writes its code, rechecks and moves to vitamin K.
    ''' </summary>
    Private Sub optASPHYXIA1_Click(sender As Object, e As EventArgs) Handles optASPHYXIA1.Click
        If optASPHYXIA1.Checked = True Then
            txtASPHYXIA.Text = "1"
        End If
        checkNB()
        txtVITK.Select()
    End Sub

    Private Sub optASPHYXIA2_Click(sender As Object, e As EventArgs) Handles optASPHYXIA2.Click
        If optASPHYXIA2.Checked = True Then
            txtASPHYXIA.Text = "2"
        End If
        checkNB()
        txtVITK.Select()
    End Sub

    Private Sub optASPHYXIA9_Click(sender As Object, e As EventArgs) Handles optASPHYXIA9.Click
        If optASPHYXIA9.Checked = True Then
            txtASPHYXIA.Text = "9"
        End If
        checkNB()
        txtVITK.Select()
    End Sub

#End Region

#Region "txtVITK"

    ''' <summary>
    ''' Enter rechecks and advances to TSH. The vitamin K option buttons below write 1, 2 or 9 in
    ''' the same way before advancing.
    ''' </summary>
    Private Sub txtVITK_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVITK.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtTSH.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVITK_Leave(sender As Object, e As EventArgs) Handles txtVITK.Leave
        checkNB()
    End Sub

    ''' <summary>
    ''' The code is written only when the button is checked. checkNB then mirrors it back, and focus
    ''' moves to TSH.
    ''' </summary>
    Private Sub optVITK1_Click(sender As Object, e As EventArgs) Handles optVITK1.Click
        If optVITK1.Checked = True Then
            txtVITK.Text = "1"
        End If
        checkNB()
        txtTSH.Select()
    End Sub

    Private Sub optVITK2_Click(sender As Object, e As EventArgs) Handles optVITK2.Click
        If optVITK2.Checked = True Then
            txtVITK.Text = "2"
        End If
        checkNB()
        txtTSH.Select()
    End Sub

    Private Sub optVITK9_Click(sender As Object, e As EventArgs) Handles optVITK9.Click
        If optVITK9.Checked = True Then
            txtVITK.Text = "9"
        End If
        checkNB()
        txtTSH.Select()
    End Sub

#End Region

#Region "TSH"

    ''' <summary>
    ''' Enter always advances to the result box, whatever the TSH code. The option buttons choose
    ''' the next stop by code instead.
    ''' </summary>
    Private Sub txtTSH_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTSH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtTSHRESULT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtTSH_Leave(sender As Object, e As EventArgs) Handles txtTSH.Leave
        checkNB()
    End Sub

    ''' <summary>
    ''' TSH "1" makes a result mandatory, so focus goes to the result box.
    ''' </summary>
    Private Sub optTSH1_Click(sender As Object, e As EventArgs) Handles optTSH1.Click
        If optTSH1.Checked = True Then
            txtTSH.Text = "1"
        End If
        checkNB()
        txtTSHRESULT.Select()
    End Sub

    ''' <summary>
    ''' Codes 2 and 9 need no result, so focus skips straight to the save button.
    ''' </summary>
    Private Sub optTSH2_Click(sender As Object, e As EventArgs) Handles optTSH2.Click
        If optTSH2.Checked = True Then
            txtTSH.Text = "2"
        End If
        checkNB()
        cmdLABORSAVE.Focus()
    End Sub

    Private Sub optTSH9_Click(sender As Object, e As EventArgs) Handles optTSH9.Click
        If optTSH9.Checked = True Then
            txtTSH.Text = "9"
        End If
        checkNB()
        cmdLABORSAVE.Focus()
    End Sub

#End Region

#Region "TSHRESULT"

    ''' <summary>
    ''' On Enter, a non-empty result is converted with CDbl and shown to one decimal place. For
    ''' example, "12.34" becomes "12.3" and "5" becomes "5.0". Unparsable text shows an error and
    ''' keeps the selection so it can be retyped.
    ''' </summary>
    Private Sub txtTSHRESULT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTSHRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtTSHRESULT.Text <> "" Then
                    Try
                        txtTSHRESULT.Text = CDbl(txtTSHRESULT.Text).ToString("0.0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtTSHRESULT.SelectAll()
                        Exit Sub
                    End Try
                End If
                checkNB()
                cmdLABORSAVE.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same one-decimal normalisation as the Enter path. An empty result reaches checkNB, which
    ''' marks it pink only when TSH is "1".
    ''' </summary>
    Private Sub txtTSHRESULT_Leave(sender As Object, e As EventArgs) Handles txtTSHRESULT.Leave
        If txtTSHRESULT.Text <> "" Then
            Try
                txtTSHRESULT.Text = CDbl(txtTSHRESULT.Text).ToString("0.0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTSHRESULT.SelectAll()
                Exit Sub
            End Try
        End If
        checkNB()
    End Sub

#End Region

#Region "Button"

    ''' <summary>
    ''' Does nothing until a person ID is present, then opens frmPersonAdd modally.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click

        If txtPID.Text = "" Then
            Exit Sub
        End If

        Dim fPersonAdd As New frmPersonAdd

        fPersonAdd.ShowDialog()
    End Sub

    ''' <summary>
    ''' Looks for the newborn among the mother's children by birth date. If there is no single
    ''' match, it falls back to the birth search dialog.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The date in txtBIRTH is moved back 543 years to match the stored BIRTH format. For
        ' example, 1 May 2566 becomes "20230501".
        Dim bir As String = CDate(txtBIRTH.Text).AddYears(-543).ToString("yyyyMMdd")

        Dim bDs As DataSet
        ' Fetches the CID of the person in sPID. Children store that CID in encoded form in their
        ' MOTHER column, so it is encoded before the second query.
        bDs = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE PID = '" & EscapeSqlText(sPID) & "'")
        If bDs.Tables(0).Rows.Count > 0 Then
            Dim mother As String = Encode(bDs.Tables(0).Rows(0).Item("CID"))
            bDs = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE MOTHER = '" & EscapeSqlText(mother) & "' AND BIRTH = '" & EscapeSqlText(bir) & "'")
            ' Only an exact single match is loaded directly. Zero or several children born on that
            ' date fall through to the manual search.
            If bDs.Tables(0).Rows.Count = 1 Then
                tmpCID = bDs.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            Else
                ' frmSearchNBbirth reports its choice through the shared nbPID. An empty value
                ' after the dialog closes means nothing was chosen.
                Dim f As New frmSearchNBbirth
                f.ShowDialog()
                If nbPID <> "" Then
                    Dim sDs As DataSet
                    ' Rows with STATUS_AF '8' are excluded. One row loads the person, more than
                    ' one is reported, and none clears the form and leaves.
                    sDs = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(nbPID) & "' " & " AND STATUS_AF <> '8' ")
                    If sDs.Tables(0).Rows.Count = 1 Then
                        tmpCID = sDs.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf sDs.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Call ClearData()
                        Exit Sub
                    End If
                    Call CheckDATA()

                End If
                ' Resets the shared selection so the next dialog does not start with the old PID.
                nbPID = ""
            End If
        Else
            Dim f As New frmSearchNBbirth
            f.ShowDialog()
            If nbPID <> "" Then
                Dim sDs As DataSet
                sDs = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(nbPID) & "' " & " AND STATUS_AF <> '8' ")
                If sDs.Tables(0).Rows.Count = 1 Then
                    tmpCID = sDs.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf sDs.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Call ClearData()
                    Exit Sub
                End If
                Call CheckDATA()

            End If
            nbPID = ""
        End If
    End Sub

    ''' <summary>
    ''' Ticking writes the special code 99. Unticking empties the box, which checkNB then marks
    ''' invalid.
    ''' </summary>
    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            txtASPHYXIA.Text = "99"
        Else
            txtASPHYXIA.Text = ""
        End If
        checkNB()
    End Sub

    ''' <summary>
    ''' Enter rechecks and moves to vitamin K. Leaving the box rechecks without moving focus.
    ''' </summary>
    Private Sub txtASPHYXIA_KeyDown(sender As Object, e As KeyEventArgs) Handles txtASPHYXIA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtVITK.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtASPHYXIA_Leave(sender As Object, e As EventArgs) Handles txtASPHYXIA.Leave
        checkNB()
    End Sub

    ''' <summary>
    ''' Opens frmNewbornOther for the current person, then reloads the saved newborn record so the
    ''' form reflects changes made in the dialog.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        ' The underscores from the input mask are removed first, so a box holding only
        ' placeholders counts as empty.
        If txtCID.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดหมายเลขประชาชน 13 หลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCID.Select()
            Exit Sub
        End If

        If txtPID.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPID.Select()
            Exit Sub
        End If

        ' The dialog reads these shared values, with the CID in encoded form. They are cleared
        ' once the dialog closes so later forms do not pick them up.
        proCID = Encode(txtCID.Text)
        NewbornPID = txtPID.Text

        Dim fNewbornOther As New frmNewbornOther

        fNewbornOther.ShowDialog()

        proCID = ""
        NewbornPID = ""

        '=== Recheck DATA ===
        Dim ns As DataSet
        ' Reloading only happens when an m_newborn row exists for the PID. Otherwise the form is
        ' left as it was.
        ns = Lc_Business.SELECT_DATA("m_newborn", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'")
        If ns.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ns.Tables(0).Rows(0).Item("PID").ToString

            Dim ms As DataSet
            ms = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(txtPID.Text) & "'")
            If ms.Tables(0).Rows.Count = 1 Then
                tmpCID = ms.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf ms.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Call ClearData()
                Exit Sub
            End If

            ' Each column is copied only when it is not DBNull, so a null in the database leaves
            ' the current text box value in place.
            If Not IsDBNull(ns.Tables(0).Rows(0).Item("BTIME")) Then
                txtBTIME.Text = ns.Tables(0).Rows(0).Item("BTIME")
            End If
            If Not IsDBNull(ns.Tables(0).Rows(0).Item("BIRTHNO")) Then
                txtBIRTHNO.Text = ns.Tables(0).Rows(0).Item("BIRTHNO")
            End If
            If Not IsDBNull(ns.Tables(0).Rows(0).Item("BWEIGHT")) Then
                txtBWEIGHT.Text = ns.Tables(0).Rows(0).Item("BWEIGHT")
            End If
            If Not IsDBNull(ns.Tables(0).Rows(0).Item("ASPHYXIA")) Then
                txtASPHYXIA.Text = ns.Tables(0).Rows(0).Item("ASPHYXIA")
            End If

            If Not IsDBNull(ns.Tables(0).Rows(0).Item("VITK")) Then
                txtVITK.Text = ns.Tables(0).Rows(0).Item("VITK")
            End If

            If Not IsDBNull(ns.Tables(0).Rows(0).Item("TSH")) Then
                txtTSH.Text = ns.Tables(0).Rows(0).Item("TSH")
            End If

            If Not IsDBNull(ns.Tables(0).Rows(0).Item("TSHRESULT")) Then
                txtTSHRESULT.Text = ns.Tables(0).Rows(0).Item("TSHRESULT")
            End If

            ' Rechecking after the reload recolours the fields and selects the option buttons to
            ' match the loaded codes.
            Call checkNB()

            ' D_UPDATE is read as yyyyMMddHHmmss. Its first four characters get 543 added and the
            ' next ten are appended unchanged. For example, "20230501143005" becomes
            ' "25660501143005", which parses as 1 May 2566, 14:30:05.
            lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & Date.ParseExact(CStr(((CDbl(ns.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4)) + 543)) & ns.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

        End If
    End Sub

    ''' <summary>
    ''' frmSearchPerson returns its choice in the shared pROWID. An empty value means no person was
    ''' chosen and the father field is left unchanged.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        Dim f As New frmSearchPerson

        f.ShowDialog()

        If pROWID = "" Then
            Exit Sub
        End If

        txtFATHER.Text = pROWID
        lblFATHER.Text = Lc_Business.SELECT_NAME_CID(txtFATHER.Text)

        ' Clearing pROWID stops a later search from reusing this choice when its dialog is closed
        ' without a selection.
        pROWID = ""

    End Sub

#End Region

End Class
