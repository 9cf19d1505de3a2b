' Builds chart and table reports for outpatient visits and for diseases under surveillance, one
' routine per report variant. Each routine reads a processing timestamp from l_reports_pro and
' formats it into a title suffix. It then sets tmpReportName and queries through
' Lc_Business3.SELECT_TABLE, with or without a hospital filter depending on chk3. Finally it
' passes the DataSet to an XML_WRITE_* routine, or to XML_WRITE_NULL when no rows come back. cbo1
' supplies the selected year and cboHosp the hospital code and display text.
Imports FenvaTro.ClsBusiness3
Imports System.IO.File
Imports System.Xml.XPath
Imports System.Globalization
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Monthly percentage split of outpatient visits across three resident categories (OP1, OP2,
    ''' OP3) for the single year chosen in cbo1.
    ''' </summary>
    Private Sub opvisit_persontype02()
        Dim data1 As New DataSet
        Dim data2 As New DataSet
        ' Rows(0) is read without a row-count check, so the l_reports_pro row with ROWID 3 must
        ' exist and D_UPDATE must hold at least 14 characters.
        data2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '3'  ")
        Dim dtup As String = data2.Tables(0).Rows(0)("D_UPDATE")
        ' The first four characters are added to 543 as a number, and the remaining ten characters
        ' are appended. For example, "20190315143000" becomes "25620315143000", which is parsed as
        ' yyyyMMddHHmmss and shown as "15 Mar 2562 14:30:00", with the month name taken from the
        ' current culture.
        Dim dup As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((dtup.ToString.Substring(0, 4) + 543) & dtup.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        ' When chk3 is ticked, the query is restricted to the hospital in cboHosp and its name is
        ' added to the title; otherwise rows from every hospital are summed together.
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (รายเดือน)<br>" & cboHosp.Text & dup
            ' Each value is a share of OP1+OP2+OP3, rounded by FORMAT to two decimals. For
            ' example, sums of 30, 60 and 10 give 30.00, 60.00 and 10.00. MONTH_SERV such as
            ' "201903" joins month "03" and yields a label of the month name followed by 2562.
            data1 = Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(MONTH_SERV,1,4)+543) AS LABEL,FORMAT(SUM(OP1)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE1,FORMAT(SUM(OP2)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE2,FORMAT(SUM(OP3)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR = '" & cbo1.SelectedValue & "'  AND HCODE = '" & cboHosp.SelectedValue & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV")
        Else
            tmpReportName = "แผนภูมิแสดงร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (รายเดือน)" & dup
            data1 = Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(MONTH_SERV,1,4)+543) AS LABEL,FORMAT(SUM(OP1)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE1,FORMAT(SUM(OP2)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE2,FORMAT(SUM(OP3)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR = '" & cbo1.SelectedValue & "'  GROUP BY MONTH_SERV ORDER BY MONTH_SERV")
        End If
        ' Any non-empty result goes to the three-series writer with the three category captions in
        ' VALUE1 to VALUE3 order.
        If data1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(data1, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Raw visit counts per fiscal year for the three resident categories, covering the selected
    ''' year and earlier years as far back as three years before it.
    ''' </summary>
    Private Sub opvisit_persontype03()
        Dim data1 As New DataSet
        Dim data2 As New DataSet
        data2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '3'  ")
        Dim dtup As String = data2.Tables(0).Rows(0)("D_UPDATE")
        Dim dup As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((dtup.ToString.Substring(0, 4) + 543) & dtup.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (ปีงบประมาณ)<br>" & cboHosp.Text & dup
            ' SelectedValue minus 3 is computed numerically and then compared as text. For
            ' example, selecting 2562 gives GYEAR >= '2559', and one label is produced per GYEAR
            ' group.
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ ',GYEAR) AS LABEL,SUM(OP1) AS VALUE1,SUM(OP2) AS VALUE2,SUM(OP3) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE HCODE = '" & cboHosp.SelectedValue & "' AND GYEAR >= '" & cbo1.SelectedValue - 3 & "'  GROUP BY GYEAR  ")
        Else
            tmpReportName = "แผนภูมิแสดงร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (ปีงบประมาณ)" & dup
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ ',GYEAR) AS LABEL,SUM(OP1) AS VALUE1,SUM(OP2) AS VALUE2,SUM(OP3) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR >= '" & cbo1.SelectedValue - 3 & "' GROUP BY GYEAR   ")
        End If
        If data1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(data1, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same year window and grouping as opvisit_persontype03, but each category is expressed as a
    ''' percentage of the year's total instead of a raw count.
    ''' </summary>
    Private Sub opvisit_persontype04()
        Dim data1 As New DataSet
        Dim data2 As New DataSet
        data2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '3'  ")
        Dim dtup As String = data2.Tables(0).Rows(0)("D_UPDATE")
        Dim dup As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((dtup.ToString.Substring(0, 4) + 543) & dtup.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (ปีงบประมาณ)<br>" & cboHosp.Text & dup
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ ',GYEAR) AS LABEL,FORMAT(SUM(OP1)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE1,FORMAT(SUM(OP2)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE2,FORMAT(SUM(OP3)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE HCODE = '" & cboHosp.SelectedValue & "' AND GYEAR >= '" & cbo1.SelectedValue - 3 & "'  GROUP BY GYEAR  ")
        Else
            tmpReportName = "แผนภูมิแสดงร้อยละการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (ปีงบประมาณ)" & dup
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ ',GYEAR) AS LABEL,FORMAT(SUM(OP1)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE1,FORMAT(SUM(OP2)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE2,FORMAT(SUM(OP3)*100/(SUM(OP1+OP2+OP3)),2) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR >= '" & cbo1.SelectedValue - 3 & "' GROUP BY GYEAR   ")
        End If
        If data1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(data1, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Monthly case counts for one disease, with str1 spliced into the WHERE clause as a raw SQL
    ''' condition and str2 used only in the title.
    ''' </summary>
    Private Sub op_surveil(ByVal str1 As String, ByVal str2 As String)
        Dim data1 As New DataSet
        Dim data2 As New DataSet
        data2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '29'  ")
        Dim dtup As String = data2.Tables(0).Rows(0)("D_UPDATE")
        Dim dup As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((dtup.ToString.Substring(0, 4) + 543) & dtup.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรค " & str2 & "<br>" & cboHosp.Text & dup
            ' Pivots three years into columns by summing RESULT6 only where RESULT2 equals that
            ' year. For example, with 2562 selected, VALUE1, VALUE2 and VALUE3 hold 2560, 2561 and
            ' 2562. ORDER BY A.ROWID+0 forces a numeric rather than text sort of the month rows.
            data1 = Lc_Business3.SELECT_TABLE("MONTH_ID, MONTH_NAME AS LABEL,SUM(CASE WHEN RESULT2 = '" & cbo1.SelectedValue - 2 & "' THEN RESULT6 ELSE 0 END) VALUE1,SUM(CASE WHEN RESULT2 = '" & cbo1.SelectedValue - 1 & "' THEN RESULT6 ELSE 0 END)VALUE2,SUM(CASE WHEN RESULT2 = '" & cbo1.SelectedValue & "' THEN RESULT6 ELSE 0 END) VALUE3", "l_month A LEFT JOIN r_report_all B ON(A.MONTH_ID = RESULT3)", " WHERE B.HOSPCODE = '" & cboHosp.SelectedValue & "'  AND " & str1 & " AND RPT_NO = '29' GROUP BY MONTH_ID ORDER BY A.ROWID+0 ")
        Else
            tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรค " & str2 & "<br>" & dup
            data1 = Lc_Business3.SELECT_TABLE("MONTH_ID, MONTH_NAME AS LABEL,SUM(CASE WHEN RESULT2 = '" & cbo1.SelectedValue - 2 & "' THEN RESULT6 ELSE 0 END) VALUE1,SUM(CASE WHEN RESULT2 = '" & cbo1.SelectedValue - 1 & "' THEN RESULT6 ELSE 0 END)VALUE2,SUM(CASE WHEN RESULT2 = '" & cbo1.SelectedValue & "' THEN RESULT6 ELSE 0 END) VALUE3", "l_month A LEFT JOIN r_report_all B ON(A.MONTH_ID = RESULT3)", " WHERE " & str1 & " AND RPT_NO = '29' GROUP BY MONTH_ID ORDER BY A.ROWID+0 ")
        End If
        If data1.Tables(0).Rows.Count > 0 Then
            ' The series captions are the same three year numbers used in the CASE columns, so
            ' each legend entry matches its column.
            XML_WRITE_MULTI3(data1, cbo1.SelectedValue - 2, cbo1.SelectedValue - 1, cbo1.SelectedValue)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Top-N surveillance diagnoses for the selected year, where str1 is both the N shown in the
    ''' title and the SQL LIMIT. Rows are ranked by summed RESULT6, with summed RESULT5 as the
    ''' second series.
    ''' </summary>
    Private Sub surveil_01(ByVal str1 As String)
        Dim data1 As New DataSet
        Dim data2 As New DataSet
        data2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '29'  ")
        Dim dtup As String = data2.Tables(0).Rows(0)("D_UPDATE")
        Dim dup As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((dtup.ToString.Substring(0, 4) + 543) & dtup.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคน กรณีโรคที่ต้องเฝ้าระวัง " & str1 & " อันดับ<br>" & cboHosp.Text & "<br>ประจำปีงบประมาณ " & cbo1.SelectedValue & dup
            ' Label is "(code) English description" from l_icd10. Because ORDER BY uses VALUE1,
            ' ranking follows the first series.
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('(',RESULT4,') ',DESC_ENG) AS LABEL,SUM(RESULT6) AS VALUE1,SUM(RESULT5) AS VALUE2", "r_report_all A LEFT JOIN l_icd10 B ON(A.RESULT4 = B.CODE) ", " WHERE RESULT2 = '" & cbo1.SelectedValue & "' AND RPT_NO = '29' AND B.HOSPCODE = '" & cboHosp.SelectedValue & "'   GROUP BY RESULT4 ORDER BY VALUE1 DESC LIMIT " & str1 & "")
        Else
            tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคน กรณีโรคที่ต้องเฝ้าระวัง " & str1 & " อันดับ<br>ประจำปีงบประมาณ " & cbo1.SelectedValue & dup
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('(',RESULT4,') ',DESC_ENG) AS LABEL,SUM(RESULT6) AS VALUE1,SUM(RESULT5) AS VALUE2", "r_report_all A LEFT JOIN l_icd10 B ON(A.RESULT4 = B.CODE) ", " WHERE RESULT2 = '" & cbo1.SelectedValue & "' AND RPT_NO = '29'   GROUP BY RESULT4 ORDER BY VALUE1 DESC LIMIT " & str1 & "")
        End If
        If data1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(data1, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of surveil_01 with the two sums swapped, so ranking follows RESULT5 and the captions
    ''' are swapped to match.
    ''' </summary>
    Private Sub surveil_02(ByVal str1 As String)
        Dim data1 As New DataSet
        Dim data2 As New DataSet
        data2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '29'  ")
        Dim dtup As String = data2.Tables(0).Rows(0)("D_UPDATE")
        Dim dup As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((dtup.ToString.Substring(0, 4) + 543) & dtup.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงจำนวนคนและครั้ง กรณีโรคที่ต้องเฝ้าระวัง " & str1 & " อันดับ<br>" & cboHosp.Text & "<br>ประจำปีงบประมาณ " & cbo1.SelectedValue & dup
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('(',RESULT4,') ',DESC_ENG) AS LABEL,SUM(RESULT5) AS VALUE1,SUM(RESULT6) AS VALUE2", "r_report_all A LEFT JOIN l_icd10 B ON(A.RESULT4 = B.CODE) ", " WHERE RESULT2 = '" & cbo1.SelectedValue & "' AND RPT_NO = '29' AND B.HOSPCODE = '" & cboHosp.SelectedValue & "'   GROUP BY RESULT4 ORDER BY VALUE1 DESC LIMIT " & str1 & "")
        Else
            tmpReportName = "แผนภูมิแสดงจำนวนคนและครั้ง กรณีโรคที่ต้องเฝ้าระวัง " & str1 & " อันดับ<br>ประจำปีงบประมาณ " & cbo1.SelectedValue & dup
            data1 = Lc_Business3.SELECT_TABLE("CONCAT('(',RESULT4,') ',DESC_ENG) AS LABEL,SUM(RESULT5) AS VALUE1,SUM(RESULT6) AS VALUE2", "r_report_all A LEFT JOIN l_icd10 B ON(A.RESULT4 = B.CODE) ", " WHERE RESULT2 = '" & cbo1.SelectedValue & "'  AND RPT_NO = '29'  GROUP BY RESULT4 ORDER BY VALUE1 DESC LIMIT " & str1 & "")
        End If
        If data1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(data1, "คน", "ครั้ง", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Counts online surveillance submissions per hospital for the chart, and builds an HTML detail
    ''' table of every submission into tmpHospName. Both use the year obtained by adding 543 to the
    ''' first four characters of DATEDEFINE.
    ''' </summary>
    Private Sub surveil_03()
        Dim data1 As New DataSet
        Dim data2 As New DataSet
        ' One chart bar per HOSPCODE, sorted by submission count from highest to lowest; the join
        ' to r_hcode keeps only hospitals present there.
        data1 = Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(*) AS VALUE", "m_ep2main A JOIN r_hcode B ON(A.HOSPCODE = B.HOSPCODE)", " WHERE SUBSTR(DATEDEFINE,1,4)+543 = '" & cbo1.SelectedValue & "' GROUP BY A.HOSPCODE ORDER BY COUNT(*) DESC ")
        ' Detail rows use the same year filter as the chart query but no join, listed newest ROWID
        ' first.
        data2 = Lc_Business3.SELECT_TABLE("*", "m_ep2main", " WHERE SUBSTR(DATEDEFINE,1,4)+543 = '" & cbo1.SelectedValue & "' ORDER BY ROWID DESC ")
        If data1.Tables(0).Rows.Count > 0 Then
            tmpReportName = "รายงานแสดงจำนวนการส่งข้อมูลที่ต้องเฝ้าระวังผ่านระบบ Online<br>ประจำปี " & cbo1.SelectedValue
            For i As Integer = 0 To data2.Tables(0).Rows.Count - 1
                ' Each row looks up the hospital name separately through Lc_Business, producing
                ' one call per submission.
                Dim tmphname As String = data2.Tables(0).Rows(i)("HOSPCODE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(data2.Tables(0).Rows(i)("HOSPCODE"))
                VALUE1 = data2.Tables(0).Rows(i)("PID")
                ' Keeps only the first five characters of NAME and appends dots; a NAME shorter
                ' than five characters makes Substring throw.
                VALUE2 = data2.Tables(0).Rows(i)("NAME").ToString.Substring(0, 5) + "......"
                VALUE5 = data2.Tables(0).Rows(i)("ICD10")
                ' DATEDEFINE must start with yyyyMMdd. For example, "20190315" becomes "25620315"
                ' and is shown as "15 Mar 2562".
                Dim dtepi As Date = Date.ParseExact((data2.Tables(0).Rows(i)("DATEDEFINE").ToString.Substring(0, 4) + 543) & data2.Tables(0).Rows(i)("DATEDEFINE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                Dim fdepi As String = dtepi.ToString("d MMM yyyy")
                Dim bg As String = ""
                ' Odd-indexed rows get a shaded background, giving alternating stripes starting
                ' from the second data row.
                If i Mod 2 <> 0 Then
                    bg = " bgcolor ='#99CCFF' "
                Else
                    bg = ""
                End If
                ' The first iteration replaces any earlier tmpHospName content and writes the
                ' header row, and later iterations append. If data2 has no rows, tmpHospName keeps
                ' whatever it held before.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>PID</td><td align='center'>ชื่อ</td><td align='center'>รหัสโรค</td><td align='center'>วันที่พบ</td></tr><td align='left'>" & tmphname & " </td><td align='center'>" & VALUE1 & "</td><td align='left'>" & VALUE2 & "</td><td align='center'>" & VALUE5 & "</td><td align='center'>" & fdepi & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & bg & "><td align='left'>" & tmphname & " </td><td align='center'>" & VALUE1 & "</td><td align='left'>" & VALUE2 & "</td><td align='center'>" & VALUE5 & "</td><td align='center'>" & fdepi & "</td></tr>"
                End If
            Next
        End If
        ' Only the per-hospital counts in data1 are charted; the detail table travels separately
        ' in tmpHospName.
        If data1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(data1)
        Else
            XML_WRITE_NULL()
        End If
    End Sub

End Class
