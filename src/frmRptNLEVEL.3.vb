' Builds a per-village nutrition report for people whose age at the end date falls between tmpAge1
' and tmpAge2. UPDATE_REMARK sets REMARK to '1' on the nutrition row of each person's latest
' service inside the DateTimePicker1 to DateTimePicker2 range. ShowData then groups people by
' hospital code, tambon and village. It counts the age-range target, how many of them have a
' flagged row, and how many flagged rows fall in each NLEVEL from '1' to '5', then hands the
' result to DisplayData. Because ShowData's counts read REMARK, UPDATE_REMARK must run first with
' the same picker and age values, or ShowData reports flags from an earlier run.
Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each picker date becomes a yyyyMMdd number: 543 is subtracted from its first four digits and
    ''' the month-day digits are appended, so 25670930 gives 2024 then 0930, i.e. 20240930. Age uses
    ''' the same expression here and in ShowData: the year difference, minus 1 when the end date's
    ''' month-day sorts before the birth month-day.
    ''' </summary>
    Private Sub UPDATE_REMARK()
        ' The first call passes REMARK = '0' and REMARK = '1' so rows marked by an earlier run go
        ' back to '0'. Without it, an older flagged row would still be counted after the range or
        ' ages change.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", "REMARK = '0'", " REMARK = '1'  ")
        ' The derived table takes each PID's latest DATE_SERV within the inclusive range, ignoring
        ' rows with STATUS_AF '8'. Joining on both PID and DATE_SERV limits the flag to that
        ' visit, and two rows on the same latest date would both match. Worked age: born
        ' 2020-10-15 with end 20240930 gives 2024 - 2020 = 4, and '00-09-30' < '00-10-15' is true
        ' and counts as 1, so the age is 3. That row is flagged only if tmpAge1 <= 3 <= tmpAge2.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) INNER JOIN " & _
                                         "(SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition " & _
                                         "WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                                                                      DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                                                                      DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " & _
                                         " GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "REMARK = '1'", " ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & _
                                                                         " AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  ")
    End Sub
    ''' <summary>
    ''' Rebuilds the list columns, runs one grouped query over the person, nutrition and home
    ''' tables, and fills the list only when rows come back. The print buttons are enabled or
    ''' disabled to match.
    ''' </summary>
    Private Sub ShowData()
        ' Clearing first keeps repeated runs from appending a second set of headers to the
        ' existing ones.
        ListView1.Columns.Clear()
        With ListView1
            ' TAMBON and VILLAGE have width 0, so they hold positions 0 and 1 in the column order
            ' but are hidden from view. The visible columns start at position 2.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% น้อยกว่าเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างน้อย", 100, HorizontalAlignment.Right)
            .Columns.Add("% ตามเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างมาก", 100, HorizontalAlignment.Right)
            .Columns.Add("% มากกว่าเกณฑ์", 100, HorizontalAlignment.Right)

        End With
        With ListView1
            .View = System.Windows.Forms.View.Details
            .GridLines = True
        End With
        ' The wait cursor covers the query and the list fill, and is put back after either branch
        ' below.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' rs gets one row per group: HOSPCODE, VILLAGE, VILLANAME, TAMBON (CHANGWAT, AMPUR and
        ' TAMBON concatenated), TAGET1, NUTRI1 and NLEVEL1 to NLEVEL5. TAGET1 counts distinct
        ' persons in the age range. NUTRI1 counts those with a row where REMARK is '1', and each
        ' NLEVEL column counts those whose flagged row has that level. A person with one flagged
        ' row therefore lands in exactly one NLEVEL column.
        Dim rs As DataSet
        ' Every COUNT repeats the age test against the end date only, so the start date reaches
        ' this query solely through the REMARK flags. The LEFT JOIN with IFNULL(B.STATUS_AF,'')
        ' lets people with no nutrition row pass with an empty status, so they still count toward
        ' TAGET1. VILLANAME+0 makes MySQL compare the name as a number, so 10 sorts after 9 rather
        ' than after 1.
        rs = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  THEN A.PID END)) AS TAGET1," & _
                                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  " & _
                                                    "AND REMARK = '1' THEN A.PID END))  AS NUTRI1," & _
                                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  " & _
                                                    "AND NLEVEL = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1," & _
                                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  " & _
                                                    "AND NLEVEL = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2," & _
                                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  " & _
                                                    "AND NLEVEL = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3," & _
                                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  " & _
                                                    "AND NLEVEL = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4," & _
                                                     "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  " & _
                                                    "AND NLEVEL = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5", _
                "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                              "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND C.STATUS_AF <> '8' " & _
                             " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' Only Tables(0) is read. A non-empty result goes to DisplayData and turns both print
        ' buttons on.
        If rs.Tables(0).Rows.Count > 0 Then
            Call DisplayData(rs)
            cmdPrintReport1.Enabled = True
            cmdPrintReport3.Enabled = True
        Else
            ' With no rows, items from a previous run are cleared so a stale report is not left on
            ' screen, and printing is turned off.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdPrintReport3.Enabled = False
        End If
        ' Restores the normal cursor once the list has been filled or cleared.
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


End Class
