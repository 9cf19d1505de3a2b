' Builds a nutrition summary in ListView1 from MySQL tables, either one row per school or one row
' per class of the school picked in cboSchool. UPDATE_REMARK flags each person's latest
' m_nutrition record in the DateTimePicker1–DateTimePicker2 range with REMARK '1'. ShowData,
' ShowData_2 and ShowData_3 then count only flagged records, so the update has to run first for
' the chosen dates to show in a report. The three report methods differ in the grading column they
' tally (NLEVEL, NLEVEL_2, NLEVEL_3) and in their headers. Each hands its DataSet to DisplayData
' and enables or disables the two print buttons depending on whether any row came back.
Imports MySql.Data.MySqlClient

Partial Public Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes two Updatem_table calls in a fixed order. The first sets REMARK back to '0' on the
    ''' school-class people's records, and the second sets '1' again on the records picked for the
    ''' range. Reversing them would clear the fresh flags.
    ''' </summary>
    Private Sub UPDATE_REMARK()
        ' The join with m_person and n_school_class limits the reset to records of people who have
        ' a school class row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID)", "REMARK = '0'", " REMARK = '1'  ")

        ' Each picker date is turned into a plain number by subtracting 543 from the four-digit
        ' year and appending MMdd. For example, "25670115" becomes 2567 − 543 = 2024 followed by
        ' "0115", giving 20240115 for comparison with DATE_SERV. The subquery finds each PID's
        ' latest DATE_SERV among non-'8' records within the range. Joining back on both PID and
        ' DATE_SERV means only that latest record per person gets flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) INNER JOIN " & _
                                        "(SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " & _
                                        " GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV) JOIN n_school_class D ON(A.PID = D.PID)", "REMARK = '1'", " A.STATUS_AF <> '8' ")
    End Sub

    ''' <summary>
    ''' Report graded on NLEVEL. The columns are rebuilt before querying, so the headers stay in
    ''' place even when the result is empty.
    ''' </summary>
    Private Sub ShowData()
        ' Clearing first keeps headers from piling up when this method or another ShowData variant
        ' runs again.
        ListView1.Columns.Clear()
        With Me.ListView1

            ' The first column holds a school name in school mode and a class name in class mode.
            ' Both queries return that value as SCHOOL_NAME.
            If RadioButton1.Checked = True Then
                .Columns.Add("สถานศึกษา", 150, HorizontalAlignment.Center)
            Else
                .Columns.Add("ชั้นเรียน", 150, HorizontalAlignment.Center)
            End If
            ' The remaining headers are target, done, coverage percent and one percent column for
            ' each of the five levels counted below.
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% น้อยกว่าเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างน้อย", 100, HorizontalAlignment.Right)
            .Columns.Add("% ตามเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างมาก", 100, HorizontalAlignment.Right)
            .Columns.Add("% มากกว่าเกณฑ์", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Dim dset As DataSet
        ' WaitCursor is set while the query runs and put back to Default at the end.
        Cursor.Current = Cursors.WaitCursor

        ' School mode returns one row per HID and SCHOOL_TYPE, with no school filter.
        If RadioButton1.Checked = True Then
            ' m_nutrition is LEFT JOINed, so people with no nutrition record still count in
            ' TAGET1. IFNULL turns their missing status into '', which passes both the '8' and '0'
            ' exclusions. A person with several nutrition records appears on several joined rows,
            ' so COUNT(DISTINCT A.PID) counts them once. For example, someone with three records,
            ' one flagged REMARK '1' with NLEVEL '2', adds 1 to TAGET1, NUTRI1 and NLEVEL2.
            dset = ClsBusiness.Lc_Business.SELECT_TABLE("SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
               "COUNT(DISTINCT(CASE WHEN  REMARK = '1' THEN A.PID END))  AS NUTRI1," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5", _
               "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE) ", _
               "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND DISCHARGE = '9' AND C.STATUS_AF <> '0' GROUP BY D.HID,D.SCHOOL_TYPE ORDER BY D.HID,D.SCHOOL_TYPE ")
        Else
            ' Class mode aliases CLASS_DESC as SCHOOL_NAME so the result has the same column names
            ' as school mode. Rows are limited to the school whose CONCAT(SCHOOL_TYPE, HID) equals
            ' cboSchool.SelectedValue, which is escaped with MySqlHelper.EscapeString before being
            ' quoted. Rows are grouped per class and require C.STATUS_AF = '1'.
            dset = ClsBusiness.Lc_Business.SELECT_TABLE("E.CLASS_DESC AS SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
                "COUNT(DISTINCT(CASE WHEN  REMARK = '1' THEN A.PID END))  AS NUTRI1," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4," & _
                  "COUNT(DISTINCT(CASE WHEN  NLEVEL = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5", _
              "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) LEFT JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID AND C.SCHOOL_TYPE = D.SCHOOL_TYPE) JOIN l_schooltype_class E ON(D.SCHOOL_TYPE = E.SCHOOLTYPE_CODE AND C.CLASS = E.CLASS_CODE) ", _
                "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND C.STATUS_AF = '1' " & _
                " AND DISCHARGE = '9' AND CONCAT(D.SCHOOL_TYPE,D.HID) = '" & MySqlHelper.EscapeString(Convert.ToString(cboSchool.SelectedValue)) & "' GROUP BY C.SCHOOL_TYPE,C.HID,C.CLASS ORDER BY C.CLASS ")
        End If
        ' With at least one row, DisplayData fills the list and printing is allowed. With none,
        ' the old items are removed and both print buttons are disabled.
        If dset.Tables(0).Rows.Count > 0 Then
            DisplayData(dset)
            cmdPrintReport1.Enabled = True
            cmdPrintReport3.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdPrintReport3.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as ShowData, but it tallies NLEVEL_2 and uses the height-grade headers.
    ''' </summary>
    Private Sub ShowData_2() 'ส.ส.ง.
        ListView1.Columns.Clear()
        With Me.ListView1

            If RadioButton1.Checked = True Then
                .Columns.Add("สถานศึกษา", 150, HorizontalAlignment.Center)
            Else
                .Columns.Add("ชั้นเรียน", 150, HorizontalAlignment.Center)
            End If
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% เตี้ย", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างเตี้ย", 100, HorizontalAlignment.Right)
            .Columns.Add("% สูงตามเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างสูง", 100, HorizontalAlignment.Right)
            .Columns.Add("% สูงว่าเกณฑ์", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Dim dset As DataSet
        Cursor.Current = Cursors.WaitCursor

        ' The school-mode query keeps C.STATUS_AF <> '0' and DISCHARGE = '9', like ShowData.
        If RadioButton1.Checked = True Then
            dset = ClsBusiness.Lc_Business.SELECT_TABLE("SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
               "COUNT(DISTINCT(CASE WHEN  REMARK = '1' THEN A.PID END))  AS NUTRI1," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5", _
               "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE) ", _
               "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND C.STATUS_AF <> '0' AND DISCHARGE = '9' GROUP BY D.HID,D.SCHOOL_TYPE ORDER BY D.HID,D.SCHOOL_TYPE ")
        Else
            ' This class-mode query filters on DISCHARGE and the chosen school but puts no
            ' condition on C.STATUS_AF.
            dset = ClsBusiness.Lc_Business.SELECT_TABLE("E.CLASS_DESC AS SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
                "COUNT(DISTINCT(CASE WHEN  REMARK = '1' THEN A.PID END))  AS NUTRI1," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4," & _
                  "COUNT(DISTINCT(CASE WHEN  NLEVEL_2 = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5", _
              "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) LEFT JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID AND C.SCHOOL_TYPE = D.SCHOOL_TYPE) JOIN l_schooltype_class E ON(D.SCHOOL_TYPE = E.SCHOOLTYPE_CODE AND C.CLASS = E.CLASS_CODE) ", _
                "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND DISCHARGE = '9'" & _
                " AND CONCAT(D.SCHOOL_TYPE,D.HID) = '" & MySqlHelper.EscapeString(Convert.ToString(cboSchool.SelectedValue)) & "' GROUP BY C.SCHOOL_TYPE,C.HID,C.CLASS ORDER BY C.CLASS ")
        End If
        ' Same outcome handling as ShowData. Only the grade column behind the counts differs.
        If dset.Tables(0).Rows.Count > 0 Then
            DisplayData(dset)
            cmdPrintReport1.Enabled = True
            cmdPrintReport3.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdPrintReport3.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Tallies NLEVEL_3 in seven levels and adds an eighth column that combines NLEVEL_3 and
    ''' NLEVEL_2. That gives twelve headers in total.
    ''' </summary>
    Private Sub ShowData_3()
        ListView1.Columns.Clear()
        With Me.ListView1

            ' In this variant, too, the first header depends on RadioButton1, and both query
            ' branches return SCHOOL_NAME for it.
            If RadioButton1.Checked = True Then
                .Columns.Add("สถานศึกษา", 150, HorizontalAlignment.Center)
            Else
                .Columns.Add("ชั้นเรียน", 150, HorizontalAlignment.Center)
            End If
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% ผอม", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อยข้างผอม", 100, HorizontalAlignment.Right)
            .Columns.Add("% สมส่วน", 100, HorizontalAlignment.Right)
            .Columns.Add("% ท้วม", 100, HorizontalAlignment.Right)
            .Columns.Add("% เริ่มอ้วน", 100, HorizontalAlignment.Right)
            .Columns.Add("% อ้วน", 100, HorizontalAlignment.Right)
            .Columns.Add("% อ้วนอันตราย", 100, HorizontalAlignment.Right)
            .Columns.Add("% สูงและสมส่วน", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Dim dset As DataSet
        Cursor.Current = Cursors.WaitCursor

        If RadioButton1.Checked = True Then
            ' NLEVEL8 counts flagged people whose NLEVEL_3 and NLEVEL_2 are both '3'. Those people
            ' are also counted in NLEVEL3, so NLEVEL1 through NLEVEL8 can add up to more than
            ' NUTRI1. For example, one such person adds 1 to both NLEVEL3 and NLEVEL8.
            dset = ClsBusiness.Lc_Business.SELECT_TABLE("SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
               "COUNT(DISTINCT(CASE WHEN  REMARK = '1' THEN A.PID END))  AS NUTRI1," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4," & _
               "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '6' AND REMARK = '1' THEN A.PID END))  AS NLEVEL6," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '7' AND REMARK = '1' THEN A.PID END))  AS NLEVEL7," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '3'  AND NLEVEL_2 = '3'  AND REMARK = '1' THEN A.PID END))  AS NLEVEL8", _
               "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE) ", _
               "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND C.STATUS_AF <> '0' AND DISCHARGE = '9' GROUP BY D.HID,D.SCHOOL_TYPE ORDER BY D.HID,D.SCHOOL_TYPE ")
        Else
            ' Class-mode version of the query above, with the same NLEVEL8 overlap and no
            ' C.STATUS_AF condition.
            dset = ClsBusiness.Lc_Business.SELECT_TABLE("E.CLASS_DESC AS SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
                "COUNT(DISTINCT(CASE WHEN  REMARK = '1' THEN A.PID END))  AS NUTRI1," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4," & _
                "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '6' AND REMARK = '1' THEN A.PID END))  AS NLEVEL6," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '7' AND REMARK = '1' THEN A.PID END))  AS NLEVEL7," & _
                 "COUNT(DISTINCT(CASE WHEN  NLEVEL_3 = '3'  AND NLEVEL_2 = '3'  AND REMARK = '1' THEN A.PID END))  AS NLEVEL8", _
              "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) LEFT JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID AND C.SCHOOL_TYPE = D.SCHOOL_TYPE) JOIN l_schooltype_class E ON(D.SCHOOL_TYPE = E.SCHOOLTYPE_CODE AND C.CLASS = E.CLASS_CODE) ", _
                "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND DISCHARGE = '9'" & _
                " AND CONCAT(D.SCHOOL_TYPE,D.HID) = '" & MySqlHelper.EscapeString(Convert.ToString(cboSchool.SelectedValue)) & "' GROUP BY C.SCHOOL_TYPE,C.HID,C.CLASS ORDER BY C.CLASS ")
        End If
        ' Print buttons follow the row count here just as in the other two reports.
        If dset.Tables(0).Rows.Count > 0 Then
            DisplayData(dset)
            cmdPrintReport1.Enabled = True
            cmdPrintReport3.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdPrintReport3.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
