' Builds chart-definition XML files in a GIS folder under the application's startup path. Each
' method writes one complete chart element through a StreamWriter that overwrites the file. The
' two multi-series writers turn the first table of a DataSet into a categories block plus one
' dataset block per value column, reading the columns LABEL, VALUE1, VALUE2 and VALUE3 by name.
' The two gauge writers emit a single dial with three color bands whose bounds the caller
' supplies, on a 0 to 100 percent scale. DATA.xml is written by both the multi-line chart and the
' first gauge, so whichever runs last decides its contents; the gauges also read the form fields
' tmpCaption1, tmpCaption2 and tmpNeg, which must be set beforehand.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Stream
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a three-series chart to DATA.xml over shared categories. Each row of table 0 yields
    ''' one category and one set in every series, so sets line up with categories by row index. An
    ''' empty table still gives a well-formed chart element with empty blocks. The str2 and str3
    ''' series both use color2, while str1 gets no explicit color.
    ''' </summary>
    Private Sub XML_WRITE_MULTI_LINE(ds As DataSet, str1 As String, str2 As String, str3 As String, color2 As String, caption1 As String, caption2 As String)
        Dim name_of_node As String() = Nothing
        Dim FILE_NAME As String = Application.StartupPath & "\GIS\DATA.xml"
        ' Passing False for append truncates any earlier file on each call. Encoding.Default is
        ' the system ANSI code page, so labels and captions must be representable in it. The GIS
        ' folder must already exist, or the constructor throws DirectoryNotFoundException.
        Dim objWriter As New System.IO.StreamWriter(FILE_NAME, False, System.Text.Encoding.Default)
        Dim dr As DataRow

        ' caption1 titles the primary Y axis and caption2 the secondary one. Both are inserted
        ' as-is inside single quotes, so they must not contain apostrophes or markup.
        objWriter.Write("<chart  bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' " & _
                        "formatNumberScale = '0' showPlotBorder = '0' use3DLighting = '0' " & _
                        "baseFontSize = '14' howPlotBorder = '0' " & _
                        "baseFont = 'Leelawadee UI' " & _
                        "plotGradientColor = '' " & _
                        "showAlternateVGridColor = '0' " & _
                        "canvasPadding='30' PYAxisName='" & caption1 & "' SYAxisName='" & caption2 & "'  >")
        objWriter.WriteLine()

        objWriter.Write("<categories>")
        objWriter.WriteLine()
        ' Rows are written in the table's current order, so any sorting must happen before this
        ' call.
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            objWriter.Write("<category label = '" & dr("LABEL") & "'/>")
            objWriter.WriteLine()
        Next
        objWriter.Write("</categories>")
        objWriter.WriteLine()

        objWriter.Write("<dataset seriesName='" & str1 & "'>")
        objWriter.WriteLine()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            ' Each value is written in whatever text form the column's object converts to via
            ' string concatenation.
            objWriter.Write("<set value = '" & dr("VALUE1") & "'/>")
            objWriter.WriteLine()
        Next
        objWriter.Write("</dataset>")
        objWriter.WriteLine()

        objWriter.Write("<dataset seriesName='" & str2 & "' color= '" & color2 & "'>")
        objWriter.WriteLine()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            objWriter.Write("<set value = '" & dr("VALUE2") & "'/>")
            objWriter.WriteLine()
        Next
        objWriter.Write("</dataset>")
        objWriter.WriteLine()

        ' parentYAxis='S' plots this third series against the secondary axis titled by caption2.
        ' The first two series stay on the primary axis.
        objWriter.Write("<dataset seriesName='" & str3 & "' color= '" & color2 & "' parentYAxis='S'>")
        objWriter.WriteLine()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            objWriter.Write("<set value = '" & dr("VALUE3") & "'/>")
            objWriter.WriteLine()
        Next
        objWriter.Write("</dataset>")
        objWriter.WriteLine()

        ' Defines an animation style named CanvasAnim on the horizontal scale, starting at 0 over
        ' a duration of 1, and applies it to the canvas.
        objWriter.Write("<styles>")
        objWriter.Write("<definition>")
        objWriter.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        objWriter.Write("</definition>")

        objWriter.Write("<application>")
        objWriter.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        objWriter.Write("</application>")
        objWriter.Write("</styles>")
        objWriter.Write("</chart>")

        ' Close flushes buffered text and releases the file. Until it runs, the file on disk may
        ' be incomplete for anything reading it.
        objWriter.Close()
        objWriter.Dispose()
    End Sub

    ''' <summary>
    ''' Writes a single-dial gauge to DATA.xml, replacing whatever chart that file held. The scale
    ''' is fixed at 0 to 100 with a percent suffix, 'Bad' at the low end and 'Good' at the high end,
    ''' and the caption comes from tmpCaption1. Value, max1 and min2 are strings placed directly
    ''' into attributes, so the caller formats them.
    ''' </summary>
    Private Sub XML_WRITE_GAUGE(ByVal Value As String, max1 As String, min2 As String)
        Dim FILE_NAME As String = Application.StartupPath & "\GIS\DATA.xml"
        Dim objWriter As New System.IO.StreamWriter(FILE_NAME, False, System.Text.Encoding.Default)
        objWriter.Write("<chart caption='" & tmpCaption1 & "' lowerlimit='0' upperlimit='100' lowerlimitdisplay='Bad' " & _
                        "upperlimitdisplay='Good' palette='1' numbersuffix='%' tickvaluedistance='10' " & _
                        "showvalue='0' gaugestartangle='240' gaugeendangle='-60' gaugeinnerradius='60%' gaugeouterradius='50%' " & _
                        "bgcolor='FFFFFF' pivotfillcolor='333333' pivotradius='8' pivotfillmix='333333, 333333' " & _
                        "pivotfilltype='radial' pivotfillratio='0,100' showtickvalues='1' showborder='0' " & _
                        "baseFontSize = '14' howPlotBorder = '0' " & _
                        "baseFont = 'Leelawadee UI' " & _
                        "valueBelowPivot = '1'>")
        objWriter.WriteLine()

        objWriter.Write("<colorRange>")
        ' max1 is the top of the first band and min2 the bottom of the third. For example, max1 =
        ' "40" and min2 = "70" give bands 0–40, 40–70 and 70–100. Contiguous bands need 0 ≤ max1 ≤
        ' min2 ≤ 100.
        objWriter.Write("<color minValue='0' maxValue='" & max1 & "' code='FF654F'/>")
        objWriter.Write("<color minValue='" & max1 & "' maxValue='" & min2 & "' code='F6BD0F'/>")
        objWriter.Write("<color minValue='" & min2 & "' maxValue='100' code='8BBA00'/>")
        objWriter.Write("</colorRange>")

        objWriter.Write("<dials>")
        ' The dial is drawn at Value on the 0–100 scale; showvalue='1' displays the number, and
        ' valueBelowPivot places it under the pivot.
        objWriter.Write("<dial value='" & Value & "' showvalue='1'  rearExtension='10'/>")
        objWriter.Write("</dials>")

        objWriter.Write("<styles>")
        objWriter.Write("<definition>")
        objWriter.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        objWriter.Write("</definition>")

        objWriter.Write("<application>")
        objWriter.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        objWriter.Write("</application>")
        objWriter.Write("</styles>")

        objWriter.Write("</chart>")

        objWriter.Close()
        objWriter.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the same gauge to DATA2.xml with tmpCaption2 as caption, so it can sit beside the
    ''' DATA.xml gauge. tmpNeg reverses which end counts as good, for measures where lower is
    ''' better.
    ''' </summary>
    Private Sub XML_WRITE_GAUGE2(ByVal Value As String, max1 As String, min2 As String)
        Dim FILE_NAME As String = Application.StartupPath & "\GIS\DATA2.xml"
        Dim objWriter As New System.IO.StreamWriter(FILE_NAME, False, System.Text.Encoding.Default)
        ' When tmpNeg is True, only the end labels swap ('Good' at 0, 'Bad' at 100); every other
        ' chart attribute matches the normal branch.
        If Not tmpNeg Then
            objWriter.Write("<chart caption='" & tmpCaption2 & "' lowerlimit='0' upperlimit='100' lowerlimitdisplay='Bad' " & _
                        "upperlimitdisplay='Good' palette='1' numbersuffix='%' tickvaluedistance='10' " & _
                        "showvalue='0' gaugestartangle='240' gaugeendangle='-60' gaugeinnerradius='60%' gaugeouterradius='50%' " & _
                        "bgcolor='FFFFFF' pivotfillcolor='333333' pivotradius='8' pivotfillmix='333333, 333333' " & _
                        "pivotfilltype='radial' pivotfillratio='0,100' showtickvalues='1' showborder='0' " & _
                        "baseFontSize = '14' howPlotBorder = '0' " & _
                        "baseFont = 'Leelawadee UI' " & _
                        "valueBelowPivot = '1'>")
        Else
            objWriter.Write("<chart caption='" & tmpCaption2 & "' lowerlimit='0' upperlimit='100' lowerlimitdisplay='Good' " & _
                       "upperlimitdisplay='Bad' palette='1' numbersuffix='%' tickvaluedistance='10' " & _
                       "showvalue='0' gaugestartangle='240' gaugeendangle='-60' gaugeinnerradius='60%' gaugeouterradius='50%' " & _
                       "bgcolor='FFFFFF' pivotfillcolor='333333' pivotradius='8' pivotfillmix='333333, 333333' " & _
                       "pivotfilltype='radial' pivotfillratio='0,100' showtickvalues='1' showborder='0' " & _
                       "baseFontSize = '14' howPlotBorder = '0' " & _
                       "baseFont = 'Leelawadee UI' " & _
                       "valueBelowPivot = '1'>")
        End If


        objWriter.WriteLine()

        objWriter.Write("<colorRange>")
        ' Both branches use the same thresholds and swap only the outer band color codes; the
        ' middle band keeps its code. For example, with max1 = "40", Value = "20" lands in the
        ' first band, which gets the code used for the top band when tmpNeg is False.
        If Not tmpNeg Then
            objWriter.Write("<color minValue='0' maxValue='" & max1 & "' code='FF654F'/>")
            objWriter.Write("<color minValue='" & max1 & "' maxValue='" & min2 & "' code='F6BD0F'/>")
            objWriter.Write("<color minValue='" & min2 & "' maxValue='100' code='8BBA00'/>")
        Else
            objWriter.Write("<color minValue='0' maxValue='" & max1 & "' code='8BBA00'/>")
            objWriter.Write("<color minValue='" & max1 & "' maxValue='" & min2 & "' code='F6BD0F'/>")
            objWriter.Write("<color minValue='" & min2 & "' maxValue='100' code='FF654F'/>")
        End If
        objWriter.Write("</colorRange>")

        objWriter.Write("<dials>")
        objWriter.Write("<dial value='" & Value & "' showvalue='1'  rearExtension='10'/>")
        objWriter.Write("</dials>")

        objWriter.Write("<styles>")
        objWriter.Write("<definition>")
        objWriter.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        objWriter.Write("</definition>")

        objWriter.Write("<application>")
        objWriter.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        objWriter.Write("</application>")
        objWriter.Write("</styles>")

        objWriter.Write("</chart>")

        objWriter.Close()
        objWriter.Dispose()
    End Sub

    ''' <summary>
    ''' Writes a two-series chart to DATA3.xml. The categories and datasets are built row by row
    ''' exactly as in the three-series writer, but only VALUE1 and VALUE2 are read, so the table
    ''' needs no VALUE3 column.
    ''' </summary>
    Private Sub XML_WRITE_MULTI_DATA3(ds As DataSet, str1 As String, str2 As String, color2 As String)
        Dim name_of_node As String() = Nothing
        Dim FILE_NAME As String = Application.StartupPath & "\GIS\DATA3.xml"
        Dim objWriter As New System.IO.StreamWriter(FILE_NAME, False, System.Text.Encoding.Default)
        Dim dr As DataRow

        ' This chart element sets no PYAxisName or SYAxisName, so its axes carry no titles, and
        ' every series uses the primary axis.
        objWriter.Write("<chart bgColor = 'FFFFFF' showBorder = '0' showLegend = '1' formatNumber = '1' " & _
                      "formatNumberScale = '0' showPlotBorder = '0' use3DLighting = '0' " & _
                      "baseFontSize = '14' howPlotBorder = '0' " & _
                      "baseFont = 'Leelawadee UI' " & _
                      "plotGradientColor = '' " & _
                      "showAlternateVGridColor = '0' " & _
                      "canvasPadding='30'  >")
        objWriter.WriteLine()

        objWriter.Write("<categories>")
        objWriter.WriteLine()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            objWriter.Write("<category label = '" & dr("LABEL") & "'/>")
            objWriter.WriteLine()
        Next
        objWriter.Write("</categories>")
        objWriter.WriteLine()

        objWriter.Write("<dataset seriesName='" & str1 & "'>")
        objWriter.WriteLine()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            objWriter.Write("<set value = '" & dr("VALUE1") & "'/>")
            objWriter.WriteLine()
        Next
        objWriter.Write("</dataset>")
        objWriter.WriteLine()

        ' Only the second series gets an explicit color (color2); the first uses the chart's
        ' default palette.
        objWriter.Write("<dataset seriesName='" & str2 & "' color= '" & color2 & "'>")
        objWriter.WriteLine()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            dr = ds.Tables(0).Rows(i)
            objWriter.Write("<set value = '" & dr("VALUE2") & "'/>")
            objWriter.WriteLine()
        Next
        objWriter.Write("</dataset>")
        objWriter.WriteLine()

        objWriter.Write("<styles>")
        objWriter.Write("<definition>")
        objWriter.Write("<style name='CanvasAnim' type='animation' param='_xScale' start='0' duration='1' />")
        objWriter.Write("</definition>")

        objWriter.Write("<application>")
        objWriter.Write("<apply toObject='Canvas' styles='CanvasAnim' />")
        objWriter.Write("</application>")
        objWriter.Write("</styles>")
        objWriter.Write("</chart>")

        objWriter.Close()
        objWriter.Dispose()
    End Sub

End Class
