' Handles keyboard shortcuts, tab switching, pending-error checks, autocomplete lists and patient
' lookup for the service entry form. Function keys and Ctrl combinations either move TabControl1
' to a tab, resetting its entry fields and keyboard layout, or open modal dialogs that read and
' write shared module-level values such as pPID, sREFERIN, sSERVPLACE and vPROVIDER_ID. Patient
' lookup by PID, HN or CID queries m_person, skipping rows whose STATUS_AF is '8'. A single match
' stores its CID in tmpCID and calls SearchData, no match calls ClearData, and several matches are
' reported without loading anything. tmpEnter is set by the CID Enter handler and read by the CID
' Leave handler, so a lookup already done on Enter is not repeated when focus leaves.
Imports DPUruNet
Imports DPUruNet.Constants
Imports System.Drawing.Color
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Function keys are dispatched through the Select Case, and Ctrl combinations are then tested
    ''' by separate If blocks after it. A key press therefore runs at most one Select branch, and
    ''' may also match any later Ctrl block.
    ''' </summary>
    Private Sub frmService_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ' F1 takes the same path as clicking cmdService, but only while that button is
                ' enabled, so the keyboard cannot start a service the button would refuse.
                If cmdService.Enabled Then cmdService_Click(cmdService, New System.EventArgs())
            Case Keys.F2
                ' F2 switches to the Thai keyboard layout before focusing the chief complaint box
                ' on the first tab. InputLanguage.FromCulture returns Nothing when no Thai layout
                ' is installed.
                Dim ctyp As New System.Globalization.CultureInfo("TH-TH")
                Dim langTH As InputLanguage = InputLanguage.FromCulture(ctyp)
                InputLanguage.CurrentInputLanguage = langTH

                TabControl1.SelectedIndex = 0
                txtCHIEFCOMP.Select()
            Case Keys.F3
                ' F3 opens the diagnosis tab and leaves the current keyboard layout unchanged.
                TabControl1.SelectedIndex = 1
                txtDx_Remark.Select()
            Case Keys.F4
                TabControl1.SelectedIndex = 2
                ' F4 switches to the English layout and opens the procedure tab. Price and payment
                ' are reset to 0.00, and the provider text box and combo are both set to
                ' vPROVIDER_ID, so each new procedure starts with the current provider.
                Dim ctyp As New System.Globalization.CultureInfo("EN-US")
                Dim langTH As InputLanguage = InputLanguage.FromCulture(ctyp)
                InputLanguage.CurrentInputLanguage = langTH

                txtPROCEDCODE.Select()
                txtSERVICEPRICE.Text = "0.00"
                txtProcedPAY.Text = "0.00"
                txtPROVIDER2.Text = vPROVIDER_ID
                cboPROVIDER2.SelectedValue = vPROVIDER_ID
            Case Keys.F5
                ' F5 opens the drug tab in the English layout. The quantity box is reset to "0",
                ' while price and payment are reset to "0.00".
                Dim ctyp As New System.Globalization.CultureInfo("EN-US")
                Dim langTH As InputLanguage = InputLanguage.FromCulture(ctyp)
                InputLanguage.CurrentInputLanguage = langTH

                TabControl1.SelectedIndex = 3
                txtDNAME.Select()
                txtPayAmount.Text = "0"
                lblDrugPrice.Text = "0.00"
                txtDrugPAY.Text = "0.00"
            Case Keys.F6
                ' F6 opens the lab tab and resets payment and result to 0.00.
                TabControl1.SelectedIndex = 4
                txtLABCODE.Select()
                txtLABPAY.Text = "0.00"
                txtLABRESULT.Text = "0.00"
            Case Keys.F7
                TabControl1.SelectedIndex = 5
                txtOtherPay.Text = "0.00"
                txtOther.Select()

            Case Keys.F8
                ' F8 opens the charge tab and clears the bill book and bill number held in
                ' sBILL_BOOK and sBILL_NO. ListView13 is always cleared before SumChargeItem
                ' rebuilds it, so rows are not added twice. The actual-pay box is reset only when
                ' no visit sequence (sSEQ) is loaded; otherwise its current amount is kept.
                TabControl1.SelectedIndex = 6
                sBILL_BOOK = ""
                sBILL_NO = ""
                txtACTUALPAY.Select()
                If sSEQ = "" Then
                    ListView13.Items.Clear()
                    txtACTUALPAY.Text = "0.00"
                    SumChargeItem()
                Else
                    ListView13.Items.Clear()
                    SumChargeItem()
                End If

            Case Keys.F9
                ' F9 opens the referral-in dialog modally, then reads sREFERIN, which that dialog
                ' is expected to set. True ticks chkREFERIN, sets type-in code "3" in both the
                ' text box and the combo, and shows editRefer. False unticks the box and hides
                ' editRefer.
                Dim dialog572 As New frmRerferIn()
                dialog572.ShowDialog()
                If sREFERIN = True Then
                    chkREFERIN.Checked = True
                    txtTYPEIN.Text = "3"
                    cboTYPEIN.SelectedValue = "3"
                    editRefer.Visible = True

                ElseIf sREFERIN = False Then
                    chkREFERIN.Checked = False
                    editRefer.Visible = False
                End If

            Case Keys.F10
                ' F10 opens frmSSSerror. If pPID is non-empty afterwards, that PID is copied into
                ' txtPID and looked up the same way as pressing Enter in txtPID. Otherwise focus
                ' goes to the search box chosen by vPSEARCH: "1" PID, "2" HN, "3" CID, "4" name.
                Dim dialog7 As New frmSSSerror()
                dialog7.ShowDialog()
                If pPID <> "" Then

                    txtPID.Text = pPID
                    Try
                        ' Backslashes and single quotes are doubled before the PID is placed
                        ' inside the quoted WHERE literal, and rows with STATUS_AF '8' are
                        ' excluded from the match count.
                        Dim dsPerson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                        If dsPerson.Tables(0).Rows.Count = 1 Then
                            tmpCID = dsPerson.Tables(0).Rows(0).Item("CID").ToString
                            SearchData()
                        ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' On no match the form is cleared and the handler returns at once,
                            ' which also skips the ShowData call below.
                            ClearData()
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf vPSEARCH = "1" Then
                    txtPID.Select()
                ElseIf vPSEARCH = "2" Then
                    txtHN.Select()
                ElseIf vPSEARCH = "3" Then
                    txtCID.Select()
                ElseIf vPSEARCH = "4" Then
                    txtName.Select()
                End If

                ' The visit details are refreshed only when a visit sequence is set. For example,
                ' a single PID match whose SearchData leaves sSEQ empty shows nothing further.
                If sSEQ <> "" Then
                    ShowData()
                End If

            Case Keys.F11
                ' F11 and F12 reuse the click handlers of cmdRight and cmdNewService, passing the
                ' button as sender.
                Me.cmdRight_Click(cmdRight, New System.EventArgs())

            Case Keys.F12
                Me.cmdNewService_Click(cmdNewService, New System.EventArgs())

            Case Keys.Escape
                ' Escape hides each of the nine listed popup lists that is visible. Several can be
                ' closed by one press, and lists not named here are left as they are.
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If
                If ListView6.Visible = True Then
                    ListView6.Visible = False
                End If
                If ListView7.Visible = True Then
                    ListView7.Visible = False
                End If
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
                If ListView11.Visible = True Then
                    ListView11.Visible = False
                End If
                If ListView12.Visible = True Then
                    ListView12.Visible = False
                End If
                If ListView14.Visible = True Then
                    ListView14.Visible = False
                End If
                If ListView15.Visible = True Then
                    ListView15.Visible = False
                End If
                If ListView99.Visible = True Then
                    ListView99.Visible = False
                End If

        End Select


        ' Ctrl+D opens the drug allergy dialog only while lblDrugAllergy is shown.
        If e.KeyCode = Keys.D AndAlso e.Control Then
            If lblDrugAllergy.Visible = True Then
                Dim dialog74 As New frmDrugAllergyService()
                dialog74.ShowDialog()
            End If

        End If

        If e.KeyCode = Keys.S AndAlso e.Control Then
            ' Ctrl+S saves only when cmdSave is enabled, so keyboard saving follows the same gate
            ' as the button.
            If (cmdSave.Enabled) Then

                If cmdSave.Enabled Then SaveData()

            End If
        End If

        ' Ctrl+Z calls AddNewService directly, not the cmdNewService click handler that F12 uses,
        ' but it is gated on that button's Enabled state.
        If e.KeyCode = Keys.Z AndAlso e.Control Then
            If (cmdNewService.Enabled) Then


                AddNewService()
            End If
        End If

        If e.KeyCode = Keys.A AndAlso e.Control Then

            ' Ctrl+A, E, F, Q and N each open their modal dialog only when the matching toolbar
            ' button is enabled.
            If cmdAppoint.Enabled Then
                Dim dialog73 As New frmAppointment()
                dialog73.ShowDialog()
            End If

        End If
        If e.KeyCode = Keys.E AndAlso e.Control Then

            If cmdEPI.Enabled Then
                Dim dialog8 As New frmEPI()
                dialog8.ShowDialog()
            End If

        End If

        If e.KeyCode = Keys.F AndAlso e.Control Then

            If cmdFP.Enabled Then
                Dim dialog9 As New frmFpService()
                dialog9.ShowDialog()
            End If

        End If

        If e.KeyCode = Keys.Q AndAlso e.Control Then

            If cmdAnc.Enabled Then
                Dim dialog10 As New frmAncService()
                dialog10.ShowDialog()
            End If
        End If

        If e.KeyCode = Keys.N AndAlso e.Control Then
            If cmdNutrition.Enabled Then
                Dim dialog11 As New frmNutritionService()
                dialog11.ShowDialog()
            End If
        End If

        If e.KeyCode = Keys.R AndAlso e.Control Then
            If cmdSurveillance.Enabled Then
                Dim dialog12 As New frmSurveilance()
                dialog12.ShowDialog()
            End If
        End If

        If e.KeyCode = Keys.G AndAlso e.Control Then
            ' Ctrl+G sets the shared sSERVPLACE before opening the NCD screening dialog: "2" when
            ' optServPlace2 is checked and "1" otherwise.
            If cmdNCDSCREEN.Enabled Then
                If optServPlace2.Checked = True Then
                    sSERVPLACE = "2"
                Else
                    sSERVPLACE = "1"
                End If
                Dim dialog12 As New frmNCDScreenService()
                dialog12.ShowDialog()
            End If

        End If


        If e.KeyCode = Keys.H AndAlso e.Control Then
            ' Ctrl+H sets sSERVPLACE by the same rule before opening the chronic follow-up dialog.
            If cmdChronicFU.Enabled Then
                If optServPlace2.Checked = True Then
                    sSERVPLACE = "2"
                Else
                    sSERVPLACE = "1"
                End If
                Dim dialog13 As New frmChronicFU()
                dialog13.ShowDialog()
            End If

        End If

        If e.KeyCode = Keys.D AndAlso e.Control Then
            If cmdDental.Enabled Then

                Dim dialog14 As New frmDental()
                dialog14.ShowDialog()

            End If

        End If

        If e.KeyCode = Keys.R AndAlso e.Control Then
            If cmdSpecialPP.Enabled Then

                Dim dialog15 As New frmComService()
                dialog15.ShowDialog()

            End If

        End If
        If e.KeyCode = Keys.W AndAlso e.Control Then
            ' Ctrl+W chooses a dialog by tmpAge. Under 2 it needs an m_newborn row for pPID and
            ' opens newborn care. Otherwise it needs an m_labor row and opens postnatal care. For
            ' example, tmpAge 1 with no m_newborn row shows the information message instead of a
            ' dialog.
            If cmdPostnatal.Enabled Then
                If tmpAge < 2 Then

                    ' Only the existence of a row is tested, so ROWID is the only column fetched.
                    Dim dsNewborn As DataSet = Lc_Business.SELECT_TABLE("ROWID", "m_newborn", " WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "'")
                    If dsNewborn.Tables(0).Rows.Count > 0 Then
                        Dim dialog16 As New frmNewbornCare()
                        dialog16.ShowDialog()
                    Else
                        MessageBox.Show("ยังไม่มีการบันทึกข้อมูลเด็กหลังคลอด กรุณาไปบันทึกข้อมูลแม่และเด็กหลังคลอดก่อน", vPrename, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    Dim dsLabor As DataSet = Lc_Business.SELECT_TABLE("ROWID", "m_labor", " WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "'")
                    If dsLabor.Tables(0).Rows.Count > 0 Then
                        Dim dialog16 As New frmPostNatal()
                        dialog16.ShowDialog()
                    Else
                        MessageBox.Show("ยังไม่มีการบันทึกข้อมูลเด็กหลังคลอด กรุณาไปบันทึกข้อมูลแม่และเด็กหลังคลอดก่อน", vPrename, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clicking a tab header applies resets like the F2 to F8 keys, with some differences. Tab 1
    ''' switches to English here, while F3 keeps the layout. Tab 3 does not change the layout here,
    ''' while F5 does. Tab 6 does not clear sBILL_BOOK or sBILL_NO, which F8 does.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedIndex = 0 Then
            Dim ctyp As New System.Globalization.CultureInfo("TH-TH")
            Dim langTH As InputLanguage = InputLanguage.FromCulture(ctyp)
            InputLanguage.CurrentInputLanguage = langTH

            txtCHIEFCOMP.Select()
        End If
        If TabControl1.SelectedIndex = 1 Then
            Dim ctyp As New System.Globalization.CultureInfo("EN-US")
            Dim langTH As InputLanguage = InputLanguage.FromCulture(ctyp)
            InputLanguage.CurrentInputLanguage = langTH

            txtDx_Remark.Select()
        End If
        If TabControl1.SelectedIndex = 2 Then
            Dim ctyp As New System.Globalization.CultureInfo("EN-US")
            Dim langTH As InputLanguage = InputLanguage.FromCulture(ctyp)
            InputLanguage.CurrentInputLanguage = langTH

            txtPROCEDCODE.Select()
            txtSERVICEPRICE.Text = "0.00"
            txtProcedPAY.Text = "0.00"
            txtPROVIDER2.Text = vPROVIDER_ID
            cboPROVIDER2.SelectedValue = vPROVIDER_ID
        End If
        If TabControl1.SelectedIndex = 3 Then
            txtDNAME.Select()
            txtPayAmount.Text = "0"
            lblDrugPrice.Text = "0.00"
            txtDrugPAY.Text = "0.00"
        End If
        If TabControl1.SelectedIndex = 4 Then
            txtLABCODE.Select()
            txtLABPAY.Text = "0.00"
            txtLABRESULT.Text = "0.00"
        End If
        If TabControl1.SelectedIndex = 5 Then
            txtOtherPay.Text = "0.00"
            txtOther.Select()
        End If
        ' The charge list is always cleared and rebuilt. The actual-pay amount is zeroed only when
        ' no visit sequence is loaded.
        If TabControl1.SelectedIndex = 6 Then
            txtACTUALPAY.Select()
            If sSEQ = "" Then
                ListView13.Items.Clear()
                txtACTUALPAY.Text = "0.00"
                SumChargeItem()
            Else
                ListView13.Items.Clear()
                SumChargeItem()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Makes cmdDataError visible when any of six tables holds a row with STATUS_AF '0'. The checks
    ''' run in a fixed order and stop at the first table that has such a row. This method only ever
    ''' shows the button and never hides it.
    ''' </summary>
    Private Sub CheckError()
        Dim dsError As DataSet = Lc_Business.SELECT_TABLE("ROWID", " m_service  ", "WHERE  STATUS_AF = '0' ")
        If dsError.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
            Exit Sub
        End If

        ' Each later table is queried only when every earlier table returned no rows.
        dsError = Lc_Business.SELECT_TABLE("ROWID", " m_diagnosis_opd  ", "WHERE  STATUS_AF = '0' ")
        If dsError.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
            Exit Sub
        End If

        dsError = Lc_Business.SELECT_TABLE("ROWID", " m_drug_opd  ", "WHERE  STATUS_AF = '0' ")
        If dsError.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
            Exit Sub
        End If

        dsError = Lc_Business.SELECT_TABLE("ROWID", " m_charge_opd  ", "WHERE  STATUS_AF = '0' ")
        If dsError.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
            Exit Sub
        End If

        dsError = Lc_Business.SELECT_TABLE("ROWID", " m_procedure_opd  ", "WHERE  STATUS_AF = '0' ")
        If dsError.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
            Exit Sub
        End If

        dsError = Lc_Business.SELECT_TABLE("ROWID", " m_accident  ", "WHERE  STATUS_AF = '0' ")
        If dsError.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Builds the table name from "at_" plus the lowercased argument, so "CHIEFCOMP" reads
    ''' at_chiefcomp. That table's DATA_TEXT values are loaded into the text box's custom
    ''' autocomplete source.
    ''' </summary>
    Private Sub AutoComplete(strTable As String, strTextBox As TextBox)
        Dim i As Integer
        strTable = "at_" & strTable.ToLower
        Dim dsData As DataSet = Lc_Business.SELECT_DATA(strTable, "")
        ' The existing list is cleared only when rows come back, so an empty table leaves the
        ' previous suggestions in place.
        If dsData.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For i = 0 To dsData.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(dsData.Tables(0).Rows(i).Item("DATA_TEXT").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The strTable argument is overwritten with a join of l_procedprice to l_icd9 on procedure
    ''' code. The suggestions therefore always come from procedure prices, whatever name the caller
    ''' passes.
    ''' </summary>
    Private Sub AutoCompleteProc(strTable As String, strTextBox As TextBox)
        Dim i As Integer
        strTable = "l_procedprice JOIN l_icd9 ON(PROCEDCODE = CODE)"
        Dim dsData As DataSet = Lc_Business.SELECT_DATA(strTable, "")
        If dsData.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For i = 0 To dsData.Tables(0).Rows.Count - 1
                ' vICD9 "1" fills the list with Thai descriptions, and any other value uses the
                ' English ones.
                If vICD9 = "1" Then
                    strTextBox.AutoCompleteCustomSource.Add(dsData.Tables(0).Rows(i).Item("DESC_THA").ToString)
                Else
                    strTextBox.AutoCompleteCustomSource.Add(dsData.Tables(0).Rows(i).Item("DESC_ENG").ToString)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enter with an empty PID moves on to the HN box. Exactly one match loads the person and moves
    ''' focus to cmdService. Exceptions are shown in a message box.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtPID.Text = "" Then
                    Dim dsPerson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                    If dsPerson.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsPerson.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                        cmdService.Focus()
                    ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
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

    ''' <summary>
    ''' Works like the PID handler but matches on HN, and an empty box moves on to the CID box.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtHN.Text = "" Then

                    Dim dsPerson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                    If dsPerson.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsPerson.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                        cmdService.Focus()
                    ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The masked CID box is stripped of underscores and spaces before any test. For example,
    ''' "12345____ " becomes "12345", and a result of "" moves focus to the name box instead of
    ''' querying.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Marks that Enter handled the CID, so txtCID_Leave does not run the lookup again
                ' when focus moves.
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The stripped CID is passed through Encode before quoting, so it is compared
                    ' in the same encoded form as the stored CID column.
                    Dim dsPerson As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")).Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                    If dsPerson.Tables(0).Rows.Count = 1 Then

                        tmpCID = dsPerson.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no person matches, the user can add one. Yes opens frmPersonAdd,
                        ' and No returns without moving focus.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            ' The typed CID is saved before ClearData wipes the box. vCID passes
                            ' it to frmPersonAdd and vAddPerson is "1" while the dialog is open.
                            ' After the dialog both are reset, the CID is restored, and the
                            ' encoded value drives SearchData so the new person is loaded.
                            Dim strCID As String = ""
                            strCID = txtCID.Text
                            vCID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            vAddPerson = "1"
                            ' pPID is blanked so the add dialog does not start from a previously
                            ' selected person.
                            pPID = ""
                            Dim dialog5 As New frmPersonAdd()
                            dialog5.ShowDialog()
                            vCID = ""
                            txtCID.Text = strCID
                            vAddPerson = ""
                            tmpCID = Encode(txtCID.Text)
                            SearchData()
                        Else
                            Exit Sub
                        End If

                    End If
                    ' Focus moves to cmdService after a single match, a multiple-match message or
                    ' an add.
                    cmdService.Focus()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        ' The lookup runs only for a non-blank CID that was not already handled by Enter in
        ' txtCID_KeyDown.
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If Not tmpEnter Then
                ' Uses the same stripped, encoded and escaped CID match as the Enter handler.
                Dim dsPerson As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")).Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                If dsPerson.Tables(0).Rows.Count = 1 Then

                    tmpCID = dsPerson.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf dsPerson.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else

                    ' When no match is found, the user is asked whether to add the person. Yes
                    ' clears the form and opens frmPersonAdd, and No returns without moving focus.
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim strCID As String = ""
                        strCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim dialog5 As New frmPersonAdd()
                        dialog5.ShowDialog()


                    Else
                        Exit Sub
                    End If


                End If
                ' Focus moves to cmdService after this lookup.
                cmdService.Focus()
            End If


        End If
    End Sub

End Class
