' Validates and links this form's visit-entry boxes as the user presses Enter or leaves each one.
' Enter handlers check or reformat a value, then move focus along a fixed chain: gravida, LMP,
' EDC, the three result boxes, HCT date and value, thalassemia, ANC result, provider, and finally
' Save or Add. Leave handlers repeat the same checks without moving focus. LMP and EDC are derived
' from each other, and LMP together with the service date gives the gestational age in weeks. Most
' paths end by calling CheckLABOR, so it runs again after a field changes, including after a bad
' value has been cleared.
Partial Class frmAncService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter passes the text through CInt and "0" formatting, so "03" becomes "3". Non-numeric text
    ''' shows the error, selects the text for retyping and returns before CheckLABOR. Because
    ''' CheckLABOR sits outside the Enter test, every other key press also reaches it.
    ''' </summary>
    Private Sub txtGRAVIDA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGRAVIDA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtGRAVIDA.SelectAll()

                    Return
                End Try

                txtLMP.Select()
            End If
        Catch ex As Exception

        End Try

        'set labor
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Applies the same normalisation when focus leaves the box. An empty box also fails CInt, so
    ''' leaving it blank shows the number error and skips CheckLABOR.
    ''' </summary>
    Private Sub txtGRAVIDA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGRAVIDA.Leave
        Try
            txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return
        End Try

        'set labor
        CheckLABOR()
    End Sub

    Private Sub txtLMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim dLMP As DateTime

                ' Stripping "/" and "_" makes an unfilled date mask count as empty, so a blank box
                ' skips validation. The CDate call below then throws, and the outer Catch ends the
                ' handler without moving focus.
                If txtLMP.Text.Replace("/", "").Replace("_", "") <> "" Then

                    If CheckDate(txtLMP.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' On a bad date the box is cleared and focus still moves on to txtEDC, so
                        ' the user is not held in this field.
                        txtLMP.Clear()
                        txtEDC.Select()

                        'set labor
                        CheckLABOR()

                        Return
                    End If

                    dLMP = CDate(txtLMP.Text)
                    ' The entered year is treated as Buddhist Era. Subtracting 543 gives the
                    ' Gregorian date that CheckDateToday receives as yyyyMMdd, e.g. 15/03/2566
                    ' becomes "20230315".
                    dLMP = dLMP.AddYears(-543)
                    If CheckDateToday(dLMP.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLMP.Clear()
                        txtEDC.Select()

                        'set labor
                        CheckLABOR()

                        Return
                    End If


                End If

                ' EDC is LMP plus nine months plus seven days, computed in the text's own year,
                ' e.g. 01/01/2566 gives "08102566", written without separators. AddMonths clamps
                ' to the end of the month, so late-month dates may not round-trip exactly through
                ' the EDC handlers.
                txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(7.0F).ToString("ddMMyyyy")

                ' A valid LMP on Enter unlocks both HCT date boxes and their pickers. The Leave
                ' path enables them only when a service date is also present.
                txtDATE_HCT.Enabled = True
                Me.DateTimePicker3.Enabled = True

                txtDATE_HCT2.Enabled = True
                Me.DateTimePicker5.Enabled = True

                Dim dDateA As DateTime
                Dim dDateB As DateTime

                Dim result As TimeSpan

                ' Gestational age is computed only when both sDATE_SERV and the service date box
                ' are non-empty.
                If sDATE_SERV <> "" And txtDATE_SERV.Text <> "" Then
                    ' ParseExact needs the slashed dd/MM/yyyy form, so the box's text must include
                    ' its separators here.
                    dDateA = DateTime.ParseExact(Me.txtLMP.Text, "dd/MM/yyyy", _
                    System.Globalization.CultureInfo.CurrentCulture)

                    dDateB = DateTime.ParseExact(Me.txtDATE_SERV.Text, "dd/MM/yyyy", _
                                                 System.Globalization.CultureInfo.CurrentCulture)


                    result = dDateB - dDateA
                    ' The day span becomes a DateTime counted from 1 January of year 1. For spans
                    ' under 365 days, DayOfYear - 1 equals the day count, and integer division by
                    ' 7 gives completed weeks. For example, 70 days gives DayOfYear 71, and 70 \ 7
                    ' = 10.
                    Dim nGA As DateTime = New DateTime(result.Ticks)
                    txtGA.Text = ((nGA.DayOfYear - 1) \ 7).ToString("0")
                End If

                txtEDC.Select()

                'set labor
                CheckLABOR()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Repeats the Enter path's checks and derivations without changing focus. On a bad or rejected
    ''' date it only clears the box and reruns CheckLABOR.
    ''' </summary>
    Private Sub txtLMP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLMP.Leave
        If txtLMP.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtLMP.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLMP.Clear()

                'set labor
                CheckLABOR()
                Return
            End If

            Dim dLMP As DateTime = CDate(txtLMP.Text)
            dLMP = dLMP.AddYears(-543)
            If CheckDateToday(dLMP.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLMP.Clear()

                'set labor
                CheckLABOR()
                Return
            End If

            txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(7.0F).ToString("ddMMyyyy")

            Dim dDateA As DateTime
            Dim dDateB As DateTime

            Dim result As TimeSpan

            If sDATE_SERV <> "" And txtDATE_SERV.Text <> "" Then
                dDateA = DateTime.ParseExact(Me.txtLMP.Text, "dd/MM/yyyy", _
                System.Globalization.CultureInfo.CurrentCulture)

                dDateB = DateTime.ParseExact(Me.txtDATE_SERV.Text, "dd/MM/yyyy", _
                                             System.Globalization.CultureInfo.CurrentCulture)


                result = dDateB - dDateA
                Dim nGA As DateTime = New DateTime(result.Ticks)
                txtGA.Text = ((nGA.DayOfYear - 1) \ 7).ToString("0")

                txtDATE_HCT.Enabled = True
                Me.DateTimePicker3.Enabled = True
                txtDATE_HCT2.Enabled = True
                Me.DateTimePicker5.Enabled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter back-calculates LMP as EDC minus nine months minus seven days, e.g. 08/10/2566 gives
    ''' 01/01/2566, then moves focus to txtVDRL_RESULT. Unlike LMP, EDC gets no CheckDateToday test.
    ''' </summary>
    Private Sub txtEDC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEDC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtEDC.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtEDC.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtEDC.Clear()
                        txtEDC.Select()

                        'set labor
                        CheckLABOR()
                        Return
                    End If
                End If

                ' A blank EDC skips validation, but CDate then throws, so the outer Catch ends the
                ' handler without moving focus or running CheckLABOR. Setting txtLMP.Text here
                ' does not run the LMP handlers, so txtGA is not recomputed from the derived date.
                txtLMP.Text = CDate(txtEDC.Text).AddMonths(-9).AddDays(-7.0F).ToString("ddMMyyyy")

                txtVDRL_RESULT.Select()

                'set labor
                CheckLABOR()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Performs the same back-calculation on leaving. An empty mask leaves txtLMP untouched, and
    ''' this path does not call CheckLABOR after a valid date.
    ''' </summary>
    Private Sub txtEDC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEDC.Leave
        If txtEDC.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtEDC.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtEDC.Clear()

                'set labor
                CheckLABOR()
                Return
            End If

            txtLMP.Text = CDate(txtEDC.Text).AddMonths(-9).AddDays(-7.0F).ToString("ddMMyyyy")
        End If
    End Sub

    ''' <summary>
    ''' The result boxes have no validation of their own. Enter reruns CheckLABOR and advances to
    ''' the next box in the chain, and Leave reruns CheckLABOR too.
    ''' </summary>
    Private Sub txtVDRL_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVDRL_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                'set labor
                CheckLABOR()

                txtHB_RESULT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtVDRL_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVDRL_RESULT.Leave
        'set labor
        CheckLABOR()
    End Sub

    Private Sub txtHB_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHB_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                'set labor
                CheckLABOR()
                txtHIV_RESULT.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHB_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHB_RESULT.Leave
        'set labor
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' This is the last result box in the chain; Enter hands focus to the HCT date.
    ''' </summary>
    Private Sub txtHIV_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHIV_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                'set labor
                CheckLABOR()

                txtDATE_HCT.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHIV_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHIV_RESULT.Leave
        'set labor
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' The HCT date must pass CheckDate and CheckDateToday and must not fall before LMP. Each
    ''' failure shows its message, clears the box and points focus at txtHCT_RESULT.
    ''' </summary>
    Private Sub txtDATE_HCT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_HCT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtDATE_HCT.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_HCT.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()


                        'set labor
                        CheckLABOR()
                        Return
                    End If

                    Dim dDATE_HCT As DateTime = CDate(txtDATE_HCT.Text)
                    dDATE_HCT = dDATE_HCT.AddYears(-543)
                    If CheckDateToday(dDATE_HCT.ToString("yyyyMMdd")) = False Then

                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()

                        'set labor
                        CheckLABOR()
                        Return
                    End If

                    dDATE_HCT = CDate(txtDATE_HCT.Text)
                    dDATE_HCT = dDATE_HCT.AddYears(-543)

                    ' yyyyMMdd strings sort in date order because every part is fixed-width and
                    ' zero-padded, e.g. "20230101" < "20230315". Both sides drop 543 years. If
                    ' txtLMP is blank, CDate throws and the outer Catch ends the handler.
                    If dDATE_HCT.ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
                        MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()

                        'set labor
                        CheckLABOR()
                    End If

                End If

                txtHCT_RESULT.Select()
                'set labor
                CheckLABOR()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same three checks on leaving, but keeps the entered text and only shows the message
    ''' and reruns CheckLABOR.
    ''' </summary>
    Private Sub txtDATE_HCT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_HCT.Leave
        If txtDATE_HCT.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_HCT.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckLABOR()
                Return
            End If

            Dim dDATE_HCT As DateTime = CDate(txtDATE_HCT.Text)
            dDATE_HCT = dDATE_HCT.AddYears(-543)
            If CheckDateToday(dDATE_HCT.ToString("yyyyMMdd")) = False Then

                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckLABOR()

                Return
            End If

            dDATE_HCT = CDate(txtDATE_HCT.Text)
            dDATE_HCT = dDATE_HCT.AddYears(-543)

            If dDATE_HCT.ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
                MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckLABOR()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Numbers are stored as two digits, so 5 becomes "05", and CInt rounds fractions, so 36.7
    ''' becomes "37". An empty box is allowed and focus moves to txtTHALASSEMIA. CheckLABOR runs
    ''' after the Try on every key, except after a rejected number.
    ''' </summary>
    Private Sub txtHCT_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHCT_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtHCT_RESULT.Text <> "" Then

                    Try
                        txtHCT_RESULT.Text = CInt(txtHCT_RESULT.Text).ToString("00")

                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHCT_RESULT.SelectAll()

                        Return
                    End Try
                End If

                Me.txtTHALASSEMIA.Select()
            End If

        Catch ex As Exception

        End Try

        'set labor
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Formats the value the same way on leaving. Non-numeric text shows the error and returns
    ''' before CheckLABOR, leaving the text as typed.
    ''' </summary>
    Private Sub txtHCT_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHCT_RESULT.Leave
        If txtHCT_RESULT.Text <> "" Then

            Try
                txtHCT_RESULT.Text = CInt(txtHCT_RESULT.Text).ToString("00")

            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return
            End Try
        End If

        'set labor
        CheckLABOR()

    End Sub

    ''' <summary>
    ''' Enter reruns CheckLABOR and then moves focus to txtANCRESULT.
    ''' </summary>
    Private Sub txtTHALASSEMIA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTHALASSEMIA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                'set labor
                CheckLABOR()

                Me.txtANCRESULT.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtTHALASSEMIA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTHALASSEMIA.Leave
        'set labor
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Only the codes "1", "2" and "9" are accepted. Any other text turns the box pink and keeps
    ''' focus there. A valid code restores the light-yellow background, ticks the matching option
    ''' button and advances to txtPROVIDER.
    ''' </summary>
    Private Sub txtANCRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtANCRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtANCRESULT.Text <> "1" And txtANCRESULT.Text <> "2" And txtANCRESULT.Text <> "9" Then
                    txtANCRESULT.BackColor = Color.LightPink
                Else
                    txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)

                    Select Case txtANCRESULT.Text
                        Case "1"
                            optANCRESULT1.Checked = True
                        Case "2"
                            optANCRESULT2.Checked = True
                        Case "9"
                            optANCRESULT9.Checked = True
                    End Select

                    txtPROVIDER.Select()

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same rule on leaving, but skips a box that holds only mask underscores, so an
    ''' untouched field is not flagged.
    ''' </summary>
    Private Sub txtANCRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtANCRESULT.Leave
        If txtANCRESULT.Text.Replace("_", "") <> "" Then

            If txtANCRESULT.Text <> "1" And txtANCRESULT.Text <> "2" And txtANCRESULT.Text <> "9" Then
                txtANCRESULT.BackColor = Color.LightPink
            Else
                txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)

                Select Case txtANCRESULT.Text
                    Case "1"
                        optANCRESULT1.Checked = True
                    Case "2"
                        optANCRESULT2.Checked = True
                    Case "9"
                        optANCRESULT9.Checked = True
                End Select

            End If
        End If
    End Sub

    ''' <summary>
    ''' GA must be a whole number from 0 to 45 inclusive. "0" formatting first drops leading zeros.
    ''' An out-of-range or non-numeric value leaves the text selected, and a blank box passes
    ''' without checks.
    ''' </summary>
    Private Sub txtGA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim nGA As Integer
                If txtGA.Text <> "" Then
                    Try
                        nGA = CInt(txtGA.Text)
                        txtGA.Text = nGA.ToString("0")

                        If CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45 Then
                            MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtGA.SelectAll()

                            Return
                        End If

                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtGA.SelectAll()
                        Return
                    End Try

                End If

                If Me.cmdSave.Enabled = True Then
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving runs the same range test, but here a blank box also fails CInt and shows the number
    ''' error, unlike the Enter path.
    ''' </summary>
    Private Sub txtGA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGA.Leave

        Try

            Dim nGA As Integer = CInt(txtGA.Text)

            txtGA.Text = nGA.ToString("0")

            If CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45 Then
                MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtGA.SelectAll()

                Return
            End If

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.SelectAll()

            Return
        End Try

    End Sub

    ''' <summary>
    ''' CheckPROVIDER decides whether the typed code is accepted. On success the code becomes
    ''' cboPROVIDER.SelectedValue, so it must match the combo's values. Focus then goes to Save when
    ''' it is enabled, otherwise to Add.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(Me.txtPROVIDER.Text) = True Then
                        Me.cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        If Me.cmdSave.Enabled = True Then
                            Me.cmdSave.Focus()
                            Return
                        ElseIf Me.cmdAdd.Enabled = True Then
                            Me.cmdAdd.Focus()
                            Return
                        End If
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()

                        Return
                    End If
                Catch ex As Exception

                End Try


            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving syncs the combo the same way but moves no focus. A box holding only underscores is
    ''' skipped, and a rejected code stays selected for correction.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave

        If txtPROVIDER.Text.Replace("_", "") <> "" Then
            If CheckPROVIDER(Me.txtPROVIDER.Text) = True Then
                Me.cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
            End If
        End If

    End Sub
End Class
