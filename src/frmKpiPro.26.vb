' Builds chart-definition XML files in the GIS folder under the application start-up directory,
' and fills the year and hospital combo boxes that drive the KPI queries. anc_01 reads aggregated
' target and result sums through Lc_Business3.SELECT_TABLE for the year chosen in cbo1, which
' ShowGyear fills. It turns those sums into a percentage and hands it to a gauge writer. The
' multi-series writers serialize the LABEL and VALUE1–VALUE3 columns of a DataSet. Every writer
' overwrites DATA.xml (DATA2.xml for the second gauge) whole, so the last one called decides the
' file's content, and XML_WRITE_NULL empties it when there is nothing to chart.
Imports FenvaTro.ClsBusiness3
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a three-series chart: one category per row from LABEL, then one dataset each for the
    ''' VALUE1, VALUE2 and VALUE3 columns, named str1–str3. Every loop walks the rows in the same
    ''' order, so the nth set of each dataset lines up with the nth category. Values and names are
    ''' concatenated into the attribute text as they stand.
    ''' </summary>
    Private Sub XML_WRITE_MULTI3(ByVal ds As DataSet, ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
        Dim str() As String = Nothing
        Dim xRow As DataRow
        Dim Path As String = Application.StartupPath & "\GIS\DATA.xml"
        ' With append set to False, the file is created or truncated, so any earlier chart in
        ' DATA.xml is replaced; text is written in the system default encoding.
        Dim f As New StreamWriter(Path, False, System.Text.Encoding.Default)

        f.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' showPlotBorder = '0' use3DLighting = '0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' plotGradientColor = '' showAlternateVGridColor = '0' canvasPadding='30'  >")
        '
        f.WriteLine()
        '
        f.Write("<categories>")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<category label = '" & xRow.Item("LABEL") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</categories>")
        f.WriteLine()
        '
        f.Write("<dataset seriesName='" & str1 & "'>")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<set value = '" & xRow.Item("VALUE1") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</dataset>")
        f.WriteLine()
        '
        f.Write("<dataset seriesName='" & str2 & "' >")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<set value = '" & xRow.Item("VALUE2") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</dataset>")
        f.WriteLine()
        '
        f.Write("<dataset seriesName='" & str3 & "' >")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<set value = '" & xRow.Item("VALUE3") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</dataset>")
        f.WriteLine()

        ' This styles block applies a one-second _xScale animation to the chart canvas and is
        ' written identically by every chart method here.
        f.Write("<styles>")
        f.Write("<definition>")
        f.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        f.Write("</definition>")
        f.Write("<application>")
        f.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        f.Write("</application>")
        f.Write("</styles>")

        f.Write("</chart>")
        '
        f.Close()
        '
        f.Dispose()
        '
    End Sub

    ''' <summary>
    ''' Same layout as XML_WRITE_MULTI3, except that caption1 and caption2 name the primary and
    ''' secondary Y axes, and both the second and third series take color2.
    ''' </summary>
    Private Sub XML_WRITE_MULTI_LINE(ByVal ds As DataSet, ByVal str1 As String, ByVal str2 As String, _
                                     ByVal str3 As String, color2 As String, ByVal caption1 As String, _
                                     ByVal caption2 As String)
        '
        Dim str() As String = Nothing
        Dim xRow As DataRow
        Dim Path As String = Application.StartupPath & "\GIS\DATA.xml"
        Dim f As New StreamWriter(Path, False, System.Text.Encoding.Default)

        f.Write("<chart  bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' showPlotBorder = '0' use3DLighting = '0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' plotGradientColor = '' showAlternateVGridColor = '0' canvasPadding='30' PYAxisName='" & caption1 & "' SYAxisName='" & caption2 & "'  >")
        '
        f.WriteLine()
        '
        f.Write("<categories>")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<category label = '" & xRow.Item("LABEL") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</categories>")
        f.WriteLine()
        '
        f.Write("<dataset seriesName='" & str1 & "'>")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<set value = '" & xRow.Item("VALUE1") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</dataset>")
        f.WriteLine()
        '
        f.Write("<dataset seriesName='" & str2 & "' color= '" & color2 & "'>")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<set value = '" & xRow.Item("VALUE2") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</dataset>")
        f.WriteLine()
        '
        f.Write("<dataset seriesName='" & str3 & "' color= '" & color2 & "' parentYAxis='S'>")
        f.WriteLine()
        '
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            xRow = ds.Tables(0).Rows(i)
            '
            f.Write("<set value = '" & xRow.Item("VALUE3") & "'/>")
            f.WriteLine()
            '
        Next
        '
        f.Write("</dataset>")
        f.WriteLine()

        f.Write("<styles>")
        f.Write("<definition>")
        f.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        f.Write("</definition>")
        f.Write("<application>")
        f.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        f.Write("</application>")
        f.Write("</styles>")
        '
        f.Write("</chart>")
        '
        f.Close()
        f.Dispose()
        '
    End Sub

    ''' <summary>
    ''' Writes a single-dial gauge on a fixed 0–100 percent scale, captioned with tmpCaption1. max1
    ''' and min2 cut it into three colour bands: 0–max1, max1–min2 and min2–100. For example, anc_01
    ''' passes 50 and 75, giving FF654F for 0–50, F6BD0F for 50–75 and 8BBA00 for 75–100.
    ''' </summary>
    Private Sub XML_WRITE_GAUGE(ByVal Value As String, ByVal max1 As String, ByVal min2 As String)
        Dim Path As String = Application.StartupPath & "\GIS\DATA.xml"
        Dim f As New StreamWriter(Path, False, System.Text.Encoding.Default)
        '
        '
        f.Write("<chart caption='" & tmpCaption1 & "' lowerlimit='0' upperlimit='100' lowerlimitdisplay='Bad' upperlimitdisplay='Good' palette='1' numbersuffix='%' tickvaluedistance='10' showvalue='0' gaugestartangle='240' gaugeendangle='-60' gaugeinnerradius='60%' gaugeouterradius='50%' bgcolor='FFFFFF' pivotfillcolor='333333' pivotradius='8' pivotfillmix='333333, 333333' pivotfilltype='radial' pivotfillratio='0,100' showtickvalues='1' showborder='0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' valueBelowPivot = '1'>")
        f.WriteLine()
        f.Write("<colorRange>")
        f.Write("<color minValue='0' maxValue='" & max1 & "' code='FF654F'/>")
        f.Write("<color minValue='" & max1 & "' maxValue='" & min2 & "' code='F6BD0F'/>")
        f.Write("<color minValue='" & min2 & "' maxValue='100' code='8BBA00'/>")
        f.Write("</colorRange>")
        f.Write("<dials>")
        f.Write("<dial value='" & Value & "' showvalue='1'  rearExtension='10'/>")
        f.Write("</dials>")

        f.Write("<styles>")
        f.Write("<definition>")
        f.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        f.Write("</definition>")
        f.Write("<application>")
        f.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        f.Write("</application>")
        f.Write("</styles>")

        f.Write("</chart>")
        '
        f.Close()
        f.Dispose()
        '
    End Sub
    ''' <summary>
    ''' Same gauge as XML_WRITE_GAUGE, but it writes DATA2.xml with tmpCaption2, so it does not
    ''' overwrite the first gauge's file. When tmpNeg is True, the end labels read Good at 0 and Bad
    ''' at 100 so the low end is shown as the good one.
    ''' </summary>
    Private Sub XML_WRITE_GAUGE2(ByVal Value As String, ByVal max1 As String, ByVal min2 As String)
        Dim Path As String = Application.StartupPath & "\GIS\DATA2.xml"
        Dim f As New StreamWriter(Path, False, System.Text.Encoding.Default)
        '
        If tmpNeg = False Then
            f.Write("<chart caption='" & tmpCaption2 & "' lowerlimit='0' upperlimit='100' lowerlimitdisplay='Bad' upperlimitdisplay='Good' palette='1' numbersuffix='%' tickvaluedistance='10' showvalue='0' gaugestartangle='240' gaugeendangle='-60' gaugeinnerradius='60%' gaugeouterradius='50%' bgcolor='FFFFFF' pivotfillcolor='333333' pivotradius='8' pivotfillmix='333333, 333333' pivotfilltype='radial' pivotfillratio='0,100' showtickvalues='1' showborder='0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' valueBelowPivot = '1'>")
        Else
            f.Write("<chart caption='" & tmpCaption2 & "' lowerlimit='0' upperlimit='100' lowerlimitdisplay='Good' upperlimitdisplay='Bad' palette='1' numbersuffix='%' tickvaluedistance='10' showvalue='0' gaugestartangle='240' gaugeendangle='-60' gaugeinnerradius='60%' gaugeouterradius='50%' bgcolor='FFFFFF' pivotfillcolor='333333' pivotradius='8' pivotfillmix='333333, 333333' pivotfilltype='radial' pivotfillratio='0,100' showtickvalues='1' showborder='0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' valueBelowPivot = '1'>")
        End If
        f.WriteLine()
        f.Write("<colorRange>")
        ' Only the colour codes of the outer bands swap with tmpNeg; the band limits and the
        ' middle band stay the same.
        If tmpNeg = False Then
            f.Write("<color minValue='0' maxValue='" & max1 & "' code='FF654F'/>")
            f.Write("<color minValue='" & max1 & "' maxValue='" & min2 & "' code='F6BD0F'/>")
            f.Write("<color minValue='" & min2 & "' maxValue='100' code='8BBA00'/>")
        Else
            f.Write("<color minValue='0' maxValue='" & max1 & "' code='8BBA00'/>")
            f.Write("<color minValue='" & max1 & "' maxValue='" & min2 & "' code='F6BD0F'/>")
            f.Write("<color minValue='" & min2 & "' maxValue='100' code='FF654F'/>")
        End If
        f.Write("</colorRange>")
        f.Write("<dials>")
        f.Write("<dial value='" & Value & "' showvalue='1'  rearExtension='10'/>")
        f.Write("</dials>")

        f.Write("<styles>")
        f.Write("<definition>")
        f.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        f.Write("</definition>")
        f.Write("<application>")
        f.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        f.Write("</application>")
        f.Write("</styles>")

        f.Write("</chart>")
        '
        f.Close()
        f.Dispose()
        '
    End Sub

    ''' <summary>
    ''' Opening without append truncates DATA.xml to zero bytes, so no content from a previous chart
    ''' remains in it.
    ''' </summary>
    Private Sub XML_WRITE_NULL()
        Dim Path As String = Application.StartupPath & "\GIS\DATA.xml"
        Dim f As New StreamWriter(Path, False, System.Text.Encoding.Default)
        '
        f.Write("")
        '
        f.Close()
        f.Dispose()
        '
    End Sub

    ''' <summary>
    ''' SelectedValueChanged also fires when ShowGyear assigns the DataSource and SelectedIndex, so
    ''' with chk3 checked, binding alone runs ActionProcess.
    ''' </summary>
    Private Sub cboHosp_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHosp.SelectedValueChanged
        If chk3.Checked = True Then
            ActionProcess()
        End If
    End Sub

    ''' <summary>
    ''' Raised only by a user pick in the list; the same pick also changes the selected value and
    ''' raises the handler above, both gated by chk3.
    ''' </summary>
    Private Sub cboHosp_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHosp.SelectionChangeCommitted
        If chk3.Checked = True Then
            ActionProcess()
        End If
    End Sub

    Private Sub ShowGyear()
        Dim ds As New DataSet
        ' Passes the column list, the table and a trailing clause; the GROUP BY yields distinct
        ' years, newest first, at most ten.
        ds = Lc_Business3.SELECT_TABLE("GYEAR", "r_op_visit", " GROUP BY GYEAR ORDER BY GYEAR DESC LIMIT 10")
        ' When no rows return, cbo1 keeps its previous data source and selection.
        If ds.Tables(0).Rows.Count > 0 Then
            With cbo1
                .DataSource = ds.Tables(0)
                .DisplayMember = "GYEAR"
                .ValueMember = "GYEAR"
                ' Index 0 is the newest year because of the descending order.
                .SelectedIndex = 0
            End With
        End If

        Dim ds2 As New DataSet
        ' The display text is built in SQL as "(code) name", while ValueMember keeps the bare
        ' HOSPCODE as SelectedValue.
        ds2 = Lc_Business3.SELECT_TABLE("HOSPCODE,CONCAT('(',HOSPCODE,') ', HOSPNAME) AS HOSPNAME", "r_hcode", " ORDER BY HOSPCODE")
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboHosp
                .DataSource = ds2.Tables(0)
                .DisplayMember = "HOSPNAME"
                .ValueMember = "HOSPCODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Computes a KPI percentage for the year selected in cbo1 over report 42 and writes it as a
    ''' gauge. When str is "1", sub-report 1 is used with TARGET as the denominator and RESULT1 as
    ''' the numerator. When str is "2", sub-report 7 is used with RESULT1 as the denominator and
    ''' RESULT2 as the numerator. Only "1" and "2" select a query.
    ''' </summary>
    Private Sub anc_01(ByVal str As String)
        Dim ds As DataSet
        Dim xTarget As Integer = 0
        Dim xResult As Integer = 0
        Dim xScore As Double = 0
        Dim xDayUpdate As String
        Dim xDateStart1 As String
        Dim xDateEnd1 As String
        Dim xCaption3 As String

        ' Worked example: a selected year of 2567 gives 2567−544 = 2023, so start "20231001", and
        ' 2567−543 = 2024, so end "20240930".
        xDateStart1 = CStr(CInt(cbo1.SelectedValue - 544)) & "1001"
        xDateEnd1 = CStr(CInt(cbo1.SelectedValue - 543)) & "0930"
        xCaption3 = ""
        ds = New DataSet

        If str = "1" Then
            ' The combo value goes through CInt and is placed quoted into the WHERE clause; the
            ' sums cover every matching row for that year.
            ds = Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT,DATE_START,DATE_END,D_UPDATE", _
                                           "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                           " WHERE RPT_NO = '42' AND SUB_RPT = '1' AND GYEAR = '" & CInt(cbo1.SelectedValue) & "' ")

        ElseIf str = "2" Then

            ds = Lc_Business3.SELECT_TABLE("SUM(RESULT1) AS TARGET,SUM(RESULT2) AS RESULT,DATE_START,DATE_END,D_UPDATE", _
                                           "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                           " WHERE RPT_NO = '42' AND SUB_RPT = '7' AND GYEAR = '" & CInt(cbo1.SelectedValue) & "' ")

        End If

        If ds.Tables(0).Rows.Count > 0 Then
            xTarget = ds.Tables(0).Rows(0).Item("TARGET")
            xResult = ds.Tables(0).Rows(0).Item("RESULT")
            xDayUpdate = ds.Tables(0).Rows(0).Item("D_UPDATE")

            ' Trace: D_UPDATE "20240115083000" becomes 2024+543 = "2567" plus the remaining ten
            ' characters "0115083000". That string is parsed as yyyyMMddHHmmss in the current
            ' culture and reformatted as "d MMM yyyy HH:mm:ss". D_UPDATE needs at least 14
            ' characters.
            xCaption3 = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CStr(CDbl(xDayUpdate.ToString.Substring(0, 4)) + 543) & xDayUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
            ' tmpReportName is set only when a row came back; otherwise it keeps whatever value it
            ' held before.
            If str = "1" Then
                tmpReportName = "ร้อยละการฝากครรภ์ครั้งแรกน้อยกว่า 12 สัปดาห์ <br> ประจำปีงบประมาณ " & cbo1.SelectedValue & xCaption3
            ElseIf str = "2" Then
                tmpReportName = "ร้อยละการฝากครรภ์ตามเกณฑ์คุณภาพ <br> ประจำปีงบประมาณ " & cbo1.SelectedValue & xCaption3
            End If
        End If


        ' Checking xTarget > 0 avoids dividing by zero; a zero or negative target blanks DATA.xml
        ' instead of drawing a gauge.
        If xTarget > 0 Then
            Dim r As Double = (xResult * 100) / xTarget
            ' The round trip through "0.00" rounds to two decimals: a result of 37 against a
            ' target of 60 gives 61.666…, which is stored as 61.67.
            xScore = r.ToString("0.00")
            ' xScore and the band limits 50 and 75 are implicitly converted to strings for the
            ' gauge XML.
            XML_WRITE_GAUGE(xScore, 50, 75)
        Else
            XML_WRITE_NULL()
        End If

    End Sub


End Class
