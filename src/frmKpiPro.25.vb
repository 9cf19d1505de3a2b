' Gathers report 54 figures for one budget year and sub-report, then turns them into a chart data
' file and an HTML table of service units. epi_01 sums the twelve RESULT columns into a
' LABEL/VALUE table and passes it to XML_WRITE_SINGLE, which rewrites GIS\DATA.xml under the
' application's startup folder. It then fills the non-local strings tmpReportName and tmpHospName
' with a chart title and an HTML table: one row per unit, then a totals row. XML_WRITE_SINGLE2 and
' XML_WRITE_MULTI write the same file as a two-bar chart and a two-series chart. Each writer
' replaces the whole file, so whichever runs last decides what it holds.
Imports System.Text

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' str1 picks the sub-report: only "1", "2" and "3" issue queries, setting SUB_RPT and the
    ''' title wording, so callers pass one of those. The budget year always comes from
    ''' cbo1.SelectedValue and is placed straight into each WHERE clause.
    ''' </summary>
    Private Sub epi_01(ByVal str1 As String)
        Dim dv1, dv2 As DataColumn
        Dim dr1 As DataRow
        Dim ds1, ds2 As New DataSet
        Dim dt1 As New DataTable
        Dim D_UPDATE As String = ""
        Dim Dname As String = ""

        D_UPDATE = ""

        dt1.Clear()
        ' These two column names are the ones XML_WRITE_SINGLE reads from each row, so renaming
        ' them here means renaming them there.
        dv1 = New DataColumn("LABEL", Type.GetType("System.String"))
        dv2 = New DataColumn("VALUE", Type.GetType("System.String"))

        dt1.Columns.Add(dv1)
        dt1.Columns.Add(dv2)

        ' Rows(0) is read without a count check, so the l_reports_pro row with ROWID 54 must exist
        ' and carry a D_UPDATE value.
        ds1 = ClsBusiness3.SELECT_TABLE("D_UPDATE,DATE_START,DATE_END", "l_reports_pro ", " WHERE ROWID = '54'  ")
        D_UPDATE = ds1.Tables(0).Rows(0)("D_UPDATE")

        ' D_UPDATE is read as a 14-character yyyyMMddHHmmss stamp. 543 is added to the first four
        ' digits and the remaining ten are appended: "20240115093000" becomes 2024 + 543 = 2567,
        ' giving "25670115093000". That string is parsed and reformatted under CurrentCulture, so
        ' the displayed text depends on that culture's calendar. A stamp shorter than 14
        ' characters makes Substring(4, 10) throw.
        Dim HEADER_NAME = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(D_UPDATE.ToString().Substring(0, 4)) + 543 & D_UPDATE.ToString().Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        Dim i = 0
        Dim RESULT1, RESULT2, RESULT3, RESULT4, RESULT5, RESULT6, RESULT7, RESULT8, RESULT9, RESULT10, RESULT11, RESULT12, tmp1, tmp2 As String
        Dim tmp_label1 As String
        Dim RESULT10_1, RESULT11_1, RESULT12_1 As String

        ' Each pass handles one result column and one chart bar, so the chart always gets exactly
        ' twelve bars in a fixed order.
        For i = 0 To 11
            ' Clearing ds1 drops the l_reports_pro result after the first pass, which leaves ds1
            ' empty when dt1 is added to it after the loop. That way dt1 becomes Tables(0), the
            ' table XML_WRITE_SINGLE reads.
            ds1.Tables.Clear()
            dr1 = dt1.NewRow

            ' tmp1 names the column summed in this pass: i = 0 gives RESULT1 and i = 11 gives
            ' RESULT12.
            tmp1 = "RESULT" & (i + 1).ToString
            tmp2 = "ประเภทที่  " & (i + 1).ToString

            If str1 = "1" Then

                ' Sums this column over every unit's row for the sub-report and year. The join to
                ' l_reports_pro also brings D_UPDATE back with the sum.
                ds2 = ClsBusiness3.SELECT_TABLE("SUM(" & tmp1 & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '54' AND  SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                ' The title is reassigned on every pass with identical text, so its final value is
                ' the same as after the first pass.
                tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการวัคซีนพื้นฐาน<br> ปีงบประมาณ " & cbo1.SelectedValue & HEADER_NAME

            ElseIf str1 = "2" Then

                ds2 = ClsBusiness3.SELECT_TABLE("SUM(" & tmp1 & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '54' AND  SUB_RPT = '2' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการวัคซีนพื้นฐาน 6 เดือนแรก (ต.ค.-มี.ค.)<br> ปีงบประมาณ " & cbo1.SelectedValue & HEADER_NAME

            ElseIf str1 = "3" Then

                ds2 = ClsBusiness3.SELECT_TABLE("SUM(" & tmp1 & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '54' AND  SUB_RPT = '3' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการวัคซีนพื้นฐาน 6 เดือนหลัง (เม.ย.-ก.ย.)<br> ปีงบประมาณ " & cbo1.SelectedValue & HEADER_NAME

            End If

            ' The label order must stay in step with RESULT1 to RESULT12, because index i pairs
            ' each label with column RESULT(i+1).
            If i = 0 Then
                dr1("LABEL") = "BCG"
            ElseIf i = 1 Then
                dr1("LABEL") = "HB"
            ElseIf i = 2 Then
                dr1("LABEL") = "OPV1-3"
            ElseIf i = 3 Then
                dr1("LABEL") = "DTPHB1-3"
            ElseIf i = 4 Then
                dr1("LABEL") = "MMR"
            ElseIf i = 5 Then
                dr1("LABEL") = "DTP4"
            ElseIf i = 6 Then
                dr1("LABEL") = "OPV4"
            ElseIf i = 7 Then
                dr1("LABEL") = "JE1-3"
            ElseIf i = 8 Then
                dr1("LABEL") = "DTP5"
            ElseIf i = 9 Then
                dr1("LABEL") = "OPV5"
            ElseIf i = 10 Then
                dr1("LABEL") = "DTs"
            ElseIf i = 11 Then
                dr1("LABEL") = "DTc"
            End If

            ' The row is added even when no result row comes back. VALUE then stays empty, and the
            ' chart keeps all twelve labels.
            If ds2.Tables(0).Rows.Count > 0 Then
                dr1("VALUE") = ds2.Tables(0).Rows(0)("VALUE")
                If Not (IsDBNull(ds2.Tables(0).Rows(0)("D_UPDATE"))) Then
                    D_UPDATE = ds2.Tables(0).Rows(0)("D_UPDATE")
                End If
            End If

            dt1.Rows.Add(dr1)

        Next

        ' dt1 holds twelve rows by this point, so the chart file is written from those twelve
        ' label/value pairs.
        ds1.Tables.Add(dt1)
        If ds1.Tables(0).Rows.Count > 0 Then
            Call XML_WRITE_SINGLE(ds1)
        Else
            Call XML_WRITE_NULL()
        End If

        ' Fetches every unit's row for the same sub-report and year, so the HTML table matches the
        ' figures behind the chart.
        If str1 = "1" Then
            ds1 = ClsBusiness3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '54' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "'")
        ElseIf str1 = "2" Then
            ds1 = ClsBusiness3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '54' AND SUB_RPT = '2'  AND GYEAR = '" & cbo1.SelectedValue & "'")
        ElseIf str1 = "3" Then
            ds1 = ClsBusiness3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '54' AND SUB_RPT = '3'  AND GYEAR = '" & cbo1.SelectedValue & "'")
        End If
        If ds1.Tables(0).Rows.Count > 0 Then

            For i = 0 To ds1.Tables(0).Rows.Count - 1
                ' Each row is labelled with its HOSPCODE followed by the name that
                ' ClsBusiness.SELECT_NAME_HOSPITAL returns for that code.
                Dname = ds1.Tables(0).Rows(i)("HOSPCODE") & " : " & ClsBusiness.SELECT_NAME_HOSPITAL(ds1.Tables(0).Rows(i)("HOSPCODE"))

                RESULT1 = ds1.Tables(0).Rows(i)("RESULT1")
                RESULT2 = ds1.Tables(0).Rows(i)("RESULT2")
                RESULT3 = ds1.Tables(0).Rows(i)("RESULT3")
                RESULT4 = ds1.Tables(0).Rows(i)("RESULT4")
                RESULT5 = ds1.Tables(0).Rows(i)("RESULT5")
                RESULT6 = ds1.Tables(0).Rows(i)("RESULT6")
                RESULT7 = ds1.Tables(0).Rows(i)("RESULT7")
                RESULT8 = ds1.Tables(0).Rows(i)("RESULT8")
                RESULT9 = ds1.Tables(0).Rows(i)("RESULT9")
                RESULT10_1 = ds1.Tables(0).Rows(i)("RESULT10")
                RESULT11_1 = ds1.Tables(0).Rows(i)("RESULT11")
                RESULT12_1 = ds1.Tables(0).Rows(i)("RESULT12")

                tmp_label1 = ""
                ' Odd indexes get a light blue background, so i = 1, 3, 5 are shaded and the first
                ' unit row is plain, striping the table.
                If (i Mod 2) <> 0 Then
                    tmp_label1 = " bgcolor ='#99CCFF' "
                Else
                    tmp_label1 = ""
                End If

                ' The first unit replaces tmpHospName outright, which discards the table from any
                ' earlier call, and places the header row before its data. Later units append to
                ' it. When the query returns no unit rows, tmpHospName is not reset here, so the
                ' totals row below is appended to whatever the field already holds.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                    "<tr bgcolor='#CCCCCC'>" & _
                    "<td align='center'>หน่วยบริการ</td>" & _
                    "<td align='center'>BCG</td>" & _
                    "<td align='center'>HB</td>" & _
                    "<td align='center'>OPV1-3</td>" & _
                    "<td align='center'>DTPHB1-3</td>" & _
                    "<td align='center'>MMR</td>" & _
                    "<td align='center'>DTP4</td>" & _
                    "<td align='center'>OPV4</td>" & _
                    "<td align='center'>JE1-3</td>" & _
                    "<td align='center'>DTP5</td>" & _
                    "<td align='center'>OPV5</td>" & _
                    "<td align='center'>DTs</td>" & _
                    "<td align='center'>DTc</td>" & _
                    "</tr>" & _
                    "<td align='left'>" & Dname & " </td>" & _
                    "<td align='right'>" & RESULT1 & "</td>" & _
                    "<td align='right'>" & RESULT2 & "</td>" & _
                    "<td align='right'>" & RESULT3 & "</td>" & _
                    "<td align='right'>" & RESULT4 & "</td>" & _
                     "<td align='right'>" & RESULT5 & "</td>" & _
                    "<td align='right'>" & RESULT6 & "</td>" & _
                    "<td align='right'>" & RESULT7 & "</td>" & _
                    "<td align='right'>" & RESULT8 & "</td>" & _
                    "<td align='right'>" & RESULT9 & "</td>" & _
                    "<td align='right'>" & RESULT10_1 & "</td>" & _
                    "<td align='right'>" & RESULT11_1 & "</td>" & _
                     "<td align='right'>" & RESULT12_1 & "</td>" & _
                    "</tr>"
                Else
                    ' Cells follow the same column order as the header: unit name, then RESULT1 to
                    ' RESULT12.
                    tmpHospName = tmpHospName & _
                    "<tr" & tmp_label1 & ">" & _
                   "<td align='left'>" & Dname & " </td>" & _
                    "<td align='right'>" & RESULT1 & "</td>" & _
                    "<td align='right'>" & RESULT2 & "</td>" & _
                    "<td align='right'>" & RESULT3 & "</td>" & _
                   "<td align='right'>" & RESULT4 & "</td>" & _
                    "<td align='right'>" & RESULT5 & "</td>" & _
                    "<td align='right'>" & RESULT6 & "</td>" & _
                    "<td align='right'>" & RESULT7 & "</td>" & _
                    "<td align='right'>" & RESULT8 & "</td>" & _
                    "<td align='right'>" & RESULT9 & "</td>" & _
                    "<td align='right'>" & RESULT10_1 & "</td>" & _
                    "<td align='right'>" & RESULT11_1 & "</td>" & _
                    "<td align='right'>" & RESULT12_1 & "</td>" & _
                   "</tr>"

                End If

            Next

        End If

        ' With no GROUP BY, each of these queries returns a single row holding the column sums
        ' across all units.
        If str1 = "1" Then
            ds1 = ClsBusiness3.SELECT_TABLE("SUM(RESULT1) AS RESULT1,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5,SUM(RESULT6) AS RESULT6,SUM(RESULT7) AS RESULT7,SUM(RESULT8) AS RESULT8,SUM(RESULT9) AS RESULT9,SUM(RESULT10) AS RESULT10,SUM(RESULT11) AS RESULT11,SUM(RESULT12) AS RESULT12", "r_report_mis", " WHERE RPT_NO = '54' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "'")
        ElseIf str1 = "2" Then
            ds1 = ClsBusiness3.SELECT_TABLE("SUM(RESULT1) AS RESULT1,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5,SUM(RESULT6) AS RESULT6,SUM(RESULT7) AS RESULT7,SUM(RESULT8) AS RESULT8,SUM(RESULT9) AS RESULT9,SUM(RESULT10) AS RESULT10,SUM(RESULT11) AS RESULT11,SUM(RESULT12) AS RESULT12", "r_report_mis", " WHERE RPT_NO = '54' AND SUB_RPT = '2' AND GYEAR = '" & cbo1.SelectedValue & "'")
        ElseIf str1 = "3" Then
            ds1 = ClsBusiness3.SELECT_TABLE("SUM(RESULT1) AS RESULT1,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5,SUM(RESULT6) AS RESULT6,SUM(RESULT7) AS RESULT7,SUM(RESULT8) AS RESULT8,SUM(RESULT9) AS RESULT9,SUM(RESULT10) AS RESULT10,SUM(RESULT11) AS RESULT11,SUM(RESULT12) AS RESULT12", "r_report_mis", " WHERE RPT_NO = '54' AND SUB_RPT = '3' AND GYEAR = '" & cbo1.SelectedValue & "'")
        End If

        ' Rows(0) is read without a count check, relying on that single aggregate row.
        RESULT1 = ds1.Tables(0).Rows(0)("RESULT1")
        RESULT2 = ds1.Tables(0).Rows(0)("RESULT2")
        RESULT3 = ds1.Tables(0).Rows(0)("RESULT3")
        RESULT4 = ds1.Tables(0).Rows(0)("RESULT4")
        RESULT5 = ds1.Tables(0).Rows(0)("RESULT5")
        RESULT6 = ds1.Tables(0).Rows(0)("RESULT6")
        RESULT7 = ds1.Tables(0).Rows(0)("RESULT7")
        RESULT8 = ds1.Tables(0).Rows(0)("RESULT8")
        RESULT9 = ds1.Tables(0).Rows(0)("RESULT9")
        RESULT10 = ds1.Tables(0).Rows(0)("RESULT10")
        RESULT11 = ds1.Tables(0).Rows(0)("RESULT11")
        RESULT12 = ds1.Tables(0).Rows(0)("RESULT12")

        ' The totals row reuses the grey header background and the label รวม, so it is set apart
        ' from the striped unit rows.
        tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
                                   "<td align='left'>รวม</td>" & _
                                   "<td align='right'>" & RESULT1 & "</td>" & _
                                    "<td align='right'>" & RESULT2 & "</td>" & _
                                    "<td align='right'>" & RESULT3 & "</td>" & _
                                    "<td align='right'>" & RESULT4 & "</td>" & _
                                    "<td align='right'>" & RESULT5 & "</td>" & _
                                    "<td align='right'>" & RESULT6 & "</td>" & _
                                    "<td align='right'>" & RESULT7 & "</td>" & _
                                    "<td align='right'>" & RESULT8 & "</td>" & _
                                     "<td align='right'>" & RESULT9 & "</td>" & _
                                     "<td align='right'>" & RESULT10 & "</td>" & _
                                     "<td align='right'>" & RESULT11 & "</td>" & _
                                     "<td align='right'>" & RESULT12 & "</td>" & _
                                    "</tr>"

    End Sub

    ''' <summary>
    ''' Writes a single-series chart with one &lt;set&gt; per row of ds.Tables(0). Each row must
    ''' have LABEL and VALUE columns.
    ''' </summary>
    Private Sub XML_WRITE_SINGLE(ByVal ds As DataSet)
        Dim str_split() As String = Nothing
        Dim dr As DataRow

        Dim myFilePath As String = Application.StartupPath & "\GIS\DATA.xml"
        ' Passing False overwrites DATA.xml rather than appending. The file is written in
        ' Encoding.Default.
        Dim mySW As System.IO.StreamWriter = New System.IO.StreamWriter(myFilePath, False, System.Text.Encoding.Default)

        ' Of the three writers, only this root element carries enableRotation = '1'. The other
        ' attributes are shared with them apart from ordering.
        mySW.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' use3DLighting = '0' baseFontSize = '14' baseFont = 'Leelawadee UI' howPlotBorder = '0' plotGradientColor = '' showAlternateVGridColor = '0' showPlotBorder = '0' canvasPadding='30' enableRotation = '1'>")
        mySW.WriteLine()
        Dim i As Integer = 0
        ' Bars appear in row order, so epi_01's label order is the order shown on the chart.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            ' Labels and values are written as-is inside single-quoted attributes, so they must
            ' not contain quotes or XML special characters if the file is to stay well formed.
            mySW.Write("<set label = '" & dr("LABEL") & "' value = '" & dr("VALUE") & "'/>")
            mySW.WriteLine()
        Next
        ' This same style block, in all three writers, animates the canvas x-scale from 0 over one
        ' time unit.
        mySW.Write("<styles>")
        mySW.Write("<definition>")
        mySW.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        mySW.Write("</definition>")
        mySW.Write("<application>")
        mySW.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        mySW.Write("</application>")
        mySW.Write("</styles>")
        mySW.Write("</chart>")
        ' Close flushes the buffered text to disk, so the file is complete only after this call.
        mySW.Close()
        mySW.Dispose()

    End Sub

    ''' <summary>
    ''' Writes a chart with exactly two bars. label1 and val1 are drawn in colour ff004f, label2 and
    ''' val2 in 2e8e00.
    ''' </summary>
    Private Sub XML_WRITE_SINGLE2(ByVal label1 As String, ByVal label2 As String, ByVal val1 As String, ByVal val2 As String)

        Dim myFilePath As String = Application.StartupPath & "\GIS\DATA.xml"
        Dim mySW As System.IO.StreamWriter = New System.IO.StreamWriter(myFilePath, False, System.Text.Encoding.Default)

        ' This root element matches XML_WRITE_SINGLE's but has no enableRotation attribute.
        mySW.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' use3DLighting = '0' baseFontSize = '14' baseFont = 'Leelawadee UI' howPlotBorder = '0' plotGradientColor = '' showAlternateVGridColor = '0' showPlotBorder = '0' canvasPadding='30' >")
        mySW.WriteLine()

        mySW.Write("<set label = '" & label1 & "' value = '" & val1 & "' color = 'ff004f'/>")
        mySW.WriteLine()
        mySW.Write("<set label = '" & label2 & "' value = '" & val2 & "' color = '2e8e00'/>")
        mySW.WriteLine()

        mySW.Write("<styles>")
        mySW.Write("<definition>")
        mySW.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        mySW.Write("</definition>")
        mySW.Write("<application>")
        mySW.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        mySW.Write("</application>")
        mySW.Write("</styles>")
        mySW.Write("</chart>")
        mySW.Close()
        mySW.Dispose()

    End Sub

    ''' <summary>
    ''' Writes a two-series chart from ds.Tables(0), which must have LABEL, VALUE1 and VALUE2
    ''' columns. str1 and str2 become the series names, and color2 colours only the second series.
    ''' </summary>
    Private Sub XML_WRITE_MULTI(ByVal ds As DataSet, ByVal str1 As String, ByVal str2 As String, ByVal color2 As String)
        Dim str_split() As String = Nothing
        Dim dr As DataRow

        Dim myFilePath As String = Application.StartupPath & "\GIS\DATA.xml"
        Dim mySW As System.IO.StreamWriter = New System.IO.StreamWriter(myFilePath, False, System.Text.Encoding.Default)

        mySW.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' formatNumberScale = '0' showPlotBorder = '0' use3DLighting = '0' baseFontSize = '14' howPlotBorder = '0' baseFont = 'Leelawadee UI' plotGradientColor = '' showAlternateVGridColor = '0' canvasPadding='30'  >")
        mySW.WriteLine()
        mySW.Write("<categories>")
        mySW.WriteLine()
        Dim i As Integer = 0
        ' Categories come from LABEL in row order. The first series' values below are then paired
        ' with the categories by position.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            mySW.Write("<category label = '" & dr("LABEL") & "'/>")
            mySW.WriteLine()
        Next
        mySW.Write("</categories>")
        mySW.WriteLine()
        mySW.Write("<dataset seriesName='" & str1 & "'>")
        mySW.WriteLine()
        ' Row i's VALUE1 lines up with category i, so the two loops must walk the rows in the same
        ' order.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            mySW.Write("<set value = '" & dr("VALUE1") & "'/>")
            mySW.WriteLine()
        Next
        mySW.Write("</dataset>")
        mySW.WriteLine()
        ' Only this second series gets an explicit colour, so the first series keeps the chart's
        ' default colour.
        mySW.Write("<dataset seriesName='" & str2 & "' color= '" & color2 & "'>")
        mySW.WriteLine()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            mySW.Write("<set value = '" & dr("VALUE2") & "'/>")
            mySW.WriteLine()
        Next
        mySW.Write("</dataset>")
        mySW.WriteLine()

        mySW.Write("<styles>")
        mySW.Write("<definition>")
        mySW.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        mySW.Write("</definition>")
        mySW.Write("<application>")
        mySW.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        mySW.Write("</application>")
        mySW.Write("</styles>")
        mySW.Write("</chart>")
        mySW.Close()
        mySW.Dispose()

    End Sub

End Class
