' Builds two HTML report tables for the form, each listing one row per hospital code from
' r_report_mis joined to l_reports_pro for the fiscal year chosen in cbo1, followed by a grey
' totals row. Each routine first runs a per-hospital query and takes the processing timestamp from
' its first row to build the heading in tmpReportName. It accumulates the table rows in
' tmpHospName, and a second aggregate query then appends the totals. The per-hospital DataSet is
' finally passed to XML_WRITE_SINGLE, or XML_WRITE_NULL is called when it is empty. SqlValue
' escapes the year value spliced into each SQL text.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient


Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns value into a string, where Nothing becomes empty through the concatenation. It then
    ''' escapes quotes and other special characters with MySqlHelper.EscapeString, so the result can
    ''' sit inside a single-quoted SQL literal such as the GYEAR filters below.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        Return MySqlHelper.EscapeString("" & value)
    End Function

#Region "ร้อยละความครอบคลุมการรับวัคซีน คอตีบ บาดทะยัก รณรงค์ และการให้บริการ แยกรายหน่วยบริการ"
    ''' <summary>
    ''' Report 53, sub-report 1: per hospital, shows target, counts and the percentage
    ''' RESULT1*100/TARGET, rounded by MySQL FORMAT to two decimals, so RESULT1 45 of TARGET 60
    ''' gives '75.00'. RESULT6 is shown as RESULT6-RESULT3, so 100 and 30 show 70, while RESULT_ALL
    ''' adds the unadjusted RESULT6 to RESULT2 and RESULT5.
    ''' </summary>
    Private Sub dt02(ByVal str1 As String)
        Dim ds As New DataSet
        Dim D_UPDATE, c_like, TEMPMNTH, H_NAME, H_CODE2 As String
        Dim T1, T2, T3, T4, T5, T6, COLMUNGRAPH, ALL_PEOPLE, RESULT, NPOP, POPALL As Integer
        ' One row per HOSPCODE for the GYEAR selected in cbo1; D_UPDATE is read from the first row
        ' only and used as the processing time for the whole report.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((RESULT1)*100/TARGET,2) AS VALUE,D_UPDATE,RESULT1 AS RESULT,RESULT2 AS RESULT2,RESULT3 AS RESULT3,RESULT4 AS RESULT4,RESULT5 AS RESULT5,RESULT6+RESULT2+RESULT5 AS RESULT_ALL,(RESULT6-RESULT3) AS RESULT6,TARGET AS TARGET", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '53' AND SUB_RPT = '1' AND GYEAR = '" & SqlValue(cbo1.SelectedValue) & "' GROUP BY HOSPCODE  ")
        If ds.Tables(0).Rows.Count > 0 Then
            D_UPDATE = ds.Tables(0).Rows(0).Item("D_UPDATE")
            ' D_UPDATE must hold at least 14 characters as yyyyMMddHHmmss, or Substring throws.
            ' Its year is shifted by 543 to the Buddhist era before parsing, so 20230115083000
            ' becomes 25660115083000. The parse reads that year through the calendar of
            ' CurrentCulture, so the heading date depends on the culture the program runs under.
            Dim CurDate As Date = Date.ParseExact((CDbl(D_UPDATE.ToString.Substring(0, 4)) + 543) & D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim DateInThai = "<br>(ประมวลผลครั้งล่าสุดเมือ " + CurDate.ToString("d MMM yyyy HH:mm:ss") + ")"
            tmpReportName = "ร้อยละความครอบคลุมการรับวัคซีน คอตีบ บาดทะยัก รณรงค์ และการให้บริการ แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & DateInThai
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                H_CODE2 = ds.Tables(0).Rows(i).Item("LABEL")
                c_like = ""
                ' Odd-indexed rows get a light blue background so rows alternate colours; the
                ' first row (index 0) never does.
                If i Mod 2 <> 0 Then
                    c_like = " bgcolor ='#99CCFF' "
                Else
                    c_like = ""
                End If

                ' The first row also starts tmpHospName afresh with the table tag and header,
                ' replacing any earlier report; later rows are appended. When the query returns no
                ' rows, tmpHospName is left as it was and the totals row below is added to it.
                If i = 0 Then
                    ' Cells follow header order: target, RESULT3, RESULT4, RESULT, percentage,
                    ' adjusted RESULT6, RESULT2, RESULT5, RESULT_ALL. Counts go through CInt and
                    ' '#,##0' for thousands separators, while VALUE is already text from FORMAT.
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เป้าหมาย (ในเขต)</td><td align='center'>ดำเนินการเอง</td><td align='center'>รับที่อื่น</td><td align='center'>รวม</td><td align='center'>ร้อยละ</td><td align='center'>ประชากรในเขต<br>นอกกลุ่มเป้าหมาย</td><td align='center'>ประชากร<br>นอกเขตฯ</td><td align='center'>ต่างชาติ</td><td align='center'>รวม</td></tr><td align='left'>" & H_CODE2 & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")) & " </td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT")).ToString("#,##0") & "</td><td align='center'>" & ds.Tables(0).Rows(i).Item("VALUE") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT6")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT5")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT_ALL")).ToString("#,##0") & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & c_like & "><td align='left'>" & H_CODE2 & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")) & " </td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT")).ToString("#,##0") & "</td><td align='center'>" & ds.Tables(0).Rows(i).Item("VALUE") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT6")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT5")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT_ALL")).ToString("#,##0") & "</td></tr>"
                End If
            Next i
        End If
        Dim ds1 As New DataSet
        ' Same columns summed over every hospital with no GROUP BY, so MySQL returns a single row.
        ' The percentage is recomputed from the summed RESULT1 and TARGET rather than averaged:
        ' hospitals at 45/60 and 15/40 give 60*100/100 = '60.00'.
        ds1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((SUM(RESULT1))*100/SUM(TARGET),2) AS VALUE,SUM(RESULT1) AS RESULT,SUM(RESULT1) AS RESULT,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5,SUM(RESULT6+RESULT2+RESULT5) AS RESULT_ALL,SUM(TARGET) AS TARGET,SUM(RESULT6-RESULT3) AS RESULT6", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '53' AND SUB_RPT = '1'  AND GYEAR = '" & SqlValue(cbo1.SelectedValue) & "'  ")
        If ds1.Tables(0).Rows.Count > 0 Then
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("TARGET")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT3")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT4")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT")).ToString("#,##0") & "</td><td align='center'>" & ds1.Tables(0).Rows(0).Item("VALUE") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT6")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT2")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT5")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT_ALL")).ToString("#,##0") & "</td></tr>"
        End If
        ' Which writer runs depends only on the per-hospital result, not on the totals query.
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(ds)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

#Region "รายงานผลการดำเนินกงานวัคซีนไข้หวัดใหญ่ แยกรายหน่วยบริการ"
    ''' <summary>
    ''' Report 57: per hospital, four category counts RESULT2 to RESULT5, a remainder OTHER and the
    ''' overall RESULT1 in the last column. OTHER = RESULT1 - (RESULT2+RESULT3+RESULT4+RESULT5), so
    ''' 200 - (50+40+30+20) = 60.
    ''' </summary>
    Private Sub FLU(ByVal str1 As String)
        Dim ds As New DataSet
        Dim D_UPDATE, c_like, TEMPMNTH, H_NAME, H_CODE2 As String
        Dim T1, T2, T3, T4, T5, T6, COLMUNGRAPH, ALL_PEOPLE, RESULT, NPOP, POPALL As Integer
        ' No SUB_RPT filter here, unlike dt02, so rows of every sub-report of 57 fall into the
        ' per-hospital grouping.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,D_UPDATE,RESULT1 AS VALUE,RESULT2 AS RESULT2,RESULT3 AS RESULT3,RESULT4 AS RESULT4,RESULT5 AS RESULT5,(RESULT1-(RESULT2+RESULT3+RESULT4+RESULT5)) AS OTHER", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '57' AND GYEAR = '" & SqlValue(cbo1.SelectedValue) & "' GROUP BY HOSPCODE  ")
        If ds.Tables(0).Rows.Count > 0 Then
            D_UPDATE = ds.Tables(0).Rows(0).Item("D_UPDATE")
            ' Same timestamp handling as dt02: the first row's D_UPDATE, year plus 543, parsed
            ' through CurrentCulture.
            Dim CurDate As Date = Date.ParseExact((CDbl(D_UPDATE.ToString.Substring(0, 4)) + 543) & D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim DateInThai = "<br>(ประมวลผลครั้งล่าสุดเมือ " + CurDate.ToString("d MMM yyyy HH:mm:ss") + ")"
            tmpReportName = "รายงานผลการดำเนินกงานวัคซีนไข้หวัดใหญ่ แยกรายหน่วยบริการ<br>ปีงบประมาณ " & cbo1.SelectedValue & DateInThai
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                H_CODE2 = ds.Tables(0).Rows(i).Item("LABEL")
                c_like = ""
                If i Mod 2 <> 0 Then
                    c_like = " bgcolor ='#99CCFF' "
                Else
                    c_like = ""
                End If

                If i = 0 Then
                    ' OTHER is written without CInt or number formatting, so it appears as the
                    ' database returns it; the other counts use '#,##0'.
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>เด็ก 6 เดือน-2 ปี</td><td align='center'>ผู้ป่วยเบาหวาน</td><td align='center'>ผู้ป่วยหอบหืด</td><td align='center'>อายุ 65 ปี ขึ้นไป</td><td align='center'>อื่นๆ</td><td align='center'>รวม</td></tr><td align='left'>" & H_CODE2 & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")) & " </td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT5")).ToString("#,##0") & "</td><td align='center'>" & ds.Tables(0).Rows(i).Item("OTHER") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("VALUE")).ToString("#,##0") & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & c_like & "><td align='left'>" & H_CODE2 & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL")) & " </td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT2")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT3")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT4")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("RESULT5")).ToString("#,##0") & "</td><td align='center'>" & ds.Tables(0).Rows(i).Item("OTHER") & "</td><td align='right'>" & CInt(ds.Tables(0).Rows(i).Item("VALUE")).ToString("#,##0") & "</td></tr>"
                End If
            Next i
        End If
        Dim ds1 As New DataSet
        ' Totals: VALUE is FORMAT(SUM(RESULT1),2), a two-decimal text value that CInt converts
        ' back for the last cell. OTHER subtracts the summed categories from the summed RESULT1,
        ' which equals adding up each hospital's OTHER.
        ds1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,FORMAT((SUM(RESULT1)),2) AS VALUE,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5,SUM(RESULT1) - SUM(RESULT2+RESULT3+RESULT4+RESULT5) AS OTHER", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '57'   AND GYEAR = '" & SqlValue(cbo1.SelectedValue) & "'  ")
        If ds1.Tables(0).Rows.Count > 0 Then
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT2")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT3")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT4")).ToString("#,##0") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("RESULT5")).ToString("#,##0") & "</td><td align='center'>" & ds1.Tables(0).Rows(0).Item("OTHER") & "</td><td align='right'>" & CInt(ds1.Tables(0).Rows(0).Item("VALUE")).ToString("#,##0") & "</td></tr>"
        End If
        ' As in dt02, the choice of writer rests on the per-hospital rows alone.
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(ds)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

End Class
