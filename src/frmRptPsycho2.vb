' Lists one month's mental-health service visits in a ListView and prints the same rows through a
' local RDLC report. The load handler builds the grid columns, and every radio-button click calls
' ShowData. ShowData turns the checked options into SQL filter fragments, runs the query for the
' month in sMONTH_SERV and hands the rows to DisplayData. DisplayData fills the ListView and, in
' the same pass, a ten-column string table that it stores in dsRpt. cmdPrint1 reads
' dsRpt.Tables(0), which exists only after DisplayData has finished a pass.
Imports Microsoft.Reporting.WinForms

Public Class frmRptPsycho2

    ''' <summary>
    ''' Holds the report table built by DisplayData; its table list is cleared and refilled on each
    ''' pass, so it always reflects the most recent successful display.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so cmdPrint1 sets Name and Value late-bound; the same instance is reused
    ''' on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource()

    Private Sub frmRptPsycho2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The caption joins a fixed Thai heading with the month name in sMONTH_NAME, the same text
        ' DisplayData writes into FIELD1 of each report row.
        Me.Text = "รายชื่อผู้ที่มารับบริการทางสุขภาพจิต ประจำเดือน " & sMONTH_NAME

        With ListView1
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' Width 0 hides the birth-date column but keeps its slot, so DisplayData must still
            ' add a subitem here for the age, service-date and diagnosis columns to line up.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 90, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 350, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

   
    ''' <summary>
    ''' Rebuilds the list for the current month and option selection; it is the only path that calls
    ''' DisplayData.
    ''' </summary>
    Private Sub ShowData()

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim FilterPid As String = ""
        Dim FilterPTYPE As String = ""

        ' Neither option checked leaves FilterPid empty, which gives the same result as optAll.
        If optAll.Checked = True Then
            FilterPid = ""
        ElseIf optNew.Checked = True Then
            FilterPid = " AND PID_NEW = '1' "
        End If

        ' Each diagnosis option adds one AND clause to the WHERE text; optF0 or no checked option
        ' adds nothing. optF6 matches codes starting F30 or F31 plus exactly F340, and optF7
        ' matches F32, F33, F38 and F39 plus exactly F341.
        If optF0.Checked = True Then
            FilterPTYPE = ""
        ElseIf optF1.Checked = True Then
            FilterPTYPE = " AND DIAGCODE = 'Z133' "
        ElseIf optF2.Checked = True Then
            FilterPTYPE = " AND DIAGCODE = 'X84' "
        ElseIf optF3.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'X6%' "
        ElseIf optF4.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F2%' "
        ElseIf optF5.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F4%' "
        ElseIf optF6.Checked = True Then
            FilterPTYPE = " AND (DIAGCODE LIKE 'F30%' OR DIAGCODE LIKE 'F31%' OR DIAGCODE = 'F340')  "
        ElseIf optF7.Checked = True Then
            FilterPTYPE = " AND (DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%' OR DIAGCODE = 'F341' OR DIAGCODE LIKE 'F38%' OR DIAGCODE LIKE 'F39%')  "
        ElseIf optF8.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F7%' "
        ElseIf optF9.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'G4%' "
        ElseIf optF10.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F1%' "
        ElseIf optF11.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F0%' "
        ElseIf optF12.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F5%' "
        ElseIf optF13.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F6%' "
        ElseIf optF14.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F8%' "
        ElseIf optF15.Checked = True Then
            FilterPTYPE = " AND DIAGCODE LIKE 'F9%' "

        End If

        ' Joins service rows to person and ICD-10 lookup rows; the month test keeps rows whose
        ' DATE_SERV starts with the six characters in sMONTH_SERV, so a DATE_SERV in yyyyMMdd form
        ' matches on its yyyyMM part. Results are ordered by service date, then PID.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,CID,HN,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,DIAGCODE,DESC_ENG,DESC_THAI" _
                            , "r_psycho1 A JOIN m_person B ON(A.PID = B.PID) JOIN l_icd10 C ON(A.DIAGCODE = C.CODE)" _
                            , "WHERE SUBSTR(DATE_SERV,1,6) = '" & sMONTH_SERV & "'" & FilterPid & FilterPTYPE & "  ORDER BY DATE_SERV,A.PID ")

        ' With no rows DisplayData is skipped, so the list is cleared here; dsRpt keeps whatever
        ' the previous pass left in it.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)

            ' The "#,##0" format groups thousands, so 1234 rows shows as 1,234.
            Label7.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label7.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Writes each result row both to ListView1 and to dt1; every cell is added in column order, so
    ''' each branch below adds exactly one subitem per column, or two for the birth-date and age
    ''' pair.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strAry As String() = Nothing
        Dim lvt As ListViewItem
        Dim lvitem As String = ""
        Dim pid As String = ""
        Dim PrintDate As String = ""
        ' Parses the database clock in yyyyMMddHHmmss form; this runs before the Try, so a parse
        ' failure is not caught here.
        Dim NewDate As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim sPID As String = ""
        Dim strCID As String = ""
        Dim strPrename As String = ""
        Dim strFullname As String = ""
        Dim strDesc As String = ""
        Dim strAGE_Y As Integer = 0
        Dim strServDate As String = "" '---วันที่รับบริการ

        ' dt1 carries the report rows as ten string fields; FIELD1 and FIELD2 repeat the heading
        ' and unit name on every row.
        Dim dt1 As DataTable = New DataTable
        Dim dr1 As DataRow
        dt1.Clear()
        'สร้าง column 
        Dim column1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))

        dt1.Columns.Add(column1)
        dt1.Columns.Add(column2)
        dt1.Columns.Add(column3)
        dt1.Columns.Add(column4)
        dt1.Columns.Add(column5)
        dt1.Columns.Add(column6)
        dt1.Columns.Add(column7)
        dt1.Columns.Add(column8)
        dt1.Columns.Add(column9)
        dt1.Columns.Add(column10)

        Try

            ' BeginUpdate holds off repainting until EndUpdate after the loop, so many items are
            ' drawn once.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 ' ---- Start cells with 0 
                With ds.Tables(0).Rows(i)

                    ''---ข้อมูลผู้ป่วย------------------
                    lvitem = CStr(i + 1)

                    ' PID becomes the item's main text and the other columns are subitems; lvitem,
                    ' set from i + 1, is a running number starting at 1 that goes only to the
                    ' report.
                    If Not IsDBNull(.Item("PID")) Then
                        lvt = ListView1.Items.Add(.Item("PID")) '---PID
                        sPID = CStr(.Item("PID"))
                    Else
                        lvt = ListView1.Items.Add("-") '---PID
                    End If

                    If Not IsDBNull(.Item("HN")) Then
                        lvt.SubItems.Add(.Item("HN")) '---HN
                    Else
                        lvt.SubItems.Add("-") '---HN
                    End If

                    '---CID
                    If Not IsDBNull(.Item("CID")) Then
                        ' ---ทำการ Decode 13 หลัก
                        Try
                            ' A Decode failure shows the error text in the grid and blanks strCID,
                            ' so the report row gets an empty CID.
                            lvt.SubItems.Add(Decode(CStr(.Item("CID"))))

                            strCID = Decode(CStr(.Item("CID")))
                        Catch ex As Exception
                            lvt.SubItems.Add("มีข้อผิดพลาด!!!")
                            strCID = ""
                        End Try
                    Else
                        lvt.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("PRENAME")) Then
                        ' The prename code is resolved through ClsBusiness on every row, one
                        ' lookup per row.
                        strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(.Item("PRENAME"))) '---Prename
                    Else
                        strPrename = ""
                    End If
                    '---Fullname
                    Try
                        ' A null NAME or LNAME makes CStr throw, which lands in the Catch and
                        ' shows the error text instead of a name.
                        strFullname = strPrename & Decode(CStr(.Item("NAME"))) & " " & Decode(CStr(.Item("LNAME")))
                        lvt.SubItems.Add(strFullname)
                    Catch ex As Exception
                        lvt.SubItems.Add("มีข้อผิดพลาด!!!")
                        strFullname = ""
                    End Try

                    '---วันเดือนปีเกิด
                    If IsDBNull(.Item("BIRTH")) Then
                        lvt.SubItems.Add("")
                        lvt.SubItems.Add("")
                    Else
                        '****ตรวจสอบความถูกต้องของ วันเดือนเกิดก่อน
                        Dim s_Birthdate As String = CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543 & .Item("BIRTH").ToString.Substring(4, 4)

                        ' BIRTH is read as yyyyMMdd, and the line above adds 543 to the year
                        ' before parsing with CurrentCulture; for example, year 2000 becomes 2543
                        ' with the same month and day. CheckDate receives that date as dd/MM/yyyy.
                        If CheckDate(Date.ParseExact(s_Birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            Dim dob As Date = Date.ParseExact(s_Birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            Dim iMonth As Integer = 0
                            Dim iDate As Integer = 0
                            Dim AGE_STR As String = Nothing
                            ' The age comes from the elapsed ticks turned into a Date counted from
                            ' year 1, so subtracting 1 from its year, month and day gives
                            ' completed units. For example, a 400-day span gives year 2, month 2,
                            ' day 5, which is 1 year, 1 month and 4 days.
                            If dob < Now Then
                                Dim span As TimeSpan = Now - dob
                                Dim ageDate As New Date(span.Ticks)
                                '---เพื่อเอาไปใช้คิดอายุ
                                strAGE_Y = ageDate.Year - 1
                                iMonth = ageDate.Month - 1
                                iDate = ageDate.Day - 1
                                AGE_STR = strAGE_Y.ToString & " ปี " & iMonth.ToString & " เดือน " & iDate.ToString & " วัน "

                            Else
                                ' Only AGE_STR receives this text; the age column below shows
                                ' strAGE_Y.
                                AGE_STR = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            lvt.SubItems.Add(Date.ParseExact(s_Birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            ' The age column gets completed years only; AGE_STR's month and day
                            ' text is not placed in the grid.
                            lvt.SubItems.Add(CStr(strAGE_Y))

                        Else
                            ' When CheckDate rejects the date, two blanks still fill the
                            ' birth-date and age slots so the later columns stay aligned.
                            lvt.SubItems.Add("")
                            lvt.SubItems.Add("")
                        End If '**********ตรวจสอบวันเดือนเกิด

                    End If

                    '******วันที่ให้บริการ
                    If .Item("DATE_SERV") <> "" Then
                        ' DATE_SERV gets the same +543 year conversion as BIRTH; if the conversion
                        ' or parse throws, the service-date cell and strServDate are left blank.
                        Try
                            Dim Date_Serv As String = CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4) '---DATE_SERV
                            strServDate = Date.ParseExact(Date_Serv, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                            lvt.SubItems.Add(strServDate)
                        Catch ex As Exception
                            strServDate = ""
                            lvt.SubItems.Add("")
                        End Try
                    Else
                        lvt.SubItems.Add("")
                    End If
                    '******รหัสวินิจฉัย*****
                    If .Item("DIAGCODE") <> "" Then
                        ' A vICD10TH of "1" pairs the code with the Thai description, and any
                        ' other value uses the English one, giving text such as "(F320)" followed
                        ' by the description.
                        If vICD10TH = "1" Then
                            strDesc = "(" & .Item("DIAGCODE") & ")" & .Item("DESC_THAI")
                            lvt.SubItems.Add(strDesc)
                        Else
                            strDesc = "(" & .Item("DIAGCODE") & ")" & .Item("DESC_ENG")
                            lvt.SubItems.Add(strDesc)
                        End If
                    Else
                        strDesc = ""
                        lvt.SubItems.Add("")
                    End If

                    '***Insert ข้อมูลลง datatable ส่งเข้า report*******
                    dsRpt.Tables.Clear()
                    ' Each ListView item gets a matching report row that carries the same values
                    ' computed above.
                    dr1 = dt1.NewRow
                    dr1("FIELD1") = "รายชื่อผู้ที่มารับบริการทางสุขภาพจิต ประจำเดือน " & sMONTH_NAME
                    ' The reporting unit comes from vHname, with the abbreviation "รพ.สต."
                    ' replaced by its full Thai wording.
                    dr1("FIELD2") = "หน่วยงานที่รายงาน : " + vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr1("FIELD3") = lvitem
                    dr1("FIELD4") = sPID
                    dr1("FIELD5") = .Item("HN")
                    dr1("FIELD6") = strCID
                    dr1("FIELD7") = strFullname
                    dr1("FIELD8") = strAGE_Y
                    dr1("FIELD9") = strServDate
                    dr1("FIELD10") = strDesc
                    dt1.Rows.Add(dr1)


                    ' Items at even indexes (0, 2, 4 and so on) are tinted, giving alternating row
                    ' colours.
                    If lvt.Index Mod 2 = 0 Then
                        lvt.BackColor = Color.MintCream
                    End If

                End With ' --- End of Listview with Dataset' 
            Next

            ListView1.EndUpdate()
            ' dt1 is attached only after the loop ends; an exception skips this line, so dsRpt is
            ' left without a table.
            dsRpt.Tables.Add(dt1)

        Catch ex As Exception
            ' sPID holds the last non-null PID read, which points to the row being processed when
            ' the error occurred.
            MessageBox.Show(ex.Message & "PID = " & sPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Every option click re-runs the full query, so switching a filter always fetches fresh rows
    ''' from the database.
    ''' </summary>
    Private Sub optAll_Click(sender As System.Object, e As System.EventArgs) Handles optAll.Click
        ShowData()
    End Sub

    Private Sub optNew_Click(sender As System.Object, e As System.EventArgs) Handles optNew.Click
        ShowData()
    End Sub
    Private Sub optF0_Click(sender As System.Object, e As System.EventArgs) Handles optF0.Click
        ShowData()
    End Sub

    Private Sub optF1_Click(sender As System.Object, e As System.EventArgs) Handles optF1.Click
        ShowData()
    End Sub

    Private Sub optF2_Click(sender As System.Object, e As System.EventArgs) Handles optF2.Click
        ShowData()
    End Sub

    Private Sub optF3_Click(sender As System.Object, e As System.EventArgs) Handles optF3.Click
        ShowData()
    End Sub

    Private Sub optF4_Click(sender As System.Object, e As System.EventArgs) Handles optF4.Click
        ShowData()
    End Sub

    Private Sub optF5_Click(sender As System.Object, e As System.EventArgs) Handles optF5.Click
        ShowData()
    End Sub

    Private Sub optF6_Click(sender As System.Object, e As System.EventArgs) Handles optF6.Click
        ShowData()
    End Sub

    Private Sub optF7_Click(sender As System.Object, e As System.EventArgs) Handles optF7.Click
        ShowData()
    End Sub

    Private Sub optF8_Click(sender As System.Object, e As System.EventArgs) Handles optF8.Click
        ShowData()
    End Sub

    Private Sub optF9_Click(sender As System.Object, e As System.EventArgs) Handles optF9.Click
        ShowData()
    End Sub

    Private Sub optF10_Click(sender As System.Object, e As System.EventArgs) Handles optF10.Click
        ShowData()
    End Sub

    Private Sub optF11_Click(sender As System.Object, e As System.EventArgs) Handles optF11.Click
        ShowData()
    End Sub

    Private Sub optF12_Click(sender As System.Object, e As System.EventArgs) Handles optF12.Click
        ShowData()
    End Sub

    Private Sub optF13_Click(sender As System.Object, e As System.EventArgs) Handles optF13.Click
        ShowData()
    End Sub

    Private Sub optF14_Click(sender As System.Object, e As System.EventArgs) Handles optF14.Click
        ShowData()
    End Sub

    Private Sub optF15_Click(sender As System.Object, e As System.EventArgs) Handles optF15.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Prints whatever dsRpt holds from the last DisplayData pass.
    ''' </summary>
    Private Sub cmdPrint1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint1.Click
        Dim ReportForm As frmReportView = New frmReportView()
        Dim rptParam As New ReportParameter("RateId") ' AS PARAMETER NAME
        ' The report layout is loaded from the Reports folder beside the executable.
        ReportForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptPsycho2.rdlc"
        ReportForm.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name the rdlc layout expects, or the report cannot bind
        ' its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ReportForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is prepared but not shown.
        If ClsLicense.strForTest = "1" Then ' For PCU Test

        Else
            ReportForm.ShowDialog()
        End If


    End Sub

End Class
