' Lists vaccine appointments whose date falls between two date pickers and prepares the same rows
' for a printable RDLC report. The Process button runs ShowData. ShowData queries joined
' appointment, person and vaccine-type tables and hands the result to DisplayData2. In one pass,
' DisplayData2 fills ListView1 and builds a 20-column string table stored in the dsRpt field. The
' print button binds dsRpt.Tables(0), and ShowData enables it only after a query returns rows.
' Dates cross a 543-year offset between the current culture's calendar and the Gregorian yyyyMMdd
' values held in the database.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Public Class frmEpiAppoint
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the report table built by DisplayData2; cmdPrintReport1_Click binds its first table to
    ''' the local report.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object, so the Name and value assignments in cmdPrintReport1_Click are late-bound;
    ''' the same ReportDataSource instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' The eight columns must stay in the same order in which DisplayData2 adds subitems to each
    ''' row. Printing stays disabled until a query finds rows.
    ''' </summary>
    Private Sub frmEpiAppoint_Load(sender As Object, e As EventArgs) Handles Me.Load
        cmdPrintReport1.Enabled = False
        With ListView1
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่นัดหมาย", 100, HorizontalAlignment.Center)
            .Columns.Add("วัคซีน", 150, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ' The wait cursor covers the query and the per-row lookups in DisplayData2, which all run
        ' on the UI thread before the cursor is reset.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim fields As String = "A.PID,B.CID,PRENAME,NAME,LNAME,BIRTH,VACCINE_CODE, CONCAT(VACCINE_DESC_T,' (',VACCINE_DESC_E,')') AS VACCINE_DESC,APDATE,HN"
        Dim table As String = "m_appointment A JOIN m_person B ON(A.PID = B.PID) JOIN l_vaccinetype C ON(A.APTYPE = C.VACCINE_CODE)"
        ' The picker text is yyyyMMdd in the current culture's calendar. Subtracting 543 from its
        ' first four characters, by implicit numeric conversion, turns a Buddhist-era year into
        ' the Gregorian year stored in APDATE: 25670115 becomes 20240115. The values go in
        ' unquoted, so APDATE is compared as a number, and both ends are inclusive. The ORDER BY
        ' fixes the sequence numbers shown in the list and report.
        Dim where As String = "WHERE (APDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND APDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' ORDER BY APDATE,VACCINE_CODE,NAME,LNAME "

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(fields, table, where)
        ' On an empty result the list is cleared and printing disabled, but dsRpt keeps whatever
        ' table an earlier run built.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count uses a thousands separator, so 1234 rows shows as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Walks the query rows once and writes each row twice: as a ListView item and as a DataRow in
    ''' a new table that is attached to dsRpt after the loop. Lookups for the title prefix, address
    ''' and facility name are made per row through ClsBusiness.Lc_Business.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ay As String() = Nothing
        Dim vc_name As String = ""
        Dim No As String = ""
        With ds
            Dim Table As New DataTable
            Table.Clear()
            ' Twenty string columns are created, but only FIELD1 to FIELD9 receive values below;
            ' the rest stay null.
            Dim FIELD1Col As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim FIELD2Col As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim FIELD3Col As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim FIELD4Col As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim FIELD5Col As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim FIELD6Col As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim FIELD7Col As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim FIELD8Col As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim FIELD9Col As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim FIELD10Col As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim FIELD11Col As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim FIELD12Col As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim FIELD13Col As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim FIELD14Col As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim FIELD15Col As New DataColumn("FIELD15", Type.GetType("System.String"))
            Dim FIELD16Col As New DataColumn("FIELD16", Type.GetType("System.String"))
            Dim FIELD17Col As New DataColumn("FIELD17", Type.GetType("System.String"))
            Dim FIELD18Col As New DataColumn("FIELD18", Type.GetType("System.String"))
            Dim FIELD19Col As New DataColumn("FIELD19", Type.GetType("System.String"))
            Dim FIELD20Col As New DataColumn("FIELD20", Type.GetType("System.String"))
            Table.Columns.Add(FIELD1Col)
            Table.Columns.Add(FIELD2Col)
            Table.Columns.Add(FIELD3Col)
            Table.Columns.Add(FIELD4Col)
            Table.Columns.Add(FIELD5Col)
            Table.Columns.Add(FIELD6Col)
            Table.Columns.Add(FIELD7Col)
            Table.Columns.Add(FIELD8Col)
            Table.Columns.Add(FIELD9Col)
            Table.Columns.Add(FIELD10Col)
            Table.Columns.Add(FIELD11Col)
            Table.Columns.Add(FIELD12Col)
            Table.Columns.Add(FIELD13Col)
            Table.Columns.Add(FIELD14Col)
            Table.Columns.Add(FIELD15Col)
            Table.Columns.Add(FIELD16Col)
            Table.Columns.Add(FIELD17Col)
            Table.Columns.Add(FIELD18Col)
            Table.Columns.Add(FIELD19Col)
            Table.Columns.Add(FIELD20Col)
            Dim avalue As String = ""
            Dim labtestValue As String = ""
            Dim labResultValue As String = ""
            Dim ProCode As String = ""
            Dim LTCode As String = ""
            Dim mprovider2 As String = ""
            Dim labNo As String = ""
            Dim LRCode As String = ""
            Dim LabFU As String = ""
            Dim LrUnit As String = ""
            Dim LBUrgent As String = ""
            Dim disp As String = ""
            Dim LBDate As String = ""
            Dim LBTime As String = ""
            Dim labServiceDate As String = ""
            Dim labserviceTime As String = ""

            Dim FoodLimitCode As String = ""
            Dim FoodLimitDrug As String = ""
            Dim hospital As String = ""
            Dim fu As String = ""
            Dim lab_type As String = ""
            Dim labtest As String = ""
            Dim labresult As String = ""
            Dim labNo2 As String = ""
            Dim name2 As String = ""
            Dim name As String = ""
            Try
                Me.ListView1.Items.Clear()
                Me.ListView1.BeginUpdate()
                For i As Integer = 0 To .Tables(0).Rows.Count - 1
                    With .Tables(0).Rows(i)
                        ' Clearing inside the loop keeps dsRpt empty while rows are built; Table
                        ' is attached only once the whole loop has finished.
                        dsRpt.Tables.Clear()
                        Dim Rowf As DataRow = Table.NewRow
                        No = (i + 1).ToString
                        Dim LvItm As ListViewItem = Me.ListView1.Items.Add(No)
                        If Not IsDBNull(.Item("APDATE")) Then
                            ' Adding 543 turns the stored Gregorian year into the current
                            ' culture's era before parsing. For example, 20240115 becomes
                            ' 25670115, which parses back to 15 Jan 2024 under a Buddhist
                            ' calendar. avalue is reused later for FIELD4.
                            Dim dt_c As DateTime = DateTime.ParseExact((CDbl(.Item("APDATE").ToString.Substring(0, 4)) + 543) & .Item("APDATE").ToString.Substring(4, 4), "yyyyMMdd", _
                               CultureInfo.CurrentCulture)
                            avalue = dt_c.ToString("d MMM yy").ToString()
                            LvItm.SubItems.Add(avalue)
                        Else
                            LvItm.SubItems.Add("")
                            avalue = ""
                        End If

                        If Not IsDBNull(.Item("VACCINE_DESC")) Then
                            LvItm.SubItems.Add(.Item("VACCINE_DESC"))
                        Else
                            LvItm.SubItems.Add("")
                        End If
                        If Not IsDBNull(.Item("PID")) Then
                            LvItm.SubItems.Add(.Item("PID"))
                        Else
                            LvItm.SubItems.Add("")
                        End If
                        If Not IsDBNull(.Item("HN")) Then
                            LvItm.SubItems.Add(.Item("HN"))
                        Else
                            LvItm.SubItems.Add("")
                        End If
                        If Not IsDBNull(.Item("PRENAME")) Then
                            vc_name = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                        End If
                        Try
                            ' CStr of a DBNull NAME or LNAME throws, and so can Decode. The catch
                            ' then shows the error text in the list and leaves name blank for the
                            ' report.
                            LvItm.SubItems.Add(vc_name & ModEnCrypt.Decode(CStr(.Item("NAME"))) & " " & ModEnCrypt.Decode(CStr(.Item("LNAME"))))
                            name = vc_name & ModEnCrypt.Decode(CStr(.Item("NAME"))) & " " & ModEnCrypt.Decode(CStr(.Item("LNAME")))
                        Catch ex As Exception
                            LvItm.SubItems.Add("ข้อมูลผิดพลาด")
                            name = ""
                        End Try

                        If IsDBNull(.Item("BIRTH")) Then
                            LvItm.SubItems.Add("")
                        Else
                            ' Same 543-year shift as for APDATE, so the birth date parses under
                            ' the current culture's calendar.
                            Dim BirthChk As String = (CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543) & .Item("BIRTH").ToString.Substring(4, 4)
                            Dim dt_c As DateTime = DateTime.ParseExact(BirthChk, "yyyyMMdd", _
                                CultureInfo.CurrentCulture)
                            ' Age is computed only when ModEnCrypt.CheckDate accepts the
                            ' dd/MM/yyyy form of the birth date; otherwise the age cell is left
                            ' blank.
                            Dim chkDate = ModEnCrypt.CheckDate(dt_c.ToString("dd/MM/yyyy"))
                            If chkDate Then
                                Dim myDate As DateTime = DateTime.ParseExact(BirthChk, "yyyyMMdd", _
                                 CultureInfo.CurrentCulture)
                                Dim ServiceDate2 As DateTime = DateTime.ParseExact((CDbl(.Item("APDATE").ToString.Substring(0, 4)) + 543) & .Item("APDATE").ToString.Substring(4, 4), "yyyyMMdd", _
                                 CultureInfo.CurrentCulture)
                                Dim v_age_year As Integer = 0
                                Dim v_age_month As Integer = 0
                                Dim v_age_day As Integer = 0
                                Dim v_age As String = Nothing
                                ' Age is measured at the appointment date, not at today's date.
                                If myDate < ServiceDate2 Then
                                    Dim v_age_tick As TimeSpan = ServiceDate2.Subtract(myDate)
                                    ' The span is laid out as a date counted from 1 January of
                                    ' year 1, and one is taken from each part, so months and days
                                    ' follow year 1's calendar. Birth 2020-01-01 to appointment
                                    ' 2021-03-01 is 425 days; this gives 0002-03-02 and the text
                                    ' 1/2/1.
                                    Dim v_age_span As New DateTime(v_age_tick.Ticks)
                                    v_age_year = v_age_span.Year - 1
                                    v_age_month = v_age_span.Month - 1
                                    v_age_day = v_age_span.Day - 1
                                    v_age = v_age_year.ToString & "/" & v_age_month.ToString & "/" & v_age_day.ToString
                                    name2 = v_age_year.ToString & "/" & v_age_month.ToString & "/" & v_age_day.ToString
                                Else
                                    ' A birth date on or after the appointment date gets the
                                    ' invalid-date text in both the list and the report.
                                    v_age = "วันเดือนปีเกิดไม่ถูกต้อง"
                                    name2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If
                                LvItm.SubItems.Add(v_age)
                            Else
                                LvItm.SubItems.Add("")
                            End If
                        End If
                        If Not IsDBNull(.Item("PID")) Then
                            ' One address query per row; FIELD8 repeats the same lookup below.
                            LvItm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID")))
                        Else
                            LvItm.SubItems.Add("")
                        End If

                        ' Items at even indexes (the 1st, 3rd, 5th row) get a tinted background.
                        If LvItm.Index Mod 2 = 0 Then
                            LvItm.BackColor = Color.MintCream
                        End If
                        ' FIELD1 and FIELD2 carry the same facility name and picked date range on
                        ' every row. The abbreviation in the facility name is replaced by its long
                        ' form before storing.
                        Rowf("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                        Rowf("FIELD2") = "วันที่ตัดยอดรายงาน ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                        Rowf("FIELD3") = No
                        Rowf("FIELD4") = avalue
                        Rowf("FIELD5") = .Item("VACCINE_DESC")
                        Rowf("FIELD6") = name
                        Rowf("FIELD7") = name2
                        ' This second address lookup has no DBNull check on PID, unlike the list
                        ' column above it.
                        Rowf("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))
                        Rowf("FIELD9") = .Item("HN")
                        Table.Rows.Add(Rowf)
                    End With
                Next
                Me.ListView1.EndUpdate()
                dsRpt.Tables.Add(Table)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End With
    End Sub

    ''' <summary>
    ''' Builds a report viewer over dsRpt.Tables(0), so a successful DisplayData2 run must come
    ''' first.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim oForm As New frmReportView
        Dim httpRateId As New ReportParameter("RateId")
        ' The .rdlc file is resolved from a Reports folder under the application's startup
        ' directory.
        oForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_Appoint.rdlc"
        oForm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name has to equal the dataset name defined inside rptEPI_Appoint.rdlc, or the local
        ' report cannot find its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        oForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            oForm.ShowDialog()
        End If

    End Sub
End Class
