' Summarises blood-pressure screening for people aged 35 or older over a chosen date range, and
' feeds the results to two local reports. On Load the form fills the village list, lays out both
' list views and sets a default range through AutoDate. Processing must call UpdateNCD_OLD before
' ShowData, because UpdateNCD_OLD marks each person's latest screening in the range and the
' per-village counts only count marked rows. DisplayData shows those counts and keeps a copy in
' dsRpt2, while ShowData2 and DisplayData2 list individual people under the chosen filter and keep
' rows in dsRpt. The two print buttons hand dsRpt2 or dsRpt to a report viewer, and each button is
' enabled only after the query it depends on returned rows.
Imports Microsoft.Reporting.WinForms
Public Class frmHTscreen
    ''' <summary>
    ''' Result of the last village summary query. ShowData assigns this field, while Load and
    ''' ShowData2 declare locals with the same name that hide it.
    ''' </summary>
    Private ds As DataSet
    ''' <summary>
    ''' Holds the single table of person rows built by DisplayData2, which cmdPrintReport2 reads as
    ''' Tables(0).
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single table of per-village rows built by DisplayData, which cmdPrintReport1 reads
    ''' as Tables(0).
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so Name and value are set through late binding. Both print handlers
    ''' reuse this one instance and overwrite its fields before adding it to a new viewer.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Range start and end as yyyyMMdd text, with 543 taken off the year as the picker formats it.
    ''' These strings go into SQL without quotes, so MySQL compares them with DATE_SERV as numbers
    ''' and passes them to DATE_FORMAT as date numbers.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

    Private Sub frmHTscreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The follow-up buttons stay off until ShowData finds rows, so the person list cannot be
        ' queried, and neither report printed, before a first Process run.
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = "" : Label5.Text = ""
        ' Builds the village choices. Numbered villages (VILLAGE other than '00') get TAMBOL_ID
        ' plus VILLAGE as their value, and '00' rows get TAMBOL_ID plus VILLANAME. ShowData2 tells
        ' the two forms apart by length. Adding 0 to VILLANAME makes MySQL sort that text as a
        ' number.
        Dim strSql As String = "(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') " & _
                               "UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') " & _
                               "ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0"
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL(strSql)
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' Preselecting the first entry gives SelectedValue a value before the user picks
                ' one, which ShowData2 reads when the village filter is ticked.
                .SelectedIndex = 0
            End With
        End If
        With ListView1
            ' The zero-width TAMBON and VILLAGE columns keep the raw codes on each item without
            ' showing them. DisplayData must add its subitems in exactly this column order.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("ปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("% ปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง", 120, HorizontalAlignment.Right)
            .Columns.Add("%เสี่ยง", 120, HorizontalAlignment.Right)
            .Columns.Add("สงสัยป่วย", 120, HorizontalAlignment.Right)
            .Columns.Add("%สงสัยป่วย", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            ' ROWID and DATE_SERV get zero width, so they are stored on each item but hidden.
            ' DisplayData2 adds a subitem for every column in this order, including the hidden
            ' ones.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("BMI", 100, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' AutoDate must run before the range strings are derived, because they are read from the
        ' pickers it sets.
        AutoDate()
        ' Example: a picker formatted as "25681001" gives 2568 - 543 = 2025, joined to "1001" as
        ' "20251001". ShowData and ShowData2 recompute both strings, so later picker edits are
        ' picked up.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub

    ''' <summary>
    ''' Sets the pickers to the twelve months from 1 October to 30 September that contain the
    ''' server's current date. The MySQL_Sysdate text is read with the year in characters 0-3 and
    ''' the month in characters 4-5.
    ''' </summary>
    Private Sub AutoDate()
        Dim MyYears As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim MySMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)
        ' Example: server month "03" of year Y gives 01/10/(Y-1) to 30/09/Y, and month "11" gives
        ' 01/10/Y to 30/09/(Y+1). MyYears is text, so "- 1" and "+ 1" rely on VB converting it to
        ' a number.
        If CInt(MySMonth) < 10 Then  ' ประมวลผลปัจจุบัน เดือน 1-9
            ' CDate parses these day-first strings using the current culture's date order.
            DateTimePicker1.Value = CDate("01/10/" & MyYears - 1)
            DateTimePicker2.Value = CDate("30/09/" & MyYears)
        Else  'ประมวลผลปัจจุบัน เดือน 10-12
            DateTimePicker1.Value = CDate("01/10/" & MyYears)
            DateTimePicker2.Value = CDate("30/09/" & MyYears + 1)
        End If
    End Sub
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' The labels keep the range as it was at this click. Both Display methods copy these
        ' labels into the report header, so later picker edits do not change the header.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy") : Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")
        ' The order matters. ShowData counts only rows with NCD_OLD = '1', and UpdateNCD_OLD sets
        ' those flags for the current range.
        Call UpdateNCD_OLD()
        Call ShowData()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rewrites the NCD_OLD flags in m_ncdscreen so that, for each PID, the rows at its latest
    ''' DATE_SERV within the range carry '1'.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' First turns every '1' flag back to '0', clearing marks left by an earlier range. Without
        ' this step, rows from an old range would still be counted.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")
        ' Then joins each row to its PID's latest DATE_SERV inside the range, ignoring STATUS_AF
        ' '8', and sets those rows to '1'. Example: a PID screened on 20241105 and 20250220 has
        ' only the 20250220 row flagged. Two rows that share the latest date are both flagged, and
        ' COUNT(DISTINCT PID) later counts that person once.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")
    End Sub

    ''' <summary>
    ''' Runs the per-village count query and passes the result to DisplayData. The list and summary
    ''' print buttons are enabled only when rows come back.
    ''' </summary>
    Private Sub ShowData()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim MySysdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim MySsDate As String = ""
        Dim MySeDate As String = ""
        Dim MyStrVillage As String = ""
        Dim MyStrGroup As String = ""

        ' Each COUNT(DISTINCT ...) counts a person once per village. Age is the year difference at
        ' the range end, minus 1 when the end's month-day comes before the birth month-day.
        ' Example: birth 19901015 and end 20250930 give 2025 - 1990 = 35, and '00-09-30' <
        ' '00-10-15' yields 1, so the age is 34 and the person is not counted. TAGET1 counts
        ' everyone of age whether screened or not. NCD1 adds the range test and NCD_OLD = '1'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) THEN A.PID END)) AS TAGET1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & MySsDate & " AND NCD_OLD = '1' THEN A.PID END))  AS NCD1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & MySsDate & " AND NCD_OLD = '1' AND (((SBP_1 + SBP_2)/2) < 120 AND ((DBP_1 + DBP_2)/2) < 80 ) THEN A.PID END))  AS NCD2," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & MySsDate & " AND NCD_OLD = '1' AND (((((SBP_1 + SBP_2)/2) >= 120 AND ((SBP_1 + SBP_2)/2) < 140) AND ((DBP_1 + DBP_2)/2) < 90) OR ((((DBP_1 + DBP_2)/2) >= 80 AND ((DBP_1 + DBP_2)/2) < 90) AND ((SBP_1 + SBP_2)/2) < 140)) THEN A.PID END))  AS NCD3," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & MySsDate & " AND NCD_OLD = '1' AND (((SBP_1 + SBP_2)/2) >= 140 OR ((DBP_1 + DBP_2)/2) >= 90 ) THEN A.PID END))  AS NCD4", _
                                             "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                             "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8') GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' Rows come from a LEFT JOIN, so unscreened persons still reach TAGET1. The
        ' IFNULL(B.STATUS_AF,'') test keeps them, because comparing NULL with '8' would drop them.
        ' An empty result clears ListView1 and disables all three follow-up buttons.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True : cmdPrintReport1.Enabled = True
            Call DisplayData(ds)
        Else
            cmdShow2.Enabled = False : cmdPrintReport1.Enabled = False : cmdPrintReport2.Enabled = False
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per village plus a totals line. It also builds a parallel
    ''' DataTable of report rows that becomes the only table in dsRpt2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim MyArray As String() = Nothing
        Dim BaseCol As DataColumn
        Dim BaseCol7 As DataColumn
        Dim BaseCol8 As DataColumn
        Dim BaseCol9 As DataColumn
        Dim BaseCol10 As DataColumn
        Dim BaseCol11 As DataColumn
        Dim BaseCol12 As DataColumn
        Dim BaseCol13 As DataColumn
        Dim BaseCol14 As DataColumn
        Dim BaseCol15 As DataColumn
        Dim BaseCol16 As DataColumn
        Dim BaseCol17 As DataColumn
        Dim BaseCol18 As DataColumn
        Dim BaseCol19 As DataColumn

        Dim BaseCol2 As DataColumn
        Dim BaseCol3 As DataColumn
        Dim BaseCol4 As DataColumn
        Dim BaseCol5 As DataColumn
        Dim BaseCol6 As DataColumn
        Dim RowSelect As DataRow
        Dim MyTable As DataTable
        Dim MyRow As DataRow
        Dim MyList As ListViewItem
        Dim MySumTAGET1 As Integer = 0
        Dim MySumNCD1 As Integer = 0
        Dim MySumNCD2 As Integer = 0
        Dim MySumNCD3 As Integer = 0
        Dim MySumNCD4 As Integer = 0
        Dim MySumNCD_OLD As Integer = 0
        Dim MySumNCD As Integer = 0
        Dim MySumP As Integer = 0
        Dim MyAddress As String = ""

        ' All nineteen columns hold text. This method fills FIELD1 to FIELD13 and leaves the rest
        ' empty, and the names must match the fields the summary report reads.
        MyTable = New DataTable

        MyTable.Clear()
        BaseCol = New DataColumn("FIELD1", Type.GetType("System.String"))
        BaseCol7 = New DataColumn("FIELD2", Type.GetType("System.String"))
        BaseCol8 = New DataColumn("FIELD3", Type.GetType("System.String"))
        BaseCol9 = New DataColumn("FIELD4", Type.GetType("System.String"))
        BaseCol10 = New DataColumn("FIELD5", Type.GetType("System.String"))
        BaseCol11 = New DataColumn("FIELD6", Type.GetType("System.String"))
        BaseCol12 = New DataColumn("FIELD7", Type.GetType("System.String"))
        BaseCol13 = New DataColumn("FIELD8", Type.GetType("System.String"))
        BaseCol14 = New DataColumn("FIELD9", Type.GetType("System.String"))

        '--#####
        BaseCol2 = New DataColumn("FIELD10", Type.GetType("System.String"))
        BaseCol3 = New DataColumn("FIELD11", Type.GetType("System.String"))
        BaseCol4 = New DataColumn("FIELD12", Type.GetType("System.String"))
        BaseCol5 = New DataColumn("FIELD13", Type.GetType("System.String"))
        BaseCol6 = New DataColumn("FIELD14", Type.GetType("System.String"))
        BaseCol15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        BaseCol16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        BaseCol17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        BaseCol18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        BaseCol19 = New DataColumn("FIELD19", Type.GetType("System.String"))

        MyTable.Columns.Add(BaseCol)
        MyTable.Columns.Add(BaseCol7)
        MyTable.Columns.Add(BaseCol8)
        MyTable.Columns.Add(BaseCol9)
        MyTable.Columns.Add(BaseCol10)
        MyTable.Columns.Add(BaseCol11)
        MyTable.Columns.Add(BaseCol12)
        MyTable.Columns.Add(BaseCol13)
        MyTable.Columns.Add(BaseCol14)
        '--#####
        MyTable.Columns.Add(BaseCol2)
        MyTable.Columns.Add(BaseCol3)
        MyTable.Columns.Add(BaseCol4)
        MyTable.Columns.Add(BaseCol5)
        MyTable.Columns.Add(BaseCol6)
        '--#####
        MyTable.Columns.Add(BaseCol15)
        MyTable.Columns.Add(BaseCol16)
        MyTable.Columns.Add(BaseCol17)
        MyTable.Columns.Add(BaseCol18)
        MyTable.Columns.Add(BaseCol19)

        ' Any exception inside the loop is shown in a message box and ends the fill. ListView1 is
        ' left partly filled, and the new table is not added to dsRpt2.
        Try
            ListView1.Items.Clear()
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                RowSelect = ds.Tables(0).Rows(i)
                ' Removes the table from a previous run, so dsRpt2.Tables(0) is the one added
                ' after the loop. Only the first pass has anything to remove.
                dsRpt2.Tables.Clear()

                MyRow = MyTable.NewRow

                ' TAMBON and VILLAGE go into the two hidden columns, and the visible name follows
                ' them.
                MyList = ListView1.Items.Add(RowSelect("TAMBON"))
                MyList.SubItems.Add(RowSelect("VILLAGE"))
                ' TAMBON "000000" is shown with a fixed out-of-area label. For village "00" the
                ' text is the tambon name plus VILLANAME. Other villages show the tambon name plus
                ' the village number without leading zeros, so "03" becomes 3.
                If RowSelect("TAMBON") <> "000000" Then
                    If RowSelect("VILLAGE") = "00" Then
                        MyAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(RowSelect("TAMBON")) & " " & RowSelect("VILLANAME")
                        MyList.SubItems.Add(MyAddress)
                    Else
                        MyAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(RowSelect("TAMBON")) & " หมู่ " & CInt(RowSelect("VILLAGE")).ToString("0")
                        MyList.SubItems.Add(MyAddress)
                    End If

                Else
                    MyAddress = "นอกเขตฯ"
                    MyList.SubItems.Add(MyAddress)
                End If

                ' The screened share is NCD1 over TAGET1, so 45 screened of 60 gives 75.00.
                MyList.SubItems.Add(CInt(RowSelect("TAGET1")).ToString("#,##0"))
                MyList.SubItems.Add(CInt(RowSelect("NCD1")).ToString("#,##0"))
                MyList.SubItems.Add(CDbl((RowSelect("NCD1") * 100) / RowSelect("TAGET1")).ToString("#0.00"))
                ' NCD2, NCD3 and NCD4 are shares of the screened NCD1, not of the target. The
                ' query sorts people by the mean of the two readings. Below 120/80 is NCD2.
                ' Systolic 120-139 with diastolic under 90, or diastolic 80-89 with systolic under
                ' 140, is NCD3. Systolic of 140 or more, or diastolic of 90 or more, is NCD4.
                ' Example: 130/85 and 126/83 average 128/84, so the person falls in NCD3.
                MyList.SubItems.Add(CInt(RowSelect("NCD2")).ToString("#,##0"))
                MyList.SubItems.Add(CDbl((RowSelect("NCD2") * 100) / RowSelect("NCD1")).ToString("#0.00"))
                MyList.SubItems.Add(CInt(RowSelect("NCD3")).ToString("#,##0"))
                MyList.SubItems.Add(CDbl((RowSelect("NCD3") * 100) / RowSelect("NCD1")).ToString("#0.00"))
                MyList.SubItems.Add(CInt(RowSelect("NCD4")).ToString("#,##0"))
                MyList.SubItems.Add(CDbl((RowSelect("NCD4") * 100) / RowSelect("NCD1")).ToString("#0.00"))


                ' Even-indexed village lines get a light background for striping. The totals line
                ' added after the loop is not tinted.
                If MyList.Index Mod 2 = 0 Then
                    MyList.BackColor = Color.MintCream
                End If
                ' Raw counts are summed so the totals line can recompute its ratios from the
                ' totals instead of averaging the village percentages.
                MySumTAGET1 = MySumTAGET1 + RowSelect("TAGET1")
                MySumNCD1 = MySumNCD1 + RowSelect("NCD1")
                MySumNCD2 = MySumNCD2 + RowSelect("NCD2")
                MySumNCD3 = MySumNCD3 + RowSelect("NCD3")
                MySumNCD4 = MySumNCD4 + RowSelect("NCD4")

                '------RPT------
                MyRow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                MyRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                ' Reuses the address text chosen above, so the report and the list show the same
                ' village name.
                MyRow("FIELD3") = MyAddress

                MyRow("FIELD4") = RowSelect("TAGET1")
                MyRow("FIELD5") = RowSelect("NCD1")
                ' Percentages are stored already formatted as text, using the same ratios as the
                ' list view.
                MyRow("FIELD6") = CDbl((RowSelect("NCD1") * 100) / RowSelect("TAGET1")).ToString("#0.00")
                MyRow("FIELD7") = RowSelect("NCD2")
                MyRow("FIELD8") = CDbl((RowSelect("NCD2") * 100) / RowSelect("NCD1")).ToString("#0.00")
                MyRow("FIELD9") = RowSelect("NCD3")
                MyRow("FIELD10") = CDbl((RowSelect("NCD3") * 100) / RowSelect("NCD1")).ToString("#0.00")
                MyRow("FIELD11") = RowSelect("NCD4")
                MyRow("FIELD12") = CDbl((RowSelect("NCD4") * 100) / RowSelect("NCD1")).ToString("#0.00")
                ' FIELD13 carries the report title on every row.
                MyRow("FIELD13") = "รายงานผลการคัดกรองความดันฯ ในกลุ่มอายุ 35 ปี"
                MyTable.Rows.Add(MyRow)

            Next
            ' The table is added once, after the loop, so the report sees all village rows in one
            ' table.
            dsRpt2.Tables.Add(MyTable)

            MyList = ListView1.Items.Add("")
            MyList.SubItems.Add("")
            MyList.SubItems.Add("รวม")
            MyList.SubItems.Add(MySumTAGET1.ToString("#,##0"))
            MyList.SubItems.Add(MySumNCD1.ToString("#,##0"))
            ' Example: totals of 120 screened out of 200 target give 60.00, and 30 of those 120 in
            ' NCD4 give 25.00.
            MyList.SubItems.Add(((MySumNCD1 * 100) / MySumTAGET1).ToString("#0.00"))
            MyList.SubItems.Add(MySumNCD2.ToString("#,##0"))
            MyList.SubItems.Add(((MySumNCD2 * 100) / MySumNCD1).ToString("#0.00"))
            MyList.SubItems.Add(MySumNCD3.ToString("#,##0"))
            MyList.SubItems.Add(((MySumNCD3 * 100) / MySumNCD1).ToString("#0.00"))
            MyList.SubItems.Add(MySumNCD4.ToString("#,##0"))
            MyList.SubItems.Add(((MySumNCD4 * 100) / MySumNCD1).ToString("#0.00"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Handler for cmdShow2, which is enabled only after ShowData has found rows.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub
    ''' <summary>
    ''' Lists persons aged 35 or older, one row per PID, narrowed by the optional village filter and
    ''' the selected option. The rows are passed to DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim MySysdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim MyStrVillage As String = ""
        Dim MyStrGroup As String = ""
        Dim MySqlWhere As String = ""
        Dim MySqlAge As String = ""
        ' When the box is ticked, the village value is escaped by doubling backslashes and single
        ' quotes before it goes inside a quoted SQL literal.
        If chkVill.Checked = True Then
            ' Values longer than four characters are matched against TAMBON joined with VILLANAME,
            ' and shorter ones against TAMBON joined with VILLAGE. This mirrors the two forms of
            ' TV built in Load.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                MyStrVillage = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                MyStrGroup = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            Else
                MyStrVillage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                MyStrGroup = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            End If

        Else
            MyStrVillage = ""
            MyStrGroup = ""
        End If
        ' The options are tested in this order and the first checked one applies. With none
        ' checked, MySqlWhere stays empty and only age, residence and status limit the list.
        If optShow1.Checked = True Then
            ' Keeps screening rows flagged NCD_OLD '1', persons with no screening row, and persons
            ' never flagged.
            MySqlWhere = " AND ((NCD_OLD = '1' OR B.ROWID IS NULL) OR A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1' ))  "
        ElseIf optShow2.Checked = True Then
            ' Keeps only flagged screenings inside the range. The ROWID test drops persons without
            ' a screening row.
            MySqlWhere = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND NCD_OLD = '1') AND B.ROWID IS NOT NULL"
        ElseIf optShow2_1.Checked = True Then
            ' optShow2_1, optShow2_2 and optShow2_3 use the same mean-reading bands as NCD2, NCD3
            ' and NCD4. Because they skip the NCD_OLD test, any in-range screening of a person can
            ' match.
            MySqlWhere = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND (((SBP_1 + SBP_2)/2) < 120 AND ((DBP_1 + DBP_2)/2) < 80 )   ) AND B.ROWID IS NOT NULL"
        ElseIf optShow2_2.Checked = True Then
            MySqlWhere = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND (((((SBP_1 + SBP_2)/2) >= 120 AND ((SBP_1 + SBP_2)/2) < 140) AND ((DBP_1 + DBP_2)/2) < 90) OR ((((DBP_1 + DBP_2)/2) >= 80 AND ((DBP_1 + DBP_2)/2) < 90) AND ((SBP_1 + SBP_2)/2) < 140)) ) AND B.ROWID IS NOT NULL"
        ElseIf optShow2_3.Checked = True Then
            MySqlWhere = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")AND (((SBP_1 + SBP_2)/2) >= 140 OR ((DBP_1 + DBP_2)/2) >= 90 ) ) AND B.ROWID IS NOT NULL"
        ElseIf optShow3.Checked = True Then
            ' Keeps screenings outside the range, or persons with none at all. Every PID with any
            ' flagged row is excluded, so these are persons the last Process run did not count as
            ' screened.
            MySqlWhere = " AND ((DATE_SERV < " & tmpDate1 & " OR DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1' ) "

        End If
        ' Uses the same age rule as ShowData, measured at the range end.
        MySqlAge = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 )"

        ' GROUP BY A.PID returns one row per person even when several screening rows joined. Rows
        ' are ordered by village, then house number as a number, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                                      "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                      "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & _
                                      MySqlAge & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & _
                                      MyStrVillage & MySqlWhere & " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8')  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' The count label and cmdPrintReport2 follow the result. With no rows the old list is
        ' cleared and the print button is disabled.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ" : cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear() : Label17.Text = "จำนวน 0 รายการ" : cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one line per person, decoding CID and names through ModEnCrypt. It also
    ''' builds a parallel sixteen-column table that becomes the only table in dsRpt, used by
    ''' cmdPrintReport2.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim MyArray As String() = Nothing
        Dim BaseCol As DataColumn
        Dim BaseCol7 As DataColumn
        Dim BaseCol8 As DataColumn
        Dim BaseCol9 As DataColumn
        Dim BaseCol10 As DataColumn
        Dim BaseCol11 As DataColumn
        Dim BaseCol12 As DataColumn
        Dim BaseCol13 As DataColumn
        Dim BaseCol14 As DataColumn
        Dim BaseCol15 As DataColumn
        Dim BaseCol16 As DataColumn

        Dim BaseCol2 As DataColumn
        Dim BaseCol3 As DataColumn
        Dim BaseCol4 As DataColumn
        Dim BaseCol5 As DataColumn
        Dim BaseCol6 As DataColumn

        Dim RowSelect As DataRow
        Dim MyTable As DataTable
        Dim MyRow As DataRow
        Dim MyList As ListViewItem
        Dim MyViewAge As String
        Dim MyAddress As String
        Dim MyStrCID As String
        Dim MySqlDate As String
        Dim MyVAddress As String
        Dim MyStrName As String
        Dim MyName As String = ""

        MyTable = New DataTable

        MyTable.Clear()
        BaseCol = New DataColumn("FIELD1", Type.GetType("System.String"))
        BaseCol7 = New DataColumn("FIELD2", Type.GetType("System.String"))
        BaseCol8 = New DataColumn("FIELD3", Type.GetType("System.String"))
        BaseCol9 = New DataColumn("FIELD4", Type.GetType("System.String"))
        BaseCol10 = New DataColumn("FIELD5", Type.GetType("System.String"))
        BaseCol11 = New DataColumn("FIELD6", Type.GetType("System.String"))
        BaseCol12 = New DataColumn("FIELD7", Type.GetType("System.String"))
        BaseCol13 = New DataColumn("FIELD8", Type.GetType("System.String"))
        BaseCol14 = New DataColumn("FIELD9", Type.GetType("System.String"))

        '--#####
        BaseCol2 = New DataColumn("FIELD10", Type.GetType("System.String"))
        BaseCol3 = New DataColumn("FIELD11", Type.GetType("System.String"))
        BaseCol4 = New DataColumn("FIELD12", Type.GetType("System.String"))
        BaseCol5 = New DataColumn("FIELD13", Type.GetType("System.String"))
        BaseCol6 = New DataColumn("FIELD14", Type.GetType("System.String"))
        BaseCol15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        BaseCol16 = New DataColumn("FIELD16", Type.GetType("System.String"))


        MyTable.Columns.Add(BaseCol)
        MyTable.Columns.Add(BaseCol7)
        MyTable.Columns.Add(BaseCol8)
        MyTable.Columns.Add(BaseCol9)
        MyTable.Columns.Add(BaseCol10)
        MyTable.Columns.Add(BaseCol11)
        MyTable.Columns.Add(BaseCol12)
        MyTable.Columns.Add(BaseCol13)
        MyTable.Columns.Add(BaseCol14)
        '--#####
        MyTable.Columns.Add(BaseCol2)
        MyTable.Columns.Add(BaseCol3)
        MyTable.Columns.Add(BaseCol4)
        MyTable.Columns.Add(BaseCol5)
        MyTable.Columns.Add(BaseCol6)
        '--#####
        MyTable.Columns.Add(BaseCol15)
        MyTable.Columns.Add(BaseCol16)

        MyStrName = ""
        MyViewAge = ""
        MyVAddress = ""
        MyStrCID = ""
        MySqlDate = ""
        MyAddress = ""
        Dim MyBmi As String = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops repainting while the items are added, and the EndUpdate after the
            ' loop repaints the list once.
            ListView2.BeginUpdate()
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                RowSelect = ds.Tables(0).Rows(i)
                dsRpt.Tables.Clear()
                MyRow = MyTable.NewRow
                ' ROWID is null for persons without a screening row, and the colour rules below
                ' test the same column.
                If Not IsDBNull(RowSelect("ROWID")) Then
                    MyList = ListView2.Items.Add(RowSelect("ROWID"))
                Else
                    MyList = ListView2.Items.Add("")
                End If

                If Not IsDBNull(RowSelect("PID")) Then
                    MyList.SubItems.Add(RowSelect("PID"))
                Else
                    MyList.SubItems.Add("-")
                End If
                If Not IsDBNull(RowSelect("HN")) Then
                    MyList.SubItems.Add(RowSelect("HN"))
                Else
                    MyList.SubItems.Add("-")
                End If
                ' A decoding failure puts an error label in the cell and leaves the report CID
                ' empty, instead of stopping the loop.
                If Not IsDBNull(RowSelect("CID")) Then
                    Try
                        ' Decode runs twice, once for the cell and once for the report value.
                        MyList.SubItems.Add(ModEnCrypt.Decode(CStr(RowSelect("CID"))))
                        MyStrCID = ModEnCrypt.Decode(CStr(RowSelect("CID")))
                    Catch ex As Exception
                        MyList.SubItems.Add("ข้อมูลผิดพลาด")
                        MyStrCID = ""
                    End Try
                Else
                    MyList.SubItems.Add("-")
                End If
                ' The prename code is looked up as text and placed directly before the decoded
                ' first name.
                If Not IsDBNull(RowSelect("PRENAME")) Then
                    MyName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(RowSelect("PRENAME"))
                End If
                Try
                    MyList.SubItems.Add(MyName & ModEnCrypt.Decode(RowSelect("NAME")) & " " & ModEnCrypt.Decode(RowSelect("LNAME")))
                    MyStrName = MyName & ModEnCrypt.Decode(RowSelect("NAME")) & " " & ModEnCrypt.Decode(RowSelect("LNAME"))
                Catch ex As Exception
                    MyList.SubItems.Add("ข้อมูลผิดพลาด")
                    MyStrName = ""
                End Try
                If IsDBNull(RowSelect("BIRTH")) Then
                    MyList.SubItems.Add("")
                Else
                    ' BIRTH is read as yyyyMMdd, and 543 is added to its year before parsing with
                    ' the current culture, the reverse of the tmpDate1 step. Example: "19850312"
                    ' becomes "25280312". Substring(4, 4) needs at least eight characters.
                    Dim MyDate As String = (RowSelect("BIRTH").ToString.Substring(0, 4) + 543) & RowSelect("BIRTH").ToString.Substring(4, 4)

                    Dim MyNewDate As Date
                    MyNewDate = Date.ParseExact(MyDate, "yyyyMMdd", _
                    System.Globalization.CultureInfo.CurrentCulture)

                    ' When CheckDate rejects the dd/MM/yyyy text, both the birth cell and the age
                    ' cell are left blank, so the column count stays the same.
                    If ModEnCrypt.CheckDate(MyNewDate.ToString("dd/MM/yyyy")) = True Then

                        Dim firstdate As Date
                        firstdate = Date.ParseExact(MyDate, "yyyyMMdd", _
                          System.Globalization.CultureInfo.CurrentCulture)
                        Dim secondDate As Date
                        Dim MyYear, MyMonth, MyDay As Integer
                        MyYear = 0 : MyMonth = 0 : MyDay = 0
                        Dim MyAge As String
                        MyAge = Nothing
                        Dim ts As TimeSpan
                        ' The elapsed time is turned into a date counted from 1 January of year 1,
                        ' and subtracting one from its year, month and day gives whole years,
                        ' months and days. Example: an elapsed time landing on 0041-03-06 reads as
                        ' 40 years, 2 months and 5 days.
                        If firstdate < Date.Now Then
                            ts = Date.Now - firstdate
                            secondDate = New Date(ts.Ticks)
                            MyYear = secondDate.Year - 1
                            MyMonth = secondDate.Month - 1
                            MyDay = secondDate.Day - 1
                            MyAge = MyYear.ToString & " ปี " & MyMonth.ToString & " เดือน " & MyDay.ToString & " วัน "
                            MyViewAge = MyYear.ToString
                        Else
                            ' A birth date that is not before now gives an error label in both the
                            ' age cell and the report age.
                            MyAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            MyViewAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        ' The same text is parsed again to show the birth date in the d MMM yyyy
                        ' format.
                        MyList.SubItems.Add(Date.ParseExact(MyDate, "yyyyMMdd", _
                           System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        MyList.SubItems.Add(MyAge)
                    Else
                        MyList.SubItems.Add("")
                        MyList.SubItems.Add("")
                    End If
                End If
                ' A null HOUSE gives a not-recorded label and an empty report address. Otherwise
                ' village "00" uses VILLANAME, and other villages use the village number without
                ' leading zeros.
                If Not IsDBNull(RowSelect("HOUSE")) Then
                    If RowSelect("VILLAGE") = "00" Then
                        MyList.SubItems.Add(RowSelect("HOUSE") & " " & RowSelect("VILLANAME"))
                        MyVAddress = RowSelect("HOUSE") & " หมู่ " & RowSelect("VILLANAME")
                    Else
                        MyList.SubItems.Add(RowSelect("HOUSE") & " หมู่ " & CInt(RowSelect("VILLAGE")).ToString("0"))
                        MyVAddress = RowSelect("HOUSE") & " หมู่ " & CInt(RowSelect("VILLAGE")).ToString("0")
                    End If


                Else
                    MyList.SubItems.Add("ไม่บันทึก") : MyVAddress = ""
                End If
                ' The raw DATE_SERV goes into the hidden column. The visible column and the report
                ' get it reformatted, with 543 added to the year.
                If Not IsDBNull(RowSelect("DATE_SERV")) Then
                    MyList.SubItems.Add(RowSelect("DATE_SERV"))
                    MyList.SubItems.Add(Date.ParseExact((RowSelect("DATE_SERV").ToString.Substring(0, 4) + 543) & RowSelect("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", _
                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    MySqlDate = Date.ParseExact((RowSelect("DATE_SERV").ToString.Substring(0, 4) + 543) & RowSelect("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", _
                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                Else
                    MyList.SubItems.Add("")
                    MyList.SubItems.Add("")
                End If
                If Not IsDBNull(RowSelect("WEIGHT")) Then
                    MyList.SubItems.Add(RowSelect("WEIGHT"))
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(RowSelect("HEIGHT")) Then
                    MyList.SubItems.Add(RowSelect("HEIGHT"))
                    Dim BMI As Double
                    Try
                        ' BMI is weight over height in metres squared, so 70 kg and 170 cm give 70
                        ' / 2.89 = 24.22. A null WEIGHT makes the division throw, and the Catch
                        ' turns that into an error label.
                        BMI = RowSelect("WEIGHT") / ((RowSelect("HEIGHT") / 100) * (RowSelect("HEIGHT") / 100))
                        MyBmi = BMI.ToString("0.00")

                        MyList.SubItems.Add(MyBmi)
                    Catch ex As Exception
                        MyList.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                    MyList.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(RowSelect("WAIST_CM")) Then
                    MyList.SubItems.Add(RowSelect("WAIST_CM"))
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If
                ' Both values of a reading must be present, otherwise the cell says not recorded.
                If Not IsDBNull(RowSelect("SBP_1")) And Not IsDBNull(RowSelect("DBP_1")) Then
                    MyList.SubItems.Add(RowSelect("SBP_1") & "/" & RowSelect("DBP_1"))
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(RowSelect("SBP_2")) And Not IsDBNull(RowSelect("DBP_2")) Then
                    MyList.SubItems.Add(RowSelect("SBP_2") & "/" & RowSelect("DBP_2"))
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(RowSelect("BSLEVEL")) Then
                    MyList.SubItems.Add(RowSelect("BSLEVEL"))
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(RowSelect("BSTEST")) Then
                    ' BSTEST codes 1 to 4 map to FPG, PG, CFPG and CPG. Any other code leaves the
                    ' cell blank.
                    If RowSelect("BSTEST") = "1" Then
                        MyList.SubItems.Add("FPG")
                    ElseIf RowSelect("BSTEST") = "2" Then
                        MyList.SubItems.Add("PG")
                    ElseIf RowSelect("BSTEST") = "3" Then
                        MyList.SubItems.Add("CFPG")
                    ElseIf RowSelect("BSTEST") = "4" Then
                        MyList.SubItems.Add("CPG")
                    Else
                        MyList.SubItems.Add("")
                    End If

                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(RowSelect("PROVIDER")) Then
                    ' The provider code is converted to its name by a separate lookup for each
                    ' row.
                    MyList.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(RowSelect("PROVIDER")))
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(RowSelect("SCREENPLACE")) Then
                    ' The cell shows the place code followed by the hospital name looked up from
                    ' it.
                    MyList.SubItems.Add(RowSelect("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(RowSelect("SCREENPLACE")))
                Else
                    MyList.SubItems.Add("ไม่บันทึก")
                End If

                ' Colours are set in sequence, and the last matching rule wins. The two ROWID
                ' checks below cover every row, so the stripe is always replaced: pink without a
                ' screening, green-yellow with one.
                If MyList.Index Mod 2 = 0 Then
                    MyList.BackColor = Color.MintCream
                End If
                If IsDBNull(RowSelect("ROWID")) Then
                    MyList.BackColor = Color.LightPink
                End If
                If Not IsDBNull(RowSelect("ROWID")) Then
                    MyList.BackColor = Color.GreenYellow
                End If
                ' Only rows with BSLEVEL recorded get blood-pressure colours. A mean above 119/79
                ' turns the row yellow, and a mean above 139/89 then overrides it to orange.
                ' Example: readings of 150/88 and 140/86 average 145/87, so the row turns yellow
                ' and then orange.
                If Not IsDBNull(RowSelect("BSLEVEL")) Then
                    If (CInt(RowSelect("SBP_1")) + CInt(RowSelect("SBP_2"))) / 2 > 119 Or (CInt(RowSelect("DBP_1")) + CInt(RowSelect("DBP_2"))) / 2 > 79 Then
                        MyList.BackColor = Color.Yellow
                    End If
                    If (CInt(RowSelect("SBP_1")) + CInt(RowSelect("SBP_2"))) / 2 > 139 Or (CInt(RowSelect("DBP_1")) + CInt(RowSelect("DBP_2"))) / 2 > 89 Then
                        MyList.BackColor = Color.Orange
                    End If
                End If
                ' A screening dated outside the current range turns the row pink last, overriding
                ' the pressure colours. The stored value is compared with the range strings.
                If Not IsDBNull(RowSelect("DATE_SERV")) Then
                    If RowSelect("DATE_SERV") < tmpDate1 Or RowSelect("DATE_SERV") > tmpDate2 Then
                        MyList.BackColor = Color.LightPink
                    End If
                End If
                '-----------------------
                MyRow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                MyRow("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                ' FIELD3 is a 1-based sequence number, so the first row gets "1".
                MyRow("FIELD3") = (i + 1).ToString
                MyRow("FIELD4") = MyStrName
                MyRow("FIELD5") = MyStrCID
                MyRow("FIELD6") = RowSelect("PID")
                MyRow("FIELD7") = MyViewAge
                MyRow("FIELD8") = MyVAddress
                MyRow("FIELD9") = MySqlDate

                ' FIELD10 packs both readings as "SBP_1/DBP_1,SBP_2/DBP_2".
                MyRow("FIELD10") = RowSelect("SBP_1") & "/" & RowSelect("DBP_1") & "," & RowSelect("SBP_2") & "/" & RowSelect("DBP_2")

                MyRow("FIELD11") = RowSelect("BSLEVEL")
                MyRow("FIELD12") = MyBmi
                MyRow("FIELD13") = RowSelect("WAIST_CM")
                ' The FIELD14 title is picked from the same options that ShowData2 read just
                ' before this call.
                If optShow1.Checked = True Then
                    MyRow("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองความดันฯ ที่มีอายุ 35 ปี ขึ้นไป"
                ElseIf optShow2.Checked = True Then
                    MyRow("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองความดันฯ ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้ว"
                ElseIf optShow2_1.Checked = True Then
                    MyRow("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองความดันฯ ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้วพบว่าปกติ"
                ElseIf optShow2_2.Checked = True Then
                    MyRow("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองความดันฯ ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้วพบว่าเสี่ยง"
                ElseIf optShow2_3.Checked = True Then
                    MyRow("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองความดันฯ ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้วพบว่าอาจเป็นโรค"
                ElseIf optShow3.Checked = True Then
                    MyRow("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองความดันฯ ที่มีอายุ 35 ปี ขึ้นไป ที่ยังไม่ดำเนินการคัดกรอง"
                End If
                ' Weight and height go to the report as stored, not formatted.
                MyRow("FIELD15") = RowSelect("WEIGHT")
                MyRow("FIELD16") = RowSelect("HEIGHT")
                MyTable.Rows.Add(MyRow)
            Next
            ListView2.EndUpdate()
            ' The table is added once, after the loop, and cmdPrintReport2 reads it as Tables(0).
            dsRpt.Tables.Add(MyTable)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the person list. It loads rptNcdTarget.rdlc from the Reports folder under the startup
    ''' path and binds dsRpt.Tables(0) under the name DataSet20F, which must match the dataset name
    ''' in the report definition.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim ReportFrm As New frmReportView
        Dim RId As New ReportParameter("RateId")
        ReportFrm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget.rdlc"
        ' Clearing first leaves exactly one data source on the viewer.
        ReportFrm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        ReportFrm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            ReportFrm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Prints the village summary from dsRpt2.Tables(0) through rptDmScreen.rdlc. It uses the same
    ''' shared data source object and name as cmdPrintReport2.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim ReportFrm As New frmReportView
        Dim RId As New ReportParameter("RateId")
        ReportFrm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDmScreen.rdlc"
        ReportFrm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        ' This button is enabled only after ShowData found rows and called DisplayData, which adds
        ' this table.
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        ReportFrm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            ReportFrm.ShowDialog()
        End If
    End Sub

End Class
