' Builds two report views on this form: an antenatal-care summary for report 42 and a seven-colour
' screening summary drawn from r_pingpong_sum. Each method follows the same steps. It reads a
' last-processed timestamp from l_reports_pro and turns it into a caption. It then queries
' per-hospital figures for the fiscal year selected in cbo1. It leaves a title in tmpReportName
' and an HTML table in tmpHospName. anc_03 also passes a five-row LABEL/VALUE DataSet to
' XML_WRITE_SINGLE. Both methods read Rows(0) of their first query without a check, so the
' referenced l_reports_pro row must exist.
Imports FenvaTro.ClsBusiness3
Imports System.Xml
Imports ZipForge2003
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports DPUruNet
Imports WebCam_Capture
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Globalization
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The value of str picks the sub-report of report 42: "1" gives SUB_RPT 2 (whole year), "2"
    ''' gives SUB_RPT 4 (first six months) and "3" gives SUB_RPT 6 (last six months). The same
    ''' mapping is repeated in all three query blocks below, so all three must change together.
    ''' </summary>
    Private Sub anc_03(ByVal str As String)
        Dim dtlabel As DataColumn
        Dim dtvalue As DataColumn
        Dim drow As DataRow
        Dim xml As New DataSet
        Dim dsn As New DataSet
        Dim dt As New DataTable
        Dim rptno As String = ""
        Dim d_update As String
        dt.Clear()

        ' Both columns are typed as strings. The DataSet built from this table is what
        ' XML_WRITE_SINGLE receives, so renaming LABEL or VALUE changes what that call is given.
        dtlabel = New DataColumn("LABEL", Type.GetType("System.String"))
        dtvalue = New DataColumn("VALUE", Type.GetType("System.String"))

        dt.Columns.Add(dtlabel)
        dt.Columns.Add(dtvalue)


        ' Only D_UPDATE is used from this row. Rows(0) throws IndexOutOfRangeException if ROWID 42
        ' is missing.
        dsn = Lc_Business3.SELECT_TABLE("D_UPDATE,DATE_START,DATE_END", "l_reports_pro ", " WHERE ROWID = '42'  ")
        d_update = dsn.Tables(0).Rows(0).Item("D_UPDATE")

        ' Adds 543 to the first four digits and keeps the next ten digits as they are, then parses
        ' the result as yyyyMMddHHmmss. For example, "20230115083000" becomes "25660115083000",
        ' which is parsed and shown as "d MMM yyyy HH:mm:ss" in the current culture. D_UPDATE must
        ' have at least 14 characters, or Substring throws.
        Dim ds As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & _
            DateTime.ParseExact((CDbl((d_update.ToString.Substring(0, 4))) + 543) & _
            (d_update.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") _
            & ")"

        ' Doubles backslashes and single quotes so the year can sit inside the quoted SQL literals
        ' below.
        Dim gyear As String = Replace(Replace(Convert.ToString(cbo1.SelectedValue), "\", "\\"), "'", "''")

        ' Each pass r handles column RESULT(r+1) and runs one aggregate query for it. The five
        ' rows are therefore added to dt in RESULT1..RESULT5 order.
        For r As Integer = 0 To 4
            Dim res As String
            Dim typeANC As String
            xml.Tables.Clear()
            drow = dt.NewRow()
            res = "RESULT" & (r + 1).ToString
            typeANC = "ประเภทที่  " & (r + 1).ToString
            
                ' The sub-report is rechecked on every pass. tmpReportName is rewritten with the
                ' same text each time.
                If str = "1" Then
                    dsn = Lc_Business3.SELECT_TABLE("SUM(" & res & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '42' AND SUB_RPT = '2' AND GYEAR = '" & gyear & "' ")

                    tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการฝากครรภ์" & "<br> ปีงบประมาณ " & cbo1.SelectedValue & ds
                ElseIf str = "2" Then
                    dsn = Lc_Business3.SELECT_TABLE("SUM(" & res & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '42' AND SUB_RPT = '4' AND GYEAR = '" & gyear & "' ")

                    tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการฝากครรภ์ 6 เดือนแรก (ต.ค. - มี.ค)" & "<br> ปีงบประมาณ " & cbo1.SelectedValue & ds
                ElseIf str = "3" Then
                    dsn = Lc_Business3.SELECT_TABLE("SUM(" & res & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '42' AND SUB_RPT = '6' AND GYEAR = '" & gyear & "' ")

                    tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการฝากครรภ์ 6 เดือนหลัง (เม.ย. - ก.ย)" & "<br> ปีงบประมาณ " & cbo1.SelectedValue & ds
                End If
            ' The labels line up with RESULT1..RESULT5. The HTML header built further down uses
            ' the same order, so the two lists must stay in step.
            If r = 0 Then
                drow("LABEL") = "ฝากครรภ์ครั้งแรกน้อยกว่า 12 wks"
            ElseIf r = 1 Then
                drow("LABEL") = "ฝากครรภ์ครั้งแรกมากกว่า 12 wks"
            ElseIf r = 2 Then
                drow("LABEL") = "ฝากครรภ์ครั้งที่ 2"
            ElseIf r = 3 Then
                drow("LABEL") = "ฝากครรภ์ครั้งอื่นๆ"
            ElseIf r = 4 Then
                drow("LABEL") = "อัลตราซาวด์"
            End If
            ' VALUE is the SUM of that RESULT column over every hospital row for the year and
            ' sub-report.
            drow("VALUE") = dsn.Tables(0).Rows(0).Item("VALUE")
            d_update = dsn.Tables(0).Rows(0).Item("D_UPDATE")
            dt.Rows.Add(drow)
        Next
        ' dt becomes the only table in xml, so Tables(0) here is the five rows built above.
        xml.Tables.Add(dt)
        If xml.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(xml)
        Else
            XML_WRITE_NULL()
        End If

        ' xml is reused to hold the detail rows of the same sub-report. Each row carries one
        ' hospital's RESULT1..RESULT5.
        If str = "1" Then
            xml = Lc_Business3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '42' AND SUB_RPT = '2' AND GYEAR = '" & gyear & "'")
        ElseIf str = "2" Then
            xml = Lc_Business3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '42' AND SUB_RPT = '4' AND GYEAR = '" & gyear & "'")
        ElseIf str = "3" Then
            xml = Lc_Business3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '42' AND SUB_RPT = '6' AND GYEAR = '" & gyear & "'")
        End If
        If xml.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To xml.Tables(0).Rows.Count - 1
                ' The label shown is "HOSPCODE : hospital name", with the name looked up through
                ' Lc_Business.
                Dim hospLabel As String = xml.Tables(0).Rows(i).Item("HOSPCODE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(xml.Tables(0).Rows(i).Item("HOSPCODE"))
                Dim result1 As String = xml.Tables(0).Rows(i).Item("RESULT1")
                Dim result2 As String = xml.Tables(0).Rows(i).Item("RESULT2")
                Dim result3 As String = xml.Tables(0).Rows(i).Item("RESULT3")
                Dim result4 As String = xml.Tables(0).Rows(i).Item("RESULT4")
                Dim result5 As String = xml.Tables(0).Rows(i).Item("RESULT5")


                ' Odd-numbered rows (1, 3, 5...) get a light blue background, which gives
                ' alternating stripes.
                Dim rowColor As String = "" 
                If i Mod 2 <> 0 Then
                    rowColor = " bgcolor ='#99CCFF' "
                Else
                    rowColor = ""
                End If
                ' The first row replaces tmpHospName, writing the table opening and the header.
                ' Later rows append. This means each call restarts the table instead of extending
                ' the previous report's table.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
 "<tr bgcolor='#CCCCCC'>" & _
"<td align='center'>หน่วยบริการ</td>" & _
"<td align='center'>ฝากครรภ์ครั้งแรก < 12 wks</td>" & _
"<td align='center'>ฝากครรภ์ครั้งแรก > 12 wks</td>" & _
"<td align='center'>ฝากครรภ์ครั้งที่ 2</td>" & _
"<td align='center'>ฝากครรภ์ครั้งอื่นๆ</td>" & _
"<td align='center'>อัลตราซาวด์</td>" & _
"</tr>" & _
                    "<td align='left'>" & hospLabel & " </td>" & _
                    "<td align='right'>" & result1 & "</td>" & _
                   "<td align='right'>" & result2 & "</td>" & _
                   "<td align='right'>" & result3 & "</td>" & _
                   "<td align='right'>" & result4 & "</td>" & _
                   "<td align='right'>" & result5 & "</td>" & _
                    "</tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & rowColor & ">" & _
                "<td align='left'>" & hospLabel & " </td>" & _
               "<td align='right'>" & result1 & "</td>" & _
               "<td align='right'>" & result2 & "</td>" & _
               "<td align='right'>" & result3 & "</td>" & _
               "<td align='right'>" & result4 & "</td>" & _
               "<td align='right'>" & result5 & "</td>" & _
                "</tr>"
                End If
            Next
        End If


        'sum

         If str = "1" Then
            ' The totals come from a separate SQL SUM over the same filter, not from adding up the
            ' loop values. They are inserted without number formatting.
            xml = Lc_Business3.SELECT_TABLE("SUM(RESULT1) AS RESULT1,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5", "r_report_mis", " WHERE RPT_NO = '42' AND SUB_RPT = '2' AND GYEAR = '" & gyear & "'")
        ElseIf str = "2" Then
             xml = Lc_Business3.SELECT_TABLE("SUM(RESULT1) AS RESULT1,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5", "r_report_mis", " WHERE RPT_NO = '42' AND SUB_RPT = '4' AND GYEAR = '" & gyear & "'")
        ElseIf str = "3" Then
             xml = Lc_Business3.SELECT_TABLE("SUM(RESULT1) AS RESULT1,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5", "r_report_mis", " WHERE RPT_NO = '42' AND SUB_RPT = '6' AND GYEAR = '" & gyear & "'")
        End If
            Dim cc1 As String = xml.Tables(0).Rows(0).Item("RESULT1")
                Dim cc2 As String = xml.Tables(0).Rows(0).Item("RESULT2")
                Dim cc3 As String = xml.Tables(0).Rows(0).Item("RESULT3")
                Dim cc4 As String = xml.Tables(0).Rows(0).Item("RESULT4")
                Dim cc5 As String = xml.Tables(0).Rows(0).Item("RESULT5")

                ' The grey total row is appended after all detail rows, using the same column
                ' order as the header.
                tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
                    "<td align='left'>รวม</td>" & _
               "<td align='right'>" & cc1 & "</td>" & _
               "<td align='right'>" & cc2 & "</td>" & _
               "<td align='right'>" & cc3 & "</td>" & _
               "<td align='right'>" & cc4 & "</td>" & _
               "<td align='right'>" & cc5 & "</td>" & _
                "</tr>"
    End Sub

    ''' <summary>
    ''' Builds the seven-colour screening and follow-up report. It takes per-hospital counts for
    ''' DMHT '3' from r_pingpong_sum, formats them with group separators and adds a colour-matched
    ''' totals row.
    ''' </summary>
    Private Sub pingpong1()
        Dim xml As New DataSet
        Dim d_update As String
Dim str As String
           ' The timestamp comes from ROWID 55 of l_reports_pro. Rows(0) requires that row to
           ' exist.
           xml = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '55'  ")
        d_update = xml.Tables(0).Rows(0).Item("D_UPDATE")

        ' Uses the same conversion as in anc_03. For example, "20230115083000" is parsed as
        ' "25660115083000".
        str = "<br>(ประมวลผลครั้งล่าสุดเมือ " & _
            DateTime.ParseExact((CDbl((d_update.ToString.Substring(0, 4))) + 543) & _
            (d_update.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") _
            & ")"
        xml = New DataSet
        ' The title uses cbo1.Text, the displayed text, while the query filter below uses
        ' cbo1.SelectedValue.
        tmpReportName = "รายงานแสดงจำนวนการคัดกรองเบาหวานและความดันฯ และการติดตามผู้ป่วย เบาหวานและความดันฯ <br> ตามรูปแบบปิงปอง 7 สี ปีงบประมาณ" & cbo1.Text & str
        Dim gyear As String = Replace(Replace(Convert.ToString(cbo1.SelectedValue), "\", "\\"), "'", "''")
        ' For each hospital, VALUE8 is worked out in SQL as TYPE1+...+TYPE7, so the last column is
        ' that hospital's row total.
        xml = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,TYPE1 AS VALUE1,TYPE2 AS VALUE2,TYPE3 AS VALUE3,TYPE4 AS VALUE4,TYPE5 AS VALUE5,TYPE6 AS VALUE6,TYPE7 AS VALUE7,(TYPE1+TYPE2+TYPE3+TYPE4+TYPE5+TYPE6+TYPE7) AS VALUE8", "r_pingpong_sum", " WHERE GYEAR = '" & gyear & "' AND DMHT = '3' GROUP BY HOSPCODE ")
        If xml.Tables(0).Rows.Count > 0 Then

            ' Running column totals are kept as Integer and added to for every hospital row.
            Dim sum1 As Integer = 0
            Dim sum2 As Integer = 0
            Dim sum3 As Integer = 0
            Dim sum4 As Integer = 0
            Dim sum5 As Integer = 0
            Dim sum6 As Integer = 0
            Dim sum7 As Integer = 0
            Dim sum8 As Integer = 0
            For i As Integer = 0 To xml.Tables(0).Rows.Count - 1
                ' LABEL and VALUE1..VALUE8 are not declared in this method. They are overwritten
                ' on every row.
                LABEL = xml.Tables(0).Rows(i).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(xml.Tables(0).Rows(i).Item("LABEL"))
                VALUE1 = xml.Tables(0).Rows(i).Item("VALUE1")
                VALUE2 = xml.Tables(0).Rows(i).Item("VALUE2")
                VALUE3 = xml.Tables(0).Rows(i).Item("VALUE3")
                VALUE4 = xml.Tables(0).Rows(i).Item("VALUE4")
                VALUE5 = xml.Tables(0).Rows(i).Item("VALUE5")
                VALUE6 = xml.Tables(0).Rows(i).Item("VALUE6")
                VALUE7 = xml.Tables(0).Rows(i).Item("VALUE7")
                VALUE8 = xml.Tables(0).Rows(i).Item("VALUE8")

                Dim rowColor As String = ""
                ' Odd-numbered rows get the same light blue stripe used in anc_03.
                If i Mod 2 <> 0 Then
                    rowColor = " bgcolor ='#99CCFF' "
                Else
                    rowColor = ""
                End If
                ' The header lists the seven categories in TYPE1..TYPE7 order, each in its own
                ' colour. Body cells use lighter tints of those colours, and the first data row
                ' follows the header.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
"<tr>" & _
"<td bgcolor='#CCCCCC' align='center'>หน่วยบริการ</td>" & _
"<td bgcolor='#FFFFFF' align='center'>ปกติ</td>" & _
"<td bgcolor='#C8FE2E' align='center'>กลุ่มเสี่ยง</td>" & _
"<td bgcolor='#298A08' align='center'>ป่วยระดับ 0</td>" & _
"<td bgcolor='#FFFF00' align='center'>ป่วยระดับ 1</td>" & _
"<td bgcolor='#FF8000'  align='center'>ป่วยระดับ 2</td>" & _
"<td bgcolor='#FF0000' align='center'>ป่วยระดับ 3</td>" & _
"<td bgcolor='#151515' align='center'><font color='#FFFFFF'>โรคแทรก</font></td>" & _
"<td align='center'>รวม</td>" & _
"</tr>" & _
                    "<td align='left'>" & LABEL & " </td>" & _
                    "<td bgcolor='#FFFFFF' align='right'>" & CInt(VALUE1).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#D0F5A9' align='right'>" & CInt(VALUE2).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#A9F5A9' align='right'>" & CInt(VALUE3).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#F5F6CE' align='right'>" & CInt(VALUE4).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#F3E2A9' align='right'>" & CInt(VALUE5).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#F6CECE' align='right'>" & CInt(VALUE6).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#D8D8D8' align='right'>" & CInt(VALUE7).ToString("#,##0") & "</td>" & _
                   "<td align='right'>" & CInt(VALUE8).ToString("#,##0") & "</td>" & _
                   "</tr>"
                Else
                    tmpHospName = tmpHospName & "<tr  " & rowColor & "><td align='left'>" & LABEL & " </td>" & _
                    "<td bgcolor='#FFFFFF' align='right'>" & CInt(VALUE1).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#D0F5A9' align='right'>" & CInt(VALUE2).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#A9F5A9' align='right'>" & CInt(VALUE3).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#F5F6CE' align='right'>" & CInt(VALUE4).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#F3E2A9' align='right'>" & CInt(VALUE5).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#F6CECE' align='right'>" & CInt(VALUE6).ToString("#,##0") & "</td>" & _
                   "<td bgcolor='#D8D8D8' align='right'>" & CInt(VALUE7).ToString("#,##0") & "</td>" & _
                   "<td align='right'>" & CInt(VALUE8).ToString("#,##0") & "</td>" & _
                   "</tr>"
                End If
                ' After the loop, sum8 equals sum1+...+sum7, because each VALUE8 is the sum of
                ' that row's seven values.
                sum1 = sum1 + CInt(VALUE1)
                sum2 = sum2 + CInt(VALUE2)
                sum3 = sum3 + CInt(VALUE3)
                sum4 = sum4 + CInt(VALUE4)
                sum5 = sum5 + CInt(VALUE5)
                sum6 = sum6 + CInt(VALUE6)
                sum7 = sum7 + CInt(VALUE7)
                sum8 = sum8 + CInt(VALUE8)
                
            Next
            ' The totals row reuses the header colours. It is only written when the query returned
            ' rows. Otherwise tmpHospName is left as it was, while tmpReportName has already been
            ' set.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
     "<td align='right'>รวม</td>" & _
               "<td bgcolor='#FFFFFF' align='right'>" & sum1.ToString("#,##0") & "</td>" & _
               "<td bgcolor='#C8FE2E' align='right'>" & sum2.ToString("#,##0") & "</td>" & _
               "<td bgcolor='#298A08' align='right'>" & sum3.ToString("#,##0") & "</td>" & _
               "<td bgcolor='#FFFF00' align='right'>" & sum4.ToString("#,##0") & "</td>" & _
               "<td bgcolor='#FF8000'  align='right'>" & sum5.ToString("#,##0") & "</td>" & _
               "<td bgcolor='#FF0000' align='right'>" & sum6.ToString("#,##0") & "</td>" & _
               "<td bgcolor='#151515' align='right'><font color='#FFFFFF'>" & sum7.ToString("#,##0") & "</font></td>" & _
               "<td align='right'>" & sum8.ToString("#,##0") & "</td>" & _
            "</tr>"

        End If

    End Sub
End Class
