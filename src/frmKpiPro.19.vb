' Builds the ADL-by-capability elderly KPI views for report 48 and the fiscal year chosen in cbo1,
' all read through Lc_Business3.SELECT_TABLE from r_report_mis joined to l_reports_pro. Each
' routine sets tmpReportName to a Thai title, the year and a "last processed" stamp taken from
' D_UPDATE. kpi_17_1 and kpi_17_3 build an HTML table in tmpHospName, one row per HOSPCODE with
' alternating shading. kpi_17_1 and kpi_17_2 also pass their DataSet to XML_WRITE_SINGLE, or call
' XML_WRITE_NULL when it is empty. kpi_17_3 also fills the shared VALUE1–VALUE9 fields and appends
' a grand-total row.
Imports FenvaTro.ClsBusiness3
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    Private Sub kpi_17_1(ByVal str1 As String)
        Dim ds1 As New DataSet
        ' The year from cbo1 is embedded in the SQL text, so backslashes are doubled and single
        ' quotes doubled first to keep it a single literal. VALUE is RESULT1 as a percentage of
        ' TARGET, to two decimals; e.g. 150 of 200 gives 75.00.
        ds1 = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '48' AND GYEAR = '" & Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''") & "' GROUP BY HOSPCODE  ")
        If ds1.Tables(0).Rows.Count > 0 Then
            ' Only the first row's D_UPDATE is used for the stamp; the code expects at least 14
            ' characters laid out as yyyyMMddHHmmss.
            Dim d_update As String = ds1.Tables(0).Rows(0).Item("D_UPDATE")

            Dim pp As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            ' The four-digit year is made numeric and 543 is added before concatenation, since +
            ' binds tighter than &; "20231005143000" becomes "25661005143000". The result is
            ' parsed with the current culture's calendar.
            Dim xx As DateTime = DateTime.ParseExact(CDbl(d_update.ToString.Substring(0, 4)) + 543 & d_update.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
            ' Produces e.g. "5 Oct 2566 14:30:00" inside the bracketed suffix, with month names
            ' taken from the current culture.
            Dim yy As String = pp & xx.ToString("d MMM yyyy HH:mm:ss") & ")"

            ' The title also ends with the fiscal year and the timestamp suffix, separated by <br>
            ' so they render on their own lines.
            tmpReportName = "ร้อยละความครอบคลุมการประเมินผู้สูงอายุตามศักยภาพ (ADL) แยกรายหน่วยบริการ" & "<br>ปีงบประมาณ " & cbo1.SelectedValue & yy
            For i = 0 To ds1.Tables(0).Rows.Count - 1
                Dim str2 As String = ds1.Tables(0).Rows(i).Item("LABEL")
                Dim str_hilight As String = ""
                ' Even-indexed rows stay plain and odd-indexed rows get a light blue background,
                ' giving striped rows.
                If i Mod 2 = 0 Then
                    str_hilight = ""
                Else
                    str_hilight = " bgcolor ='#99CCFF' " 'สีน้ำเงิน
                End If
                If i = 0 Then
                    ' The first row also opens the table and writes the grey header, so
                    ' tmpHospName is rebuilt from scratch on each call that returns data. TARGET
                    ' and RESULT are cast to Integer and shown with thousands separators, e.g.
                    ' 12345 becomes "12,345".
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" _
                                        & "<tr bgcolor='#CCCCCC'>" _
                                            & "<td align='center'>หน่วยบริการ</td>" _
                                            & "<td align='center'>เป้าหมาย</td>" _
                                            & "<td align='center'>ดำเนินการ</td>" _
                                            & "<td align='center'>ร้อยละ</td>" _
                                        & "</tr>" _
                                    & "<td align='left'>" & str2 & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds1.Tables(0).Rows(i).Item("LABEL")) & " </td>" _
                                            & "<td align='right'>" & CInt(ds1.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td>" _
                                            & "<td align='right'>" & CInt(ds1.Tables(0).Rows(i).Item("RESULT")).ToString("#,##0") & "</td>" _
                                            & "<td align='center'>" & ds1.Tables(0).Rows(i).Item("VALUE") & "</td>" _
                                        & "</tr>"
                Else
                    ' Later rows are appended with their stripe colour. The hospital name is
                    ' looked up by HOSPCODE for each row.
                    tmpHospName = tmpHospName & "<tr" & str_hilight & ">" _
                                            & "<td align='left'>" & str2 & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds1.Tables(0).Rows(i).Item("LABEL")) & " </td>" _
                                            & "<td align='right'>" & CInt(ds1.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td>" _
                                            & "<td align='right'>" & CInt(ds1.Tables(0).Rows(i).Item("RESULT")).ToString("#,##0") & "</td>" _
                                            & "<td align='center'>" & ds1.Tables(0).Rows(i).Item("VALUE") & "</td>" _
                                        & "</tr>"
                End If
            Next
        End If


        ' The XML output is chosen by whether the query returned rows, independently of the HTML
        ' built above.
        If ds1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(ds1)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Produces a three-row LABEL/VALUE table for the three capability categories, for a chart
    ''' titled by tmpReportName.
    ''' </summary>
    Private Sub kpi_17_2()
        Dim dsx As New DataSet
        Dim dsy As New DataSet
        Dim datatmp1 As DataTable
        Dim STR1 As String = ""
        ' Both columns are strings, so the summed counts are stored as text.
        datatmp1 = New DataTable
        With datatmp1
            .Clear()
            Dim column As DataColumn
            column = New DataColumn("LABEL", Type.GetType("System.String"))
            .Columns.Add(column)
            column = New DataColumn("VALUE", Type.GetType("System.String"))
            .Columns.Add(column)

            Dim r2 As DataRow
            ' Iteration i reads column RESULT(i+2): category 1 uses RESULT2, category 2 uses
            ' RESULT3 and category 3 uses RESULT4.
            For i = 0 To 2
                dsx.Tables.Clear()
                r2 = .NewRow
                Dim STR_RESULT_KPI As String = "RESULT" & (i + 2).ToString
                Dim STR_OPD_IPD_KPI As String = "ประเภทที่  " & (i + 1).ToString
                ' There is no GROUP BY, so SUM totals the column over every hospital row for the
                ' year, giving one figure per category. One query is issued per category.
                dsy = Lc_Business3.SELECT_TABLE("SUM(" & STR_RESULT_KPI & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '48' AND GYEAR = '" & Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''") & "' ")
                If i = 0 Then
                    r2("LABEL") = "ประเภทที่ 1 (ช่วยเหลือตัวเองได้)"
                ElseIf i = 1 Then
                    r2("LABEL") = "ประเภทที่ 2 (ช่วยเหลือตัวเองได้น้อย)"
                ElseIf i = 2 Then
                    r2("LABEL") = "ประเภทที่ 3 (ช่วยเหลือตัวเองไม่ได้)"
                End If

                ' Only row 0 of each result is read. STR1 is overwritten on each pass, so the
                ' stamp shown comes from the third query.
                r2("VALUE") = dsy.Tables(0).Rows(0).Item("VALUE")
                STR1 = dsy.Tables(0).Rows(0).Item("D_UPDATE")
                .Rows.Add(r2)
            Next

            ' The table is added to dsx only after all three rows exist.
            dsx.Tables.Add(datatmp1)
        End With


        Dim pp As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "
        ' Uses the same Buddhist-year conversion as kpi_17_1, applied to the D_UPDATE kept from
        ' the last loop pass.
        Dim xx As DateTime = DateTime.ParseExact(CDbl(STR1.ToString.Substring(0, 4)) + 543 & STR1.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        Dim yy As String = pp & xx.ToString("d MMM yyyy HH:mm:ss") & ")"

        tmpReportName = "แผนภูมิแสดงจำนวนผู้สูงอายุตามศักยภาพ" & "<br>ปีงบประมาณ " & cbo1.SelectedValue & yy

        ' The loop always adds three rows, so this branch always takes XML_WRITE_SINGLE.
        If dsx.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dsx)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Builds a per-hospital HTML table with target, number assessed and coverage percentage. For
    ''' each category it shows the count and its percentage of those assessed, then a grand-total
    ''' row.
    ''' </summary>
    Private Sub kpi_17_3()
        Dim ds1 As New DataSet

        ' Category percentages divide by RESULT1, the number assessed, not by TARGET. IFNULL
        ' replaces a NULL result, such as from a zero divisor, with '0.00'.
        ds1 = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,TARGET,RESULT1,IFNULL(FORMAT((RESULT1)*100/TARGET,2),'0.00') AS VALUE1," _
                                            & "RESULT2,RESULT3,RESULT4,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),'0.00') AS VALUE2," _
                                            & "IFNULL(FORMAT((RESULT3)*100/RESULT1,2),'0.00') AS VALUE3,IFNULL(FORMAT((RESULT4)*100/RESULT1,2),'0.00') AS VALUE4," _
                                            & "DATE_START,DATE_END,D_UPDATE", _
                                            "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '48' AND GYEAR = '" & Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''") _
                                            & "' GROUP BY HOSPCODE  ")
        If ds1.Tables(0).Rows.Count > 0 Then
            Dim d_update As String = ds1.Tables(0).Rows(0).Item("D_UPDATE")
            Dim pp As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            Dim xx As DateTime = DateTime.ParseExact(CDbl(d_update.ToString.Substring(0, 4)) + 543 & d_update.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
            Dim yy As String = pp & xx.ToString("d MMM yyyy HH:mm:ss") & ")"

            tmpReportName = "ร้อยละความครอบคลุมการประเมินผู้สูงอายุตามศักยภาพ (ADL) แยกรายหน่วยบริการ" & "<br>ปีงบประมาณ " & cbo1.SelectedValue & yy

            For i = 0 To ds1.Tables(0).Rows.Count - 1
                ' The label is built once as "code : name" and reused for the first cell.
                Dim str2 As String = ds1.Tables(0).Rows(i).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds1.Tables(0).Rows(i).Item("LABEL"))
                Dim str_hilight As String = ""

                If i Mod 2 = 0 Then
                    str_hilight = ""
                Else
                    str_hilight = " bgcolor ='#99CCFF' " 'สีน้ำเงิน
                End If

                ' The VALUE fields are set per row in fixed order. For TARGET 200, RESULT1 150,
                ' RESULT2 90, VALUE1 is "200", VALUE2 "150", VALUE3 "75.00", VALUE4 "90" and
                ' VALUE5 "60.00".
                VALUE1 = CInt(ds1.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0")
                VALUE2 = CInt(ds1.Tables(0).Rows(i).Item("RESULT1")).ToString("#,##0")
                ' VALUE1 already has IFNULL in SQL, so this DBNull test is a second default to
                ' "0.00". VALUE2–VALUE4 rely on IFNULL alone and are read with ToString.
                If Not IsDBNull(ds1.Tables(0).Rows(i).Item("VALUE1")) Then
                    VALUE3 = ds1.Tables(0).Rows(i).Item("VALUE1")
                Else
                    VALUE3 = "0.00"
                End If

                VALUE4 = CInt(ds1.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0")
                VALUE5 = ds1.Tables(0).Rows(i).Item("VALUE2").ToString
                VALUE6 = CInt(ds1.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0")
                VALUE7 = ds1.Tables(0).Rows(i).Item("VALUE3").ToString
                VALUE8 = CInt(ds1.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0")
                VALUE9 = ds1.Tables(0).Rows(i).Item("VALUE4").ToString

                ' The header has thirteen cells, but only nine data values per row follow the
                ' label cell.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" _
                                        & "<tr bgcolor='#CCCCCC'>" _
                                            & "<td align='center'>หน่วยบริการ</td>" _
                                            & "<td align='center'>เป้าหมาย</td>" _
                                            & "<td align='center'>ดำเนินการ</td>" _
                                            & "<td align='center'>ร้อยละ</td>" & "</td>" _
                                            & "<td align='center'>ช่วยเหลือตัวเองได้</td>" _
                                            & "<td align='center'>ร้อยละ</td>" & "</td>" _
                                            & "<td align='center'>ช่วยเหลือตัวเองได้น้อย</td>" _
                                            & "<td align='center'>ร้อยละ</td>" & "</td>" _
                                            & "<td align='center'>ช่วยเหลือตัวเองไม่ได้</td>" _
                                            & "<td align='center'>ร้อยละ</td>" _
                                        & "</tr>" _
                                    & "<td align='left'>" & str2 & " </td>" _
                                            & "<td align='right'>" & VALUE1 & "</td>" _
                                            & "<td align='right'>" & VALUE2 & "</td>" _
                                            & "<td align='center'>" & VALUE3 & "</td>" _
                                            & "<td align='right'>" & VALUE4 & "</td>" _
                                            & "<td align='center'>" & VALUE5 & "</td>" _
                                            & "<td align='right'>" & VALUE6 & "</td>" _
                                            & "<td align='center'>" & VALUE7 & "</td>" _
                                            & "<td align='right'>" & VALUE8 & "</td>" _
                                            & "<td align='center'>" & VALUE9 & "</td>" _
                                        & "</tr>"
                Else
                    ' Later rows use the same nine values in the same column order as the first
                    ' row.
                    tmpHospName = tmpHospName & "<tr" & str_hilight & ">" _
                                        & "<td align='left'>" & str2 & " </td>" _
                                            & "<td align='right'>" & VALUE1 & "</td>" _
                                            & "<td align='right'>" & VALUE2 & "</td>" _
                                            & "<td align='center'>" & VALUE3 & "</td>" _
                                            & "<td align='right'>" & VALUE4 & "</td>" _
                                            & "<td align='center'>" & VALUE5 & "</td>" _
                                            & "<td align='right'>" & VALUE6 & "</td>" _
                                            & "<td align='center'>" & VALUE7 & "</td>" _
                                            & "<td align='right'>" & VALUE8 & "</td>" _
                                            & "<td align='center'>" & VALUE9 & "</td>" _
                                        & "</tr>"
                End If
            Next
        End If

        Dim ds2 As New DataSet

        ' Grouping by GYEAR under a single-year filter yields one row. Its percentages are
        ' computed from summed counts, not averaged from hospital percentages. Hospitals at 50/100
        ' and 250/300 total 300/400, giving 75.00, not the 66.67 mean of 50 and 83.33.
        ds2 = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT1," _
                                        & "IFNULL(FORMAT(SUM(RESULT1)*100/SUM(TARGET),2),'0.00') AS VALUE1," _
                                        & "SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4," _
                                        & "IFNULL(FORMAT(SUM(RESULT2)*100/SUM(RESULT1),2),'0.00') AS VALUE2," _
                                        & "IFNULL(FORMAT(SUM(RESULT3)*100/SUM(RESULT1),2),'0.00') AS VALUE3," _
                                        & "IFNULL(FORMAT(SUM(RESULT4)*100/SUM(RESULT1),2),'0.00') AS VALUE4," _
                                        & "DATE_START,DATE_END,D_UPDATE", _
                                "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '48'  AND GYEAR = '" & Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''") _
                                        & "' GROUP BY GYEAR  ")

        ' The VALUE fields are reused for the total row, overwriting the last hospital's values.
        ' The same integer formatting applies.
        VALUE1 = CInt(ds2.Tables(0).Rows(0).Item("TARGET")).ToString("#,##0")
        VALUE2 = CInt(ds2.Tables(0).Rows(0).Item("RESULT1")).ToString("#,##0")
        VALUE3 = ds2.Tables(0).Rows(0).Item("VALUE1").ToString
        VALUE4 = CInt(ds2.Tables(0).Rows(0).Item("RESULT2")).ToString("#,##0")
        VALUE5 = ds2.Tables(0).Rows(0).Item("VALUE2").ToString
        VALUE6 = CInt(ds2.Tables(0).Rows(0).Item("RESULT3")).ToString("#,##0")
        VALUE7 = ds2.Tables(0).Rows(0).Item("VALUE3").ToString
        VALUE8 = CInt(ds2.Tables(0).Rows(0).Item("RESULT4")).ToString("#,##0")
        VALUE9 = ds2.Tables(0).Rows(0).Item("VALUE4").ToString

        ' The grey "รวม" row is appended after the hospital rows, reusing the same column order.
        tmpHospName = tmpHospName _
                            & "<tr bgcolor='#CCCCCC'>" _
                                & "<td align='right'>" & "รวม" & "</td>" _
                                & "<td align='right'>" & VALUE1 & "</td>" _
                                & "<td align='right'>" & VALUE2 & "</td>" _
                                & "<td align='center'>" & VALUE3 & "</td>" _
                                & "<td align='right'>" & VALUE4 & "</td>" _
                                & "<td align='center'>" & VALUE5 & "</td>" _
                                & "<td align='right'>" & VALUE6 & "</td>" _
                                & "<td align='center'>" & VALUE7 & "</td>" _
                                & "<td align='right'>" & VALUE8 & "</td>" _
                                & "<td align='center'>" & VALUE9 & "</td>" _
                           & "</tr>"
    End Sub

End Class
