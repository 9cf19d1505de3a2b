' Handlers on a doctor's visit form. They print two kinds of medical certificate, colour badges
' for CVD risk and chronic diagnoses, check the insurance-type entry, and open helper dialogs for
' the current person. Each certificate handler reads the diagnosis rows of the visit in sSEQ,
' builds a fifteen-column string DataTable with one row per diagnosis, and binds that table to a
' local RDLC report shown in frmReportView. Helper dialogs get their context through shared
' variables such as pPID, which are set just before ShowDialog and mostly cleared after it
' returns, so that order matters. The check routines read txtPID, so it must be filled before they
' run.
Imports MySql.Data.MySqlClient
Imports System.Math

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

#Region "Report"
    ''' <summary>
    ''' Prints the certificate whose wording declares the examined person free of the listed
    ''' disabling diseases and fit for government duty. Only DATE_SERV is taken from each diagnosis
    ''' row; names, provider and facility come from the form and lookups.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim ds As DataSet = Lc_Business.SELECT_SQL("SELECT PID,SEQ,DATE_SERV,DIAGCODE,DESC_THAI,PROVIDER FROM m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) WHERE SEQ = '" & MySqlHelper.EscapeString(sSEQ) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strSeq As String = ""
            Dim Values001() As String
            Values001 = Nothing ''An array for all result text corresponded to table m_body

            ''Create new DataTable.
            Dim RptTable As New DataTable
            ' The report reads these columns by name (FIELD1, FIELD2 and so on), so they must keep
            ' these names. This handler fills only FIELD1 to FIELD4.
            RptTable.Clear()

            Dim col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col5 As New DataColumn("FIELD5", Type.GetType("System.String"))

            Dim col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim col10 As New DataColumn("FIELD10", Type.GetType("System.String"))

            Dim col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col15 As New DataColumn("FIELD15", Type.GetType("System.String"))

            RptTable.Columns.Add(col1)
            RptTable.Columns.Add(col2)
            RptTable.Columns.Add(col3)
            RptTable.Columns.Add(col4)
            RptTable.Columns.Add(col5)

            RptTable.Columns.Add(col6)
            RptTable.Columns.Add(col7)
            RptTable.Columns.Add(col8)
            RptTable.Columns.Add(col9)
            RptTable.Columns.Add(col10)

            RptTable.Columns.Add(col11)
            RptTable.Columns.Add(col12)
            RptTable.Columns.Add(col13)
            RptTable.Columns.Add(col14)
            RptTable.Columns.Add(col15)

            Dim ROW_ID As String = ""
            Dim ROW_ID_OLD As String = ""
            Try
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    strSeq = (i + 1).ToString
                    Dim dr As DataRow
                    dr = ds.Tables(0).Rows(i)

                    ' Runs on every pass, so after the loop the shared dsRpt holds only the one
                    ' table added below it.
                    dsRpt.Tables.Clear()

                    Dim obj As DataRow
                    obj = RptTable.NewRow()

                    ' The facility name comes from a lookup on vHcode, and its abbreviated prefix
                    ' is replaced by the spelled-out form.
                    obj("FIELD1") = "สถานพยาบาล " & Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ' The report gets the logo as a file path, which is why EnableExternalImages
                    ' is switched on further down.
                    obj("FIELD2") = Application.StartupPath & "\Reports\logo.png"
                    ' DATE_SERV is read as yyyyMMdd and 543 is added to the year. For example,
                    ' "20240315" gives "2024" + 543 = 2567, so the string "25670315" is parsed and
                    ' the printed year is 2567. A value shorter than eight characters makes
                    ' Substring throw, and the Catch below handles it.
                    obj("FIELD3") = Date.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy")

                    ' The whole certificate body goes into one string. The doctor's name and
                    ' licence number are looked up from txtPROVIDER, the workplace from vHmain,
                    ' and the patient's name is taken from txtName and txtLName. The visit date is
                    ' formatted the same way as FIELD3.
                    obj("FIELD4") = "                      ข้าพเจ้า                " & Lc_Business.SELECT_NAME_PROVIDER(Me.txtPROVIDER.Text) & "            แพทย์ปริญญา (ก) " & vbNewLine & _
                                "เป็นแพทย์ซึ่งได้ขึ้นทะเบียนรับอนุญาตให้เป็นผู้ประกอบอาชีพเวชกรรม เลขที่ " & Lc_Business.SELECT_NAME_POSITION_ID(txtPROVIDER.Text) & vbNewLine & _
                                "ตำแหน่งหน้าที่ หรือหน้าที่ประจำ          " & Lc_Business.SELECT_NAME_HOSPITAL(vHmain) & "          ได้ทำการตรวจร่างกาย" & vbNewLine & _
                                "ของ        " & txtName.Text & "  " & txtLName.Text & "         เมื่อวันที่       " & Date.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy") & _
                               "      แล้ว" & vbNewLine & _
                               "ปรากกฏว่า (ข).............................................................................................................................................
.....................................................................................................................................................................
ไม่เป็นผู้ทุพพลภาพ ไร้ความสามารถ จิตฟั่นเฟือน ไม่สมประกอบและปราศจากโรคเหล่านี้ 
         1. โรคเรื้อน 
         2. วัณโรคระยะอันตราย 
         3. โรคเท้าช้าง ในระยะที่ปรากฏอาการเป็นที่รังเกียจแก่สังคม 
         4. โรคติดยาเสพติดให้โทษอย่างแรง 
         5. โรคพิษสุราเรื้อรัง 
เห็นว่า (ค).....................................................................................................................................................
.....................................................................................................................................................................


...........................................                                              ......................................................
    (ลายมือผู้รับการตรวจ)                                                           (แพทย์ผู้ตรวจ)

หมายเหตุ 
         (ก) เป็นแพทย์ที่ได้ขึ้นทะเบียนรับใบอนุญาตประกอบโรคศิลปะแผนปัจจุบันชั้นหนึ่ง สาขาเวชกรรม 
         (ข) แสดงให้เห็นว่าเป็นผู้ที่มีความแข็งแรงเพียงใด หรือหายจากโรคที่เป็นเหตุที่ต้องออกจากราชการ (ถ้ามี)
         (ค) แสดงให้เห็นว่าร่างกายเหมาะสมกับหน้าที่ราชการ 

ใบรับรองแพทย์ที่สมบูรณ์ ต้องมีลายชื่อแพทย์ผู้ตรวจและตราประทับสถานพยาบาลเท่านั้น"

                    ' Adds one row per diagnosis record of the visit, so a visit with three
                    ' diagnoses gives three near-identical rows.
                    RptTable.Rows.Add(obj)
                Next

                dsRpt.Tables.Add(RptTable)

            Catch ex As Exception
                ' Any error while building the rows shows the message and leaves without opening
                ' the report.
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

        Dim MyReport As New frmReportView

        Dim rp_name As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        MyReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMedCer2.rdlc"
        MyReport.ReportViewer1.LocalReport.DataSources.Clear()

        MyReport.ReportViewer1.LocalReport.EnableExternalImages = True
        ' This name has to match the dataset name the RDLC file expects, or the report finds no
        ' data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        MyReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is fully configured but never shown.
        If strForTest = "1" Then
            Exit Sub
        End If
        MyReport.ShowDialog()

    End Sub

  
#End Region

    ''' <summary>
    ''' Shows the CVD risk band from the person's newest n_cvd record with STATUS_AF = '1'. Rows are
    ''' sorted by DATE_SERV descending, so Rows(0) is the latest one.
    ''' </summary>
    Private Sub CheckCVD()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " n_cvd ", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF = '1' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' CVD codes 1 to 5 map to rising risk bands and warmer colours. Any other value leaves
            ' the label's text and colour as they were.
            Select Case ds.Tables(0).Rows(0)("CVD")
                Case "1"
                    Label98.Text = "CVD risk" & vbNewLine & "<10%"
                    Label98.BackColor = Color.GreenYellow
                Case "2"
                    Label98.Text = "CVD risk" & vbNewLine & "10 - <20%"
                    Label98.BackColor = Color.Yellow
                Case "3"
                    Label98.Text = "CVD risk" & vbNewLine & "20 - <30%"
                    Label98.BackColor = Color.Orange
                Case "4"
                    Label98.Text = "CVD risk" & vbNewLine & "30 - <40%"
                    Label98.BackColor = Color.Tomato
                Case "5"
                    Label98.Text = "CVD risk" & vbNewLine & " >40% "
                    Label98.BackColor = Color.IndianRed
            End Select
        Else
            ' With no record, the label goes back to its plain caption and the default control
            ' colour.
            Label98.Text = "CVD risk"
            Label98.BackColor = System.Drawing.SystemColors.Control
        End If
    End Sub

    Private Sub Label98_Click(sender As Object, e As EventArgs) Handles Label98.Click
        ' The dialog's person is handed over through cvdPID before it opens. Unlike pPID, it is
        ' not cleared afterwards.
        cvdPID = Me.txtPID.Text
        Dim inst As New frmCVD
        inst.ShowDialog()
    End Sub

    ''' <summary>
    ''' Does the same as Label95_Click, so the panel and the label both open the same view for
    ''' txtPID.
    ''' </summary>
    Private Sub PanelPingpong_Click(sender As Object, e As EventArgs) Handles PanelPingpong.Click
        pingpongPID = txtPID.Text
        Dim frmShowPingpongForText As New frmShowPingpong
        frmShowPingpongForText.ShowDialog()
    End Sub


    Private Sub Label95_Click(sender As Object, e As EventArgs) Handles Label95.Click
        pingpongPID = txtPID.Text
        Dim frmShowPingpongForText As New frmShowPingpong
        frmShowPingpongForText.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the memo dialog with pPID set for as long as the dialog is open, then clears it so
    ''' later dialogs don't pick up this person.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        pPID = Me.txtPID.Text

        Dim frm As New frmServiceMemo
        frm.ShowDialog()

        pPID = ""
    End Sub

    ''' <summary>
    ''' Opens the memo dialog without being asked, but only when the person has a non-empty MEMMO.
    ''' IFNULL makes a NULL memo count as empty.
    ''' </summary>
    Private Sub CheckMemmo()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("PID", "n_parent_name", "WHERE PID = '" & MySqlHelper.EscapeString(Me.txtPID.Text) & "' AND IFNULL(MEMMO,'') <> '' ")

        ' pPID is set even when no memo exists, and it is reset to empty in both cases.
        pPID = Me.txtPID.Text
        If ds.Tables(0).Rows.Count > 0 Then

            Dim frm As New frmServiceMemo
            frm.ShowDialog()
        End If

        pPID = ""
    End Sub

    ''' <summary>
    ''' Prints the second certificate style, which states the disease found and the doctor's opinion
    ''' on fitness to keep working. It needs a saved visit first.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        ' An empty sSEQ means the visit has not been saved yet, so there would be no diagnosis
        ' rows to print.
        If sSEQ = "" Then
            MessageBox.Show("กรุณาบันทึกข้อมูลการรับบริการก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ds As DataSet = Lc_Business.SELECT_SQL("SELECT PID,SEQ,DATE_SERV,DIAGCODE,DESC_THAI,PROVIDER FROM m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) WHERE SEQ = '" & MySqlHelper.EscapeString(sSEQ) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strSeq As String = ""
            Dim Values001() As String
            Values001 = Nothing ''An array for all result text corresponded to table m_body

            ''Create new DataTable.
            Dim RptTable As New DataTable
            RptTable.Clear()

            Dim col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col5 As New DataColumn("FIELD5", Type.GetType("System.String"))

            Dim col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim col10 As New DataColumn("FIELD10", Type.GetType("System.String"))

            Dim col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col15 As New DataColumn("FIELD15", Type.GetType("System.String"))

            RptTable.Columns.Add(col1)
            RptTable.Columns.Add(col2)
            RptTable.Columns.Add(col3)
            RptTable.Columns.Add(col4)
            RptTable.Columns.Add(col5)

            RptTable.Columns.Add(col6)
            RptTable.Columns.Add(col7)
            RptTable.Columns.Add(col8)
            RptTable.Columns.Add(col9)
            RptTable.Columns.Add(col10)

            RptTable.Columns.Add(col11)
            RptTable.Columns.Add(col12)
            RptTable.Columns.Add(col13)
            RptTable.Columns.Add(col14)
            RptTable.Columns.Add(col15)

            Dim ROW_ID As String = ""
            Dim ROW_ID_OLD As String = ""
            Try
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    strSeq = (i + 1).ToString
                    Dim dr As DataRow
                    dr = ds.Tables(0).Rows(i)

                    ' Same build as Button13_Click, but it uses the separate shared dataset
                    ' dsRpt2, so the two certificates don't overwrite each other's table.
                    dsRpt2.Tables.Clear()

                    Dim obj As DataRow
                    obj = RptTable.NewRow()

                    obj("FIELD1") = "สถานพยาบาล " & Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    obj("FIELD2") = Application.StartupPath & "\Reports\logo.png"
                    ' Same Buddhist-era date conversion as in Button13_Click: 2024 becomes 2567.
                    obj("FIELD3") = Date.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy")

                    ' The wording differs from the first certificate. It leaves blank lines for
                    ' the disease and for the doctor's opinion, and its notes describe the
                    ' doctor's qualification fields.
                    obj("FIELD4") = "                      ข้าพเจ้า                " & Lc_Business.SELECT_NAME_PROVIDER(Me.txtPROVIDER.Text) & "            แพทย์ปริญญา (ก) " & vbNewLine & _
                                "เป็นแพทย์ซึ่งได้ขึ้นทะเบียนรับอนุญาตให้เป็นผู้ประกอบโรคศิลปะ (ข) สาขาเวชกรรม เลขที่ " & Lc_Business.SELECT_NAME_POSITION_ID(txtPROVIDER.Text) & vbNewLine & _
                                "ตำแหน่งหน้าที่ หรือหน้าที่ประจำ          " & Lc_Business.SELECT_NAME_HOSPITAL(vHmain) & "          ได้ทำการตรวจร่างกาย" & vbNewLine & _
                                "ของ        " & txtName.Text & "  " & txtLName.Text & "         เมื่อวันที่       " & Date.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy") & _
                               "  " & vbNewLine & _
                               "ว่าเป็นโรค ................................................................................................................................................
.....................................................................................................................................................................
.....................................................................................................................................................................
เห็นว่า (ค).....................................................................................................................................................
.....................................................................................................................................................................
.....................................................................................................................................................................
.....................................................................................................................................................................


...........................................                                              ......................................................
    (ลายมือผู้รับการตรวจ)                                                           (แพทย์ผู้ตรวจ)

หมายเหตุ 
         (ก) แสดงตำแหน่งหรือวิทยะฐานะ เช่น เป้นแพทย์ประกาศนียบัตร ปริญญาหรือแพทย์สาธารณสุข 
         (ข) ให้แสดงว่าเป็นผู้ได้รับอนุญาตให้เป็นผู้ประกอบโรคศิลปะ แผนปัจจุบันชั้น 1 หรือแผนโบราณ
             เพราะใบบางจังหวัดไม่มีแพทย์แผนปัจจุบันชั้น 1 
         (ค) ให้แพทย์ลงความเห็นว่าผู่้ที่ให้มาตรวจนั้น ยังสามารถหรือสมควรปฎิบัติงานต่อไปหรือไม่ 
"
                    ' Only this certificate fills FIELD5, with the title text "medical
                    ' certificate". The other handler leaves it empty.
                    obj("FIELD5") = "ใบรับรองแพทย์"
                    RptTable.Rows.Add(obj)
                Next

                dsRpt2.Tables.Add(RptTable)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

        Dim MyReport As New frmReportView

        Dim rp_name As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        MyReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMedCer2.rdlc"
        MyReport.ReportViewer1.LocalReport.DataSources.Clear()

        MyReport.ReportViewer1.LocalReport.EnableExternalImages = True
        CurrentReportDataSource.Name = "DataSet20F"
        ' Binds dsRpt2 under the same data source name and RDLC file that Button13_Click uses.
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        MyReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If strForTest = "1" Then
            Exit Sub
        End If
        MyReport.ShowDialog()

    End Sub

 
#Region "Chronic"
    ''' <summary>
    ''' Lists the person's chronic disease codes from m_chronic rows with TYPEDISCH '03' and
    ''' STATUS_AF other than '8'. With no such rows, the label text is set to empty.
    ''' </summary>
    Private Sub CheckChronic2()
        Dim sText As String = ""

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " m_chronic ", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The first code is written as is and each later one gets a comma in front. For
            ' example, rows "E11" and "I10" give "E11,I10".
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                If i = 0 Then
                    sText = ds.Tables(0).Rows(i)("CHRONIC")
                Else
                    sText &= "," & ds.Tables(0).Rows(i)("CHRONIC")
                End If
            Next

            Label99.Text = "การวินิจฉัยโรคเรื้อรัง " & sText & " (คลิกดูรายละเอียด)"
        Else
            Label99.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the chronic search dialog. No shared variable is set here before it opens.
    ''' </summary>
    Private Sub Label99_Click(sender As Object, e As EventArgs) Handles Label99.Click
        Dim frmCr As New frmChronicSearch
        frmCr.ShowDialog()
    End Sub

   

#End Region

    ''' <summary>
    ''' Sets qSpeak to "1", qSpeakType to "3" and pPID before opening frmSpeak, then resets all
    ''' three to empty whether or not the dialog was shown.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        qSpeak = "1"
        qSpeakType = "3"
        pPID = txtPID.Text
        ' Without a person ID the dialog is skipped, but the flags are still cleared below.
        If pPID <> "" Then
            Dim frm As New frmSpeak

            frm.ShowDialog()
        End If

        qSpeak = ""
        qSpeakType = ""
        pPID = ""
    End Sub

    ''' <summary>
    ''' Refuses to open the health status dialog until a person is chosen, then passes the ID
    ''' through pPID for the length of the dialog.
    ''' </summary>
    Private Sub cmdHealthStatus_Click(sender As Object, e As EventArgs) Handles cmdHealthStatus.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        pPID = txtPID.Text
        Dim frm As New frmPersonHealth
        frm.ShowDialog()

        pPID = ""
    End Sub

    ''' <summary>
    ''' Passes the person ID, the visit date and the full name (first and last joined by a space) to
    ''' the dental dialog. Only pPID is cleared afterwards.
    ''' </summary>
    Private Sub cmdDentall_Click(sender As Object, e As EventArgs) Handles cmdDental.Click
        pPID = txtPID.Text
        sDATE_SERV = Me.txtDATE_SERV.Text
        sName = txtName.Text & " " & txtLName.Text

        Dim frm As New frmDental
        frm.ShowDialog()
        ' Once the dental dialog has been used, its button stays disabled for the rest of this
        ' form's life.
        cmdDental.Enabled = False
        pPID = ""
    End Sub

    ''' <summary>
    ''' Pressing Enter checks the insurance code. Any exception from the check is swallowed.
    ''' </summary>
    Private Sub txtINSTYPE_NEW_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSTYPE_NEW.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box also runs the check, so a code typed without pressing Enter is still
    ''' checked.
    ''' </summary>
    Private Sub txtINSTYPE_NEW_Leave(sender As Object, e As EventArgs) Handles txtINSTYPE_NEW.Leave
        CheckCard()
    End Sub

    ''' <summary>
    ''' Copies the chosen combo value into the text box and checks it. For a valid code, CheckCard
    ''' then writes the same value back to the combo.
    ''' </summary>
    Private Sub cboINSTYPE_NEW_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboINSTYPE_NEW.SelectionChangeCommitted
        txtINSTYPE_NEW.Text = cboINSTYPE_NEW.SelectedValue.ToString
        CheckCard()
    End Sub

    ''' <summary>
    ''' Colours txtINSTYPE_NEW light yellow when the code passes CheckINSTYPE_NEW, and light pink
    ''' otherwise. A valid code also selects the matching combo item.
    ''' </summary>
    Private Sub CheckCard()
        ' In VB, a string equals Nothing when it is empty as well as when it is null, so an empty
        ' box is marked pink here.
        If txtINSTYPE_NEW.Text = Nothing Then
            txtINSTYPE_NEW.BackColor = Color.LightPink
        ElseIf (txtINSTYPE_NEW.Text.Replace("_", "") <> "") And CheckINSTYPE_NEW(txtINSTYPE_NEW.Text) = True Then
            txtINSTYPE_NEW.BackColor = Color.FromArgb(255, 255, 128)
            cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
        Else
            txtINSTYPE_NEW.BackColor = Color.LightPink
        End If

    End Sub

    ''' <summary>
    ''' Opens the present-illness dialog for the current person. After it closes, the chief
    ''' complaint box is replaced with svCC and the caret is moved to the end of the text.
    ''' </summary>
    Private Sub cmdPI_Click(sender As Object, e As EventArgs) Handles cmdPI.Click
        pPID = txtPID.Text
        Dim frm As New frmPI
        frm.ShowDialog()
        pPID = ""
        txtCHIEFCOMP.Text = svCC
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.Text.Length
    End Sub


End Class
