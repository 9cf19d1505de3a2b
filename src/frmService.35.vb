' Renders a local report and prints it, copies the selected ListView9 lab row into the lab editing
' controls, and reloads a person after a search dialog closes. Dialogs and this form share
' module-level values such as pPID, sSEQ, vCID and vPSEARCH, so each value must be set before
' ShowDialog or read after it. A chosen PID must match exactly one m_person row, whose CID then
' drives SearchData.
Imports Microsoft.Reporting.WinForms
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Private Sub Run()
        Dim report As New LocalReport()
        report.ReportPath = ".\Reports\rptVIST.rdlc"
        ' The name DataSet10F must match the dataset name inside rptVIST.rdlc, and only the first
        ' table of dsRpt is bound.
        report.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
        Export(report)
        Print()
    End Sub

    Private Sub ListView9action()
        Dim LVI As ListViewItem

        ' Each selected item overwrites the same fields, so with several selected the last one
        ' wins. Each item needs at least 11 subitems laid out in ListView9's column order.
        For ia As Integer = 0 To ListView9.SelectedItems.Count - 1
            LVI = ListView9.SelectedItems(ia)
            txtLABCODE.Text = LVI.SubItems(0).Text
            txtLAB.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(txtLABCODE.Text)
            lblLabPrice.Text = LVI.SubItems(2).Text
            txtLABPAY.Text = LVI.SubItems(3).Text
            tmpLABCOST = LVI.SubItems(4).Text
            ' tmpResultType records where the result goes. It is 1 when CheckLAB passes, and
            ' subitem 5 is then selected in cboLabResult after LabResult is called. It is 2 when
            ' only CheckLAB2 passes and 0 otherwise, and both of these put subitem 5 into
            ' txtLABRESULT.
            Dim lResultOn = CheckLAB(txtLABCODE.Text)
            If lResultOn = True Then
                tmpResultType = "1"
                LabResult()
                cboLabResult.Visible = True
                cboLabResult.SelectedValue = LVI.SubItems(5).Text
            Else
                lResultOn = CheckLAB2(txtLABCODE.Text)
                If lResultOn = True Then
                    tmpResultType = "2"
                    cboLabResult.Visible = False
                    txtLABRESULT.Text = LVI.SubItems(5).Text
                Else
                    tmpResultType = "0"
                    cboLabResult.Visible = False
                    txtLABRESULT.Text = LVI.SubItems(5).Text
                End If
            End If
            lblLABUNIT.Text = LVI.SubItems(7).Text
            tmpLABFU = LVI.SubItems(9).Text
            tmpDRowID = LVI.SubItems(10).Text
        Next
    End Sub
    Private Sub ListView9_Click(sender As Object, e As EventArgs) Handles ListView9.Click
        ListView9action()
    End Sub
   
    Private Sub cmdDataError_Click(sender As System.Object, e As System.EventArgs) Handles cmdDataError.Click
        ckFile = "SERVICE"
        Dim frm As New frmErrorList
        frm.ShowDialog()
        ' A non-empty pPID after the dialog means a person was chosen. Otherwise focus goes to the
        ' search box picked by vPSEARCH: 1 is PID, 2 HN, 3 CID and 4 name.
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                ' Backslashes and single quotes are doubled before the PID goes into the quoted
                ' WHERE text, and rows with STATUS_AF 8 are excluded.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                ' A single match stores its CID in tmpCID before SearchData is called. No match
                ' clears the form and exits before the ShowData step.
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Call ClearData()
                    Exit Sub
                End If

            Catch ex As Exception
            End Try
        Else
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If
        End If

        ' ShowData runs whenever sSEQ is set, even if no person was chosen. In Button1_Click_1 it
        ' runs only after a chosen PID.
        If sSEQ <> "" Then
            ShowData()
        End If

    End Sub

    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmServiceSearch
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Call ClearData()
                    Exit Sub
                End If

            Catch ex As Exception
            End Try
            If sSEQ <> "" Then
                ShowData()
            End If
        Else
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If
        End If
    End Sub


    Private Sub cmdRight_Click(sender As System.Object, e As System.EventArgs) Handles cmdRight.Click
        ' Spaces are stripped from the CID before it is passed in vCID, and vCID is emptied once
        ' CardSearch has run.
        vCID = txtCID.Text.Replace(" ", "").Trim
        cCardID = lblINSID.Text
        pPID = txtPID.Text
        Dim frm As New frmNHSOcheckPID
        frm.ShowDialog()
        CardSearch()
        vCID = ""
    End Sub

    Private Sub cmdChecklist_Click(sender As System.Object, e As System.EventArgs) Handles cmdChecklist.Click
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        If optServPlace1.Checked = True Then
            sSERVPLACE = "1"
        Else
            sSERVPLACE = "2"
        End If
        ' pPID, sDATE_SERV and sSERVPLACE are set on both paths. Age then picks the path: a tmpAge
        ' of 6 calls Anamai55, while 7 or more opens frmICFandFunctional.
        If tmpAge < 7 Then
            Anamai55()
        Else
            Dim frm As New frmICFandFunctional
            frm.ShowDialog()
        End If

    End Sub

End Class
