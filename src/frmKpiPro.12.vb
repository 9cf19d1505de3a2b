' Builds chronic-disease KPI reports for report number 31 on this form: diabetes with
' hypertension, asthma, and kidney disease. Each method reads the last-processing stamp from
' l_reports_pro, then sums result columns of r_report_all into a LABEL/VALUE1/VALUE2 table.
' Whether chk3 is ticked picks the sub-report, either one hospital from cboHosp or all hospitals.
' The chart title goes into tmpReportName. When chk3 is clear, an HTML table with one row per
' hospital is also built into tmpHospName. The table then goes to XML_WRITE_MULTI, or
' XML_WRITE_NULL is called instead.
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports System.Data
Imports System.Data.OleDb
Imports System.Xml

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form


    'เบาหวานและความดันโลหิต
    Private Sub chronic_ht02()
        ' Diabetes and hypertension report. It produces four chart rows, one per patient category,
        ' each split into a "treated elsewhere" value and a "treated here" value. When all
        ' hospitals are shown, it also builds a per-hospital breakdown of the same eight numbers.
        Dim XMLSTR As String = ""

        Dim xml As New DataSet 'ข้อมูลใน ฐาน

        Dim Query As New DataSet

        ' Every column is typed String. The numeric sums from the query are therefore stored as
        ' text, and DBNull is accepted as well.
        Dim TB As New DataTable
        TB.Clear()

        Dim COLUMN1 As New DataColumn("LABEL", Type.GetType("System.String"))
        Dim COLUMN2 As New DataColumn("VALUE1", Type.GetType("System.String"))
        Dim COLUMN3 As New DataColumn("VALUE2", Type.GetType("System.String"))

        TB.Columns.Add(COLUMN1)
        TB.Columns.Add(COLUMN2)
        TB.Columns.Add(COLUMN3)

        ' Reads the processing stamp of report row 31. The code indexes Rows(0) directly, so the
        ' row must exist or an exception is thrown.
        Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '31'  ")
        Dim DD3 As String = Query.Tables(0).Rows(0)("D_UPDATE")
        ' The stamp is read as yyyyMMddHHmmss and needs at least 14 characters. 543 is added to
        ' the four-digit year, which is the Thai Buddhist-era offset. The remaining ten characters
        ' are appended before parsing with the current culture. For example, a year part Y with
        ' rest R becomes the string (Y+543) & R before it is parsed and reformatted as day, month
        ' name, year and time.
        Dim DDD3 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(DD3.ToString.Substring(0, 4)) + 543) & DD3.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


        ' Pass i uses RES1 = RESULT(i+2) and RES2 = RESULT(i+6), so the passes pair RESULT2/6,
        ' 3/7, 4/8 and 5/9. For i = 1, VALUE1 = SUM(RESULT3 - RESULT7) and VALUE2 = SUM(RESULT7).
        For i = 0 To 3
            xml.Tables.Clear()
            Dim NewRow As DataRow = TB.NewRow()

            Dim RES1 As String = "RESULT" & (i + 2).ToString
            Dim RES2 As String = "RESULT" & (i + 6).ToString
            Dim R As String = "ประเภทที่  " & (i + 1).ToString


            ' Ticked means one hospital: sub-report 1 filtered by the selected HOSPCODE, with the
            ' hospital's display text added to the title. Clear means sub-report 2 with no
            ' hospital filter.
            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคความดันโลหิตสูงและเบาหวานที่ขึ้นทะเบียน<br>" & cboHosp.Text & DDD3
                ' Backslashes in the selected code are doubled and single quotes are doubled. The
                ' value is embedded inside a quoted SQL literal, so this stops MySQL from reading
                ' either character as an escape or a string end.
                Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & RES1 & " - " & RES2 & " ) AS VALUE1," & _
                                                    "SUM(" & RES2 & ") AS VALUE2,D_UPDATE",
                                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                    " WHERE RPT_NO = '31' AND SUB_RPT = '1' AND HOSPCODE = '" & Replace(Replace(CStr(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "' ")
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคความดันโลหิตสูงและเบาหวานที่ขึ้นทะเบียน" & DDD3
                Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & RES1 & " - " & RES2 & " ) AS VALUE1," & _
                                                    "SUM(" & RES2 & ") AS VALUE2,D_UPDATE",
                                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                    " WHERE RPT_NO = '31' AND SUB_RPT = '2' ")
            End If

            ' The label order must match the RESULT pairing chosen above. Pass 0 is DM, pass 1 is
            ' Hypertension, pass 2 is both, and pass 3 is DM with complications.
            If i = 0 Then
                NewRow("LABEL") = "DM"
            ElseIf i = 1 Then
                NewRow("LABEL") = "Hypertension"
            ElseIf i = 2 Then
                NewRow("LABEL") = "Hypertension & DM"
            ElseIf i = 3 Then
                NewRow("LABEL") = "DM with Complication"
            End If
            ' An aggregate query with no GROUP BY returns exactly one row, so Rows(0) is present.
            ' If no records match, the SUMs are NULL, and DBNull is stored into the string
            ' columns.
            NewRow("VALUE1") = Query.Tables(0).Rows(0)("VALUE1")
            NewRow("VALUE2") = Query.Tables(0).Rows(0)("VALUE2")
            DD3 = Query.Tables(0).Rows(0)("D_UPDATE")
            TB.Rows.Add(NewRow)

        Next

        ' The table is attached only after all rows have been added, so the writer receives the
        ' complete set of category rows.
        xml.Tables.Add(TB)

        ' The per-hospital breakdown always reads sub-report 1, whichever sub-report fed the
        ' chart. If the query returns no rows, tmpHospName keeps whatever value it held before.
        If chk3.Checked = False Then

            Dim Q As New DataSet
            ' Each "elsewhere" value is computed as RESULT(n) minus RESULT(n+4), and IFNULL turns
            ' a NULL operand into 0. For example, RESULT2 = 10 and RESULT6 = 4 give RESULT2 = 6
            ' and RESULT6 = 4 in the output.
            Q = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,IFNULL(RESULT2 - RESULT6,0) AS RESULT2,IFNULL(RESULT3 - RESULT7,0) AS RESULT3,IFNULL(RESULT4 - RESULT8,0) AS RESULT4,IFNULL(RESULT5 - RESULT9,0) AS RESULT5,IFNULL(RESULT6,0) AS RESULT6,IFNULL(RESULT7,0) AS RESULT7,IFNULL(RESULT8,0) AS RESULT8,IFNULL(RESULT9,0) AS RESULT9", _
                                                  "r_report_all",
                                                  " WHERE RPT_NO = '31' AND SUB_RPT = '1'")

            If Q.Tables(0).Rows.Count > 0 Then

                For i = 0 To Q.Tables(0).Rows.Count - 1
                    Dim C1 As String = Q.Tables(0).Rows(i)("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Q.Tables(0).Rows(i)("HOSPCODE"))
                    ' Because of the IFNULL columns, these string conversions never see DBNull,
                    ' which would make the conversion throw.
                    Dim C2 As String = Q.Tables(0).Rows(i)("RESULT2")
                    Dim C66 As String = Q.Tables(0).Rows(i)("RESULT6")
                    Dim C3 As String = Q.Tables(0).Rows(i)("RESULT3")
                    Dim C77 As String = Q.Tables(0).Rows(i)("RESULT7")
                    Dim C4 As String = Q.Tables(0).Rows(i)("RESULT4")
                    Dim C88 As String = Q.Tables(0).Rows(i)("RESULT8")
                    Dim C5 As String = Q.Tables(0).Rows(i)("RESULT5")
                    Dim C99 As String = Q.Tables(0).Rows(i)("RESULT9")

                    Dim bgcolor1 As String = ""
                    ' Odd-indexed rows get a light blue background and even ones get none, which
                    ' gives alternating stripes.
                    If i Mod 2 <> 0 Then
                        bgcolor1 = " bgcolor ='#99CCFF' "
                    Else
                        bgcolor1 = ""
                    End If
                    ' The first hospital starts a fresh tmpHospName. It writes two header rows:
                    ' disease groups spanning two columns each, then the elsewhere/here
                    ' sub-headings. The first data row follows.
                    If i = 0 Then

                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                                   "<tr bgcolor='#CCCCCC'>" & _
                                   "<td rowspan='2' align='center'>หน่วยบริการ</td>" & _
                                    "<td colspan = '2' align='center'>DM</td>" & _
                                    "<td colspan = '2' align='center'>Hypertension</td>" & _
                                    "<td colspan = '2' align='center'>Hypertension & DM</td>" & _
                                    "<td colspan = '2' align='center'>DM with Complication</td>" & _
                                   "</tr>" & _
                                    "<tr bgcolor='#CCCCCC'>" & _
                                    "<td align='center'>รักษาที่อื่น</td>" & _
                                    "<td align='center'>รักษาที่นี่</td>" & _
                                    "<td align='center'>รักษาที่อื่น</td>" & _
                                    "<td align='center'>รักษาที่นี่</td>" & _
                                    "<td align='center'>รักษาที่อื่น</td>" & _
                                    "<td align='center'>รักษาที่นี่</td>" & _
                                    "<td align='center'>รักษาที่อื่น</td>" & _
                                    "<td align='center'>รักษาที่นี่</td>" & _
                                   "</tr>" & _
                                   "<td align='left'>" & C1 & " </td>" & _
                                   "<td align='right'>" & C2 & "</td>" & _
                                   "<td align='right'>" & C66 & "</td>" & _
                                   "<td align='right'>" & C3 & "</td>" & _
                                   "<td align='right'>" & C77 & "</td>" & _
                                   "<td align='right'>" & C4 & "</td>" & _
                                   "<td align='right'>" & C88 & "</td>" & _
                                   "<td align='right'>" & C5 & "</td>" & _
                                   "<td align='right'>" & C99 & "</td>" & _
                                   "</tr>"

                    Else
                        ' Later hospitals are appended as striped rows. The column order C2, C66,
                        ' C3, C77 and so on matches the header's elsewhere/here pairs.
                        tmpHospName = tmpHospName & _
                                "<tr" & bgcolor1 & ">" & _
                                   "<td align='left'>" & C1 & " </td>" & _
                                   "<td align='right'>" & C2 & "</td>" & _
                                   "<td align='right'>" & C66 & "</td>" & _
                                   "<td align='right'>" & C3 & "</td>" & _
                                   "<td align='right'>" & C77 & "</td>" & _
                                   "<td align='right'>" & C4 & "</td>" & _
                                   "<td align='right'>" & C88 & "</td>" & _
                                   "<td align='right'>" & C5 & "</td>" & _
                                   "<td align='right'>" & C99 & "</td>" & _
                                   "</tr>"
                    End If
                Next


            End If


        End If


        ' The two captions name the VALUE1 and VALUE2 series in the order the columns were filled.
        If xml.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(xml, "รักษาที่อื่น", "รักษาในหน่วยบริการที่ขึ้นทะเบียน", "")
        Else
            XML_WRITE_NULL()
        End If

    End Sub

    'หอบหืด
    Private Sub chronic_ht03()
        ' Asthma report with a single chart row. VALUE1 is SUM(RESULT1) and VALUE2 is
        ' SUM(RESULT2), taken as they are without subtraction. The stamp, escaping and HTML steps
        ' work as in chronic_ht02.
        Dim XMLSTR As String = ""

        Dim xml As New DataSet 'ข้อมูลใน ฐาน

        Dim Query As New DataSet

        Dim TB As New DataTable
        TB.Clear()

        Dim COLUMN1 As New DataColumn("LABEL", Type.GetType("System.String"))
        Dim COLUMN2 As New DataColumn("VALUE1", Type.GetType("System.String"))
        Dim COLUMN3 As New DataColumn("VALUE2", Type.GetType("System.String"))

        TB.Columns.Add(COLUMN1)
        TB.Columns.Add(COLUMN2)
        TB.Columns.Add(COLUMN3)

        Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '31'  ")
        Dim DD3 As String = Query.Tables(0).Rows(0)("D_UPDATE")
        Dim DDD3 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(DD3.ToString.Substring(0, 4)) + 543) & DD3.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


        ' The loop runs once, so RES1 and RES2 resolve to RESULT1 and RESULT2.
        For i = 0 To 0
            xml.Tables.Clear()
            Dim NewRow As DataRow = TB.NewRow()

            Dim RES1 As String = "RESULT" & (i + 1).ToString
            Dim RES2 As String = "RESULT" & (i + 2).ToString
            Dim R As String = "ประเภทที่  " & (i + 1).ToString


            ' Ticked uses sub-report 3 filtered to the selected hospital. Clear uses sub-report 4
            ' across all hospitals.
            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคหอบหืดที่ขึ้นทะเบียน<br>" & cboHosp.Text & DDD3
                Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & RES1 & ") AS VALUE1," & _
                                                    "SUM(" & RES2 & ") AS VALUE2,D_UPDATE",
                                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                    " WHERE RPT_NO = '31' AND SUB_RPT = '3' AND HOSPCODE = '" & Replace(Replace(CStr(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "' ")
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคหอบหืดที่ขึ้นทะเบียน" & DDD3
                Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & RES1 & ") AS VALUE1," & _
                                                    "SUM(" & RES2 & ") AS VALUE2,D_UPDATE",
                                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                    " WHERE RPT_NO = '31' AND SUB_RPT = '4' ")
            End If

            If i = 0 Then
                NewRow("LABEL") = "หอบหืด"
            End If

            NewRow("VALUE1") = Query.Tables(0).Rows(0)("VALUE1")
            NewRow("VALUE2") = Query.Tables(0).Rows(0)("VALUE2")
            DD3 = Query.Tables(0).Rows(0)("D_UPDATE")
            TB.Rows.Add(NewRow)

        Next

        xml.Tables.Add(TB)

        If chk3.Checked = False Then

            Dim Q As New DataSet
            ' The breakdown reads sub-report 3, with NULL results shown as 0.
            Q = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,IFNULL(RESULT1,0) AS RESULT1,IFNULL(RESULT2,0) AS RESULT2", _
                                                  "r_report_all",
                                                  " WHERE RPT_NO = '31' AND SUB_RPT = '3'")

            If Q.Tables(0).Rows.Count > 0 Then

                For i = 0 To Q.Tables(0).Rows.Count - 1
                    Dim C1 As String = Q.Tables(0).Rows(i)("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Q.Tables(0).Rows(i)("HOSPCODE"))
                    ' Because of the IFNULL columns, DBNull never reaches these string
                    ' conversions.
                    Dim C2 As String = Q.Tables(0).Rows(i)("RESULT1")
                    Dim C3 As String = Q.Tables(0).Rows(i)("RESULT2")

                    Dim bgcolor1 As String = ""
                    If i Mod 2 <> 0 Then
                        bgcolor1 = " bgcolor ='#99CCFF' "
                    Else
                        bgcolor1 = ""
                    End If
                    If i = 0 Then

                        ' The header row is a single asthma group split into "all" and "treated
                        ' here" columns, which correspond to RESULT1 and RESULT2.
                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                                   "<tr bgcolor='#CCCCCC'>" & _
                                   "<td rowspan='2' align='center'>หน่วยบริการ</td>" & _
                                    "<td colspan = '2' align='center'>หอบหืด</td>" & _
                                    "</tr>" & _
                                    "<tr bgcolor='#CCCCCC'>" & _
                                    "<td align='center'>ทั้งหมด</td>" & _
                                    "<td align='center'>รักษาที่นี่</td>" & _
                                   "</tr>" & _
                                     "<td align='left'>" & C1 & " </td>" & _
                                     "<td align='right'>" & C2 & "</td>" & _
                                     "<td align='right'>" & C3 & "</td>" & _
                                   "</tr>"

                    Else
                        tmpHospName = tmpHospName & _
                                "<tr" & bgcolor1 & ">" & _
                                 "<td align='left'>" & C1 & " </td>" & _
                                     "<td align='right'>" & C2 & "</td>" & _
                                     "<td align='right'>" & C3 & "</td>" & _
                                   "</tr>"
                    End If
                Next

            End If
        End If

        ' The first caption labels VALUE1 as the total and the second labels VALUE2 as treated at
        ' the registered unit.
        If xml.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(xml, "ทั้งหมด", "รักษาในหน่วยบริการที่ขึ้นทะเบียน", "")
        Else
            XML_WRITE_NULL()
        End If

    End Sub

    'โรคไต
    Private Sub chronic_ht04()
        ' Kidney disease report. It has the same single-row shape as chronic_ht03 but reads
        ' sub-reports 5 and 6, and the chart row is labelled with the kidney-disease text.
        Dim XMLSTR As String = ""

        Dim xml As New DataSet 'ข้อมูลใน ฐาน

        Dim Query As New DataSet

        Dim TB As New DataTable
        TB.Clear()

        Dim COLUMN1 As New DataColumn("LABEL", Type.GetType("System.String"))
        Dim COLUMN2 As New DataColumn("VALUE1", Type.GetType("System.String"))
        Dim COLUMN3 As New DataColumn("VALUE2", Type.GetType("System.String"))

        TB.Columns.Add(COLUMN1)
        TB.Columns.Add(COLUMN2)
        TB.Columns.Add(COLUMN3)

        Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("D_UPDATE", "l_reports_pro ", " WHERE ROWID = '31'  ")
        Dim DD3 As String = Query.Tables(0).Rows(0)("D_UPDATE")
        Dim DDD3 As String = "<br>(ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(DD3.ToString.Substring(0, 4)) + 543) & DD3.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"


        For i = 0 To 0
            xml.Tables.Clear()
            Dim NewRow As DataRow = TB.NewRow()

            Dim RES1 As String = "RESULT" & (i + 1).ToString
            Dim RES2 As String = "RESULT" & (i + 2).ToString
            Dim R As String = "ประเภทที่  " & (i + 1).ToString


            ' Ticked uses sub-report 5 for the selected hospital. Clear uses sub-report 6 across
            ' all hospitals.
            If chk3.Checked = True Then
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคหอบหืดที่ขึ้นทะเบียน<br>" & cboHosp.Text & DDD3
                Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & RES1 & ") AS VALUE1," & _
                                                    "SUM(" & RES2 & ") AS VALUE2,D_UPDATE",
                                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                    " WHERE RPT_NO = '31' AND SUB_RPT = '5' AND HOSPCODE = '" & Replace(Replace(CStr(cboHosp.SelectedValue), "\", "\\"), "'", "''") & "' ")
            Else
                tmpReportName = "แผนภูมิแสดงจำนวนผู้ป่วยโรคหอบหืดที่ขึ้นทะเบียน" & DDD3
                Query = ClsBusiness3.Lc_Business3.SELECT_TABLE("SUM(" & RES1 & ") AS VALUE1," & _
                                                    "SUM(" & RES2 & ") AS VALUE2,D_UPDATE",
                                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)",
                                                    " WHERE RPT_NO = '31' AND SUB_RPT = '6' ")
            End If

            If i = 0 Then
                NewRow("LABEL") = "โรคไต"
            End If

            NewRow("VALUE1") = Query.Tables(0).Rows(0)("VALUE1")
            NewRow("VALUE2") = Query.Tables(0).Rows(0)("VALUE2")
            DD3 = Query.Tables(0).Rows(0)("D_UPDATE")
            TB.Rows.Add(NewRow)

        Next

        xml.Tables.Add(TB)

        If chk3.Checked = False Then

            Dim Q As New DataSet
            ' The per-hospital breakdown reads sub-report 5, with missing RESULT1 and RESULT2
            ' values shown as 0.
            Q = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,IFNULL(RESULT1,0) AS RESULT1,IFNULL(RESULT2,0) AS RESULT2", _
                                                  "r_report_all",
                                                  " WHERE RPT_NO = '31' AND SUB_RPT = '5'")

            If Q.Tables(0).Rows.Count > 0 Then

                For i = 0 To Q.Tables(0).Rows.Count - 1
                    Dim C1 As String = Q.Tables(0).Rows(i)("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Q.Tables(0).Rows(i)("HOSPCODE"))
                    Dim C2 As String = Q.Tables(0).Rows(i)("RESULT1")
                    Dim C3 As String = Q.Tables(0).Rows(i)("RESULT2")

                    Dim bgcolor1 As String = ""
                    If i Mod 2 <> 0 Then
                        bgcolor1 = " bgcolor ='#99CCFF' "
                    Else
                        bgcolor1 = ""
                    End If
                    ' The first row opens the table under a kidney-disease heading with "all" and
                    ' "treated here" sub-columns. Later rows are appended with alternating
                    ' stripes.
                    If i = 0 Then

                        tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'>" & _
                                   "<tr bgcolor='#CCCCCC'>" & _
                                   "<td rowspan='2' align='center'>หน่วยบริการ</td>" & _
                                    "<td colspan = '2' align='center'>โรคไต</td>" & _
                                    "</tr>" & _
                                    "<tr bgcolor='#CCCCCC'>" & _
                                    "<td align='center'>ทั้งหมด</td>" & _
                                    "<td align='center'>รักษาที่นี่</td>" & _
                                   "</tr>" & _
                                     "<td align='left'>" & C1 & " </td>" & _
                                     "<td align='right'>" & C2 & "</td>" & _
                                     "<td align='right'>" & C3 & "</td>" & _
                                   "</tr>"

                    Else
                        tmpHospName = tmpHospName & _
                                "<tr" & bgcolor1 & ">" & _
                                 "<td align='left'>" & C1 & " </td>" & _
                                     "<td align='right'>" & C2 & "</td>" & _
                                     "<td align='right'>" & C3 & "</td>" & _
                                   "</tr>"
                    End If
                Next

            End If
        End If


        ' VALUE1 is captioned as the total and VALUE2 as treated at the registered unit, in the
        ' same way as the asthma report.
        If xml.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI(xml, "ทั้งหมด", "รักษาในหน่วยบริการที่ขึ้นทะเบียน", "")
        Else
            XML_WRITE_NULL()
        End If

    End Sub
End Class
