' Builds printable reports and opens helper dialogs for the person and visit loaded on this
' service form, and checks that person's health records to flag risk or prompt for data entry. The
' two print handlers fill a fresh 15-column string DataTable, put it into a shared report DataSet,
' and bind that table's first slot to the shared CurrentReportDataSource under the name
' "DataSet20F" before showing frmReportView. Other dialogs receive their input through
' module-level variables such as pPID, cvdPID, pingpongPID, vCID, sName, sDATE_SERV and sPROVIDER,
' which must be set before ShowDialog. Conntest copies a stored connection configuration into the
' G_DB*3 globals before asking Lc_DataAcc3 to connect, and enables cmdHxDrugOther from the
' outcome. CheckCVD, CheckWOMEN and CheckBreast query by txtPID and either recolour Label98 or ask
' whether to open an entry form.
#Region "Imports clauses"

Imports System.Data
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Windows.Forms.DataVisualization.Charting
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsDataAccess3
Imports FenvaTro.ClsLicense
Imports FenvaTro.ModVariable


#End Region


Partial Public Class frmService
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prints the rptAnamai55 sheet for the person in txtPID and refuses to run when no person is
    ''' selected. It fills one report row in which only FIELD1, FIELD2, FIELD4 and FIELD10 are set,
    ''' so the other eleven columns stay DBNull.
    ''' </summary>
    Private Sub Anamai55()
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกข้อมูลบุคคลก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim sSql As String = ""
        Dim strArr() As String = Nothing

        ' All fifteen columns are typed as String, so dates, ages and image paths reach the report
        ' as already formatted text.
        Dim ds As New DataTable
        Dim dr As DataRow

        ds.Clear()
        Dim col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim col4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim col10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim col11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim col13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim col14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim col15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))

        ds.Columns.Add(col1)
        ds.Columns.Add(col2)
        ds.Columns.Add(col3)
        ds.Columns.Add(col4)
        ds.Columns.Add(col5)
        ds.Columns.Add(col6)
        ds.Columns.Add(col7)
        ds.Columns.Add(col8)
        ds.Columns.Add(col9)
        ds.Columns.Add(col10)
        ds.Columns.Add(col11)
        ds.Columns.Add(col12)
        ds.Columns.Add(col13)
        ds.Columns.Add(col14)
        ds.Columns.Add(col15)

        Dim txt1 As String = ""
        Dim txt2 As String = ""

        Try

            ' Clearing dsRpt4 first makes the table added at the end of this Try become Tables(0),
            ' which is the table bound to the viewer below.
            dsRpt4.Tables.Clear()

            dr = ds.NewRow

            ' The facility name is looked up from vHcode, and its abbreviated prefix is replaced
            ' with the full wording before printing.
            dr("FIELD1") = "สถานพยาบาล " & Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' Logo and form images are passed as file paths under the application folder, and the
            ' viewer can only load them because EnableExternalImages is switched on.
            dr("FIELD2") = Application.StartupPath & "\Reports\logo.png"

            ' Name, birth date and age come from the form's text boxes as typed; the address on
            ' the second line is looked up separately by PID.
            dr("FIELD4") = "ชื่อ-นามสกุล " & txtName.Text & " " & txtLName.Text & "       วัน/เดือน/ปี เกิด " & txtBIRTH.Text _
                    & "     อายุ  " & txtAGE.Text & vbCrLf & "ที่อยู่ " & Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text)

            dr("FIELD10") = Application.StartupPath & "\Reports\Anamai55.png"


            ds.Rows.Add(dr)

            dsRpt4.Tables.Add(ds)
        Catch ex As Exception
            ' On any exception in building the table, the error is shown under the caption "Error
            ' PRINT6" and the viewer is never created.
            MessageBox.Show(ex.Message, "Error PRINT6", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim frmReportView As New frmReportView
        Dim report_param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptAnamai55.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        ' Prepare a DataSource variable for Local Report.  
        ' Contains the dataset definitions.  
        frmReportView.ReportViewer1.LocalReport.EnableExternalImages = True

        ' CurrentReportDataSource is shared with the other print handler, so both reports bind
        ' their data under the same dataset name "DataSet20F".
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt4.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1" the viewer is fully configured but not shown, so the report setup
        ' can run without a modal window.
        If strForTest = "1" Then
            Exit Sub
        Else
            frmReportView.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Prints a medical certificate for the saved visit in sSEQ, producing one certificate row for
    ''' each diagnosis recorded on that visit. A diagnosis row only appears if its DIAGCODE matches
    ''' a CODE in l_icd10, because the two tables are joined.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If sSEQ = "" Then
            MessageBox.Show("กรุณาบันทึกข้อมูลการรับบริการก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim dss As DataSet

        ' The visit key is passed through SqlText before being concatenated into the query text.
        dss = Lc_Business.SELECT_SQL("SELECT PID,SEQ,DATE_SERV,DIAGCODE,DESC_THAI,PROVIDER FROM m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) WHERE SEQ = '" & SqlText(sSEQ) & "' ")

        If dss.Tables(0).Rows.Count > 0 Then

            Dim sSql As String = ""
            Dim strArr() As String = Nothing

            Dim ds As New DataTable
            Dim dr As DataRow

            ds.Clear()
            Dim col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim col2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim col3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim col4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim col5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim col6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim col7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim col8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim col9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim col10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim col11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim col12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim col13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim col14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim col15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))

            ds.Columns.Add(col1)
            ds.Columns.Add(col2)
            ds.Columns.Add(col3)
            ds.Columns.Add(col4)
            ds.Columns.Add(col5)
            ds.Columns.Add(col6)
            ds.Columns.Add(col7)
            ds.Columns.Add(col8)
            ds.Columns.Add(col9)
            ds.Columns.Add(col10)
            ds.Columns.Add(col11)
            ds.Columns.Add(col12)
            ds.Columns.Add(col13)
            ds.Columns.Add(col14)
            ds.Columns.Add(col15)

            Dim txt1 As String = ""
            Dim txt2 As String = ""

            Dim rowsCount As Integer
            Dim rowCountAsString As String

            Try

                ' Every certificate row uses the same provider, hospital and patient text; only
                ' the service date differs between diagnosis rows.
                For r As Integer = 0 To dss.Tables(0).Rows.Count - 1 'แถวใน data table

                    rowsCount = r + 1
                    rowCountAsString = rowsCount.ToString

                    Dim dr1 As DataRow = dss.Tables(0).Rows(r) 'แถวใน data table

                    ' ds is only added to dsRpt2 after the loop, so clearing on every pass has the
                    ' same effect as clearing once.
                    dsRpt2.Tables.Clear()

                    dr = ds.NewRow

                    dr("FIELD1") = "สถานพยาบาล " & Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr("FIELD2") = Application.StartupPath & "\Reports\logo.png"

                    ' DATE_SERV is read as an eight-character yyyyMMdd string, and its year is
                    ' shifted by 543 before being parsed with CurrentCulture. For example,
                    ' "20240315" becomes "25670315", so the year that is parsed and printed with
                    ' the era depends on the calendar of the current culture. A value that is
                    ' shorter than eight characters or not numeric throws, which ends in the
                    ' PRINT7 message.
                    dr("FIELD3") = Date.ParseExact(CDbl(dr1!DATE_SERV.ToString.Substring(0, 4)) + 543 & dr1!DATE_SERV.ToString.Substring(4, 4), "yyyyMMdd",
                                                   CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy")

                    ' Certificate body: the provider name and licence number are looked up from
                    ' txtPROVIDER, not from the diagnosis row's PROVIDER column, and the workplace
                    ' is looked up from vHmain. The exam date uses the same 543-year conversion as
                    ' FIELD3. The dotted lines, signature lines and footnotes (ก), (ข) and (ค) are
                    ' fixed text that is filled in by hand on paper.
                    dr("FIELD4") = "                      ข้าพเจ้า                " & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) _
                    & "            แพทย์ปริญญา (ก) " & vbCrLf & "เป็นแพทย์ซึ่งได้ขึ้นทะเบียนรับอนุญาตให้เป็นผู้ประกอบโรคศิลปะ (ข) สาขาเวชกรรม เลขที่ " _
                    & Lc_Business.SELECT_NAME_POSITION_ID(txtPROVIDER.Text) & vbCrLf & "ตำแหน่งหน้าที่ หรือหน้าที่ประจำ          " _
                    & Lc_Business.SELECT_NAME_HOSPITAL(vHmain) & "          ได้ทำการตรวจร่างกาย" & vbCrLf & "ของ        " _
                    & txtName.Text & "  " & txtLName.Text & "         เมื่อวันที่       " & Date.ParseExact(CDbl(dr1!DATE_SERV.ToString.Substring(0, 4)) + 543 & dr1!DATE_SERV.ToString.Substring(4, 4), "yyyyMMdd",
                                                   CultureInfo.CurrentCulture).ToString("d MMMM gg yyyy") & "  " _
                    & vbCrLf & "ว่าเป็นโรค ................................................................................................................................................" & vbCrLf _
                    & "....................................................................................................................................................................." & vbCrLf _
                    & "....................................................................................................................................................................." & vbCrLf _
                    & "เห็นว่า (ค)....................................................................................................................................................." & vbCrLf _
                    & "....................................................................................................................................................................." & vbCrLf _
                    & "....................................................................................................................................................................." & vbCrLf _
                    & "....................................................................................................................................................................." & vbCrLf _
                    & vbCrLf & vbCrLf _
                    & "...........................................                                              ......................................................" & vbCrLf _
                    & "    (ลายมือผู้รับการตรวจ)                                                           (แพทย์ผู้ตรวจ)" & vbCrLf _
                    & vbCrLf & "หมายเหตุ " & vbCrLf _
                    & "         (ก) แสดงตำแหน่งหรือวิทยะฐานะ เช่น เป้นแพทย์ประกาศนียบัตร ปริญญาหรือแพทย์สาธารณสุข " & vbCrLf _
                    & "         (ข) ให้แสดงว่าเป็นผู้ได้รับอนุญาตให้เป็นผู้ประกอบโรคศิลปะ แผนปัจจุบันชั้น 1 หรือแผนโบราณ" & vbCrLf _
                    & "             เพราะใบบางจังหวัดไม่มีแพทย์แผนปัจจุบันชั้น 1 " & vbCrLf _
                    & "         (ค) ให้แพทย์ลงความเห็นว่าผู่้ที่ให้มาตรวจนั้น ยังสามารถหรือสมควรปฎิบัติงานต่อไปหรือไม่ " & vbCrLf


                    dr("FIELD5") = "ใบรับรองแพทย์"

                    ds.Rows.Add(dr)

                Next

                ' The table is attached only after every diagnosis row has been added, so a
                ' failure partway through leaves dsRpt2 empty and exits with "Error PRINT7".
                dsRpt2.Tables.Add(ds)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error PRINT7", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

        Dim frmReportView As New frmReportView
        Dim report_param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' This path uses the same viewer setup as Anamai55 but loads the certificate layout and
        ' binds dsRpt2.
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMedCer2.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        ' Prepare a DataSource variable for Local Report.  
        ' Contains the dataset definitions.  
        frmReportView.ReportViewer1.LocalReport.EnableExternalImages = True

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If strForTest = "1" Then
            Exit Sub
        Else
            frmReportView.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The two delete checkboxes are kept mutually exclusive only when one of them is checked;
    ''' unchecking one leaves the other as it is.
    ''' </summary>
    Private Sub chkDelService_Click(sender As Object, e As EventArgs) Handles chkDelService.Click
        If chkDelService.Checked = True Then
            chkDelete.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of chkDelService_Click, so at most one of the two boxes ends up checked after a
    ''' click.
    ''' </summary>
    Private Sub chkDelete_Click(sender As Object, e As EventArgs) Handles chkDelete.Click
        If chkDelete.Checked = True Then
            chkDelService.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' A referral can only be opened after the visit has been saved, because sSEQ must be set. The
    ''' person is handed over through pPID.
    ''' </summary>
    Private Sub cmdThaiRefer_Click(sender As Object, e As EventArgs) Handles cmdThaiRefer.Click
        If sSEQ = "" Then
            MessageBox.Show("กรุณาบันทึกการให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If txtREFEROUTHOSP.Text.Replace("_", "") = "" Then
        End If

        pPID = txtPID.Text
        Dim frmThaiRefer As New frmThaiRefer
        frmThaiRefer.ShowDialog()

    End Sub

    ''' <summary>
    ''' Reads connection settings from row ROWID '01' of l_config_mypcu_pro into the G_DB*3 globals
    ''' and then tries to connect through Lc_DataAcc3. cmdHxDrugOther is enabled only when
    ''' getDB_Conn_db3 returns True; a missing row, a False result or an exception all disable it.
    ''' </summary>
    Private Sub Conntest()
        Cursor.Current = Cursors.WaitCursor

        Dim strHOST As String = ""
        Dim strUSERNAME As String = ""
        Dim strPASSWORD As String = ""
        Dim strPORT As String = ""
        Dim strDATABASENAME As String = ""

        Dim ds As DataSet

        ds = Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        If ds.Tables(0).Rows.Count > 0 Then
            strHOST = ds.Tables(0).Rows(0)!HOST
            strUSERNAME = ds.Tables(0).Rows(0)!USERNAME
            strPASSWORD = ds.Tables(0).Rows(0)!PASSWORD
            strPORT = ds.Tables(0).Rows(0)!PORT
            strDATABASENAME = ds.Tables(0).Rows(0)!DATABASENAME

            ' The settings are copied to the globals before getDB_Conn_db3 is called, so the
            ' connection attempt sees the values just read.
            G_DBIPServer3 = strHOST
            G_DBPortServer3 = strPORT
            G_DBUserName3 = strUSERNAME
            G_DBPassword3 = strPASSWORD
            G_DBName3 = strDATABASENAME

            Try
                If Lc_DataAcc3.getDB_Conn_db3 = True Then
                    cmdHxDrugOther.Enabled = True

                Else
                    cmdHxDrugOther.Enabled = False
                End If
            Catch ex As Exception
                cmdHxDrugOther.Enabled = False
            End Try
        Else
            cmdHxDrugOther.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The rehab dialog reads the person, service date and provider from module variables, so all
    ''' three are set before it opens.
    ''' </summary>
    Private Sub cmdRehab_Click(sender As Object, e As EventArgs) Handles cmdRehab.Click
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        sPROVIDER = txtPROVIDER.Text
        Dim frmRehabService As New frmRehabService()
        frmRehabService.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens drug history from the external database only for a logged-in provider and a person
    ''' with a CID. Any answer to the OKCancel box exits, and both a False connection result and an
    ''' exception show the same message.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim sProvider As String = Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If sProvider = "" Then
            MessageBox.Show("ไม่สามารถดูข้อมูลได้ เนื่องจากไม่ใช่ผู้ให้บริการ", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If txtCID.Text = "" Then
            MessageBox.Show("กำหนดข้อมูลบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Try
            If Lc_DataAcc3.getDB_Conn_db3 = True Then
                ' vCID carries the person to frmDrugOtherHx and is reset to empty once the modal
                ' dialog returns.
                vCID = txtCID.Text
                Dim frmDrugOtherHx As New frmDrugOtherHx
                frmDrugOtherHx.ShowDialog()
                vCID = ""
            Else
                MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the person's most recent CVD risk band on Label98, taken from the newest n_cvd row by
    ''' DATE_SERV with STATUS_AF '1'. Codes "1" to "5" map to bands from green to indian red; any
    ''' other code leaves the label's previous text and colour unchanged. When there are no rows,
    ''' the label is reset to plain text on the system colour.
    ''' </summary>
    Private Sub CheckCVD()
        Dim dss As DataSet
        dss = Lc_Business.SELECT_TABLE("*", " n_cvd ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF = '1' ORDER BY DATE_SERV DESC ")

        If dss.Tables(0).Rows.Count > 0 Then

            ' vChecked is an Object compared with strings through late binding, so a stored "3"
            ' shows "20 - <30%" on orange.
            Dim vChecked As Object = dss.Tables(0).Rows(0)!CVD

            If vChecked = "1" Then
                Label98.Text = "CVD risk" & vbCrLf & "<10%"
                Label98.BackColor = Color.GreenYellow
            ElseIf vChecked = "2" Then
                Label98.Text = "CVD risk" & vbCrLf & "10 - <20%"
                Label98.BackColor = Color.Yellow
            ElseIf vChecked = "3" Then
                Label98.Text = "CVD risk" & vbCrLf & "20 - <30%"
                Label98.BackColor = Color.Orange
            ElseIf vChecked = "4" Then
                Label98.Text = "CVD risk" & vbCrLf & "30 - <40%"
                Label98.BackColor = Color.Tomato
            ElseIf vChecked = "5" Then
                Label98.Text = "CVD risk" & vbCrLf & " >40% "
                Label98.BackColor = Color.IndianRed
            End If


        Else
            Label98.Text = "CVD risk"
            Label98.BackColor = SystemColors.Control

        End If
    End Sub

    ''' <summary>
    ''' frmCVD receives the person through cvdPID rather than a constructor argument.
    ''' </summary>
    Private Sub Label98_Click(sender As Object, e As EventArgs) Handles Label98.Click
        cvdPID = txtPID.Text

        Dim frmCVD As New frmCVD()
        frmCVD.ShowDialog()
    End Sub

    ''' <summary>
    ''' The panel and Label95 open the same pingpong view for the current person.
    ''' </summary>
    Private Sub PanelPingpong_Click(sender As Object, e As EventArgs) Handles PanelPingpong.Click
        pingpongPID = txtPID.Text

        Dim frmShowPingpong As New frmShowPingpong()
        frmShowPingpong.ShowDialog()
    End Sub

    Private Sub Label95_Click(sender As Object, e As EventArgs) Handles Label95.Click
        pingpongPID = txtPID.Text

        Dim frmShowPingpong As New frmShowPingpong()
        frmShowPingpong.ShowDialog()
    End Sub

    ''' <summary>
    ''' For ages 15 to 49 in tmpAge, asks whether to record reproductive-age women data when the
    ''' person matches the m_person filter and has no m_women update within the last year.
    ''' </summary>
    Private Sub CheckWOMEN()

        If (tmpAge >= 15 And tmpAge <= 49) Then

            Dim fiscalYear As String

            ' The year prefix of MySQL_Sysdate is reduced by 543 and joined to its month and day.
            ' For "25670315" this gives "20240315", and subtracting 10000 then gives 20230315, the
            ' same date one year earlier.
            fiscalYear = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
            fiscalYear = fiscalYear - 10000

            Dim dssPer As DataSet
            ' The person must match the fixed TYPEAREA, DISCHARGE, SEX, MSTATUS and STATUS_AF
            ' codes, otherwise no prompt is shown.
            dssPer = Lc_Business.SELECT_TABLE("PID", "m_person", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND TYPEAREA IN('1','3','5') AND DISCHARGE = '9' AND SEX = '2' AND MSTATUS = '2' AND STATUS_AF <> '8'  ")

            If dssPer.Tables(0).Rows.Count > 0 Then


                Dim dss As DataSet
                ' The first eight characters of D_UPDATE are compared with the unquoted yyyyMMdd
                ' number, so only updates after the cutoff count.
                dss = Lc_Business.SELECT_TABLE("PID", "m_women", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'  AND SUBSTR(D_UPDATE,1,8) > " & fiscalYear & " ")


                ' The prompt appears only when no qualifying update exists. Answering Yes opens
                ' frmWomenAdd with the person in pPID.
                If dss.Tables(0).Rows.Count = 0 Then
                    Dim thisQuestion As DialogResult = MessageBox.Show("คุณต้องการบันทึกข้อมูลหญิงวัยเจริญพันธุ์ (WOMEN) หรือไม่" & vbCrLf _
                  & "เนื่องจากข้อมูลไม่ได้ปรับปรุงมามากกว่า 1 ปี?", vProgram, MessageBoxButtons.YesNo)

                    If thisQuestion = Windows.Forms.DialogResult.Yes Then
                        pPID = txtPID.Text
                        Dim frmWomenAdd As New frmWomenAdd()
                        frmWomenAdd.ShowDialog()
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' For ages 30 to 70 in tmpAge, asks whether to record a self breast exam when the person
    ''' matches the m_person filter and has no n_breast entry dated within the last 30 days.
    ''' </summary>
    Private Sub CheckBreast()

        If (tmpAge >= 30 And tmpAge <= 70) Then

            Dim fiscalYear As String

            ' Here fiscalYear holds today's yyyyMMdd date with no year subtracted, because it is
            ' used as the reference date for DATEDIFF.
            fiscalYear = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

            Dim dss As DataSet
            dss = Lc_Business.SELECT_TABLE("PID", "m_person", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND TYPEAREA IN('1','3','5') AND DISCHARGE = '9' AND SEX = '2'  AND STATUS_AF <> '8'  ")

            If dss.Tables(0).Rows.Count > 0 Then

                Dim dsd As DataSet
                ' HAVING keeps the person's group only when the latest DATE_SERV is less than 30
                ' days before the reference date. An empty result therefore means either an older
                ' exam or no exam at all, and both cases lead to the prompt.
                dsd = Lc_Business.SELECT_TABLE("DATEDIFF('" & fiscalYear & "',MAX(DATE_SERV))  AS AMOUNT_DATE", "n_breast", " WHERE PID = '" _
                                                & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'   GROUP BY PID HAVING DATEDIFF('" & fiscalYear & "',MAX(DATE_SERV))  < 30")


                If dsd.Tables(0).Rows.Count = 0 Then
                    Dim thisQuestion As DialogResult = MessageBox.Show("คุณต้องการบันทึกข้อมูลการตรวจเต้านมด้วยตนเอง" _
                  & "หรือไม่" & vbCrLf _
                  & "เนื่องจากข้อมูลไม่ได้สำรวจมามากกว่า 1 เดือน หรือไม่เคยสำรวจ?", "การตรวจเต้านมด้วยตนเอง", MessageBoxButtons.YesNo)

                    If thisQuestion = Windows.Forms.DialogResult.Yes Then
                        pPID = txtPID.Text
                        ' frmBreastService receives both the person and the display name through
                        ' module variables, so both are set before it opens.
                        sName = txtName.Text & " " & txtLName.Text
                        Dim frmBreastService As New frmBreastService()
                        frmBreastService.ShowDialog()
                    End If
                End If


            End If
        End If

    End Sub
End Class
