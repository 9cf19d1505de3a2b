' Turns database counts into chart XML for the KPI form. Each report routine sets tmpReportName
' and runs one aggregate query through ClsBusiness.Lc_Business.SELECT_TABLE. It then passes the
' first result table, or scalar counts taken from it, to one of the writer routines. When the
' table has no rows it calls XML_WRITE_NULL instead. Every writer opens the same file,
' GIS\DATA.xml under the application startup folder, with append off, so the file holds only the
' output of the last routine run. Date bounds come from DateTimePicker1 and DateTimePicker2, and
' the hypertension reports also filter on the shared vHcode value.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a two-slice chart of I10 patients discharged with type '03' at vHcode who have no
    ''' qualifying E1 record. Each patient is judged by their latest active follow-up, and patients
    ''' with no follow-up still count toward the total.
    ''' </summary>
    Private Sub chronic_ht03()
        Dim c_count1 As Integer = 0
        Dim c_count2 As Integer = 0
        Dim ds As New DataSet
        ' C_COUNT1 counts distinct patients. C_COUNT2 counts those whose joined follow-up row has
        ' SBP below 140, DBP below 90 and STATUS_AF '1'. The tuple IN subquery keeps only the
        ' follow-up row at each patient's maximum DATE_SERV among active rows. The OR B.PID IS
        ' NULL branch keeps patients the LEFT JOIN found no follow-up for. Those patients add to
        ' C_COUNT1 but never to C_COUNT2.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1," & _
                                      "COUNT(DISTINCT(CASE WHEN (SBP < 140 AND DBP < 90) AND B.STATUS_AF = '1' " & _
                                      " THEN A.PID END)) C_COUNT2", _
                                      " m_chronic A LEFT JOIN " & _
                                      " m_chronicfu B " & "ON(A.PID = B.PID)", _
                                      " WHERE CHRONIC LIKE 'I10%' AND TYPEDISCH = '03'" & _
                                      " AND HOSP_RX = '" & vHcode & "' AND A.PID NOT IN(SELECT PID" & _
                                      " FROM m_chronic WHERE TYPEDISCH = '03' " & _
                                      " AND STATUS_AF = '1' AND CHRONIC LIKE 'E1%') " & _
                                      " AND ((B.PID,DATE_SERV) IN(SELECT PID,MAX(DATE_SERV) FROM " & _
                                      " m_chronicfu WHERE STATUS_AF = '1' GROUP BY PID)" & _
                                      " OR B.PID IS NULL) ")
        ' Both counters stay 0 unless a row came back, so the report name below still gets a
        ' number when the query returns nothing.
        If ds.Tables(0).Rows.Count > 0 Then
            c_count1 = CInt(ds.Tables(0).Rows(0)("C_COUNT1"))
            c_count2 = CInt(ds.Tables(0).Rows(0)("C_COUNT2"))
        End If

        ' The total in the title is C_COUNT1, the same figure the two slices add up to.
        tmpReportName = "แผนภูมิวงกลมแสดงการติดตามผู้ป่วยความดันโลหิดสูงที่รักษาที่หน่วยบริการนี้ (" & c_count1 & "ราย)"
        If ds.Tables(0).Rows.Count > 0 Then
            ' The first slice is everyone not meeting the pressure threshold. For example,
            ' C_COUNT1 = 120 and C_COUNT2 = 45 give slices of 75 and 45. Both values are passed as
            ' strings because XML_WRITE_SINGLE2 writes them straight into attributes.
            XML_WRITE_SINGLE2("ควบคุมไม่ได้", "ควบคุมได้", CStr(c_count1 - c_count2), CStr(c_count2))
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same query and chart as chronic_ht03, except that the subquery uses IN instead of NOT IN.
    ''' That restricts the population to patients who also have an active E1 record with discharge
    ''' type '03'.
    ''' </summary>
    Private Sub chronic_ht04()
        Dim c_count1 As Integer = 0
        Dim c_count2 As Integer = 0
        Dim ds As New DataSet
        ' The patient set here and the one in chronic_ht03 split the same I10 population on the E1
        ' condition, so the two totals add up to the unsplit count.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1," & _
                                      "COUNT(DISTINCT(CASE WHEN (SBP < 140 AND DBP < 90) AND B.STATUS_AF = '1' " & _
                                      " THEN A.PID END)) C_COUNT2", _
                                      " m_chronic A LEFT JOIN " & _
                                      " m_chronicfu B " & "ON(A.PID = B.PID)", _
                                      " WHERE CHRONIC LIKE 'I10%' AND TYPEDISCH = '03'" & _
                                      " AND HOSP_RX = '" & vHcode & "' AND A.PID IN(SELECT PID" & _
                                      " FROM m_chronic WHERE TYPEDISCH = '03' " & _
                                      " AND STATUS_AF = '1' AND CHRONIC LIKE 'E1%') " & _
                                      " AND ((B.PID,DATE_SERV) IN(SELECT PID,MAX(DATE_SERV) FROM " & _
                                      " m_chronicfu WHERE STATUS_AF = '1' GROUP BY PID)" & _
                                      " OR B.PID IS NULL) ")
        If ds.Tables(0).Rows.Count > 0 Then
            c_count1 = CInt(ds.Tables(0).Rows(0)("C_COUNT1"))
            c_count2 = CInt(ds.Tables(0).Rows(0)("C_COUNT2"))
        End If

        tmpReportName = "แผนภูมิวงกลมแสดงการติดตามผู้ป่วยความดันโลหิดสูงที่มีเบาหวานที่รักษาที่หน่วยบริการนี้ (" & c_count1 & "ราย)"
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE2("ควบคุมไม่ได้", "ควบคุมได้", CStr(c_count1 - c_count2), CStr(c_count2))
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Charts visits (all rows) and distinct patients from m_surveillance per month between the two
    ''' picked dates, with STATUS_AF '1' only.
    ''' </summary>
    Private Sub surveil_01()
        tmpReportName = "กราฟแสดงจำนวนครั้งและคนของโรคที่ต้องแผ้าระวัง"
        Dim ds As New DataSet
        ' Each bound takes the picker's formatted year, subtracts 543 and re-appends MMdd, then
        ' goes into the SQL as a bare number. For example, a formatted value of 25670315 becomes
        ' 2024 followed by 0315, giving 20240315. The label goes the other way and adds 543 to the
        ' stored year. Rows are grouped by the month digits of DATE_SERV only and joined to
        ' l_month for the month name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL," & _
                                      "COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                      "m_surveillance A JOIN l_month B ON" & _
                                      "(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))", _
                                      " WHERE (DATE_SERV >= " & _
                                      CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " AND DATE_SERV <= " & _
                                      CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " )  AND STATUS_AF = '1'" & _
                                      " GROUP BY SUBSTR(DATE_SERV,5,2) ORDER BY DATE_SERV ")
        ' VALUE1 becomes the first series and VALUE2 the second, matching the two unit labels
        ' passed in that order.
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Charts daily visits and distinct patients for the week ending at DateTimePicker2;
    ''' DateTimePicker1 is not read.
    ''' </summary>
    Private Sub surveil_02()
        tmpReportName = "กราฟแสดงจำนวนครั้งและคนของผู้รับบริการผู้ป่วยนอก (ย้อนหลัง 7 วัน)"
        Dim ds As New DataSet
        ' The lower bound moves the picked date back 543 years and then seven days before
        ' formatting. The upper bound applies the same year arithmetic to the string, as in
        ' surveil_01. Grouping by the full DATE_SERV gives one row per day, and each label is
        ' built as dd/MM/ with the year plus 543.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(SUBSTR(DATE_SERV,7,2),'/',SUBSTR(DATE_SERV,5,2),'/',SUBSTR(DATE_SERV,1,4)+543) AS LABEL," & _
                                      "COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                      "m_surveillance A ", _
                                      " WHERE (DATE_SERV >= " & _
                                      Me.DateTimePicker2.Value.AddYears(-543).AddDays(-7).ToString("yyyyMMdd") & _
                                      " AND DATE_SERV <= " & _
                                      CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      ")  AND STATUS_AF = '1'" & _
                                      " GROUP BY DATE_SERV ORDER BY DATE_SERV ")
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same per-day chart as surveil_02, but the window runs back one calendar month from
    ''' DateTimePicker2.
    ''' </summary>
    Private Sub surveil_03()
        tmpReportName = "กราฟแสดงจำนวนครั้งและคนของผู้รับบริการผู้ป่วยนอก (ย้อนหลัง 1 เดือน)"
        Dim ds As New DataSet
        ' AddMonths(-1) keeps the day of month where it exists in the earlier month. Otherwise it
        ' clamps to that month's last day, so a 31st moves to the 30th, or the 28th or 29th.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(SUBSTR(DATE_SERV,7,2),'/',SUBSTR(DATE_SERV,5,2),'/',SUBSTR(DATE_SERV,1,4)+543) AS LABEL," & _
                                      "COUNT(*) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                      "m_surveillance A ", _
                                      " WHERE (DATE_SERV >= " & _
                                      Me.DateTimePicker2.Value.AddYears(-543).AddMonths(-1).ToString("yyyyMMdd") & _
                                      " AND DATE_SERV <= " & _
                                      CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      ")  AND STATUS_AF = '1' " & _
                                      " GROUP BY DATE_SERV ORDER BY DATE_SERV ")
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Charts monthly EPI service counts over the picked date range. Visits are distinct SEQ values
    ''' rather than raw rows, and patients are distinct PID values.
    ''' </summary>
    Private Sub pp_epi1()
        tmpReportName = "จำนวนผู้รับบริการวัคซีน (EPI)"
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0
        Dim total As Double = 0
        Dim ds As New DataSet
        ' The IFNULL test drops rows whose SEQ is null or empty, so they count toward neither
        ' series. The date bounds and month grouping follow the same arithmetic as surveil_01.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL," & _
                                      "COUNT(DISTINCT(SEQ)) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                      "m_epi A JOIN l_month B ON" & _
                                      "(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))", _
                                      " WHERE (DATE_SERV >= " & _
                                      CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " AND DATE_SERV <= " & _
                                      CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " ) AND STATUS_AF = '1' " & _
                                      " AND IFNULL(SEQ,'') <> '' GROUP BY SUBSTR(DATE_SERV,5,2) ORDER BY DATE_SERV " & _
                                      "")
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same monthly visit and patient chart as pp_epi1, drawn from m_fp.
    ''' </summary>
    Private Sub pp_fp1()
        tmpReportName = "จำนวนผู้รับบริการคุมกำเนิด (FP)"
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0
        Dim total As Double = 0
        Dim ds As New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL," & _
                                      "COUNT(DISTINCT(SEQ)) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                      "m_fp A JOIN l_month B ON" & _
                                      "(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))", _
                                      " WHERE (DATE_SERV >= " & _
                                      CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " AND DATE_SERV <= " & _
                                      CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " ) AND STATUS_AF = '1' AND IFNULL(SEQ,'') <> '' " & _
                                      " GROUP BY SUBSTR(DATE_SERV,5,2) ORDER BY DATE_SERV " & _
                                      "")
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same monthly visit and patient chart as pp_epi1, drawn from m_anc.
    ''' </summary>
    Private Sub pp_anc1()
        tmpReportName = "จำนวนผู้รับบริการฝากครรภ์ (ANC)"
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0
        Dim total As Double = 0
        Dim ds As New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543) AS LABEL," & _
                                      "COUNT(DISTINCT(SEQ)) AS VALUE1,COUNT(DISTINCT(PID)) AS VALUE2", _
                                      "m_anc A JOIN l_month B ON" & _
                                      "(B.MONTH_ID = SUBSTR(DATE_SERV,5,2))", _
                                      " WHERE (DATE_SERV >= " & _
                                      CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " AND DATE_SERV <= " & _
                                      CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                      " ) AND STATUS_AF = '1' AND IFNULL(SEQ,'') <> '' " & _
                                      " GROUP BY SUBSTR(DATE_SERV,5,2) ORDER BY DATE_SERV " & _
                                      "")
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Truncates DATA.xml to zero length, so a report with no rows leaves nothing from the previous
    ''' chart behind.
    ''' </summary>
    Private Sub XML_WRITE_NULL()
        Dim strPatch As String = Application.StartupPath & "\GIS\" & "DATA.xml"
        ' Passing False for append makes the writer replace any existing file. Encoding.Default
        ' uses the system's default code page rather than UTF-8.
        Dim streamFiles As New StreamWriter(strPatch, False, System.Text.Encoding.Default)
        streamFiles.Write("")
        streamFiles.Close()
        streamFiles.Dispose()
    End Sub

    ''' <summary>
    ''' Writes a single-series chart, one set element per row, expecting the first table to have
    ''' LABEL and VALUE columns. Rows are written in table order. An empty table yields a chart
    ''' element with only the styles block inside.
    ''' </summary>
    Private Sub XML_WRITE_SINGLE(ByVal ds As DataSet)
        Dim i As Integer
        Dim dr As DataRow
        Dim strPatch As String = Application.StartupPath & "\GIS\" & "DATA.xml"
        Dim streamFiles As New StreamWriter(strPatch, False, System.Text.Encoding.Default)
        'commonly settings
        streamFiles.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' use3DLighting = '0' baseFontSize = '14' baseFont = 'Leelawadee UI' howPlotBorder = '0' plotGradientColor = '' showAlternateVGridColor = '0' showPlotBorder = '0' canvasPadding='30' >")
        streamFiles.WriteLine()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            ' The column values are written as their string form inside single-quoted attributes,
            ' with nothing added around them.
            streamFiles.Write("<set " & "label = '" & dr("LABEL") & "' " & "value = '" & dr("VALUE") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("<styles>")
        streamFiles.Write("<definition>")
        streamFiles.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        streamFiles.Write("</definition>")
        streamFiles.Write("<application>")
        streamFiles.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        streamFiles.Write("</application>")
        streamFiles.Write("</styles>")
        streamFiles.Write("</chart>")
        streamFiles.Close()
        streamFiles.Dispose()
    End Sub

    ''' <summary>
    ''' Writes a fixed two-slice chart from caller-supplied labels and values, with no DataSet
    ''' involved. The chronic reports use it for their uncontrolled and controlled counts.
    ''' </summary>
    Private Sub XML_WRITE_SINGLE2(ByVal label1 As String, ByVal label2 As String, ByVal value1 As String, ByVal value2 As String)
        Dim strPatch As String = Application.StartupPath & "\GIS\" & "DATA.xml"
        Dim streamFiles As New StreamWriter(strPatch, False, System.Text.Encoding.Default)
        'commonly settings
        streamFiles.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' use3DLighting = '0' baseFontSize = '14' baseFont = 'Leelawadee UI' howPlotBorder = '0' plotGradientColor = '' showAlternateVGridColor = '0' showPlotBorder = '0' canvasPadding='30' >")
        streamFiles.WriteLine()
        ' Colours are fixed per position: the first set always gets ff004f and the second 2e8e00.
        ' Swapping the argument order therefore swaps which count gets which colour.
        streamFiles.Write("<set " & "label = '" & label1 & "' " & "value = '" & value1 & "' color = 'ff004f'/>")
        streamFiles.WriteLine()
        streamFiles.Write("<set " & "label = '" & label2 & "' " & "value = '" & value2 & "' color = '2e8e00'/>")
        streamFiles.WriteLine()
        streamFiles.Write("<styles>")
        streamFiles.Write("<definition>")
        streamFiles.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        streamFiles.Write("</definition>")
        streamFiles.Write("<application>")
        streamFiles.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        streamFiles.Write("</application>")
        streamFiles.Write("</styles>")
        streamFiles.Write("</chart>")
        streamFiles.Close()
        streamFiles.Dispose()
    End Sub

    ''' <summary>
    ''' Writes a two-series chart: one category per row from LABEL, then a VALUE1 series named str1
    ''' and a VALUE2 series named str2. The table needs all three columns.
    ''' </summary>
    Private Sub XML_WRITE_MULTI(ByVal ds As DataSet, ByVal str1 As String, ByVal str2 As String, Optional ByVal color2 As String = "")
        Dim i As Integer
        Dim dr As DataRow
        Dim strPatch As String = Application.StartupPath & "\GIS\" & "DATA.xml"
        Dim streamFiles As New StreamWriter(strPatch, False, System.Text.Encoding.Default)
        'commonly settings
        streamFiles.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' showPlotBorder = '0' use3DLighting = '0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' plotGradientColor = '' showAlternateVGridColor = '0' canvasPadding='30' " & " >")
        streamFiles.WriteLine()
        streamFiles.Write("<categories>")
        streamFiles.WriteLine()
        ' Categories and both series loop over the same rows in the same order. Each set lines up
        ' with its category by position only, so the query's ORDER BY fixes the x-axis order.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            streamFiles.Write("<category " & "label = '" & dr("LABEL") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("</categories>")
        streamFiles.WriteLine()
        streamFiles.Write("<dataset seriesName='" & str1 & "'>")
        streamFiles.WriteLine()
        ' The first dataset has no color attribute, so its colour is left to whatever renders the
        ' file.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            streamFiles.Write("<set " & "value = '" & dr("VALUE1") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("</dataset>")
        streamFiles.WriteLine()
        ' The second dataset always carries a color attribute. With the default empty color2, as
        ' every caller here passes, it is written as color= ''.
        streamFiles.Write("<dataset seriesName='" & str2 & "'" & " color= '" & color2 & "'>")
        streamFiles.WriteLine()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            streamFiles.Write("<set " & "value = '" & dr("VALUE2") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("</dataset>")
        streamFiles.WriteLine()
        streamFiles.Write("<styles>")
        streamFiles.Write("<definition>")
        streamFiles.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        streamFiles.Write("</definition>")
        streamFiles.Write("<application>")
        streamFiles.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        streamFiles.Write("</application>")
        streamFiles.Write("</styles>")
        streamFiles.Write("</chart>")
        streamFiles.Close()
        streamFiles.Dispose()
    End Sub

    ''' <summary>
    ''' Three-series version of XML_WRITE_MULTI that also reads VALUE3 and names the third series
    ''' str3. None of its datasets carries a color attribute.
    ''' </summary>
    Private Sub XML_WRITE_MULTI3(ByVal ds As DataSet, ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
        Dim i As Integer
        Dim dr As DataRow
        Dim strPatch As String = Application.StartupPath & "\GIS\" & "DATA.xml"
        Dim streamFiles As New StreamWriter(strPatch, False, System.Text.Encoding.Default)
        'commonly settings
        streamFiles.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' showPlotBorder = '0' use3DLighting = '0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' plotGradientColor = '' showAlternateVGridColor = '0' canvasPadding='30' " & " >")
        streamFiles.WriteLine()
        streamFiles.Write("<categories>")
        streamFiles.WriteLine()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            streamFiles.Write("<category " & "label = '" & dr("LABEL") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("</categories>")
        streamFiles.WriteLine()
        streamFiles.Write("<dataset seriesName='" & str1 & "'>")
        streamFiles.WriteLine()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            streamFiles.Write("<set " & "value = '" & dr("VALUE1") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("</dataset>")
        streamFiles.WriteLine()
        streamFiles.Write("<dataset seriesName='" & str2 & "' >")
        streamFiles.WriteLine()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            streamFiles.Write("<set " & "value = '" & dr("VALUE2") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("</dataset>")
        streamFiles.WriteLine()
        streamFiles.Write("<dataset seriesName='" & str3 & "' >")
        streamFiles.WriteLine()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            ' A table without a VALUE3 column fails here, after the file has already been opened
            ' and partly written.
            streamFiles.Write("<set " & "value = '" & dr("VALUE3") & "'/>")
            streamFiles.WriteLine()
        Next
        streamFiles.Write("</dataset>")
        streamFiles.WriteLine()
        streamFiles.Write("<styles>")
        streamFiles.Write("<definition>")
        streamFiles.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        streamFiles.Write("</definition>")
        streamFiles.Write("<application>")
        streamFiles.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        streamFiles.Write("</application>")
        streamFiles.Write("</styles>")
        streamFiles.Write("</chart>")
        streamFiles.Close()
        streamFiles.Dispose()
    End Sub

End Class
