' Builds the per-hospital HTML tables and titles for several data-quality and upload reports. Each
' report method runs one grouped MySQL query through Lc_Business3.SELECT_TABLE, whose arguments
' are the select list, the table expression and a trailing clause. Hospital codes become "code :
' name" labels through Lc_Business.SELECT_NAME_HOSPITAL. Results go into the tmpReportName and
' tmpHospName fields rather than being returned. data01, data03, data05 and poptype then pass the
' DataSet to XML_WRITE_SINGLE, or call XML_WRITE_NULL when it has no rows, while data02 and data04
' only fill the HTML fields.
Imports FenvaTro.ClsBusiness3
Imports System.Net.Dns
Imports System.Web.Services
Imports MySql.Data.MySqlClient

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    Private Sub data01()

        Dim DT As New DataSet
        ' For each hospital, TARGET is the total record count, RESULT the failed count and VALUE
        ' the pass percentage to two decimals. With AMOUNT 200 and ERROR 10, VALUE is
        ' (200-10)*100/200 = 95.00. The join keeps only codes found in r_hcode, and rows come best
        ' pass rate first. IFNULL turns a missing VERSION into '-', so the string assignment to
        ' myversion never receives DBNull.
        DT = Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,SUM(AMOUNT) AS TARGET,SUM(ERROR) AS RESULT,FORMAT(SUM(AMOUNT - ERROR) *100/SUM(AMOUNT),2) AS VALUE,IFNULL(VERSION,'-') AS VERSION", _
                                        "r_check43 A JOIN r_hcode B ON(A.HOSPCODE = B.HOSPCODE)", _
                                        " WHERE A.STATUS_AF = '1'" + _
                                         " GROUP BY A.HOSPCODE" + _
                                         " ORDER BY SUM(AMOUNT - ERROR) *100/SUM(AMOUNT) DESC ")

        ' tmpReportName and tmpHospName are set only when rows exist, so an empty result leaves
        ' whatever values they held from an earlier call.
        If DT.Tables(0).Rows.Count > 0 Then
            tmpReportName = "ผลการตรวจสอบข้อมูลรายหน่วยบริการ "
            Dim hospCode As String
            Dim n As Integer
            Dim zbgcolor As String
            Dim myversion As String
            For n = 0 To DT.Tables(0).Rows.Count - 1

                ' The label joins the raw code and the looked-up hospital name, for example "12345
                ' : " followed by the name.
                hospCode = DT.Tables(0).Rows(n)("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DT.Tables(0).Rows(n)("LABEL"))
                VALUE1 = CInt(DT.Tables(0).Rows(n)("TARGET")).ToString("#,##0")
                VALUE2 = CInt(DT.Tables(0).Rows(n)("RESULT")).ToString("#,##0")
                VALUE5 = CDbl(DT.Tables(0).Rows(n)("VALUE")).ToString("0.00")
                myversion = DT.Tables(0).Rows(n)("VERSION")
                zbgcolor = ""
                ' Only odd indexes get the blue background, so rows 1, 3 and 5 are shaded and rows
                ' 0, 2 and 4 are not.
                If n Mod 2 <> 0 Then
                    zbgcolor = " bgcolor ='#99CCFF' "
                Else
                    zbgcolor = ""
                End If
                If n = 0 Then
                    ' The first row assigns a fresh string that also carries the table start and
                    ' the grey header. Each call therefore rebuilds tmpHospName instead of
                    ' appending to the output of a previous report.
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>ข้อมูลทั้งหมด</td><td align='center'>ไม่ผ่าน</td><td align='center'>ร้อยละ</td><td align='center'>MyPCU Version</td></tr><td align='left'>" & hospCode & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE5 & "</td><td align='center'>" & myversion & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & zbgcolor & "><td align='left'>" & hospCode & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='center'>" & VALUE5 & "</td><td align='center'>" & myversion & "</td></tr>"
                End If


            Next
        End If
        ' This runs whether or not the HTML was built, so the XML side is written even for an
        ' empty result.
        If DT.Tables(0).Rows.Count > 0 Then
            Call XML_WRITE_SINGLE(DT)
        Else
            Call XML_WRITE_NULL()
        End If
    End Sub

    Private Sub data03()

        Dim DT As DataSet
        Dim DTT As New DataSet
        ' D_UPDATE of l_reports_pro row 1 is the processing timestamp shown under this report's
        ' title. Rows(0) requires that row to exist.
        DTT = Lc_Business3.SELECT_TABLE("D_UPDATE", _
                                 "l_reports_pro ", _
                                 " WHERE ROWID = '1'  ")
        Dim dup As String = DTT.Tables(0).Rows(0)("D_UPDATE")

        ' D_UPDATE is a yyyyMMddHHmmss string whose year gets 543 added before parsing with the
        ' current culture. For "20240115093000" the parsed text is "25670115093000". Because &
        ' binds more loosely than +, the sum is computed before concatenation. The string needs at
        ' least 14 characters for Substring(4, 10).
        Dim cTime = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(dup.ToString.Substring(0, 4)) + 543 & dup.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' Counts duplicate person records per hospital, largest count first, so the table lists
        ' the worst hospitals at the top.
        DT = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,COUNT(*) AS VALUE", _
                                 "r_person_dup", _
                                  " GROUP BY HOSPCODE" + _
                                  " ORDER BY VALUE DESC ")
        If DT.Tables(0).Rows.Count > 0 Then
            tmpReportName = "ผลการตรวจสอบข้อมูลประชากรซ้ำซ้อนรายหน่วยบริการ " & cTime
            Dim hospCode As String
            Dim n As Integer
            Dim zbgcolor As String
            For n = 0 To DT.Tables(0).Rows.Count - 1

                hospCode = DT.Tables(0).Rows(n)("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DT.Tables(0).Rows(n)("LABEL"))
                VALUE1 = CInt(DT.Tables(0).Rows(n)("VALUE")).ToString("#,##0")
                zbgcolor = ""
                If n Mod 2 <> 0 Then
                    zbgcolor = " bgcolor ='#99CCFF' "
                Else
                    zbgcolor = ""
                End If
                If n = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>จำนวนประชากรซ้ำซ้อน</td></tr><td align='left'>" & hospCode & " </td><td align='right'>" & VALUE1 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & zbgcolor & "><td align='left'>" & hospCode & " </td><td align='right'>" & VALUE1 & "</td></tr>"
                End If


            Next
        End If
        If DT.Tables(0).Rows.Count > 0 Then
            Call XML_WRITE_SINGLE(DT)
        Else
            Call XML_WRITE_NULL()
        End If

    End Sub
    Private Sub data02()

        Dim DT As New DataSet


        ' Returns one row per hospital with the earliest and latest service date and the number of
        ' distinct uploaded files, ordered by hospital code.
        DT = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,MIN(DATE_SERV) AS MIN_DATE,MAX(DATE_SERV) AS MAX_DATE,COUNT(DISTINCT(FILE_ID)) AS C_COUNT", _
                                        "m_service", _
                                     "GROUP BY HOSPCODE ORDER BY HOSPCODE  ")


        ' The title is set even when no rows come back, unlike the other reports.
        tmpReportName = "รายงานแสดงการส่งข้อมุลจำแนกตามหน่วยบริการ"

        Dim n As Integer
        Dim zbgcolor As String
        If DT.Tables(0).Rows.Count > 0 Then
            For n = 0 To DT.Tables(0).Rows.Count - 1

                ' Unlike data01, this writes the shared LABEL value rather than a local variable.
                LABEL = DT.Tables(0).Rows(n)("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DT.Tables(0).Rows(n)("LABEL"))
                VALUE1 = CInt(DT.Tables(0).Rows(n)("C_COUNT")).ToString("#,##0")
                ' Applies the same 543-year shift as the timestamps, but to an eight-character
                ' yyyyMMdd value. For example, 20230301 becomes 25660301 before parsing, and it is
                ' shown as day, abbreviated month and year.
                VALUE2 = DateTime.ParseExact(CDbl(DT.Tables(0).Rows(n)("MIN_DATE").ToString.Substring(0, 4)) + 543 & DT.Tables(0).Rows(n)("MIN_DATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                VALUE3 = DateTime.ParseExact(CDbl(DT.Tables(0).Rows(n)("MAX_DATE").ToString.Substring(0, 4)) + 543 & DT.Tables(0).Rows(n)("MAX_DATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                zbgcolor = ""
                If n Mod 2 <> 0 Then
                    zbgcolor = " bgcolor ='#99CCFF' "
                Else
                    zbgcolor = ""
                End If
                If n = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>จำนวนไฟล์</td><td align='center'>วันที่รับบริการตั้งแต่</td><td align='center'>วันที่รับบริการถึง</td></tr><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & zbgcolor & "><td align='left'>" & LABEL & " </td><td align='right'>" & VALUE1 & "</td><td align='right'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td></tr>"
                End If


            Next
        End If

    End Sub

    Private Sub data04()

        Dim DT As New DataSet
        ' Adding 0 makes MySQL compare ROWID as a number, so 100 sorts above 99 even when stored
        ' as text. With DESC and LIMIT 50, only the 50 highest-numbered upload records are listed.
        DT = Lc_Business3.SELECT_TABLE("HCODE AS LABEL,FILENAME, DATE_SEND,AMOUNT", _
                                        "m_files_upload", _
                                     " ORDER BY ROWID+0  DESC LIMIT 50 ")


        tmpReportName = "รายงานแสดงจำนวนการส่งข้อมุลจำแนกตามหน่วยบริการ"

        Dim n As Integer
        Dim zbgcolor As String
        If DT.Tables(0).Rows.Count > 0 Then
            For n = 0 To DT.Tables(0).Rows.Count - 1

                LABEL = DT.Tables(0).Rows(n)("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DT.Tables(0).Rows(n)("LABEL"))
                ' FILENAME is copied without formatting, so it must not be DBNull for this string
                ' assignment.
                VALUE1 = DT.Tables(0).Rows(n)("FILENAME")
                ' DATE_SEND uses the full 14-character timestamp, but the display drops the
                ' seconds.
                VALUE2 = DateTime.ParseExact(CDbl(DT.Tables(0).Rows(n)("DATE_SEND").ToString.Substring(0, 4)) + 543 & DT.Tables(0).Rows(n)("DATE_SEND").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm")
                VALUE3 = CInt(DT.Tables(0).Rows(n)("AMOUNT")).ToString("#,##0")
                zbgcolor = ""
                If n Mod 2 <> 0 Then
                    zbgcolor = " bgcolor ='#99CCFF' "
                Else
                    zbgcolor = ""
                End If
                If n = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>ไฟล์</td><td align='center'>วันที่ เวลา ส่งข้อมูล</td><td align='center'>จำนวนข้อมูล</td></tr><td align='left'>" & LABEL & " </td><td align='left'>" & VALUE1 & "</td><td align='left'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & zbgcolor & "><td align='left'>" & LABEL & " </td><td align='left'>" & VALUE1 & "</td><td align='left'>" & VALUE2 & "</td><td align='right'>" & VALUE3 & "</td></tr>"
                End If


            Next
        End If

    End Sub

    Private Sub data05()

        Dim DT As DataSet
        Dim DTT As New DataSet
        ' This report reads its processing time from l_reports_pro row 53 instead of row 1.
        DTT = Lc_Business3.SELECT_TABLE("D_UPDATE", _
                             "l_reports_pro ", _
                             " WHERE ROWID = '53'  ")
        Dim dup As String = DTT.Tables(0).Rows(0)("D_UPDATE")

        Dim cTime = "<br>(ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(dup.ToString.Substring(0, 4)) + 543 & dup.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

        ' Counts duplicate vaccination records per hospital from r_epi_dup, highest first, and the
        ' result is rendered with the same two-column layout as data03.
        DT = Lc_Business3.SELECT_TABLE("HOSPCODE AS LABEL,COUNT(*) AS VALUE", _
                                 "r_epi_dup", _
                                  " GROUP BY HOSPCODE" + _
                                  " ORDER BY VALUE DESC ")
        If DT.Tables(0).Rows.Count > 0 Then
            tmpReportName = "ผลการตรวจสอบข้อมูลการบันทึกการรับบริการวัคซีนพื้นฐานซ้ำซ้อนรายหน่วยบริการ " & cTime
            Dim hospCode As String
            Dim n As Integer
            Dim zbgcolor As String
            For n = 0 To DT.Tables(0).Rows.Count - 1

                hospCode = DT.Tables(0).Rows(n)("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(DT.Tables(0).Rows(n)("LABEL"))
                VALUE1 = CInt(DT.Tables(0).Rows(n)("VALUE")).ToString("#,##0")
                zbgcolor = ""
                If n Mod 2 <> 0 Then
                    zbgcolor = " bgcolor ='#99CCFF' "
                Else
                    zbgcolor = ""
                End If
                If n = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>หน่วยบริการ</td><td align='center'>จำนวนข้อมูลซ้ำซ้อน</td></tr><td align='left'>" & hospCode & " </td><td align='right'>" & VALUE1 & "</td></tr>"
                Else
                    tmpHospName = tmpHospName & "<tr" & zbgcolor & "><td align='left'>" & hospCode & " </td><td align='right'>" & VALUE1 & "</td></tr>"
                End If


            Next
        End If

        If DT.Tables(0).Rows.Count > 0 Then
            Call XML_WRITE_SINGLE(DT)
        Else
            Call XML_WRITE_NULL()
        End If

    End Sub

    Private Sub poptype()

        Dim DT As New DataSet
        Dim dup, ptime As String
        Dim pDate As DateTime
        ' When chk3 is checked, the chart is limited to the hospital chosen in cboHosp, and that
        ' hospital's display text is added to the title.
        If chk3.Checked = True Then
            ' Backslashes and single quotes are doubled so the selected code can sit inside the
            ' quoted MySQL literal. For example, O'K becomes O''K.
            Dim hospValue As String = Replace(Replace(CStr(cboHosp.SelectedValue), "\", "\\"), "'", "''")
            ' Report 24 rows are summed per TARGET, and each label is the fixed prefix plus the
            ' TARGET value. D_UPDATE can be selected next to GROUP BY because the join ties every
            ' row to l_reports_pro row 24, so every group carries the same timestamp.
            DT = Lc_Business3.SELECT_TABLE("CONCAT('ประเภทที่ ', TARGET) AS LABEL,SUM(RESULT1) AS VALUE,D_UPDATE", _
                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                    " WHERE RPT_NO = '24' AND HOSPCODE = '" & hospValue & "' GROUP BY TARGET ")
            ' Rows(0) needs at least one group. If the selected hospital has no report 24 rows,
            ' this line is reached before the Rows.Count check further down.
            dup = DT.Tables(0).Rows(0)("D_UPDATE")

            Dim cTime = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            pDate = DateTime.ParseExact(CDbl(dup.ToString.Substring(0, 4)) + 543 & dup.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            ptime = cTime & pDate.ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามประเภทการอยู่อาศัย<br>" & cboHosp.Text & ptime
        Else
            ' Without the hospital filter, RESULT1 is summed across all hospitals for each TARGET.
            DT = Lc_Business3.SELECT_TABLE("CONCAT('ประเภทที่ ', TARGET) AS LABEL,SUM(RESULT1) AS VALUE,D_UPDATE", _
                                    "r_report_all A JOIN l_reports_pro B ON(A.RPT_NO = B.ROWID)", _
                                    " WHERE RPT_NO = '24' GROUP BY TARGET")
            dup = DT.Tables(0).Rows(0)("D_UPDATE")
            Dim cTime = "<br>(ประมวลผลครั้งล่าสุดเมือ "
            pDate = DateTime.ParseExact(CDbl(dup.ToString.Substring(0, 4)) + 543 & dup.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            ptime = cTime & pDate.ToString("d MMM yyyy HH:mm:ss") & ")"
            tmpReportName = "แผนภูมิแสดงจำนวนประชากรแยกตามประเภทการอยู่อาศัย" & ptime

        End If

        ' Only the DataSet reaches the XML writer. poptype sets tmpReportName but never touches
        ' tmpHospName.
        If DT.Tables(0).Rows.Count > 0 Then
            Call XML_WRITE_SINGLE(DT)
        Else
            Call XML_WRITE_NULL()
        End If

    End Sub

End Class
