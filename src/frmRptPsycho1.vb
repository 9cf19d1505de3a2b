' Builds and shows counts of mental-health service rows grouped by a year that runs from October
' to September. The process button rebuilds r_psycho1 from qualifying rows of m_diagnosis_opd,
' assigns each row to its year group, flags each patient's first visit within that year, and then
' fills r_psycho1_sum with per-month and per-year counts in fifteen diagnosis buckets. Each
' summary group gets up to two rows: C_TYPE '1' counts only first-visit rows and C_TYPE '2' counts
' every row. Choosing a year in cboGYEAR loads that year's summary into ListView1 and, in the same
' pass, into dsRpt, which the print button passes to an RDLC report. Row 5 of l_reports stores
' when processing last ran, and the form title shows that time.
Imports Microsoft.Reporting.WinForms
Public Class frmRptPsycho1
    ''' <summary>
    ''' Receives the last-processed time as formatted by ShowUpdate; it stays empty when no time is
    ''' recorded.
    ''' </summary>
    Private tmpUpdate As String = ""
    ''' <summary>
    ''' DisplayData rebuilds this on each year selection, and cmdPrint1_Click reads its first table,
    ''' so a year must be shown before printing.
    ''' </summary>
    Private dsRpt As New DataSet
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and Value assignments in cmdPrint1_Click are resolved at run
    ''' time; the same instance is reused on every print click.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Private Sub frmRptPsycho1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns 0 to 16 are visible, and their order must match the order in which DisplayData
        ' adds subitems.
        With ListView1
            .Columns.Add("เดือน", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Center)
            .Columns.Add("คัดกรองซึมเศร้า", 100, HorizontalAlignment.Right)
            .Columns.Add("ฆ่าตัวตามสำเร็จ", 100, HorizontalAlignment.Right)
            .Columns.Add("พยายามฆ่าตัวตาย", 100, HorizontalAlignment.Right)
            .Columns.Add("โรคจิต", 100, HorizontalAlignment.Right)
            .Columns.Add("โรควิตกกังวล", 100, HorizontalAlignment.Right)
            .Columns.Add("โรคซึมเศร้า 1", 100, HorizontalAlignment.Right)
            .Columns.Add("โรคซึมเศร้า 2", 100, HorizontalAlignment.Right)
            .Columns.Add("ปัญญาอ่อน", 100, HorizontalAlignment.Right)
            .Columns.Add("โรคลมชัก", 100, HorizontalAlignment.Right)
            .Columns.Add("ติดสารเสพติด", 100, HorizontalAlignment.Right)
            .Columns.Add("สมอง", 100, HorizontalAlignment.Right)
            .Columns.Add("จิตใจ", 100, HorizontalAlignment.Right)
            .Columns.Add("บุคลิกภาพ", 100, HorizontalAlignment.Right)
            .Columns.Add("พัฒนาการ", 100, HorizontalAlignment.Right)
            .Columns.Add("พฤติกรรม", 100, HorizontalAlignment.Right)
            ' These two zero-width columns keep each row's MONTH_SERV and CYEAR out of sight;
            ' ListView1_DoubleClick reads them at subitem indexes 17 and 18, so inserting a column
            ' before them shifts those reads.
            .Columns.Add("MONTH_SERV", 0, HorizontalAlignment.Right)
            .Columns.Add("CYEAR", 0, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Returns the distinct year groups in r_psycho1, newest first; when the table is empty the
        ' combo is left unbound.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("GYEAR", "r_psycho1", " GROUP BY GYEAR ORDER BY GYEAR DESC")
        If DS.Tables(0).Rows.Count > 0 Then
            With cboGYEAR
                .DataSource = DS.Tables(0)
                .DisplayMember = "GYEAR"
                .ValueMember = "GYEAR"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' list stays empty until the user picks a year.
                .SelectedIndex = 0
            End With
        End If
        Call ShowUpdate()
    End Sub
    ''' <summary>
    ''' Each call resets Me.Text to the base title before appending, so the suffixes do not pile up
    ''' when this runs again after processing.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานผู้ป่วยที่มารับบริการทางสุขภาพจิต"
        ' IFNULL turns a null D_UPDATE into an empty string so that the <> "" test below can take
        ' the 'not yet processed' branch; if row 5 is missing, the title gets no suffix at all.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE", "l_reports", " WHERE ROWID = '5' ")
        If DS.Tables(0).Rows.Count > 0 Then

            If DS.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim vDateUp As String = DS.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is read as 14 characters in the form yyyyMMddHHmmss, and 543 is added
                ' to its 4-digit year before parsing, which reverses the subtraction
                ' cmdProcess_Click applies when storing it. For example, "20240115093000" becomes
                ' "25670115093000" and is parsed with the current culture. A value shorter than 14
                ' characters makes Substring throw.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(vDateUp.ToString.Substring(0, 4)) + 543 & vDateUp.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' Stores the same formatted time without the surrounding title text.
                tmpUpdate = DateTime.ParseExact(CDbl(vDateUp.ToString.Substring(0, 4)) + 543 & vDateUp.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the whole rebuild, records when it ran, and refreshes the year list and the title; the
    ''' wait cursor covers these synchronous steps.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' The order of these calls matters. PSYCHO1 rebuilds r_psycho1 and PSYCHO2 needs its GYEAR
        ' values. PSYCHO4 is the only step that empties r_psycho1_sum, so it must run before
        ' PSYCHO5, PSYCHO6 and PSYCHO7, which only append.
        Call PSYCHO1() : Call PSYCHO2() : Call PSYCHO4() : Call PSYCHO5()
        Call PSYCHO6() : Call PSYCHO7()
        ' Clears rows from before processing; the list fills again only when a year is chosen.
        ListView1.Items.Clear()

        ' Rebinds the combo because processing can add or drop year groups.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("GYEAR", "r_psycho1", " GROUP BY GYEAR ORDER BY GYEAR DESC")
        If DS.Tables(0).Rows.Count > 0 Then
            With cboGYEAR
                .DataSource = DS.Tables(0)
                .DisplayMember = "GYEAR"
                .ValueMember = "GYEAR"
                .SelectedIndex = 0
            End With
        End If

        ' Takes the first 4 characters of the MySQL_Sysdate string, subtracts 543 through implicit
        ' string-to-number conversion, and appends the next 10 characters. For example,
        ' "25670115093000" becomes "20240115093000", the form ShowUpdate expects.
        Dim vDate As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate).ToString.Substring(0, 4) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate).ToString.Substring(4, 10)
        ' Writes the time and vUSERID into l_reports row 5, the same row ShowUpdate reads.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & vDate & "',USER_REC = '" & vUSERID & "'", "ROWID = '5'")
        Call ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds r_psycho1 from scratch and assigns each row its year group.
    ''' </summary>
    Private Sub PSYCHO1()
        Dim dt As New DataSet
        ' Every run discards earlier rows, so r_psycho1 reflects only the current contents of
        ' m_diagnosis_opd.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_psycho1")
        ' Keeps rows whose STATUS_AF is neither '8' nor '0' and whose DIAGCODE starts with F or X6
        ' or equals X84 or Z133. Columns are filled by position, so the computed year (first 4
        ' characters of DATE_SERV plus 543) goes into CYEAR despite its GYEAR alias, characters 5
        ' and 6 go into MONTH_SERV, and PID_NEW starts at '0'. DATE_SERV is taken to begin with
        ' yyyyMMdd.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("INSERT INTO r_psycho1 (HCODE,PID,DATE_SERV,DIAGCODE,CYEAR,MONTH_SERV,PID_NEW) SELECT HOSPCODE,PID,DATE_SERV,DIAGCODE,SUBSTR(DATE_SERV,1,4) +543 AS GYEAR,SUBSTR(DATE_SERV,5,2) AS MYEAR,'0' FROM m_diagnosis_opd WHERE (STATUS_AF <> '8' AND STATUS_AF <> '0') AND (DIAGCODE LIKE 'F%' OR DIAGCODE LIKE 'X6%' OR DIAGCODE = 'X84' OR DIAGCODE = 'Z133') ORDER BY PID,DATE_SERV")
        ' October to December belong to the following year group: DATE_SERV 20231105 gives CYEAR
        ' 2566, MONTH_SERV '11' and GYEAR 2567.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_psycho1", " GYEAR = CYEAR +1 ", " MONTH_SERV IN('10','11','12') ")
        ' January to September keep their own year: 20240215 gives CYEAR 2567 and GYEAR 2567, so
        ' it falls in the same group as the November visit above.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_psycho1", " GYEAR = CYEAR ", " MONTH_SERV NOT IN('10','11','12') ")
    End Sub
    ''' <summary>
    ''' Flags each patient's first-visit rows within each year group by setting PID_NEW to '1'.
    ''' </summary>
    Private Sub PSYCHO2()
        Dim dt As New DataSet
        ' The subquery takes the smallest GYEAR-plus-DATE_SERV string per PID and GYEAR; GYEAR is
        ' fixed inside a group, so this is the earliest DATE_SERV, and matching the joined string
        ' also ties each row to its own GYEAR. For example, visits 20231105 and 20240110 in group
        ' 2567 give "256720231105" and "256720240110", and only the first is flagged. Every row on
        ' that earliest date is flagged, so two codes on the first day give two flagged rows.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_psycho1 A JOIN (SELECT PID,MIN(CONCAT(GYEAR,DATE_SERV)) AS MIN_DATE_SERV FROM  r_psycho1 GROUP BY PID,GYEAR ) B ON(A.PID = B.PID AND CONCAT(GYEAR,DATE_SERV) = MIN_DATE_SERV) ", " A.PID_NEW = '1'  ", " A.PID_NEW = '0' ")

    End Sub
    ''' <summary>
    ''' Empties r_psycho1_sum and writes one C_TYPE '1' and one C_TYPE '2' row per HCODE, GYEAR,
    ''' CYEAR and MONTH_SERV group, setting only the key columns.
    ''' </summary>
    Private Sub PSYCHO3()
        Dim dt As New DataSet
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_psycho1_sum")
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("HCODE,GYEAR,CYEAR,MONTH_SERV", "r_psycho1", " GROUP BY HCODE,GYEAR,CYEAR,MONTH_SERV ORDER BY CYEAR,MONTH_SERV")
        Dim vSQL As String = ""
        If dt.Tables(0).Rows.Count > 0 Then
            For i = 0 To dt.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_psycho1_sum (HCODE,GYEAR,CYEAR,MONTH_SERV,C_TYPE)", "'" & dt.Tables(0).Rows(i)("HCODE") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','" & dt.Tables(0).Rows(i)("CYEAR") & "','" & dt.Tables(0).Rows(i)("MONTH_SERV") & "','1'")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_psycho1_sum (HCODE,GYEAR,CYEAR,MONTH_SERV,C_TYPE)", "'" & dt.Tables(0).Rows(i)("HCODE") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','" & dt.Tables(0).Rows(i)("CYEAR") & "','" & dt.Tables(0).Rows(i)("MONTH_SERV") & "','2'")
            Next

        End If

    End Sub
    ''' <summary>
    ''' Writes monthly counts of first-visit rows as C_TYPE '1' rows.
    ''' </summary>
    Private Sub PSYCHO4()
        Dim dt As New DataSet
        ' This is the only step in the processing sequence that empties r_psycho1_sum, so the
        ' later steps depend on it running first.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_psycho1_sum")
        ' Counts rows, not distinct persons, and only rows with PID_NEW '1', per HCODE, GYEAR,
        ' CYEAR and MONTH_SERV. Each bucket tests DIAGCODE prefixes: F6 takes F30, F31 and exactly
        ' F340, and F7 takes F32, F33, F38, F39 and exactly F341. For example, a group holding
        ' F320 and F412 gives F7 = 1 and F5 = 1.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("HCODE,GYEAR,CYEAR,MONTH_SERV,SUM(CASE WHEN DIAGCODE = 'Z133' THEN 1 ELSE 0 END) AS F1,SUM(CASE WHEN DIAGCODE = 'X84' THEN 1 ELSE 0 END) AS F2,SUM(CASE WHEN DIAGCODE LIKE 'X6%' THEN 1 ELSE 0 END) AS F3,SUM(CASE WHEN DIAGCODE LIKE 'F2%' THEN 1 ELSE 0 END) AS F4,SUM(CASE WHEN DIAGCODE LIKE 'F4%' THEN 1 ELSE 0 END) AS F5,SUM(CASE WHEN DIAGCODE LIKE 'F30%' OR DIAGCODE LIKE 'F31%' OR DIAGCODE = 'F340' THEN 1 ELSE 0 END) AS F6,SUM(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%' OR DIAGCODE = 'F341' OR DIAGCODE LIKE 'F38%' OR DIAGCODE LIKE 'F39%'  THEN 1 ELSE 0 END) AS F7,SUM(CASE WHEN DIAGCODE LIKE 'F7%' THEN 1 ELSE 0 END) AS F8,SUM(CASE WHEN DIAGCODE LIKE 'G40%' OR DIAGCODE LIKE 'G41%' THEN 1 ELSE 0 END) AS F9,SUM(CASE WHEN DIAGCODE LIKE 'F1%' THEN 1 ELSE 0 END) AS F10,SUM(CASE WHEN DIAGCODE LIKE 'F0%' THEN 1 ELSE 0 END) AS F11,SUM(CASE WHEN DIAGCODE LIKE 'F5%' THEN 1 ELSE 0 END) AS F12,SUM(CASE WHEN DIAGCODE LIKE 'F6%' THEN 1 ELSE 0 END) AS F13,SUM(CASE WHEN DIAGCODE LIKE 'F8%' THEN 1 ELSE 0 END) AS F14,SUM(CASE WHEN DIAGCODE LIKE 'F9%' THEN 1 ELSE 0 END) AS F15", " r_psycho1 ", " WHERE PID_NEW = '1' GROUP BY HCODE,GYEAR,CYEAR,MONTH_SERV")
        Dim vSQL As String = ""
        If dt.Tables(0).Rows.Count > 0 Then
            ' The sums are converted to strings so they can be joined into the insert values.
            Dim vF1, vF2, vF3, vF4, vF5, vF6, vF7, vF8, vF9, vF10, vF11, vF12, vF13, vF14, vF15 As String
            For i = 0 To dt.Tables(0).Rows.Count - 1

                vF1 = dt.Tables(0).Rows(i)("F1")
                vF2 = dt.Tables(0).Rows(i)("F2")
                vF3 = dt.Tables(0).Rows(i)("F3")
                vF4 = dt.Tables(0).Rows(i)("F4")
                vF5 = dt.Tables(0).Rows(i)("F5")
                vF6 = dt.Tables(0).Rows(i)("F6")
                vF7 = dt.Tables(0).Rows(i)("F7")
                vF8 = dt.Tables(0).Rows(i)("F8")
                vF9 = dt.Tables(0).Rows(i)("F9")
                vF10 = dt.Tables(0).Rows(i)("F10")
                vF11 = dt.Tables(0).Rows(i)("F11")
                vF12 = dt.Tables(0).Rows(i)("F12")
                vF13 = dt.Tables(0).Rows(i)("F13")
                vF14 = dt.Tables(0).Rows(i)("F14")
                vF15 = dt.Tables(0).Rows(i)("F15")

                ' A month whose rows were all later visits has no flagged rows, so it gets no
                ' C_TYPE '1' row.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_psycho1_sum (HCODE,GYEAR,CYEAR,MONTH_SERV,C_TYPE,F1,F2,F3,F4,F5,F6,F7,F8,F9,F10,F11,F12,F13,F14,F15)", "'" & dt.Tables(0).Rows(i)("HCODE") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','" & dt.Tables(0).Rows(i)("CYEAR") & "','" & dt.Tables(0).Rows(i)("MONTH_SERV") & "','1','" & vF1 & "','" & vF2 & "','" & vF3 & "','" & vF4 & "','" & vF5 & "','" & vF6 & "','" & vF7 & "','" & vF8 & "','" & vF9 & "','" & vF10 & "','" & vF11 & "','" & vF12 & "','" & vF13 & "','" & vF14 & "','" & vF15 & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Uses the same buckets as PSYCHO4 without the PID_NEW filter, so every r_psycho1 row counts,
    ''' and appends the results as C_TYPE '2' rows into the table PSYCHO4 just refilled.
    ''' </summary>
    Private Sub PSYCHO5()
        Dim dt As New DataSet

        dt = ClsBusiness.Lc_Business.SELECT_TABLE("HCODE,GYEAR,CYEAR,MONTH_SERV,SUM(CASE WHEN DIAGCODE = 'Z133' THEN 1 ELSE 0 END) AS F1,SUM(CASE WHEN DIAGCODE = 'X84' THEN 1 ELSE 0 END) AS F2,SUM(CASE WHEN DIAGCODE LIKE 'X6%' THEN 1 ELSE 0 END) AS F3,SUM(CASE WHEN DIAGCODE LIKE 'F2%' THEN 1 ELSE 0 END) AS F4,SUM(CASE WHEN DIAGCODE LIKE 'F4%' THEN 1 ELSE 0 END) AS F5,SUM(CASE WHEN DIAGCODE LIKE 'F30%' OR DIAGCODE LIKE 'F31%' OR DIAGCODE = 'F340' THEN 1 ELSE 0 END) AS F6,SUM(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%' OR DIAGCODE = 'F341' OR DIAGCODE LIKE 'F38%' OR DIAGCODE LIKE 'F39%'  THEN 1 ELSE 0 END) AS F7,SUM(CASE WHEN DIAGCODE LIKE 'F7%' THEN 1 ELSE 0 END) AS F8,SUM(CASE WHEN DIAGCODE LIKE 'G40%' OR DIAGCODE LIKE 'G41%' THEN 1 ELSE 0 END) AS F9,SUM(CASE WHEN DIAGCODE LIKE 'F1%' THEN 1 ELSE 0 END) AS F10,SUM(CASE WHEN DIAGCODE LIKE 'F0%' THEN 1 ELSE 0 END) AS F11,SUM(CASE WHEN DIAGCODE LIKE 'F5%' THEN 1 ELSE 0 END) AS F12,SUM(CASE WHEN DIAGCODE LIKE 'F6%' THEN 1 ELSE 0 END) AS F13,SUM(CASE WHEN DIAGCODE LIKE 'F8%' THEN 1 ELSE 0 END) AS F14,SUM(CASE WHEN DIAGCODE LIKE 'F9%' THEN 1 ELSE 0 END) AS F15", " r_psycho1 ", " GROUP BY HCODE,GYEAR,CYEAR,MONTH_SERV")
        Dim vSQL As String = ""
        If dt.Tables(0).Rows.Count > 0 Then
            Dim vF1, vF2, vF3, vF4, vF5, vF6, vF7, vF8, vF9, vF10, vF11, vF12, vF13, vF14, vF15 As String
            For i = 0 To dt.Tables(0).Rows.Count - 1

                vF1 = dt.Tables(0).Rows(i)("F1")
                vF2 = dt.Tables(0).Rows(i)("F2")
                vF3 = dt.Tables(0).Rows(i)("F3")
                vF4 = dt.Tables(0).Rows(i)("F4")
                vF5 = dt.Tables(0).Rows(i)("F5")
                vF6 = dt.Tables(0).Rows(i)("F6")
                vF7 = dt.Tables(0).Rows(i)("F7")
                vF8 = dt.Tables(0).Rows(i)("F8")
                vF9 = dt.Tables(0).Rows(i)("F9")
                vF10 = dt.Tables(0).Rows(i)("F10")
                vF11 = dt.Tables(0).Rows(i)("F11")
                vF12 = dt.Tables(0).Rows(i)("F12")
                vF13 = dt.Tables(0).Rows(i)("F13")
                vF14 = dt.Tables(0).Rows(i)("F14")
                vF15 = dt.Tables(0).Rows(i)("F15")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_psycho1_sum (HCODE,GYEAR,CYEAR,MONTH_SERV,C_TYPE,F1,F2,F3,F4,F5,F6,F7,F8,F9,F10,F11,F12,F13,F14,F15)", "'" & dt.Tables(0).Rows(i)("HCODE") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','" & dt.Tables(0).Rows(i)("CYEAR") & "','" & dt.Tables(0).Rows(i)("MONTH_SERV") & "','2','" & vF1 & "','" & vF2 & "','" & vF3 & "','" & vF4 & "','" & vF5 & "','" & vF6 & "','" & vF7 & "','" & vF8 & "','" & vF9 & "','" & vF10 & "','" & vF11 & "','" & vF12 & "','" & vF13 & "','" & vF14 & "','" & vF15 & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes first-visit totals per HCODE and GYEAR for the whole year.
    ''' </summary>
    Private Sub PSYCHO6()
        Dim dt As New DataSet

        dt = ClsBusiness.Lc_Business.SELECT_TABLE("HCODE,GYEAR,SUM(CASE WHEN DIAGCODE = 'Z133' THEN 1 ELSE 0 END) AS F1,SUM(CASE WHEN DIAGCODE = 'X84' THEN 1 ELSE 0 END) AS F2,SUM(CASE WHEN DIAGCODE LIKE 'X6%' THEN 1 ELSE 0 END) AS F3,SUM(CASE WHEN DIAGCODE LIKE 'F2%' THEN 1 ELSE 0 END) AS F4,SUM(CASE WHEN DIAGCODE LIKE 'F4%' THEN 1 ELSE 0 END) AS F5,SUM(CASE WHEN DIAGCODE LIKE 'F30%' OR DIAGCODE LIKE 'F31%' OR DIAGCODE = 'F340' THEN 1 ELSE 0 END) AS F6,SUM(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%' OR DIAGCODE = 'F341' OR DIAGCODE LIKE 'F38%' OR DIAGCODE LIKE 'F39%'  THEN 1 ELSE 0 END) AS F7,SUM(CASE WHEN DIAGCODE LIKE 'F7%' THEN 1 ELSE 0 END) AS F8,SUM(CASE WHEN DIAGCODE LIKE 'G40%' OR DIAGCODE LIKE 'G41%' THEN 1 ELSE 0 END) AS F9,SUM(CASE WHEN DIAGCODE LIKE 'F1%' THEN 1 ELSE 0 END) AS F10,SUM(CASE WHEN DIAGCODE LIKE 'F0%' THEN 1 ELSE 0 END) AS F11,SUM(CASE WHEN DIAGCODE LIKE 'F5%' THEN 1 ELSE 0 END) AS F12,SUM(CASE WHEN DIAGCODE LIKE 'F6%' THEN 1 ELSE 0 END) AS F13,SUM(CASE WHEN DIAGCODE LIKE 'F8%' THEN 1 ELSE 0 END) AS F14,SUM(CASE WHEN DIAGCODE LIKE 'F9%' THEN 1 ELSE 0 END) AS F15", " r_psycho1 ", " WHERE PID_NEW = '1' GROUP BY HCODE,GYEAR")
        Dim vSQL As String = ""
        If dt.Tables(0).Rows.Count > 0 Then
            Dim vF1, vF2, vF3, vF4, vF5, vF6, vF7, vF8, vF9, vF10, vF11, vF12, vF13, vF14, vF15 As String
            For i = 0 To dt.Tables(0).Rows.Count - 1

                vF1 = dt.Tables(0).Rows(i)("F1")
                vF2 = dt.Tables(0).Rows(i)("F2")
                vF3 = dt.Tables(0).Rows(i)("F3")
                vF4 = dt.Tables(0).Rows(i)("F4")
                vF5 = dt.Tables(0).Rows(i)("F5")
                vF6 = dt.Tables(0).Rows(i)("F6")
                vF7 = dt.Tables(0).Rows(i)("F7")
                vF8 = dt.Tables(0).Rows(i)("F8")
                vF9 = dt.Tables(0).Rows(i)("F9")
                vF10 = dt.Tables(0).Rows(i)("F10")
                vF11 = dt.Tables(0).Rows(i)("F11")
                vF12 = dt.Tables(0).Rows(i)("F12")
                vF13 = dt.Tables(0).Rows(i)("F13")
                vF14 = dt.Tables(0).Rows(i)("F14")
                vF15 = dt.Tables(0).Rows(i)("F15")

                ' GYEAR goes into CYEAR and '99' into MONTH_SERV. Showdata sorts by CYEAR then
                ' MONTH_SERV, so in group 2567 this row comes after months '01' to '09' of CYEAR
                ' 2567, at the end. DisplayData turns '99' into the total label.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_psycho1_sum (HCODE,GYEAR,CYEAR,MONTH_SERV,C_TYPE,F1,F2,F3,F4,F5,F6,F7,F8,F9,F10,F11,F12,F13,F14,F15)", "'" & dt.Tables(0).Rows(i)("HCODE") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','99','1','" & vF1 & "','" & vF2 & "','" & vF3 & "','" & vF4 & "','" & vF5 & "','" & vF6 & "','" & vF7 & "','" & vF8 & "','" & vF9 & "','" & vF10 & "','" & vF11 & "','" & vF12 & "','" & vF13 & "','" & vF14 & "','" & vF15 & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes the same yearly totals over every row, as C_TYPE '2' rows with the same '99' month
    ''' marker.
    ''' </summary>
    Private Sub PSYCHO7()
        Dim dt As New DataSet

        dt = ClsBusiness.Lc_Business.SELECT_TABLE("HCODE,GYEAR,SUM(CASE WHEN DIAGCODE = 'Z133' THEN 1 ELSE 0 END) AS F1,SUM(CASE WHEN DIAGCODE = 'X84' THEN 1 ELSE 0 END) AS F2,SUM(CASE WHEN DIAGCODE LIKE 'X6%' THEN 1 ELSE 0 END) AS F3,SUM(CASE WHEN DIAGCODE LIKE 'F2%' THEN 1 ELSE 0 END) AS F4,SUM(CASE WHEN DIAGCODE LIKE 'F4%' THEN 1 ELSE 0 END) AS F5,SUM(CASE WHEN DIAGCODE LIKE 'F30%' OR DIAGCODE LIKE 'F31%' OR DIAGCODE = 'F340' THEN 1 ELSE 0 END) AS F6,SUM(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%' OR DIAGCODE = 'F341' OR DIAGCODE LIKE 'F38%' OR DIAGCODE LIKE 'F39%'  THEN 1 ELSE 0 END) AS F7,SUM(CASE WHEN DIAGCODE LIKE 'F7%' THEN 1 ELSE 0 END) AS F8,SUM(CASE WHEN DIAGCODE LIKE 'G40%' OR DIAGCODE LIKE 'G41%' THEN 1 ELSE 0 END) AS F9,SUM(CASE WHEN DIAGCODE LIKE 'F1%' THEN 1 ELSE 0 END) AS F10,SUM(CASE WHEN DIAGCODE LIKE 'F0%' THEN 1 ELSE 0 END) AS F11,SUM(CASE WHEN DIAGCODE LIKE 'F5%' THEN 1 ELSE 0 END) AS F12,SUM(CASE WHEN DIAGCODE LIKE 'F6%' THEN 1 ELSE 0 END) AS F13,SUM(CASE WHEN DIAGCODE LIKE 'F8%' THEN 1 ELSE 0 END) AS F14,SUM(CASE WHEN DIAGCODE LIKE 'F9%' THEN 1 ELSE 0 END) AS F15", " r_psycho1 ", " GROUP BY HCODE,GYEAR")
        Dim vSQL As String = ""
        If dt.Tables(0).Rows.Count > 0 Then
            Dim vF1, vF2, vF3, vF4, vF5, vF6, vF7, vF8, vF9, vF10, vF11, vF12, vF13, vF14, vF15 As String
            For i = 0 To dt.Tables(0).Rows.Count - 1

                vF1 = dt.Tables(0).Rows(i)("F1")
                vF2 = dt.Tables(0).Rows(i)("F2")
                vF3 = dt.Tables(0).Rows(i)("F3")
                vF4 = dt.Tables(0).Rows(i)("F4")
                vF5 = dt.Tables(0).Rows(i)("F5")
                vF6 = dt.Tables(0).Rows(i)("F6")
                vF7 = dt.Tables(0).Rows(i)("F7")
                vF8 = dt.Tables(0).Rows(i)("F8")
                vF9 = dt.Tables(0).Rows(i)("F9")
                vF10 = dt.Tables(0).Rows(i)("F10")
                vF11 = dt.Tables(0).Rows(i)("F11")
                vF12 = dt.Tables(0).Rows(i)("F12")
                vF13 = dt.Tables(0).Rows(i)("F13")
                vF14 = dt.Tables(0).Rows(i)("F14")
                vF15 = dt.Tables(0).Rows(i)("F15")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_psycho1_sum (HCODE,GYEAR,CYEAR,MONTH_SERV,C_TYPE,F1,F2,F3,F4,F5,F6,F7,F8,F9,F10,F11,F12,F13,F14,F15)", "'" & dt.Tables(0).Rows(i)("HCODE") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','" & dt.Tables(0).Rows(i)("GYEAR") & "','99','2','" & vF1 & "','" & vF2 & "','" & vF3 & "','" & vF4 & "','" & vF5 & "','" & vF6 & "','" & vF7 & "','" & vF8 & "','" & vF9 & "','" & vF10 & "','" & vF11 & "','" & vF12 & "','" & vF13 & "','" & vF14 & "','" & vF15 & "'")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Raised only by a user's choice; it refreshes the list and sets the heading label to the
    ''' chosen year.
    ''' </summary>
    Private Sub cboGYEAR_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGYEAR.SelectionChangeCommitted
        Call Showdata()
        Label3.Text = "รายงานจำนวนผู้มารับบริการทางสุขภาพจิต ประจำปีงบประมาณ " & cboGYEAR.SelectedValue.ToString
    End Sub
    ''' <summary>
    ''' The sort puts October to December (the earlier CYEAR) before January to September, puts
    ''' C_TYPE '1' before '2' within each month, and puts the totals last.
    ''' </summary>
    Private Sub Showdata()
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_psycho1_sum", "WHERE GYEAR = '" & cboGYEAR.SelectedValue & "'  ORDER BY CYEAR,MONTH_SERV,C_TYPE ")
        If DS.Tables(0).Rows.Count > 0 Then
            Call DisplayData(DS)
        Else
            ' An empty result clears the list so rows from another year do not remain; dsRpt is
            ' not touched in this case.
            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 and a parallel 20-column table for the report in one pass over the summary
    ''' rows.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aData() As String = Nothing
        ' A new table on each call means the report holds only the year being shown.
        Dim xTable As New DataTable
        xTable.Clear()
        ' -- set table column
        Dim xColumn01 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim xColumn02 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim xColumn03 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim xColumn04 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim xColumn05 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim xColumn06 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim xColumn07 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim xColumn08 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim xColumn09 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim xColumn10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim xColumn11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim xColumn12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim xColumn13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim xColumn14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim xColumn15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim xColumn16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim xColumn17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim xColumn18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim xColumn19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim xColumn20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        ' ---
        xTable.Columns.Add(xColumn01)
        xTable.Columns.Add(xColumn02)
        xTable.Columns.Add(xColumn03)
        xTable.Columns.Add(xColumn04)
        xTable.Columns.Add(xColumn05)
        xTable.Columns.Add(xColumn06)
        xTable.Columns.Add(xColumn07)
        xTable.Columns.Add(xColumn08)
        xTable.Columns.Add(xColumn09)
        xTable.Columns.Add(xColumn10)
        xTable.Columns.Add(xColumn11)
        xTable.Columns.Add(xColumn12)
        xTable.Columns.Add(xColumn13)
        xTable.Columns.Add(xColumn14)
        xTable.Columns.Add(xColumn15)
        xTable.Columns.Add(xColumn16)
        xTable.Columns.Add(xColumn17)
        xTable.Columns.Add(xColumn18)
        xTable.Columns.Add(xColumn19)
        xTable.Columns.Add(xColumn20)
        ' ---

        Try
            ListView1.Items.Clear()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(I)

                    ' "'" stays as the label if MONTH_SERV matches none of the branches below.
                    Dim xDate As String = "'"
                    Dim xType As String = "'"
                    If .Item("MONTH_SERV") = "10" Then
                        ' The label is a month abbreviation plus the last two digits of CYEAR:
                        ' CYEAR "2566" with MONTH_SERV "10" gives "ต.ค. 66". Substring(2, 2) needs
                        ' CYEAR to have at least 4 characters.
                        xDate = "ต.ค. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "11" Then
                        xDate = "พ.ย. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "12" Then
                        xDate = "ธ.ค. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "01" Then
                        xDate = "ม.ค. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "02" Then
                        xDate = "ก.พ. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "03" Then
                        xDate = "มี.ค. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "04" Then
                        xDate = "เม.ย. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "05" Then
                        xDate = "พ.ค. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "06" Then
                        xDate = "มิ.ย. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "07" Then
                        xDate = "ก.ค " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "08" Then
                        xDate = "ส.ค. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "09" Then
                        xDate = "ก.ย. " & .Item("CYEAR").Substring(2, 2)
                    ElseIf .Item("MONTH_SERV") = "99" Then
                        ' The yearly total row is labelled without a year.
                        xDate = "รวม"
                    End If
                    Dim lvwItem = ListView1.Items.Add(xDate)
                    ' C_TYPE '1' is shown with the first-visit label and any other value with the
                    ' repeat-visit label; xType keeps the same text for the report row.
                    If .Item("C_TYPE") = "1" Then
                        lvwItem.SubItems.Add("ใหม่(คน)")
                        xType = "ใหม่(คน)"
                    Else
                        lvwItem.SubItems.Add("เก่า(ครั้ง)")
                        xType = "เก่า(ครั้ง)"
                    End If
                    ' CInt followed by "#,##0" groups thousands, so 1234 shows as "1,234"; a value
                    ' that cannot convert raises an error that the Catch below reports.
                    lvwItem.SubItems.Add(CInt(.Item("F1")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F2")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F3")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F4")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F5")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F6")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F7")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F8")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F9")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F10")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F11")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F12")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F13")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F14")).ToString("#,##0"))
                    lvwItem.SubItems.Add(CInt(.Item("F15")).ToString("#,##0"))
                    ' The raw MONTH_SERV and CYEAR go into the hidden columns for
                    ' ListView1_DoubleClick.
                    lvwItem.SubItems.Add(ds.Tables(0).Rows(I)("MONTH_SERV"))
                    lvwItem.SubItems.Add(ds.Tables(0).Rows(I)("CYEAR"))

                    ' This clears on every pass, but the table is added only after the loop, so
                    ' dsRpt ends with exactly one table when the loop finishes.
                    dsRpt.Tables.Clear()
                    Dim row As DataRow = xTable.NewRow
                    ' FIELD1 to FIELD3 hold the title, the unit and the user, and are repeated on
                    ' every row so the report can take them from any row.
                    row.Item("FIELD1") = "จำนวนผู้ป่วยที่มารับบริการทางสุขภาพจิต ปีงบประมาณ " & cboGYEAR.SelectedValue.ToString
                    ' vHname and vNAME_USER come from outside this class; the abbreviation in the
                    ' unit name is expanded to its full form.
                    row.Item("FIELD2") = "หน่วยงานที่รายงาน : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    row.Item("FIELD3") = "ผู้รายงาน : " & vNAME_USER

                    ' FIELD4 to FIELD20 mirror list columns 0 to 16, but the counts are passed
                    ' unformatted.
                    row.Item("FIELD4") = xDate
                    row.Item("FIELD5") = xType
                    row.Item("FIELD6") = ds.Tables(0).Rows(I)("F1")
                    row.Item("FIELD7") = ds.Tables(0).Rows(I)("F2")
                    row.Item("FIELD8") = ds.Tables(0).Rows(I)("F3")
                    row.Item("FIELD9") = ds.Tables(0).Rows(I)("F4")
                    row.Item("FIELD10") = ds.Tables(0).Rows(I)("F5")
                    row.Item("FIELD11") = ds.Tables(0).Rows(I)("F6")
                    row.Item("FIELD12") = ds.Tables(0).Rows(I)("F7")
                    row.Item("FIELD13") = ds.Tables(0).Rows(I)("F8")
                    row.Item("FIELD14") = ds.Tables(0).Rows(I)("F9")
                    row.Item("FIELD15") = ds.Tables(0).Rows(I)("F10")
                    row.Item("FIELD16") = ds.Tables(0).Rows(I)("F11")
                    row.Item("FIELD17") = ds.Tables(0).Rows(I)("F12")
                    row.Item("FIELD18") = ds.Tables(0).Rows(I)("F13")
                    row.Item("FIELD19") = ds.Tables(0).Rows(I)("F14")
                    row.Item("FIELD20") = ds.Tables(0).Rows(I)("F15")


                    xTable.Rows.Add(row)
                    ' Even-indexed rows get a tinted background, giving alternating row colours.
                    If (lvwItem.Index Mod 2 = 0) Then
                        lvwItem.BackColor = Color.MintCream
                    End If
                End With
            Next
            dsRpt.Tables.Add(xTable)
        Catch ex As Exception
            ' Any error in the loop is shown in a message box; list rows added before the error
            ' stay in place.
            MessageBox.Show(ex.Message, "Error" & "002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens rptPsycho1.rdlc in frmReportView with the table DisplayData built for the year on
    ''' screen.
    ''' </summary>
    Private Sub cmdPrint1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint1.Click
        Dim _frm As New frmReportView
        Dim reportDataSource1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is loaded from a Reports folder beside the executable.
        _frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptPsycho1.rdlc"
        _frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name defined inside rptPsycho1.rdlc, or the report
        ' cannot bind its data.
        CurrentReportDataSource.Name = "DataSet20F"
        ' dsRpt.Tables(0) exists only after DisplayData has finished for a chosen year.
        CurrentReportDataSource.Value = dsRpt.Tables(0)

        _frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            _frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Passes the double-clicked row's month to frmRptPsycho2 through variables declared outside
    ''' this class.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim _Frm As frmRptPsycho2
        Dim vDate As String = ""
        Dim xTYear As String = ""
        ' If several rows are selected, the last one read wins; if none are selected, the strings
        ' stay empty.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                vDate = .SubItems(17).Text
                xTYear = .SubItems(18).Text
                sMONTH_NAME = .SubItems(0).Text
            End With
        Next
        ' Subtracts 543 from CYEAR and appends the month: CYEAR "2566" with "11" gives "202311",
        ' and a total row of 2567 with "99" gives "202499". An empty xTYear makes CInt throw.
        sMONTH_SERV = CInt(xTYear) - 543 & vDate
        _Frm = New frmRptPsycho2
        _Frm.ShowDialog()
    End Sub
End Class
