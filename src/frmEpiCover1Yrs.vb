' Builds a vaccine-coverage report for children under one year old or turning one, from per-child
' vaccine dates. EPI1 gathers each child's latest date per vaccine from m_epi into r_epi_1 and
' sets that child's STATUS. ShowData and DisplayData total STATUS per village into ListView1, a
' pie chart and dsRpt2. ShowData2 and DisplayData2 list single children into ListView2 and dsRpt.
' The two date pickers drive every age filter: each step rebuilds tmpDate1/tmpDate2 from them as
' yyyyMMdd strings with the year lowered by 543. The print buttons read dsRpt2 and dsRpt, and they
' are enabled only after a display that returned rows.
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmEpiCover1Yrs

    ''' <summary>
    ''' Declared for the class but not used by the methods here; each query method declares its own
    ''' local ds.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single table of per-child report rows built by DisplayData2 and read by
    ''' cmdPrintReport2_Click as Tables(0).
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Holds the single table of per-village summary rows built by DisplayData and read by
    ''' cmdPrintReport1_Click as Tables(0).
    ''' </summary>
    Dim dsRpt2 As DataSet = New DataSet
    ''' <summary>
    ''' Typed as Object, so the later .Name and .value assignments are late-bound. Both print
    ''' handlers reuse this one instance and give it a new name and table each time.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' The picker dates as yyyyMMdd digit strings with the year lowered by 543. They go unquoted
    ''' into SQL as numeric literals, so they must stay pure digits.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Set only by ShowUpdate to the formatted last-processing time.
    ''' </summary>
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal. Nothing becomes an empty string,
    ''' so a missing PID or date is written as '' rather than causing an error.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' Prepares the form: disables the print and GIS buttons until data is shown, fills the village
    ''' picker, defines both list layouts and sets the default date range. No data is loaded until
    ''' the user processes or shows a list.
    ''' </summary>
    Private Sub frmEpiCover1Yrs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        ' The union gives one key per village. For numbered villages TV is TAMBOL_ID plus VILLAGE.
        ' For rows with VILLAGE '00' it is TAMBOL_ID plus VILLANAME. ShowData2 relies on this
        ' split when it rebuilds the filter. VILLANAME+0 forces a numeric sort of names that hold
        ' numbers.
        Dim DsVill As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID," & _
                                                                   "VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID " & _
                                                                   "AND A.TAMBOL_ID = B.TAMBOL_ID) " & _
                                                                   "WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME)" & _
                                                                   " AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID " & _
                                                                   "AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")


        ' Binding is skipped when the query returns no rows, which leaves cboVillage.SelectedValue
        ' unset for ShowData2.
        If DsVill.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = DsVill.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' The first two columns have width 0, so they are hidden. They hold the tambon and village
        ' codes that DisplayData adds ahead of the visible village name.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)


        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' DisplayData2 adds sub-items strictly in this column order (PID, HN, CID, name,
            ' birth, age, address, then the twelve vaccine dates). Any column change must be
            ' matched there.
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("BCG", 100, HorizontalAlignment.Center)
            .Columns.Add("HBV", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV1", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV2", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV3", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP1", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP2", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP3", 100, HorizontalAlignment.Center)
            .Columns.Add("HB1", 100, HorizontalAlignment.Center)
            .Columns.Add("HB2", 100, HorizontalAlignment.Center)
            .Columns.Add("HB3", 100, HorizontalAlignment.Center)
            .Columns.Add("MMR", 100, HorizontalAlignment.Center)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' AutoDate must run before the next two lines, because they read the picker values it
        ' sets.
        AutoDate()

        ' The picker's yyyyMMdd year is lowered by 543 and the month/day kept. For example,
        ' "25671001" gives 2567-543=2024, so tmpDate1 is "20241001".
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)


    End Sub
    ''' <summary>
    ''' Picks the fiscal-style range from 1 October to 30 September that contains today's server
    ''' date. The year in MySQL_Sysdate is used as-is, because the pickers show the same year form.
    ''' </summary>
    Private Sub AutoDate()
        Dim tmpYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim tMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)

        ' For example, a server date in month 05 of 2567 gives 01/10/2566 to 30/09/2567, and month
        ' 11 of 2567 gives 01/10/2567 to 30/09/2568. The dd/MM/yyyy strings are converted to dates
        ' under the current culture.
        If CInt(tMonth) < 10 Then
            DateTimePicker1.Value = "01/10/" & tmpYear - 1
            DateTimePicker2.Value = "30/09/" & tmpYear
        Else
            DateTimePicker1.Value = "01/10/" & tmpYear
            DateTimePicker2.Value = "30/09/" & tmpYear + 1
        End If
    End Sub
    ''' <summary>
    ''' Reads the stored processing record (l_reports ROWID '26') that EPI1 writes. It adds the last
    ''' run time to the form caption and restores the labels and pickers to the stored date range.
    ''' It is called only after reprocessing in ListView2_DoubleClick.
    ''' </summary>
    Private Sub ShowUpdate()
        Text = "รายงานแสดงความครอบคลุมการได้รับวัคซีนของเด็กอายุไม่เกิน 1 ปี"
        Dim DSchk As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE," & _
                                                                    "IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '26' ")

        If DSchk.Tables(0).Rows.Count > 0 Then
            ' IFNULL in the query turns NULL into '', so this test covers both a missing and an
            ' empty timestamp. An empty one only appends the not-yet-processed caption.
            If DSchk.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim tDate As String = DSchk.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is expected to be 14 characters, yyyyMMddHHmmss, with the stored year.
                ' Adding 543 back gives the display year. For example, "20241005143000" becomes
                ' "25671005143000" before parsing with the current culture.
                Text = Text & " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(tDate.ToString.Substring(0, 4)) + 543 & tDate.ToString.Substring(4, 10), _
                                                                               "yyyyMMddHHmmss", _
                                                                               System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact(CDbl(tDate.ToString.Substring(0, 4)) + 543 & tDate.ToString.Substring(4, 10), _
                                                                               "yyyyMMddHHmmss", _
                                                                               System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")


                ' DATE_START and DATE_END use the same +543 conversion as D_UPDATE but only 8
                ' characters, yyyyMMdd. So "20241001" shows as 1 Oct 2567 under a culture using
                ' that year form.
                Label4.Text = DateTime.ParseExact(CDbl(DSchk.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & DSchk.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), _
                                                                         "yyyyMMdd", _
                                                                         System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact(CDbl(DSchk.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & DSchk.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), _
                                                                         "yyyyMMdd", _
                                                                         System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' Putting the stored range back into the pickers keeps later ShowData/ShowData2
                ' calls on the same range that was last processed.
                DateTimePicker1.Value = DateTime.ParseExact(CDbl(DSchk.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & DSchk.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), _
                                                                         "yyyyMMdd", _
                                                                         System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact(CDbl(DSchk.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & DSchk.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), _
                                                                        "yyyyMMdd", _
                                                                        System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

            Else
                Text = Text & " (ยังไม่มีการประมวลผลข้อมูล)"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds r_epi_1 for the current range and then refreshes only the village summary. The
    ''' per-child list is not redrawn, so GIS is disabled until ShowData2 runs again.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        cmdGIS.Enabled = False
        EPI1()

        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes every matching child's vaccine dates into r_epi_1 with one lookup and one write
    ''' per child. It then resets and recomputes STATUS for the age-one window and records the run
    ''' time and date range in l_reports row '26'. Callers must run it before ShowData if the
    ''' pickers changed.
    ''' </summary>
    Private Sub EPI1()

        Dim ds As DataSet = New DataSet
        Dim dsChk As DataSet = New DataSet

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tmpDate As String = Nothing
        Dim tmpDate3 As String = ""
        Dim BCG As String
        Dim DTP1 As String
        Dim DTP2 As String
        Dim DTP3 As String
        Dim OPV1 As String
        Dim OPV2 As String
        Dim OPV3 As String
        Dim HB As String
        Dim HBV1 As String
        Dim HBV2 As String
        Dim HBV3 As String
        Dim MMR As String
        Dim tHosp As String
        Dim tPID As String
        Dim tD_UPDATE As String

        ' The expression is whole years of age at a date: year difference minus 1 when the
        ' month-day is before the birthday. With birth 20231015 and tmpDate2 20240930: 2024-2023-1
        ' = 0. optType1 keeps children at least 1 at the end date and at most 1 at the start date.
        If optType1.Checked = True Then
            tmpDate3 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=1 AND  (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <=1)"

        Else
            ' optType2 keeps children whose age at the end date is 0. Using the example above, a
            ' birth of 20231015 passes, but 20230915 gives 2024-2023-0 = 1 and is excluded.
            tmpDate3 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 1) "

        End If

        ' Groups per person and takes the MAX date per vaccine code into its alias, with '' when
        ' none. Codes 091, 092 and 093 count toward both a DTP and an HBV column. The LEFT JOIN is
        ' narrowed by IFNULL(B.STATUS_AF,'') = '1', so only persons with such an m_epi row come
        ' back. D_UPDATE is the latest epi update time, or '0'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,IFNULL(MAX(CASE WHEN VACCINETYPE = '010' THEN DATE_SERV END),'') AS BCG," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '041' THEN DATE_SERV END),'') AS HB," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '081' THEN DATE_SERV END),'') AS OPV1," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '082' THEN DATE_SERV END),'') AS OPV2," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '083' THEN DATE_SERV END),'') AS OPV3," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '031' OR VACCINETYPE = '091' THEN DATE_SERV END),'') AS DTP1," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '032' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS DTP2," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '033' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS DTP3," & _
                                                   "IFNULL(MAX(CASE WHEN VACCINETYPE = '091' THEN DATE_SERV END),'') AS HBV1," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '042' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS HBV2," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '043' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS HBV3," & _
                                                  "IFNULL(MAX(CASE WHEN VACCINETYPE = '061' THEN DATE_SERV END),'') AS MMR,MAX(IFNULL(B.D_UPDATE,'0')) D_UPDATE", _
                                                  " m_person A LEFT JOIN m_epi B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                                  " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') = '1') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & tmpDate3 & " GROUP BY A.PID ORDER BY A.PID ")


        ' Zero matching persons skips the loop, but the STATUS updates and the l_reports stamp
        ' below still run.
        If ds.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                tHosp = ds.Tables(0).Rows(i)("HOSPCODE")
                tPID = ds.Tables(0).Rows(i)("PID")
                BCG = ds.Tables(0).Rows(i)("BCG")
                HB = ds.Tables(0).Rows(i)("HB")
                OPV1 = ds.Tables(0).Rows(i)("OPV1")
                OPV2 = ds.Tables(0).Rows(i)("OPV2")
                OPV3 = ds.Tables(0).Rows(i)("OPV3")
                DTP1 = ds.Tables(0).Rows(i)("DTP1")
                DTP2 = ds.Tables(0).Rows(i)("DTP2")
                DTP3 = ds.Tables(0).Rows(i)("DTP3")
                HBV1 = ds.Tables(0).Rows(i)("HBV1")
                HBV2 = ds.Tables(0).Rows(i)("HBV2")
                HBV3 = ds.Tables(0).Rows(i)("HBV3")
                MMR = ds.Tables(0).Rows(i)("MMR")
                tD_UPDATE = ds.Tables(0).Rows(i)("D_UPDATE")

                ' Whether PID already exists in r_epi_1 decides between update and insert. This
                ' keeps one r_epi_1 row per PID, assuming no duplicates were created elsewhere.
                dsChk = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "r_epi_1", " WHERE PID  = '" & SqlText(tPID) & "'")

                ' The update rewrites every vaccine date and D_UPDATE but leaves HCODE as first
                ' inserted.
                If dsChk.Tables(0).Rows.Count > 0 Then 'UPDATE
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1", "BCG = '" & SqlText(BCG) & "',HB = '" & SqlText(HB) & "',OPV1 = '" & SqlText(OPV1) & "',OPV2 = '" & SqlText(OPV2) & "',OPV3 = '" & SqlText(OPV3) & "',DTP1 = '" & SqlText(DTP1) & "',DTP2 = '" & SqlText(DTP2) & "',DTP3 = '" & SqlText(DTP3) & "',HBV1 = '" & SqlText(HBV1) & "',HBV2 = '" & SqlText(HBV2) & "',HBV3 = '" & SqlText(HBV3) & "',MMR = '" & SqlText(MMR) & "',D_UPDATE = '" & SqlText(tD_UPDATE) & "'", " PID  = '" & SqlText(tPID) & "'")
                Else 'Insert
                    ' The column list order must match the value order that follows. HCODE
                    ' receives A.HOSPCODE.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_epi_1 (HCODE,PID,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3,HBV1,HBV2,HBV3,MMR,D_UPDATE)", "'" & SqlText(tHosp) & "','" & SqlText(tPID) & "','" & SqlText(BCG) & "','" & SqlText(HB) & "','" & SqlText(OPV1) & "','" & SqlText(OPV2) & "','" & SqlText(OPV3) & "','" & SqlText(DTP1) & "','" & SqlText(DTP2) & "','" & SqlText(DTP3) & "','" & SqlText(HBV1) & "','" & SqlText(HBV2) & "','" & SqlText(HBV3) & "','" & SqlText(MMR) & "','" & SqlText(tD_UPDATE) & "'")
                End If

            Next
        End If

        ' Every r_epi_1 row whose child falls in the age-one window is reset to STATUS '0',
        ' whichever age type is chosen. Rows outside that window keep their earlier STATUS. The
        ' next statement then raises complete ones to '1', so the order of the two updates
        ' matters.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '0'", " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 1 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 1  ) ")

        ' Only children with all twelve date columns non-empty become STATUS '1'. ShowData sums
        ' STATUS, so the village coverage count equals the number of such children.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '1'", " (BCG <> '' AND HB <> ''  AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' AND HBV3 <> '' AND MMR <> '') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 1 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 1  ) ")
        ' The 14-character server timestamp has its year lowered by 543, the reverse of
        ' ShowUpdate's +543.
        tmpDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Stores the run time, the user in vUSERID and the processed range. ShowUpdate reads these
        ' back to restore the form.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpDate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '26'")

    End Sub

    ''' <summary>
    ''' Rebuilds tmpDate1/tmpDate2 from the pickers and loads per-village totals: TAGET1 is the
    ''' child count and EPI1 the number with STATUS 1. It hands them to DisplayData and enables
    ''' printing only when rows came back.
    ''' </summary>
    Private Sub ShowData()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim ds As DataSet
        Dim tmpdate As String = ""

        ListView2.Items.Clear()

        ' Same age rule as in EPI1. The type1 branch names A.BIRTH explicitly; the plain BIRTH in
        ' the other branch resolves to the same column here.
        If optType1.Checked = True Then
            tmpdate = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 1 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 1  )"
        Else
            tmpdate = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 1) "

        End If

        ' Grouping is by hospital and village. The TAMBON alias is province+district+tambon codes
        ' joined together, which is what DisplayData compares with "000000". Only children that
        ' already have an r_epi_1 row are counted, so EPI1 must have run.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON" & _
                                                  ",BIRTH,COUNT(DISTINCT(A.PID)) AS TAGET1,IFNULL(SUM(B.STATUS),0)  AS EPI1", "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & tmpdate & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' With no rows, ListView1 is cleared but dsRpt2 keeps its previous table. The print button
        ' is disabled so that table cannot be printed.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one line per village plus a total line, feeds the coverage pie chart,
    ''' and builds a ten-column string table placed in dsRpt2 for the summary report. Any failure is
    ''' shown in a message box instead of being raised.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr() As String
        Dim tmpColumn, tmpColumn2 As DataColumn
        Dim tmpColumn3, tmpColumn4, tmpColumn5, tmpColumn6, tmpColumn7 As DataColumn
        Dim tmpColumn8, tmpColumn9, tmpColumn10 As DataColumn
        Dim tmpDataRow, tmpRow As DataRow
        Dim tmpDataTable As DataTable
        Dim tmpItem As ListViewItem
        Dim Tage1, Epi1, Dif1, Dif2, Dif3, Dif4, Dif5, Dif6 As Integer
        Dim tmpVill As String = ""
        tmpDataTable = New DataTable
        tmpDataTable.Clear()
        'table เก็บข้อมูลฟอร์ม

        tmpColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        tmpColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        tmpColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        tmpColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        ' This column is named FEILD5, and the row assignment below uses the same spelling, so
        ' both must change together. FIELD9 and FIELD10 are never filled and stay DBNull.
        tmpColumn5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        tmpColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        tmpColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        tmpColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        tmpColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        tmpColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        tmpDataTable.Columns.Add(tmpColumn)
        tmpDataTable.Columns.Add(tmpColumn2)
        tmpDataTable.Columns.Add(tmpColumn3)
        tmpDataTable.Columns.Add(tmpColumn4)
        tmpDataTable.Columns.Add(tmpColumn5)
        tmpDataTable.Columns.Add(tmpColumn6)
        tmpDataTable.Columns.Add(tmpColumn7)
        tmpDataTable.Columns.Add(tmpColumn8)
        tmpDataTable.Columns.Add(tmpColumn9)
        tmpDataTable.Columns.Add(tmpColumn10)

        Try
            ListView1.Items.Clear()
            'ไวสำหรับ เก็บข้อมูลรวม
            Chart2.Series("Series1").Points.Clear()

            ' dsRpt2 is cleared on each pass. After the loop it is left with only the new table,
            ' which cmdPrintReport1_Click reads as Tables(0).
            For S As Integer = 0 To ds.Tables(0).Rows.Count - 1
                tmpDataRow = ds.Tables(0).Rows(S)
                dsRpt2.Tables.Clear()
                tmpRow = tmpDataTable.NewRow
                tmpItem = ListView1.Items.Add(tmpDataRow("TAMBON"))
                tmpItem.SubItems.Add(tmpDataRow("VILLAGE")) 'หมู่ที่(รหัส)
                ' A TAMBON key of "000000" gets a fixed out-of-area caption. Other keys get the
                ' tambon name looked up from the joined code.
                If tmpDataRow("TAMBON") <> "000000" Then
                    If tmpDataRow("VILLAGE") = "00" Then
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(tmpDataRow("TAMBON")) & " " & tmpDataRow("VILLANAME")
                        tmpItem.SubItems.Add(tmpVill)
                    Else
                        ' CInt drops leading zeros from the village code, so "03" is shown as 3.
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(tmpDataRow("TAMBON")) & " หมู่ " & CInt(tmpDataRow("VILLAGE")).ToString("0")
                        tmpItem.SubItems.Add(tmpVill)
                    End If

                Else
                    tmpVill = "นอกเขตฯ"
                    tmpItem.SubItems.Add(tmpVill)
                End If

                tmpItem.SubItems.Add(CInt(tmpDataRow("TAGET1")).ToString("#,##0"))
                tmpItem.SubItems.Add(CInt(tmpDataRow("EPI1")).ToString("#,##0"))
                tmpItem.SubItems.Add(CInt((tmpDataRow("TAGET1") - tmpDataRow("EPI1"))).ToString("#,##0"))
                ' Coverage percent is EPI1*100/TAGET1, so 12 of 15 gives 80.00. TAGET1 is a
                ' COUNT(DISTINCT) of joined PIDs, so it is at least 1 in every returned group.
                tmpItem.SubItems.Add(CDbl((tmpDataRow("EPI1") * 100) / tmpDataRow("TAGET1")).ToString("#0.00"))

                ' Even rows get a light background. The total row added later is not shaded by
                ' this line.
                If tmpItem.Index Mod 2 = 0 Then tmpItem.BackColor = Color.MintCream

                Tage1 += CInt(tmpDataRow("TAGET1"))
                Epi1 += CInt(tmpDataRow("EPI1"))
                Dif1 += CInt(tmpDataRow("TAGET1") - tmpDataRow("EPI1"))

                ' The service-unit name in vHname has its short form expanded to the full wording
                ' for the report header. Label4/Label5 must already hold the range text.
                tmpRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                tmpRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                tmpRow("FIELD3") = tmpVill
                If optType1.Checked = True Then
                    tmpRow("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุครบ 1 ปี"
                Else
                    tmpRow("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุน้อยกว่า 1 ปี"
                End If
                tmpRow("FEILD5") = tmpDataRow("TAGET1")
                tmpRow("FIELD6") = tmpDataRow("EPI1")
                tmpRow("FIELD7") = CInt(tmpDataRow("TAGET1")) - CInt(tmpDataRow("EPI1"))
                tmpRow("FIELD8") = CDbl((tmpDataRow("EPI1") * 100) / tmpDataRow("TAGET1")).ToString("#0.00")

                tmpDataTable.Rows.Add(tmpRow)
            Next

            ' The table is attached only after every row is built, so the report gets the whole
            ' set at once.
            dsRpt2.Tables.Add(tmpDataTable)


            ' The total row has empty hidden code columns. Tage1 is at least 1 here because
            ' DisplayData is called only when rows exist.
            tmpItem = ListView1.Items.Add("")
            tmpItem.SubItems.Add("")
            tmpItem.SubItems.Add("รวม")
            tmpItem.SubItems.Add(Tage1.ToString("#,##0"))
            tmpItem.SubItems.Add((Epi1).ToString("#,##0"))
            tmpItem.SubItems.Add((Dif1).ToString("#,##0"))
            tmpItem.SubItems.Add(CDbl(Epi1 * 100 / Tage1).ToString("#0.00"))

            ' The pie has exactly two points, covered and not covered. Their sum equals the total
            ' target.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", (Epi1))
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", (Dif1))


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Recomputes STATUS for the age-one window, then lists individual children filtered by the
    ''' chosen village, the STATUS choice and the age type. The result goes to DisplayData2, and the
    ''' count goes into Label17. The print and GIS buttons are enabled only when at least one child
    ''' is listed.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' This repeats EPI1's STATUS reset without re-reading m_epi. Dates changed in r_epi_1
        ' since the last EPI1 run are reflected in the colours and filters shown next.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '0'", " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 1 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 1  ) ")

        ' Here the required set is eleven columns: HB is not among them. A child lacking only HB
        ' is marked '1' by this line but '0' by EPI1.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '1'", " (BCG <> '' AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' AND HBV3 <> '' AND MMR <> '') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 1 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 1  ) ")

        Dim tmpDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strVillage As String = ""
        Dim strWhere As String = ""
        Dim strStatus As String = ""
        Dim strSql As String = ""
        Dim strOrder As String = ""
        Dim ds As DataSet

        ' A key longer than 4 characters is matched against TAMBON plus VILLANAME, and otherwise
        ' against TAMBON plus VILLAGE. This mirrors the two ways the picker's TV key is built at
        ' load. strWhere is built too, but only strVillage enters the query.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strVillage = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
                strWhere = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
            Else
                strVillage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
                strWhere = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
            End If
        End If
        ' optShow1 adds no STATUS condition, optShow2 keeps complete children ('1') and optShow3
        ' incomplete ones ('0'). With none checked, strStatus stays empty.
        If optShow1.Checked = True Then
            strStatus = " "

        ElseIf optShow2.Checked = True Then
            strStatus = " AND B.STATUS = '1'"
        ElseIf optShow3.Checked = True Then
            strStatus = " AND B.STATUS = '0'"
        End If

        If optType1.Checked = True Then
            strSql = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=1 AND  (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <=1)"
        Else
            strSql = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 1) "

        End If

        ' Joining r_epi_1 limits the list to children processed by EPI1. Rows are sorted by
        ' village, numeric house number, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3,HBV1,HBV2,HBV3,MMR,TYPEAREA,B.STATUS,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A " & _
                                                   " JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                                                   "WHERE (A.STATUS_AF <> '8') " & strOrder & strStatus & " AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & strVillage & strStatus & strSql & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")


        ' When nothing matches, the list and count are reset but dsRpt keeps its previous table.
        ' The print button is disabled so it cannot be printed.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

            cmdPrintReport2.Enabled = True
            cmdGIS.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"

            cmdPrintReport2.Enabled = False
            cmdGIS.Enabled = False
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns each child row into a ListView2 line and a 21-column string row in dsRpt for the
    ''' name-list report. It decodes identity fields, formats birth date, age and address, and
    ''' colours each line by STATUS. A failure anywhere stops the loop and shows the message with
    ''' the last PID read.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arr() As String
        Dim tmpColumn, tmpColumn2, tmpColumn3 As DataColumn
        Dim tmpColumn4, tmpColumn5, tmpColumn6, tmpColumn7, tmpColumn8 As DataColumn
        Dim tmpColumn9, tmpColumn10, tmpColumn11, tmpColumn12 As DataColumn
        Dim tmpColumn13, tmpColumn14, tmpColumn15, tmpColumn16 As DataColumn
        Dim tmpColumn17, tmpColumn18, tmpColumn19, tmpColumn20 As DataColumn
        Dim tmpColumn21 As DataColumn
        Dim tmpDataRow, tmpRow As DataRow
        Dim tmpDataTable As DataTable
        Dim tmpItem As ListViewItem
        Dim tBirth As String
        Dim tmpAge As String
        Dim tmpVill As String
        Dim tAge As String
        Dim tCoverage As String
        Dim tPID As String
        Dim Coverage1 As String
        Dim Coverage2 As String
        Dim Coverage3 As String
        Dim Coverage4 As String
        Dim Coverage5 As String
        Dim Coverage6 As String
        Dim Coverage7 As String
        Dim Coverage8 As String
        Dim Coverage9 As String
        Dim CoverageHB As String
        Dim CoverageMMR As String
        Dim OPV1 As String
        Dim tHBV As String
        Dim Vill As String
        tmpDataTable = New DataTable
        tmpDataTable.Clear()

        tmpColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        tmpColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        tmpColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        tmpColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        tmpColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        tmpColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        tmpColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        tmpColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        tmpColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        tmpColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        tmpColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        tmpColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        tmpColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        tmpColumn14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        tmpColumn15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        tmpColumn16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        tmpColumn17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        tmpColumn18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        tmpColumn19 = New DataColumn("FIELD19", Type.GetType("System.String"))

        tmpColumn20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        tmpColumn21 = New DataColumn("FIELD21", Type.GetType("System.String"))

        tmpDataTable.Columns.Add(tmpColumn)
        tmpDataTable.Columns.Add(tmpColumn2)
        tmpDataTable.Columns.Add(tmpColumn3)
        tmpDataTable.Columns.Add(tmpColumn4)
        tmpDataTable.Columns.Add(tmpColumn5)
        tmpDataTable.Columns.Add(tmpColumn6)
        tmpDataTable.Columns.Add(tmpColumn7)
        tmpDataTable.Columns.Add(tmpColumn8)
        tmpDataTable.Columns.Add(tmpColumn9)
        tmpDataTable.Columns.Add(tmpColumn10)
        tmpDataTable.Columns.Add(tmpColumn11)
        tmpDataTable.Columns.Add(tmpColumn12)
        tmpDataTable.Columns.Add(tmpColumn13)
        tmpDataTable.Columns.Add(tmpColumn14)
        tmpDataTable.Columns.Add(tmpColumn15)
        tmpDataTable.Columns.Add(tmpColumn16)
        tmpDataTable.Columns.Add(tmpColumn17)
        tmpDataTable.Columns.Add(tmpColumn18)
        tmpDataTable.Columns.Add(tmpColumn19)
        tmpDataTable.Columns.Add(tmpColumn20)
        tmpDataTable.Columns.Add(tmpColumn21)

        tCoverage = ""
        tAge = ""
        Vill = ""
        tHBV = ""
        tPID = ""
        Coverage1 = ""
        CoverageHB = ""
        OPV1 = ""
        Coverage5 = ""
        Coverage6 = ""
        Coverage2 = ""
        Coverage3 = ""
        Coverage4 = ""
        Coverage7 = ""
        Coverage8 = ""
        Coverage9 = ""
        tmpAge = ""
        tmpVill = ""
        CoverageMMR = ""
        tBirth = ""
        Dim tmpCodeName As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            ' BeginUpdate suppresses repaints while many lines are added. EndUpdate after the loop
            ' redraws once.
            For S As Integer = 0 To ds.Tables(0).Rows.Count - 1
                tmpDataRow = ds.Tables(0).Rows(S)
                dsRpt.Tables.Clear()
                tmpRow = tmpDataTable.NewRow
                ' A null PID gives an empty first column. tPID then keeps the previous row's value
                ' for the report row and the error message.
                If Not IsDBNull(tmpDataRow("PID")) Then
                    tmpItem = ListView2.Items.Add(tmpDataRow("PID"))
                    tPID = tmpDataRow("PID")
                Else
                    tmpItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(tmpDataRow("HN")) Then
                    tmpItem.SubItems.Add(tmpDataRow("HN"))
                Else
                    tmpItem.SubItems.Add("-")
                End If
                ' Decode runs on CID, NAME and LNAME. If it fails for one row, that row shows an
                ' error caption instead of stopping the whole list.
                If Not IsDBNull(tmpDataRow("CID")) Then
                    Try
                        tmpItem.SubItems.Add(Decode(tmpDataRow("CID")))
                        tHBV = Decode(tmpDataRow("CID"))
                    Catch ex As Exception
                        tmpItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tHBV = ""
                    End Try

                Else
                    tmpItem.SubItems.Add("-")
                End If

                ' tmpCodeName is kept from the previous row when PRENAME is null, because it is
                ' declared outside the loop.
                If Not IsDBNull(tmpDataRow("PRENAME")) Then tmpCodeName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpDataRow("PRENAME"))
                Try
                    tmpItem.SubItems.Add(tmpCodeName & _
                                        Decode(tmpDataRow("NAME")) & " " & _
                                        Decode(tmpDataRow("LNAME")))
                    tCoverage = tmpCodeName & Decode(tmpDataRow("NAME")) & " " & Decode(tmpDataRow("LNAME"))
                Catch ex As Exception
                    tmpItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tCoverage = ""
                End Try

                If IsDBNull(tmpDataRow("BIRTH")) Then
                    tmpItem.SubItems.Add("")
                Else
                    ' BIRTH is stored as yyyyMMdd and gets +543 added to its year before parsing
                    ' under the current culture. For example, 20231015 becomes "25661015".
                    Dim BirthDay As String = CDbl(tmpDataRow("BIRTH").ToString.Substring(0, 4)) + 543 & tmpDataRow("BIRTH").ToString.Substring(4, 4)
                    Dim DT As DateTime = DateTime.ParseExact(BirthDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    If CheckDate(DT.ToString("dd/MM/yyyy")) = True Then
                        Dim ndDate As DateTime
                        ndDate = DateTime.ParseExact(BirthDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim Year As Integer = 0
                        Dim Month As Integer = 0
                        Dim Day As Integer = 0
                        Dim Age As String = Nothing

                        ' Birth dates not before now get an invalid-date caption instead of an
                        ' age.
                        If ndDate < DateTime.Now Then

                            Dim Dif As TimeSpan
                            Dif = DateTime.Now() - ndDate

                            ' The elapsed time is read as a date counted from 1 January of year 1,
                            ' and one is taken from each part. A span of 400 days gives the date 2
                            ' Feb 5 of year 2, so the age is 1 year 1 month 4 days. Months follow
                            ' year 1's month lengths.
                            Dim ResultDate As New DateTime(Dif.Ticks)
                            Year = ResultDate.Year - 1
                            Month = ResultDate.Month - 1
                            Day = ResultDate.Day - 1
                            Age = Year.ToString & " ปี " & Month.ToString & " เดือน " & Day.ToString & " วัน "
                            tAge = Year.ToString & "/" & Month.ToString & "/" & Day.ToString
                        Else
                            Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        tmpItem.SubItems.Add(DateTime.ParseExact(BirthDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tBirth = DateTime.ParseExact(BirthDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        tmpItem.SubItems.Add(Age)
                    Else
                        tmpItem.SubItems.Add("")
                        tmpItem.SubItems.Add("")

                    End If
                End If

                ' VILLAGE '00' shows the house number with VILLANAME. Other villages show the
                ' house number and the village number without leading zeros. Vill, used for the
                ' report, always puts the village word before the name or number.
                If Not IsDBNull(tmpDataRow("HOUSE")) Then
                    If tmpDataRow("VILLAGE") = "00" Then
                        tmpItem.SubItems.Add(tmpDataRow("HOUSE") & " " & tmpDataRow("VILLANAME"))
                        Vill = tmpDataRow("HOUSE") & " หมู่ " & tmpDataRow("VILLANAME")
                    Else
                        tmpItem.SubItems.Add(tmpDataRow("HOUSE") & " หมู่ " & CInt(tmpDataRow("VILLAGE")).ToString("0"))
                        Vill = tmpDataRow("HOUSE") & " หมู่ " & CInt(tmpDataRow("VILLAGE")).ToString("0")
                    End If

                Else
                    tmpItem.SubItems.Add("ไม่บันทึก")
                    Vill = ""
                End If
                ' Each vaccine column repeats the same pattern: an empty value stays empty, and a
                ' yyyyMMdd date gets +543 on its year and is shown as "d MMM yy". The sub-items
                ' are added in the column order set at load.
                If tmpDataRow("BCG") <> "" Then
                    Coverage1 = DateTime.ParseExact(CDbl(tmpDataRow("BCG").ToString.Substring(0, 4)) + 543 & tmpDataRow("BCG").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage1)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage1 = ""
                End If

                If tmpDataRow("HB") <> "" Then
                    CoverageHB = DateTime.ParseExact(CDbl(tmpDataRow("HB").ToString.Substring(0, 4)) + 543 & tmpDataRow("HB").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(CoverageHB)
                Else
                    tmpItem.SubItems.Add("")
                    CoverageHB = ""
                End If

                If tmpDataRow("OPV1") <> "" Then
                    OPV1 = DateTime.ParseExact(CDbl(tmpDataRow("OPV1").ToString.Substring(0, 4)) + 543 & tmpDataRow("OPV1").ToString.Substring(4, 4), _
                                                      "yyyyMMdd", _
                                                      System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(OPV1)
                Else
                    tmpItem.SubItems.Add("")
                    OPV1 = ""
                End If

                If tmpDataRow("OPV2") <> "" Then
                    Coverage5 = DateTime.ParseExact(CDbl(tmpDataRow("OPV2").ToString.Substring(0, 4)) + 543 & tmpDataRow("OPV2").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage5)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage5 = ""
                End If

                If tmpDataRow("OPV3") <> "" Then
                    Coverage6 = DateTime.ParseExact(CDbl(tmpDataRow("OPV3").ToString.Substring(0, 4)) + 543 & tmpDataRow("OPV3").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage6)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage6 = ""
                End If

                If tmpDataRow("DTP1") <> "" Then
                    Coverage2 = DateTime.ParseExact(CDbl(tmpDataRow("DTP1").ToString.Substring(0, 4)) + 543 & tmpDataRow("DTP1").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage2)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage2 = ""
                End If

                If tmpDataRow("DTP2") <> "" Then
                    Coverage3 = DateTime.ParseExact(CDbl(tmpDataRow("DTP2").ToString.Substring(0, 4)) + 543 & tmpDataRow("DTP2").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage3)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage3 = ""
                End If

                If tmpDataRow("DTP3") <> "" Then
                    Coverage4 = DateTime.ParseExact(CDbl(tmpDataRow("DTP3").ToString.Substring(0, 4)) + 543 & tmpDataRow("DTP3").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage4)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage4 = ""
                End If

                If tmpDataRow("HBV1") <> "" Then
                    Coverage7 = DateTime.ParseExact(CDbl(tmpDataRow("HBV1").ToString.Substring(0, 4)) + 543 & tmpDataRow("HBV1").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage7)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage7 = ""
                End If

                If tmpDataRow("HBV2") <> "" Then
                    Coverage8 = DateTime.ParseExact(CDbl(tmpDataRow("HBV2").ToString.Substring(0, 4)) + 543 & tmpDataRow("HBV2").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage8)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage8 = ""
                End If

                If tmpDataRow("HBV3") <> "" Then
                    Coverage9 = DateTime.ParseExact(CDbl(tmpDataRow("HBV3").ToString.Substring(0, 4)) + 543 & tmpDataRow("HBV3").ToString.Substring(4, 4), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(Coverage9)
                Else
                    tmpItem.SubItems.Add("")
                    Coverage9 = ""
                End If

                If tmpDataRow("MMR") <> "" Then
                    CoverageMMR = DateTime.ParseExact(CDbl(tmpDataRow("MMR").ToString.Substring(0, 4)) + 543 & tmpDataRow("MMR").ToString.Substring(4, 4), _
                                                                  "yyyyMMdd", _
                                                                  System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    tmpItem.SubItems.Add(CoverageMMR)
                Else
                    tmpItem.SubItems.Add("")
                    CoverageMMR = ""
                End If

                ' The later assignments win, so STATUS '0' turns the line pink and '1' turns it
                ' yellow-green. The even-row shade only stays when STATUS is neither.
                If tmpItem.Index Mod 2 = 0 Then tmpItem.BackColor = Color.MintCream
                If tmpDataRow("STATUS") = "0" Then tmpItem.BackColor = Color.LightPink
                If tmpDataRow("STATUS") = "1" Then tmpItem.BackColor = Color.GreenYellow


                ' The report header packs the unit name and processing range into one field,
                ' separated by a line break.
                tmpRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & _
                                   "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                tmpRow("FIELD2") = tBirth
                If optType1.Checked = True Then
                    tmpRow("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุครบ 1 ปี"
                Else
                    tmpRow("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุต่ำกว่า 1 ปี"
                End If

                tmpRow("FIELD4") = tCoverage
                tmpRow("FIELD5") = tHBV
                tmpRow("FIELD6") = tPID
                tmpRow("FIELD7") = tAge
                tmpRow("FIELD8") = Vill
                tmpRow("FIELD9") = Coverage1
                tmpRow("FIELD10") = OPV1
                tmpRow("FIELD11") = Coverage5
                tmpRow("FIELD12") = Coverage6
                tmpRow("FIELD13") = Coverage2
                tmpRow("FIELD14") = Coverage3
                tmpRow("FIELD15") = Coverage4
                tmpRow("FIELD16") = Coverage7
                tmpRow("FIELD17") = Coverage8
                tmpRow("FIELD18") = Coverage9

                ' FIELD20 and FIELD21 carry HB and MMR; FIELD19 is never set and stays DBNull. The
                ' report reads these fields by name, so the mapping must stay in step with it.
                tmpRow("FIELD21") = CoverageMMR
                tmpRow("FIELD20") = CoverageHB

                tmpDataTable.Rows.Add(tmpRow)

            Next
            ListView2.EndUpdate()
            ' dsRpt was cleared inside the loop, so after this Add it holds only this table.
            dsRpt.Tables.Add(tmpDataTable)

        Catch ex As Exception
            ' The PID shown is the last one read, which points to the row that failed.
            MessageBox.Show(ex.Message & tPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the age type refreshes only the village summary from existing r_epi_1 data. It does
    ''' not rerun EPI1 or the per-child list.
    ''' </summary>
    Private Sub optType1_Click(sender As Object, e As EventArgs) Handles optType1.Click
        ShowData()
    End Sub

    Private Sub optType2_Click(sender As Object, e As EventArgs) Handles optType2.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Shows the village summary report from dsRpt2. The data source name must match the dataset
    ''' name inside rptEPI_0.rdlc, and the file is loaded from the Reports folder under the start-up
    ''' path.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim report As New frmReportView
        Dim reportParam As ReportParameter = New ReportParameter("RateId")
        report.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_0.rdlc"
        report.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        report.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the license test flag is "1", the report is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            report.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same as the summary print, but with the per-child table in dsRpt, rptEPI_0_name.rdlc and the
    ''' data source name "DataSet20F".
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim report As New frmReportView
        Dim reportParam As ReportParameter = New ReportParameter("RateId")
        report.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_0_name.rdlc"
        report.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        report.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            report.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Each show option reruns ShowData2, which re-flags STATUS and applies the new filter.
    ''' </summary>
    Private Sub optShow1_Click(sender As Object, e As EventArgs) Handles optShow1.Click
        ShowData2()
    End Sub

    Private Sub optShow2_Click(sender As Object, e As EventArgs) Handles optShow2.Click
        ShowData2()
    End Sub

    Private Sub optShow3_Click(sender As Object, e As EventArgs) Handles optShow3.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Opens the edit form for the selected child, then reprocesses and redraws everything so the
    ''' edit shows in both lists and the caption.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim lv As ListViewItem
            lv = ListView2.SelectedItems.Item(i)
            ' pPID is a shared value. With several lines selected, the last one's PID is kept.
            pPID = lv.SubItems(0).Text
        Next
        If pPID <> "" Then
            Dim frm As New frmEPIedit
            frm.ShowDialog()
        End If
        ' pPID is cleared after the dialog closes, so a later open does not reuse this child.
        pPID = ""

        Cursor.Current = Cursors.WaitCursor
        ' EPI1 runs even when no child was opened. ShowUpdate then reads back the range EPI1 just
        ' stored, so the pickers keep their values.
        EPI1()

        ShowUpdate()
        ShowData()
        ShowData2()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the shared eEPI_TYPE to "4" for the age-one type or "5" otherwise, then opens the map
    ''' form modally. The button is enabled only after ShowData2 listed rows.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        If optType1.Checked = True Then
            eEPI_TYPE = "4"
        Else
            eEPI_TYPE = "5"
        End If

        Dim frmMap As New frmEPI_GIS
        frmMap.ShowDialog()
    End Sub

End Class
