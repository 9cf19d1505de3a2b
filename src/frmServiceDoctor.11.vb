' Runs the patient lookup and first vital-sign steps of the service screen. Enter in the PID, HN,
' CID or name boxes queries m_person, skipping rows whose STATUS_AF is '8'. On exactly one match
' it copies the row's CID into tmpCID, calls SearchData and usually moves focus to cmdService;
' zero or several matches only show a message. The chief complaint box suggests matching texts
' from at_chiefcomp in ListView14 as the user types. The temperature, blood pressure and pulse
' boxes are reformatted and checked on Enter and on Leave, and Enter moves focus along the chain
' BTEMP, SBP, DBP, PR, RR.
Imports DGVPrinterHelper
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing
Imports System.Globalization
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter with a PID loads that person; Enter on an empty box passes focus to txtHN, which
    ''' passes to txtCID, which passes to txtName. Any exception is shown in a plain message box.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' Backslashes are doubled and single quotes are doubled, so a value such as
                    ' O'Neil becomes O''Neil and stays inside the quoted literal of the WHERE
                    ' text.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                    ' Only a single row counts as a match, and tmpCID is set from that row before
                    ' SearchData is called.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                        cmdService.Focus()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' With no match the form is cleared and the handler ends without moving
                        ' focus, so the user can retype.
                        ClearData()
                        Exit Sub

                    End If

                Else
                    txtHN.Select()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try

    End Sub

    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    ' Same escaping and STATUS_AF filter as the PID lookup, but matched on the HN
                    ' column.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                        cmdService.Focus()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub

                    End If

                Else
                    ' An empty HN passes Enter on to the CID box.
                    txtCID.Select()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Enter looks the typed CID up and, when nothing is found, offers to add a new person.
    ''' Exceptions here are swallowed without a message.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' tmpEnter tells txtCID_Leave that this lookup has already run, so leaving the box
                ' afterwards does not query again.
                tmpEnter = True
                ' The CID box shows underscores and spaces as placeholders, so both are stripped
                ' first; a value such as "_ ____ _____ __ _" counts as empty and focus moves to
                ' txtName.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else

                    ' The stripped digits go through Encode instead of quote escaping, and only
                    ' the CID column is fetched.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then

                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        Dim AnsWer As DialogResult
                        ' Yes opens the add-person dialog for this CID; No exits at once, leaving
                        ' focus where it is.
                        AnsWer = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & _
                                                 "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        If AnsWer = DialogResult.Yes Then
                            Dim tmpnewCID As String = ""
                            ' The typed CID is kept in tmpnewCID and written back to txtCID after
                            ' the dialog closes, so the reload below uses it whatever ClearData or
                            ' the dialog did to the box.
                            tmpnewCID = txtCID.Text

                            ' vCID, vAddPerson and pPID are set before the modal frmPersonAdd
                            ' opens, and vCID and vAddPerson are reset once it closes.
                            vCID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            vAddPerson = "1"
                            pPID = ""
                            Dim frm As New frmPersonAdd
                            frm.ShowDialog()
                            vCID = ""
                            txtCID.Text = tmpnewCID
                            vAddPerson = ""
                            ' Here tmpCID comes from the restored box text passed through Encode,
                            ' and SearchData reloads the newly added person.
                            tmpCID = Encode(txtCID.Text)
                            SearchData()

                        Else
                            Exit Sub

                        End If

                    End If
                    ' Reached after a single match, several matches, or a completed add; the No
                    ' answer has already exited.
                    cmdService.Focus()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Leave runs the same CID lookup only while tmpEnter is False, meaning the user left the box
    ''' without pressing Enter.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
        Else
            If tmpEnter = False Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then

                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim AnsWer As DialogResult
                    AnsWer = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ " & _
                                             "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    ' This branch opens frmPersonAdd without setting vCID or vAddPerson and does
                    ' not call SearchData once the dialog closes.
                    If AnsWer = DialogResult.Yes Then
                        Dim tmpnewCID As String = ""
                        tmpnewCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim frm As New frmPersonAdd
                        frm.ShowDialog()
                    Else
                        Exit Sub

                    End If

                End If
                cmdService.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter first clears the form, then searches by first name only when the PID and CID boxes are
    ''' empty and SearchForm is empty.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ClearData()
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName hands the typed name to frmNameSearch; a non-empty pPID after the
                        ' dialog closes is read as the chosen person's PID.
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""
                        If pPID <> "" Then
                            ' The chosen PID is looked up again with the same escaping and
                            ' STATUS_AF filter as a typed PID.
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                                cmdService.Focus()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub

                            End If
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the first-name search, but both the last name and the first name are passed to
    ''' frmNameSearch.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ClearData()
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                                cmdService.Focus()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub

                            End If
                        End If
                        ' pPID is emptied after a load or an empty pick; the error branches above
                        ' exit before this line.
                        pPID = ""
                    End If
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After the reset, the chief complaint box is enabled so a new visit can be typed.
    ''' </summary>
    Private Sub cmdNewService_Click(sender As System.Object, e As System.EventArgs) Handles cmdNewService.Click
        AddNewService()
        txtCHIEFCOMP.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets the screen for a new visit. It clears the patient boxes, the visit keys sPID through
    ''' sD_UPDATE, the accident and refer flags, the remarks and panels, and disables cmdService,
    ''' cmdNewService and the print and appointment buttons.
    ''' </summary>
    Private Sub AddNewService()
        ClearData()

        Me.BackColor = SystemColors.Control

        ListView1.Items.Clear()
        cmdService.Enabled = False
        cmdNewService.Enabled = False
        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdAppoint.Enabled = False
        Label99.Text = ""
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtTIME_SERV.Text = ""
        tmpSex = ""
        hHID = ""
        lblDrugAllergy.Visible = False
        lblINTYPE_NEW.Text = ""
        lblMAIN.Text = ""
        lblINSID.Text = ""

        chkACCIDENT.Checked = False
        chkREFERIN.Checked = False
        editAccident.Visible = False
        editRefer.Visible = False
        chkACCIDENT.BackColor = SystemColors.Control
        chkREFERIN.BackColor = SystemColors.Control

        sPID = ""
        sSEQ = ""
        sDATE_SERV = ""
        sCLINIC = ""
        sPROVIDER = ""
        sD_UPDATE = ""

        ' Returns to the first tab, so the next patient's screen starts from the same page.
        TabControl1.SelectedIndex = 0

        ' vPSEARCH "1" to "4" picks the PID, HN, CID or name box for focus; any other value leaves
        ' focus unchanged.
        If vPSEARCH = "1" Then
            txtPID.Select()

        ElseIf vPSEARCH = "2" Then
            txtHN.Select()

        ElseIf vPSEARCH = "3" Then
            txtCID.Select()

        ElseIf vPSEARCH = "4" Then
            txtName.Select()

        End If

        PictureBox1.Image = Nothing

        ' tmpHEIGHT is reset to the text "0", not to an empty string.
        tmpHEIGHT = "0"

        txtDx_Remark.Text = ""
        txtDrug_Remark.Text = ""
        Panel2.Visible = False
        Label94.Text = ""
        PanelPingpong.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' Enter either closes the suggestion list or moves on to the temperature box; the Down arrow
    ''' moves into the list.
    ''' </summary>
    Private Sub txtCHIEFCOMP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCHIEFCOMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If ListView14.Visible = True Then
                    ListView14.Visible = False
                    ' Putting the caret at the end lets the user keep typing after a suggestion
                    ' has been copied in.
                    txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
                Else
                    Dim cultureEn As CultureInfo = New CultureInfo("EN-US")
                    ' Input switches to the EN-US layout before the vital-sign boxes, which take
                    ' numbers and decimal points.
                    InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(cultureEn)

                    txtBTEMP.Select()
                End If

            End If
            If e.KeyCode = Keys.Down Then
                ' Focus moves to the list and selects the first item; with an empty list, Items(0)
                ' throws and the empty Catch ignores it.
                ListView14.Focus()
                ListView14.Items(0).Selected = True

            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Escape hides the suggestions. Any other key except Enter, with text present, runs a prefix
    ''' search, so "fev" matches texts that start with "fev" through LIKE 'fev%'.
    ''' </summary>
    Private Sub txtCHIEFCOMP_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCHIEFCOMP.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView14.Visible = False
        ElseIf e.KeyCode <> Keys.Enter Then
            If txtCHIEFCOMP.Text.Length > 0 Then
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_TEXT", "at_chiefcomp ", " WHERE DATA_TEXT LIKE '" & txtCHIEFCOMP.Text.Replace("\", "\\").Replace("'", "''") & "%'")
                If ds.Tables(0).Rows.Count > 0 Then
                    ListView14.Visible = True
                    DisplayDataChief(ds)
                Else
                    ' With no match the old suggestions are removed and the list is hidden;
                    ' emptying the box leaves the list as it was.
                    ListView14.Items.Clear()
                    ListView14.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView14 with one item per returned row, using "-" for a null DATA_TEXT. BeginUpdate
    ''' and EndUpdate keep the list from redrawing once per row.
    ''' </summary>
    Private Sub DisplayDataChief(ds As DataSet)
        Dim ListItemChief() As String = Nothing
        Dim objItemChief As ListViewItem
        Dim dr As DataRow
        Dim i As Integer
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            ListView14.Items.Clear()
            ListView14.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If IsDBNull(dr("DATA_TEXT")) = False Then
                    objItemChief = ListView14.Items.Add(dr("DATA_TEXT"))
                Else
                    objItemChief = ListView14.Items.Add("-")
                End If
                ' Rows 0, 2, 4 and so on get an Ivory background, so even-indexed rows are shaded.
                If objItemChief.Index Mod 2 = 0 Then
                    objItemChief.BackColor = Color.Ivory
                End If

            Next

            ListView14.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On an error the handler exits before the cursor reset at the end of the method.
            Exit Sub
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the text of the selected item into txtCHIEFCOMP; if several are selected the last one
    ''' wins, and with none the text is unchanged.
    ''' </summary>
    Private Sub ListView14Action()
        Dim i As Integer
        For i = 0 To ListView14.SelectedItems.Count - 1
            With ListView14.SelectedItems.Item(i)
                txtCHIEFCOMP.Text = .SubItems(0).Text
            End With
        Next
    End Sub

    ''' <summary>
    ''' A click commits the suggestion: the list hides and focus returns to the box with the caret
    ''' at the end.
    ''' </summary>
    Private Sub ListView14_Click(sender As System.Object, e As System.EventArgs) Handles ListView14.Click
        ListView14Action()
        ListView14.Visible = False
        txtCHIEFCOMP.Select()
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
    End Sub

    ''' <summary>
    ''' Copies on every selection change, so moving through the list with the arrow keys previews
    ''' each text in the box.
    ''' </summary>
    Private Sub ListView14_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView14.ItemSelectionChanged
        ListView14Action()
    End Sub

    Private Sub ListView14_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView14.KeyDown
        Try
            ' Enter commits the highlighted suggestion the same way a click does.
            If e.KeyCode = Keys.Enter Then
                ListView14Action()
                ListView14.Visible = False
                txtCHIEFCOMP.Select()
                txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter accepts the temperature only when it parses and is 50 or less, and then moves focus to
    ''' txtSBP. Otherwise the text is selected and focus stays.
    ''' </summary>
    Private Sub txtBTEMP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBTEMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CDbl parses with the current culture and "#0.0" keeps one decimal, so "37"
                    ' becomes "37.0"; an empty box throws and shows the invalid-number message.
                    txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")

                    If CDbl(txtBTEMP.Text) > 50 Then
                        MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBTEMP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTEMP.SelectAll()
                    Exit Sub
                End Try
                txtSBP.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leave repeats the temperature check but only shows messages and cannot keep focus. After
    ''' Enter it runs again on the already formatted value, which parses the same way.
    ''' </summary>
    Private Sub txtBTEMP_Leave(sender As Object, e As System.EventArgs) Handles txtBTEMP.Leave
        Try
            txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")

            If CDbl(txtBTEMP.Text) > 50 Then
                MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBTEMP.SelectAll()
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTEMP.SelectAll()
            Exit Sub
        End Try

    End Sub

    Private Sub txtSBP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt rounds to the nearest whole number, with halves going to the even
                    ' number, so "120.6" becomes "121" and "120.5" becomes "120". "##0" writes the
                    ' number without grouping.
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtSBP_Leave(sender As Object, e As System.EventArgs) Handles txtSBP.Leave
        Try
            ' Leave reformats the systolic value the same way; an empty or non-numeric box shows
            ' the number error.
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Diastolic is normalized like systolic and must not exceed it, so 130 over 120 is rejected
    ''' with the text selected.
    ''' </summary>
    Private Sub txtDBP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then


                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
                    ' If txtSBP is empty or not numeric, CInt on it throws and the generic
                    ' invalid-number message is shown instead.
                    If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try
                txtPR.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leave repeats the diastolic checks and calls CheckPingPong only when both pass. Because
    ''' Enter moves focus to txtPR, this Leave is also what runs CheckPingPong after an Enter.
    ''' </summary>
    Private Sub txtDBP_Leave(sender As Object, e As System.EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
            If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP.SelectAll()
                Exit Sub
            End If
            CheckPingPong()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The pulse rate is normalized to a whole number like the blood pressures, and focus then
    ''' moves to txtRR.
    ''' </summary>
    Private Sub txtPR_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPR.Text = CInt(txtPR.Text).ToString("##0")

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPR.SelectAll()
                    Exit Sub
                End Try
                txtRR.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub


End Class
