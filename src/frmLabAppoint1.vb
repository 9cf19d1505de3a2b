' Lists the patients who have lab appointments on a chosen date, shows the lab tests booked for a
' selected patient, and prints the same patients as a report. A typed or picked date ends up in
' txtDATE_SERV. ShowData turns it into a query date and DisplayData fills ListView1. Clicking a
' row stores its PID and SEQ in form fields, which SearchLAB then reads to fill ListView2. Button1
' runs ShowData2 instead: it has DisplayData2 build a string-column table in dsRpt and binds that
' table to an RDLC report. In both paths RadioButton1 decides whether the date is matched against
' the appointment date or the service date.
Imports ClsBusiness.Lc_Business
Imports ClsConnect.Lc_Connect
Public Class frmLabAppoint1
    Dim tmpREmark As String = ""
    Dim tmpSEQ As String = ""
    Dim tmpSEQ2 As String = ""
    Dim tmpPID As String = ""

    'report
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Holds the report table that DisplayData2 fills and ShowData2 then binds; it is kept at form
    ''' level so the table survives between those two calls.
    ''' </summary>
    Private dsRpt As DataSet = New DataSet

    Private Sub frmLabAppoint1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two substrings join back into the first 14 characters of MySQL_Sysdate, which are
        ' parsed as yyyyMMddHHmmss; only day, month and year are shown, so the form opens on that
        ' value's date.
        txtDATE_SERV.Text = Date.ParseExact(MySQL_Sysdate.ToString.Substring(0, 4) & MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ' The first column has no header and carries the sex icon set in DisplayData; the SEQ
        ' column has width 0, so it stays hidden but still holds the value ListView1_Click reads
        ' as SubItems(3).
        With ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 160, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Column 0 has width 0 and receives the lab code, so the visible columns are the test
        ' description and the price.
        With ListView2
            .Columns.Add("", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 450, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


    End Sub

    Private Sub ShowData()
        'แสดงข้อมูลผู้นัด
        Dim sDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' Subtracts 543 from the four-digit year and keeps MMdd, relying on VB converting the
        ' substring to a number; for example, a year part of 2600 becomes 2057 in the query date.
        sDate = (sDate.ToString.Substring(0, 4) - 543) & sDate.ToString.Substring(4, 4)

        Dim ds As DataSet

        ' With RadioButton1 the date is compared with the appointment date; otherwise appointments
        ' are picked whose SEQ belongs to a service on that date. GROUP BY A.PID keeps one row per
        ' patient even when several tests are booked.
        If RadioButton1.Checked = True Then ''วันที่นัด
            ds = SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,A.APDATE,CID", " n_lab_appoint A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.APDATE = '" & sDate & "'   GROUP BY A.PID ORDER BY A.SEQ ")
        Else ''วันที่รับบริการ
            ds = SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,A.APDATE,CID", " n_lab_appoint A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.SEQ IN(SELECT SEQ FROM m_service WHERE DATE_SERV = '" & sDate & "')   GROUP BY A.PID ORDER BY A.SEQ ")
        End If

        ' On an empty result the list is cleared here, because DisplayData is not called, so rows
        ' from the previous date do not remain.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' The row count uses thousands separators; for example, 1234 rows display as 1,234.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim drow As DataRow
        Dim litem As ListViewItem
        Dim tmpPENAME As String = ""

        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ' BeginUpdate and EndUpdate suspend repainting of the list while all rows are added.
            ListView1.BeginUpdate()
            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(n)

                ' Image index 0 is used when SEX is "1" and index 1 for any other value; the item
                ' text stays empty, so only the icon shows in the first column.
                If drow.Item("SEX") = "1" Then litem = ListView1.Items.Add("", 0) Else litem = ListView1.Items.Add("", 1)

                If drow.Item("PID") <> "" Then litem.SubItems.Add(drow("PID")) Else litem.SubItems.Add("")

                ' The prefix is looked up from its code only when PRENAME is not null; NAME and
                ' LNAME pass through ModEnCrypt.Decode before they are joined for display.
                If Not IsDBNull(drow.Item("PRENAME")) Then tmpPENAME = SELECT_NAME_PRENAME(drow.Item("PRENAME"))
                litem.SubItems.Add(tmpPENAME & ModEnCrypt.Decode(drow.Item("NAME")) & " " & ModEnCrypt.Decode(drow.Item("LNAME")))

                If drow.Item("SEQ") <> "" Then litem.SubItems.Add(drow("SEQ")) Else litem.SubItems.Add("")

                ' Rows at even indices (0, 2, 4 and so on) get a tinted background.
                If litem.Index Mod 2 = 0 Then litem.BackColor = Color.MintCream

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try

            ' Enter reloads the list for the typed date; text that CDate cannot parse raises
            ' inside ShowData and is swallowed by the empty Catch.
            If (e.KeyCode = Windows.Forms.Keys.Enter) Then
                Call ShowData()

            Else

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If (e.KeyCode = Windows.Forms.Keys.Enter) Then

                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

                Call ShowData()

            Else

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Like the KeyDown and ValueChanged handlers, this copies the picked date into txtDATE_SERV as
    ''' dd/MM/yyyy before calling ShowData, because ShowData reads only the text box; changing the
    ''' value and then leaving the picker queries twice.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus


        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

        Call ShowData()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

        Call ShowData()
    End Sub

    Private Sub cmdDDISCHARGE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' When several rows are selected, the loop leaves the last row's PID and SEQ in the form
    ''' fields for SearchLAB; with no selection, the values from the previous click are reused.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim litem As ListViewItem
        For n As Integer = 0 To ListView1.SelectedItems.Count - 1 Step +1
            litem = ListView1.SelectedItems(n)
            tmpPID = litem.SubItems(1).Text       'PID
            tmpSEQ = litem.SubItems(3).Text       'SEQ
        Next

        Call SearchLAB()
    End Sub

    ''' <summary>
    ''' Loads the tests booked under tmpPID and tmpSEQ, joined to l_labprice for description and
    ''' price, so ListView1_Click must set both fields first.
    ''' </summary>
    Private Sub SearchLAB()
        '//ค้นหาใหม่ย้อนหลัง
        Dim ds As DataSet = SELECT_TABLE("*", " n_lab_appoint A JOIN l_labprice B ON(A.LABCODE = B.LAB_CODE)", " WHERE A.PID = '" & tmpPID & "' AND A.SEQ = '" & tmpSEQ & "'  ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub

    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim drow As DataRow
        Dim litem As ListViewItem
        Dim tmpREMARK As String = ""
        Dim tmpUNIT As String = ""
        ' The wait cursor is set before the loop and is reset only after the Try block completes.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(n)

                ' Null columns display as a dash, so each row keeps three cells aligned with the
                ' headers; the description is followed by LAB_DESC_ENG in parentheses.
                If Not IsDBNull(drow.Item("LAB_CODE")) Then
                    litem = ListView2.Items.Add(drow("LAB_CODE"))
                Else
                    litem = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(drow.Item("LAB_DESC")) Then
                    litem.SubItems.Add(drow("LAB_DESC") & " (" & drow("LAB_DESC_ENG") & ")")
                    tmpREMARK = drow("LAB_DESC") & " (" & drow("LAB_DESC_ENG") & ")"
                Else
                    litem.SubItems.Add("-")
                    tmpREMARK = ""
                End If
                If Not IsDBNull(drow.Item("LABPRICE")) Then litem.SubItems.Add(drow("LABPRICE")) Else litem.SubItems.Add("-")

                If Not IsDBNull(drow.Item("UNIT")) Then
                    tmpUNIT = drow("UNIT")
                Else
                    tmpUNIT = ""
                End If

            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData2()
        'แสดงข้อมูลผู้นัด
        Dim sDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' Uses the same date shift and queries as ShowData, so the report lists the same patients
        ' the screen would show for this date and radio choice.
        sDate = (sDate.ToString.Substring(0, 4) - 543) & sDate.ToString.Substring(4, 4)

        Dim ds As DataSet


        If RadioButton1.Checked = True Then ''วันที่นัด
            ds = SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,A.APDATE,CID", " n_lab_appoint A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.APDATE = '" & sDate & "'   GROUP BY A.PID ORDER BY A.SEQ ")
        Else ''วันที่รับบริการ
            ds = SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,A.APDATE,CID", " n_lab_appoint A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.SEQ IN(SELECT SEQ FROM m_service WHERE DATE_SERV = '" & sDate & "')   GROUP BY A.PID ORDER BY A.SEQ ")
        End If


        ' DisplayData2 must run first because it refills dsRpt, whose first table is bound below;
        ' an empty result shows no report at all.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)

            Dim ReportViewer As New frmReportView
            Dim reportParameter1 As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

            ''Load Report

            ReportViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLabAppoint1.rdlc"
            ReportViewer.ReportViewer1.LocalReport.DataSources.Clear()
            ' CurrentReportDataSource is declared As Object, so Name and value are late-bound; the
            ' name must match the dataset name the rdlc report expects, or LocalReport cannot find
            ' its data.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            ReportViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When strForTest is "1", the report is prepared but the dialog is never shown.
            If strForTest = "1" Then Exit Sub

            ReportViewer.ShowDialog()

        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim col1 As DataColumn
        Dim col As DataColumn
        Dim col2 As DataColumn
        Dim col3 As DataColumn
        Dim col4 As DataColumn
        Dim col5 As DataColumn
        Dim col6 As DataColumn
        Dim col7 As DataColumn
        Dim col8 As DataColumn
        Dim col9 As DataColumn
        Dim col10 As DataColumn
        Dim col11 As DataColumn
        Dim col12 As DataColumn
        Dim col13 As DataColumn
        Dim col14 As DataColumn
        Dim col15 As DataColumn
        Dim drow As DataRow
        Dim dtRow As DataTable
        Dim sTmpAge As String
        Dim str_LAB_TEST As String = ""
        Dim NUM As String = ""

        ' Builds a fifteen-column string table in the shape the report reads; only FIELD1 to
        ' FIELD6 are filled below, and the rest stay null.
        dtRow = New DataTable
        dtRow.Clear()
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        col15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dtRow.Columns.Add(col1)
        dtRow.Columns.Add(col2)
        dtRow.Columns.Add(col3)
        dtRow.Columns.Add(col4)
        dtRow.Columns.Add(col5)
        dtRow.Columns.Add(col6)
        dtRow.Columns.Add(col7)
        dtRow.Columns.Add(col8)
        dtRow.Columns.Add(col9)
        dtRow.Columns.Add(col10)
        dtRow.Columns.Add(col11)
        dtRow.Columns.Add(col12)
        dtRow.Columns.Add(col13)
        dtRow.Columns.Add(col14)
        dtRow.Columns.Add(col15)

        Try

            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                sTmpAge = Nothing
                drow = ds.Tables(0).Rows(n)
                ' NUM is the 1-based running number printed for each patient; for example, the
                ' third row gets "3".
                NUM = (n + 1).ToString

                If IsDBNull(drow.Item("BIRTH")) Then
                    sTmpAge = ""
                Else
                    ' BIRTH is read as yyyyMMdd and 543 is added to its year before parsing with
                    ' the current culture, the opposite of the shift ShowData applies to the query
                    ' date; the same string is parsed again below for the age.
                    Dim db As String = ((CDbl(drow("BIRTH").ToString.Substring(0, 4)) + 543) & drow("BIRTH").ToString.Substring(4, 4))
                    Dim c As String = Date.ParseExact(db, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    ' CheckDate gates the age calculation; when it returns False, the age is left
                    ' blank.
                    If CheckDate(c) = True Then '//ตรวจสอบว่าเป็นวันเดือนปีที่ถูกต้อง
                        Dim strBirthDate As DateTime
                        Dim iYear, iMonth, iDay As Integer
                        strBirthDate = Date.ParseExact(db, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        iYear = 0
                        iMonth = 0
                        iDay = 0

                        If strBirthDate < Date.Now Then
                            Dim ts As System.TimeSpan = (Date.Now - strBirthDate)
                            ' The elapsed span becomes a DateTime counted from year 1, so its Year
                            ' minus 1 gives whole years; for example, a span just over 40 years
                            ' yields Year 41 and age 40.
                            Dim dt As New DateTime(ts.Ticks)
                            iYear = dt.Year - 1
                            iMonth = dt.Month - 1
                            iDay = dt.Day - 1

                            sTmpAge = iYear
                        Else
                            ' A birth date that is not earlier than now prints an error text in
                            ' place of the age.
                            sTmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                    Else
                        sTmpAge = ""
                    End If
                End If
                drow = ds.Tables(0).Rows(n)
                ' Clearing dsRpt on each pass leaves it empty until the finished table is added
                ' after the loop.
                dsRpt.Tables.Clear()
                Dim newRow As DataRow
                newRow = dtRow.NewRow

                ' FIELD1 is the unit name for vHcode with its abbreviation expanded to the full
                ' form; FIELD2 is the heading carrying the selected date as day, month name and
                ' year.
                newRow("FIELD1") = SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newRow("FIELD2") = "การตรวจประจำวันที่ " & CDate(txtDATE_SERV.Text).ToString("d MMMM yyyy")
                newRow("FIELD3") = NUM
                newRow("FIELD4") = Decode(drow.Item("CID"))
                ' FIELD5 holds the decoded name and surname, then a line break and the age text.
                newRow("FIELD5") = SELECT_NAME_PRENAME(drow.Item("PRENAME")) & Decode(drow.Item("NAME")) & " " & Decode(drow("LNAME")) & vbCrLf & "อายุ " & sTmpAge & " ปี"

                Dim ds2 As DataSet
                ' Runs one lab query per patient with that row's PID and SEQ, the same lookup
                ' SearchLAB uses for the screen.
                ds2 = SELECT_TABLE("*", " n_lab_appoint A JOIN l_labprice B ON(A.LABCODE = B.LAB_CODE)", " WHERE A.PID = '" & drow("PID") & "' AND A.SEQ = '" & drow("SEQ") & "'  ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    '--------------------------
                    For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        ' Each test becomes a line that starts with an empty check box, with two
                        ' spaces inside the brackets on later lines, and lines are joined by CRLF;
                        ' for example, tests A and B give "[ ] A (a)" and then "[  ] B (b)" on the
                        ' next line.
                        If i = 0 Then
                            str_LAB_TEST = "[ ] " & ds2.Tables(0).Rows(i).Item("LAB_DESC") & " (" & ds2.Tables(0).Rows(i).Item("LAB_DESC_ENG") & ")"

                        Else
                            str_LAB_TEST = str_LAB_TEST & vbCrLf & "[" & "  " & "] " & ds2.Tables(0).Rows(i).Item("LAB_DESC") & " (" & ds2.Tables(0).Rows(i).Item("LAB_DESC_ENG") & ")"

                        End If

                    Next
                End If
                newRow("FIELD6") = str_LAB_TEST

                dtRow.Rows.Add(newRow)
            Next

            ' The table is added to dsRpt once, after every patient row has been built.
            dsRpt.Tables.Add(dtRow)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Button1 prints the report for the current date, while Button2 only refreshes the list on
    ''' screen.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Call ShowData2()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Call ShowData()
    End Sub
End Class
