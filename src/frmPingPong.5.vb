' Turns query results into flat string tables for two local reports and shows them in a report
' viewer, and keeps the filter checkboxes and options in step. Print1 fills dsRpt with one row per
' area from a summary DataSet, and Print2 fills dsRpt2 with one row per person, decoding names and
' ID and working out age. cmdPrintReport1_Click and cmdPrintReport2_Click bind table 0 of dsRpt or
' dsRpt2 to an RDLC file, so the matching Print method must have run on non-empty data first. The
' option and button handlers re-run ShowData or ShowData2, and the chkType handlers keep
' optTYPEALL in step with the seven type checkboxes.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Security.Cryptography
Partial Public Class frmPingPong
    Inherits System.Windows.Forms.Form

#Region "Report Line Listing"
    'ทำรายงาน ลิลลี่ตามตำบลที่เลือก
    Private Sub Print1(ByVal ds As DataSet)
        ' With no input rows nothing is touched, so dsRpt keeps whatever table an earlier call
        ' left in it.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim row As String() = Nothing
            ' Every column is a string named FIELD1 to FIELD13, and this table is what the report
            ' in cmdPrintReport1_Click receives, so renaming a column cuts it off from the report.
            Dim tb1 As New DataTable
            tb1.Clear()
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

            tb1.Columns.Add(col1)
            tb1.Columns.Add(col2)
            tb1.Columns.Add(col3)
            tb1.Columns.Add(col4)
            tb1.Columns.Add(col5)
            tb1.Columns.Add(col6)

            tb1.Columns.Add(col7)
            tb1.Columns.Add(col8)
            tb1.Columns.Add(col9)
            tb1.Columns.Add(col10)
            tb1.Columns.Add(col11)
            tb1.Columns.Add(col12)
            tb1.Columns.Add(col13)

            Dim Hospcode As String = ""
            Dim tmpHname As String = ""

            Try
                ' Each input row gives one output row; the header texts in FIELD1, FIELD2, FIELD12
                ' and FIELD13 are repeated on every row so the report can take them from any row.
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    Dim r As DataRow

                    r = ds.Tables(0).Rows(i)
                    ' dsRpt is emptied inside the loop, so if any row fails the catch below leaves
                    ' dsRpt with no table at all.
                    dsRpt.Tables.Clear()

                    Dim xrow As DataRow = tb1.NewRow

                    ' The short unit prefix in vHname is swapped for its long form for the report
                    ' heading.
                    xrow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ' The date range is copied from the text of Label4 and Label5 exactly as they
                    ' show it.
                    xrow("FIELD2") = "ข้อมูลตั้งแต่วันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    ' A TAMBON of "000000" gets the fixed out-of-area label; otherwise the tambon
                    ' name from Lc_Business is followed by the village number, and CInt with
                    ' format "0" drops leading zeros, so VILLAGE "03" prints as 3.
                    If r("TAMBON") <> "000000" Then
                        xrow("FIELD3") = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(r("TAMBON")) & " หมู่ " & CInt(r("VILLAGE")).ToString("0")
                    Else
                        xrow("FIELD3") = "นอกเขตฯ"
                    End If
                    ' TYPE1 to TYPE7 and SUm_ALL are copied unchanged into FIELD4 to FIELD11, so
                    ' the query must return all eight columns.
                    xrow("FIELD4") = r("TYPE1")
                    xrow("FIELD5") = r("TYPE2")
                    xrow("FIELD6") = r("TYPE3")
                    xrow("FIELD7") = r("TYPE4")
                    xrow("FIELD8") = r("TYPE5")
                    xrow("FIELD9") = r("TYPE6")
                    xrow("FIELD10") = r("TYPE7")
                    xrow("FIELD11") = r("SUm_ALL")

                    ' The report and chart titles depend on which of optNCDall, optDM or optHT is
                    ' checked when this runs.
                    If optNCDall.Checked = True Then
                        xrow("FIELD12") = "รายงานผลการวิเคราะห์ข้อมูลการคัดกรองและจำแนกผู้ป่วยเบาหวาน ความดันฯ (ตามรูปแบบปิงปอง 7 สี)"
                        xrow("FIELD13") = "แผนภูมิแสดงผลการคัดกรองและจำแนกผู้ปวยเบาหวาน ความดันฯ จำแนกตามกลุ่มต่างๆ และหมู่บ้าน"
                    ElseIf optDM.Checked = True Then
                        xrow("FIELD12") = "รายงานผลการวิเคราะห์ข้อมูลการคัดกรองและจำแนกผู้ป่วยเบาหวาน (ตามรูปแบบปิงปอง 7 สี)"
                        xrow("FIELD13") = "แผนภูมิแสดงผลการคัดกรองและจำแนกผู้ปวยเบาหวาน จำแนกตามกลุ่มต่างๆ และหมู่บ้าน"
                    ElseIf optHT.Checked = True Then
                        xrow("FIELD12") = "รายงานผลการวิเคราะห์ข้อมูลการคัดกรองและจำแนกผู้ป่วยความดัน (ตามรูปแบบปิงปอง 7 สี)"
                        xrow("FIELD13") = "แผนภูมิแสดงผลการคัดกรองและจำแนกผู้ปวยความดันฯ จำแนกตามกลุ่มต่างๆ และหมู่บ้าน"
                    End If
                    tb1.Rows.Add(xrow)

                Next

                dsRpt.Tables.Add(tb1)


            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

    End Sub

    'Print SReport 2
    Private Sub Print2(ByVal ds As DataSet)
        ' Builds the per-person list for dsRpt2 with the same thirteen string columns; with no
        ' input rows dsRpt2 is left as it was.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim row As String() = Nothing
            Dim tb1 As New DataTable
            tb1.Clear()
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

            tb1.Columns.Add(col1)
            tb1.Columns.Add(col2)
            tb1.Columns.Add(col3)
            tb1.Columns.Add(col4)
            tb1.Columns.Add(col5)
            tb1.Columns.Add(col6)

            tb1.Columns.Add(col7)
            tb1.Columns.Add(col8)
            tb1.Columns.Add(col9)
            tb1.Columns.Add(col10)
            tb1.Columns.Add(col11)
            tb1.Columns.Add(col12)
            tb1.Columns.Add(col13)

            Dim SCREEN_TYPE As String = ""
            Dim TYPE_NAME As String = ""
            Dim AGE As String = Nothing
            Try
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    Dim r As DataRow = ds.Tables(0).Rows(i)
                    dsRpt2.Tables.Clear()

                    Dim xrow As DataRow = tb1.NewRow

                    xrow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    xrow("FIELD2") = "ข้อมูลตั้งแต่วันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                    ' FIELD3 is a running number from 1 in input order, so sorting must be done by
                    ' the query.
                    xrow("FIELD3") = (i + 1).ToString

                    ' Codes "1" to "7" map to the seven group labels, from normal and at risk
                    ' through sick levels 0 to 3 to complications.
                    If r("SCREEN_TYPE") = "1" Then
                        SCREEN_TYPE = "ปกติ"
                    ElseIf r("SCREEN_TYPE") = "2" Then
                        SCREEN_TYPE = "เสี่ยง"
                    ElseIf r("SCREEN_TYPE") = "3" Then
                        SCREEN_TYPE = "ป่วย 0"
                    ElseIf r("SCREEN_TYPE") = "4" Then
                        SCREEN_TYPE = "ป่วย 1"
                    ElseIf r("SCREEN_TYPE") = "5" Then
                        SCREEN_TYPE = "ป่วย 2"
                    ElseIf r("SCREEN_TYPE") = "6" Then
                        SCREEN_TYPE = "ป่วย 3"
                    ElseIf r("SCREEN_TYPE") = "7" Then
                        SCREEN_TYPE = "มีโรคแทรก"
                    End If
                    xrow("FIELD4") = SCREEN_TYPE


                    ' The title prefix comes from Lc_Business when PRENAME is present and is
                    ' placed directly before the decoded first name.
                    If IsDBNull(r("PRENAME")) = False Then
                        TYPE_NAME = Lc_Business.SELECT_NAME_PRENAME(r("PRENAME"))
                    Else
                        TYPE_NAME = ""
                    End If

                    ' NAME and LNAME are passed through Decode; any failure here, including a null
                    ' value, only puts the error text into this row instead of ending the report.
                    Try
                        xrow("FIELD5") = TYPE_NAME & Decode(r("NAME")) & " " & Decode(r("LNAME"))

                    Catch ex As Exception
                        xrow("FIELD5") = "ข้อมูลผิดพลาด"
                    End Try

                    ' BIRTH is read as a yyyyMMdd string; 543 is added to its year, so "19900115"
                    ' becomes "25330115" before parsing.
                    If IsDBNull(r("BIRTH")) = False Then

                        Dim tmpBirth As String = (CDbl(r("BIRTH").ToString.Substring(0, 4)) + 543) & r("BIRTH").ToString.Substring(4, 4)


                        ' The parsed year is read in the current culture's calendar, so the 543
                        ' shift only gives the right date where that calendar counts years that
                        ' way; a string that does not parse throws to the outer catch and ends the
                        ' whole report.
                        Dim sdate As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                        If CheckDate(sdate.ToString("dd/MM/yyyy")) = True Then
                            Dim d As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim yr As Integer = 0, mh As Integer = 0, dd As Integer = 0
                            ' The elapsed span is turned into a DateTime counted from 1 January of
                            ' year 1, so Year minus 1 is the number of full years; someone born 10
                            ' years and 2 months ago gives year 11 and an age of 10, and a birth
                            ' date after now gives the invalid-date text.
                            If d < Date.Now Then
                                Dim diff0 As TimeSpan = Date.Now - d
                                Dim diff As DateTime = New DateTime(diff0.Ticks)
                                yr = diff.Year - 1
                                mh = diff.Month - 1
                                dd = diff.Day - 1
                                AGE = yr.ToString
                            Else
                                AGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            AGE = ""
                        End If
                    Else
                        AGE = ""
                    End If

                    xrow("FIELD6") = AGE

                    ' A null HOUSE1 marks someone outside the area; otherwise the address is house
                    ' number, village without leading zeros, and the tambon name looked up by the
                    ' joined changwat, ampur and tambon codes.
                    If IsDBNull(r("HOUSE1")) = True Then
                        xrow("FIELD7") = "นอกเขตรับผิดชอบฯ"
                    Else
                        xrow("FIELD7") = r("HOUSE1") & " ม." & CInt(r("VILLAGE1")).ToString("0") & Lc_Business.SELECT_NAME_ADDRESS_TAMBON(r("CHANGWAT1") & r("AMPUR1") & r("TAMBON1"))
                    End If


                    ' DATE_SERV gets the same plus-543 shift as BIRTH and is shown in the "d MMM
                    ' yyyy" pattern of the current culture; a null or empty value gives an empty
                    ' field.
                    If IsDBNull(r("DATE_SERV")) = False Then
                        If r("DATE_SERV") <> "" Then
                            xrow("FIELD8") = Date.ParseExact((CDbl(r("DATE_SERV").ToString.Substring(0, 4)) + 543) & r("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy").ToString
                        Else
                            xrow("FIELD8") = ""
                        End If
                    Else
                        xrow("FIELD8") = ""
                    End If


                    ' Blood pressure is shown as SBP/DBP, such as 130/85, only when both values
                    ' are present; otherwise the field is empty.
                    If IsDBNull(r("SBP")) = False And IsDBNull(r("DBP")) = False Then
                        xrow("FIELD9") = r("SBP") & "/" & r("DBP")
                    Else
                        xrow("FIELD9") = ""
                    End If


                    If IsDBNull(r("FBS")) = False Then
                        xrow("FIELD10") = r("FBS")
                    Else
                        xrow("FIELD10") = ""
                    End If


                    If IsDBNull(r("HA1C")) = False Then
                        xrow("FIELD11") = r("HA1C")
                    Else
                        xrow("FIELD11") = ""
                    End If

                    ' CID is decoded without its own Try, so a Decode failure here goes to the
                    ' outer catch and leaves dsRpt2 with no table.
                    If IsDBNull(r("CID")) = False Then
                        xrow("FIELD12") = Decode(r("CID"))
                    Else
                        xrow("FIELD12") = ""
                    End If

                    ' The list title depends on which of the four NCD options is checked,
                    ' including the combined DM and HT option.
                    If optNCDall.Checked = True Then
                        xrow("FIELD13") = "รายชื่อผลการวิเคราะห์ข้อมูลการคัดกรองและจำแนกผู้ป่วยเบาหวาน ความดันฯ (ตามรูปแบบปิงปอง 7 สี)"
                    ElseIf optDM.Checked = True Then
                        xrow("FIELD13") = "รายชื่อผลการวิเคราะห์ข้อมูลการคัดกรองและจำแนกเฉพาะผู้ป่วยเบาหวาน (ตามรูปแบบปิงปอง 7 สี)"
                    ElseIf optHT.Checked = True Then
                        xrow("FIELD13") = "รายชื่อผลการวิเคราะห์ข้อมูลการคัดกรองและจำแนกเฉพาะผู้ป่วยความดัน (ตามรูปแบบปิงปอง 7 สี)"
                    ElseIf optDMHT.Checked = True Then
                        xrow("FIELD13") = "รายชื่อผลการวิเคราะห์ข้อมูลการคัดกรองและจำแนกเฉพาะผู้ป่วยเบาหวานกับความดันฯ ร่วมกัน (ตามรูปแบบปิงปอง 7 สี)"
                    End If


                    tb1.Rows.Add(xrow)

                Next

                ' dsRpt2 gets its table only after every row has been built, so a failed row means
                ' nothing is printed.
                dsRpt2.Tables.Add(tb1)


            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Needs dsRpt to hold a table from Print1; Tables(0) is read with no check.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim report1 As New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPingPong.rdlc"
        ' Clearing first leaves exactly one data source, and its name has to be the dataset name
        ' inside rptPingPong.rdlc or the report finds no data.
        frm.ReportViewer1.LocalReport.DataSources.Clear()  ' // don't forget this

        CurrentReportDataSource.Name = "DataSet20F" ' // this must match dataset name which found in RDLC by right clicking -> data source menu 
        ' CurrentReportDataSource is shared by both print buttons, so its Name and value are set
        ' again on every click.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1" the viewer is fully set up but never shown.
        If strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub


    ''' <summary>
    ''' Each view option click only calls ShowData again with the new option state.
    ''' </summary>
    Private Sub optAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.Click
        ShowData()
    End Sub

    Private Sub optSex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSex.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Checking optTYPEALL ticks all seven type boxes; the chkType handlers below do the reverse
    ''' direction.
    ''' </summary>
    Private Sub optTYPEALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTYPEALL.Click
        chkType1.Checked = True
        chkType2.Checked = True
        chkType3.Checked = True
        chkType4.Checked = True
        chkType5.Checked = True
        chkType6.Checked = True
        chkType7.Checked = True

    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim report1 As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPingPongName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()  ' // don't forget this

        CurrentReportDataSource.Name = "DataSet20F" ' // this must match dataset name which found in RDLC by right clicking -> data source menu 
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

#End Region


    Private Sub chkType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType1.Click
        ' optTYPEALL stays checked only while all seven boxes are ticked; clearing any one clears
        ' it, and this same test is repeated in each of the seven handlers.
        If chkType1.Checked = False Or chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If

    End Sub

    Private Sub chkType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType2.Click
        If chkType1.Checked = False Or chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If

    End Sub

    Private Sub chkType3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType3.Click
        If chkType1.Checked = False Or chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If

    End Sub

    Private Sub chkType4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType4.Click
        If chkType1.Checked = False Or chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If

    End Sub

    Private Sub chkType5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType5.Click
        If chkType1.Checked = False Or chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If

    End Sub

    Private Sub chkType6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType6.Click
        If chkType1.Checked = False Or chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If

    End Sub

    Private Sub chkType7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkType7.Click
        If chkType1.Checked = False Or chkType2.Checked = False Or chkType3.Checked = False Or chkType4.Checked = False Or chkType5.Checked = False Or chkType6.Checked = False Or chkType7.Checked = False Then
            optTYPEALL.Checked = False
        Else
            optTYPEALL.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' tmpVillage is cleared before ShowData2 runs.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        tmpVillage = ""
        ShowData2()

    End Sub

    Private Sub optNCDall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNCDall.Click
        ShowData()

    End Sub


    ''' <summary>
    ''' Switching to the diabetes-only option reloads through ShowData, the same as the other NCD
    ''' options.
    ''' </summary>
    Private Sub optDm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDM.Click
        ShowData()
    End Sub

    Private Sub optHT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHT.Click
        ShowData()
    End Sub

    Private Sub optDMHT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDMHT.Click


        ShowData()

    End Sub

    ''' <summary>
    ''' pPID takes the text of sub-item 1 of each selected item, so with several selected the last
    ''' one wins; with none selected pPID keeps its current value.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        Dim i As Integer
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim ListViewItem = ListView2.SelectedItems(i)
            pPID = ListViewItem.SubItems(1).Text
        Next

        ' pPID is set before frmChronicEdit opens and cleared after the dialog closes, so it holds
        ' the chosen row only while that dialog is open.
        If pPID <> "" Then
            Dim oFrm As New frmChronicEdit
            oFrm.ShowDialog()
            pPID = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens frmPingpongGIS as a modal dialog and waits until it closes.
    ''' </summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        Dim oFrm As New frmPingpongGIS
        oFrm.ShowDialog()
    End Sub
End Class
