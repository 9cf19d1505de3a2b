' Plots a child's growth against reference bands on three charts: weight by age, height by age,
' and weight by height. On load the form works out the child's age in months at the current
' service date, then fills the weight-by-age chart. Each radio button rebuilds one chart from the
' database and shows only that chart. Every chart pairs a band query (showChart, showChart2,
' showChart3 with DisplayData1/2/3) with a query of the person's past measurements (ShowWeight,
' ShowWeight2, ShowWeight3), whose display routine also appends the current visit's values.
' tmpAgeMonth must be set by the load handler before the weight-by-age or height-by-age points are
' drawn.
Imports System.Windows.Forms.DataVisualization.Charting
Public Class frmNutriChart
    ''' <summary>
    ''' Current service date in yyyyMMdd form after the year shift, spliced unquoted into SQL as a
    ''' number.
    ''' </summary>
    Dim tmpDateServ As String = ""
    ''' <summary>
    ''' Age in months at the current service, used as the x position of the current visit's point on
    ''' the weight-by-age and height-by-age charts; 0 when no matching person row is found.
    ''' </summary>
    Dim tmpAgeMonth As Integer = 0

    Private Sub frmNutriChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Chart2.Visible = False : Chart3.Visible = False
        ' The year is moved back by 543 before formatting, so a service date of 15 Mar 2567
        ' becomes 20240315 here.
        tmpDateServ = CStr(CDate(sDATE_SERV).AddYears(-543).ToString("yyyyMMdd"))

        ' period_diff of the year-month parts gives whole months: service 202403 and birth 202301
        ' yield 14. Persons with STATUS_AF '8' are excluded.
        Dim rs = ClsBusiness.Lc_Business.SELECT_TABLE("period_diff(date_format(" & tmpDateServ & ", '%Y%m'), date_format(BIRTH, '%Y%m')) AS AGEMONTH", "m_person", _
             " WHERE PID = '" & SqlText(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")

        If rs.Tables(0).Rows.Count > 0 Then
            tmpAgeMonth = CInt(rs.Tables(0).Rows(0)("AGEMONTH"))
        Else
            tmpAgeMonth = 0
        End If

        ' Chart1 is the default view, so only its bands and points are drawn at load.
        Call showChart()
        Call ShowWeight()
    End Sub

    ''' <summary>
    ''' Escapes backslashes and single quotes so the value can sit inside a single-quoted MySQL
    ''' literal; for example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    Private Sub showChart()
        ' Pivots the reference rows into one row per age month with columns N1 to N5, each holding
        ' the BW_MAX of that level for the current sex, limited to the first 60 months.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AGEMONTH,Sum(CASE WHEN NLEVEL = '1' THEN BW_MAX END) N1,Sum(CASE WHEN NLEVEL = '2' THEN BW_MAX END) N2,Sum(CASE WHEN NLEVEL = '3' THEN BW_MAX END) N3," & _
                                          "Sum(CASE WHEN NLEVEL = '4' THEN BW_MAX END) N4,Sum(CASE WHEN NLEVEL = '5' THEN BW_MAX END) N5", _
                                          "l_bmi_chart", " WHERE SEX = '" & SqlText(sSex) & "' AND AGEMONTH <= 60 GROUP BY AGEMONTH ")
        ' With no reference rows, the chart keeps whatever points it already had.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData1(ds)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the five band series of Chart1, with each Y value being that level's maximum
    ''' formatted to two decimals. Every age must have all five levels, or CDbl fails on the NULL
    ''' sum.
    ''' </summary>
    Private Sub DisplayData1(ByVal ds As DataSet)
        Chart1.Series("น้อยกว่าเกณฑ์").Points.Clear()
        Chart1.Series("ค่อนข้างน้อย").Points.Clear()
        Chart1.Series("ตามเกณฑ์").Points.Clear()
        Chart1.Series("ค่อนข้างมาก").Points.Clear()
        Chart1.Series("มากกว่าเกณฑ์").Points.Clear()
        Dim tmp As String() = Nothing
        For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(intRow)
            Chart1.Series("มากกว่าเกณฑ์").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N5")).ToString("0.00"))
            Chart1.Series("ค่อนข้างมาก").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N4")).ToString("0.00"))
            Chart1.Series("ตามเกณฑ์").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N3")).ToString("0.00"))
            Chart1.Series("ค่อนข้างน้อย").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N2")).ToString("0.00"))
            Chart1.Series("น้อยกว่าเกณฑ์").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N1")).ToString("0.00"))
        Next
    End Sub

    Private Sub ShowWeight()
        ' Past measurements of this person, oldest first, with age in months computed per service
        ' date; services lacking weight or height are skipped.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) AS AGEMONTH,WEIGHT,HEIGHT", _
                                          "m_service A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & SqlText(ModVariable.pPID) & "' AND A.STATUS_AF <> '8' AND (IFNULL(WEIGHT,'') <> '' AND IFNULL(HEIGHT,'') <> '') " & _
                                          " ORDER BY DATE_SERV  ")
        ' If the person has no qualifying past services, DisplayDataW is not called, so even the
        ' current visit point is not added.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataW(ds)
        End If
    End Sub

    ''' <summary>
    ''' Clears and refills the weight series, then appends the current visit at tmpAgeMonth with
    ''' sWEIGHT as the final point.
    ''' </summary>
    Private Sub DisplayDataW(ByVal ds As DataSet)
        Dim tmp As String() = Nothing
        Chart1.Series("น้ำหนัก").Points.Clear()
        For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(intRow)
            Chart1.Series("น้ำหนัก").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("WEIGHT")).ToString("0.00"))
        Next
        Chart1.Series("น้ำหนัก").Points.AddXY(tmpAgeMonth, sWEIGHT)

    End Sub

    ''' <summary>
    ''' Each handler redraws its chart from the database before switching visibility, so repeated
    ''' clicks re-query rather than reuse earlier points.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Call showChart() : Call ShowWeight()
        Chart2.Visible = False : Chart1.Visible = True : Chart3.Visible = False
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Call showChart2() : Call ShowWeight2()
        Chart2.Visible = True : Chart1.Visible = False : Chart3.Visible = False
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        Call showChart3() : Call ShowWeight3()
        Chart2.Visible = False : Chart1.Visible = False : Chart3.Visible = True
    End Sub

    Private Sub showChart2()
        ' Same pivot as showChart, but over HEIGHT_MAX from the height reference table.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AGEMONTH,Sum(CASE WHEN NLEVEL = '1' THEN HEIGHT_MAX END) N1,Sum(CASE WHEN NLEVEL = '2' THEN HEIGHT_MAX END) N2,Sum(CASE WHEN NLEVEL = '3' THEN HEIGHT_MAX END) N3," & _
                                          "Sum(CASE WHEN NLEVEL = '4' THEN HEIGHT_MAX END) N4,Sum(CASE WHEN NLEVEL = '5' THEN HEIGHT_MAX END) N5", _
                                          "l_height_chart", " WHERE SEX = '" & SqlText(sSex) & "' AND AGEMONTH <= 60 GROUP BY AGEMONTH ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
        End If
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Chart2.Series("น้อยกว่าเกณฑ์").Points.Clear()
        Chart2.Series("ค่อนข้างน้อย").Points.Clear()
        Chart2.Series("ตามเกณฑ์").Points.Clear()
        Chart2.Series("ค่อนข้างมาก").Points.Clear()
        Chart2.Series("มากกว่าเกณฑ์").Points.Clear()
        Dim tmp As String() = Nothing
        For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(intRow)
            ' The top band is drawn at a fixed 125.0 for every age instead of from N5, giving the
            ' uppermost area a constant ceiling.
            Chart2.Series("มากกว่าเกณฑ์").Points.AddXY(dr.Item("AGEMONTH"), 125.0)
            Chart2.Series("ค่อนข้างมาก").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N4")).ToString("0.00"))
            Chart2.Series("ตามเกณฑ์").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N3")).ToString("0.00"))
            Chart2.Series("ค่อนข้างน้อย").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N2")).ToString("0.00"))
            Chart2.Series("น้อยกว่าเกณฑ์").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("N1")).ToString("0.00"))
        Next
    End Sub

    Private Sub ShowWeight2()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) AS AGEMONTH,WEIGHT,HEIGHT", _
                                          "m_service A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & SqlText(ModVariable.pPID) & "' AND A.STATUS_AF <> '8' AND (IFNULL(WEIGHT,'') <> '' AND IFNULL(HEIGHT,'') <> '') " & _
                                          " ORDER BY DATE_SERV  ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataH(ds)
        End If
    End Sub

    ''' <summary>
    ''' Same as DisplayDataW but for height, ending with the current visit at tmpAgeMonth with
    ''' sHEIGHT.
    ''' </summary>
    Private Sub DisplayDataH(ByVal ds As DataSet)
        Dim tmp As String() = Nothing
        Chart2.Series("ส่วนสูง").Points.Clear()
        For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(intRow)
            Chart2.Series("ส่วนสูง").Points.AddXY(dr.Item("AGEMONTH"), CDbl(dr.Item("HEIGHT")).ToString("0.00"))
        Next
        Chart2.Series("ส่วนสูง").Points.AddXY(tmpAgeMonth, sHEIGHT)
    End Sub

    Private Sub showChart3()
        ' Keyed by height instead of age: one row per height up to 130, with levels N1 to N6 of
        ' WEIGHT_MAX.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HEIGHT,Sum(CASE WHEN NLEVEL = '1' THEN WEIGHT_MAX END) N1,Sum(CASE WHEN NLEVEL = '2' THEN WEIGHT_MAX END) N2,Sum(CASE WHEN NLEVEL = '3' THEN WEIGHT_MAX END) N3," & _
                                          "Sum(CASE WHEN NLEVEL = '4' THEN WEIGHT_MAX END) N4,Sum(CASE WHEN NLEVEL = '5' THEN WEIGHT_MAX END) N5,Sum(CASE WHEN NLEVEL = '6' THEN WEIGHT_MAX END) N6", _
                                          "l_bwh_chart", " WHERE SEX = '" & SqlText(sSex) & "' AND HEIGHT <= 130 GROUP BY HEIGHT ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData3(ds)
        End If
    End Sub

    Private Sub DisplayData3(ByVal ds As DataSet)
        Chart3.Series("อ้วน").Points.Clear()
        Chart3.Series("เริ่มอ้วน").Points.Clear()
        Chart3.Series("ท้วม").Points.Clear()
        Chart3.Series("สมส่วน").Points.Clear()
        Chart3.Series("ค่อนข้างผอม").Points.Clear()
        Chart3.Series("ผอม").Points.Clear()
        Dim tmp As String() = Nothing
        For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(intRow)
            ' The top band sits at a fixed 50.0 for every height; the remaining five series take
            ' N5 down to N1.
            Chart3.Series("อ้วน").Points.AddXY(dr.Item("HEIGHT"), 50.0)
            Chart3.Series("เริ่มอ้วน").Points.AddXY(dr.Item("HEIGHT"), CDbl(dr.Item("N5")).ToString("0.00"))
            Chart3.Series("ท้วม").Points.AddXY(dr.Item("HEIGHT"), CDbl(dr.Item("N4")).ToString("0.00"))
            Chart3.Series("สมส่วน").Points.AddXY(dr.Item("HEIGHT"), CDbl(dr.Item("N3")).ToString("0.00"))

            Chart3.Series("ค่อนข้างผอม").Points.AddXY(dr.Item("HEIGHT"), CDbl(dr.Item("N2")).ToString("0.00"))
            Chart3.Series("ผอม").Points.AddXY(dr.Item("HEIGHT"), CDbl(dr.Item("N1")).ToString("0.00"))

        Next

    End Sub

    Private Sub ShowWeight3()
        ' No join with m_person is needed here because the x axis is height, not age.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WEIGHT,HEIGHT", "m_service ", " WHERE PID = '" & SqlText(ModVariable.pPID) & "' AND STATUS_AF <> '8' AND (IFNULL(WEIGHT,'') <> '' AND IFNULL(HEIGHT,'') <> '')" & _
                                           " ORDER BY DATE_SERV   ")

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataBH(ds)
        End If
    End Sub

    Private Sub DisplayDataBH(ByVal ds As DataSet)
        Dim tmp As String() = Nothing
        Chart3.Series("น้ำหนัก").Points.Clear()
        For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(intRow)
            ' CInt rounds height to a whole number using banker's rounding, so 95.5 plots at 96
            ' and 96.5 also at 96.
            Chart3.Series("น้ำหนัก").Points.AddXY(CInt(dr.Item("HEIGHT")), CDbl(dr.Item("WEIGHT")).ToString("0.00"))
        Next

        ' The current visit is appended last, at its rounded height; CInt throws if sHEIGHT is not
        ' numeric.
        Chart3.Series("น้ำหนัก").Points.AddXY(CInt(sHEIGHT), sWEIGHT)

    End Sub

End Class
