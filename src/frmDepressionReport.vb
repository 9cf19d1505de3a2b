' Builds depression-screening reports for one of four target groups, chosen by the global
' vReportDepression: elderly people, chronic-disease patients, postpartum women and pregnant
' women. A processing run first calls ProcessReport, which rewrites the RPT flag in m_specialpp so
' that each person's latest screening record in the period is marked. A ShowData method then
' counts targets and screening results per village, and DisplayData fills ListView1, Chart2 and
' the summary report table in dsRpt2. cmdShow2_Click is enabled only after a summary with rows; it
' lists individual people filtered by village, screening status and result, and DisplayData2 fills
' ListView2 and dsRpt. The two print buttons pass those tables to local RDLC reports. Every query
' works on Gregorian yyyyMMdd bounds, which are derived from the pickers by subtracting 543 from
' the year they show in the current culture's calendar.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Public Class frmDepressionReport
    ''' <summary>
    ''' Holds the result of the latest query: the village list at load, then each summary run.
    ''' DisplayData receives it as a parameter rather than reading the field.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' dsRpt receives the name-list table built by DisplayData2, and dsRpt2 the summary table built
    ''' by DisplayData. Each is cleared and refilled on every run, and the matching print button
    ''' reads its Tables(0). Those buttons are enabled only after a fill that produced rows.
    ''' </summary>
    Dim dsRpt, dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource shared by both print handlers. Each handler sets its name and swaps its
    ''' Value before attaching it to a new viewer, so it always reflects the last print button
    ''' pressed.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Inclusive period bounds as Gregorian yyyyMMdd text. For example, a picker showing 1 Oct 2566
    ''' in the Buddhist calendar gives 20231001. They are recomputed from the pickers before each
    ''' query, and DisplayData2 also reads them to decide whether a service date falls inside the
    ''' period.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""

    ''' <summary>
    ''' Configures the form for the report type in vReportDepression, binds the village filter,
    ''' defines both list layouts and presets the period. The result buttons stay disabled until a
    ''' processing run returns rows.
    ''' </summary>
    Private Sub frmDepressionReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        Label5.Text = ""
        Label4.Text = ""

        ' Only type 2 shows PanelChronic, and only for type 2 do ShowData2 and cmdShow2_Click read
        ' RadioButton1 and RadioButton2. A value other than "1" to "4" leaves the designer's title
        ' and panel state.
        If vReportDepression = "1" Then
            Me.Text = "รายงานการคัดกรองซึมเศร้าในผู้สูงอายุ"
            PanelChronic.Visible = False
        ElseIf vReportDepression = "2" Then
            Me.Text = "รายงานการคัดกรองซึมเศร้าในกลุ่มผู้ป่วยโรคเรื้อรัง"
            PanelChronic.Visible = True
        ElseIf vReportDepression = "3" Then
            Me.Text = "รายงานการคัดกรองซึมเศร้าในกลุ่มหญิงหลังคลอด"
            PanelChronic.Visible = False
        ElseIf vReportDepression = "4" Then
            Me.Text = "รายงานการคัดกรองซึมเศร้าในกลุ่มหญิงตั้งครรภ์"
            PanelChronic.Visible = False
        End If

        ' Index 0 means no result filter in cmdShow2_Click; indexes 1 to 6 select one 2Q or 9Q
        ' result.
        cboType.SelectedIndex = 0
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGraph.Enabled = False
        '*****************
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The query above unions two kinds of village. Numbered villages are keyed as tambon ID
        ' plus village number, and VILLAGE '00' rows are keyed as tambon ID plus village name;
        ' cmdShow2_Click tells the two key forms apart by their length. VILLANAME+0 makes MySQL
        ' sort the names numerically. When no rows come back the combo stays unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                ' TV is the key that cmdShow2_Click compares against C.TAMBON plus VILLAGE or
                ' VILLANAME.
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        'add header report 1
        With ListView1
            ' Width 0 hides the tambon and village code columns. The order of these twelve columns
            ' must match the order in which DisplayData adds sub-items to each row.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("2Q ปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("2Q ผิกปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("9Q ปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("9Q ซึมเศร้าน้อย", 120, HorizontalAlignment.Right)
            .Columns.Add("9Q ซึมเศร้าปานกลาง", 120, HorizontalAlignment.Right)
            .Columns.Add("9Q ซึมเศร้ารุรแรง", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        'add header report 2
        With ListView2
            ' Width 0 hides ROWID and the raw DATE_SERV. DisplayData2 adds its cells in this
            ' order: record id, PID, HN, decoded CID, name, birth date, age, address, raw service
            ' date, formatted service date, 2Q, 9Q, provider.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("2Q", 100, HorizontalAlignment.Center)
            .Columns.Add("9Q", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        '*****************
        AutoDate()

        ' Derives the initial bounds from the dates AutoDate has just set, using the same
        ' minus-543 conversion as every query method. For example, a picker year of 2567 and
        ' month-day 0930 give 20240930.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub
    ''' <summary>
    ''' Presets the pickers to an October-to-September year taken from MySQL_Sysdate, whose text
    ''' begins with a four-digit year and a two-digit month. In months 01 to 09 the period starts
    ''' the previous October; from October on it starts in the current one. For example, year 2567
    ''' and month 05 give 01/10/2566 to 30/09/2567. Because &amp; binds looser than -, tmpY - 1 is
    ''' computed as a number before it is appended. The strings are turned into dates through the
    ''' current culture, which must read them as dd/MM/yyyy.
    ''' </summary>
    Private Sub AutoDate()
        Dim tmpY As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim tmpM As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)
        If CInt(tmpM) < 10 Then
            DateTimePicker1.Value = "01/10/" & tmpY - 1
            DateTimePicker2.Value = "30/09/" & tmpY
        Else
            DateTimePicker1.Value = "01/10/" & tmpY
            DateTimePicker2.Value = "30/09/" & tmpY + 1
        End If
    End Sub
    ''' <summary>
    ''' Runs the flag update and then the summary for the current type. Label4 and Label5 are
    ''' assigned only after ShowDataN returns, so the period text that DisplayData copies into the
    ''' report header is the one left by the previous run, or empty on the first run.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ProcessReport()
        If vReportDepression = "1" Then
            ShowData1()
        ElseIf vReportDepression = "2" Then
            ShowData2()
        ElseIf vReportDepression = "3" Then
            ShowData3()
        ElseIf vReportDepression = "4" Then
            ShowData4()
        End If
        ' Long date form in the current culture. DisplayData2, which runs later from
        ' cmdShow2_Click, reads these labels for its report header.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Maintains the RPT flag that every count and list query reads. For the current group it first
    ''' resets each RPT '1' to '0'. It then sets RPT '1' on the records whose DATE_SERV equals that
    ''' person's latest service date in the period, where STATUS_AF is not '8' and the code is one
    ''' of the group's screening codes. The reset must run first, or flags from an earlier period
    ''' would still be counted. RPT is a single column shared by all four groups, so a run for one
    ''' group can clear flags that another group's run set for the same people. Updatem_table takes
    ''' the table expression, the SET clause and the WHERE clause, in that order.
    ''' </summary>
    Private Sub ProcessReport()
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        If vReportDepression = "1" Then
            ' Age at the period end is the difference in years, minus 1 when the end date's
            ' month-day sorts before the birthday. For example, with end 20240930, BIRTH 19640815
            ' gives 60 - 0 = 60 and is included, while BIRTH 19641005 gives 60 - 1 = 59 and is
            ' excluded. Only flags of people aged 60 or more are reset here.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_specialpp A JOIN m_person B ON(A.PID = B.PID) ", " A.RPT = '0' ", " IFNULL(A.RPT,'') = '1' AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) ")

            ' Derived table C finds each PID's latest in-period DATE_SERV among codes starting
            ' 1B028. Joining back on PID and DATE_SERV flags every record of that person on that
            ' date, because the outer condition does not repeat the code test; the summary counts
            ' apply the code test themselves. If two qualifying records share the latest date,
            ' both are flagged, and the DISTINCT PID counts still count the person once. The
            ' end-date text is rebuilt inline here but equals tmpDate2.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp A JOIN m_person B ON(A.PID = B.PID) INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_specialpp WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) AND PPSPECIAL LIKE '1B028%' GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                            "RPT = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND A.STATUS_AF <> '8' AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) ")
        ElseIf vReportDepression = "2" Then
            ' Chronic group: the join with m_chronic and TYPEDISCH '03' limit both the reset and
            ' the new flags. The six codes are the ones ShowData2 counts.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_specialpp A JOIN m_chronic B ON(A.PID = B.PID) ", " A.RPT = '0' ", " IFNULL(A.RPT,'') = '1' AND TYPEDISCH = '03' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp A JOIN m_chronic B ON(A.PID = B.PID) INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_specialpp WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) AND PPSPECIAL IN('1B130','1B131','1B0260','1B0261','1B0262','1B0263') GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                            "RPT = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND A.STATUS_AF <> '8' AND TYPEDISCH = '03' ")
        ElseIf vReportDepression = "3" Then
            ' Postpartum group via m_labor. The reset is limited by TYPEDISCH '03', while the new
            ' flags are limited only by period, STATUS_AF and code.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_specialpp A JOIN m_labor B ON(A.PID = B.PID) ", " A.RPT = '0' ", " IFNULL(A.RPT,'') = '1' AND TYPEDISCH = '03' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp A JOIN m_labor B ON(A.PID = B.PID) INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_specialpp WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) AND PPSPECIAL IN('1B140','1B141','1B0260','1B0261','1B0262','1B0263') GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                            "RPT = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND A.STATUS_AF <> '8'  ")
        ElseIf vReportDepression = "4" Then
            ' Pregnancy group via m_prenatal, with the same six codes as the postpartum group.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_specialpp A JOIN m_prenatal B ON(A.PID = B.PID) ", " A.RPT = '0' ", " IFNULL(A.RPT,'') = '1' AND TYPEDISCH = '03' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp A JOIN m_prenatal B ON(A.PID = B.PID) INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_specialpp WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) AND PPSPECIAL IN('1B140','1B141','1B0260','1B0261','1B0262','1B0263') GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                            "RPT = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND A.STATUS_AF <> '8'  ")
        End If
    End Sub
    ''' <summary>
    ''' Per-village summary for people aged 60 or more at the period end. The LEFT JOIN to
    ''' m_specialpp keeps people with no screening record, so TAGET1 counts every qualifying person.
    ''' NCD1 counts those with a flagged record under any 1B028 code, and NCD2 to NCD7 count flagged
    ''' records for each single result code. COUNT(DISTINCT ... PID) keeps a person with several
    ''' joined records from being counted twice.
    ''' </summary>
    Private Sub ShowData1()
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim tmpDateDiff As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpDif As String = ""
        Dim strHn As String = ""
        Dim strSql As String = ""
        Dim wCondition As String = ""
        Dim tmpTabHIE As String = ""
        Dim tmpSqlCondition As String = ""

        ' SELECT_TABLE takes the select list, the FROM expression and the WHERE/GROUP/ORDER tail.
        ' IFNULL(B.STATUS_AF,'') lets people without any record pass the status test. Rows are
        ' limited to DISCHARGE '9', TYPEAREA 1, 3 or 5 and a non-empty village, and grouped by
        ' unit, tambon, village number and village name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND RPT = '1' AND PPSPECIAL LIKE '1B028%' THEN A.PID END))  AS NCD1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND RPT = '1' AND PPSPECIAL = '1B0280' THEN A.PID END))  AS NCD2,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND RPT = '1' AND PPSPECIAL = '1B0281' THEN A.PID END))  AS NCD3,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND RPT = '1' AND PPSPECIAL = '1B0282' THEN A.PID END))  AS NCD4,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND RPT = '1' AND PPSPECIAL = '1B0283' THEN A.PID END))  AS NCD5,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND RPT = '1' AND PPSPECIAL = '1B0284' THEN A.PID END))  AS NCD6,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND RPT = '1' AND PPSPECIAL = '1B0285' THEN A.PID END))  AS NCD7", _
                            "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                            "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & wCondition & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' A non-empty summary enables the detail, summary-print and chart buttons. An empty one
        ' clears the list and disables all four, including the name-list print, so the tables left
        ' from an earlier run cannot be printed from here.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            cmdGraph.Enabled = True

            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            cmdGraph.Enabled = False

            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Chronic-patient summary. TAGET1 counts each PID with TYPEDISCH '03' in m_chronic. NCD1
    ''' counts flagged records with any of the six codes, NCD2 and NCD3 the two 2Q codes, and NCD4
    ''' to NCD7 the four 9Q codes. Unlike the other groups, m_home is LEFT joined and neither
    ''' village nor TYPEAREA is tested. People without a home row therefore get TAMBON '000000'
    ''' (CONCAT of nulls gives null, and IFNULL replaces it), and DisplayData labels that row as
    ''' outside the area.
    ''' </summary>
    Private Sub ShowData2()
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim tmpDateDiff As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpDif As String = ""
        Dim strHn As String = ""
        Dim strSql As String = ""
        Dim wCondition As String = ""
        Dim tmpTabHIE As String = ""
        Dim tmpSqlCondition As String = ""

        ' With RadioButton2 only rows whose HOSP_RX equals vHcode are counted; RadioButton1 adds
        ' no condition.
        If vReportDepression = "2" Then
            If RadioButton1.Checked = True Then
                wCondition = ""
            ElseIf RadioButton2.Checked = True Then
                wCondition = " AND IFNULL(HOSP_RX,'') = '" & vHcode & "'"
            End If
        End If

        ' Because of the IFNULL wrappers, VILLAGE and TAMBON reach DisplayData as text rather than
        ' DBNull for people without a home row.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' AND RPT = '1' AND PPSPECIAL IN('1B130','1B131','1B0260','1B0261','1B0262','1B0263') THEN A.PID END))  AS NCD1,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' AND RPT = '1' AND PPSPECIAL = '1B130' THEN A.PID END))  AS NCD2,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' AND RPT = '1' AND PPSPECIAL = '1B131' THEN A.PID END))  AS NCD3,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' AND RPT = '1' AND PPSPECIAL = '1B0260' THEN A.PID END))  AS NCD4,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' AND RPT = '1' AND PPSPECIAL = '1B0261' THEN A.PID END))  AS NCD5,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' AND RPT = '1' AND PPSPECIAL = '1B0262' THEN A.PID END))  AS NCD6,COUNT(DISTINCT(CASE WHEN  TYPEDISCH = '03' AND RPT = '1' AND PPSPECIAL = '1B0263' THEN A.PID END))  AS NCD7", _
                            "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) JOIN m_chronic D ON(A.PID = D.PID) ", _
                            "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' " & wCondition & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            cmdGraph.Enabled = True

            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            cmdGraph.Enabled = False

            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Postpartum summary. TAGET1 counts each PID in m_labor whose BDATE falls inside the period;
    ''' the other counts follow ShowData2 but use the 1B14x 2Q codes.
    ''' </summary>
    Private Sub ShowData3()
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim tmpDateDiff As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpDif As String = ""
        Dim strHn As String = ""
        Dim strSql As String = ""
        Dim wCondition As String = ""
        Dim tmpTabHIE As String = ""
        Dim tmpSqlCondition As String = ""

        ' The bounds are inserted unquoted, so BDATE is compared with numbers such as 20231001 and
        ' 20240930.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL IN('1B140','1B141','1B0260','1B0261','1B0262','1B0263') THEN A.PID END))  AS NCD1,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B140' THEN A.PID END))  AS NCD2,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B141' THEN A.PID END))  AS NCD3,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0260' THEN A.PID END))  AS NCD4,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0261' THEN A.PID END))  AS NCD5,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0262' THEN A.PID END))  AS NCD6,COUNT(DISTINCT(CASE WHEN  (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0263' THEN A.PID END))  AS NCD7", _
                            "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN m_labor D ON(A.PID = D.PID) ", _
                            "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & wCondition & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            cmdGraph.Enabled = True

            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            cmdGraph.Enabled = False

            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Pregnancy summary: the same as ShowData3, except that the target test uses EDC in
    ''' m_prenatal.
    ''' </summary>
    Private Sub ShowData4()
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim tmpDateDiff As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpDif As String = ""
        Dim strHn As String = ""
        Dim strSql As String = ""
        Dim wCondition As String = ""
        Dim tmpTabHIE As String = ""
        Dim tmpSqlCondition As String = ""

        ' EDC, like BDATE, is compared against the unquoted yyyyMMdd numbers.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL IN('1B140','1B141','1B0260','1B0261','1B0262','1B0263') THEN A.PID END))  AS NCD1,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B140' THEN A.PID END))  AS NCD2,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B141' THEN A.PID END))  AS NCD3,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0260' THEN A.PID END))  AS NCD4,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0261' THEN A.PID END))  AS NCD5,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0262' THEN A.PID END))  AS NCD6,COUNT(DISTINCT(CASE WHEN (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") AND RPT = '1' AND PPSPECIAL = '1B0263' THEN A.PID END))  AS NCD7", _
                            "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN m_prenatal D ON(A.PID = D.PID) ", _
                            "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & wCondition & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            cmdGraph.Enabled = True

            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            cmdGraph.Enabled = False

            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Turns one summary DataSet into ListView1 rows, a totals row, two chart points and a string
    ''' table in dsRpt2. FIELD1 to FIELD12 carry the header, place name, counts and percentage.
    ''' FIELD13 is set only for type 1, and the remaining columns stay empty.
    ''' rptScreenDepression.rdlc reads this layout through the DataSet20F source. An exception stops
    ''' the fill and shows a message, leaving the list and chart partly filled.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim strArr() As String = Nothing
        Dim j As Integer = 0
        Dim newListItem As ListViewItem
        Dim tmpTarget1 As Integer = 0
        Dim tmpNCD1 As Integer = 0
        Dim tmpNCD2 As Integer = 0
        ' Running totals over all villages for the final list row and the chart. Integer locals
        ' start at 0.
        Dim tmpNCD3, tmpNCD4, tmpNCD5, tmpNCD6, tmpNCD7 As Integer
        Dim tmpTambon As String = ""
        '###Add DataTable
        Dim dtRpt2 As New DataTable
        Dim NewDataRptHIE As DataRow
        Dim drRpt2 As DataRow
        dtRpt2.Clear()

        Dim FIELD1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim FIELD2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim FIELD5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim FIELD6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim FIELD7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim FIELD8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim FIELD9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim FIELD10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim FIELD11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim FIELD12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim FIELD13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim FIELD14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim FIELD15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim FIELD16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))
        Dim FIELD17 As New DataColumn("FIELD17", System.Type.GetType("System.String"))
        Dim FIELD18 As New DataColumn("FIELD18", System.Type.GetType("System.String"))
        Dim FIELD19 As New DataColumn("FIELD19", System.Type.GetType("System.String"))

        dtRpt2.Columns.Add(FIELD1)
        dtRpt2.Columns.Add(FIELD2)
        dtRpt2.Columns.Add(FIELD3)
        dtRpt2.Columns.Add(FIELD4)
        dtRpt2.Columns.Add(FIELD5)
        dtRpt2.Columns.Add(FIELD6)
        dtRpt2.Columns.Add(FIELD7)
        dtRpt2.Columns.Add(FIELD8)
        dtRpt2.Columns.Add(FIELD9)
        dtRpt2.Columns.Add(FIELD10)
        dtRpt2.Columns.Add(FIELD11)
        dtRpt2.Columns.Add(FIELD12)
        dtRpt2.Columns.Add(FIELD13)
        dtRpt2.Columns.Add(FIELD14)
        dtRpt2.Columns.Add(FIELD15)
        dtRpt2.Columns.Add(FIELD16)
        dtRpt2.Columns.Add(FIELD17)
        dtRpt2.Columns.Add(FIELD18)
        dtRpt2.Columns.Add(FIELD19)
        Try
            ListView1.Items.Clear()
            ' Chart2 must contain a series named Series1. It is emptied so that each run shows
            ' only its own two points.
            Chart2.Series("Series1").Points.Clear()
            For j = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                With ds.Tables(0)
                    '***Add Data To Report
                    dsRpt2.Tables.Clear()
                    NewDataRptHIE = dtRpt2.NewRow()

                    ' The hidden code columns come first so that the visible cells line up with
                    ' ListView1's headers.
                    newListItem = ListView1.Items.Add(.Rows(j)("TAMBON"))
                    newListItem.SubItems.Add(.Rows(j)("VILLAGE"))
                    ' TAMBON '000000' only arises from ShowData2's IFNULL and gets the
                    ' outside-area label. VILLAGE '00' uses the tambon name followed by the
                    ' village name. Other rows use the tambon name and the village number without
                    ' leading zeros; for example, '03' becomes "หมู่ 3".
                    If .Rows(j)("TAMBON") <> "000000" Then
                        If .Rows(j)("VILLAGE") = "00" Then
                            tmpTambon = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(.Rows(j)("TAMBON")) & " " & .Rows(j)("VILLANAME")
                            newListItem.SubItems.Add(tmpTambon)
                        Else
                            tmpTambon = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(.Rows(j)("TAMBON")) & " หมู่ " & CInt(.Rows(j)("VILLAGE")).ToString("0")
                            newListItem.SubItems.Add(tmpTambon)
                        End If
                    Else
                        tmpTambon = "นอกเขตฯ"
                        newListItem.SubItems.Add(tmpTambon)
                    End If

                    ' Target, screened, percentage, then the six result counts, in header order.
                    newListItem.SubItems.Add(CInt(.Rows(j)("TAGET1")).ToString("#,##0"))
                    newListItem.SubItems.Add(CInt(.Rows(j)("NCD1")).ToString("#,##0"))
                    ' Share of the target that was screened. For example, NCD1 30 and TAGET1 40
                    ' give 3000 / 40 = 75, shown as 75.00. The / operator divides in floating
                    ' point, so a row with TAGET1 0 gives a non-numeric value instead of an
                    ' exception.
                    newListItem.SubItems.Add(CDbl((.Rows(j)("NCD1") * 100) / .Rows(j)("TAGET1")).ToString("#0.00"))
                    newListItem.SubItems.Add(CInt(.Rows(j)("NCD2")).ToString("#,##0"))
                    newListItem.SubItems.Add(CInt(.Rows(j)("NCD3")).ToString("#,##0"))
                    newListItem.SubItems.Add(CInt(.Rows(j)("NCD4")).ToString("#,##0"))
                    newListItem.SubItems.Add(CInt(.Rows(j)("NCD5")).ToString("#,##0"))
                    newListItem.SubItems.Add(CInt(.Rows(j)("NCD6")).ToString("#,##0"))
                    newListItem.SubItems.Add(CInt(.Rows(j)("NCD7")).ToString("#,##0"))
                    ' Shades every other row, starting with the first (index 0).
                    If newListItem.Index Mod 2 = 0 Then
                        newListItem.BackColor = Color.LightBlue
                    End If

                    ' The sums are added through late binding from the same cells shown in the
                    ' row, so the totals row equals the sum of the rows above it.
                    tmpTarget1 += .Rows(j)("TAGET1")
                    tmpNCD1 += .Rows(j)("NCD1")
                    tmpNCD2 += .Rows(j)("NCD2")
                    tmpNCD3 += .Rows(j)("NCD3")
                    tmpNCD4 += .Rows(j)("NCD4")
                    tmpNCD5 += .Rows(j)("NCD5")
                    tmpNCD6 += .Rows(j)("NCD6")
                    tmpNCD7 += .Rows(j)("NCD7")
                    '###Add data when print report
                    If vReportDepression = "1" Then
                        NewDataRptHIE("FIELD13") = "รายงานการคัดกรองภาวะซึมเศร้า (2Q,9Q) ในผู้สูงอายุ"
                    End If
                    ' FIELD1 and FIELD2 repeat the unit name and period on every row so the report
                    ' can show them as headers. The short unit prefix in vHname is replaced with
                    ' its full Thai form.
                    NewDataRptHIE("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    NewDataRptHIE("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    NewDataRptHIE("FIELD3") = tmpTambon
                    NewDataRptHIE("FIELD4") = .Rows(j)("TAGET1")
                    NewDataRptHIE("FIELD5") = .Rows(j)("NCD1")
                    ' Uses the same calculation as the list cell, so the printed and displayed
                    ' percentages match.
                    NewDataRptHIE("FIELD6") = CDbl((.Rows(j)("NCD1") * 100) / .Rows(j)("TAGET1")).ToString("#0.00")
                    NewDataRptHIE("FIELD7") = .Rows(j)("NCD2")
                    NewDataRptHIE("FIELD8") = .Rows(j)("NCD3")
                    NewDataRptHIE("FIELD9") = .Rows(j)("NCD4")
                    NewDataRptHIE("FIELD10") = .Rows(j)("NCD5")
                    NewDataRptHIE("FIELD11") = .Rows(j)("NCD6")
                    NewDataRptHIE("FIELD12") = .Rows(j)("NCD7")
                    '################################################################
                    dtRpt2.Rows.Add(NewDataRptHIE)
                End With
            Next
            ' Added once after the loop, so cmdPrintReport1 finds this run's table at Tables(0).
            dsRpt2.Tables.Add(dtRpt2)
            ' Totals row: blank hidden codes, the total label, the summed counts and the overall
            ' percentage. For example, 120 targets and 90 screened give 75.00.
            newListItem = ListView1.Items.Add("")
            newListItem.SubItems.Add("")
            newListItem.SubItems.Add("รวม")
            newListItem.SubItems.Add(tmpTarget1.ToString("#,##0"))
            newListItem.SubItems.Add(tmpNCD1.ToString("#,##0"))
            ' A zero total target gives the same non-numeric result as a single row with zero
            ' target.
            newListItem.SubItems.Add(((tmpNCD1 * 100) / tmpTarget1).ToString("#0.00"))
            newListItem.SubItems.Add(tmpNCD2.ToString("#,##0"))
            newListItem.SubItems.Add(tmpNCD3.ToString("#,##0"))
            newListItem.SubItems.Add(tmpNCD4.ToString("#,##0"))
            newListItem.SubItems.Add(tmpNCD5.ToString("#,##0"))
            newListItem.SubItems.Add(tmpNCD6.ToString("#,##0"))
            newListItem.SubItems.Add(tmpNCD7.ToString("#,##0"))
            ' Two points, screened and not yet screened. For example, 120 targets and 90 screened
            ' give 90 and 30.
            Chart2.Series("Series1").Points.AddXY("คัดกรอง", tmpNCD1)
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", tmpTarget1 - tmpNCD1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lists the people of the current group for the period, narrowed by village, screening status
    ''' and result, then passes the rows to DisplayData2. It reads the RPT flags written by the last
    ''' ProcessReport, which is why the button is enabled only after a summary returns rows.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim dsRcp As DataSet
        Dim tmpDateDiff As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim strHn As String = ""
        Dim strVill As String = ""
        Dim strType, strHospRx, strSql, strpp, strShow As String
        strVill = ""
        strType = ""
        strHospRx = ""
        strpp = ""
        strShow = ""

        ' The combo key is tambon ID plus either the village number or the village name, as built
        ' by the load query.
        If chkVill.Checked = True Then
            ' Backslashes and single quotes are doubled so the value can sit inside the quoted SQL
            ' literal below.
            Dim strVillValue As String = cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''")
            ' A key longer than four characters is taken as the name form and matched against
            ' C.TAMBON plus VILLANAME; otherwise it is matched against C.TAMBON plus VILLAGE. This
            ' relies on the number form being no longer than four characters.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strHn = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & strVillValue & "'"
                strVill = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & strVillValue & "'"
            Else
                strHn = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & strVillValue & "'"
                strVill = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & strVillValue & "'"
            End If
        Else
            strHn = ""
            strVill = ""
        End If

        ' optShow1 keeps flagged records plus people who have no flagged record at all, so a
        ' flagged person's row comes from the flagged screening. optShow2 keeps only flagged
        ' records whose service date is in the period. optShow3 keeps people whose records all
        ' fall outside the period, or who have none, and who have no flagged record anywhere. If
        ' no option is checked, no status filter is added.
        If optShow1.Checked = True Then
            strShow = " AND (RPT = '1' OR A.PID NOT IN(SELECT PID FROM m_specialpp WHERE RPT = '1'))  "
        ElseIf optShow2.Checked = True Then
            strShow = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND RPT = '1') AND B.ROWID IS NOT NULL"
        ElseIf optShow3.Checked = True Then
            strShow = " AND ((DATE_SERV < " & tmpDate1 & " OR DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_specialpp WHERE RPT = '1') "
        End If

        ' Result filter by cboType index: 1 and 2 are the two 2Q results, and 3 to 6 are the four
        ' 9Q results. Each index lists the matching code of every group, as DisplayData2 labels
        ' them. Index 0 adds nothing; it is the only index under which people without any record
        ' can appear, because a PPSPECIAL test on their null joined row fails.
        If cboType.SelectedIndex = 0 Then
            strpp = " "
        ElseIf cboType.SelectedIndex = 1 Then
            strpp = " AND (PPSPECIAL = '1B0280' OR PPSPECIAL = '1B140' OR PPSPECIAL = '1B130') "
        ElseIf cboType.SelectedIndex = 2 Then
            strpp = " AND (PPSPECIAL = '1B0281' OR PPSPECIAL = '1B141' OR PPSPECIAL = '1B131')"
        ElseIf cboType.SelectedIndex = 3 Then
            strpp = " AND (PPSPECIAL = '1B0282' OR PPSPECIAL = '1B0260') "
        ElseIf cboType.SelectedIndex = 4 Then
            strpp = " AND (PPSPECIAL = '1B0283' OR PPSPECIAL = '1B0261')"
        ElseIf cboType.SelectedIndex = 5 Then
            strpp = " AND (PPSPECIAL = '1B0284' OR PPSPECIAL = '1B0262')"
        ElseIf cboType.SelectedIndex = 6 Then
            strpp = " AND (PPSPECIAL = '1B0285' OR PPSPECIAL = '1B0263')"
        End If

        ' Same hospital filter as ShowData2, used only for the chronic group.
        If vReportDepression = "2" Then
            If RadioButton1.Checked = True Then
                strHospRx = ""
            ElseIf RadioButton2.Checked = True Then
                strHospRx = " AND IFNULL(HOSP_RX,'') = '" & vHcode & "'"
            End If
        End If

        ' The four queries share their columns and ordering. GROUP BY A.PID gives one row per
        ' person, and MySQL decides which joined record supplies DATE_SERV, PPSPECIAL and
        ' PROVIDER. ORDER BY B.RPT DESC puts flagged people first, then sorts by village, house
        ' number as a number, and name.
        If vReportDepression = "1" Then
            dsRcp = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,IFNULL(PPSPECIAL,'') PPSPECIAL,C.HOUSE,C.VILLAGE,C.VILLANAME,B.PROVIDER", _
                   "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                   "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & strHn & strShow & strpp & "  AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60)  GROUP BY A.PID ORDER BY B.RPT DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ElseIf vReportDepression = "2" Then
            ' Adds the HOSP_RX filter and TYPEDISCH '03'. Unlike ShowData2, m_home is inner joined
            ' and TYPEAREA is tested, so people counted under the outside-area summary row do not
            ' appear here.
            dsRcp = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,IFNULL(PPSPECIAL,'') PPSPECIAL,C.HOUSE,C.VILLAGE,C.VILLANAME,B.PROVIDER", _
                "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN m_chronic D ON(A.PID = D.PID) ", _
                "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & strHn & strShow & strpp & strHospRx & "  AND TYPEDISCH = '03' GROUP BY A.PID ORDER BY B.RPT DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ElseIf vReportDepression = "3" Then
            ' Postpartum list: the group is women in m_labor with BDATE inside the period, as in
            ' ShowData3.
            dsRcp = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,IFNULL(PPSPECIAL,'') PPSPECIAL,C.HOUSE,C.VILLAGE,C.VILLANAME,B.PROVIDER", _
                   "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN m_labor D ON(A.PID = D.PID) ", _
                   "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & strHn & strShow & strpp & " AND (BDATE >= " & tmpDate1 & " AND BDATE <= " & tmpDate2 & ")  GROUP BY A.PID ORDER BY B.RPT DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ElseIf vReportDepression = "4" Then
            ' Pregnancy list: the group is women in m_prenatal with EDC inside the period, as in
            ' ShowData4.
            dsRcp = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,IFNULL(PPSPECIAL,'') PPSPECIAL,C.HOUSE,C.VILLAGE,C.VILLANAME,B.PROVIDER", _
                    "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN m_prenatal D ON(A.PID = D.PID) ", _
                    "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & strHn & strShow & strpp & " AND (EDC >= " & tmpDate1 & " AND EDC <= " & tmpDate2 & ") GROUP BY A.PID ORDER BY B.RPT DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        End If

        ' The row count goes into Label17 with thousands separators. An empty result clears the
        ' list and disables the name-list print, so dsRpt's older table is not printed.
        If dsRcp.Tables(0).Rows.Count > 0 Then
            DisplayData2(dsRcp)
            Label17.Text = "จำนวน " & dsRcp.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per person and builds the name-list table in dsRpt. FIELD1 to
    ''' FIELD11 and FIELD14 are set, and FIELD12, FIELD13, FIELD15 and FIELD16 stay empty. A
    ''' recognised code with a service date inside tmpDate1..tmpDate2 fills the service cells and
    ''' colours the row green. Any other case adds five blank service cells and colours the row
    ''' peach.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim strArr() As String = Nothing
        Dim j As Integer = 0
        Dim newListItem As ListViewItem
        Dim strAge As String = ""
        Dim tmpYear, tmpDateDiff As String

        Dim tmpCid As String = ""
        Dim tmpName As String = ""
        Dim tmpAdd As String = ""
        Dim tmp2q As String = ""
        Dim tmp9q As String = ""

        '###Add DataTable
        Dim dtRpt2 As New DataTable
        Dim NewDataRptHIE As DataRow
        Dim drRpt2 As DataRow
        dtRpt2.Clear()

        Dim FIELD1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim FIELD2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim FIELD5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim FIELD6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim FIELD7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim FIELD8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim FIELD9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim FIELD10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim FIELD11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim FIELD12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim FIELD13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim FIELD14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim FIELD15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim FIELD16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))

        dtRpt2.Columns.Add(FIELD1)
        dtRpt2.Columns.Add(FIELD2)
        dtRpt2.Columns.Add(FIELD3)
        dtRpt2.Columns.Add(FIELD4)
        dtRpt2.Columns.Add(FIELD5)
        dtRpt2.Columns.Add(FIELD6)
        dtRpt2.Columns.Add(FIELD7)
        dtRpt2.Columns.Add(FIELD8)
        dtRpt2.Columns.Add(FIELD9)
        dtRpt2.Columns.Add(FIELD10)
        dtRpt2.Columns.Add(FIELD11)
        dtRpt2.Columns.Add(FIELD12)
        dtRpt2.Columns.Add(FIELD13)
        dtRpt2.Columns.Add(FIELD14)
        dtRpt2.Columns.Add(FIELD15)
        dtRpt2.Columns.Add(FIELD16)

        ' These values are reused across rows. Every branch below assigns each of them, so one
        ' person's values never carry over into the next row's report fields.
        tmpName = ""
        tmpYear = ""
        tmpAdd = ""
        tmpCid = ""
        tmpDateDiff = ""
        tmp2q = ""
        tmp9q = ""

        Dim tmpBirth As String
        Dim tmpDate As Date
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while rows are added; EndUpdate after the loop
            ' redraws the list once.
            ListView2.BeginUpdate()
            For j = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                With ds.Tables(0)
                    '***Add Data To Report
                    dsRpt.Tables.Clear()
                    NewDataRptHIE = dtRpt2.NewRow()
                    ' ROWID is DBNull for people with no screening record, because m_specialpp is
                    ' left joined.
                    If Not IsDBNull(.Rows(j)("ROWID")) Then
                        newListItem = ListView2.Items.Add(.Rows(j)("ROWID"))
                    Else
                        newListItem = ListView2.Items.Add("")
                    End If

                    If Not IsDBNull(.Rows(j)("PID")) Then
                        newListItem.SubItems.Add(.Rows(j)("PID"))
                    Else
                        newListItem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Rows(j)("HN")) Then
                        newListItem.SubItems.Add(.Rows(j)("HN"))
                    Else
                        newListItem.SubItems.Add("-")
                    End If
                    ' CID goes through Decode. If Decode throws, the list shows an error label and
                    ' the report gets an empty CID, instead of the whole list being aborted.
                    If Not IsDBNull(.Rows(j)("CID")) Then
                        '###
                        Try
                            newListItem.SubItems.Add(Decode(.Rows(j)("CID")))
                            tmpCid = Decode(.Rows(j)("CID"))
                        Catch ex As Exception
                            newListItem.SubItems.Add("ข้อมูลผิดพลาด")
                            tmpCid = ""
                        End Try
                    Else
                        newListItem.SubItems.Add("-")
                        tmpCid = ""
                    End If
                    ' Despite its name, strAge holds the title returned by SELECT_NAME_PRENAME,
                    ' which is placed before the decoded first and last names.
                    If Not IsDBNull(.Rows(j)("PRENAME")) Then
                        strAge = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Rows(j)("PRENAME"))
                    Else
                        strAge = ""
                    End If
                    '###
                    Try
                        newListItem.SubItems.Add(strAge & Decode(.Rows(j)("NAME")) & " " & Decode(.Rows(j)("LNAME")))
                        tmpName = strAge & Decode(.Rows(j)("NAME")) & " " & Decode(.Rows(j)("LNAME"))
                    Catch ex As Exception
                        newListItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpName = ""
                    End Try

                    If IsDBNull(.Rows(j)("BIRTH")) Then
                        newListItem.SubItems.Add("")
                        tmpYear = ""
                    Else
                        ' BIRTH is read as Gregorian yyyyMMdd text. Adding 543 to the year and
                        ' parsing with the current culture assumes that culture uses the Buddhist
                        ' calendar; for example, 19640815 becomes 25070815. A BIRTH shorter than
                        ' eight characters makes Substring throw, which ends the fill through the
                        ' outer Catch.
                        tmpBirth = (.Rows(j)("BIRTH").ToString.Substring(0, 4) + 543) & .Rows(j)("BIRTH").ToString.Substring(4, 4)
                        tmpDate = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        ' CheckDate is given the date as dd/MM/yyyy text. When it returns False,
                        ' the birth-date and age cells are added empty.
                        If CheckDate(tmpDate.ToString("dd/MM/yyyy")) = True Then
                            Dim birthDate As DateTime = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            Dim dYear As Integer = 0
                            Dim dMonth As Integer = 0
                            Dim dDay As Integer = 0
                            Dim tmpStrAge As String = Nothing

                            '#### แปลงวันเกิดไม่มี / , - หรือ แบบยาว ดังนั้นต้องเช็ควันเกิดกับปัจจุบันก่อน ถ้าไม่ถูกต้อง มันจะ  Error ทั้งเพจ
                            If birthDate < DateTime.Now Then
                                ' The span from birth to now is turned into a DateTime counted
                                ' from 1 January of year 1, so Year, Month and Day minus 1 give
                                ' whole years, months and days. For example, a span of exactly 365
                                ' days lands on 1 January of year 2 and shows 1 year 0 months 0
                                ' days. Months follow the month lengths of that early calendar, so
                                ' the split is approximate.
                                Dim tmpTimeSpan As TimeSpan = Date.Now - birthDate
                                Dim tmpAge2 As New DateTime(tmpTimeSpan.Ticks)

                                dYear = tmpAge2.Year - 1
                                dMonth = tmpAge2.Month - 1
                                dDay = tmpAge2.Day - 1

                                tmpStrAge = dYear.ToString & " ปี " & dMonth.ToString & " เดือน " & dDay.ToString & " วัน "
                                ' Only the whole years go to the report through FIELD7; the list
                                ' shows the full years-months-days text.
                                tmpYear = dYear.ToString
                            Else
                                tmpStrAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                tmpYear = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            newListItem.SubItems.Add(DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            newListItem.SubItems.Add(tmpStrAge)
                        Else
                            newListItem.SubItems.Add("")
                            newListItem.SubItems.Add("")
                            tmpYear = ""
                        End If
                    End If
                    If Not IsDBNull(.Rows(j)("HOUSE")) Then
                        ' VILLAGE '00' shows the house and the village name; other villages show
                        ' the house, "หมู่" and the number without leading zeros, so '07' gives 7.
                        ' A null HOUSE shows the not-recorded text in the list and an empty
                        ' address in the report.
                        If .Rows(j)("VILLAGE") = "00" Then
                            newListItem.SubItems.Add(.Rows(j)("HOUSE") & " " & .Rows(j)("VILLANAME"))
                            tmpAdd = .Rows(j)("HOUSE") & " หมู่ " & .Rows(j)("VILLANAME")
                        Else
                            newListItem.SubItems.Add(.Rows(j)("HOUSE") & " หมู่ " & CInt(.Rows(j)("VILLAGE")).ToString("0"))
                            tmpAdd = .Rows(j)("HOUSE") & " หมู่ " & CInt(.Rows(j)("VILLAGE")).ToString("0")
                        End If
                    Else
                        newListItem.SubItems.Add("ไม่บันทึก")
                        tmpAdd = ""
                        '###End Add Data In Report### 
                    End If

                    If Not IsDBNull(.Rows(j)("DATE_SERV")) Then
                        ' Compared with the period bounds as eight-digit yyyyMMdd text, where text
                        ' order matches date order. An out-of-period record adds five blank cells
                        ' so the later columns stay aligned with ListView2's headers.
                        If .Rows(j)("DATE_SERV") < tmpDate1 Or .Rows(j)("DATE_SERV") > tmpDate2 Then
                            newListItem.SubItems.Add("")
                            newListItem.SubItems.Add("")
                            newListItem.SubItems.Add("")
                            newListItem.SubItems.Add("")
                            newListItem.SubItems.Add("")
                            tmpDateDiff = ""
                            tmp2q = ""
                            tmp9q = ""
                        Else
                            ' Only the fourteen screening codes listed here fill the service
                            ' cells. Any other code takes the branch below, which adds the same
                            ' five cells empty.
                            If .Rows(j)("PPSPECIAL") = "1B0280" Or .Rows(j)("PPSPECIAL") = "1B0281" Or .Rows(j)("PPSPECIAL") = "1B0282" Or .Rows(j)("PPSPECIAL") = "1B0283" Or .Rows(j)("PPSPECIAL") = "1B0284" Or .Rows(j)("PPSPECIAL") = "1B0285" Or .Rows(j)("PPSPECIAL") = "1B130" Or .Rows(j)("PPSPECIAL") = "1B131" Or .Rows(j)("PPSPECIAL") = "1B140" Or .Rows(j)("PPSPECIAL") = "1B141" Or .Rows(j)("PPSPECIAL") = "1B0260" Or .Rows(j)("PPSPECIAL") = "1B0261" Or .Rows(j)("PPSPECIAL") = "1B0262" Or .Rows(j)("PPSPECIAL") = "1B0263" Then
                                If Not IsDBNull(.Rows(j)("DATE_SERV")) Then
                                    newListItem.SubItems.Add(.Rows(j)("DATE_SERV"))
                                    ' The hidden raw DATE_SERV goes first, followed by the same
                                    ' date with 543 added to the year and formatted as "d MMM
                                    ' yyyy". For example, 20231005 becomes 25661005 before
                                    ' parsing.
                                    newListItem.SubItems.Add(DateTime.ParseExact(.Rows(j)("DATE_SERV").ToString.Substring(0, 4) + 543 & .Rows(j)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                    tmpDateDiff = DateTime.ParseExact(.Rows(j)("DATE_SERV").ToString.Substring(0, 4) + 543 & .Rows(j)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                                Else
                                    newListItem.SubItems.Add("")
                                    newListItem.SubItems.Add("")
                                    tmpDateDiff = ""
                                End If

                                ' 2Q column: within each group's pair, the first code means normal
                                ' and the second abnormal. 9Q codes leave this cell blank.
                                If .Rows(j)("PPSPECIAL") = "1B0280" Or .Rows(j)("PPSPECIAL") = "1B130" Or .Rows(j)("PPSPECIAL") = "1B140" Then
                                    newListItem.SubItems.Add("ปกติ")
                                    tmp2q = "ปกติ"
                                ElseIf .Rows(j)("PPSPECIAL") = "1B0281" Or .Rows(j)("PPSPECIAL") = "1B131" Or .Rows(j)("PPSPECIAL") = "1B141" Then
                                    newListItem.SubItems.Add("ผิดปกติ")
                                    tmp2q = "ผิดปกติ"
                                Else
                                    newListItem.SubItems.Add("")
                                    tmp2q = ""
                                End If
                                ' 9Q column: four levels from normal to severe. Each level is
                                ' matched by its elderly code in the 1B0282–1B0285 range or its
                                ' shared code in the 1B0260–1B0263 range. 2Q codes leave this cell
                                ' blank.
                                If .Rows(j)("PPSPECIAL") = "1B0282" Or .Rows(j)("PPSPECIAL") = "1B0260" Then
                                    newListItem.SubItems.Add("ปกติ")
                                    tmp9q = "ปกติ"
                                ElseIf .Rows(j)("PPSPECIAL") = "1B0283" Or .Rows(j)("PPSPECIAL") = "1B0261" Then
                                    newListItem.SubItems.Add("ซึมเศร้าน้อย")
                                    tmp9q = "ซึมเศร้าน้อย"
                                ElseIf .Rows(j)("PPSPECIAL") = "1B0284" Or .Rows(j)("PPSPECIAL") = "1B0262" Then
                                    newListItem.SubItems.Add("ซึมเศร้าปานกลาง")
                                    tmp9q = "ซึมเศร้าปานกลาง"
                                ElseIf .Rows(j)("PPSPECIAL") = "1B0285" Or .Rows(j)("PPSPECIAL") = "1B0263" Then
                                    newListItem.SubItems.Add("ซึมเศร้ารุนแรง")
                                    tmp9q = "ซึมเศร้ารุนแรง"
                                Else
                                    newListItem.SubItems.Add("")
                                    tmp9q = ""
                                End If
                                ' The provider's display name comes from SELECT_NAME_PROVIDER; it
                                ' is shown in the list but not stored in the report table.
                                If Not IsDBNull(.Rows(j)("PROVIDER")) Then
                                    newListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Rows(j)("PROVIDER")))
                                Else
                                    newListItem.SubItems.Add("")
                                End If
                            Else
                                newListItem.SubItems.Add("")
                                newListItem.SubItems.Add("")
                                newListItem.SubItems.Add("")
                                newListItem.SubItems.Add("")
                                newListItem.SubItems.Add("")
                                tmpDateDiff = ""
                                tmp2q = ""
                                tmp9q = ""
                            End If
                        End If
                    Else
                        newListItem.SubItems.Add("")
                        newListItem.SubItems.Add("")
                        newListItem.SubItems.Add("")
                        newListItem.SubItems.Add("")
                        newListItem.SubItems.Add("")
                        tmpDateDiff = ""
                        tmp2q = ""
                        tmp9q = ""
                    End If

                    ' The query wraps PPSPECIAL in IFNULL, so these comparisons never meet DBNull.
                    ' Recognised codes colour the row green and anything else peach.
                    If .Rows(j)("PPSPECIAL") = "1B0280" Or .Rows(j)("PPSPECIAL") = "1B0281" Or .Rows(j)("PPSPECIAL") = "1B0282" Or .Rows(j)("PPSPECIAL") = "1B0283" Or .Rows(j)("PPSPECIAL") = "1B0284" Or .Rows(j)("PPSPECIAL") = "1B0285" Or .Rows(j)("PPSPECIAL") = "1B130" Or .Rows(j)("PPSPECIAL") = "1B131" Or .Rows(j)("PPSPECIAL") = "1B140" Or .Rows(j)("PPSPECIAL") = "1B141" Or .Rows(j)("PPSPECIAL") = "1B0260" Or .Rows(j)("PPSPECIAL") = "1B0261" Or .Rows(j)("PPSPECIAL") = "1B0262" Or .Rows(j)("PPSPECIAL") = "1B0263" Then
                        newListItem.BackColor = Color.LightGreen
                    Else
                        newListItem.BackColor = Color.PeachPuff
                    End If

                    ' Runs after the code check, so an out-of-period record turns peach even when
                    ' its code is recognised.
                    If Not IsDBNull(.Rows(j)("DATE_SERV")) Then
                        If .Rows(j)("DATE_SERV") < tmpDate1 Or .Rows(j)("DATE_SERV") > tmpDate2 Then
                            newListItem.BackColor = Color.PeachPuff
                        End If
                    End If
                    '###End Add Data In Report### 
                    NewDataRptHIE("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    NewDataRptHIE("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    ' FIELD3 is the running number starting at 1, in the query's flagged-first
                    ' order.
                    NewDataRptHIE("FIELD3") = (j + 1).ToString
                    NewDataRptHIE("FIELD4") = tmpName
                    NewDataRptHIE("FIELD5") = tmpCid
                    NewDataRptHIE("FIELD6") = .Rows(j)("PID")
                    NewDataRptHIE("FIELD7") = tmpYear
                    NewDataRptHIE("FIELD8") = tmpAdd
                    NewDataRptHIE("FIELD9") = tmpDateDiff
                    NewDataRptHIE("FIELD10") = tmp2q
                    NewDataRptHIE("FIELD11") = tmp9q
                    ' FIELD14 carries the list title for the current group; another
                    ' vReportDepression value leaves it empty.
                    If vReportDepression = "1" Then
                        NewDataRptHIE("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความซึมเศร้าในกลุ่มผู้สูงอายุ"
                    ElseIf vReportDepression = "2" Then
                        NewDataRptHIE("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความซึมเศร้าในกลุ่มผู้ป่วยโรคเรื้อรัง"
                    ElseIf vReportDepression = "3" Then
                        NewDataRptHIE("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความซึมเศร้าในกลุ่มหญิงหลังคลอด"
                    ElseIf vReportDepression = "4" Then
                        NewDataRptHIE("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความซึมเศร้าในกลุ่มหญิงตั้งครรภ์"
                    End If
                    '################################################################
                    dtRpt2.Rows.Add(NewDataRptHIE)
                End With
            Next
            ListView2.EndUpdate()
            ' Added once after the loop, so cmdPrintReport2 finds this run's list at Tables(0).
            dsRpt.Tables.Add(dtRpt2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the summary report. A new frmReportView loads rptScreenDepression.rdlc from the
    ''' Reports folder under the startup path and receives dsRpt2's table. ShowDialog blocks until
    ''' the viewer is closed.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        'Call all paremeters
        Dim frmViewReport As New frmReportView
        Dim RateId As New ReportParameter("RateId")

        'Set path
        frmViewReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptScreenDepression.rdlc"

        'Parameters
        frmViewReport.ReportViewer1.LocalReport.DataSources.Clear()

        'Connect Parameters
        CurrentReportDataSource.Name = "DataSet20F"
        '************ออกรายงาน***********
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        ' The name DataSet20F must match the dataset name inside the RDLC file. Clearing
        ' DataSources beforehand leaves this as the only attached source.
        frmViewReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        'Show
        frmViewReport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same steps for the name list, using rptDepressionName.rdlc and dsRpt's table. It re-points
    ''' the shared CurrentReportDataSource, so that object's Value always reflects the last print
    ''' button pressed.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        'Call all paremeters
        Dim frmViewReport As New frmReportView
        Dim RateId As New ReportParameter("RateId")

        'Set path
        frmViewReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressionName.rdlc"

        'Parameters
        frmViewReport.ReportViewer1.LocalReport.DataSources.Clear()

        'Connect Parameters
        CurrentReportDataSource.Name = "DataSet20F"
        '************รายชื่อ***********
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        ' Uses the same DataSet20F name, so both RDLC files must define a dataset with that name.
        frmViewReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        'Show
        frmViewReport.ShowDialog()
    End Sub

End Class
