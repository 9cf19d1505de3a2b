' Builds one of two per-hospital percentage tables for report 42, picked by the string argument,
' for the fiscal year selected in cbo1. It queries one row per HOSPCODE through
' ClsBusiness3.Lc_Business3.SELECT_TABLE and turns each row into HTML in the shared tmpHospName
' field. A second, ungrouped query then appends a grand-total row. The title and the latest
' processing time go into tmpReportName. The per-hospital DataSet is then passed to
' XML_WRITE_SINGLE, or XML_WRITE_NULL is called when no rows come back, in which case
' tmpReportName and tmpHospName keep their earlier text.
Imports System.Data.OleDb
Imports System.Globalization
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

#Region "Report 42_1"

    '___________รายงาน anc__________
    Private Sub anc_02(ByVal str As String)

        Dim dt1 As New DataSet
        ' "1" reads SUB_RPT 1 and "2" reads SUB_RPT 7; these are the only values that fill dt1.
        ' FORMAT(...,2) returns the percentage as text with two decimals, and IFNULL turns a NULL
        ' quotient, such as one from a NULL divisor, into 0.00. Example: RESULT2 45 and TARGET 60
        ' give 45*100/60 = 75.00 for both VALUE and VALUE2.
        If str = "1" Then
            dt1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT2)*100/TARGET,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT2)*100/TARGET,2),0.00) AS VALUE2,DATE_START,DATE_END,D_UPDATE,RESULT1 AS RESULT,RESULT2,TARGET AS TARGET", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '42' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE   ")
        ElseIf str = "2" Then
            ' RESULT1 is the target, RESULT2 the full-year result and RESULT3 the first six
            ' months, so MONTH2 = RESULT2 - RESULT3 is the second half. Example: RESULT1 200,
            ' RESULT2 150 and RESULT3 90 give MONTH1 90, MONTH2 60, VALUE 75.00, VALUE2 45.00 and
            ' VALUE3 30.00.
            dt1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,IFNULL(FORMAT((RESULT2)*100/RESULT1,2),0.00) AS VALUE,IFNULL(FORMAT((RESULT3)*100/RESULT1,2),0.00) AS VALUE2,IFNULL(FORMAT((RESULT2-RESULT3)*100/RESULT1,2),0.00) AS VALUE3,D_UPDATE,RESULT2,RESULT3 AS MONTH1,RESULT2 - RESULT3 AS MONTH2,RESULT1 AS TARGET", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '42' AND SUB_RPT = '7' AND GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HOSPCODE   ")
        End If
        If (dt1.Tables(0).Rows.Count > 0) Then
            ' The processing time is read from the first row only and must be a string of at least
            ' 14 digits in yyyyMMddHHmmss order.
            Dim sDate As String = dt1.Tables(0).Rows(0).Item("D_UPDATE") 'แสดงวันที่ประมวลผลข้อมูลล่าสุด
            Dim sUpdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            '//parse string to date
            Dim dateTime As DateTime = DateTime.ParseExact((CDbl((sDate.ToString).Substring(0, 4)) + 543) & _
            (sDate.ToString).Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture) 'Convert แปลง ค.ศ. เป็น พ.ศ.
            Dim sNewUpdate As String = sUpdate & dateTime.ToString("d MMM yyyy HH:mm:ss") & ")"

            If (str = "1") Then


                tmpReportName = "ร้อยละการฝากครรภ์ครั้งแรกน้อยกว่า 12 สัปดาห์ แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & sNewUpdate
                For f As Integer = 0 To dt1.Tables(0).Rows.Count - 1

                    Dim LABEL As String = dt1.Tables(0).Rows(f).Item("LABEL")
                    Dim tmpBGColor As String = ""
                    ' Odd rows (f = 1, 3, ...) get a light blue background, so the shading
                    ' alternates from row to row.
                    If Not (f Mod 2 = 0) Then

                        tmpBGColor = " bgcolor ='#99CCFF' "
                    Else
                        tmpBGColor = ""
                    End If
                    ' Only the first row opens the table and writes the header. Later rows are
                    ' appended to tmpHospName, so this branch is what drops any text left from an
                    ' earlier report.
                    If f = 0 Then
                        ' Counts are cast with CInt and shown with thousands separators, so 1234
                        ' becomes 1,234. The percentage cells take the text already formatted by
                        ' the query. Each row looks up the hospital name from its code through
                        ' ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL.
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย</td><td align='center'>ดำเนินการ<br>(รวมความครอบคลุม)</td><td align='center'>ร้อยละ</td><td align='center'>ดำเนินการเอง</td><td align='center'>ร้อยละ</td></tr><td align='left'>" & LABEL & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt1.Tables(0).Rows(f).Item("LABEL")) & " </td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("RESULT")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("RESULT2")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE2") & "</td></tr>"
                    Else
                        tmpHospName = tmpHospName & "<tr" & tmpBGColor & "><td align='left'>" & LABEL & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt1.Tables(0).Rows(f).Item("LABEL")) & " </td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("RESULT")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("RESULT2")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE2") & "</td></tr>"
                    End If
                Next

                ' Without GROUP BY this query sums over all hospitals for the year and computes
                ' the percentage from the sums, not from an average of the row percentages.
                ' Example: targets 60 and 40 with RESULT2 of 45 and 20 give 65*100/100 = 65.00.
                Dim dt2 As New DataSet
                dt2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT6,FORMAT(SUM(RESULT1)*100/SUM(TARGET),2) AS VALUE,SUM(RESULT2) AS RESULT2,FORMAT(SUM(RESULT2)*100/SUM(TARGET),2) AS VALUE2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '42' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                If dt2.Tables(0).Rows.Count > 0 Then
                    tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & CInt(dt2.Tables(0).Rows(0).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(dt2.Tables(0).Rows(0).Item("RESULT6")).ToString("#,##0") & "</td><td align='center'>" & dt2.Tables(0).Rows(0).Item("VALUE") & "</td><td align='right'>" & CInt(dt2.Tables(0).Rows(0).Item("RESULT2")).ToString("#,##0") & "</td><td align='center'>" & dt2.Tables(0).Rows(0).Item("VALUE2") & "</td></tr>"
                End If
            ElseIf (str = "2") Then
                tmpReportName = "ร้อยละการฝากครรภ์ตามเกณฑ์คุณภาพ แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & sNewUpdate

                For f As Integer = 0 To dt1.Tables(0).Rows.Count - 1

                    Dim LABEL As String = dt1.Tables(0).Rows(f).Item("LABEL")
                    Dim tmpBGColor As String = ""
                    If Not (f Mod 2 = 0) Then

                        tmpBGColor = " bgcolor ='#99CCFF' "
                    Else
                        tmpBGColor = ""
                    End If
                    If f = 0 Then
                        ' The columns run target, first-half count with VALUE2, second-half count
                        ' with VALUE3, then full-year RESULT2 with VALUE. This is not the order of
                        ' the fields in the query.
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย</td><td align='center'>ผลงาน<br>6 เดือนแรก</td><td align='center'>ร้อยละ</td><td align='center'>ผลงาน<br>6 เดือนหลัง</td><td align='center'>ร้อยละ</td><td align='center'>รวม</td><td align='center'>ร้อยละ</td></tr><td align='left'>" & LABEL & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt1.Tables(0).Rows(f).Item("LABEL")) & " </td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("MONTH1")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE2") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("MONTH2")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE3") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("RESULT2")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE") & "</td></tr>"
                    Else
                        tmpHospName = tmpHospName & "<tr" & tmpBGColor & "><td align='left'>" & LABEL & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dt1.Tables(0).Rows(f).Item("LABEL")) & " </td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("MONTH1")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE2") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("MONTH2")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE3") & "</td><td align='right'>" & CInt(dt1.Tables(0).Rows(f).Item("RESULT2")).ToString("#,##0") & "</td><td align='center'>" & dt1.Tables(0).Rows(f).Item("VALUE") & "</td></tr>"
                    End If
                Next

                Dim dt2 As New DataSet
                ' This query uses the same SUB_RPT 7 filter and the same IFNULL guard as the
                ' per-hospital query, with SUM(RESULT1) as the combined target, so the total row
                ' lines up with the rows above it.
                dt2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT1) AS TARGET,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS MONTH1,SUM(RESULT2) - SUM(RESULT3) AS MONTH2,IFNULL(FORMAT(SUM(RESULT2)*100/SUM(RESULT1),2),0.00) AS VALUE,IFNULL(FORMAT(SUM(RESULT3)*100/SUM(RESULT1),2),0.00) AS VALUE2,IFNULL(FORMAT((SUM(RESULT2) - SUM(RESULT3))*100/SUM(RESULT1),2),0.00) AS VALUE3", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '42' AND SUB_RPT = '7' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                If dt2.Tables(0).Rows.Count > 0 Then
                    tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & CInt(dt2.Tables(0).Rows(0).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(dt2.Tables(0).Rows(0).Item("MONTH1")).ToString("#,##0") & "</td><td align='center'>" & dt2.Tables(0).Rows(0).Item("VALUE2") & "</td><td align='right'>" & CInt(dt2.Tables(0).Rows(0).Item("MONTH2")).ToString("#,##0") & "</td><td align='center'>" & dt2.Tables(0).Rows(0).Item("VALUE3") & "</td><td align='right'>" & CInt(dt2.Tables(0).Rows(0).Item("RESULT2")).ToString("#,##0") & "</td><td align='center'>" & dt2.Tables(0).Rows(0).Item("VALUE") & "</td></tr>"
                End If
            End If
        End If
        ' Only the per-hospital DataSet is passed on; dt2 is used just for the HTML total row.
        If dt1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(dt1)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

#End Region

End Class
