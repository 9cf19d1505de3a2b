' Prepares report data for a form from precomputed rows in r_report_all, and every method follows
' one pattern. Each queries through Lc_Business3.SELECT_TABLE, turns the first row's D_UPDATE
' stamp into a Buddhist Era caption in tmpReportName, then passes the DataSet to XML_WRITE_SINGLE,
' or calls XML_WRITE_NULL when no rows return. home1 (report 26) and popRight1 (report 27,
' sub-report 3) also build an HTML table in tmpHospName, with one striped row per hospital code
' and a grey totals row taken from a second SUM query. popRight, popRight2 and popRight3 cover
' sub-reports 1, 4 and 5, and chk3 chooses between one hospital selected in cboHosp and all
' hospitals combined. The methods share the form fields tmpReportName, tmpHospName, LABEL and
' VALUE1 to VALUE8, so each call overwrites what the previous one left.
Imports FenvaTro.ClsBusiness3
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    Private Sub home1()
        Dim ds As New DataSet

        ' Selects report 26 rows joined to l_reports_pro on RPT_NO = ROWID and aliases the result
        ' columns so the loop can read them by name. TARGET comes back as VALUE, not VALUE2, and
        ' VALUE8 is computed in SQL as RESULT2 + RESULT3. Ordering by HOSPCODE lists the table
        ' rows by ascending hospital code.
        ds = Lc_Business3.SELECT_TABLE("D_UPDATE,HOSPCODE AS LABEL,RESULT1 AS VALUE1,TARGET AS VALUE," & _
        "RESULT4 AS VALUE3,RESULT5 AS VALUE4,RESULT6 AS VALUE5,RESULT2 AS VALUE6,RESULT3 AS VALUE7," & _
        "RESULT2+RESULT3 AS VALUE8", _
                                  "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                  " WHERE RPT_NO = '26' ORDER BY HOSPCODE ")

        ' The caption uses D_UPDATE from the first row only. The value must hold at least 14
        ' characters in yyyyMMddHHmmss order, because Substring(4, 10) reads characters 4 through
        ' 13.
        Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
        ' With string + number, VB converts the four-digit year to a number and adds 543 to shift
        ' it to the Buddhist Era, then & joins the rest back as text. For example, 20240115103000
        ' gives 2024 + 543 = 2567 followed by 0115103000, which is 25670115103000.
        Dim strdate As String = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
        ' Parsing and the formatting below both use CurrentCulture. Under a Gregorian culture the
        ' year stays 2567, and under the Thai Buddhist calendar 2567 maps back to 2024, so in
        ' either case the caption shows 2567.
        Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

        ' The format gives the day without a leading zero, the culture's month abbreviation and
        ' 24-hour time. The leading <br> puts the stamp on its own line below the title.
        Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
        tmpReportName = "ตารางภูมิแสดงจำนวนจำนวนครัวเรือนแยกรายหน่วยบริการ" & last_date_update

        ' An empty result sends XML_WRITE_NULL in place of chart data. The table block below is
        ' then skipped, so tmpHospName keeps whatever an earlier call left in it.
        If ds.Tables(0).Rows.Count > 0 Then        'write xml
            Call XML_WRITE_SINGLE(ds)
        Else
            Call XML_WRITE_NULL()
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' LABEL becomes "code : name". The name is looked up row by row through
                ' Lc_Business.SELECT_NAME_HOSPITAL, so each table row costs one extra lookup.
                LABEL = (ds.Tables(0).Rows(i).Item("LABEL") & " : " & _
                         Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")))
                ' CInt needs a non-null numeric value and rounds any fraction to the nearest
                ' integer. The #,##0 format then adds thousands separators, so 12345 becomes
                ' 12,345.
                VALUE1 = CInt(ds.Tables(0).Rows(i).Item("VALUE1")).ToString("#,##0")
                VALUE2 = CInt(ds.Tables(0).Rows(i).Item("VALUE")).ToString("#,##0")
                VALUE3 = CInt(ds.Tables(0).Rows(i).Item("VALUE3")).ToString("#,##0")
                VALUE4 = CInt(ds.Tables(0).Rows(i).Item("VALUE4")).ToString("#,##0")
                VALUE5 = CInt(ds.Tables(0).Rows(i).Item("VALUE5")).ToString("#,##0")
                VALUE6 = CInt(ds.Tables(0).Rows(i).Item("VALUE6")).ToString("#,##0")
                VALUE7 = CInt(ds.Tables(0).Rows(i).Item("VALUE7")).ToString("#,##0")
                VALUE8 = CInt(ds.Tables(0).Rows(i).Item("VALUE8")).ToString("#,##0")
                Dim color As String = ""
                ' Rows with an odd index (the second, fourth and so on) get a light blue
                ' background. Row 0 is built together with the header, so its colour value is
                ' never used.
                If i Mod 2 <> 0 Then ' สีฟ้า
                    color = " bgcolor ='#99CCFF' "
                Else
                    color = ""
                End If
                ' The first row restarts tmpHospName with the table tag and the grey header row,
                ' which discards output from any earlier call. Every later row is appended to it.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                         "<tr bgcolor='#CCCCCC'>" & _
                         "<td align='center'>หน่วยบริการ</td>" & _
                         "<td align='center'>จำนวนหมู่บ้าน</td>" & _
                         "<td align='center'>จำนวนหลังคาเรือน</td>" & _
                         "<td align='center'>ในเขตเทศบาล</td>" & _
                         "<td align='center'>นอกเขตเทศบาล</td>" & _
                         "<td align='center'>ยังไม่ระบุ</td>" & _
                         "<td align='center'>ประชากรชาย</td>" & _
                        "</td><td align='center'>ประชากรหญิง</td>" & _
                        "</td><td align='center'>รวม</td>" & _
                         "</tr>" & _
                         "<td align='left'>" & LABEL & " </td>" & _
                         "<td align='right'>" & VALUE1 & "</td>" & _
                         "<td align='right'>" & VALUE2 & "</td>" & _
                         "<td align='right'>" & VALUE3 & "</td>" & _
                         "<td align='right'>" & VALUE4 & "</td>" & _
                         "<td align='right'>" & VALUE5 & "</td>" & _
                         "<td align='right'>" & VALUE6 & "</td>" & _
                         "</td><td align='right'>" & VALUE7 & "</td>" & _
                         "</td><td align='right'>" & VALUE8 & "</td>" & _
                          "</tr>"
                Else

                    ' Appends one data row with the alternating colour and the same nine columns
                    ' as the header.
                    tmpHospName = tmpHospName & _
                         "<tr" & color & ">" & _
                         "<td align='left'>" & LABEL & " </td>" & _
                         "<td align='right'>" & VALUE1 & "</td>" & _
                         "<td align='right'>" & VALUE2 & "</td>" & _
                         "<td align='right'>" & VALUE3 & "</td>" & _
                         "<td align='right'>" & VALUE4 & "</td>" & _
                         "<td align='right'>" & VALUE5 & "</td>" & _
                         "<td align='right'>" & VALUE6 & "</td>" & _
                         "</td><td align='right'>" & VALUE7 & "</td>" & _
                         "</td><td align='right'>" & VALUE8 & "</td>" & _
                          "</tr>"

                End If
            Next

            Dim dss As New DataSet
            ' Repeats the same join and filter with SUM on each column and no GROUP BY, so the
            ' result is a single totals row. Here VALUE2 is the summed TARGET, which matches the
            ' VALUE column of the first query. VALUE8 adds up RESULT2 + RESULT3 for each row.
            dss = Lc_Business3.SELECT_TABLE("D_UPDATE,HOSPCODE LABEL,SUM(RESULT1) AS VALUE1,SUM(TARGET) AS VALUE2,SUM(RESULT4) AS VALUE3,SUM(RESULT5) AS VALUE4,SUM(RESULT6) AS VALUE5,SUM(RESULT2) AS VALUE6,SUM(RESULT3) AS VALUE7,SUM(RESULT2+RESULT3) AS VALUE8", _
                                      "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                      " WHERE RPT_NO = '26' ORDER BY HOSPCODE ")

            ' The totals reuse the shared VALUE fields and overwrite the last hospital's numbers,
            ' which the table has already consumed.
            VALUE1 = CInt(dss.Tables(0).Rows(0).Item("VALUE1")).ToString("#,##0")
            VALUE2 = CInt(dss.Tables(0).Rows(0).Item("VALUE2")).ToString("#,##0")
            VALUE3 = CInt(dss.Tables(0).Rows(0).Item("VALUE3")).ToString("#,##0")
            VALUE4 = CInt(dss.Tables(0).Rows(0).Item("VALUE4")).ToString("#,##0")
            VALUE5 = CInt(dss.Tables(0).Rows(0).Item("VALUE5")).ToString("#,##0")
            VALUE6 = CInt(dss.Tables(0).Rows(0).Item("VALUE6")).ToString("#,##0")
            VALUE7 = CInt(dss.Tables(0).Rows(0).Item("VALUE7")).ToString("#,##0")
            VALUE8 = CInt(dss.Tables(0).Rows(0).Item("VALUE8")).ToString("#,##0")

            ' The grey totals row is labelled in the first column and right-aligned like the data
            ' cells.
            tmpHospName = tmpHospName & _
                "<tr bgcolor='#CCCCCC'>" & _
                "<td align='right'>รวม</td>" & _
                "<td align='right'>" & VALUE1 & "</td>" & _
                "<td align='right'>" & VALUE2 & "</td>" & _
                "<td align='right'>" & VALUE3 & "</td>" & _
                "<td align='right'>" & VALUE4 & "</td>" & _
                "<td align='right'>" & VALUE5 & "</td>" & _
                "<td align='right'>" & VALUE6 & "</td>" & _
                "<td align='right'>" & VALUE7 & "</td>" & _
                "<td align='right'>" & VALUE8 & "</td>" & _
                 "</tr>"

        End If
    End Sub

    ''' <summary>
    ''' Sums RESULT1 for report 27 sub-report 1, one row per INSTYPE_TYPE. Each group is labelled
    ''' with INSTYPE_NAME from l_instype_new, matched on TARGET = INSTYPE_CODE.
    ''' </summary>
    Private Sub popRight() 'แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการรักษา
        Dim ds As New DataSet
        ' When chk3 is ticked, the query is limited to the hospital code in cboHosp.SelectedValue.
        ' Single quotes in that code are doubled so it stays one SQL literal, for example A'B
        ' becomes A''B.
        If chk3.Checked = True Then
            '- แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการรักษาของ รพศ./รพท.

            ds = Lc_Business3.SELECT_TABLE("INSTYPE_NAME AS LABEL,SUM(RESULT1) AS VALUE,D_UPDATE", _
                                           "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID) " & _
                                           "JOIN l_instype_new D ON(A.TARGET = D.INSTYPE_CODE)", _
                                           " WHERE RPT_NO = '27' AND SUB_RPT = '1' AND HOSPCODE = '" & Replace(CStr(cboHosp.SelectedValue), "'", "''") & _
                                           "' GROUP BY INSTYPE_TYPE  ")


            ' This is the same Buddhist Era caption conversion as in home1, again taken from the
            ' first row only.
            Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
            Dim strdate = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
            Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
            ' The ticked branch puts the selected hospital's display text on its own line between
            ' the title and the stamp.
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการรักษา" & "<br>" & cboHosp.Text & last_date_update
        Else
            'แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการรักษา
            ds = Lc_Business3.SELECT_TABLE("INSTYPE_NAME AS LABEL,SUM(RESULT1) AS VALUE,D_UPDATE", _
                                           "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID) " & _
                                           "JOIN l_instype_new D ON(A.TARGET= D.INSTYPE_CODE)", _
                                           " WHERE RPT_NO = '27' AND SUB_RPT = '1' GROUP BY INSTYPE_TYPE   ")
            Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
            Dim strdate = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
            Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
            ' Without a hospital line, the extra "<br>" followed by the caption's own <br> leaves
            ' an empty line under the title.
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสิทธิการรักษา" & "<br>" & last_date_update
        End If
        ' Only chart data is produced here; popRight does not touch tmpHospName.
        If ds.Tables(0).Rows.Count > 0 Then        'write xml
            Call XML_WRITE_SINGLE(ds)
        Else
            Call XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Lists report 27 sub-report 3 by hospital code, ascending by RESULT1. The data goes both to
    ''' the chart XML and to a two-column HTML table with a totals row.
    ''' </summary>
    Private Sub popRight1() 'จำนวนประชากร แยกรายหน่วยบริการในเขตรับผิดชอบ>>หลัก
        Dim ds As New DataSet

        'จำนวนประชากรที่ขึ้นทะเบียนประกันสุขภาพถ้วนหน้า แยกรายหน่วยบริการ(สถานพยาบาลลูกข่าย)
        ds = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,RESULT1 AS VALUE,D_UPDATE", _
                                       "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID) " & _
                                       "", _
                                       " WHERE RPT_NO = '27' AND SUB_RPT = '3' ORDER BY RESULT1 ")
        ' The caption stamp comes from the first row, converted to the Buddhist Era as in home1.
        Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
        Dim strdate = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
        Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
        tmpReportName = "จำนวนประชากรที่ขึ้นทะเบียนประกันสุขภาพถ้วนหน้า แยกรายหน่วยบริการ (สถานพยาบาลรอง)" & last_date_update
        ' An empty result writes the null XML and skips the table, leaving tmpHospName unchanged.
        If ds.Tables(0).Rows.Count > 0 Then
            Call XML_WRITE_SINGLE(ds)
        Else
            Call XML_WRITE_NULL()
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim color As String = ""
                ' The label is "code : name", using the same per-row hospital name lookup as
                ' home1.
                LABEL = (ds.Tables(0).Rows(i).Item("LABEL") & " : " & _
                        Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")))
                ' TOPIC3 is the header text for the first column, used only when the table is
                ' started.
                Dim TOPIC3 = "หน่วยบริการ"

                ' Only VALUE1 is set here; the other VALUE fields keep whatever earlier calls left
                ' in them.
                VALUE1 = CInt(ds.Tables(0).Rows(i).Item("VALUE")).ToString("#,##0")
                If i Mod 2 <> 0 Then ' สีฟ้า

                    color = " bgcolor ='#99CCFF' "
                Else
                    color = ""
                End If
                ' Row 0 restarts the table with its two-column grey header, and later rows are
                ' appended with odd rows shaded blue.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                                    "<tr bgcolor='#CCCCCC'>" & _
                                    "<td align='center'>" & TOPIC3 & "</td>" & _
                                    "<td align='center'>จำนวน (คน)</td>" & _
                                    "</tr>" & _
                                    "<td align='left'>" & LABEL & " </td>" & _
                                    "<td align='right'>" & VALUE1 & "</td>" & _
                                    "</tr>"
                Else

                    tmpHospName = tmpHospName & _
                    "<tr" & color & ">" & _
                    "<td align='left'>" & LABEL & " </td>" & _
                    "<td align='right'>" & VALUE1 & "</td>" & _
                    "</tr>"
                End If
            Next
            Dim dsv As New DataSet
            ' The total is read from r_report_all alone, without the l_reports_pro join used
            ' above, under the same RPT_NO and SUB_RPT filter.
            dsv = Lc_Business3.SELECT_TABLE("SUM(RESULT1) AS VALUE", _
                                            "r_report_all", _
                                            " WHERE RPT_NO = '27' AND SUB_RPT = '3' ")
            ' The single summed value replaces VALUE1 for the grey totals row.
            VALUE1 = CInt(dsv.Tables(0).Rows(0).Item("VALUE")).ToString("#,##0")

            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
                                            "<td align='right'>รวม</td>" & _
                                            "<td align='right'>" & VALUE1 & "</td>" & _
                                            "</tr>"
        End If
    End Sub

    ''' <summary>
    ''' Report 27 sub-report 4: each row is keyed by TARGET, which is joined to l_hospitals to
    ''' supply HOSPNAME as the label.
    ''' </summary>
    Private Sub popRight2() 'แผนภูมิแสดงจำนวนรวมประชากร แยกรายหน่วยของ รพศ.เครือข่าย
        Dim ds As New DataSet
        ' When ticked, the chart shows the selected hospital's own rows, one per TARGET, ascending
        ' by RESULT1. When unticked, RESULT1 is summed per TARGET across all hospitals and ordered
        ' by that sum.
        If chk3.Checked = True Then
            'แผนภูมิแสดงจำนวนรวมประชากร แยกรายหน่วยของ รพศ.
            ds = Lc_Business3.SELECT_TABLE("HOSPNAME AS LABEL,RESULT1 AS VALUE,D_UPDATE", _
                                           "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID) " & _
                                           "JOIN l_hospitals D ON(A.TARGET = D.HOSPCODE) ", _
                                           " WHERE RPT_NO = '27' AND SUB_RPT = '4' AND A.HOSPCODE = '" & Replace(CStr(cboHosp.SelectedValue), "'", "''") & _
                                           "' ORDER BY RESULT1")

            ' The caption takes D_UPDATE from the first returned row and shifts it to the Buddhist
            ' Era as in home1.
            Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
            Dim strdate = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
            Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
            ' The ticked title includes cboHosp.Text so the chart shows which hospital it is
            ' limited to.
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรในเขตพื้นที่รับผิดชอบที่มีสิทธิประกันสุขภาพ แยกรายหน่วยบริการและตามหน่วยบริการหลัก (10 ลำดับ)" & "<br>" & cboHosp.Text & last_date_update
        Else

            'แผนภูมิแสดงจำนวนรวมประชากร แยกรายหน่วยของ รพท.เครือข่าย
            ds = Lc_Business3.SELECT_TABLE("HOSPNAME AS LABEL,SUM(RESULT1) AS VALUE,D_UPDATE", _
                                           "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID) " & _
                                           "JOIN l_hospitals D ON(A.TARGET = D.HOSPCODE) ", _
                                           " WHERE RPT_NO = '27' AND SUB_RPT = '4' GROUP BY TARGET ORDER BY SUM(RESULT1)")
            ' In the grouped query, D_UPDATE is not aggregated, so the caption uses whichever
            ' value the first group returns.
            Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
            Dim strdate = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
            Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรในเขตพื้นที่รับผิดชอบที่มีสิทธิประกันสุขภาพ แยกรายหน่วยบริการและตามหน่วยบริการหลัก " & "<br>" & last_date_update

        End If
        ' An empty result leads to XML_WRITE_NULL; no HTML table is built for this chart.
        If ds.Tables(0).Rows.Count > 0 Then        'write xml
            Call XML_WRITE_SINGLE(ds)
        Else
            Call XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same shape as popRight2 but for sub-report 5: targets are joined to l_hospitals for names
    ''' and ordered ascending by RESULT1, or by the summed RESULT1 when grouped.
    ''' </summary>
    Private Sub popRight3() 'แผนภูมิแสดงจำนวนรวมประชากร แยกรายหน่วยของ รพช.เครือข่าย
        Dim ds As New DataSet
        ' Ticked limits the query to the quote-escaped code from cboHosp.SelectedValue. Unticked
        ' groups by TARGET over every hospital.
        If chk3.Checked = True Then
            'แผนภูมิแสดงจำนวนรวมประชากร แยกรายหน่วยของ รพช.
            ds = Lc_Business3.SELECT_TABLE("HOSPNAME AS LABEL,RESULT1 AS VALUE,D_UPDATE", _
                                           "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID) " & _
                                           "JOIN l_hospitals D ON(A.TARGET = D.HOSPCODE) ", _
                                           " WHERE RPT_NO = '27' AND SUB_RPT = '5' AND A.HOSPCODE = '" & Replace(CStr(cboHosp.SelectedValue), "'", "''") & _
                                           "' ORDER BY RESULT1 ")
            ' The first row's D_UPDATE again supplies the Buddhist Era processing stamp.
            Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
            Dim strdate = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
            Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

            Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรในเขตพื้นที่รับผิดชอบที่มีสิทธิประกันสุขภาพ แยกรายหน่วยบริการและตามหน่วยบริการรอง (10 ลำดับ)" & "<br>" & cboHosp.Text & last_date_update

        Else

            'แผนภูมิแสดงจำนวนรวมประชากร แยกรายหน่วยของ รพช.
            ds = Lc_Business3.SELECT_TABLE("HOSPNAME AS LABEL,SUM(RESULT1) AS VALUE,D_UPDATE", _
                                           "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID) " & _
                                           "JOIN l_hospitals D ON(A.TARGET = D.HOSPCODE) ", _
                                           " WHERE RPT_NO = '27' AND SUB_RPT = '5' GROUP BY TARGET ORDER BY SUM(RESULT1)")
            ' As in popRight2, the grouped query's D_UPDATE for the caption comes from the first
            ' group returned.
            Dim D_UPDATE As String = ds.Tables(0).Rows(0).Item("D_UPDATE") ' ประมวลผลครั้งล่าสุดเมือ
            Dim strdate = D_UPDATE.ToString.Substring(0, 4) + 543 & D_UPDATE.ToString.Substring(4, 10)
            Dim thdate As DateTime = DateTime.ParseExact(strdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim last_date_update As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & thdate.ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรในเขตพื้นที่รับผิดชอบที่มีสิทธิประกันสุขภาพ แยกรายหน่วยบริการและตามหน่วยบริการรอง " & "<br>" & last_date_update
        End If
        ' Whether any rows came back decides between chart XML and the null XML writer.
        If ds.Tables(0).Rows.Count > 0 Then        'write xml
            Call XML_WRITE_SINGLE(ds)
        Else
            Call XML_WRITE_NULL()
        End If
    End Sub

End Class
