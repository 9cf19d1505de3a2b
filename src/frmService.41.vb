' Colours a status panel from the patient's blood pressure and fasting sugar readings, and handles
' the buttons for printing drug and lab labels, opening the doctor's exam form and enabling the
' other-drug history button. CheckPingPong checks the chronic-disease screens first, then compares
' readings against thresholds in l_pingpong_config rows, picked by TYPE, through CheckPINGPONG1.
' The label handlers expect their fill routine to leave rows in dsRpt before the report reads
' dsRpt.Tables(0). cmdExam_Click passes the patient to the exam form through the shared pPID and
' reads the result back from sDxResult.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports WebCam_Capture
Imports DPUruNet
Imports System.Web.Mail
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Net.Mail
Imports GemCard.GemPCSC
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets PanelPingpong.BackColor from the latest readings. The first config check that passes
    ''' picks the colour and ends the sub, so the order of the checks sets the priority. A patient
    ''' with a type 7 chronic code turns the panel black. Patients without a DMHT chronic record are
    ''' graded only on the type 2 config, giving Lime or White. The others go through types 6, 5 and
    ''' 4, giving LightPink, Orange, Yellow, or Green when no threshold matches.
    ''' </summary>
    Private Sub CheckPingPong()

        ' The readings used in the comparisons. They stay 0 unless a later step fills them in.
        Dim sSBP As Double = 0
        Dim sDBP As Double = 0
        Dim sFBS As Double = 0

        ' Scans the result grid for the fasting sugar test codes. If more than one row matches,
        ' the last one wins, and an empty result sets sFBS back to 0.
        For i = 0 To ListView9.Items.Count - 1

            Dim pDx = ListView9.Items(i).SubItems(13).Text

            If pDx = "0531002" Or pDx = "0531101" Then
                If ListView9.Items(i).SubItems(6).Text <> "" Then

                    ' CDbl throws on text that is not numeric, so column 6 must hold a number or
                    ' be blank.
                    sFBS = CDbl(ListView9.Items(i).SubItems(6).Text)
                Else
                    sFBS = 0
                End If

            End If

        Next

        ' Type 7 config holds the chronic codes that override every other colour. With no type 7
        ' row, this check is skipped entirely.
        Dim dtPingPongConfig As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        Dim vDX As String
        If dtPingPongConfig.Tables(0).Rows.Count > 0 Then
            ' DIAGCODE is a comma-separated list. The Replace below turns "A,B" into 'A','B'
            ' inside the IN clause.
            vDX = dtPingPongConfig.Tables(0).Rows(0).Item("DIAGCODE")

            ' Backslashes and single quotes are doubled before the values are embedded in the SQL
            ' string literal. Only discharge type '03' records whose STATUS_AF is not '8' count.
            Dim dtCheckChronic As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic", " WHERE PID = '" & Replace(Replace(txtPID.Text, "\", "\\"), "'", "''") & "' AND CHRONIC IN('" & Replace(Replace(vDX, "\", "\\"), "'", "''").Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID ")
            If dtCheckChronic.Tables(0).Rows.Count > 0 Then

                ' A black panel with a white label marks the chronic-override state, and the blood
                ' pressure checks below never run.
                PanelPingpong.BackColor = Color.Black
                Label95.ForeColor = Color.White
                Exit Sub
            End If
        End If


        ' Both first readings must be above zero, or the panel keeps its current colour. CInt
        ' throws if any of these boxes holds non-numeric text, including empty text.
        If CInt(txtSBP.Text) > 0 And CInt(txtDBP.Text) > 0 Then

            ' A second reading above zero is used instead of the first. For example, SBP 150 with
            ' SBP2 0 gives 150, while SBP2 140 gives 140.
            If CInt(txtSBP2.Text) > 0 Then
                sSBP = CInt(txtSBP2.Text)
            Else
                sSBP = CInt(txtSBP.Text)
            End If


            If CInt(txtDBP2.Text) > 0 Then
                sDBP = CInt(txtDBP2.Text)
            Else
                sDBP = CInt(txtDBP.Text)
            End If

        Else

            Exit Sub
        End If

        ' Looks for an active chronic record whose l_chronic code is flagged DMHT = 'Y'. This
        ' query keys on the shared pPID, while the type 7 query above uses txtPID.Text.
        Dim dtDMHT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE)", " WHERE PID = '" & Replace(Replace(pPID, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If dtDMHT.Tables(0).Rows.Count = 0 Then

            ' Type 2 thresholds grade patients without a DMHT flag.
            Dim dtCheckPingPong As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")

            If dtCheckPingPong.Tables(0).Rows.Count > 0 Then

                ' When S3 is empty, only the first systolic bound is tested. Otherwise SBP1/S1 and
                ' SBP2/S3 must both pass, which lets a row describe two bounds.
                If dtCheckPingPong.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True Then

                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True _
                        And CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S3")) = True Then

                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub

                    End If
                End If


                ' The diastolic check follows the same pattern as the systolic one: S4 decides
                ' whether DBP2 is also tested.
                If dtCheckPingPong.Tables(0).Rows(0).Item("S4") = "" Then
                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                Else


                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True _
                        And CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S4")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                End If

                ' The sugar test is the last step in this branch. Both of its outcomes exit, so a
                ' patient without a DMHT flag always ends up Lime or White.
                If dtCheckPingPong.Tables(0).Rows(0).Item("S6") = "" Then
                    If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True _
                        And CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS2"), dtCheckPingPong.Tables(0).Rows(0).Item("S6")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                End If
            Else


            End If

        Else

            ' Patients with a DMHT flag are graded from the highest level down: type 6, then 5,
            ' then 4.
            Dim dtCheckPingPong As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")

            If dtCheckPingPong.Tables(0).Rows.Count > 0 Then

                If dtCheckPingPong.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True _
                        And CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S3")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub

                    End If
                End If


                If dtCheckPingPong.Tables(0).Rows(0).Item("S4") = "" Then
                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else

                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True _
                        And CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S4")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                End If
            End If

            ' The type 6 sugar check sits outside the row-count test, so it reads row 0 of the
            ' same dataset.
            If dtCheckPingPong.Tables(0).Rows(0).Item("S6") = "" Then
                If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            Else
                If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True _
                    And CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS2"), dtCheckPingPong.Tables(0).Rows(0).Item("S6")) = True Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If

            ' The dataset variable is reused for the type 5 thresholds, which give Orange.
            dtCheckPingPong = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")

            If dtCheckPingPong.Tables(0).Rows.Count > 0 Then

                If dtCheckPingPong.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True _
                        And CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S3")) = True Then

                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub

                    End If
                End If


                If dtCheckPingPong.Tables(0).Rows(0).Item("S4") = "" Then
                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else


                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True _
                        And CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S4")) = True Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                End If
            End If

            If dtCheckPingPong.Tables(0).Rows(0).Item("S6") = "" Then
                If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            Else
                If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True _
                    And CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS2"), dtCheckPingPong.Tables(0).Rows(0).Item("S6")) = True Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            End If

            ' Type 4 is the lowest level. A passing check gives Yellow and exits, while a failing
            ' one sets Green and lets the later checks run.
            dtCheckPingPong = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")

            If dtCheckPingPong.Tables(0).Rows.Count > 0 Then

                If dtCheckPingPong.Tables(0).Rows(0).Item("S3") = "" Then

                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        ' Green is set provisionally here, and the diastolic and sugar checks
                        ' below can still change it to Yellow.
                        PanelPingpong.BackColor = Color.Green


                    End If

                Else
                    If CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S1")) = True _
                        And CheckPINGPONG1(sSBP, dtCheckPingPong.Tables(0).Rows(0).Item("SBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S3")) = True Then

                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub

                    Else
                        PanelPingpong.BackColor = Color.Green

                    End If
                End If


                If dtCheckPingPong.Tables(0).Rows(0).Item("S4") = "" Then
                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    End If
                Else


                    If CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP1"), dtCheckPingPong.Tables(0).Rows(0).Item("S2")) = True _
                        And CheckPINGPONG1(sDBP, dtCheckPingPong.Tables(0).Rows(0).Item("DBP2"), dtCheckPingPong.Tables(0).Rows(0).Item("S4")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If

                ' The last sugar check ends the type 4 pass with Yellow or Green.
                If dtCheckPingPong.Tables(0).Rows(0).Item("S6") = "" Then
                    If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS1"), dtCheckPingPong.Tables(0).Rows(0).Item("S5")) = True _
                        And CheckPINGPONG1(sFBS, dtCheckPingPong.Tables(0).Rows(0).Item("FBS2"), dtCheckPingPong.Tables(0).Rows(0).Item("S6")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If
            Else


            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the panel that holds the extra print options, and Button8_Click hides it again.
    ''' </summary>
    Private Sub cmdPrintOther_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrintOther.Click
        Panel3.Visible = True
    End Sub

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        Panel3.Visible = False
    End Sub

    ''' <summary>
    ''' Prints labels for the drug rows checked in ListView4. The first column of each checked row
    ''' is added to the comma-joined gICD2 list.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click

        Dim tmpICD As String = ""
        For Each item As ListViewItem In ListView4.Items
            If item.Checked = True Then
                tmpICD = item.SubItems(0).Text
                ' The first code is stored on its own and each later code is appended after a
                ' comma. For example, checking X then Y gives "X,Y".
                If gICD2 = "" Then
                    gICD2 = tmpICD
                Else

                    gICD2 = gICD2 & "," & tmpICD

                End If
            End If
        Next

        ' When nothing is checked, shows an error and stops before any report is built.
        If gICD2 = "" Then
            MessageBox.Show("ยังไม่ได้กำหนดรายการยาที่จะพิมพ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            gICD2 = ""
            Exit Sub
        End If

        ' Must run before the report setup below, which reads its rows from dsRpt.Tables(0).
        PrintDrugLabelAll(gICD2)
        Dim frm As New frmReportView

        ' When PrintView1 is "1", the report is shown in a preview dialog. Otherwise it is
        ' rendered through Export and sent straight to Print.
        If PrintView1 = "1" Then

            Dim param1 As New ReportParameter("RateId")

            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugAll.rdlc"

            frm.ReportViewer1.LocalReport.DataSources.Clear()

            frm.ReportViewer1.LocalReport.EnableExternalImages = True
            ' The shared CurrentReportDataSource is reused. Its name must match the dataset name
            ' that rptDrugAll.rdlc expects.
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When strForTest is "1", the report is set up but the dialog is not shown.
            If ClsLicense.strForTest = "1" Then
                Exit Sub
            End If
            frm.ShowDialog()

        Else

            Dim rpDoc As New Microsoft.Reporting.WinForms.LocalReport
            rpDoc.EnableExternalImages = True

            rpDoc.ReportPath = Application.StartupPath & "\Reports\rptDrugAll.rdlc"
            ' The direct print path builds its own LocalReport, using the same data and dataset
            ' name as the preview path.
            rpDoc.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            Export(rpDoc)
            Print()

        End If
    End Sub
    ''' <summary>
    ''' Prints the lab label report. It follows the same preview-or-direct-print flow as
    ''' Button6_Click, but uses PrintLAB2 to fill the data and rptLabLabel2.rdlc as the layout.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click


        ' Runs first so that dsRpt holds the lab rows before either output path reads it.
        PrintLAB2()

        Dim frm As New frmReportView

        If PrintView1 = "1" Then

            Dim param1 As New ReportParameter("RateId")

            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLabLabel2.rdlc"

            frm.ReportViewer1.LocalReport.DataSources.Clear()

            frm.ReportViewer1.LocalReport.EnableExternalImages = True
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' In test mode the sub exits without showing the preview.
            If ClsLicense.strForTest = "1" Then
                Exit Sub
            End If
            frm.ShowDialog()


        Else

            Dim rpDoc As New Microsoft.Reporting.WinForms.LocalReport
            rpDoc.EnableExternalImages = True

            rpDoc.ReportPath = Application.StartupPath & "\Reports\rptLabLabel2.rdlc"
            rpDoc.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            Export(rpDoc)
            Print()


        End If

    End Sub

    ''' <summary>
    ''' Opens the doctor's physical exam form for the current patient as a modal dialog.
    ''' </summary>
    Private Sub cmdExam_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExam.Click

        ' The exam form reads the patient through the shared pPID, so it must be set before
        ' ShowDialog.
        pPID = txtPID.Text

        Dim ofrm As New frmPhysicalExamDoctor

        ofrm.ShowDialog()

        ' A non-empty sDxResult left by the exam form replaces the diagnosis remark. An empty one
        ' leaves the remark as it was.
        If sDxResult <> "" Then txtDx_Remark.Text = sDxResult
        ' Clears the shared patient id so that later code does not act on this patient.
        pPID = ""
    End Sub

    ''' <summary>
    ''' Enables the other-drug history button when the query returns at least one row.
    ''' </summary>
    Private Sub CheckDrugOther()

        ' The WHERE argument is empty, so any my_drug_opd row with a matching CID in m_person
        ' counts, whichever patient is on screen.
        Dim dtDrugOther As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "my_drug_opd A JOIN m_person B ON(A.CID = B.CID)", "")
        If dtDrugOther.Tables(0).Rows.Count > 0 Then

            cmdHxDrugOther.Enabled = True
        Else
            cmdHxDrugOther.Enabled = False
        End If
    End Sub
End Class
