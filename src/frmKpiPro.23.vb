' Builds KPI output for this form from precomputed rows in r_report_mis joined to l_reports_pro,
' filtered by the fiscal year chosen in cbo1. kpi_34_1 maps a code from "1" to "13" to one
' RPT_NO/SUB_RPT pair. It turns the rows into a per-hospital HTML table in tmpHospName with a
' caption in tmpReportName, then passes the DataSet to XML_WRITE_SINGLE. dt01 sums one report into
' a single percentage and passes it to XML_WRITE_GAUGE. Both escape the year text before placing
' it in the WHERE clause, read the processing time from D_UPDATE, and call XML_WRITE_NULL when
' there is nothing to show.
Imports System.Globalization
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

#Region "ตัวชี้วัดปีงบ 2557"
    'แผนส่งเสริ่มสุขภาพ 
    Private Sub kpi_34_1(ByVal str1 As String)
        ' Takes a report code in str1 and fills the caption, the HTML table and the chart data for
        ' one KPI. Only the codes "1" to "13" run a query. Across the branches only RPT_NO,
        ' SUB_RPT and the numerator behind VALUE and RESULT2 (RESULT4, RESULT5 or RESULT2) change.
        ' VALUE2 and RESULT always come from RESULT1.
        Dim objDs As New DataSet
        Dim DateUpdate As String
        Dim tmpUpdate As String
        Dim frmDate As Date
        ' Doubles backslashes and single quotes so the selected year can sit inside the quoted
        ' GYEAR literal. For example, O'1 becomes O''1.
        Dim tmpYear As String = Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''")
        ' Every branch keeps only rows with TARGET > 0, so the percentage never divides by zero,
        ' and groups by HOSPCODE to give one row per hospital. FORMAT(...,2) returns text rounded
        ' to two decimals: RESULT1 = 45 and TARGET = 60 give 45*100/60 = 75, shown as 75.00.
        If str1 = "1" Then
            'ร้อยละเด็ก 0-2 ปี ที่มีน้ำหนักตามเกณฑ์
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT4)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT4 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '1' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "2" Then
            'ร้อยละเด็ก 3-5 ปี ที่มีน้ำหนักตามเกณฑ์
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT4)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT4 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '4' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "3" Then
            'ร้อยละเด็ก 0-5 ปี ที่มีน้ำหนักตามเกณฑ์
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT4)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT4 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '10' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "4" Then
            'ร้อยละเด็ก 0-2 ปี ที่มีส่วนสูงตามเกณฑ์
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT4)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT4 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '2' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "5" Then
            'ร้อยละเด็ก 3-5 ปี ที่มีส่วนสูงตามเกณฑ์ 
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT4)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT4 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '5' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "6" Then
            'ร้อยละเด็ก 0-5 ปี ที่มีส่วนสูงตามเกณฑ์ 
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT4)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT4 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '11' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "7" Then
            'ร้อยละเด็ก 0-2 ปี ที่มีรูปร่างสมส่วน
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT5)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT5 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '3' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "8" Then
            'ร้อยละเด็ก 3-5 ปี ที่มีรูปร่างสมส่วน
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT5)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT5 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '6' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "9" Then
            'ร้อยละเด็ก 0-5 ปี ที่มีรูปร่างสมส่วน
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT5)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT5 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '12' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "10" Then
            'ร้อยละเด็ก 6-14 ปี ที่มีส่วนสูงตามเกณฑ์ 
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT4)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT4 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '8' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "11" Then
            'ร้อยละเด็ก 6-14 ปี ที่มีรูปร่างสมส่วน
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT5)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT5 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '45' AND SUB_RPT = '9' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "12" Then
            'ร้อยละเด็ก 0-5 ปี ที่มีพัฒนาการสมวัย
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT2)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT2 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '46' AND SUB_RPT = '1' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        ElseIf str1 = "13" Then
            'นมแม่
            objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE2,FORMAT((RESULT2)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,TARGET AS TARGET,RESULT2 AS RESULT2", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '47' AND SUB_RPT = '1' AND GYEAR = '" & tmpYear & "' AND TARGET > 0 GROUP BY HOSPCODE  ")
        End If
        ' The caption and the table are built only when at least one hospital row came back. The
        ' timestamp shown is taken from the first row's D_UPDATE alone.
        If objDs.Tables(0).Rows.Count > 0 Then
            ' D_UPDATE must hold at least 14 characters in yyyyMMddHHmmss order. The first four
            ' characters plus 543 is numeric addition under VB's implicit conversion, and & then
            ' rejoins the remaining ten characters. So 20140315103000 becomes 25570315103000
            ' before ParseExact reads it with the current culture.
            DateUpdate = objDs.Tables(0).Rows(0).Item("D_UPDATE")
            'แปลงวันที่จาก DB ให้อยู่ในรูปแบบที่แปลงเป็น Date ได้
            frmDate = Date.ParseExact((DateUpdate.ToString.Substring(0, 4) + 543) & DateUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
            ' The month name and the year text in this suffix come from the current culture's
            ' formatting.
            tmpUpdate = "<br>(ประมวลผลครั้งล่าสุดเมือ " + frmDate.ToString("d MMM yyyy HH:mm:ss") + ")"

            ' The caption wording mirrors the query branch for the same code. It appends the raw
            ' cbo1 value rather than the escaped tmpYear, followed by the timestamp line.
            If str1 = "1" Then
                tmpReportName = "ร้อยละเด็ก 0-2 ปี ที่มีน้ำหนักตามเกณฑ์ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "2" Then
                tmpReportName = "ร้อยละเด็ก 3-5 ปี ที่มีน้ำหนักตามเกณฑ์ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "3" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีน้ำหนักตามเกณฑ์ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "4" Then
                tmpReportName = "ร้อยละเด็ก 0-2 ปี ที่มีส่วนสูงตามเกณฑ์ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "5" Then
                tmpReportName = "ร้อยละเด็ก 3-5 ปี ที่มีส่วนสูงตามเกณฑ์ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "6" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีส่วนสูงตามเกณฑ์ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "7" Then
                tmpReportName = "ร้อยละเด็ก 0-2 ปี ที่มีรูปร่างสมส่วน แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "8" Then
                tmpReportName = "ร้อยละเด็ก 3-5 ปี ที่มีรูปร่างสมส่วน แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "9" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีรูปร่างสมส่วน แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "10" Then
                tmpReportName = "ร้อยละเด็ก 6-14 ปี ที่มีส่วนสูงตามเกณฑ์ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "11" Then
                tmpReportName = "ร้อยละเด็ก 6-14 ปี ที่มีรูปร่างสมส่วน แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "12" Then
                tmpReportName = "ร้อยละเด็ก 0-5 ปี ที่มีพัฒนาการสมวัย แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            ElseIf str1 = "13" Then
                tmpReportName = "ร้อยละเด็ก 0-6 เดือน ที่กินนมแม่ แยกรายหน่วยบริการ<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
            End If

            ' tmpHospName is rebuilt row by row. Index 0 restarts it with the header row and later
            ' rows append to it, so text left from an earlier call is replaced only when this call
            ' has rows.
            For i As Integer = 0 To objDs.Tables(0).Rows.Count - 1
                Dim tmpHosname As String
                ' The label joins the hospital code and the name returned by SELECT_NAME_HOSPITAL,
                ' giving "code : name".
                tmpHosname = objDs.Tables(0).Rows(i).Item("LABEL") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(objDs.Tables(0).Rows(i).Item("LABEL"))

                ' Counts go through CInt and the #,##0 pattern, so 12345 is shown as 12,345 with
                ' the current culture's separator. The two percentages, VALUE3 and VALUE5, keep
                ' the text the query already formatted.
                VALUE1 = CInt(objDs.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0")
                VALUE2 = CInt(objDs.Tables(0).Rows(i).Item("RESULT")).ToString("#,##0")
                VALUE3 = objDs.Tables(0).Rows(i).Item("VALUE2")
                VALUE4 = CInt(objDs.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0")
                VALUE5 = objDs.Tables(0).Rows(i).Item("VALUE")
                Dim tmpColor As String = ""
                ' Alternates row shading. Even indexes keep the default background and odd indexes
                ' get light blue, so rows 1, 3, 5 and so on are tinted.
                If i Mod 2 = 0 Then
                    tmpColor = ""
                Else
                    tmpColor = " bgcolor ='#99CCFF' "
                End If
                If i = 0 Then
                    ' Only the heading of the fifth column depends on the code. Codes 12 and 13
                    ' name their own measure, and every other code shares the combined heading.
                    If str1 = "12" Then
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย</td><td align='center'>ดำเนินการ</td><td align='center'>ร้อยละ</td><td align='center'>พัฒนาการสมวัย</td><td align='center'>ร้อยละ</td></tr><td align='left'>" & tmpHosname & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE3 & "</td></td><td align='right'>" & VALUE4 & "</td><td align='center'>" & VALUE5 & "</td></tr>"
                    ElseIf str1 = "13" Then
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย</td><td align='center'>ดำเนินการ</td><td align='center'>ร้อยละ</td><td align='center'>กินนมแม่</td><td align='center'>ร้อยละ</td></tr><td align='left'>" & tmpHosname & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE3 & "</td></td><td align='right'>" & VALUE4 & "</td><td align='center'>" & VALUE5 & "</td></tr>"
                    Else
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย</td><td align='center'>ดำเนินการ</td><td align='center'>ร้อยละ</td><td align='center'>ตามเกณฑ์/สมส่วน</td><td align='center'>ร้อยละ</td></tr><td align='left'>" & tmpHosname & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE3 & "</td></td><td align='right'>" & VALUE4 & "</td><td align='center'>" & VALUE5 & "</td></tr>"
                    End If
                Else
                    ' Each later row repeats the six-cell layout of the first data row, adding the
                    ' alternating background.
                    tmpHospName = tmpHospName & "<tr" & tmpColor & "><td align='left'>" & tmpHosname & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE3 & "</td></td><td align='right'>" & VALUE4 & "</td><td align='center'>" & VALUE5 & "</td></tr>"
                End If
            Next
        End If

        ' Chart data is written from the whole DataSet when it has rows. Otherwise XML_WRITE_NULL
        ' is called and the caption and table fields keep whatever they held before.
        If objDs.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(objDs)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Computes one overall percentage for report 53, sub-report 1, by summing TARGET and RESULT1
    ''' over every row of the selected year. The result is shown through XML_WRITE_GAUGE.
    ''' </summary>
    Private Sub dt01(ByVal str1 As String)
        Dim objDs As DataSet
        ' TARGET and RESULT start at zero, so the TARGET > 0 test below sends the case with no
        ' figures to XML_WRITE_NULL.
        Dim TARGET As Integer = 0
        Dim RESULT As Integer = 0
        Dim VALUE As Double = 0.00
        Dim PERCENT1 As Double
        Dim DateUpdate As String
        Dim tmpUpdate As String
        Dim frmDate As Date
        Dim tmpYear As String = Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''")
        objDs = New DataSet
        ' The query aggregates without GROUP BY, so it returns a single summary row. D_UPDATE
        ' comes along as a non-aggregated column.
        objDs = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(TARGET) AS TARGET,SUM(RESULT1) AS RESULT,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '53' AND SUB_RPT = '1' AND GYEAR = '" & tmpYear & "' ")
        If objDs.Tables(0).Rows.Count > 0 Then
            TARGET = objDs.Tables(0).Rows(0).Item("TARGET")
            RESULT = objDs.Tables(0).Rows(0).Item("RESULT")
        End If
        ' Uses the same timestamp conversion as kpi_34_1: the four-digit year plus 543, joined to
        ' the remaining ten characters and parsed as yyyyMMddHHmmss.
        DateUpdate = objDs.Tables(0).Rows(0).Item("D_UPDATE")
        'แปลงวันที่จาก DB ให้อยู่ในรูปแบบที่แปลงเป็น Date ได้
        frmDate = Date.ParseExact((DateUpdate.ToString.Substring(0, 4) + 543) & DateUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        tmpUpdate = "<br>(ประมวลผลครั้งล่าสุดเมือ " + frmDate.ToString("d MMM yyyy HH:mm:ss") + ")"

        ' The caption appends the raw cbo1 value and the processing-time line built above.
        tmpReportName = "ร้อยละความครอบคลุมการรับวัคซีน คอตีบ บาดทะยัก รณรงค์ (เฉพาะประชากรในเขตรับผิดชอบ)<br>ปีงบประมาณ " & cbo1.SelectedValue & tmpUpdate
        If TARGET > 0 Then
            ' RESULT = 823 and TARGET = 1000 give 82300 / 1000 = 82.3. The / operator returns a
            ' Double, so no integer truncation happens here.
            PERCENT1 = (RESULT * 100) / TARGET
            ' Rounds by going through text: 82.3 becomes "82.30" and converts back to the Double
            ' VALUE as 82.3, while 66.6667 would become 66.67.
            VALUE = PERCENT1.ToString("0.00")
            ' The two arguments after VALUE are fixed at 50 and 75 and do not depend on the data.
            XML_WRITE_GAUGE(VALUE, 50, 75)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

End Class
