' Builds the HTML tables and chart data for a KPI form from summary rows fetched with
' Lc_Business3.SELECT_TABLE, passing column list, table and WHERE clause. Each routine reads a
' D_UPDATE timestamp from l_reports_pro and turns it into a display date. It then writes a report
' title into tmpReportName and table markup into tmpHospName, both form-level fields shared by
' these routines. com_service and MR02 build per-hospital tables with a totals row, MR01 reduces
' one report to a single percentage for a gauge, and data06 lists processing times for a fixed set
' of reports. Most queries filter on cbo1.SelectedValue, so the year combo must hold a value
' first.
Imports FenvaTro.ClsBusiness3
Imports System.Globalization
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the per-hospital table for report 56 and keeps running totals in three local
    ''' integers, which become the grey totals row after the loop.
    ''' </summary>
    Private Sub com_service(ByVal str As String)
        Dim dsPa As New DataSet
        Dim SUM_TARGET As Integer = 0
        Dim SUM_RESULT As Integer = 0
        Dim SUM_RESULT5 As Integer = 0

        ' Only the timestamp is read from this result, and Rows(0) assumes that report row exists.
        dsPa = Lc_Business3.SELECT_TABLE("DATE_START,DATE_END,D_UPDATE", _
                                              "l_reports_pro", " WHERE ROWID = '56'  ")
        Dim tmpdate As String = dsPa.Tables(0).Rows(0).Item("D_UPDATE")
        ' D_UPDATE must hold at least 14 characters in yyyyMMddHHmmss form. The first four
        ' characters are added to 543 as a number, then joined with the remaining ten. For
        ' example, "20230115093000" becomes "25660115093000", which is parsed with the current
        ' culture's calendar and shown as day, month name, year and time.
        Dim STR_DATE As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & (DateTime.ParseExact(((tmpdate.ToString.Substring(0, 4) + 543) & tmpdate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss") & ")"


        ' The data query runs only for "1". For any other value, dsPa still holds the
        ' l_reports_pro row read above.
        If str = "1" Then 'PCU
            ' With MySQL, RESULT1*100/TARGET gives NULL when TARGET is 0, so IFNULL shows '0.00'
            ' there. Otherwise FORMAT rounds to two places, so 45 of 60 gives "75.00".
            dsPa = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,TARGET,IFNULL(FORMAT(RESULT1*100/TARGET,2),'0.00') AS VALUE,RESULT1,RESULT2", _
                                              "r_report_mis", " WHERE GYEAR = '" & cbo1.SelectedValue & "' AND RPT_NO = '56' AND SUB_RPT = '1' ")
            tmpReportName = "การติดตามเยี่ยมบ้านผู้ป่วยเบาหวานและ/หรือความดันฯ<br> ปีงบประมาณ " & cbo1.SelectedValue & STR_DATE

        End If

        If dsPa.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsPa.Tables(0).Rows.Count - 1
                ' The label shows the code and the hospital name looked up for it, so "code :
                ' name".
                Dim strLabel As String = dsPa.Tables(0).Rows(i).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(dsPa.Tables(0).Rows(i).Item("LABEL"))
                Dim STR_TARGET1 As String = dsPa.Tables(0).Rows(i).Item("TARGET")
                Dim STR_RESULT1 As String = dsPa.Tables(0).Rows(i).Item("RESULT1")
                Dim STR_VALUE1 As String = dsPa.Tables(0).Rows(i).Item("VALUE")
                Dim STR_RESULT1_SUM As String = dsPa.Tables(0).Rows(i).Item("RESULT2")


                Dim bg As String = ""
                ' Odd row indexes get a blue background, which stripes every second data row.
                If i Mod 2 <> 0 Then
                    bg = " bgcolor ='#99CCFF' "
                Else
                    bg = ""
                End If

                ' The first row starts tmpHospName fresh with the table and header, replacing any
                ' markup left from an earlier report. Later rows are appended.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                                  "<tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย</td>" & _
                                  "<td align='center'>ดำเนินการ</td><td align='center'>ร้อยละ</td>" & _
                                  "<td align='center'>จำนวนครั้ง</td></tr>" & _
                                  "<td align='left'>" & strLabel & " </td>" & _
                                  "<td align='right'>" & STR_TARGET1 & "</td>" & _
                                  "<td align='right'>" & STR_RESULT1 & "</td>" & _
                                  "<td align='center'>" & STR_VALUE1 & "</td>" & _
                                  "<td align='right'>" & STR_RESULT1_SUM & "</td>" & _
                                  "</tr>"

                Else
                    tmpHospName = tmpHospName & _
                                      "<tr" & bg & ">" & _
                                      "<td align='left'>" & strLabel & " </td>" & _
                                      "<td align='right'>" & STR_TARGET1 & "</td>" & _
                                      "<td align='right'>" & STR_RESULT1 & "</td>" & _
                                      "<td align='center'>" & STR_VALUE1 & "</td>" & _
                                       "<td align='right'>" & STR_RESULT1_SUM & "</td>" & _
                                      "</tr>"
                End If

                ' The cells are kept as strings for display, and CInt converts them back so they
                ' can be summed for the totals row.
                SUM_TARGET = SUM_TARGET + CInt(STR_TARGET1)
                SUM_RESULT = SUM_RESULT + CInt(STR_RESULT1)
                SUM_RESULT5 = SUM_RESULT5 + CInt(STR_RESULT1_SUM)
            Next
        End If
        ' The footer percentage uses the summed counts, not an average of row percentages. For
        ' example, 90 done of 120 targeted gives 75.00. Integer "/" in VB yields a Double here.
        tmpHospName = tmpHospName & _
                      "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td>" & _
                      "<td align='right'>" & SUM_TARGET.ToString("#,##0") & "</td>" & _
                      "<td align='right'>" & SUM_RESULT.ToString("#,##0") & "</td>" & _
                      "<td align='center'>" & ((SUM_RESULT * 100) / SUM_TARGET).ToString("0.00") & "</td>" & _
                      "<td  align='right'>" & SUM_RESULT5.ToString("#,##0") & "</td>" & _
                      "</tr>"


        ' dsPa is handed on only when it has rows. An empty result goes to XML_WRITE_NULL instead.
        If dsPa.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dsPa)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Totals report 53 sub-report 2 for the selected year into one percentage and sends it to the
    ''' gauge writer. str1 is not used.
    ''' </summary>
    Private Sub MR01(ByVal str1 As String)

        Dim SUM1 As Double = 0
        Dim RESULT1 As Integer = 0
        Dim TARGET1 As Integer = 0
        Dim SPEED_VALUE As Double
        Dim STR_DATE As String
        Dim DateString1 As Date
        Dim SPEED_TXT As String
        Dim dsPa As New DataSet
        ' SUM without GROUP BY returns a single row over all hospitals, and the join to
        ' l_reports_pro supplies D_UPDATE in the same query.
        dsPa = Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT,D_UPDATE", _
                                        "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                        " WHERE RPT_NO = '53' AND SUB_RPT = '2' AND GYEAR = '" & cbo1.SelectedValue & "' ")

        If dsPa.Tables(0).Rows.Count > 0 Then
            TARGET1 = dsPa.Tables(0).Rows(0).Item("TARGET")
            RESULT1 = dsPa.Tables(0).Rows(0).Item("RESULT")
        End If
        ' This reads row 0 outside the count check and uses the same 543-year conversion as
        ' com_service.
        Dim tmpdate As String = dsPa.Tables(0).Rows(0).Item("D_UPDATE")
        STR_DATE = "<br>(ประมวลผลครั้งล่าสุดเมือ "
        DateString1 = DateTime.ParseExact(((tmpdate.ToString.Substring(0, 4) + 543) & tmpdate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        SPEED_TXT = STR_DATE & DateString1.ToString("d MMM yyyy HH:mm:ss") & ")"
        tmpReportName = "ร้อยละความครอบคลุมการรับวัคซีน หัด หัดเยอรมัน รณรงค์ (เฉพาะประชากรในเขตรับผิดชอบ)" & "<br>ปีงบประมาณ " & cbo1.SelectedValue & SPEED_TXT

        If TARGET1 > 0 Then
            ' For example, RESULT 310 of TARGET 400 gives 77.5.
            SPEED_VALUE = ((RESULT1 * 100) / TARGET1)
            ' Assigning the "0.00" string back to a Double rounds the value to two decimals, so
            ' 77.5 stays 77.5 and 66.666… becomes 66.67.
            SUM1 = SPEED_VALUE.ToString("0.00")

            ' The rounded percentage goes to the gauge together with the fixed values 50 and 75.
            ' The gauge is written only when the target is positive, which also avoids dividing by
            ' zero.
            XML_WRITE_GAUGE(SUM1, 50, 75)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
    ''' <summary>
    ''' Builds a per-hospital table for report 53 sub-report 2 with nine numeric columns, then
    ''' appends a totals row from a second aggregate query. str1 is not used.
    ''' </summary>
    Private Sub MR02(ByVal str1 As String)

        Dim ds As New DataSet
        ' The RESULT6 column shown is RESULT6 minus RESULT3, while RESULT_ALL adds the raw RESULT6
        ' to RESULT2 and RESULT5. For example, RESULT6 50, RESULT3 30, RESULT2 10 and RESULT5 5
        ' show 20 and 65.
        ds = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE," & _
                                      "D_UPDATE,RESULT1 AS RESULT,RESULT2 AS RESULT2,RESULT3 AS RESULT3," & _
                                      "RESULT4 AS RESULT4,RESULT5 AS RESULT5,RESULT6+RESULT2+RESULT5 AS RESULT_ALL,(RESULT6-RESULT3) AS RESULT6,TARGET AS TARGET", _
                                      "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                      " WHERE RPT_NO = '53' AND SUB_RPT = '2' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE  ")

        ' The title and timestamp are set only when rows exist, taking D_UPDATE from the first
        ' hospital row.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim tmpdate As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
            Dim STR_DATE As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            Dim DateString1 As Date = DateTime.ParseExact(((tmpdate.ToString.Substring(0, 4) + 543) & tmpdate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
            Dim SPEED_TXT As String = STR_DATE & DateString1.ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "ร้อยละความครอบคลุมการรับวัคซีน หัด หัดเยอรมัน รณรงค์ และการให้บริการ แยกรายหน่วยบริการ" & "<br>ปีงบประมาณ " & cbo1.SelectedValue & SPEED_TXT
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmp_label As String = ds.Tables(0).Rows(i).Item("LABEL")
                Dim bg As String = ""
                If i Mod 2 <> 0 Then
                    bg = " bgcolor ='#99CCFF' "
                Else
                    bg = ""
                End If


                ' Header cells follow the data order: TARGET, RESULT3, RESULT4, RESULT, VALUE,
                ' adjusted RESULT6, RESULT2, RESULT5, RESULT_ALL. Any column added must be added
                ' to the header, the first-row branch and the later-row branch.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                                  "<tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td>" & _
                                  "<td align='center'>เป้าหมาย (ในเขต)</td>" & _
                                  "<td align='center'>ดำเนินการเอง</td>" & _
                                  "<td align='center'>รับที่อื่น</td>" & _
                                  "<td align='center'>รวม</td>" & _
                                  "<td align='center'>ร้อยละ</td>" & _
                                  "<td align='center'>ประชากรในเขต<br>นอกกลุ่มเป้าหมาย</td>" & _
                                  "<td align='center'>ประชากร<br>นอกเขตฯ</td>" & _
                                  "<td align='center'>ต่างชาติ</td>" & _
                                  "<td align='center'>รวม</td>" & _
                                  "</tr>" & _
                                  "<td align='left'>" & tmp_label & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")) & " </td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT")).ToString("#,##0") & "</td>" & _
                                  "<td align='center'>" & ds.Tables(0).Rows(i).Item("VALUE") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT6")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT5")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT_ALL")).ToString("#,##0") & "</td>" & _
                                  "</tr>"
                Else
                    tmpHospName = tmpHospName & _
                                      "<tr" & bg & ">" & _
                                      "<td align='left'>" & tmp_label & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")) & " </td>" & _
                                      "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td>" & _
                      "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT")).ToString("#,##0") & "</td>" & _
                                  "<td align='center'>" & ds.Tables(0).Rows(i).Item("VALUE") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT6")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT5")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT_ALL")).ToString("#,##0") & "</td>" & _
                                      "</tr>"
                End If
            Next
        End If

        Dim ds1 As New DataSet
        ' With no GROUP BY, this returns one row for all hospitals. Its VALUE comes from the
        ' summed counts, so 45/50 and 10/50 total 55.00, not the 55 average of 90 and 20 only by
        ' coincidence.
        ds1 = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((SUM(RESULT1))*100/SUM(TARGET),2) AS VALUE," & _
                                      "SUM(RESULT1) AS RESULT,SUM(RESULT1) AS RESULT,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4," & _
                                      "SUM(RESULT5) AS RESULT5,SUM(RESULT6+RESULT2+RESULT5) AS RESULT_ALL," & _
                                      "SUM(TARGET) AS TARGET,SUM(RESULT6-RESULT3) AS RESULT6", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                      " WHERE RPT_NO = '53' AND SUB_RPT = '2'  AND GYEAR = '" & cbo1.SelectedValue & "'  ")
        ' The totals row is appended to whatever tmpHospName holds, including when ds had no rows.
        If ds1.Tables(0).Rows.Count > 0 Then
            tmpHospName = tmpHospName & _
                          "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("TARGET")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT3")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT4")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT")).ToString("#,##0") & "</td>" & _
                                  "<td align='center'>" & ds1.Tables(0).Rows(0).Item("VALUE") & "</td>" & _
                                  "<td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT6")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT2")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT5")).ToString("#,##0") & "</td>" & _
                                  "<td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT_ALL")).ToString("#,##0") & "</td>" & _
                          "</tr>"
        End If

        ' The per-hospital set ds, not the totals set, is what goes to XML_WRITE_SINGLE.
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(ds)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Lists the processing time of a fixed set of report rows, with a running number, in the
    ''' shared table field.
    ''' </summary>
    Private Sub data06()
        Dim dsp As New DataSet

        ' ORDER BY D_UPDATE lists the least recently processed report first, because the timestamp
        ' strings sort chronologically.
        dsp = Lc_Business3.SELECT_TABLE("REPORT_NAME AS LABEL,D_UPDATE", _
                                     "l_reports_pro", "  WHERE ROWID IN('27','28','43','31','53','47','48','49','37','40','55') ORDER BY D_UPDATE")
        tmpReportName = "รายงานแสดงการส่งข้อมุลจำแนกตามหน่วยบริการ"
        If dsp.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To dsp.Tables(0).Rows.Count - 1
                ' LABEL and VALUE1 are form fields, so after the loop they hold the last, most
                ' recently processed row.
                LABEL = dsp.Tables(0).Rows(i).Item("LABEL")
                Dim tmpdate As String = dsp.Tables(0).Rows(i).Item("D_UPDATE")
                Dim DateString1 As Date = DateTime.ParseExact(((tmpdate.ToString.Substring(0, 4) + 543) & tmpdate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
                VALUE1 = DateString1.ToString("d MMM yyyy HH:mm:ss")
                Dim bgcolor As String = ""
                If i Mod 2 <> 0 Then
                    bgcolor = " bgcolor ='#99CCFF' "
                Else
                    bgcolor = ""
                End If

                ' Row 0 writes the table and header, replacing earlier tmpHospName content. In "i
                ' + 1", the "+" binds before "&", so the first row shows 1.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                                  "<tr bgcolor='#CCCCCC'><td align='center'>ลำดับ</td>" & _
                                  "<td align='center'>รายการ รายงานที่ประมวลผล</td>" & _
                                  "<td align='center'>วันที่และเวลาประมวลผล</td>" & _
                                  "</tr>" & _
                                  "<td align='center'>" & i + 1 & "</td>" & _
                                  "<td align='left'>" & LABEL & " </td>" & _
                                  "<td align='center'>" & VALUE1 & "</td>" & _
                                  "</tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & bgcolor & ">" & _
                                  "<td align='center'>" & i + 1 & "</td>" & _
                                  "<td align='left'>" & LABEL & " </td>" & _
                                  "<td align='center'>" & VALUE1 & "</td>" & _
                                  "</tr>"
                End If
            Next
        End If

    End Sub

End Class
