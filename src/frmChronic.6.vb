' Buttons on this chronic-care form open modal dialogs and hand them context through shared
' variables that are set before each dialog opens: vFormChronicCheck, cvdPID, starCID and starPID.
' The death dialog works the other way: the form reads pPID after that dialog closes, resolves it
' to a person record, stores the CID in tmpCID and calls SearchData. CheckError shows or hides the
' data-error button according to the m_chronic table. SearchVola fills three name labels for the
' person in pPID.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Partial Public Class frmChronic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both clear routines run before the dialog opens, so a cancelled selection leaves the form
    ''' empty.
    ''' </summary>
    Private Sub cmdChronicDeath_Click(sender As System.Object, e As System.EventArgs) Handles cmdChronicDeath.Click
        ClearData()
        ClearDataCHRONIC()

        Dim frm As New frmChronicDeath()
        frm.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try

                ' Backslashes and single quotes are doubled before the PID is concatenated into
                ' the filter, and rows with STATUS_AF '8' are excluded.
                Dim objDs As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'  AND STATUS_AF <> '8' ")
                ' Only exactly one match is loaded; two or more matches show an error and zero
                ' shows a warning.
                If objDs.Tables(0).Rows.Count = 1 Then

                    tmpCID = objDs.Tables(0).Rows(0).Item("CID").ToString()
                    SearchData()
                ElseIf objDs.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    ' Returning here skips the reset below, so pPID keeps the unmatched value.
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

        End If
        ' Clearing pPID stops the next click from reusing the previous selection.
        pPID = ""
    End Sub

    Private Sub CheckError()
        ' The button is visible only when at least one m_chronic row has STATUS_AF '0'.
        Dim objDs As DataSet = Lc_Business.SELECT_TABLE("ROWID", " m_chronic  ", "WHERE  STATUS_AF = '0' ")
        If objDs.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
    End Sub

    Private Sub cmdDepression_Click(sender As System.Object, e As System.EventArgs) Handles cmdDepression.Click
        ' The code "1" to "8" set by each of these buttons is read by frmChronicCheck and must be
        ' set before ShowDialog.
        vFormChronicCheck = "1"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub cmdSpecailpp_Click(sender As System.Object, e As System.EventArgs) Handles cmdSpecailpp.Click
        vFormChronicCheck = "2"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        vFormChronicCheck = "3"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub cmdADL_Click(sender As System.Object, e As System.EventArgs) Handles cmdADL.Click
        vFormChronicCheck = "4"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub cmdComservice_Click(sender As System.Object, e As System.EventArgs) Handles cmdComservice.Click
        vFormChronicCheck = "5"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub cmdDental_Click(sender As System.Object, e As System.EventArgs) Handles cmdDental.Click
        vFormChronicCheck = "6"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub cmdCvdRisk_Click(sender As System.Object, e As System.EventArgs) Handles cmdCvdRisk.Click
        ' The CVD dialog gets the current PID through cvdPID.
        cvdPID = txtPID.Text
        Dim frm As New frmCVD()
        frm.ShowDialog()
    End Sub

    Private Sub cmdLabfu_Click(sender As System.Object, e As System.EventArgs) Handles cmdLabfu.Click
        vFormChronicCheck = "7"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub Button3_Click_1(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        vFormChronicCheck = "8"
        Dim frm As New frmChronicCheck()
        frm.ShowDialog()
    End Sub

    Private Sub SearchVola()

        ' The left joins keep the person row even with no home or volunteer, and IFNULL turns
        ' missing values into empty strings so CStr never meets DBNull.
        Dim objDs As DataSet = Lc_Business.SELECT_TABLE(" IFNULL(b.VHVID,'') AS VHVID,IFNULL(b.FAMILY_VOLA,'') AS FAMILY_VOLA,IFNULL(c.PROVIDER,'') AS PROVIDER ", _
                                                        " m_person a LEFT JOIN m_home b ON(a.HID = b.HID) LEFT JOIN n_vhid c ON(b.VHVID = c.VHID) ", " WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "'")
        If objDs.Tables(0).Rows.Count > 0 Then
            Label15.Text = Lc_Business.SELECT_NAME_PID(CStr(objDs.Tables(0).Rows(0).Item("VHVID")))
            Label9.Text = Lc_Business.SELECT_NAME_PID(CStr(objDs.Tables(0).Rows(0).Item("FAMILY_VOLA")))
            Label4.Text = Lc_Business.SELECT_NAME_PROVIDER(CStr(objDs.Tables(0).Rows(0).Item("PROVIDER")))
        Else
            Label15.Text = ""
            Label9.Text = ""
            Label4.Text = ""
        End If

    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' When only underscore placeholders remain in the CID box, no CID is entered, so the
        ' dialog is not opened.
        If txtCID.Text.Replace("_", "") = "" Then Exit Sub

        starCID = txtCID.Text
        starPID = txtPID.Text
        Dim f As New frmBeforeCKD
        f.ShowDialog()
        ' Both values are cleared after the dialog closes so a later dialog does not pick them up.
        starCID = ""
        starPID = ""
    End Sub
End Class
