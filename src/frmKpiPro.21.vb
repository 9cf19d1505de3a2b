' Builds the six-category data for report 43 for the fiscal year selected in cbo1 and the
' sub-report passed in, and sets the report title and an HTML table. First it formats the report's
' last-update time. Then it sums one RESULT column per category into a LABEL/VALUE table and
' passes it to XML_WRITE_SINGLE. Next it lists each hospital's row as HTML in tmpHospName. Last it
' appends a totals row. The fields tmpReportName and tmpHospName are shared with the rest of the
' form, and the selected cbo1 value drives every query.
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    Private Sub fp_01(ByVal str As String)
        Dim iColumn9 As DataColumn
        Dim iColumn10 As DataColumn
        Dim iRow As DataRow
        Dim iData As DataSet
        Dim iData2 As DataSet
        Dim iTable As DataTable
        Dim tmp_dupdate As String
        Dim H_NAME As String = ""

        iData = New DataSet
        iData2 = New DataSet
        iTable = New DataTable
        iTable.Clear()
        iColumn9 = New DataColumn("LABEL", Type.GetType("System.String"))
        iColumn10 = New DataColumn("VALUE", Type.GetType("System.String"))

        iTable.Columns.Add(iColumn9)
        iTable.Columns.Add(iColumn10)

        ' Reads the update stamp of report row 43. Row 0 must exist, or the indexer throws.
        iData2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE,DATE_START,DATE_END", "l_reports_pro ", " WHERE ROWID = '43'  ")
        tmp_dupdate = iData2.Tables(0).Rows(0)("D_UPDATE")
        ' Converts the stamp into a title suffix. The first four characters are read as a number,
        ' increased by 543, and put back in front of the next ten, so a stamp starting 2000 is
        ' parsed as 2543…. The stamp must hold at least 14 characters. The result is parsed as
        ' yyyyMMddHHmmss under the current culture.
        Dim StrDupdate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & System.DateTime.ParseExact((CDbl(tmp_dupdate.ToString.Substring(0, 4)) + 543) & tmp_dupdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        Dim RESULT1, RESULT2, RESULT3, RESULT4, RESULT5, RESULT6 As String


        ' Loop index q runs from 0 to 5 and picks column RESULT(q+1) and the label at the same
        ' position, so q = 2 sums RESULT3 under the third label. This order must match the column
        ' order of the HTML header below.
        For q As Integer = 0 To 5
            iData.Tables.Clear()

            iRow = iTable.NewRow()
            Dim RESULT As String = "RESULT"
            Dim r1, r2 As String
            r1 = RESULT & CStr(q + 1)
            r2 = "ประเภทที่  " & CStr(q + 1)

            ' str is expected to be "1", "2" or "3" and selects SUB_RPT. With any other value,
            ' iData2 still holds the update-stamp query, which has no VALUE column.
            If str = "1" Then
                iData2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & r1 & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '43' AND SUB_RPT = '1' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการวางแผนครอบครัว<br> ปีงบประมาณ " & cbo1.SelectedValue & StrDupdate

            ElseIf str = "2" Then
                iData2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & r1 & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '43' AND SUB_RPT = '2' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการวางแผนครอบครัว (6 เดือนแรก ต.ค.-มี.ค.)<br> ปีงบประมาณ " & cbo1.SelectedValue & StrDupdate

            ElseIf str = "3" Then
                iData2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & r1 & ") AS VALUE,D_UPDATE", "r_report_mis A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", " WHERE RPT_NO = '43' AND SUB_RPT = '3' AND GYEAR = '" & cbo1.SelectedValue & "' ")
                tmpReportName = "แผนภูมิแสดงจำนวนการให้บริการวางแผนครอบครัว (6 เดือนหลัง เม.ย.-ก.ย.)<br> ปีงบประมาณ " & cbo1.SelectedValue & StrDupdate
            End If

            If q = 0 Then
                iRow("LABEL") = "ยาเม็ด"
            ElseIf q = 1 Then
                iRow("LABEL") = "ยาฉีด"
            ElseIf q = 2 Then
                iRow("LABEL") = "ยาฝัง"
            ElseIf q = 3 Then
                iRow("LABEL") = "หมันหญิง"
            ElseIf q = 4 Then
                iRow("LABEL") = "หมันชาย"
            ElseIf q = 5 Then
                iRow("LABEL") = "ใส่ห่วง"
            End If


            ' SUM yields a single aggregate row, so Rows(0) is the total for this category across
            ' every hospital row that matches.
            iRow("VALUE") = iData2.Tables(0).Rows(0)("VALUE")
            tmp_dupdate = iData2.Tables(0).Rows(0)("D_UPDATE")

            ' Six rows are added, one per category, in label order.
            iTable.Rows.Add(iRow)

        Next

        ' This LABEL/VALUE table is the only data handed to the XML writer. The HTML built
        ' afterwards travels only through tmpHospName.
        iData.Tables.Add(iTable)
        If iData.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(iData)
        Else
            XML_WRITE_NULL()
        End If

        If str = "1" Then
            iData = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '43' AND SUB_RPT = '1'  AND GYEAR = '" & cbo1.SelectedValue & "'")

        ElseIf str = "2" Then
            iData = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '43' AND SUB_RPT = '2'  AND GYEAR = '" & cbo1.SelectedValue & "'")
        ElseIf str = "3" Then
            iData = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "r_report_mis", " WHERE RPT_NO = '43' AND SUB_RPT = '3'  AND GYEAR = '" & cbo1.SelectedValue & "'")
        End If

        ' With no detail rows, tmpHospName is not reset here. The totals row is then appended to
        ' whatever text it already held.
        If (iData.Tables(0).Rows.Count > 0) Then
            For j As Integer = 0 To iData.Tables(0).Rows.Count - 1
                H_NAME = iData.Tables(0).Rows(j)("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CStr(iData.Tables(0).Rows(j)("HOSPCODE")))
                RESULT1 = iData.Tables(0).Rows(j)("RESULT1")
                RESULT2 = iData.Tables(0).Rows(j)("RESULT2")
                RESULT3 = iData.Tables(0).Rows(j)("RESULT3")
                RESULT4 = iData.Tables(0).Rows(j)("RESULT4")
                RESULT5 = iData.Tables(0).Rows(j)("RESULT5")
                RESULT6 = iData.Tables(0).Rows(j)("RESULT6")

                Dim bgcol As String = ""

                ' Odd indices get the blue background, so the second, fourth and later rows are
                ' shaded and the first stays plain.
                If ((j Mod 2) <> 0) Then
                    bgcol = " bgcolor ='#99CCFF' "
                Else
                    bgcol = ""
                End If

                ' The first row restarts tmpHospName with the header cells. Each later row is
                ' appended, so the header appears once per call.
                If j = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>ยาเม็ด</td><td align='center'>ยาฉีด</td><td align='center'>ยาฝัง</td><td align='center'>หมันหญิง</td><td align='center'>หมันชาย</td><td align='center'>ใส่ห่วง</td></tr>" & "<td align='left'>" & H_NAME & " </td>" & "<td align='right'>" & RESULT1 & "</td><td align='right'>" & RESULT2 & "</td><td align='right'>" & RESULT3 & "</td><td align='right'>" & RESULT4 & "</td><td align='right'>" & RESULT5 & "</td><td align='right'>" & RESULT6 & "</td></tr>"

                Else
                    tmpHospName = tmpHospName & "<tr" & bgcol & ">" & "<td align='left'>" & H_NAME & " </td>" & "<td align='right'>" & RESULT1 & "</td><td align='right'>" & RESULT2 & "</td><td align='right'>" & RESULT3 & "</td><td align='right'>" & RESULT4 & "</td><td align='right'>" & RESULT5 & "</td><td align='right'>" & RESULT6 & "</td></tr>"
                End If

            Next

        End If


        ' This totals query has no SUB_RPT filter. It sums every sub-report row of report 43 for
        ' the year, not only the one chosen by str.
        iData = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(RESULT1) AS RESULT1,SUM(RESULT2) AS RESULT2,SUM(RESULT3) AS RESULT3,SUM(RESULT4) AS RESULT4,SUM(RESULT5) AS RESULT5,SUM(RESULT6) AS RESULT6", "r_report_mis", " WHERE RPT_NO = '43' AND GYEAR = '" & cbo1.SelectedValue & "'")
        Dim RESULTSUM1 As String = iData.Tables(0).Rows(0)("RESULT1")
        Dim RESULTSUM2 As String = iData.Tables(0).Rows(0)("RESULT2")
        Dim RESULTSUM3 As String = iData.Tables(0).Rows(0)("RESULT3")
        Dim RESULTSUM4 As String = iData.Tables(0).Rows(0)("RESULT4")
        Dim RESULTSUM5 As String = iData.Tables(0).Rows(0)("RESULT5")
        Dim RESULTSUM6 As String = iData.Tables(0).Rows(0)("RESULT6")

        ' Adds the totals in the same six-column order as the header, closing the body of the
        ' table kept in tmpHospName.
        tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'><td align='left'>รวม</td><td align='right'>" & RESULTSUM1 & "</td><td align='right'>" & RESULTSUM2 & "</td><td align='right'>" & RESULTSUM3 & "</td><td align='right'>" & RESULTSUM4 & "</td><td align='right'>" & RESULTSUM5 & "</td><td align='right'>" & RESULTSUM6 & "</td></tr>"

    End Sub

End Class
