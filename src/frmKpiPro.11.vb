' Builds chart data for two report groups: traditional Thai medicine drug use, and registered
' hypertension and diabetes patients. Each method queries aggregated rows of r_report_all through
' Lc_Business3.SELECT_TABLE and passes the resulting DataSet to XML_WRITE_MULTI_LINE,
' XML_WRITE_SINGLE or XML_WRITE_NULL. Each method first reads the D_UPDATE stamp of its report row
' in l_reports_pro and turns it into a "last processed" suffix for the title it stores in
' tmpReportName. The chk3 checkbox switches each query between one hospital
' (cboHosp.SelectedValue, whose text is also added to the title) and all hospitals, and
' cbo1.SelectedValue supplies the fiscal year. When chk3 is off, the chronic method also fills
' tmpHospName with a per-hospital HTML table.
Imports FenvaTro.ClsBusiness3
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

#Region "Drug"

    ''' <summary>
    ''' Yearly count chart: for the four fiscal years ending at the year in cbo1, sums RESULT5 and
    ''' RESULT6 per year and adds RESULT6's share as a percentage.
    ''' </summary>
    Private Sub thai_drug_all()
        Dim Dt1 As New DataSet
        Dim Dt2 As New DataSet
        Dim tmpD_Update As String
        Dim tmpReportDate As String
        ' Row ROWID '30' of l_reports_pro holds the processing stamp shared by all four drug
        ' methods. D_UPDATE needs at least 14 characters, because the next step slices characters
        ' 0-3 and 4-13.
        Dt2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '30'  ")
        tmpD_Update = Dt2.Tables(0).Rows(0).Item("D_UPDATE")

        ' The first four digits are read as a year and raised by 543, the Buddhist Era offset,
        ' before the string is parsed as yyyyMMddHHmmss under the current culture and shown as "d
        ' MMM yyyy HH:mm:ss". For example, "20240315143000" becomes "25670315143000", which parses
        ' with year 2567.
        tmpReportDate = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(tmpD_Update.ToString.Substring(0, 4)) + 543 & tmpD_Update.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        Dim row As Integer = 0
        Dim count As Integer = 0
        ' With chk3 ticked, the query adds a HOSPCODE filter for the chosen hospital, and the
        ' title gets a <br> plus the hospital's display text. Otherwise the rows of every hospital
        ' are summed together per year.
        If chk3.Checked = True Then
            tmpReportName = "กราฟแสดงร้อยละการให้บริการแพทย์แผนไทย (ยา) แยกตามปีงบประมาณ<br>" & cboHosp.Text & tmpReportDate

            ' The range cbo1.SelectedValue - 3 through cbo1.SelectedValue spans four fiscal years;
            ' for example, 2567 gives '2564' to '2567'. VALUE3 is RESULT6 as a percentage of
            ' RESULT5 + RESULT6, formatted to two decimals: sums of 30 and 10 give 10*100/40 =
            ' 25.00.
            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ',RESULT2) AS LABEL,SUM(RESULT5) AS VALUE1,SUM(RESULT6) AS VALUE2,FORMAT(SUM(RESULT6) *100/SUM(RESULT6+RESULT5),2) AS VALUE3",
                                     "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                     " WHERE (RESULT2 >= '" & cbo1.SelectedValue - 3 & "' AND RESULT2 <= '" & cbo1.SelectedValue & "' ) " _
                                    & " AND A.HOSPCODE = '" & cboHosp.SelectedValue & "' " _
                                    & " GROUP BY RESULT2 " _
                                    & " ORDER BY RESULT2  ")

        Else
            tmpReportName = "กราฟแสดงร้อยละการให้บริการแพทย์แผนไทย (ยา) แยกตามปีงบประมาณ" & tmpReportDate

            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ',RESULT2) AS LABEL,SUM(RESULT5) AS VALUE1,SUM(RESULT6) AS VALUE2,FORMAT(SUM(RESULT6) *100/SUM(RESULT6+RESULT5),2) AS VALUE3",
                                      "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                      " WHERE (RESULT2 >= '" & cbo1.SelectedValue - 3 & "' AND RESULT2 <= '" & cbo1.SelectedValue & "' ) " _
                                     & " GROUP BY RESULT2 " _
                                     & " ORDER BY RESULT2  ")
        End If

        ' An empty result goes to XML_WRITE_NULL instead of a chart. Otherwise the Thai captions
        ' passed name the modern-drug-only and traditional-drug counts, the percentage, and the
        ' count (times) and percent axes.
        If Dt1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(Dt1, "ใช้ยาแผนปัจจุบันอย่างเดียว", "ใช้ยาแพทย์แผยไทย", "ร้อยละการใช้ยาแพทย์แผนไทย", "", "จำนวน (ครั้ง)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Same yearly layout as thai_drug_all, but it sums RESULT7 and RESULT8 and the captions give
    ''' the unit as baht. VALUE3 is RESULT8's share of RESULT7 + RESULT8; for example, 900 and 100
    ''' give 100*100/1000 = 10.00.
    ''' </summary>
    Private Sub thai_drug_all_price()
        Dim Dt1 As New DataSet
        Dim Dt2 As New DataSet
        Dim tmpD_Update As String
        Dim tmpReportDate As String
        Dt2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '30'  ")
        tmpD_Update = Dt2.Tables(0).Rows(0).Item("D_UPDATE")

        tmpReportDate = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(tmpD_Update.ToString.Substring(0, 4)) + 543 & tmpD_Update.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' The hospital switch works as in thai_drug_all. Only the summed columns and the title
        ' text differ between the two branches.
        If chk3.Checked = True Then
            tmpReportName = "กราฟแสดงมูลค่าและร้อยละมูลค่าการให้บริการแพทย์แผนไทย (ยา) แยกตามปีงบประมาณ<br>" & cboHosp.Text & tmpReportDate

            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ',RESULT2) AS LABEL,SUM(RESULT7) AS VALUE1,SUM(RESULT8) AS VALUE2,FORMAT(SUM(RESULT8) *100/SUM(RESULT7+RESULT8),2) AS VALUE3",
                                     "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                     " WHERE (RESULT2 >= '" & cbo1.SelectedValue - 3 & "' AND RESULT2 <= '" & cbo1.SelectedValue & "' ) " _
                                    & " AND A.HOSPCODE = '" & cboHosp.SelectedValue & "' " _
                                    & " GROUP BY RESULT2 " _
                                    & " ORDER BY RESULT2  ")

        Else
            tmpReportName = "กราฟแสดงมูลค่าและร้อยละมูลค่าการให้บริการแพทย์แผนไทย (ยา) แยกตามปีงบประมาณ" & tmpReportDate

            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT('ปีงบประมาณ',RESULT2) AS LABEL,SUM(RESULT7) AS VALUE1,SUM(RESULT8) AS VALUE2,FORMAT(SUM(RESULT8) *100/SUM(RESULT7+RESULT8),2) AS VALUE3",
                                      "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                      " WHERE (RESULT2 >= '" & cbo1.SelectedValue - 3 & "' AND RESULT2 <= '" & cbo1.SelectedValue & "' ) " _
                                     & " GROUP BY RESULT2 " _
                                     & " ORDER BY RESULT2  ")
        End If

        If Dt1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(Dt1, "ยาแผนปัจจุบันอย่างเดียว", "ยาแพทย์แผยไทย", "ร้อยละมูลค่ายาแพทย์แผนไทย", "", "จำนวน (บาท)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Monthly count chart for the single fiscal year chosen in cbo1. It returns one row per month,
    ''' with the same RESULT5/RESULT6 sums and percentage as thai_drug_all.
    ''' </summary>
    Private Sub thai_drug()
        Dim Dt1 As New DataSet
        Dim Dt2 As New DataSet
        Dim tmpD_Update As String
        Dim tmpReportDate As String
        Dt2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '30'  ")
        tmpD_Update = Dt2.Tables(0).Rows(0).Item("D_UPDATE")

        tmpReportDate = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(tmpD_Update.ToString.Substring(0, 4)) + 543 & tmpD_Update.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        If chk3.Checked = True Then
            tmpReportName = "กราฟแสดงจำนวนครั้งร้อยละการให้บริการแพทย์แผนไทย (ยา) รายเดือน<br>" & cboHosp.Text & tmpReportDate

            ' Grouping by RESULT3, the month id joined to l_month, gives one row per month. The
            ' label joins MONTH_NAME with RESULT1, and rows are ordered by TARGET rather than by
            ' month id, so the chart follows that column's order.
            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,RESULT1) AS LABEL,SUM(RESULT5) AS VALUE1,SUM(RESULT6) AS VALUE2,FORMAT(SUM(RESULT6) *100/SUM(RESULT6+RESULT5),2) AS VALUE3",
                                     "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                     " WHERE RESULT2 = '" & cbo1.SelectedValue & "' " _
                                    & " AND A.HOSPCODE = '" & cboHosp.SelectedValue & "' " _
                                    & " GROUP BY RESULT3 " _
                                    & " ORDER BY  TARGET  ")
        Else
            tmpReportName = "กราฟแสดงจำนวนครั้งร้อยละการให้บริการแพทย์แผนไทย (ยา) รายเดือน" & tmpReportDate

            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,RESULT1) AS LABEL,SUM(RESULT5) AS VALUE1,SUM(RESULT6) AS VALUE2,FORMAT(SUM(RESULT6) *100/SUM(RESULT6+RESULT5),2) AS VALUE3",
                                      "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                      " WHERE RESULT2 = '" & cbo1.SelectedValue & "' " _
                                     & " GROUP BY RESULT3 " _
                                     & " ORDER BY TARGET  ")
        End If

        If Dt1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(Dt1, "ใช้ยาแผนปัจจุบันอย่างเดียว", "ใช้ยาแพทย์แผยไทย", "ร้อยละการใช้ยาแพทย์แผนไทย", "", "จำนวน (ครั้ง)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If
    End Sub

    ''' <summary>
    ''' Monthly value chart: it uses the monthly grouping of thai_drug with the RESULT7/RESULT8 baht
    ''' sums of thai_drug_all_price.
    ''' </summary>
    Private Sub thai_drug_price()
        Dim Dt1 As New DataSet
        Dim Dt2 As New DataSet
        Dim tmpD_Update As String
        Dim tmpReportDate As String
        Dt2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '30'  ")
        tmpD_Update = Dt2.Tables(0).Rows(0).Item("D_UPDATE")

        tmpReportDate = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(tmpD_Update.ToString.Substring(0, 4)) + 543 & tmpD_Update.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        If chk3.Checked = True Then
            tmpReportName = "กราฟแสดงมูลค่าและร้อยละมูลค่าการให้บริการแพทย์แผนไทย (ยา) รายเดือน<br>" & cboHosp.Text & tmpReportDate

            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,RESULT1) AS LABEL,SUM(RESULT7) AS VALUE1,SUM(RESULT8) AS VALUE2,FORMAT(SUM(RESULT8) *100/SUM(RESULT7+RESULT8),2) AS VALUE3",
                                     "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                     " WHERE RESULT2 = '" & cbo1.SelectedValue & "' " _
                                    & " AND A.HOSPCODE = '" & cboHosp.SelectedValue & "' " _
                                    & " GROUP BY RESULT3 " _
                                    & " ORDER BY TARGET   ")
        Else
            tmpReportName = "กราฟแสดงมูลค่าและร้อยละมูลค่าการให้บริการแพทย์แผนไทย (ยา) รายเดือน" & tmpReportDate

            Dt1 = Lc_Business3.SELECT_TABLE("CONCAT(MONTH_NAME,RESULT1) AS LABEL,SUM(RESULT7) AS VALUE1,SUM(RESULT8) AS VALUE2,FORMAT(SUM(RESULT8) *100/SUM(RESULT7+RESULT8),2) AS VALUE3",
                                      "r_report_all A JOIN l_month B ON(B.MONTH_ID = RESULT3)",
                                      " WHERE RESULT2 = '" & cbo1.SelectedValue & "' " _
                                     & " GROUP BY RESULT3 " _
                                     & " ORDER BY TARGET   ")
        End If

        ' An empty month list for the chosen year falls back to XML_WRITE_NULL, as in the other
        ' drug charts.
        If Dt1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI_LINE(Dt1, "ยาแผนปัจจุบันอย่างเดียว", "ยาแพทย์แผยไทย", "ร้อยละมูลค่ายาแพทย์แผนไทย", "", "จำนวน (บาท)", "ร้อยละ")
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

#Region "chronic"
    ''' <summary>
    ''' Four-bar chart of registered patient counts for report row '31'. Each loop pass sums one of
    ''' RESULT2 to RESULT5 into a LABEL/VALUE row of an in-memory table, which is then written with
    ''' XML_WRITE_SINGLE. When all hospitals are shown, a per-hospital HTML table is built as well.
    ''' </summary>
    Private Sub chronic_ht01()
        Dim ColumnLabel, ColumnValue As DataColumn
        Dim RowDetail As DataRow
        Dim Dt1, Dt2 As New DataSet
        Dim tmpHospCode As String = ""
        Dim TableTemp As New DataTable


        TableTemp.Clear()

        ' VALUE is a string column, so the numeric sums are stored as text in the chart table.
        ColumnLabel = New DataColumn("LABEL", System.Type.GetType("System.String"))
        ColumnValue = New DataColumn("VALUE", System.Type.GetType("System.String"))
        TableTemp.Columns.Add(ColumnLabel)
        TableTemp.Columns.Add(ColumnValue)

        Dt2 = Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '31' ")

        Dim D_Update As String = Dt2.Tables(0).Rows(0).Item("D_UPDATE")
        ' Uses the same Buddhist Era conversion as the drug reports, here for report row '31'. The
        ' title suffix is fixed at this point.
        Dim tmpReportDate As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(D_Update.ToString.Substring(0, 4)) + 543 & D_Update.ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' Pass i reads column RESULT(i+2): 0 gives RESULT2 (DM), 1 gives RESULT3 (Hypertension), 2
        ' gives RESULT4 (Hypertension & DM) and 3 gives RESULT5 (DM with Complication). The label
        ' chain below must stay in step with this mapping.
        For i As Integer = 0 To 3
            ' Dt1 is emptied of tables on each pass, but it only receives TableTemp after the loop
            ' ends.
            Dt1.Tables.Clear()
            RowDetail = TableTemp.NewRow
            Dim tmpColumn As String = "RESULT" & (i + 2).ToString
            Dim tmpReportType As String = "ประเภทที่  " & (i + 1).ToString

            ' The single-hospital branch sums SUB_RPT '1' rows for that HOSPCODE, while the
            ' all-hospital branch sums SUB_RPT '2' rows with no hospital filter, so the two modes
            ' read different sub-reports. The title is reassigned the same text on every pass.
            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคความดันโลหิตสูงและเบาหวานที่ขึ้นทะเบียน<br>" & cboHosp.Text & tmpReportDate
                Dt2 = Lc_Business3.SELECT_TABLE("SUM(" & tmpColumn & ") AS VALUE,D_UPDATE",
                                                "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                " WHERE RPT_NO = '31' AND SUB_RPT = '1' AND HOSPCODE = '" & cboHosp.SelectedValue & "' ")

            Else
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคความดันโลหิตสูงและเบาหวานที่ขึ้นทะเบียน" & tmpReportDate
                Dt2 = Lc_Business3.SELECT_TABLE("SUM(" & tmpColumn & ") AS VALUE,D_UPDATE",
                                                "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                " WHERE RPT_NO = '31' AND SUB_RPT = '2' ")

            End If

            If i = 0 Then
                RowDetail.Item("LABEL") = "DM"
            ElseIf i = 1 Then
                RowDetail.Item("LABEL") = "Hypertension"
            ElseIf i = 2 Then
                RowDetail.Item("LABEL") = "Hypertension & DM"
            ElseIf i = 3 Then
                RowDetail.Item("LABEL") = "DM with Complication"
            End If

            ' An aggregate with no GROUP BY returns exactly one row, so Rows(0) is present. VALUE
            ' takes this pass's sum.
            RowDetail.Item("VALUE") = Dt2.Tables(0).Rows(0).Item("VALUE")
            D_Update = Dt2.Tables(0).Rows(0).Item("D_UPDATE")
            TableTemp.Rows.Add(RowDetail)
        Next

        ' Dt1 now carries the four LABEL/VALUE rows in loop order: DM, Hypertension, Hypertension
        ' & DM, DM with Complication.
        Dt1.Tables.Add(TableTemp)

        ' Runs only for the all-hospital view. Per-hospital SUB_RPT '1' rows are turned into an
        ' HTML table in tmpHospName, and IFNULL turns missing counts into 0. If the query returns
        ' no rows, tmpHospName is not assigned here.
        If Not chk3.Checked = True Then
            Dim tmpDt As New DataSet
            tmpDt = Lc_Business3.SELECT_TABLE("HOSPCODE,IFNULL(RESULT2,0) AS RESULT2,IFNULL(RESULT3,0) AS RESULT3,IFNULL(RESULT4,0) AS RESULT4,IFNULL(RESULT5,0) AS RESULT5",
                                              "r_report_all",
                                              " WHERE RPT_NO = '31' AND SUB_RPT = '1'")
            If tmpDt.Tables(0).Rows.Count > 0 Then
                For j As Integer = 0 To tmpDt.Tables(0).Rows.Count - 1
                    ' Each hospital cell shows the code, then " : ", then the name returned by
                    ' Lc_Business.SELECT_NAME_HOSPITAL for that code.
                    Dim tmpHospCode1 As String = tmpDt.Tables(0).Rows(j).Item("HOSPCODE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(tmpDt.Tables(0).Rows(j).Item("HOSPCODE"))
                    Dim tmpDM_oldcase As String = tmpDt.Tables(0).Rows(j).Item("RESULT2")
                    Dim tmpHypertension_oldcase As String = tmpDt.Tables(0).Rows(j).Item("RESULT3")
                    Dim tmpHypertensionAndDM_oldcase As String = tmpDt.Tables(0).Rows(j).Item("RESULT4")
                    Dim tmpDMwithComplication_oldcase As String = tmpDt.Tables(0).Rows(j).Item("RESULT5")
                    Dim tmpstyle_bgcolor As String = ""
                    ' Rows with an odd j get a light blue background, so the stripes alternate
                    ' starting from the second hospital.
                    If (j Mod 2 = 0) = False Then tmpstyle_bgcolor = " bgcolor ='#99CCFF' " Else tmpstyle_bgcolor = ""

                    ' The first hospital starts a fresh string with the header row, replacing
                    ' whatever tmpHospName held. Each later hospital is appended as one more row.
                    If j = 0 Then
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" &
                                                                        "<tr bgcolor='#CCCCCC'>" &
                                                                        "<td align='center'>หน่วยบริการ</td>" &
                                                                        "<td align='center'>DM</td>" &
                                                                        "<td align='center'>Hypertension</td>" &
                                                                        "<td align='center'>Hypertension & DM</td>" &
                                                                        "<td align='center'>DM with Complication</td>" &
                                                                        "</tr>" &
                                                                        "<td align='left'>" & tmpHospCode1 & " </td><td align='right'>" & tmpDM_oldcase & "</td>" &
                                                                        "<td align='right'>" & tmpHypertension_oldcase & "</td>" &
                                                                        "<td align='right'>" & tmpHypertensionAndDM_oldcase & "</td>" &
                                                                        "<td align='right'>" & tmpDMwithComplication_oldcase & "</td>" & "</tr>"

                    Else
                        tmpHospName &= "<tr" & tmpstyle_bgcolor &
                                                                        "><td align='left'>" & tmpHospCode1 & " </td><td align='right'>" & tmpDM_oldcase & "</td>" &
                                                                        "<td align='right'>" & tmpHypertension_oldcase & "</td>" &
                                                                        "<td align='right'>" & tmpHypertensionAndDM_oldcase & "</td>" &
                                                                        "<td align='right'>" & tmpDMwithComplication_oldcase & "</td>" & "</tr>"
                    End If
                Next
            End If

        End If
        If Dt1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(Dt1)
        Else
            XML_WRITE_NULL()
        End If
    End Sub
#End Region

End Class
