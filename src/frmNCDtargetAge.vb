' Reports, per village, how many people in each age band are targets for screening and how many
' were screened in a chosen date range, and lists the people behind those counts. The Process
' button first calls UpdateNCD_OLD, which resets the NCD_OLD flag in m_ncdscreen and sets it again
' on each person's latest screening in the range. ShowData then runs one grouped query that uses
' that flag and passes the result to DisplayData, which fills ListView1 and dsRpt2 for the summary
' report and graph. ShowData2 and DisplayData2 do the same for the per-person list in ListView2
' and dsRpt.
Imports System.Globalization
Imports System.Data.SqlTypes
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmNCDtargetAge
    ''' <summary>
    ''' Result of the last aggregate query from ShowData. The optType handlers redraw from it
    ''' without querying again; that works because they stay disabled until ShowData has filled it
    ''' with at least one row.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' dsRpt gets the per-person table built by DisplayData2 and dsRpt2 the per-village table built
    ''' by DisplayData. The print and graph handlers bind Tables(0) of these, so each display must
    ''' finish before its print button is used.
    ''' </summary>
    Dim dsRpt, dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object whose members, including the lowercase value
    ''' used in the print handlers, are bound at run time. One instance is repointed and reused for
    ''' every report opened from this form.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' End of the range as Gregorian yyyyMMdd text, for example 20240930. It is spliced unquoted
    ''' into SQL, so MySQL reads it as a numeric date, and it is refreshed from DateTimePicker2
    ''' before every query.
    ''' </summary>
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Start of the range in the same Gregorian yyyyMMdd form, taken from DateTimePicker1.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Private Sub frmNCDtargetAge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The layout switches, list button, print buttons and graph start off because they read
        ' ds, dsRpt or dsRpt2. ShowData and ShowData2 turn them on once those hold rows.
        optType1.Enabled = False
        optType2.Enabled = False
        ' Index 0 is the first age band ShowData2 understands, ages 15 to 34.
        cboAge.SelectedIndex = 0
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGraph.Enabled = False
        ' These labels hold the processed range text. cmdProcess_Click fills them, and DisplayData
        ' and DisplayData2 copy them into the report headers.
        Label4.Text = ""
        Label5.Text = ""

        ' This local ds hides the class field, so loading the village list leaves the report data
        ' alone. The union returns one row per village. Numbered villages are keyed by TAMBOL_ID
        ' plus VILLAGE, and rows with VILLAGE '00' are keyed by TAMBOL_ID plus VILLANAME. ORDER BY
        ' VILLANAME+0 sorts names that start with digits numerically.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                                                   "FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)" & _
                                                   " WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME" & _
                                                   " FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)" & _
                                                   " WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")

        ' The combo is bound only when the query returned rows, because setting SelectedIndex to 0
        ' needs at least one item.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                ' TV is the key ShowData2 reads back through SelectedValue to filter the person
                ' list by village.
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' These columns must match, in count and order, the fifteen values DisplayData adds to
        ' each row. The first two have zero width, so the raw tambon and village codes are stored
        ' in the row but not shown.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            ' These headers are the optType1 layout (15-59, 35 and over, 60 and over, total),
            ' which optType1_Click rebuilds the same way.
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (35 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (35 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (35 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
        End With

        ' Details view is needed for the columns and sub-items to show as a grid.
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Twenty columns in the exact order DisplayData2 adds sub-items. ROWID, HN and DATE_SERV
        ' have zero width, so their values sit in the row without being shown.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("BMI", 100, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' AutoDate must run before the pickers are read below, so the first date strings reflect
        ' the default October-to-September range.
        AutoDate()

        ' The current culture is assumed to format years in the Buddhist era, 543 years ahead of
        ' Gregorian. A picker at 1 October 2567 gives "25671001", the year becomes 2567 - 543 =
        ' 2024, and tmpDate1 is "20241001". The same conversion is repeated at the start of each
        ' query method so later picker edits are picked up.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Sets both pickers to the October-to-September year that contains the database server's
    ''' current date. For example, year 2024 with month 03 gives 01/10/2023 to 30/09/2024, while
    ''' month 11 gives 01/10/2024 to 30/09/2025.
    ''' </summary>
    Private Sub AutoDate()

        ' The code treats the first four characters of MySQL_Sysdate's text as the year and the
        ' next two as the month, so it needs a text starting with yyyyMM.
        Dim YY As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim MM As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)

        ' A month before October means the current period began last October.
        If CInt(MM) < 10 Then
            ' Because - binds tighter than &, YY - 1 is computed as a number before being joined
            ' to the text. The resulting "dd/MM/yyyy" string is converted to a date implicitly
            ' under the current culture.
            DateTimePicker1.Value = "01/10/" & YY - 1
            DateTimePicker2.Value = "30/09/" & YY
        Else
            DateTimePicker1.Value = "01/10/" & YY
            DateTimePicker2.Value = "30/09/" & YY + 1
        End If

    End Sub

    ''' <summary>
    ''' Switches ListView1 to the 15-59 / 35-and-over / 60-and-over / total layout and redraws it
    ''' from the cached ds without a new query. DisplayData reads optType1.Checked to decide which
    ''' counts go into the first two column groups.
    ''' </summary>
    Private Sub optType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optType1.Click
        ' Columns are cleared and rebuilt so the header text matches the chosen layout. The count
        ' must stay at the fifteen values DisplayData adds per row.
        ListView1.Columns.Clear()

        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (35 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (35 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (35 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ds is the class field filled by ShowData. This handler is only enabled after ShowData
        ' returned rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If


    End Sub

    ''' <summary>
    ''' Same as optType1_Click but with 15-34 / 35-59 / 60-and-over / total headers. When optType1
    ''' is not checked, DisplayData fills these from TAGET1/NCD1 and TAGET2/NCD2.
    ''' </summary>
    Private Sub optType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optType2.Click
        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย (15-34 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (15-34 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (15-34 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (35-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (35-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (35-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' UpdateNCD_OLD must run before ShowData, because the screened counts in ShowData filter on
    ''' the NCD_OLD flag it sets for the current range.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        UpdateNCD_OLD()
        ShowData()
        ' The labels are set after ShowData, using the current culture's month names and calendar.
        ' Their text goes into the report headers of later displays.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Marks each person's latest screening inside the range, among rows whose STATUS_AF is not
    ''' '8', with NCD_OLD '1'. Every previously flagged row is reset first, so flags from an earlier
    ''' range do not carry over. If two rows of one person share that latest date, the join matches
    ''' and flags both.
    ''' </summary>
    Private Sub UpdateNCD_OLD()


        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)


        ' Reset step: every row now flagged '1' becomes '0'. As in the next call, the second
        ' argument is the assignment and the third the condition.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")

        ' Subquery C finds each PID's latest DATE_SERV in the range, and the join back on PID and
        ' date selects that row. For example, with rows dated 20231115 and 20240310 and a range of
        ' 20231001 to 20240930, only the 20240310 row is flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN " & _
                                        "(SELECT PID, MAX(DATE_SERV) AS DATE_SERV " & _
                                        "FROM m_ncdscreen WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) " & _
                                        "GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                        "NCD_OLD = '1'", _
                                        "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")

    End Sub

    ''' <summary>
    ''' Recomputes the range strings, builds the disease filter and runs one aggregate query. The
    ''' query is grouped by hospital code, tambon and village and sorted by tambon, village and
    ''' numeric VILLANAME. Its result replaces the class field ds, which the layout handlers reuse.
    ''' </summary>
    Private Sub ShowData()

        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim ToDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim tmpOption As String = ""

        ' The filter is pasted inside each screened-count CASE. optHT requires a non-empty SBP_1,
        ' optDM a non-empty BSLEVEL, and optDMHT both. optNCDall, or none of the four checked,
        ' leaves it empty.
        If optNCDall.Checked = True Then
            tmpOption = ""
        ElseIf optHT.Checked = True Then
            tmpOption = " AND (IFNULL(SBP_1,'') <> '') "
        ElseIf optDM.Checked = True Then
            tmpOption = " AND (IFNULL(BSLEVEL,'') <> '') "
        ElseIf optDMHT.Checked = True Then
            tmpOption = " AND (IFNULL(BSLEVEL,'') <> '' AND IFNULL(SBP_1,'') <> '' ) "
        End If

        ' Each TAGETn counts distinct residents in an age band. Each NCDn counts those of them
        ' with a DATE_SERV in the range that pass tmpOption. Bands 1 to 5 are 15-34, 35-59, 60 and
        ' over, 15-59, and 15 and over. Age at date d is year(d) - year(BIRTH), less 1 if d's
        ' month-day is before the birthday: BIRTH 19880515 gives 36 at 20240930 and 35 at
        ' 20240401. The lower bound uses the age at tmpDate2 and the upper bound the age at
        ' tmpDate1. The left join keeps unscreened residents in the targets.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 34) THEN A.PID END)) AS TAGET1," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 34) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & tmpOption & " AND NCD_OLD = '1' THEN A.PID END))  AS NCD1," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) THEN A.PID END)) AS TAGET2," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & tmpOption & " AND NCD_OLD = '1' THEN A.PID END))  AS NCD2," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN A.PID END)) AS TAGET3," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & tmpOption & " THEN A.PID END)) AS NCD3," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) THEN A.PID END)) AS TAGET4," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & tmpOption & " AND NCD_OLD = '1' THEN A.PID END)) AS NCD4," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 ) THEN A.PID END)) AS TAGET5," & _
                                      "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & tmpOption & " AND NCD_OLD = '1' THEN A.PID END)) AS NCD5", _
                                      "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                      "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' " & _
                                      "AND TYPEAREA IN('1','3','5') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8') " & _
                                      "GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' With rows, the layout switches, list button, summary print and graph are enabled. An
        ' empty result turns them off, also turns off cmdPrintReport2, and clears ListView1.
        If ds.Tables(0).Rows.Count > 0 Then
            optType1.Enabled = True
            optType2.Enabled = True
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            cmdGraph.Enabled = True
            DisplayData(ds)
        Else
            optType1.Enabled = False
            optType2.Enabled = False
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            cmdGraph.Enabled = False
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Walks the aggregate rows once. For each village it adds one ListView1 row and one report row
    ''' and adds to the running totals, then it appends a total row to the list only, not to the
    ''' report table. The report table goes into dsRpt2 for cmdPrintReport1 and cmdGraph. An
    ''' exception, such as a failed conversion, stops the loop and only shows a message, which can
    ''' leave ListView1 partly filled.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strFields() As String = Nothing
        Dim itmx As ListViewItem
        Dim dr As DataRow
        ' Running totals for the four column groups. Which counts feed sumTARGET/sumTGNCD and
        ' sumTARGET2/sumTGNCD2 depends on optType1, while the group 3 and group 5 sums are the
        ' same in both layouts.
        Dim sumTGNCD As Integer = 0
        Dim sumTARGET As Integer = 0
        Dim sumTGNCD5 As Integer = 0
        Dim sumTARGET5 As Integer = 0
        Dim sumTGNCD2 As Integer = 0
        Dim sumTARGET2 As Integer = 0
        Dim sumTGNCD3 As Integer = 0
        Dim sumTARGET3 As Integer = 0
        Dim strVILL As String = ""
        ' Nineteen text columns, FIELD1 to FIELD19, which the rdlc reports bind to by name. Counts
        ' and percentages are stored as text.
        Dim dt As New DataTable
        dt.Clear()
        Dim field1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim field2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim field3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim field4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim field5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim field6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim field7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim field8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim field9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim field10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim field11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim field12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim field13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim field14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim field15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim field16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))
        Dim field17 As New DataColumn("FIELD17", System.Type.GetType("System.String"))
        Dim field18 As New DataColumn("FIELD18", System.Type.GetType("System.String"))
        Dim field19 As New DataColumn("FIELD19", System.Type.GetType("System.String"))

        dt.Columns.Add(field1)
        dt.Columns.Add(field2)
        dt.Columns.Add(field3)
        dt.Columns.Add(field4)
        dt.Columns.Add(field5)
        dt.Columns.Add(field6)
        dt.Columns.Add(field7)
        dt.Columns.Add(field8)
        dt.Columns.Add(field9)
        dt.Columns.Add(field10)
        dt.Columns.Add(field11)
        dt.Columns.Add(field12)
        dt.Columns.Add(field13)
        dt.Columns.Add(field14)
        dt.Columns.Add(field15)
        dt.Columns.Add(field16)
        dt.Columns.Add(field17)
        dt.Columns.Add(field18)
        dt.Columns.Add(field19)

        Try
            ListView1.Items.Clear()
            For R As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                dr = ds.Tables(0).Rows(R)
                ' dsRpt2 is emptied here and gets dt only after the loop has added every row.
                dsRpt2.Tables().Clear()
                Dim dr2 As DataRow = dt.NewRow()
                ' The first two cells hold the raw TAMBON and VILLAGE codes in the zero-width
                ' columns.
                itmx = ListView1.Items.Add(dr("TAMBON"))
                itmx.SubItems.Add(dr("VILLAGE"))

                ' TAMBON '000000' gets a fixed out-of-area label. Village '00' shows the tambon
                ' name plus VILLANAME. Any other village shows the tambon name plus the village
                ' number with leading zeros dropped, so '03' becomes 3.
                If dr.Item("TAMBON") <> "000000" Then
                    If dr.Item("VILLAGE") = "00" Then
                        strVILL = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr.Item("TAMBON")) & " " & dr.Item("VILLANAME")
                        itmx.SubItems.Add(strVILL)
                    Else
                        strVILL = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr.Item("TAMBON")) & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                        itmx.SubItems.Add(strVILL)
                    End If
                Else
                    strVILL = "นอกเขตฯ"
                    itmx.SubItems.Add(strVILL)
                End If

                ' Type1 layout: the first group is band 4 (15-59), and the second adds bands 2 and
                ' 3 to give 35 and over. VB's / returns a Double, so 45 screened out of 120 gives
                ' 45 * 100 / 120 = 37.5, shown as 37.50.
                If optType1.Checked = True Then
                    itmx.SubItems.Add(CInt(dr.Item("TAGET4")).ToString("#,##0"))
                    itmx.SubItems.Add(CInt(dr.Item("NCD4")).ToString("#,##0"))
                    itmx.SubItems.Add(CDbl((dr.Item("NCD4") * 100) / dr.Item("TAGET4")).ToString("#0.00"))
                    itmx.SubItems.Add((CInt(dr.Item("TAGET2")) + CInt(dr.Item("TAGET3"))).ToString("#,##0"))
                    itmx.SubItems.Add((CInt(dr.Item("NCD2")) + CInt(dr.Item("NCD3"))).ToString("#,##0"))
                    itmx.SubItems.Add((((CInt(dr.Item("NCD2")) + CInt(dr.Item("NCD3"))) * 100) / (CInt(dr.Item("TAGET2")) + CInt(dr.Item("TAGET3")))).ToString("#0.00"))
                Else
                    ' Type2 layout: bands 1 (15-34) and 2 (35-59) are shown as separate groups.
                    itmx.SubItems.Add(CInt(dr.Item("TAGET1")).ToString("#,##0"))
                    itmx.SubItems.Add(CInt(dr.Item("NCD1")).ToString("#,##0"))
                    itmx.SubItems.Add(CDbl((dr.Item("NCD1") * 100) / dr.Item("TAGET1")).ToString("#0.00"))
                    itmx.SubItems.Add(CInt(dr.Item("TAGET2")).ToString("#,##0"))
                    itmx.SubItems.Add(CInt(dr.Item("NCD2")).ToString("#,##0"))
                    itmx.SubItems.Add(CDbl((dr.Item("NCD2") * 100) / dr.Item("TAGET2")).ToString("#0.00"))
                End If
                ' Bands 3 (60 and over) and 5 (15 and over) fill the last two groups the same way
                ' in both layouts.
                itmx.SubItems.Add(CInt(dr.Item("TAGET3")).ToString("#,##0"))
                itmx.SubItems.Add(CInt(dr.Item("NCD3")).ToString("#,##0"))
                itmx.SubItems.Add(CDbl((dr.Item("NCD3") * 100) / dr.Item("TAGET3")).ToString("#0.00"))
                itmx.SubItems.Add(CInt(dr.Item("TAGET5")).ToString("#,##0"))
                itmx.SubItems.Add(CInt(dr.Item("NCD5")).ToString("#,##0"))
                itmx.SubItems.Add(CDbl((dr.Item("NCD5") * 100) / dr.Item("TAGET5")).ToString("#0.00"))

                ' Index is the position of the row just added, so every other row gets a tint.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If

                If optType1.Checked = True Then
                    sumTARGET = sumTARGET + CInt(dr.Item("TAGET4"))
                    sumTGNCD = sumTGNCD + CInt(dr.Item("NCD4"))
                    sumTARGET2 = sumTARGET2 + CInt(dr.Item("TAGET2")) + CInt(dr.Item("TAGET3"))
                    sumTGNCD2 = sumTGNCD2 + CInt(dr.Item("NCD2")) + CInt(dr.Item("NCD3"))
                Else
                    sumTARGET = sumTARGET + CInt(dr.Item("TAGET1"))
                    sumTGNCD = sumTGNCD + CInt(dr.Item("NCD1"))
                    sumTARGET2 = sumTARGET2 + CInt(dr.Item("TAGET2"))
                    sumTGNCD2 = sumTGNCD2 + CInt(dr.Item("NCD2"))
                End If
                sumTARGET3 = sumTARGET3 + CInt(dr.Item("TAGET3"))
                sumTGNCD3 = sumTGNCD3 + CInt(dr.Item("NCD3"))
                sumTARGET5 = sumTARGET5 + CInt(dr.Item("TAGET5"))
                sumTGNCD5 = sumTGNCD5 + CInt(dr.Item("NCD5"))

                ' FIELD1 to FIELD3 hold the unit name, the range text in Label4 and Label5 at the
                ' time this runs, and the village label built above.
                dr2("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr2("FIELD3") = strVILL

                ' In the report table, FIELD4 to FIELD6 follow optType1. FIELD7 to FIELD9 are band
                ' 2 alone in both layouts, and FIELD17 to FIELD19 hold the 35-and-over combination
                ' of bands 2 and 3.
                If optType1.Checked = True Then
                    dr2("FIELD4") = dr.Item("TAGET4")
                    dr2("FIELD5") = dr.Item("NCD4")
                    dr2("FIELD6") = CDbl((dr.Item("NCD4") * 100) / dr.Item("TAGET4")).ToString("#0.00")
                Else
                    dr2("FIELD4") = dr.Item("TAGET1")
                    dr2("FIELD5") = dr.Item("NCD1")
                    dr2("FIELD6") = CDbl((dr.Item("NCD1") * 100) / dr.Item("TAGET1")).ToString("#0.00")
                End If
                dr2("FIELD7") = dr.Item("TAGET2")
                dr2("FIELD8") = dr.Item("NCD2")
                dr2("FIELD9") = CDbl((dr.Item("NCD2") * 100) / dr.Item("TAGET2")).ToString("#0.00")
                dr2("FIELD10") = dr.Item("TAGET3")
                dr2("FIELD11") = dr.Item("NCD3")
                dr2("FIELD12") = CDbl((dr.Item("NCD3") * 100) / dr.Item("TAGET3")).ToString("#0.00")
                dr2("FIELD13") = dr.Item("TAGET5")
                dr2("FIELD14") = dr.Item("NCD5")
                dr2("FIELD15") = CDbl((dr.Item("NCD5") * 100) / dr.Item("TAGET5")).ToString("#0.00")

                dr2("FIELD17") = CInt(dr.Item("TAGET2")) + CInt(dr.Item("TAGET3"))
                dr2("FIELD18") = CInt(dr.Item("NCD2")) + CInt(dr.Item("NCD3"))
                dr2("FIELD19") = (((CInt(dr.Item("NCD2")) + CInt(dr.Item("NCD3"))) * 100) / (CInt(dr.Item("TAGET2")) + CInt(dr.Item("TAGET3")))).ToString("#0.00")

                ' FIELD16 is a caption naming the disease filter, and it is empty for optNCDall.
                If optNCDall.Checked = True Then
                    dr2("FIELD16") = ""
                ElseIf optDM.Checked = True Then
                    dr2("FIELD16") = "(เฉพาะเบาหวาน)"
                ElseIf optHT.Checked = True Then
                    dr2("FIELD16") = "(เฉพาะความดันฯ)"
                ElseIf optDMHT.Checked = True Then
                    dr2("FIELD16") = "(เฉพาะเบาหวานและความดันฯ)"
                End If

                dt.Rows.Add(dr2)
            Next
            ' The table is attached only once every row is in dt, so the print buttons never see a
            ' half-built table from this call.
            dsRpt2.Tables.Add(dt)

            ' The total row's percentages come from the summed counts, not the average of village
            ' percentages. Villages at 10/20 and 30/40 total 40/60 = 66.67, not (50 + 75) / 2 =
            ' 62.50.
            itmx = ListView1.Items.Add("")
            itmx.SubItems.Add("")
            itmx.SubItems.Add("รวม")

            If optType1.Checked = True Then
                itmx.SubItems.Add(sumTARGET.ToString("#,##0"))
                itmx.SubItems.Add(sumTGNCD.ToString("#,##0"))
                itmx.SubItems.Add((sumTGNCD * 100 / sumTARGET).ToString("#0.00"))
                itmx.SubItems.Add(sumTARGET2.ToString("#,##0"))
                itmx.SubItems.Add(sumTGNCD2.ToString("#,##0"))
                itmx.SubItems.Add((sumTGNCD2 * 100 / sumTARGET2).ToString("#0.00"))
            Else
                itmx.SubItems.Add(sumTARGET.ToString("#,##0"))
                itmx.SubItems.Add(sumTGNCD.ToString("#,##0"))
                itmx.SubItems.Add((sumTGNCD * 100 / sumTARGET).ToString("#0.00"))
                itmx.SubItems.Add(sumTARGET2.ToString("#,##0"))
                itmx.SubItems.Add(sumTGNCD2.ToString("#,##0"))
                itmx.SubItems.Add((sumTGNCD2 * 100 / sumTARGET2).ToString("#0.00"))
            End If
            itmx.SubItems.Add(sumTARGET3.ToString("#,##0"))
            itmx.SubItems.Add(sumTGNCD3.ToString("#,##0"))
            itmx.SubItems.Add((sumTGNCD3 * 100 / sumTARGET3).ToString("#0.00"))

            itmx.SubItems.Add(sumTARGET5.ToString("#,##0"))
            itmx.SubItems.Add(sumTGNCD5.ToString("#,##0"))
            itmx.SubItems.Add((sumTGNCD5 * 100 / sumTARGET5).ToString("#0.00"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Changing the disease filter reruns only the aggregate query. It reuses the NCD_OLD flags
    ''' from the last Process and does not call UpdateNCD_OLD.
    ''' </summary>
    Private Sub optDm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDM.Click
        ShowData()
    End Sub

    Private Sub optDMHT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDMHT.Click
        ShowData()
    End Sub

    Private Sub optNCDall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNCDall.Click
        ShowData()
    End Sub


    Private Sub optHT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHT.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' This handler is wired to cmdShow2 despite its name, and it builds the per-person list.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

#Region "ShowData2"
    ''' <summary>
    ''' Builds the per-person list from three filters pasted into the WHERE clause: village
    ''' (chkVill), screening state (optShow1 to optShow3) and age band (chkAge with cboAge). The
    ''' rows go to DisplayData2 and their count to Label17.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tmpToDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim tmpVill As String = ""
        Dim tmpAge As String = ""
        Dim tmpShow As String = ""
        Dim ds As DataSet
        Dim tmpDS As String = ""

        If chkVill.Checked = True Then
            ' cboVillage keys are the tambon id plus either the village number or, for village
            ' '00', VILLANAME, as built at load. Keys longer than four characters are matched on
            ' tambon plus VILLANAME, and shorter ones on tambon plus village. EscapeString escapes
            ' quote characters before the key is put inside the quoted literal.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
                tmpDS = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            Else
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
                tmpDS = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            End If
        Else
            tmpVill = ""
            tmpDS = ""
        End If

        ' optShow1 lists everyone in the target group. optShow2 lists people whose flagged
        ' screening falls inside the range and who have a screening row. optShow3 lists people
        ' with no flagged screening at all, whose joined row is outside the range or missing. All
        ' three read NCD_OLD as left by UpdateNCD_OLD.
        If optShow1.Checked = True Then
            tmpShow = " AND ((NCD_OLD = '1' OR B.ROWID IS NULL) OR A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1'))  "
        ElseIf optShow2.Checked = True Then
            tmpShow = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND NCD_OLD = '1') AND B.ROWID IS NOT NULL"
        ElseIf optShow3.Checked = True Then
            tmpShow = " AND ((DATE_SERV < " & tmpDate1 & " OR DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1') "
        End If

        ' Without chkAge the list covers ages 15 and over at the range end. With it, cboAge index
        ' 0 to 3 selects 15-34, 35-59, 15-59 or 60 and over. These use the same age formula and
        ' bound dates as ShowData's TAGET columns.
        If chkAge.Checked = False Then
            tmpAge = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 )"
        Else
            If cboAge.SelectedIndex = 0 Then
                tmpAge = "AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 34)"
            ElseIf cboAge.SelectedIndex = 1 Then
                tmpAge = "AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59)"
            ElseIf cboAge.SelectedIndex = 2 Then
                tmpAge = "AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59)"
            ElseIf cboAge.SelectedIndex = 3 Then
                tmpAge = "AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60)"
            End If
        End If

        ' Residents are left-joined to screenings, so unscreened people appear with a NULL ROWID;
        ' the optShow filters and DisplayData2's colours both check this. GROUP BY A.PID collapses
        ' each person to one row, sorted by village, then numerically by house (HOUSE+0), then by
        ' name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY," & _
                                      "WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                                      "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                      "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & tmpAge & _
                                      " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & tmpVill & tmpShow & _
                                      " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8') " & _
                                      " GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")


        ' cmdPrintReport2 is enabled only when DisplayData2 has just refilled dsRpt, and it is
        ' turned off again when nothing matched.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns each person row into a ListView2 row of twenty cells, in the column order set at load.
    ''' It also adds a FIELD1 to FIELD16 row to dt for rptNcdTarget, and dt ends up in dsRpt.
    ''' Missing values show a not-recorded text in the list, and decoding failures show an error
    ''' text without stopping the loop. tmpPID holds the display name, not the PID.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strFields() As String = Nothing
        Dim itmx As ListViewItem
        Dim dr As DataRow
        Dim tmpBirth As String
        Dim tmpPID As String
        Dim tmpName As String = ""
        Dim tmpAge As String = ""
        Dim tmpCID As String = ""
        Dim tmpHouse As String = ""
        Dim tmpServ As String = ""
        Dim DateText1 As DateTime
        Dim DateText2 As DateTime
        Dim BMI As String
        Dim strVILL As String

        Dim dt As New DataTable
        dt.Clear()
        Dim field1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim field2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim field3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim field4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim field5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim field6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim field7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim field8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim field9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim field10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim field11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim field12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim field13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim field14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim field15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim field16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))

        dt.Columns.Add(field1)
        dt.Columns.Add(field2)
        dt.Columns.Add(field3)
        dt.Columns.Add(field4)
        dt.Columns.Add(field5)
        dt.Columns.Add(field6)
        dt.Columns.Add(field7)
        dt.Columns.Add(field8)
        dt.Columns.Add(field9)
        dt.Columns.Add(field10)
        dt.Columns.Add(field11)
        dt.Columns.Add(field12)
        dt.Columns.Add(field13)
        dt.Columns.Add(field14)
        dt.Columns.Add(field15)
        dt.Columns.Add(field16)

        tmpPID = ""
        tmpCID = ""
        tmpName = ""
        tmpServ = ""
        BMI = ""
        strVILL = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate and EndUpdate suspend redrawing while many rows are added.
            ListView2.BeginUpdate()
            For R As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                dr = ds.Tables(0).Rows(R)
                dsRpt.Tables().Clear()
                Dim dr2 As DataRow = dt.NewRow()
                ' These are reset for each row so every person's report fields start empty.
                tmpName = ""
                tmpCID = ""
                tmpAge = ""
                tmpServ = ""
                BMI = ""

                ' The cells must follow the ListView2 headers: the hidden ROWID first, then PID,
                ' then the hidden HN.
                If Not IsDBNull(dr.Item("ROWID")) Then
                    itmx = ListView2.Items.Add(dr.Item("ROWID"))
                Else
                    itmx = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr.Item("PID")) Then
                    itmx.SubItems.Add(dr.Item("PID"))
                Else
                    itmx.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("HN")) Then
                    itmx.SubItems.Add(dr.Item("HN"))
                Else
                    itmx.SubItems.Add("-")
                End If
                ' Decode is applied to CID and the name parts. If it throws, the cell shows an
                ' error text and the matching report field is left empty.
                If Not IsDBNull(dr.Item("CID")) Then
                    Try
                        itmx.SubItems.Add(Decode(dr.Item("CID")))
                        tmpCID = Decode(dr.Item("CID"))
                    Catch ex As Exception
                        itmx.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    itmx.SubItems.Add("-")
                End If

                ' The prename code is looked up as text and put in front of the full name; without
                ' a code, tmpName stays empty.
                If Not IsDBNull(dr.Item("PRENAME")) Then
                    tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                End If

                Try
                    itmx.SubItems.Add(tmpName & Decode(dr.Item("NAME")) & " " & Decode(dr.Item("LNAME")))
                    tmpPID = tmpName & Decode(dr.Item("NAME")) & " " & Decode(dr.Item("LNAME"))
                Catch ex As Exception
                    itmx.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpPID = ""
                End Try

                If IsDBNull(dr.Item("BIRTH")) Then
                    itmx.SubItems.Add("")
                Else
                    ' BIRTH is read as Gregorian yyyyMMdd text. Because one operand is a number, +
                    ' adds numerically, so 19880515 becomes 25310515. ParseExact under the current
                    ' culture, taken to use the Buddhist calendar, then reads it back as the right
                    ' date.
                    Dim bth As String = (dr.Item("BIRTH").ToString.Substring(0, 4) + 543) & dr.Item("BIRTH").ToString.Substring(4, 4)

                    Dim dateText As DateTime = DateTime.ParseExact(bth, "yyyyMMdd", CultureInfo.CurrentCulture)

                    ' CheckDate receives the date as dd/MM/yyyy text. If it rejects it, both the
                    ' birth and age cells are left blank.
                    If CheckDate(dateText.ToString("dd/MM/yyyy")) = True Then
                        Dim CurrentDate As DateTime = DateTime.ParseExact(bth, "yyyyMMdd", CultureInfo.CurrentCulture)

                        Dim Year As Integer = 0
                        Dim Month As Integer = 0
                        Dim Day As Integer = 0
                        Dim Str As String = Nothing

                        ' The elapsed span is turned into a DateTime counted from 1 January of
                        ' year 1, so 1 is taken off the year, month and day parts. A span just
                        ' over 36 years and 4 months reads about 36 years, 4 months and a few
                        ' days. Only the whole years go to the report through tmpAge, and the age
                        ' is measured to DateTime.Now, not to the report range.
                        If CurrentDate < DateTime.Now Then
                            Dim TimeBetween As TimeSpan = DateTime.Now - CurrentDate
                            Dim DateLeft As New DateTime(TimeBetween.Ticks)
                            Year = DateLeft.Year - 1
                            Month = DateLeft.Month - 1
                            Day = DateLeft.Day - 1
                            Str = Year.ToString() & " ปี " & Month.ToString() & " เดือน " & Day.ToString() & " วัน "
                            tmpAge = Year.ToString
                        Else
                            Str = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        itmx.SubItems.Add(DateTime.ParseExact(bth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        itmx.SubItems.Add(Str)
                    Else
                        itmx.SubItems.Add("")
                        itmx.SubItems.Add("")
                    End If
                End If
                ' For village '00' the list shows VILLANAME after the house number, while the
                ' report text puts the village word before the name.
                If Not IsDBNull(dr.Item("HOUSE")) Then
                    If dr.Item("VILLAGE") = "00" Then
                        itmx.SubItems.Add(dr.Item("HOUSE") & " " & dr.Item("VILLANAME"))
                        tmpHouse = dr.Item("HOUSE") & " หมู่ " & dr.Item("VILLANAME")
                    Else
                        itmx.SubItems.Add(dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0"))
                        tmpHouse = dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                    End If
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                    tmpHouse = ""
                End If

                ' The raw DATE_SERV goes to the hidden column. The display date is shifted by 543
                ' like BIRTH and goes to the visible column and to the report.
                If Not IsDBNull(dr.Item("DATE_SERV")) Then
                    itmx.SubItems.Add(dr.Item("DATE_SERV"))

                    itmx.SubItems.Add(DateTime.ParseExact((dr.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & dr.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    tmpServ = DateTime.ParseExact((dr.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & dr.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    itmx.SubItems.Add("")
                    itmx.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("WEIGHT")) Then
                    itmx.SubItems.Add(dr.Item("WEIGHT"))
                Else
                    itmx.SubItems.Add("ไม่บันทึก")

                End If
                ' BMI is weight divided by height in metres squared: 60 kg and 160 cm give 60 /
                ' (1.6 × 1.6) = 23.44. Values that cannot be divided make the calculation throw,
                ' and the error text is shown instead.
                If Not IsDBNull(dr.Item("HEIGHT")) Then
                    itmx.SubItems.Add(dr.Item("HEIGHT"))

                    Try
                        Dim bmi1 As Double
                        bmi1 = dr.Item("WEIGHT") / ((dr.Item("HEIGHT") / 100) * (dr.Item("HEIGHT") / 100))
                        BMI = bmi1.ToString("0.00")
                        itmx.SubItems.Add(BMI)
                    Catch ex As Exception
                        itmx.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                    itmx.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr.Item("WAIST_CM")) Then
                    itmx.SubItems.Add(dr.Item("WAIST_CM"))
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                End If
                ' Each blood pressure cell needs both readings of its pair; if either is missing,
                ' the cell shows the not-recorded text.
                If Not IsDBNull(dr.Item("SBP_1")) And Not IsDBNull(dr.Item("DBP_1")) Then
                    itmx.SubItems.Add(dr.Item("SBP_1") & "/" & dr.Item("DBP_1"))
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr.Item("SBP_2")) And Not IsDBNull(dr.Item("DBP_2")) Then
                    itmx.SubItems.Add(dr.Item("SBP_2") & "/" & dr.Item("DBP_2"))
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr.Item("BSLEVEL")) Then
                    itmx.SubItems.Add(dr.Item("BSLEVEL"))
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                End If

                ' BSTEST codes 1 to 4 map to the labels FPG, PG, CFPG and CPG. Any other code
                ' leaves the cell empty, and a missing code shows the not-recorded text.
                If Not IsDBNull(dr.Item("BSTEST")) Then
                    If dr.Item("BSTEST") = "1" Then
                        itmx.SubItems.Add("FPG")
                    ElseIf dr.Item("BSTEST") = "2" Then
                        itmx.SubItems.Add("PG")
                    ElseIf dr.Item("BSTEST") = "3" Then
                        itmx.SubItems.Add("CFPG")
                    ElseIf dr.Item("BSTEST") = "4" Then
                        itmx.SubItems.Add("CPG")
                    Else
                        itmx.SubItems.Add("")
                    End If
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr.Item("PROVIDER")) Then
                    itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr.Item("PROVIDER")))
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr.Item("SCREENPLACE")) Then
                    itmx.SubItems.Add(dr.Item("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr.Item("SCREENPLACE")))
                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                End If

                ' Later checks override this stripe. The final colour is pink when there is no
                ' screening row or its date falls outside the range, and green-yellow otherwise.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If

                If IsDBNull(dr.Item("ROWID")) Then
                    itmx.BackColor = Color.LightPink
                End If

                If Not IsDBNull(dr.Item("ROWID")) Then
                    itmx.BackColor = Color.GreenYellow
                End If

                If Not IsDBNull(dr.Item("DATE_SERV")) Then
                    ' DATE_SERV is compared by late binding with the Gregorian yyyyMMdd range
                    ' strings.
                    If (dr.Item("DATE_SERV") < tmpDate1 Or dr.Item("DATE_SERV") > tmpDate2) Then
                        itmx.BackColor = Color.LightPink
                    End If
                End If

                ' FIELD3 is the running number R + 1 and FIELD4 the display name. FIELD10 joins
                ' both blood pressure pairs as SBP_1/DBP_1,SBP_2/DBP_2.
                dr2("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr2("FIELD3") = (R + 1).ToString
                dr2("FIELD4") = tmpPID
                dr2("FIELD5") = tmpCID
                dr2("FIELD6") = dr.Item("PID")
                dr2("FIELD7") = tmpAge
                dr2("FIELD8") = tmpHouse
                dr2("FIELD9") = tmpServ
                dr2("FIELD10") = dr.Item("SBP_1") & "/" & dr.Item("DBP_1") & "," & dr.Item("SBP_2") & "/" & dr.Item("DBP_2")
                dr2("FIELD11") = dr.Item("BSLEVEL")
                dr2("FIELD12") = BMI
                dr2("FIELD13") = dr.Item("WAIST_CM")
                ' FIELD14 is the report title that matches the chosen optShow filter.
                If optShow1.Checked = True Then
                    dr2("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงเบาหวานและความดันฯ"
                ElseIf optShow2.Checked = True Then
                    dr2("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ดำเนินการคัดกรองแล้ว"
                ElseIf optShow3.Checked = True Then
                    dr2("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ยังไม่ดำเนินการคัดกรอง"
                End If
                dr2("FIELD15") = dr.Item("WEIGHT")
                dr2("FIELD16") = dr.Item("HEIGHT")
                dt.Rows.Add(dr2)
            Next
            ListView2.EndUpdate()
            ' The table is attached after the loop ends; cmdPrintReport2 reads it as
            ' dsRpt.Tables(0).
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens rptNcdTarget with the per-person table from dsRpt under the data source name
    ''' DataSet20F, which the rdlc must declare. The shared CurrentReportDataSource is repointed
    ''' each time. When ClsLicense.strForTest is "1", the viewer is set up but never shown.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmViewer As New frmReportView
        Dim ReportParam As New ReportParameter("RateId")

        frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget.rdlc"
        frmViewer.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmViewer.ShowDialog()

    End Sub

    ''' <summary>
    ''' Summary report: optType1 selects rptNCDage2, otherwise rptNCDage1, and both get dsRpt2's
    ''' village table as DataSet20F. DisplayData filled FIELD4 to FIELD6 by the same optType1
    ''' switch, and a layout click reruns DisplayData, so the file and the data agree.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim frmViewer As New frmReportView
        Dim ReportParam As New ReportParameter("RateId")
        If optType1.Checked = True Then
            frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDage2.rdlc"
        Else
            frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDage1.rdlc"
        End If

        frmViewer.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmViewer.ShowDialog()

    End Sub

    ''' <summary>
    ''' Graph version of the summary. It chooses the rdlc by optType1 and binds dsRpt2's table the
    ''' same way as cmdPrintReport1_Click, including the early exit when strForTest is "1".
    ''' </summary>
    Private Sub cmdGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGraph.Click

        Dim frmViewer As New frmReportView
        Dim ReportParam As New ReportParameter("RateId")

        If optType1.Checked = True Then
            frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDage2graph.rdlc"
        Else
            frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDage1graph.rdlc"
        End If
        frmViewer.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmViewer.ShowDialog()

    End Sub

End Class
