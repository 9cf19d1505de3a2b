' Builds a dental-examination coverage view for people in a chosen age band over a date range. It
' shows a per-village summary with a pie chart, and a per-person list that can be narrowed to one
' village and to examined or unexamined people. The date pickers default to an
' October-to-September span, and every query converts them to Gregorian yyyyMMdd strings held in
' tmpDate1 and tmpDate2. ShowData feeds DisplayData and also fills cboVillage, whose values
' ShowData2 uses to filter the rows it hands to DisplayData2. Each display routine also builds a
' string-only DataTable into dsRpt2 or dsRpt, and the two print buttons pass these to local RDLC
' reports, so a print button works only after its display routine has run.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Public Class frmDentalCover
    Dim ds As DataSet
    ''' <summary>
    ''' dsRpt receives the per-person report table from DisplayData2 and dsRpt2 receives the
    ''' per-village table from DisplayData. Each print handler reads Tables(0) of its own set, so
    ''' each set is meant to hold one table at a time.
    ''' </summary>
    Dim dsRpt, dsRpt2 As New DataSet
    ''' <summary>
    ''' Both print handlers use this object and overwrite its Name and Value before attaching it, so
    ''' the name set there must match the dataset name inside whichever RDLC file is loaded.
    ''' </summary>
    Dim CurrentReportDataSource As New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Start and end of the reporting range as Gregorian yyyyMMdd strings. For example, a picker
    ''' date of 1 Oct 2566 becomes 20231001. They are recomputed before every query so they follow
    ''' the current picker values.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' The print and map buttons stay disabled until a query returns rows. The two date labels
    ''' start empty and are filled only by cmdProcess_Click, so report headers built before that
    ''' show blank dates.
    ''' </summary>
    Private Sub frmDentalCover_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False

        Label4.Text = ""
        Label5.Text = ""


        ' The first two columns have zero width: they hold the raw tambon and village codes for
        ' each row without showing them, while the readable village name goes in the third column.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True


        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("ตรวจครั้งสุดท้ายเมื่อ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ตรวจ", 100, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        Call AutoDate()

        ' The picker's yyyyMMdd year is treated as Buddhist Era and 543 is subtracted, so 25661001
        ' becomes 2023 & 1001 = 20231001. This must run after AutoDate so the strings match the
        ' defaulted pickers.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub

    ''' <summary>
    ''' Sets the pickers to the 1 October to 30 September span that contains the database date. The
    ''' first four characters of MySQL_Sysdate are the year and the next two are the month. A month
    ''' of 03 in year Y gives 01/10/(Y-1) to 30/09/Y, while months 10 to 12 give 01/10/Y to
    ''' 30/09/(Y+1). The strings are converted to dates under the current culture, so they rely on
    ''' day/month/year order.
    ''' </summary>
    Private Sub AutoDate()
        Dim tmpYears As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim tmpMounts As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)

        If CInt(tmpMounts) < 10 Then

            DateTimePicker1.Value = "01/10/" & tmpYears - 1
            DateTimePicker2.Value = "30/09/" & tmpYears

        Else
            DateTimePicker1.Value = "01/10/" & tmpYears
            DateTimePicker2.Value = "30/09/" & tmpYears + 1
        End If
    End Sub

    ''' <summary>
    ''' Runs the per-village count query. TAGET1 counts distinct people per hospital, tambon and
    ''' village who pass the person filters and the age band. EPI1 counts those with a dental record
    ''' that carries either of the two procedure codes, is dated inside the range and has STATUS_AF
    ''' other than 8. A tambon with no l_cat match is labelled as outside the area, and a null
    ''' address collapses TV to 000000.
    ''' </summary>
    Private Sub ShowData()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tbl As DataSet
        Dim strSQL As String = ""

        ListView2.Items.Clear()
        ' Age in whole years is the year difference minus 1 when the month-day falls before the
        ' birthday. For example, someone born 2018-12-15 measured at 20240930 gives 2024-2018-1 =
        ' 5. A person qualifies if their age at the range end is at least Age1 and their age at
        ' the range start is at most Age2, so anyone inside the band at some point in the range is
        ' kept.
        strSQL = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= " & Age1.Value & " AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= " & Age2.Value & "  )"

        tbl = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,REPLACE(CONCAT('ต.',IFNULL(G.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.AMPUR,C.TAMBON,C.VILLAGE),'000000') AS TV,BIRTH,COUNT(DISTINCT(A.PID)) AS TAGET1,COUNT(DISTINCT(CASE WHEN (D.PROCEDCODE= '2330011' OR D.PROCEDCODE= '2330010') AND (B.DATE_SERV >= '" & tmpDate1 & "' AND B.DATE_SERV <= '" & tmpDate2 & "') AND B.STATUS_AF <> '8' THEN A.PID END)) AS EPI1", "m_person A LEFT JOIN m_dental B ON(A.PID = B.PID) JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN l_cat G ON(C.TAMBON = G.TAMBOL_ID AND C.AMPUR = G.AMPHUR_ID AND C.CHANGWAT = G.PROVINCE_ID) ", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & strSQL & "   GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")
        ' On success the combo is bound to the same result table, so its values are TV codes that
        ' ShowData2 compares with CONCAT(AMPUR,TAMBON,VILLAGE). When no rows come back, the
        ' previous combo binding is left as it was.
        If tbl.Tables(0).Rows.Count > 0 Then
            Call DisplayData(tbl)
            With cboVillage
                .DataSource = tbl.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes one ListView1 row and one report row per village, then a totals row and a two-slice
    ''' pie chart of covered versus uncovered people. Not examined is TAGET1 - EPI1 and coverage is
    ''' EPI1*100/TAGET1, so 40 targets with 30 examined show 10 and 75.00. Any exception ends the
    ''' loop and is shown in a message box, and rows already added stay in the list.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Row() As String = Nothing
        Dim Sum1 As Integer = 0
        Dim Sum2 As Integer = 0
        Dim Sum3 As Integer = 0
        Dim Sum4 As Integer = 0
        Dim Sum5 As Integer = 0
        Dim Sum6 As Integer = 0
        Dim iTarget As Integer = 0
        Dim sSpace As String = ""

        Dim dtReport As DataTable
        Dim drReport, dr As DataRow
        Dim dcF1, dcF2, dcF3, dcF4, dcF5, dcF6, dcF7, dcF8, dcF9, dcF10 As DataColumn

        ' Every report value is stored as a string. The fifth column is named FEILD5, and the row
        ' assignment below writes to that same name, so the RDLC field must use it too.
        dtReport = New Data.DataTable
        dtReport.Clear()
        dcF1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcF2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dcF3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dcF4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dcF5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        dcF6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dcF7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dcF8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dcF9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dcF10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dtReport.Columns.Add(dcF1)
        dtReport.Columns.Add(dcF2)
        dtReport.Columns.Add(dcF3)
        dtReport.Columns.Add(dcF4)
        dtReport.Columns.Add(dcF5)
        dtReport.Columns.Add(dcF6)
        dtReport.Columns.Add(dcF7)
        dtReport.Columns.Add(dcF8)
        dtReport.Columns.Add(dcF9)
        dtReport.Columns.Add(dcF10)


        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For Each dr In ds.Tables(0).Rows
                ' Clearing detaches any table left from an earlier run, because a DataTable can
                ' belong to only one DataSet. This lets the new dtReport be added once after the
                ' loop.
                dsRpt2.Tables.Clear()
                drReport = dtReport.NewRow
                ' Sub-items are added in the same order as the columns created in the Load
                ' handler, so the two must change together.
                Dim itm As ListViewItem = ListView1.Items.Add(dr("TAMBON"))
                itm.SubItems.Add(dr("VILLAGE"))

                ' A tambon code of 000000 is shown as outside the area. Any other code is turned
                ' into a tambon name plus the village number with leading zeros dropped, so
                ' village 03 is shown as 3.
                If dr("TAMBON") <> "000000" Then
                    sSpace = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    itm.SubItems.Add(sSpace)
                Else
                    sSpace = "นอกเขตฯ"
                    itm.SubItems.Add(sSpace)
                End If
                itm.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                itm.SubItems.Add(CInt(dr("EPI1")).ToString("#,##0"))
                itm.SubItems.Add(CInt(dr("TAGET1") - dr("EPI1")).ToString("#,##0"))
                itm.SubItems.Add(CDbl((dr("EPI1") * 100) / dr("TAGET1")).ToString("#0.00"))

                If itm.Index Mod 2 = 0 Then itm.BackColor = Color.MintCream
                Sum1 += CInt(dr("TAGET1"))
                Sum2 += CInt(dr("EPI1"))
                Sum3 += CInt(dr("TAGET1") - dr("EPI1"))
                ' Header fields are repeated on every report row. FIELD2 reads the date labels
                ' that cmdProcess_Click sets.
                drReport("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drReport("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drReport("FIELD3") = sSpace

                drReport("FIELD4") = "แสดงความครอบคลุมการได้รับการตรวจสุขภาพฟันในกลุ่มช่วงอายุ " & Age1.Value & " ปี ถึง " & Age2.Value & " ปี"
                drReport("FEILD5") = dr("TAGET1")
                drReport("FIELD6") = dr("EPI1")
                drReport("FIELD7") = CInt(dr("TAGET1")) - CInt(dr("EPI1"))
                drReport("FIELD8") = CDbl((dr("EPI1") * 100) / dr("TAGET1")).ToString("#0.00")

                dtReport.Rows.Add(drReport)
            Next
            dsRpt2.Tables.Add(dtReport)
            Dim item As ListViewItem = ListView1.Items.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("รวม")
            item.SubItems.Add(Sum1.ToString("#,##0"))
            item.SubItems.Add(Sum2.ToString("#,##0"))
            item.SubItems.Add(Sum3.ToString("#,##0"))
            ' Overall coverage uses the summed counts, not an average of the village percentages.
            ' For example, villages of 40/30 and 10/10 give 40*100/50 = 80.00.
            item.SubItems.Add(((Sum2 * 100) / Sum1).ToString("#0.00"))
            ' The pie chart is cleared at the start of each run and gets exactly two points, the
            ' total examined and the total not examined.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", Sum2)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", Sum3)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' The labels are set before ShowData runs because DisplayData copies their text into the
    ''' report header rows.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Lists individual people using the same person filters and age band as ShowData. The list can
    ''' be narrowed to the village chosen in cboVillage and to the examination state picked by the
    ''' option buttons. Rows are grouped by PID so each person appears once, ordered by village,
    ''' then house number as a number, then name.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tbl As DataSet
        Dim sSql1 As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strSQL1, strSQL2, strSQL3 As String

        strSQL1 = ""
        strSQL2 = ""
        strSQL3 = ""
        strSQL1 = ""
        ' The village filter compares against the combo's TV value, so it only finds a match after
        ' ShowData has bound cboVillage.
        If chkVill.Checked = True Then
            strSQL1 = " AND CONCAT(C.AMPUR,C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            strSQL3 = " WHERE CONCAT(C.AMPUR,C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        End If

        ' optShow1 adds no condition. optShow2 keeps people who have a qualifying dental record in
        ' the range, and optShow3 keeps those who have none. Both use the same record test as EPI1
        ' in ShowData.
        If optShow1.Checked = True Then
            strSQL2 = " "
        ElseIf optShow2.Checked = True Then
            strSQL2 = " AND A.PID IN(SELECT B.PID FROM m_dental B JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) WHERE (D.PROCEDCODE= '2330011' OR D.PROCEDCODE= '2330010') AND (B.DATE_SERV >= '" & tmpDate1 & "' AND B.DATE_SERV <= '" & tmpDate2 & "') AND B.STATUS_AF <> '8')  "
        ElseIf optShow3.Checked = True Then
            strSQL2 = " AND A.PID NOT IN(SELECT B.PID FROM m_dental B JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) WHERE (D.PROCEDCODE= '2330011' OR D.PROCEDCODE= '2330010') AND (B.DATE_SERV >= '" & tmpDate1 & "' AND B.DATE_SERV <= '" & tmpDate2 & "')  AND B.STATUS_AF <> '8') "
        End If

        ' strSQL3 ends up holding the age-band condition, built from the same expression as in
        ' ShowData.
        strSQL3 = ""
        strSQL3 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= " & Age1.Value & " AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= " & Age2.Value & "  )"

        tbl = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE", "m_person A LEFT JOIN m_dental B ON(A.PID = B.PID) JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & strSQL1 & strSQL2 & strSQL3 & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' The person report and map buttons are enabled only when at least one person is listed,
        ' and Label17 shows how many.
        If tbl.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(tbl)

            Label17.Text = "จำนวน " & tbl.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
            cmdGIS.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
            cmdGIS.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per person and builds a matching report row. CID and names are
    ''' decoded through ModEnCrypt.Decode and the age is computed. One extra query per person
    ''' fetches the latest qualifying examination, so run time grows with the row count. BeginUpdate
    ''' holds back redraws during the loop, and an error message appends the PID of the last row
    ''' read.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Row() As String = Nothing
        Dim strFname As String = ""
        Dim strFname2 As String = ""
        Dim STR_YEARS As String = ""

        Dim dtReport As DataTable
        Dim drReport, dr As DataRow
        Dim dcF1, dcF2, dcF3, dcF4, dcF5, dcF6, dcF7, dcF8, dcF9, dcF10, dcF11, dcF12, dcF13, dcF14, dcF15, dcF16, dcF17, dcF18, dcF19, dcF20, dcF21 As DataColumn

        Dim strName As String = "", strHomeAddress As String = ""
        Dim strPID As String = "", strBirth As String = "", strProvider As String = "", strCID As String = "", strAge As String = "", strLastService As String = ""
        Dim strStatus1 As String = "", strStatus2 As String = "", strStatus3 As String = "", strStatus4 As String = "", strStatus5 As String = ""
        Dim strCode1 As String = "", strCode2 As String = "", strCode3 As String = "", strCode4 As String = "", strCode5 As String = ""
        Dim strServPlace As String = "", strFinishService As String = ""

        dtReport = New Data.DataTable
        dtReport.Clear()
        dcF1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcF2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dcF3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dcF4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dcF5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dcF6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dcF7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dcF8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dcF9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dcF10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dcF11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dcF12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dcF13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dcF14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dcF15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dcF16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        dcF17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        dcF18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        dcF19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        dcF20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        dcF21 = New DataColumn("FIELD21", Type.GetType("System.String"))

        dtReport.Columns.Add(dcF1)
        dtReport.Columns.Add(dcF2)
        dtReport.Columns.Add(dcF3)
        dtReport.Columns.Add(dcF4)
        dtReport.Columns.Add(dcF5)
        dtReport.Columns.Add(dcF6)
        dtReport.Columns.Add(dcF7)
        dtReport.Columns.Add(dcF8)
        dtReport.Columns.Add(dcF9)
        dtReport.Columns.Add(dcF10)
        dtReport.Columns.Add(dcF11)
        dtReport.Columns.Add(dcF12)
        dtReport.Columns.Add(dcF13)
        dtReport.Columns.Add(dcF14)
        dtReport.Columns.Add(dcF15)
        dtReport.Columns.Add(dcF16)
        dtReport.Columns.Add(dcF17)
        dtReport.Columns.Add(dcF18)
        dtReport.Columns.Add(dcF19)
        dtReport.Columns.Add(dcF20)
        dtReport.Columns.Add(dcF21)

        strName = ""
        strPID = ""
        strStatus5 = ""
        strBirth = ""
        strHomeAddress = ""
        strLastService = ""
        strProvider = ""
        strFinishService = ""
        strServPlace = ""
        strCID = ""
        strAge = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            Dim n As Integer = 0
            For Each dr In ds.Tables(0).Rows
                ' This is the same detach step as in DisplayData, so dtReport can be added to
                ' dsRpt once after the loop.
                dsRpt.Tables.Clear()
                drReport = dtReport.NewRow
                Dim itm As ListViewItem
                If IsDBNull(dr("PID")) = False Then
                    itm = ListView2.Items.Add(dr("PID"))
                    strPID = dr("PID")
                Else
                    itm = ListView2.Items.Add("")
                End If
                If IsDBNull(dr("HN")) = False Then
                    itm.SubItems.Add(dr("HN"))
                Else
                    itm.SubItems.Add("-")
                End If
                ' A CID that fails to decode shows an error text in the list and leaves the report
                ' CID blank, and a null CID shows a dash. Names follow the same pattern on a
                ' decode failure.
                If IsDBNull(dr("CID")) = False Then
                    Try
                        itm.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        strCID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        itm.SubItems.Add("ข้อมูลผิดพลาด")
                        strCID = ""
                    End Try
                Else
                    itm.SubItems.Add("-")
                End If
                ' The title prefix comes from a lookup on the PRENAME code and is joined directly
                ' to the decoded first name.
                If IsDBNull(dr("PRENAME")) = False Then
                    strFname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    itm.SubItems.Add(strFname & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    strName = strFname & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    itm.SubItems.Add("ข้อมูลผิดพลาด")
                    strName = ""
                End Try
                If IsDBNull(dr("BIRTH")) = True Then
                    itm.SubItems.Add("")
                Else
                    ' BIRTH is read as a yyyyMMdd string and 543 is added to the year before
                    ' parsing under the current culture, which is the reverse of the picker
                    ' conversion. For example, 20180315 becomes 25610315.
                    Dim strMyBirth As String = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(strMyBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim DateStart As DateTime = DateTime.ParseExact(strMyBirth, "yyyyMMdd", CultureInfo.CurrentCulture)

                        Dim YearDiff As Integer = 0
                        Dim MonthDiff As Integer = 0
                        Dim DayDiff As Integer = 0
                        Dim strAge1 As String = Nothing
                        ' The elapsed time is turned into a DateTime counted from 1 January of
                        ' year 1, so subtracting one from the year, month and day gives an
                        ' approximate age. For example, 400 days becomes 0002-02-05, shown as 1
                        ' year 1 month 4 days. A birth date that is not in the past is reported as
                        ' invalid.
                        If DateStart < DateTime.Now Then
                            Dim diff As TimeSpan = DateTime.Now - DateStart
                            Dim age As New DateTime(diff.Ticks)
                            YearDiff = age.Year - 1
                            MonthDiff = age.Month - 1
                            DayDiff = age.Day - 1
                            strAge1 = YearDiff.ToString & " ปี " & MonthDiff.ToString & " เดือน " & DayDiff.ToString & " วัน "
                            strAge = YearDiff.ToString & "/" & MonthDiff.ToString & "/" & DayDiff.ToString
                        Else
                            strAge1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        itm.SubItems.Add(DateTime.ParseExact(strMyBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        strBirth = DateTime.ParseExact(strMyBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        itm.SubItems.Add(strAge1)
                    Else
                        itm.SubItems.Add("")
                        itm.SubItems.Add("")
                    End If
                End If
                itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID_2(dr("PID")))
                strHomeAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID_2(dr("PID"))

                'ดูครั้งสุดท้าย
                Dim rsItem As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DATE_SERV,B.SERVPLACE,B.PROVIDER", " m_dental B JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) ", " WHERE (D.PROCEDCODE= '2330011' OR D.PROCEDCODE= '2330010') AND (B.DATE_SERV >= '" & tmpDate1 & "' AND B.DATE_SERV <= '" & tmpDate2 & "') AND B.PID = '" & dr("PID") & "' AND B.STATUS_AF <> '8' ORDER BY B.DATE_SERV DESC LIMIT 1 ")
                ' The lookup above takes the newest dental record for this PID that has either
                ' procedure code inside the range. Its DATE_SERV gets the same +543 year shift and
                ' is shown as a short date. A SERVPLACE of 1 is shown as in the unit, and any
                ' other value as outside it.
                If rsItem.Tables(0).Rows.Count > 0 Then
                    itm.SubItems.Add(DateTime.ParseExact(rsItem.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543 & rsItem.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strLastService = DateTime.ParseExact(rsItem.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543 & rsItem.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                    If rsItem.Tables(0).Rows(0)("SERVPLACE") = "1" Then
                        itm.SubItems.Add("ในหน่วย")
                        strServPlace = "ในหน่วย"
                    Else
                        itm.SubItems.Add("นอกหน่วย")
                        strServPlace = "นอกหน่วย"
                    End If
                    itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rsItem.Tables(0).Rows(0)("PROVIDER")))
                    strProvider = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rsItem.Tables(0).Rows(0)("PROVIDER"))
                    ' strFinishService records whether a qualifying record was found, and it
                    ' decides the row colour below.
                    strFinishService = "1"
                Else
                    itm.SubItems.Add("")
                    itm.SubItems.Add("")
                    strFinishService = ""
                    strLastService = ""
                    strProvider = ""
                    strServPlace = ""
                End If
                ' At this point strFinishService is always either empty or 1. So pink (not
                ' examined) or green (examined) replaces the alternating shade on every row.
                If itm.Index Mod 2 = 0 Then itm.BackColor = Color.MintCream

                If strFinishService = "" Then
                    itm.BackColor = Color.LightPink
                End If
                If strFinishService = "1" Then
                    itm.BackColor = Color.GreenYellow
                End If

                ' Header text repeats on every report row, with FIELD1 and FIELD2 in the opposite
                ' roles from the summary report. FIELD7 carries the compact years/months/days form
                ' of the age.
                drReport("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drReport("FIELD1") = "แสดงความครอบคลุมการได้รับการตรวจสุขภาพฟันในกลุ่มช่วงอายุ " & Age1.Value & " ปี ถึง " & Age2.Value & " ปี"
                drReport("FIELD3") = strBirth
                drReport("FIELD4") = strName
                drReport("FIELD5") = strCID
                drReport("FIELD6") = strPID
                drReport("FIELD7") = strAge
                drReport("FIELD8") = strHomeAddress
                drReport("FIELD9") = strLastService
                drReport("FIELD10") = strServPlace
                drReport("FIELD11") = strProvider

                dtReport.Rows.Add(drReport)
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dtReport)
        Catch ex As Exception
            MessageBox.Show(ex.Message & strPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the village summary report from the Reports folder beside the executable and attaches
    ''' dsRpt2's table under the name DataSet10F, which must match the dataset name in the RDLC.
    ''' This button is enabled only after ShowData has found rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim rv As New frmReportView
        Dim parameters As New ReportParameter("RateId")

        rv.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalCover1.rdlc"

        rv.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)

        rv.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is 1, the report is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rv.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps for the per-person list, using dsRpt, the name-list RDLC and the
    ''' dataset name DataSet20F. This button is enabled only after ShowData2 has listed at least one
    ''' person.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rv As New frmReportView
        Dim parameters As New ReportParameter("RateId")

        rv.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalCover1Name.rdlc"

        rv.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)

        rv.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            rv.ShowDialog()
        End If
    End Sub
End Class
