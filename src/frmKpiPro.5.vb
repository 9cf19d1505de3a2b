' Builds population report headings, HTML tables and chart data from pre-aggregated report tables.
' Each routine first reads a D_UPDATE stamp from l_reports_pro and adds it to the heading it
' stores in tmpReportName. It then queries r_report_all or r_pop_age through SELECT_TABLE, passing
' the select list, the table name and the trailing WHERE/GROUP/ORDER clause as three strings.
' Table routines rebuild tmpHospName row by row and then append a grand-total row taken from a
' second, ungrouped query. In the age and village routines, checking chk3 narrows every query to
' the hospital code selected in cboHosp, and chart output goes to XML_WRITE_MULTI, or to
' XML_WRITE_NULL when no rows come back.
Imports FenvaTro.ClsBusiness3

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    '_____________________________________POPULATE________________________________________________
    Private Sub popType2()
        Dim dsD_UPDATE As New DataSet
        dsD_UPDATE = SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '24'  ")
        ' ROWID '24' picks the stamp row for this report, and the value is read from row 0 without
        ' a count check, so a missing stamp row throws here.
        Dim stmp_D_UPDATE As String = dsD_UPDATE.Tables(0).Rows(0).Item("D_UPDATE")
        ' The first four characters are read as a number and 543 is added; the sum is then joined
        ' to the next ten characters (month through seconds) and reparsed with the pattern
        ' yyyyMMddHHmmss. The stamp must therefore hold at least 14 digits, or Substring or
        ' ParseExact throws.
        Dim stmp_D_UPDATEX As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(stmp_D_UPDATE.ToString.Substring(0, 4)) + 543 & stmp_D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        tmpReportName = "รายงานแสดงจำนวนประชากรแยกตามประเภทการอยู่อาศัย รายหน่วยบริการ" & stmp_D_UPDATEX
        Dim ds As New DataSet
        ' Each SUM(CASE…) turns the TARGET codes '1' to '5' into columns VALUE1 to VALUE5 per
        ' HOSPCODE, and VALUE6 sums all targets. For example, rows (TARGET '1', RESULT1 10) and
        ' (TARGET '3', RESULT1 5) for one hospital give VALUE1 10, VALUE3 5 and VALUE6 15. Targets
        ' outside 1 to 5 still count toward VALUE6.
        ds = SELECT_TABLE("HOSPCODE AS LABEL,SUM(CASE WHEN TARGET = '1' THEN RESULT1 ELSE 0 END) AS VALUE1,SUM(CASE WHEN TARGET = '2' THEN RESULT1 ELSE 0 END) AS VALUE2,SUM(CASE WHEN TARGET = '3' THEN RESULT1 ELSE 0 END) AS VALUE3,SUM(CASE WHEN TARGET = '4' THEN RESULT1 ELSE 0 END) AS VALUE4,SUM(CASE WHEN TARGET = '5' THEN RESULT1 ELSE 0 END) AS VALUE5,SUM(RESULT1) AS VALUE6", "r_report_all", "WHERE RPT_NO = '24' GROUP BY HOSPCODE ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' SELECT_NAME_HOSPITAL is called once per grouped row to put the name after the
                ' code.
                LABEL = ds.Tables(0).Rows(i).Item("LABEL") & " : " & SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL"))
                ' CInt rounds each sum to an Int32 and "#,##0" adds group separators, so 12345
                ' becomes "12,345". A NULL sum or one beyond the Int32 range makes the conversion
                ' fail.
                VALUE1 = CInt(ds.Tables(0).Rows(i).Item("VALUE1")).ToString("#,##0")
                VALUE2 = CInt(ds.Tables(0).Rows(i).Item("VALUE2")).ToString("#,##0")
                VALUE3 = CInt(ds.Tables(0).Rows(i).Item("VALUE3")).ToString("#,##0")
                VALUE4 = CInt(ds.Tables(0).Rows(i).Item("VALUE4")).ToString("#,##0")
                VALUE5 = CInt(ds.Tables(0).Rows(i).Item("VALUE5")).ToString("#,##0")
                VALUE6 = CInt(ds.Tables(0).Rows(i).Item("VALUE6")).ToString("#,##0")

                Dim tmpBGCOLOR As String = ""
                ' Odd rows (i = 1, 3, …) get the light-blue background and even rows keep the
                ' default, giving alternating stripes.
                If i Mod 2 <> 0 Then
                    tmpBGCOLOR = " bgcolor ='#99CCFF' "
                Else
                    tmpBGCOLOR = ""
                End If
                ' Row 0 replaces tmpHospName, so text left from an earlier report is dropped. The
                ' header row is also written only here, and every later row is appended.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>ประเภท 1</td><td align='center'>ประเภท 2</td><td align='center'>ประเภท 3</td><td align='center'>ประเภท 4</td><td align='center'>ประเภท 5</td><td align='center'>รวม</td></tr><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td><td align='right'>" & VALUE4 & "</td><td align='right'>" & VALUE5 & "</td><td align='right'>" & VALUE6 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & tmpBGCOLOR & "><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td><td align='right'>" & VALUE4 & "</td><td align='right'>" & VALUE5 & "</td><td align='right'>" & VALUE6 & "</td></tr>"
                End If
            Next
            Dim ds2 As New DataSet
            ' This is the same select list without GROUP BY, so all hospitals collapse into one
            ' row of grand totals. Row 0 is read directly, which relies on the aggregate query
            ' always returning one row.
            ds2 = SELECT_TABLE("HOSPCODE AS LABEL,SUM(CASE WHEN TARGET = '1' THEN RESULT1 ELSE 0 END) AS VALUE1,SUM(CASE WHEN TARGET = '2' THEN RESULT1 ELSE 0 END) AS VALUE2,SUM(CASE WHEN TARGET = '3' THEN RESULT1 ELSE 0 END) AS VALUE3,SUM(CASE WHEN TARGET = '4' THEN RESULT1 ELSE 0 END) AS VALUE4,SUM(CASE WHEN TARGET = '5' THEN RESULT1 ELSE 0 END) AS VALUE5,SUM(RESULT1) AS VALUE6", "r_report_all", "WHERE RPT_NO = '24'  ")
            LABEL = ds2.Tables(0).Rows(0).Item("LABEL")
            VALUE1 = CInt(ds2.Tables(0).Rows(0).Item("VALUE1")).ToString("#,##0")
            VALUE2 = CInt(ds2.Tables(0).Rows(0).Item("VALUE2")).ToString("#,##0")
            VALUE3 = CInt(ds2.Tables(0).Rows(0).Item("VALUE3")).ToString("#,##0")
            VALUE4 = CInt(ds2.Tables(0).Rows(0).Item("VALUE4")).ToString("#,##0")
            VALUE5 = CInt(ds2.Tables(0).Rows(0).Item("VALUE5")).ToString("#,##0")
            VALUE6 = CInt(ds2.Tables(0).Rows(0).Item("VALUE6")).ToString("#,##0")

            ' The total row prints a fixed label cell rather than LABEL, followed by the six grand
            ' totals in the same column order as the body rows.
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td><td align='right'>" & VALUE4 & "</td><td align='right'>" & VALUE5 & "</td><td align='right'>" & VALUE6 & "</td></tr>"


        End If
    End Sub

    Private Sub popAge()
        '// แผนภูมิแสดงจำนวนประชากรแยกตามอายุและเพศ //
        Dim dsD_UPDATE As New DataSet
        ' ROWID '2' is the stamp row that popAge, popAge2 and popMoo all read, so the three
        ' reports show the same processing time.
        dsD_UPDATE = SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '2'  ")
        Dim stmp_D_UPDATE As String = dsD_UPDATE.Tables(0).Rows(0).Item("D_UPDATE")
        Dim stmp_D_UPDATEX As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(stmp_D_UPDATE.ToString.Substring(0, 4)) + 543 & stmp_D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        Dim ds As New DataSet
        ' When chk3 is checked, the heading gains the hospital's display text and the query is
        ' limited to cboHosp.SelectedValue. Otherwise every hospital is pooled.
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามอายุและเพศ" & "<br>" & cboHosp.Text & stmp_D_UPDATEX
            ' The selected code is embedded as a SQL literal, so backslashes are doubled first and
            ' then single quotes are doubled (O'B becomes O''B). VALUE1 is the male share of
            ' POP_ALL within each age group, and VALUE2 is the female share multiplied by -1, so
            ' female values come out negative. For example, MALE 40 of POP_ALL 200 gives 20.00.
            ' "+0" makes the descending sort numeric rather than textual.
            ds = SELECT_TABLE("AGE_GROUP AS LABEL,FORMAT((SUM(MALE)*100)/SUM(POP_ALL),2) AS VALUE1,FORMAT(((SUM(FEMALE)*100)/SUM(POP_ALL))*-1,2) AS VALUE2", "r_pop_age", " WHERE HOSPCODE = '" & Replace(Replace(Convert.ToString(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "' GROUP BY AGE_GROUP ORDER BY AGE_GROUP +0 DESC ")
        Else
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามอายุและเพศ" & stmp_D_UPDATEX
            ds = SELECT_TABLE("AGE_GROUP AS LABEL,FORMAT((SUM(MALE)*100)/SUM(POP_ALL),2) AS VALUE1,FORMAT(((SUM(FEMALE)*100)/SUM(POP_ALL))*-1,2) AS VALUE2", "r_pop_age", " GROUP BY AGE_GROUP ORDER BY AGE_GROUP +0 DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            ' The dataset's VALUE1 and VALUE2 columns are handed over together with two series
            ' captions and a colour string.
            XML_WRITE_MULTI(ds, "ชาย", "หญิง", "C8A1D1")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    Private Sub popAge2()
        '// ตารางแสดงจำนวนประชากรแยกตามอายุและเพศ //
        Dim dsD_UPDATE As New DataSet
        dsD_UPDATE = SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '2'  ")
        Dim stmp_D_UPDATE As String = dsD_UPDATE.Tables(0).Rows(0).Item("D_UPDATE")
        Dim stmp_D_UPDATEX As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(stmp_D_UPDATE.ToString.Substring(0, 4)) + 543 & stmp_D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
        Dim ds As New DataSet
        If chk3.Checked = True Then
            tmpReportName = "ตารางแสดงจำนวนประชากรแยกตามอายุและเพศ" & "<br>" & cboHosp.Text & stmp_D_UPDATEX
            ' For each age group this returns the male count and percentage, the female count and
            ' percentage, and the combined count and percentage, all relative to SUM(POP_ALL).
            ' FORMAT returns text, with zero or two decimals.
            ds = SELECT_TABLE("AGE_GROUP AS LABEL,FORMAT(SUM(MALE),0) AS VALUE1,FORMAT((SUM(MALE)*100)/SUM(POP_ALL),2) AS VALUE2,FORMAT(SUM(FEMALE),0) AS VALUE3,FORMAT(((SUM(FEMALE)*100)/SUM(POP_ALL)),2) AS VALUE4,FORMAT(SUM(MALE+FEMALE),0) AS VALUE5,FORMAT(((SUM(MALE+FEMALE)*100)/SUM(POP_ALL)),2) AS VALUE6", "r_pop_age", " WHERE HOSPCODE = '" & Replace(Replace(Convert.ToString(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "' GROUP BY AGE_GROUP ORDER BY AGE_GROUP +0 DESC ")
        Else
            tmpReportName = "ตารางภูมิแสดงจำนวนประชากรแยกตามอายุและเพศ" & stmp_D_UPDATEX
            ds = SELECT_TABLE("AGE_GROUP AS LABEL,FORMAT(SUM(MALE),0) AS VALUE1,FORMAT((SUM(MALE)*100)/SUM(POP_ALL),2) AS VALUE2,FORMAT(SUM(FEMALE),0) AS VALUE3,FORMAT(((SUM(FEMALE)*100)/SUM(POP_ALL)),2) AS VALUE4,FORMAT(SUM(MALE+FEMALE),0) AS VALUE5,FORMAT(((SUM(MALE+FEMALE)*100)/SUM(POP_ALL)),2) AS VALUE6", "r_pop_age", " GROUP BY AGE_GROUP ORDER BY AGE_GROUP +0 DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' FORMAT already returned strings, so the values are copied as they are, with no
                ' CInt step as in the other tables.
                LABEL = ds.Tables(0).Rows(i).Item("LABEL")
                VALUE1 = ds.Tables(0).Rows(i).Item("VALUE1")
                VALUE2 = ds.Tables(0).Rows(i).Item("VALUE2")
                VALUE3 = ds.Tables(0).Rows(i).Item("VALUE3")
                VALUE4 = ds.Tables(0).Rows(i).Item("VALUE4")
                VALUE5 = ds.Tables(0).Rows(i).Item("VALUE5")
                VALUE6 = ds.Tables(0).Rows(i).Item("VALUE6")

                Dim tmpBGCOLOR As String = ""
                If i Mod 2 <> 0 Then
                    tmpBGCOLOR = " bgcolor ='#99CCFF' "
                Else
                    tmpBGCOLOR = ""
                End If
                If i = 0 Then
                    ' This is the same first-row rule as in the other tables. Here the count
                    ' columns are right-aligned and the percentage columns are centred.
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>ช่วงอายุ</td><td align='center'>ชาย (คน)</td><td align='center'>ชาย (ร้อยละ)</td><td align='center'>หญิง (คน)</td><td align='center'>หญิง (ร้อยละ)</td><td align='center'>รวม (คน)</td><td align='center'>รวม (ร้อยละ)</td></tr><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='center'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td><td align='center'>" & VALUE4 & "</td><td align='right'>" & VALUE5 & "</td><td align='center'>" & VALUE6 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & tmpBGCOLOR & "><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='center'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td><td align='center'>" & VALUE4 & "</td><td align='right'>" & VALUE5 & "</td><td align='center'>" & VALUE6 & "</td></tr>"
                End If
            Next
            Dim ds2 As New DataSet
            If chk3.Checked = True Then
                ' The total row divides by SUM(MALE+FEMALE) instead of SUM(POP_ALL), unlike the
                ' body rows. As a result, VALUE6 comes out as 100.00 whenever the population is
                ' non-zero.
                ds2 = SELECT_TABLE("AGE_GROUP AS LABEL,FORMAT(SUM(MALE),0) AS VALUE1,FORMAT((SUM(MALE)*100)/SUM(MALE+FEMALE),2) AS VALUE2,FORMAT(SUM(FEMALE),0) AS VALUE3,FORMAT(((SUM(FEMALE)*100)/SUM(MALE+FEMALE)),2) AS VALUE4,FORMAT(SUM(MALE+FEMALE),0) AS VALUE5,FORMAT(((SUM(MALE+FEMALE)*100)/SUM(MALE+FEMALE)),2) AS VALUE6", "r_pop_age", " WHERE HOSPCODE = '" & Replace(Replace(Convert.ToString(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "'  ")
            Else
                ds2 = SELECT_TABLE("AGE_GROUP AS LABEL,FORMAT(SUM(MALE),0) AS VALUE1,FORMAT((SUM(MALE)*100)/SUM(MALE+FEMALE),2) AS VALUE2,FORMAT(SUM(FEMALE),0) AS VALUE3,FORMAT(((SUM(FEMALE)*100)/SUM(MALE+FEMALE)),2) AS VALUE4,FORMAT(SUM(MALE+FEMALE),0) AS VALUE5,FORMAT(((SUM(MALE+FEMALE)*100)/SUM(MALE+FEMALE)),2) AS VALUE6", "r_pop_age", "  ")
            End If
            LABEL = ds2.Tables(0).Rows(0).Item("LABEL")
            VALUE1 = ds2.Tables(0).Rows(0).Item("VALUE1")
            VALUE2 = ds2.Tables(0).Rows(0).Item("VALUE2")
            VALUE3 = ds2.Tables(0).Rows(0).Item("VALUE3")
            VALUE4 = ds2.Tables(0).Rows(0).Item("VALUE4")
            VALUE5 = ds2.Tables(0).Rows(0).Item("VALUE5")
            VALUE6 = ds2.Tables(0).Rows(0).Item("VALUE6")

            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & VALUE1 & "</td><td align='center'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td><td align='center'>" & VALUE4 & "</td><td align='right'>" & VALUE5 & "</td><td align='center'>" & VALUE6 & "</td></tr>"
        End If
    End Sub


    Private Sub popMoo()
        '// แผนภูมิแสดงจำนวนประชากรแยกหมู่บ้านที่รับผิดชอบ //
        Dim dsD_UPDATE As New DataSet
        dsD_UPDATE = SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '2'  ")
        Dim stmp_D_UPDATE As String = dsD_UPDATE.Tables(0).Rows(0).Item("D_UPDATE")
        Dim stmp_D_UPDATEX As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(stmp_D_UPDATE.ToString.Substring(0, 4)) + 543 & stmp_D_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        Dim ds As New DataSet
        If chk3.Checked = True Then
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกหมู่บ้านที่รับผิดชอบ" & "<br>" & cboHosp.Text & stmp_D_UPDATEX
            ' SUBSTR(ADDRESS,7,2) takes characters 7 and 8 of the address as the village number.
            ' Grouping and numeric ordering use these two characters, and FORMAT(…,0) drops a
            ' leading zero in the label, so '05' is shown as 5.
            ds = SELECT_TABLE("CONCAT('หมู่ ',' ',FORMAT(SUBSTR(ADDRESS,7,2),0)) AS LABEL,SUM(MALE) AS VALUE1,SUM(FEMALE) AS VALUE2,SUM(MALE+FEMALE) AS VALUE3", "r_pop_age", " WHERE HOSPCODE = '" & Replace(Replace(Convert.ToString(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "' GROUP BY SUBSTR(ADDRESS,7,2) ORDER BY SUBSTR(ADDRESS,7,2)+0 ")
        Else
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกรายหน่วยบริการ" & stmp_D_UPDATEX
            ' Without the filter the grouping switches to HOSPCODE, so each bar and table row is
            ' one hospital rather than one village.
            ds = SELECT_TABLE("HOSPCODE AS LABEL,SUM(MALE) AS VALUE1,SUM(FEMALE) AS VALUE2,SUM(MALE+FEMALE) AS VALUE3", "r_pop_age", " GROUP BY HOSPCODE ORDER BY  HOSPCODE ")
        End If
        ' The chart data is written from the same dataset before the HTML table is built. Both
        ' outputs therefore show identical rows.
        If ds.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(ds, "ชาย", "หญิง", "C8A1D1")
        Else
            XML_WRITE_NULL()
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpHEAD As String = ""
                ' The first header cell and the row label depend on the mode. In village mode the
                ' label is used as it stands, while in hospital mode the hospital name is looked
                ' up and appended.
                If chk3.Checked = True Then
                    LABEL = ds.Tables(0).Rows(i).Item("LABEL")
                    tmpHEAD = "หมู่"
                Else
                    LABEL = ds.Tables(0).Rows(i).Item("LABEL") & " : " & SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i).Item("LABEL"))
                    tmpHEAD = "หน่วยบริการ"
                End If


                ' These are integer sums, converted and grouped with separators as in popType2.
                ' Values outside the Int32 range would fail the conversion.
                VALUE1 = CInt(ds.Tables(0).Rows(i).Item("VALUE1")).ToString("#,##0")
                VALUE2 = CInt(ds.Tables(0).Rows(i).Item("VALUE2")).ToString("#,##0")
                VALUE3 = CInt(ds.Tables(0).Rows(i).Item("VALUE3")).ToString("#,##0")

                Dim tmpBGCOLOR As String = ""
                If i Mod 2 <> 0 Then
                    tmpBGCOLOR = " bgcolor ='#99CCFF' "
                Else
                    tmpBGCOLOR = ""
                End If
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>" & tmpHEAD & "</td><td align='center'>ชาย (คน)</td><td align='center'>หญิง (คน)</td><td align='center'>รวม (คน)</td></tr><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & tmpBGCOLOR & "><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td></tr>"
                End If
            Next
            Dim ds2 As New DataSet
            If chk3.Checked = True Then
                ' The ungrouped query gives one total row for the selected hospital, or for all
                ' hospitals when chk3 is unchecked. Only the three sums are used from it.
                ds2 = SELECT_TABLE("HOSPCODE AS LABEL,SUM(MALE) AS VALUE1,SUM(FEMALE) AS VALUE2,SUM(MALE+FEMALE) AS VALUE3", "r_pop_age", " WHERE HOSPCODE = '" & Replace(Replace(Convert.ToString(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "'  ")
            Else
                ds2 = SELECT_TABLE("HOSPCODE AS LABEL,SUM(MALE) AS VALUE1,SUM(FEMALE) AS VALUE2,SUM(MALE+FEMALE) AS VALUE3", "r_pop_age", "  ")
            End If
            VALUE1 = CInt(ds2.Tables(0).Rows(0).Item("VALUE1")).ToString("#,##0")
            VALUE2 = CInt(ds2.Tables(0).Rows(0).Item("VALUE2")).ToString("#,##0")
            VALUE3 = CInt(ds2.Tables(0).Rows(0).Item("VALUE3")).ToString("#,##0")
            tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='right'>รวม</td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td></tr>"
        End If
    End Sub

End Class
