' Handles function-key shortcuts on the service form, each moving to a tab of TabControl1 and
' focusing its first input field. F2 switches the keyboard input language to Thai, while F3 to F6
' switch it to US English before focusing. F7 opens the payment tab and recomputes charges through
' SumChargeItem. Escape hides any of several pop-up list views that are open.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Globalization
Imports System.Drawing.Text
Imports MySql.Data.MySqlClient
Imports System.Net.Sockets

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    Public WithEvents Label86 As System.Windows.Forms.Label
    Public WithEvents Label70 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each key selects one tab index (F2 to 0 up to F7 to 5) and one field in that tab, so
    ''' reordering tabs means updating these indexes.
    ''' </summary>
    Private Sub frmServiceDoctor2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' F1 is matched but does nothing, so it triggers no tab change.
            Case Keys.F1
            Case Keys.F2
                '--เพื่อให้เป็นเลขไทย
                Dim objTHCI As New System.Globalization.CultureInfo("TH-TH")
                ' The input language is changed before the tab and focus move, so the field
                ' receives Thai-layout input from its first keystroke.
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objTHCI)
                TabControl1.SelectedIndex = 0
                txtCHIEFCOMP.Select()
            Case Keys.F3
                TabControl1.SelectedIndex = 1
                '--เพื่อให้เป็นเลขอารบิก
                Dim objENCI As New System.Globalization.CultureInfo("EN-US")
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objENCI)
                txtPDx.Select()
            Case Keys.F4
                TabControl1.SelectedIndex = 2
                '--เพื่อให้เป็นเลขอารบิก
                Dim objENCI As New System.Globalization.CultureInfo("EN-US")
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objENCI)
                txtDNAME.Select()
            Case Keys.F5
                TabControl1.SelectedIndex = 3
                '--เพื่อให้เป็นเลขอารบิก
                Dim objENCI As New System.Globalization.CultureInfo("EN-US")
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objENCI)
                txtPROCEDCODE.Select()
            Case Keys.F6
                TabControl1.SelectedIndex = 4
                '--เพื่อให้เป็นเลขอารบิก
                Dim objENCI As New System.Globalization.CultureInfo("EN-US")
                InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objENCI)
                txtLABCODE.Select()
            Case Keys.F7
                TabControl1.SelectedIndex = 5
                txtACTUALPAY.Select()
                ' An empty sSEQ resets the actual payment to 0.00 before summing; otherwise the
                ' typed amount is kept. Both branches clear ListView13 before calling
                ' SumChargeItem.
                If sSEQ = "" Then
                    ListView13.Items.Clear()
                    txtACTUALPAY.Text = "0.00"
                    Call SumChargeItem()
                Else
                    ListView13.Items.Clear()
                    Call SumChargeItem()
                End If

            ' F8, F9, F10 and F12 are matched but have no action.
            Case Keys.F8
            Case Keys.F9
            Case Keys.F10
            Case Keys.F12
            ' Each list view is checked on its own, so one Escape press hides every open one, not
            ' only the topmost.
            Case Keys.Escape
                If ListView1.Visible = True Then
                    ListView1.Visible = False
                End If
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If
                If ListView6.Visible = True Then
                    ListView6.Visible = False
                End If
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
                If ListView7.Visible = True Then
                    ListView7.Visible = False
                End If
                If ListView11.Visible = True Then
                    ListView11.Visible = False
                End If
                If ListView99.Visible = True Then
                    ListView99.Visible = False
                End If
        End Select
    End Sub
End Class
