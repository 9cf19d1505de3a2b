' Builds outpatient report output for the form from query results fetched through
' ClsBusiness3.Lc_Business3.SELECT_TABLE. Each routine follows the same path. It reads a
' last-processed timestamp from l_reports_pro, then queries either one hospital (when chk3 is
' ticked) or all hospitals for the fiscal year in cbo1. It sets the shared tmpReportName title and
' finally passes the rows to XML_WRITE_MULTI or XML_WRITE_MULTI3, or to XML_WRITE_NULL when
' nothing came back. opvisit also fills the shared tmpHospName field with an HTML table of monthly
' visit counts per hospital.
Imports System.Globalization

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Monthly outpatient visit and person counts for the fiscal year, plus a per-hospital
    ''' month-by-month HTML table. The chart data honours the chk3 hospital filter, but the table
    ''' always covers every hospital for the year.
    ''' </summary>
    Private Sub opvisit()
        Dim DataSet_PP As DataSet
        Dim DataSet_PP1 As New DataSet
        ' Row 0 of this result must exist and hold a D_UPDATE string of at least 14 characters, or
        ' the Item and Substring calls below throw.
        DataSet_PP1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '3'  ")

        Dim vDate0 As String = DataSet_PP1.Tables(0).Rows(0).Item("D_UPDATE")
        ' The first four characters are the year and the rest is MMddHHmmss. Without Option
        ' Strict, String + Integer adds numerically before & concatenates. Example:
        ' "20230115083000" gives 2023 + 543 = 2566, then "25660115083000".
        Dim vDate1 As String = vDate0.ToString.Substring(0, 4) + 543 & vDate0.ToString.Substring(4, 10)
        ' ParseExact demands exactly 14 digits in this pattern and uses the current culture's
        ' calendar, so the shifted year must be valid there or parsing throws.
        Dim vDate As DateTime = DateTime.ParseExact(vDate1, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        ' The formatted timestamp is appended to every title built below, so the chart heading
        ' shows when the data was last processed.
        Dim StrDate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " + vDate.ToString("d MMM yyyy HH:mm:ss") + ")"

        DataSet_PP = New DataSet
        ' When chk3 is ticked, the chart and title are restricted to the hospital selected in
        ' cboHosp, and its display text is added to the title.
        If chk3.Checked = True Then
            tmpReportName = "กราฟแสดงจำนวนครั้งและคนของผู้รับบริการผู้ป่วยนอก<br> ปีงบประมาณ " & cbo1.SelectedValue & "<br>" & cboHosp.Text & StrDate
            ' Each row is one service month (MONTH_SERV, a yyyyMM string). LABEL joins the month
            ' name from l_month with the year plus 543. VALUE1 sums visits and VALUE2 sums
            ' persons, ordered chronologically by MONTH_SERV.
            DataSet_PP = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(MONTH_SERV,1,4)+543) AS LABEL,SUM(OP_VISIT) AS VALUE1,SUM(OP_PERSON_VISIT) AS VALUE2", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR = '" & cbo1.SelectedValue & "'  AND HCODE = '" & cboHosp.SelectedValue & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV ")
        Else
            tmpReportName = "กราฟแสดงจำนวนครั้งและคนของผู้รับบริการผู้ป่วยนอก<br> ปีงบประมาณ " & cbo1.SelectedValue & StrDate
            DataSet_PP = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(MONTH_SERV,1,4)+543) AS LABEL,SUM(OP_VISIT) AS VALUE1,SUM(OP_PERSON_VISIT) AS VALUE2", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR = '" & cbo1.SelectedValue & "'  GROUP BY MONTH_SERV ORDER BY MONTH_SERV ")
        End If

        ' Pivots r_op_visit into one row per HCODE with twelve month columns. M1 is month '10'
        ' through M3 = '12', then M4 = '01' through M12 = '09', so the columns follow an
        ' October-to-September fiscal year. SUm_VISIT holds the row total.
        Dim DataSet_PP2 As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("HCODE,SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '10' THEN OP_VISIT ELSE 0  END) AS M1, " & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '11' THEN OP_VISIT ELSE 0  END) AS M2," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '12' THEN OP_VISIT ELSE 0  END) AS M3," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '01' THEN OP_VISIT ELSE 0  END) AS M4," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '02' THEN OP_VISIT ELSE 0  END) AS M5," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '03' THEN OP_VISIT ELSE 0  END) AS M6," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '04' THEN OP_VISIT ELSE 0  END) AS M7," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '05' THEN OP_VISIT ELSE 0  END) AS M8," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '06' THEN OP_VISIT ELSE 0  END) AS M9," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '07' THEN OP_VISIT ELSE 0  END) AS M10," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '08' THEN OP_VISIT ELSE 0  END) AS M11," & _
                                                   "SUM(CASE WHEN SUBSTR(MONTH_SERV,5,2) = '09' THEN OP_VISIT ELSE 0  END) AS M12," & _
                                                   "SUM(OP_VISIT) AS SUm_VISIT", "r_op_visit ", " WHERE GYEAR = '" & cbo1.SelectedValue & "' GROUP BY HCODE")



        ' With no hospital rows, tmpHospName is left untouched by this routine, keeping whatever
        ' value it held before.
        If DataSet_PP2.Tables(0).Rows.Count > 0 Then
            Dim head As String
            Dim tmpCol1 As String
            Dim tmpCol2 As String
            Dim tmpCol3 As String
            Dim tmpCol4 As String
            Dim tmpCol5 As String
            Dim tmpCol6 As String
            Dim tmpCol7 As String
            Dim tmpCol8 As String
            Dim tmpCol9 As String
            Dim tmpCol10 As String
            Dim tmpCol11 As String
            Dim tmpCol12 As String
            Dim tmpCol13 As String
            Dim tmpCol14 As String

            Dim tmp_sum_col1 As Integer = 0
            Dim tmp_sum_col2 As Integer = 0
            Dim tmp_sum_col3 As Integer = 0
            Dim tmp_sum_col4 As Integer = 0
            Dim tmp_sum_col5 As Integer = 0
            Dim tmp_sum_col6 As Integer = 0
            Dim tmp_sum_col7 As Integer = 0
            Dim tmp_sum_col8 As Integer = 0
            Dim tmp_sum_col9 As Integer = 0
            Dim tmp_sum_col10 As Integer = 0
            Dim tmp_sum_col11 As Integer = 0
            Dim tmp_sum_col12 As Integer = 0
            Dim tmp_sum_col13 As Integer = 0

            Dim icount As Integer
            Dim tmpNum As Int32
            ' Each pass formats one hospital's row and adds its figures to the thirteen running
            ' totals used for the footer row.
            For icount = 0 To DataSet_PP2.Tables(0).Rows.Count - 1

                ' The hospital cell shows the code followed by the name looked up through
                ' ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL, one lookup per row.
                tmpCol2 = DataSet_PP2.Tables(0).Rows(icount).Item("HCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(DataSet_PP2.Tables(0).Rows(icount).Item("HCODE"))

                ' Each month value is read into an Int32 and formatted with thousands separators,
                ' e.g. 12345 becomes "12,345". tmpCol3 to tmpCol14 hold M1 to M12, and tmpCol1
                ' holds the total.
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M1")
                tmpCol3 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M2")
                tmpCol4 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M3")
                tmpCol5 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M4")
                tmpCol6 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M5")
                tmpCol7 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M6")
                tmpCol8 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M7")
                tmpCol9 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M8")
                tmpCol10 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M9")
                tmpCol11 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M10")
                tmpCol12 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M11")
                tmpCol13 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("M12")
                tmpCol14 = tmpNum.ToString("#,##0")
                tmpNum = DataSet_PP2.Tables(0).Rows(icount).Item("SUm_VISIT")
                tmpCol1 = tmpNum.ToString("#,##0")

                head = ""
                ' Odd-indexed rows (second, fourth, …) get a coloured background to stripe the
                ' table, and even rows use the default.
                If icount Mod 2 <> 0 Then
                    head = " bgcolor ='#99CCFF' "
                Else
                    head = ""
                End If
                ' The first row starts a fresh tmpHospName, replacing any earlier content. It
                ' writes the table tag, a two-row grey header with the fiscal-year caption and the
                ' October-first month abbreviations plus a total column, then this first
                ' hospital's cells.
                If icount = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td rowspan='2' align='center'>หน่วยบริการ</td><td colspan = '13' align='center'>จำนวนครั้งของผู้ป่วยนอกที่มารับบริการประจำปีงบประมาณ " & cbo1.SelectedValue & "</td></tr><tr bgcolor='#CCCCCC'><td align='center'>ต.ค.</td><td align='center'>พ.ย.</td><td align='center'>ธ.ค.</td><td align='center'>ม.ค.</td><td align='center'>ก.พ.</td><td align='center'>มี.ค.</td><td align='center'>เม.ย.</td><td align='center'>พ.ค.</td><td align='center'>มิ.ย.</td><td align='center'>ก.ค.</td><td align='center'>ส.ค.</td><td align='center'>ก.ย.</td><td align='center'>รวม</td></tr><td align='left'>" & tmpCol2 & " </td><td align='right'>" & tmpCol3 & "</td><td align='right'>" & tmpCol4 & "</td><td align='right'>" & tmpCol5 & "</td><td align='right'>" & tmpCol6 & "</td><td align='right'>" & tmpCol7 & "</td><td align='right'>" & tmpCol8 & "</td><td align='right'>" & tmpCol9 & "</td><td align='right'>" & tmpCol10 & "</td><td align='right'>" & tmpCol11 & "</td><td align='right'>" & tmpCol12 & "</td><td align='right'>" & tmpCol13 & "</td><td align='right'>" & tmpCol14 & "</td><td align='right'>" & tmpCol1 & "</td></tr>"
                Else

                    ' Later rows are appended in query order, with the stripe attribute from head.
                    tmpHospName = tmpHospName & "<tr" & head & "><td align='left'>" & tmpCol2 & " </td><td align='right'>" & tmpCol3 & "</td><td align='right'>" & tmpCol4 & "</td><td align='right'>" & tmpCol5 & "</td><td align='right'>" & tmpCol6 & "</td><td align='right'>" & tmpCol7 & "</td><td align='right'>" & tmpCol8 & "</td><td align='right'>" & tmpCol9 & "</td><td align='right'>" & tmpCol10 & "</td><td align='right'>" & tmpCol11 & "</td><td align='right'>" & tmpCol12 & "</td><td align='right'>" & tmpCol13 & "</td><td align='right'>" & tmpCol14 & "</td><td align='right'>" & tmpCol1 & "</td></tr>"
                End If

                ' Totals are accumulated by converting the already formatted cell strings back
                ' with CInt, so they depend on the current culture's parsing of the group
                ' separator.
                tmp_sum_col1 = tmp_sum_col1 + CInt(tmpCol3)
                tmp_sum_col2 = tmp_sum_col2 + CInt(tmpCol4)
                tmp_sum_col3 = tmp_sum_col3 + CInt(tmpCol5)
                tmp_sum_col4 = tmp_sum_col4 + CInt(tmpCol6)
                tmp_sum_col5 = tmp_sum_col5 + CInt(tmpCol7)
                tmp_sum_col6 = tmp_sum_col6 + CInt(tmpCol8)
                tmp_sum_col7 = tmp_sum_col7 + CInt(tmpCol9)
                tmp_sum_col8 = tmp_sum_col8 + CInt(tmpCol10)
                tmp_sum_col9 = tmp_sum_col9 + CInt(tmpCol11)
                tmp_sum_col10 = tmp_sum_col10 + CInt(tmpCol12)
                tmp_sum_col11 = tmp_sum_col11 + CInt(tmpCol13)
                tmp_sum_col12 = tmp_sum_col12 + CInt(tmpCol14)
                tmp_sum_col13 = tmp_sum_col13 + CInt(tmpCol1)
            Next
            ' Closes the table content with a grey totals row: thirteen column sums in the same
            ' month order, each formatted like the cells.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & tmp_sum_col1.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col2.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col3.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col4.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col5.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col6.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col7.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col8.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col9.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col10.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col11.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col12.ToString("#,##0") & "</td><td align='right'>" & tmp_sum_col13.ToString("#,##0") & "</td></tr>"

        End If


        ' XML_WRITE_MULTI receives the chart rows with the unit label for VALUE1 first and VALUE2
        ' second. An empty month result goes to XML_WRITE_NULL instead.
        If DataSet_PP.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DataSet_PP, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Top-N outpatient diagnoses for the fiscal year, ranked by visit count. str1 is placed
    ''' directly into the LIMIT clause and the title, so it must be a plain row count such as "10".
    ''' </summary>
    Private Sub op10(ByVal str1 As String)
        Dim DataSet_OP_VISIT As New DataSet
        Dim DataSet1 As New DataSet
        ' This routine reads its timestamp from a different l_reports_pro row than opvisit, using
        ' the same 14-character parsing as above.
        DataSet1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '28'  ")

        Dim vDate0 As String = DataSet1.Tables(0).Rows(0).Item("D_UPDATE")
        Dim vDate1 As String = vDate0.ToString.Substring(0, 4) + 543 & vDate0.ToString.Substring(4, 10)
        Dim vDate As DateTime = DateTime.ParseExact(vDate1, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        Dim StrDate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " + vDate.ToString("d MMM yyyy HH:mm:ss") + ")"

        If chk3.Checked = True Then
            ' Groups r_op_order by DIAGCODE joined to l_icd10 for the English description. LABEL
            ' looks like "(code) description". VALUE1 sums C_COUNT, VALUE2 sums M_COUNT, and rows
            ' are sorted by the C_COUNT total descending.
            DataSet_OP_VISIT = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT('(',A.DIAGCODE,') ',DESC_ENG) AS LABEL,SUM(C_COUNT) AS VALUE1,SUM(M_COUNT) AS VALUE2", "r_op_order A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", " WHERE GYEAR = '" & cbo1.SelectedValue & "' AND A.HCODE = '" & cboHosp.SelectedValue & "' GROUP BY DIAGCODE ORDER BY SUM(C_COUNT)+0 DESC LIMIT " & str1 & " ")
            tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคนที่มารับบริการผู้ป่วยนอก " & str1 & " อันดับ<br>" & cboHosp.Text & "<br> ประจำปีงบประมาณ " & cbo1.SelectedValue & StrDate
        Else
            DataSet_OP_VISIT = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT('(',A.DIAGCODE,') ',DESC_ENG) AS LABEL,SUM(C_COUNT) AS VALUE1,SUM(M_COUNT) AS VALUE2", "r_op_order A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", " WHERE GYEAR = '" & cbo1.SelectedValue & "' GROUP BY DIAGCODE ORDER BY SUM(C_COUNT)+0 DESC LIMIT " & str1 & " ")
            tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคนที่มารับบริการผู้ป่วยนอก " & str1 & " อันดับ <br>ประจำปีงบประมาณ " & cbo1.SelectedValue & StrDate
        End If

        ' The labels passed here match the column order: the first for VALUE1 (C_COUNT) and the
        ' second for VALUE2 (M_COUNT).
        If DataSet_OP_VISIT.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(DataSet_OP_VISIT, "ครั้ง", "คน", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same top-N diagnosis chart as op10, but ranked by M_COUNT instead of C_COUNT, which can
    ''' change which diagnoses make the cut.
    ''' </summary>
    Private Sub op10_2(ByVal str1 As String)
        Dim DataSet_OP_VISIT As New DataSet
        Dim DataSet1 As New DataSet
        DataSet1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '28'  ")

        Dim vDate0 As String = DataSet1.Tables(0).Rows(0).Item("D_UPDATE")
        Dim vDate1 As String = vDate0.ToString.Substring(0, 4) + 543 & vDate0.ToString.Substring(4, 10)
        Dim vDate As DateTime = DateTime.ParseExact(vDate1, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        Dim StrDate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " + vDate.ToString("d MMM yyyy HH:mm:ss") + ")"

        If chk3.Checked = True Then
            ' VALUE1 and VALUE2 are swapped relative to op10, so VALUE1 is now the M_COUNT sum
            ' that drives the ordering.
            DataSet_OP_VISIT = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT('(',A.DIAGCODE,') ',DESC_ENG) AS LABEL,SUM(M_COUNT) AS VALUE1,SUM(C_COUNT) AS VALUE2", "r_op_order A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", " WHERE GYEAR = '" & cbo1.SelectedValue & "' AND A.HCODE = '" & cboHosp.SelectedValue & "' GROUP BY DIAGCODE ORDER BY SUM(M_COUNT)+0 DESC LIMIT " & str1 & " ")
            tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคนที่มารับบริการผู้ป่วยนอก " & str1 & " อันดับ<br>" & cboHosp.Text & "<br> ประจำปีงบประมาณ " & cbo1.SelectedValue & StrDate
        Else
            DataSet_OP_VISIT = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT('(',A.DIAGCODE,') ',DESC_ENG) AS LABEL,SUM(M_COUNT) AS VALUE1,SUM(C_COUNT) AS VALUE2", "r_op_order A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", " WHERE GYEAR = '" & cbo1.SelectedValue & "' GROUP BY DIAGCODE ORDER BY SUM(M_COUNT)+0 DESC LIMIT " & str1 & " ")
            tmpReportName = "แผนภูมิแสดงจำนวนครั้งและคนที่มารับบริการผู้ป่วยนอก " & str1 & " อันดับ <br>ประจำปีงบประมาณ " & cbo1.SelectedValue & StrDate
        End If

        If DataSet_OP_VISIT.Tables(0).Rows.Count > 0 Then
            ' The two unit labels are passed in reverse order compared with op10, so each label
            ' still matches the swapped VALUE1 and VALUE2 columns.
            XML_WRITE_MULTI(DataSet_OP_VISIT, "คน", "ครั้ง", "")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Monthly outpatient counts split into three series (OP1, OP2, OP3), sharing opvisit's
    ''' timestamp row and month grouping.
    ''' </summary>
    Private Sub opvisit_persontype01()
        Dim DataSet_OP_VISIT As New DataSet
        Dim DataSet1 As New DataSet
        DataSet1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '3'  ")

        Dim vDate0 As String = DataSet1.Tables(0).Rows(0).Item("D_UPDATE")
        Dim vDate1 As String = vDate0.ToString.Substring(0, 4) + 543 & vDate0.ToString.Substring(4, 10)
        Dim vDate As DateTime = DateTime.ParseExact(vDate1, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        Dim StrDate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " + vDate.ToString("d MMM yyyy HH:mm:ss") + ")"

        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (รายเดือน)<br>" & cboHosp.Text & StrDate
            ' Same month labelling and chronological ordering as opvisit, but with three sums,
            ' VALUE1 to VALUE3, and no fiscal-year text in the title.
            DataSet_OP_VISIT = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(MONTH_SERV,1,4)+543) AS LABEL,SUM(OP1) AS VALUE1,SUM(OP2) AS VALUE2,SUM(OP3) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR = '" & cbo1.SelectedValue & "'  AND HCODE = '" & cboHosp.SelectedValue & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV")
        Else
            tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการผู้ป่วยนอก แยกตามประเภทผู้อยู่อาศัย (รายเดือน)" & StrDate
            DataSet_OP_VISIT = ClsBusiness3.Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(MONTH_SERV,1,4)+543) AS LABEL,SUM(OP1) AS VALUE1,SUM(OP2) AS VALUE2,SUM(OP3) AS VALUE3", "r_op_visit A JOIN l_month B ON(B.MONTH_ID = SUBSTR(MONTH_SERV,5,2))", " WHERE GYEAR = '" & cbo1.SelectedValue & "'  GROUP BY MONTH_SERV ORDER BY MONTH_SERV")
        End If

        If DataSet_OP_VISIT.Tables(0).Rows.Count > 0 Then
            ' XML_WRITE_MULTI3 takes one label per series, given in the same order as OP1, OP2 and
            ' OP3.
            XML_WRITE_MULTI3(DataSet_OP_VISIT, "ในเขต", "นอกเขต", "ต่างด้าว")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

End Class
