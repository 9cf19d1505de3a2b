' Handles part of a service-visit form: it opens lab-history, vital-sign or nutrition-chart
' dialogs for the current person, keeps the clinic code box and its combo in step, and checks or
' unchecks every row of ListView4. Dialogs get the person and visit through shared variables such
' as pPID, vCID and sDATE_SERV, which are set just before each ShowDialog. PrintPidLabel fills
' dsRpt with a one-row label table, and Button4_Click calls it first because both of its print
' paths read dsRpt.Tables(0). BMI writes a weight status into Label94: adult BMI above age 15, and
' weight-for-height bands from l_nutri_ht otherwise.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Copies the person and card number into shared pPID and vCID before frmLabHx opens, so
        ' the values are in place when that modal dialog is shown.
        pPID = txtPID.Text
        vCID = txtCID.Text
        Dim objfrmLabHx As New frmLabHx
        objfrmLabHx.ShowDialog()
    End Sub

    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        If chkAll.Checked = True Then
            ' Sets every row's check state to match chkAll; an empty ListView4 simply skips both
            ' loops.
            For i = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = False
            Next

        End If
    End Sub

    Private Sub ListView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.Click
        Dim ITEMS As ListViewItem
        Dim tmpCHARGE As String = ""
        ' With several rows selected, sPROCEDURE ends up holding the first column of the last
        ' selected row. A row whose eighth column (index 7) reads "13" turns cmdDental2 on, and
        ' nothing here turns it off again. A row with fewer than eight columns throws at the
        ' Item(7) access.
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1
            ITEMS = ListView3.SelectedItems(i)
            sPROCEDURE = ITEMS.SubItems.Item(0).Text
            tmpCHARGE = ITEMS.SubItems.Item(7).Text
            If tmpCHARGE = "13" Then
                cmdDental2.Enabled = True
            End If
        Next
    End Sub

    Private Sub chkAll_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Dim i As Integer
        If chkAll.Checked = True Then
            ' Bound to chkAll.Click. It mirrors the checkbox state onto each ListView4 row in the
            ' same way as chkAll_Click.
            For i = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = False
            Next

        End If
    End Sub

    Private Sub cboCILNIC_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCILNIC.SelectionChangeCommitted
        ' Copies the combo's SelectedValue into the text box; txtCLINIC_KeyDown does the reverse,
        ' so the two controls stay in step whichever one the user edits.
        txtCLINIC.Text = cboCILNIC.SelectedValue
    End Sub

    Private Sub txtCLINIC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCLINIC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Only a clinic code accepted by CheckClinic is pushed to the combo. A
                    ' rejected code still lets focus move on to txtPR, while an exception shows an
                    ' error and exits with focus left in txtCLINIC.
                    If CheckClinic(txtCLINIC.Text) Then
                        cboCILNIC.SelectedValue = txtCLINIC.Text
                    Else
                        MessageBox.Show("บันทึกคลินิกไม่ถูกต้องไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                txtPR.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PrintPidLabel()
        Dim DateString() As String = Nothing
        Dim rptFieldsUser As DataColumn
        Dim rptFieldsUser1 As DataColumn
        Dim rptFieldsUser2 As DataColumn
        Dim rptFieldsUser3 As DataColumn
        Dim rptFieldsUser4 As DataColumn
        Dim rptFieldsUser5 As DataColumn
        Dim rptFieldsUser6 As DataColumn
        Dim rptFieldsUser7 As DataColumn
        Dim rptFieldsUser8 As DataColumn
        Dim rptFieldsUser9 As DataColumn
        Dim dtsUserRows As DataTable
        Dim dtsUserNewRow As DataRow
        ' Builds a fresh one-row table of ten string columns. FIELD7 to FIELD9 are never filled,
        ' so they stay null in the report.
        dtsUserRows = New DataTable ' Initialize
        dtsUserRows.Clear() ' Clear out all old ddata.
        ' Create the column.
        rptFieldsUser = New DataColumn("FIELD1", Type.GetType("System.String"))
        rptFieldsUser1 = New DataColumn("FIELD2", Type.GetType("System.String"))
        rptFieldsUser2 = New DataColumn("FIELD3", Type.GetType("System.String"))
        rptFieldsUser3 = New DataColumn("FIELD4", Type.GetType("System.String"))
        ' The fifth column is named FEILD5, and the row is filled under that same spelling.
        ' Renaming only one of them makes the Item assignment throw, which shows the PRINT CARD3
        ' error.
        rptFieldsUser4 = New DataColumn("FEILD5", Type.GetType("System.String"))
        rptFieldsUser5 = New DataColumn("FIELD6", Type.GetType("System.String"))
        rptFieldsUser6 = New DataColumn("FIELD7", Type.GetType("System.String"))
        rptFieldsUser7 = New DataColumn("FIELD8", Type.GetType("System.String"))
        rptFieldsUser8 = New DataColumn("FIELD9", Type.GetType("System.String"))
        rptFieldsUser9 = New DataColumn("FIELD10", Type.GetType("System.String"))
        ' Add the Column to the DataTable object
        dtsUserRows.Columns.Add(rptFieldsUser)
        dtsUserRows.Columns.Add(rptFieldsUser1)
        dtsUserRows.Columns.Add(rptFieldsUser2)
        dtsUserRows.Columns.Add(rptFieldsUser3)
        dtsUserRows.Columns.Add(rptFieldsUser4)
        dtsUserRows.Columns.Add(rptFieldsUser5)
        dtsUserRows.Columns.Add(rptFieldsUser6)
        dtsUserRows.Columns.Add(rptFieldsUser7)
        dtsUserRows.Columns.Add(rptFieldsUser8)
        dtsUserRows.Columns.Add(rptFieldsUser9)
        Dim tmpAddress As String = "" : Dim tmpTambon As String = ""
        Try
            Dim tmpAppoint As String = "" : Dim tmpAppoint10F As String = ""
            ' Clearing first makes the label table the only table, at index 0, which is where
            ' Button4_Click reads it. If a later step throws, dsRpt stays empty and that Tables(0)
            ' read fails.
            dsRpt.Tables.Clear()
            dtsUserNewRow = dtsUserRows.NewRow()
            ' Expands the abbreviated facility prefix in vHname to its full form for the label
            ' heading.
            dtsUserNewRow.Item("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            dtsUserNewRow.Item("FIELD2") = txtName.Text & "  " & txtLName.Text
            dtsUserNewRow.Item("FIELD3") = "เลข ปปช. : " & txtCID.Text & " HN : " & txtHN.Text
            dtsUserNewRow.Item("FIELD4") = "วันเกิด : " & txtBIRTH.Text
            dtsUserNewRow.Item("FEILD5") = "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text)
            dtsUserNewRow.Item("FIELD6") = "โทร : " & vTEL
            ' Passes the logo as a file path under the startup folder. The report can load it only
            ' because Button4_Click sets EnableExternalImages.
            dtsUserNewRow.Item("FIELD10") = Application.StartupPath & "\Reports\logo.png"
            dtsUserRows.Rows.Add(dtsUserNewRow)
            dsRpt.Tables.Add(dtsUserRows)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error PRINT CARD3", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดเลือกบุุคคลก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Must run before either branch, since both bind dsRpt.Tables(0) as the data source.
        PrintPidLabel()
        Dim objFrmView As New frmReportView
        ' An empty vPRINTCARD opens an on-screen preview. Any other value renders a LocalReport
        ' without a viewer and sends it through Export and Print.
        If vPRINTCARD = "" Then
            Dim rateIDParam = New Microsoft.Reporting.WinForms.ReportParameter("RateId")
            ' A dDrugLabel of "1" selects the rptPidLabel2 layout; every other value uses
            ' rptPidLabel.
            If dDrugLabel = "1" Then
                objFrmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPidLabel2.rdlc"
            Else
                objFrmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPidLabel.rdlc"
            End If

            objFrmView.ReportViewer1.LocalReport.DataSources.Clear()
            objFrmView.ReportViewer1.LocalReport.EnableExternalImages = True
            ' The name DataSet10F has to match the dataset name inside the .rdlc files, or the
            ' report finds no data.
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            objFrmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            ' When strForTest is "1" the report is fully prepared but never shown.
            If ClsLicense.strForTest = "1" Then
                Exit Sub
            Else
                objFrmView.ShowDialog()
            End If
        Else
            Dim mReport As New Microsoft.Reporting.WinForms.LocalReport
            mReport.EnableExternalImages = True
            If dDrugLabel = "1" Then
                mReport.ReportPath = Application.StartupPath & "\Reports\rptPidLabel2.rdlc"
            Else
                mReport.ReportPath = Application.StartupPath & "\Reports\rptPidLabel.rdlc"
            End If
            mReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            Export(mReport)
            Print()

        End If
    End Sub

    Private Sub cmdVitalSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVitalSign.Click
        If txtPID.Text = "" Then Exit Sub
        sDATE_SERV = txtDATE_SERV.Text
        pPID = txtPID.Text

        ' Children up to five years old get the nutrition chart, which needs sex, weight and
        ' height copied into shared variables first. Older persons get the vital-sign form, which
        ' only receives pPID and sDATE_SERV.
        If tmpAge > 5 Then
            Dim objfrmVitalSign As New frmVitalSign
            objfrmVitalSign.ShowDialog()
        Else
            sSex = tmpSex
            sWEIGHT = txtWEIGHT.Text
            sHEIGHT = txtHEIGHT.Text
            sDATE_SERV = txtDATE_SERV.Text
            Dim objfrmNutriChart As New frmNutriChart
            objfrmNutriChart.ShowDialog()
        End If
    End Sub

    Private Sub BMI()
        Dim dblBMI As Double = 0
        Dim Hcm As Integer = 0
        Dim tmpCode As String = ""
        Dim vAge As String

        Dim Strsql As String
        Dim rs As Data.DataSet
        Dim tmpSex10F As String
        Dim tmpHt10F As String
        Dim tmpWeight As Double
        Dim tBMI As Double
        ' Above 15 years the code uses adult BMI: weight in kg divided by the square of height in
        ' metres. Example: 80 kg and 170 cm gives 80 / (1.7 × 1.7) = 27.68, shown as 27.7 in
        ' crimson because it exceeds 24.9. Non-numeric text in either box makes CInt throw, and
        ' BMI has no handler for it.
        If tmpAge > 15 Then
            If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
                Hcm = CInt(txtHEIGHT.Text) / 100
                tBMI = CInt(txtWEIGHT.Text) / (CInt(txtHEIGHT.Text) / 100 * (CInt(txtHEIGHT.Text) / 100))
                ' Converting through the "0.0" string rounds to one decimal before the 24.9
                ' comparison, so the colour follows the shown value.
                dblBMI = tBMI.ToString("0.0")
                Label94.Text = "(BMI = " & dblBMI.ToString("0.0") & ")"
                If dblBMI > 24.9 Then
                    Label94.ForeColor = Color.Crimson
                Else
                    Label94.ForeColor = Color.Blue
                End If
            Else
                Label94.ForeColor = Color.Blue
                Label94.Text = ""
            End If

        Else
            ' Age in months is computed here, but only the height key is used in the queries
            ' below.
            vAge = CInt(tmpAge * 12) + CInt(tmpAgeM)
            tmpSex10F = tmpSex & vAge
            ' The l_nutri_ht lookup key is the sex code followed directly by the height text.
            ' Backslashes and single quotes are doubled so the key stays inside the quoted SQL
            ' literal.
            tmpHt10F = tmpSex & txtHEIGHT.Text
            Dim sqlHt10F As String = tmpHt10F.Replace("\", "\\").Replace("'", "''")
            ' Starts at band 1. Each of the six queries below raises the band only if its row
            ' exists with the weight at or above a higher cut-off (sd_2, sd_15, sd15, sd2, sd3,
            ' then twice the median). Every match overwrites the previous one, so the highest
            ' cut-off reached wins. Example: a weight above sd15 but not above sd2 ends at "4". An
            ' unknown height key matches no row and leaves "1".
            tmpCode = "1"
            tmpWeight = txtWEIGHT.Text
            Strsql = " WHERE CODE = '" & sqlHt10F & "' AND (" & tmpWeight & ") >= (sd_2+0) "
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_nutri_ht", Strsql)
            If rs.Tables(0).Rows.Count > 0 Then
                tmpCode = "2"
            End If
            Strsql = " WHERE CODE = '" & sqlHt10F & "' AND (" & tmpWeight & ") >= (sd_15+0) "
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_nutri_ht", Strsql)
            If rs.Tables(0).Rows.Count > 0 Then
                tmpCode = "3"
            End If
            Strsql = " WHERE CODE = '" & sqlHt10F & "' AND (" & tmpWeight & ") > (sd15+0) "
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_nutri_ht", Strsql)
            If rs.Tables(0).Rows.Count > 0 Then
                tmpCode = "4"
            End If
            Strsql = " WHERE CODE = '" & sqlHt10F & "' AND (" & tmpWeight & ") > (sd2+0) "
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_nutri_ht", Strsql)
            If rs.Tables(0).Rows.Count > 0 Then
                tmpCode = "5"
            End If
            Strsql = " WHERE CODE = '" & sqlHt10F & "' AND (" & tmpWeight & ") > (sd3+0) "
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_nutri_ht", Strsql)
            If rs.Tables(0).Rows.Count > 0 Then
                tmpCode = "6"
            End If

            Strsql = " WHERE CODE = '" & sqlHt10F & "' AND (" & tmpWeight & ") > (median+median) "
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_nutri_ht", Strsql)
            If rs.Tables(0).Rows.Count > 0 Then
                tmpCode = "7"
            End If
            Select Case tmpCode
                Case "1"
                    Label94.Text = "ผอม"
                    Label94.ForeColor = Color.Crimson
                Case "2"
                    Label94.Text = "ค่อนข้างผอม"
                    Label94.ForeColor = Color.Crimson
                Case "3"
                    Label94.Text = "สมส่วน"
                    Label94.ForeColor = Color.Blue
                Case "4"
                    Label94.Text = "ท้วม"
                    Label94.ForeColor = Color.Crimson
                Case "5"
                    Label94.Text = "ค่อนข้างอ้วน"
                    Label94.ForeColor = Color.Crimson
                Case "6"
                    Label94.Text = "อ้วน"
                    Label94.ForeColor = Color.Crimson
                ' Catches band 7, reached when the weight exceeds twice the median.
                Case Else
                    Label94.Text = "อ้วนอันตราย"
                    Label94.ForeColor = Color.Crimson
            End Select
        End If
    End Sub
End Class
