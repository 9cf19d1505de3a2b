' Turns pre-aggregated population counts into chart data and an HTML summary table for the KPI
' form. Each routine queries counts through ClsBusiness3.Lc_Business3.SELECT_TABLE and passes the
' rows to XML_WRITE_SINGLE, or calls XML_WRITE_NULL when nothing came back. It then builds an HTML
' table in the form-level tmpHospName and a chart title in tmpReportName. The chk3 checkbox sets
' the scope: ticked means only the hospital selected in cboHosp, unticked means every hospital in
' the data. Both routines write the same form-level fields (tmpHospName, tmpReportName, LABEL,
' VALUE1), so each call replaces whatever the previous call left there.
Imports System.Data.Odbc
Imports System.Globalization
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the population-by-area report: per village of the selected hospital when chk3 is
    ''' ticked, otherwise per hospital. The total row comes from its own query.
    ''' </summary>
    Private Sub popMoo2()
        Dim ds As New DataSet
        ' The processing timestamp for this report is kept in the D_UPDATE column of the
        ' l_reports_pro row whose ROWID is 2, and only the first returned row is read.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '2'  ")
        Dim tmp As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
        ' D_UPDATE is expected as a 14-character yyyyMMddHHmmss string. The first four characters
        ' are the year, which gets 543 added before the string is re-assembled and parsed with the
        ' current culture. The other ten characters supply month through seconds. The parsed value
        ' is shown as "d MMM yyyy HH:mm:ss" inside the title suffix.
        Dim tmpDateUpdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        Dim ds2 As New DataSet
        ' Ticked means per-village counts for one hospital, and unticked means per-hospital counts
        ' across the whole table. The same flag is checked again in the loop and for the total.
        If chk3.Checked = True Then
            'เอาประชากรทั้งหมดที่หน่วยบริการรับผิดชอบ
            'ทำแยกหมูบ้านที่รับผิดชอบ
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกหมู่บ้านที่รับผิดชอบ<br>" & cboHosp.Text & tmpDateUpdate
            ' Characters 7–8 of ADDRESS act as the village number. FORMAT(...,0) turns a value
            ' such as '03' into 3 for the label, and the +0 in ORDER BY makes the sort numeric
            ' rather than textual.
            ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT('หมู่ ',' ',FORMAT(SUBSTR(ADDRESS,7,2),0)) AS LABEL,SUM(MALE+FEMALE) AS VALUE", "r_pop_age", " WHERE HOSPCODE = '" & cboHosp.SelectedValue & "' GROUP BY SUBSTR(ADDRESS,7,2) ORDER BY SUBSTR(ADDRESS,7,2)+0 ")
        Else
            'เอาทั้งหมดที่อยู่ใน DB
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกรายหน่วยบริการ" & tmpDateUpdate
            ' One row per HOSPCODE with no hospital filter. The label stays the bare code here and
            ' gets the hospital name added inside the loop.
            ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,SUM(MALE+FEMALE) AS VALUE", "r_pop_age", " GROUP BY HOSPCODE ORDER BY  HOSPCODE ")
        End If

        ' The chart data is written from the same rows that feed the HTML table, so chart and
        ' table always show the same groups.
        If ds2.Tables(0).Rows.Count > 0 Then Call XML_WRITE_SINGLE(ds2) Else Call XML_WRITE_NULL()

        If ds2.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            Dim tmpStr, tmpStr2 As String

            For i = 0 To ds2.Tables(0).Rows.Count - 1
                tmpStr2 = ""
                If chk3.Checked = True Then
                    ' In village mode the label is already built by the SQL, so it is used as
                    ' returned.
                    LABEL = ds2.Tables(0).Rows(i).Item("LABEL")
                    tmpStr2 = "หมู่"
                Else
                    ' In hospital mode the label becomes "code : name", with the name looked up
                    ' once per row through SELECT_NAME_HOSPITAL.
                    LABEL = ds2.Tables(0).Rows(i).Item("LABEL") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds2.Tables(0).Rows(i).Item("LABEL"))
                    tmpStr2 = "หน่วยบริการ"
                End If

                ' CInt rounds before formatting, so for example 12345.6 becomes 12346 and is shown
                ' as "12,346".
                VALUE1 = CInt(ds2.Tables(0).Rows(i).Item("VALUE")).ToString("#,##0")
                tmpStr = ""
                ' Even indexes get no background and odd indexes get a light blue one, so rows 0,
                ' 2, 4 are plain and rows 1, 3, 5 are shaded.
                If i Mod 2 = 0 Then
                    tmpStr = ""
                Else
                    tmpStr = " bgcolor ='#99CCFF' "
                End If

                ' Row 0 restarts tmpHospName with the table opening and the header row, which
                ' throws away any table left by an earlier call. Later rows are appended.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>" & tmpStr2 & "</td><td align='center'>ประชากร (คน)</td></tr><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & tmpStr & "><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td></tr>"
                End If
            Next

            ' The total is taken from a fresh query without GROUP BY, so it returns a single row.
            ' That row's VALUE is read as the grand total for the same scope as the listed rows.
            Dim ds3 As New DataSet
            If chk3.Checked = True Then
                ds3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,SUM(MALE+FEMALE) AS VALUE", "r_pop_age", " WHERE HOSPCODE = '" & cboHosp.SelectedValue & "'  ")
            Else
                ds3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,SUM(MALE+FEMALE) AS VALUE", "r_pop_age", "  ")
            End If

            VALUE1 = CInt(ds3.Tables(0).Rows(0).Item("VALUE")).ToString("#,##0")

            ' The grey total row is appended after the data rows and reuses VALUE1, so VALUE1 ends
            ' up holding the total, not the last row's value.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & VALUE1 & "</td></tr>"

        End If
    End Sub

    ''' <summary>
    ''' Builds one breakdown of report 25 in r_report_all. Str chooses the SUB_RPT category, from
    ''' "1" to "7", and the rows are grouped by RESULT1 with counts and percentages.
    ''' </summary>
    Private Sub popOther(ByVal Str As String)
        Dim i As Integer
        Dim tmpStr As String
        Dim ds, ds2 As DataSet
        Dim tmpCODE As String

        ' tmpSQL is appended both to the outer WHERE and to the percentage subquery, so the
        ' percentages are relative to the same hospital scope as the counts.
        If chk3.Checked = True Then
            tmpSQL = " AND HOSPCODE = '" & cboHosp.SelectedValue & "'"
        Else
            tmpSQL = ""
        End If

        If Str = "1" Then
            ' Each category query sums RESULT2 per RESULT1 code and divides by the scope-wide sum
            ' for percentages. For example, 30 out of 120 gives 25. The join to l_reports_pro on
            ' RPT_NO = ROWID supplies D_UPDATE, and the rows are sorted from the largest count
            ' down.
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,RESULT1 AS CODE,TARGET AS LABEL,SUM(RESULT2) AS VALUE,SUM(RESULT2) *100 / ( SELECT SUM(RESULT2) FROM r_report_all A  WHERE RPT_NO = '25' AND SUB_RPT = '1' " & tmpSQL & ") VALUE2", "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '25' AND SUB_RPT = '1' " & tmpSQL & " GROUP BY RESULT1 ORDER BY SUM(RESULT2) DESC")
        ElseIf Str = "2" Then
            'อาชีพ
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,RESULT1 AS CODE,TARGET AS LABEL,SUM(RESULT2) AS VALUE,SUM(RESULT2) *100 / ( SELECT SUM(RESULT2) FROM r_report_all A  WHERE RPT_NO = '25' AND SUB_RPT = '2' " & tmpSQL & ") VALUE2", "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '25' AND SUB_RPT = '2' " & tmpSQL & " GROUP BY RESULT1 ORDER BY SUM(RESULT2) DESC")

            ' The timestamp conversion works as in popMoo2: the four-digit year gets 543 added,
            ' then the string is parsed as yyyyMMddHHmmss with the current culture.
            Dim tmp As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
            Dim tmpDateUpdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามอาชีพ<br>" & cboHosp.Text & tmpDateUpdate
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามอาชีพ" & tmpDateUpdate
            End If

        ElseIf Str = "3" Then
            'ศาสนา
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,RESULT1 AS CODE,TARGET AS LABEL,SUM(RESULT2) AS VALUE,SUM(RESULT2) *100 / ( SELECT SUM(RESULT2) FROM r_report_all A  WHERE RPT_NO = '25' AND SUB_RPT = '3' " & tmpSQL & ") VALUE2", "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '25' AND SUB_RPT = '3' " & tmpSQL & " GROUP BY RESULT1 ORDER BY SUM(RESULT2) DESC")

            Dim tmp As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
            Dim tmpDateUpdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามศาสนา<br>" & cboHosp.Text & tmpDateUpdate
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามศาสนา" & tmpDateUpdate
            End If

        ElseIf Str = "4" Then
            'การศึกษา
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,RESULT1 AS CODE,TARGET AS LABEL,SUM(RESULT2) AS VALUE,SUM(RESULT2) *100 / ( SELECT SUM(RESULT2) FROM r_report_all A  WHERE RPT_NO = '25' AND SUB_RPT = '4' " & tmpSQL & ") VALUE2", "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '25' AND SUB_RPT = '4' " & tmpSQL & " GROUP BY RESULT1 ORDER BY SUM(RESULT2) DESC")

            Dim tmp As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
            Dim tmpDateUpdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามการศึกษา<br>" & cboHosp.Text & tmpDateUpdate
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามการศึกษา" & tmpDateUpdate
            End If
        ElseIf Str = "5" Then
            'สถานะภาพของสมาชิกในครัวเรือน
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,RESULT1 AS CODE,TARGET AS LABEL,SUM(RESULT2) AS VALUE,SUM(RESULT2) *100 / ( SELECT SUM(RESULT2) FROM r_report_all A  WHERE RPT_NO = '25' AND SUB_RPT = '5' " & tmpSQL & ") VALUE2", "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '25' AND SUB_RPT = '5' " & tmpSQL & " GROUP BY RESULT1 ORDER BY SUM(RESULT2) DESC")
        ElseIf Str = "6" Then
            'สัญชาติ
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,RESULT1 AS CODE,TARGET AS LABEL,SUM(RESULT2) AS VALUE,SUM(RESULT2) *100 / ( SELECT SUM(RESULT2) FROM r_report_all A  WHERE RPT_NO = '25' AND SUB_RPT = '6' " & tmpSQL & ") VALUE2", "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '25' AND SUB_RPT = '6' " & tmpSQL & " GROUP BY RESULT1 ORDER BY SUM(RESULT2) DESC")

            Dim tmp As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
            Dim tmpDateUpdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสัญชาติ<br>" & cboHosp.Text & tmpDateUpdate
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสัญชาติ" & tmpDateUpdate
            End If

        ElseIf Str = "7" Then
            'สถานะสมรส
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,RESULT1 AS CODE,TARGET AS LABEL,SUM(RESULT2) AS VALUE,SUM(RESULT2) *100 / ( SELECT SUM(RESULT2) FROM r_report_all A  WHERE RPT_NO = '25' AND SUB_RPT = '7' " & tmpSQL & ") VALUE2", "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '25' AND SUB_RPT = '7' " & tmpSQL & " GROUP BY RESULT1 ORDER BY SUM(RESULT2) DESC")

            Dim tmp As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
            Dim tmpDateUpdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสถานะสมรส<br>" & cboHosp.Text & tmpDateUpdate
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามสถานะสมรส" & tmpDateUpdate
            End If

        End If
        ' As in popMoo2, an empty result goes to XML_WRITE_NULL, and the table below is then not
        ' rebuilt.
        If ds.Tables(0).Rows.Count > 0 Then Call XML_WRITE_SINGLE(ds) Else Call XML_WRITE_NULL()

        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' Each row supplies the code, its meaning (TARGET, returned as LABEL), the count
                ' and the percentage. These are written to the form-level VALUE1 to VALUE3 and the
                ' local tmpCODE.
                tmpCODE = ds.Tables(0).Rows(i).Item("CODE")
                VALUE1 = ds.Tables(0).Rows(i).Item("LABEL")
                VALUE2 = CInt(ds.Tables(0).Rows(i).Item("VALUE")).ToString("#,##0")
                ' The percentage is shown with two decimals, so 33.333 becomes "33.33".
                VALUE3 = CDbl(ds.Tables(0).Rows(i).Item("VALUE2")).ToString("0.00")
                tmpStr = ""

                ' The row shading is the same as in popMoo2: odd indexes get the light blue
                ' background.
                If i Mod 2 = 0 Then
                    tmpStr = ""
                Else
                    tmpStr = " bgcolor ='#99CCFF' "

                End If

                ' The first row starts the table with four header columns (code, meaning, count,
                ' percent). Later rows only add a data row.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>รหัส</td><td align='center'>ความหมาย</td><td align='center'>จำนวน</td><td align='center'>ร้อยละ</td></tr><td align='center'>" & tmpCODE & " </td><td align='left'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE3 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & tmpStr & "><td align='center'>" & tmpCODE & " </td><td align='left'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE3 & "</td></tr>"
                End If
            Next


            'ทำรวม ----------------------------
            If Str = "1" Then
                ' Each category's total is re-queried with the same RPT_NO, SUB_RPT and tmpSQL
                ' filter that the percentage subquery uses, so it matches the denominator.
                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS VALUE", "r_report_all", " WHERE RPT_NO = '25' AND SUB_RPT = '1' " & tmpSQL)
            ElseIf Str = "2" Then
                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS VALUE", "r_report_all", " WHERE RPT_NO = '25' AND SUB_RPT = '2' " & tmpSQL)
            ElseIf Str = "3" Then
                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS VALUE", "r_report_all", " WHERE RPT_NO = '25' AND SUB_RPT = '3' " & tmpSQL)
            ElseIf Str = "4" Then
                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS VALUE", "r_report_all", " WHERE RPT_NO = '25' AND SUB_RPT = '4' " & tmpSQL)
            ElseIf Str = "5" Then
                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS VALUE", "r_report_all", " WHERE RPT_NO = '25' AND SUB_RPT = '5' " & tmpSQL)
            ElseIf Str = "6" Then
                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS VALUE", "r_report_all", " WHERE RPT_NO = '25' AND SUB_RPT = '6' " & tmpSQL)
            ElseIf Str = "7" Then
                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT2) AS VALUE", "r_report_all", " WHERE RPT_NO = '25' AND SUB_RPT = '7' " & tmpSQL)
            End If

            ' VALUE1 is reused for the formatted total after the loop, so it no longer holds the
            ' last row's label.
            VALUE1 = CInt(ds2.Tables(0).Rows(0).Item("VALUE")).ToString("#,##0")

            ' The total row's percentage is written as a fixed 100.00 and not summed from the
            ' rounded row values, which could add up to slightly more or less.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'></td><td align='right'>รวม</td><td align='right'>" & VALUE1 & "</td><td align='center'>100.00</td></tr>"
        End If
    End Sub


End Class
