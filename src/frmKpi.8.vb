' Computes vaccination and chronic-disease indicators for a set of charts. Each method builds SQL
' text from the two date pickers and ModVariable.vHcode and runs it through
' ClsBusiness.Lc_Business.SELECT_TABLE or SELECT_SQL. It stores the chart title in tmpReportName
' and passes the result to one of the XML_WRITE_ helpers, or to XML_WRITE_NULL when there is
' nothing to show. The vaccination methods count a birth cohort and its fully vaccinated members
' in two queries and write a percentage gauge. The chronic methods write category counts as
' one-series or two-series data, or write a control-rate gauge based on each patient's latest
' follow-up.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

#Region "KPI_อำเภอ_PCU_00"

    ''' <summary>
    ''' Measures how many people born inside the picker range, shifted back two years, have records
    ''' for every vaccine group listed in the second query, and writes that share as a gauge.
    ''' </summary>
    Private Sub kpi_child_epi()

        '1-5 สร.1
        tmpReportName = "ร้อยละของเด็ก 2 ปี ได้รับวัคซีนครบตามเกณฑ์ (ไม่น้อยกว่าร้อยละ 90)"
        Dim dsn1, dsn2 As DataSet
        Dim COUNT1, COUNT2 As Integer
        Dim PERCENT As Double = 0
        COUNT1 = 0
        COUNT2 = 0
        dsn1 = New DataSet
        ' The denominator counts distinct PIDs in m_person in the shifted birth window that also
        ' pass the DISCHARGE, STATUS_AF and TYPEAREA filters. Each picker value moves back 543
        ' years and then two more, and is formatted as yyyyMMdd and compared without quotes. For
        ' example, a picker date of 1 October 2565 becomes 20201001.
        dsn1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-2).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-2).ToString("yyyyMMdd") & " ) AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")
        ' The guard leaves COUNT1 at 0 when the result table has no rows.
        If dsn1.Tables(0).Rows.Count > 0 Then
            COUNT1 = CInt(dsn1.Tables(0).Rows(0)("C_COUNT"))
        End If

        dsn2 = New DataSet
        ' The numerator repeats the denominator filters on the joined rows and adds one IN
        ' subquery per vaccine group. A person must have at least one m_epi record in every group.
        ' Where a group names two codes, such as '031' or '091', either one satisfies it. The
        ' subqueries test only VACCINETYPE, not STATUS_AF.
        dsn2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,COUNT(DISTINCT(A.PID)) AS  C_COUNT", "m_epi A JOIN m_person B ON(A.PID = B.PID)  ", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-2).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-2).ToString("yyyyMMdd") & ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '010') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '031' OR VACCINETYPE = '091')  AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '032' OR VACCINETYPE = '092') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '033' OR VACCINETYPE = '093') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '034') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '041' OR VACCINETYPE = '091')  AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '042' OR VACCINETYPE = '092') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '043' OR VACCINETYPE = '093')  AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '081') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '084') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '082') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '083')")
        If dsn2.Tables(0).Rows.Count > 0 Then
            COUNT2 = CInt(dsn2.Tables(0).Rows(0)("C_COUNT"))
        End If

        ' A zero denominator writes the empty result instead of dividing by zero.
        If COUNT1 > 0 Then
            ' COUNT2 * 100 is integer arithmetic, and the / operator then yields a Double.
            Dim tmpPercent As Double = (COUNT2 * 100) / COUNT1
            ' Rounds to two decimals through a string. For example, 45 of 52 gives 86.538…, which
            ' formats as "86.54" and parses back to 86.54.
            PERCENT = CDbl(tmpPercent.ToString("0.00"))
            ' The third argument matches the percentage target stated in tmpReportName. The second
            ' argument is 70 in every vaccination gauge here.
            XML_WRITE_GAUGE(PERCENT, 70, 90)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same two-query pattern, but the cohort window is the picker range moved back five
    ''' years instead of two.
    ''' </summary>
    Private Sub kpi_boy_epi()
        '6-10 สร.1
        tmpReportName = "ร้อยละของเด็ก 3-5 ปี ได้รับวัคซีนครบตามเกณฑ์ (ไม่น้อยกว่าร้อยละ 90)"
        Dim dsn1, dsn2 As DataSet
        Dim COUNT1, COUNT2 As Integer
        Dim PERCENT As Double = 0
        COUNT1 = 0
        COUNT2 = 0
        dsn1 = New DataSet
        dsn1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd") & " ) AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")
        If dsn1.Tables(0).Rows.Count > 0 Then
            COUNT1 = CInt(dsn1.Tables(0).Rows(0)("C_COUNT"))
        End If

        dsn2 = New DataSet
        ' Only three vaccine groups are required here, and the second group accepts either '031'
        ' or '053'.
        dsn2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,COUNT(DISTINCT(A.PID)) AS  C_COUNT", "m_epi A JOIN m_person B ON(A.PID = B.PID)  ", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-5).ToString("yyyyMMdd") & ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '035') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '031' OR VACCINETYPE = '053')  AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '085')")
        If dsn2.Tables(0).Rows.Count > 0 Then
            COUNT2 = CInt(dsn2.Tables(0).Rows(0)("C_COUNT"))
        End If

        If COUNT1 > 0 Then
            Dim tmpPercent As Double = (COUNT2 * 100) / COUNT1
            PERCENT = CDbl(tmpPercent.ToString("0.00"))
            XML_WRITE_GAUGE(PERCENT, 70, 90)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern with the cohort window moved back twelve years and a different set of
    ''' required vaccine codes.
    ''' </summary>
    Private Sub kpi_teen_epi()
        '11-12 สร.1
        tmpReportName = "ร้อยละของเด็ก 6-12 ปี ได้รับวัคซีนครบตามเกณฑ์ (ไม่น้อยกว่าร้อยละ 90)"
        Dim dsn1, dsn2 As DataSet
        Dim COUNT1, COUNT2 As Integer
        Dim PERCENT As Double = 0
        COUNT1 = 0
        COUNT2 = 0
        dsn1 = New DataSet
        dsn1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " ) AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")
        If dsn1.Tables(0).Rows.Count > 0 Then
            COUNT1 = CInt(dsn1.Tables(0).Rows(0)("C_COUNT"))
        End If

        dsn2 = New DataSet
        ' A person counts only if every listed code appears among their m_epi records.
        dsn2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,COUNT(DISTINCT(A.PID)) AS  C_COUNT", "m_epi A JOIN m_person B ON(A.PID = B.PID)  ", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '021') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '022')  AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '023') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '086')  AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '087')  AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '023')")
        If dsn2.Tables(0).Rows.Count > 0 Then
            COUNT2 = CInt(dsn2.Tables(0).Rows(0)("C_COUNT"))
        End If

        If COUNT1 > 0 Then
            Dim tmpPercent As Double = (COUNT2 * 100) / COUNT1
            PERCENT = CDbl(tmpPercent.ToString("0.00"))
            XML_WRITE_GAUGE(PERCENT, 70, 90)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Uses the twelve-year-shifted cohort. The numerator requires only one vaccine code, '072'.
    ''' </summary>
    Private Sub kpi_teen_mmr()
        'สร.2.1
        tmpReportName = "ร้อยละของเด็ก 6-12 ปี ได้รับวัคซีนกระตุ้น หัด คางทูม หัดเยอรมัน (MMRs) (ไม่น้อยกว่าร้อยละ 95)"
        Dim dsn1, dsn2 As DataSet
        Dim COUNT1, COUNT2 As Integer
        Dim PERCENT As Double = 0
        COUNT1 = 0
        COUNT2 = 0
        dsn1 = New DataSet
        dsn1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " ) AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")
        If dsn1.Tables(0).Rows.Count > 0 Then
            COUNT1 = CInt(dsn1.Tables(0).Rows(0)("C_COUNT"))
        End If

        dsn2 = New DataSet
        dsn2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,COUNT(DISTINCT(A.PID)) AS  C_COUNT", "m_epi A JOIN m_person B ON(A.PID = B.PID)  ", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '072')")
        If dsn2.Tables(0).Rows.Count > 0 Then
            COUNT2 = CInt(dsn2.Tables(0).Rows(0)("C_COUNT"))
        End If

        If COUNT1 > 0 Then
            Dim tmpPercent As Double = (COUNT2 * 100) / COUNT1
            PERCENT = CDbl(tmpPercent.ToString("0.00"))
            ' The target here is 95, not 90, matching the figure in the title.
            XML_WRITE_GAUGE(PERCENT, 70, 95)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same as kpi_teen_mmr except that the single required code is '024'.
    ''' </summary>
    Private Sub kpi_teen_dts()
        'สร.2.2
        tmpReportName = "ร้อยละของเด็ก 6-12 ปี ได้รับวัคซีนกระตุ้น คอตีบ,บาดทะยัก (dTs) (ไม่น้อยกว่าร้อยละ 95)"
        Dim dsn1, dsn2 As DataSet
        Dim COUNT1, COUNT2 As Integer
        Dim PERCENT As Double = 0
        COUNT1 = 0
        COUNT2 = 0
        dsn1 = New DataSet
        ' This denominator query is identical to the one in kpi_teen_epi and kpi_teen_mmr, so all
        ' three share the same cohort.
        dsn1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(PID)) AS  C_COUNT", "m_person", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " ) AND DISCHARGE = '9' AND STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3')  ")
        If dsn1.Tables(0).Rows.Count > 0 Then
            COUNT1 = CInt(dsn1.Tables(0).Rows(0)("C_COUNT"))
        End If

        dsn2 = New DataSet
        dsn2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,COUNT(DISTINCT(A.PID)) AS  C_COUNT", "m_epi A JOIN m_person B ON(A.PID = B.PID)  ", " WHERE (BIRTH >= " & DateTimePicker1.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & " AND BIRTH <= " & DateTimePicker2.Value.AddYears(-543).AddYears(-12).ToString("yyyyMMdd") & ")  AND DISCHARGE = '9' AND A.STATUS_AF = '1' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND A.PID IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '024')")
        If dsn2.Tables(0).Rows.Count > 0 Then
            COUNT2 = CInt(dsn2.Tables(0).Rows(0)("C_COUNT"))
        End If

        If COUNT1 > 0 Then
            Dim tmpPercent As Double = (COUNT2 * 100) / COUNT1
            PERCENT = CDbl(tmpPercent.ToString("0.00"))
            XML_WRITE_GAUGE(PERCENT, 70, 95)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Counts registered chronic patients (TYPEDISCH '03', STATUS_AF '1') in four labelled groups
    ''' and writes them as one series.
    ''' </summary>
    Private Sub chronic_ht01()
        '12.1 สร.8
        Dim SQL As String = ""
        tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคความดันโลหิตสูงและเบาหวานที่ขึ้นทะเบียน"
        Dim dsn As New DataSet
        ' The groups are built from code patterns. 'HT' means an I10% code and no E1% code. 'DM'
        ' means E109, E119 or E149 with no I10% code. 'Hypertension & DM' means an I10% code plus
        ' one of those three. 'DM with Complication' means any E1% code but none of those three.
        ' For example, a person with I10 and E112 only is excluded from 'HT' and from
        ' 'Hypertension & DM', and is counted under 'DM with Complication'.
        dsn = ClsBusiness.Lc_Business.SELECT_SQL("SELECT 'HT'  AS LABEL,COUNT(DISTINCT(A.PID)) AS VALUE  FROM m_chronic A   WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND A.CHRONIC LIKE 'I10%' AND PID NOT IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03'  AND STATUS_AF = '1' AND CHRONIC LIKE 'E1%')  UNION SELECT 'DM'  AS LABEL,COUNT(DISTINCT(A.PID)) AS VALUE  FROM m_chronic A  WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND (A.CHRONIC = 'E109' OR A.CHRONIC = 'E119' OR A.CHRONIC = 'E149') AND PID NOT IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03'  AND STATUS_AF = '1' AND CHRONIC LIKE 'I10%')  UNION SELECT 'Hypertension & DM'  AS LABEL,COUNT(DISTINCT(A.PID)) AS VALUE  FROM m_chronic A  WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND A.CHRONIC LIKE 'I10%' AND PID IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03'  AND STATUS_AF = '1' AND (CHRONIC = 'E109' OR CHRONIC = 'E119' OR CHRONIC = 'E149'))  UNION SELECT 'DM with Complication'  AS LABEL,COUNT(DISTINCT(A.PID)) AS VALUE  FROM m_chronic A  WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND A.CHRONIC LIKE 'E1%' AND PID NOT IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03' AND STATUS_AF = '1' AND (CHRONIC = 'E109' OR CHRONIC = 'E119' OR CHRONIC = 'E149')) ")
        ' Each of the four SELECTs is an aggregate without GROUP BY, and their labels differ, so a
        ' successful query returns four rows.
        If dsn.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dsn)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same four groups as chronic_ht01. Each group is split into two counts depending on
    ''' whether HOSP_RX equals ModVariable.vHcode.
    ''' </summary>
    Private Sub chronic_ht02()
        '12.2 สร.8
        Dim SQL As String = ""
        tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคความดันโลหิตสูงและเบาหวานที่ขึ้นทะเบียน"
        Dim dsn As New DataSet
        ' A CASE without ELSE yields NULL, and COUNT ignores NULL. VALUE1 therefore counts
        ' patients with a row whose HOSP_RX differs from vHcode, and VALUE2 counts those with a
        ' row that matches it. A patient with rows of both kinds is counted in both columns, and a
        ' NULL HOSP_RX falls into neither.
        dsn = ClsBusiness.Lc_Business.SELECT_SQL("SELECT 'Hypertension'  AS LABEL,COUNT(DISTINCT(CASE WHEN HOSP_RX <> '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN HOSP_RX = '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE2  FROM m_chronic A   WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND A.CHRONIC LIKE 'I10%' AND PID NOT IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03'  AND STATUS_AF = '1' AND CHRONIC LIKE 'E1%')  UNION SELECT 'DM'  AS LABEL,COUNT(DISTINCT(CASE WHEN HOSP_RX <> '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN HOSP_RX = '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE2  FROM m_chronic A  WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND (A.CHRONIC = 'E109' OR A.CHRONIC = 'E119' OR A.CHRONIC = 'E149') AND PID NOT IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03'  AND STATUS_AF = '1' AND CHRONIC LIKE 'I10%')  UNION SELECT 'Hypertension & DM'  AS LABEL,COUNT(DISTINCT(CASE WHEN HOSP_RX <> '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN HOSP_RX = '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE2  FROM m_chronic A  WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND A.CHRONIC LIKE 'I10%' AND PID IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03'  AND STATUS_AF = '1' AND (CHRONIC = 'E109' OR CHRONIC = 'E119' OR CHRONIC = 'E149'))  UNION SELECT 'DM with Complication'  AS LABEL,COUNT(DISTINCT(CASE WHEN HOSP_RX <> '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN HOSP_RX = '" & ModVariable.vHcode & "' THEN A.PID END)) AS VALUE2  FROM m_chronic A  WHERE TYPEDISCH = '03'  AND A.STATUS_AF = '1' AND A.CHRONIC LIKE 'E1%' AND PID NOT IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03' AND STATUS_AF = '1' AND (CHRONIC = 'E109' OR CHRONIC = 'E119' OR CHRONIC = 'E149')) ")
        If dsn.Tables(0).Rows.Count > 0 Then
            ' The two labels name the VALUE1 and VALUE2 series in that order: treated elsewhere
            ' and treated here.
            XML_WRITE_MULTI(dsn, "รักษาที่อื่น", "รักษาที่นี่", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Computes the share of hypertension patients treated at ModVariable.vHcode whose latest
    ''' active follow-up shows SBP below 140 and DBP below 90.
    ''' </summary>
    Private Sub kpi_work_ht()
        '13.1 สร.8
        tmpReportName = "ร้อยละของผู้ป่วยความดันโลหิตสูงที่ควบคุมความดันโลหิตได้ดี (ไม่น้อยกว่าร้อยละ 40) "
        Dim dsn As DataSet
        Dim C_COUNT1, C_COUNT2 As Integer
        Dim PERCENT As Double = 0
        C_COUNT1 = 0
        C_COUNT2 = 0
        dsn = New DataSet
        ' The LEFT JOIN keeps one follow-up row per patient, the one whose date equals the latest
        ' DATE_SERV among that patient's STATUS_AF '1' rows. Patients with no follow-up survive
        ' through B.PID IS NULL and count only in C_COUNT1. For example, readings of 150/95
        ' earlier and 130/85 on the latest date put the patient in C_COUNT2. A patient whose
        ' follow-ups are all inactive matches neither condition and is left out of both counts.
        dsn = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN (SBP < 140 AND DBP < 90) AND B.STATUS_AF = '1'  THEN A.PID END)) C_COUNT2", " m_chronic A LEFT JOIN  m_chronicfu B ON(A.PID = B.PID)", " WHERE CHRONIC LIKE 'I10%' AND TYPEDISCH = '03' AND HOSP_RX = '" & ModVariable.vHcode & "'  AND ((B.PID,DATE_SERV) IN(SELECT PID,MAX(DATE_SERV) FROM  m_chronicfu WHERE STATUS_AF = '1' GROUP BY PID) OR B.PID IS NULL) ")
        If dsn.Tables(0).Rows.Count > 0 Then
            C_COUNT1 = CInt(dsn.Tables(0).Rows(0)("C_COUNT1"))
            C_COUNT2 = CInt(dsn.Tables(0).Rows(0)("C_COUNT2"))
        End If
        ' Both counts come from the same row, so C_COUNT2 cannot exceed C_COUNT1. A zero
        ' denominator writes the empty result.
        If C_COUNT1 > 0 Then
            Dim tmpPercent As Double = (C_COUNT2 * 100) / C_COUNT1
            PERCENT = CDbl(tmpPercent.ToString("0.00"))
            XML_WRITE_GAUGE(PERCENT, 20, 40)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Computes the share of E1% patients treated at ModVariable.vHcode whose latest result among
    ''' the listed lab tests is below 130.
    ''' </summary>
    Private Sub kpi_work_dm()
        '13.2 สร.8
        tmpReportName = "ร้อยละของผู้ป่วยเบาหวานควบคุมระดับน้ำตาลได้ดี (ไม่น้อยกว่าร้อยละ 50) "
        Dim dsn As DataSet
        Dim C_COUNT1, C_COUNT2 As Integer
        Dim PERCENT As Double = 0
        C_COUNT1 = 0
        C_COUNT2 = 0
        dsn = New DataSet
        ' The latest date is taken only from active rows for LABTEST '0531002' or '0531101'.
        ' Patients with no lab row stay in the denominator through B.PID IS NULL. For example,
        ' results of 160 and then 120 on the later date put the patient in C_COUNT2.
        dsn = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS C_COUNT1,COUNT(DISTINCT(CASE WHEN (LABRESULT < 130) AND B.STATUS_AF = '1' THEN A.PID END)) AS C_COUNT2", " m_chronic A LEFT JOIN m_labfu B ON(A.PID = B.PID)", " WHERE A.CHRONIC LIKE 'E1%' AND TYPEDISCH = '03' AND HOSP_RX = '" & ModVariable.vHcode & "' AND ((B.PID,DATE_SERV) IN(SELECT PID,MAX(DATE_SERV) FROM m_labfu WHERE STATUS_AF = '1' AND LABTEST IN('0531002','0531101') GROUP BY PID) OR B.PID IS NULL) ")
        If dsn.Tables(0).Rows.Count > 0 Then
            C_COUNT1 = CInt(dsn.Tables(0).Rows(0)("C_COUNT1"))
            C_COUNT2 = CInt(dsn.Tables(0).Rows(0)("C_COUNT2"))
        End If
        If C_COUNT1 > 0 Then
            Dim tmpPercent As Double = (C_COUNT2 * 100) / C_COUNT1
            PERCENT = CDbl(tmpPercent.ToString("0.00"))
            ' Passes the same 20 and 40 arguments as the hypertension gauge.
            XML_WRITE_GAUGE(PERCENT, 20, 40)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

End Class
