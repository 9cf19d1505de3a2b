' Handles keyboard shortcuts for the service form. F2 to F8 jump to the tabs of TabControl1 in
' order and focus each tab's first entry field, some also switching the input language or
' presetting defaults. F1 and F12 reuse the existing button click handlers. F9 and F10 open modal
' dialogs, then read the shared flags sREFERIN and acACCIDENT to set check boxes and edit buttons.
' Escape hides visible lookup lists, and Ctrl+D or Ctrl+A open the drug allergy or appointment
' dialogs when allowed.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Globalization
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    Private Sub frmServiceDoctor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ' Runs the same handler as a click, but only while the button is enabled, so the
                ' shortcut cannot get past a disabled state.
                If cmdService.Enabled Then cmdService_Click(cmdService, New System.EventArgs())
            Case Keys.F2
                Dim newCulture As New CultureInfo("TH-TH")
                ' Tab 0 takes free-text complaints, so input switches to Thai, while tabs 1 and 2
                ' switch back to US English for codes.
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(newCulture)
                TabControl1.SelectedIndex = 0
                Me.txtCHIEFCOMP.Select()
            Case Keys.F3
                TabControl1.SelectedIndex = 1
                Dim newCulture As New CultureInfo("EN-US")
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(newCulture)
                Me.txtPDx.Select()
            Case Keys.F4
                TabControl1.SelectedIndex = 2
                Dim newCulture As New CultureInfo("EN-US")
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(newCulture)
                Me.txtPROCEDCODE.Select()
                ' Every F4 press resets the price to 0.00 and sets both provider fields to
                ' vPROVIDER_ID, overwriting anything already entered.
                txtSERVICEPRICE.Text = "0.00"
                txtPROVIDER2.Text = vPROVIDER_ID
                Me.cboPROVIDER2.SelectedValue = vPROVIDER_ID
            Case Keys.F5
                TabControl1.SelectedIndex = 3
                Me.txtDNAME.Select()
                txtDrugAMOUNT.Text = "0"
                lblDrugPrice.Text = "0.00"
            Case Keys.F6
                TabControl1.SelectedIndex = 4
                Me.txtLABCODE.Select()
                txtLABRESULT.Text = "0.00"
            Case Keys.F7
                TabControl1.SelectedIndex = 5
                Me.txtOther.Select()
            Case Keys.F8
                TabControl1.SelectedIndex = 6
                Me.txtACTUALPAY.Select()
                ' Both branches clear ListView13 and recompute through SumChargeItem, but only an
                ' empty sSEQ resets the actual-pay amount to 0.00.
                If sSEQ = "" Then
                    ListView13.Items.Clear()
                    txtACTUALPAY.Text = "0.00"
                    SumChargeItem()
                Else
                    ListView13.Items.Clear()
                    SumChargeItem()
                End If
            Case Keys.F9
                Dim ServiceDetails As New frmRerferIn
                ServiceDetails.ShowDialog()
                ' sREFERIN is read after the modal dialog closes, so the value the dialog leaves
                ' decides the result. True also forces type-in code 3 in both the text box and the
                ' combo.
                If sREFERIN = True Then
                    chkREFERIN.Checked = True
                    txtTYPEIN.Text = "3"
                    Me.cboTYPEIN.SelectedValue = "3"
                    editRefer.Visible = True
                ElseIf sREFERIN = False Then
                    chkREFERIN.Checked = False
                    editRefer.Visible = False
                End If
            Case Keys.F10
                Dim ServiceDetails As New frmAccident
                ServiceDetails.ShowDialog()
                If acACCIDENT = True Then
                    chkACCIDENT.Checked = True
                    editAccident.Visible = True
                ElseIf acACCIDENT = False Then
                    chkACCIDENT.Checked = False
                    editAccident.Visible = False
                End If
            Case Keys.F12
                cmdNewService_Click(cmdNewService, New System.EventArgs())
            Case Keys.Escape
                ' Hides whichever lookup popup list is showing.
                If ListView5.Visible Then
                    ListView5.Visible = False
                End If
                If ListView6.Visible Then
                    ListView6.Visible = False
                End If
                If ListView7.Visible Then
                    ListView7.Visible = False
                End If
                If ListView8.Visible Then
                    ListView8.Visible = False
                End If
                If ListView11.Visible Then
                    ListView11.Visible = False
                End If
                If ListView12.Visible Then
                    ListView12.Visible = False
                End If
                If ListView14.Visible Then
                    ListView14.Visible = False
                End If
                If ListView15.Visible Then
                    ListView15.Visible = False
                End If
                If ListView99.Visible Then
                    ListView99.Visible = False
                End If
        End Select
        ' Control combinations are checked after the Select Case, which has no case for D or A, so
        ' they cannot collide with the function keys.
        If e.KeyCode = Keys.D AndAlso e.Control Then
            If lblDrugAllergy.Visible = True Then
                Dim IR As New frmDrugAllergyService()
                IR.ShowDialog()
            End If
        End If
        If e.KeyCode = Keys.A AndAlso e.Control Then
            If cmdAppoint.Enabled = True Then
                Dim frmnew2 = New frmAppointment
                frmnew2.ShowDialog()
            End If
        End If
    End Sub

End Class
