' Builds a vaccination-coverage report for children aged 4 to 7 within a date window taken from
' two date pickers. EPI1 condenses each eligible person's m_epi records into one r_epi_1 row
' holding the latest date of each dose, then marks each row STATUS '1' when the dose set is
' complete and '0' otherwise. ShowData and DisplayData roll those statuses up per village into
' ListView1, Chart2 and dsRpt2, while ShowData2 and DisplayData2 list individual children into
' ListView2 and dsRpt. The picker dates become Gregorian yyyyMMdd strings in tmpDate1 and
' tmpDate2, which every age filter reads, so each query-building method recomputes them first. The
' print buttons hand dsRpt2 or dsRpt to a local RDLC report, so a display method must fill them
' before printing, which is why those buttons start disabled.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmEpiCover05Yrs
    Private ds As DataSet
    ''' <summary>
    ''' Holds the one-table, per-child dataset built by DisplayData2; cmdPrintReport2 reads its
    ''' Tables(0), so it is empty until a detail list has been shown.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the one-table, per-village dataset built by DisplayData; cmdPrintReport1 reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object, so the Name and value assignments in the print handlers are late-bound;
    ''' both handlers reuse this single instance and overwrite its name and table each time.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Receives the formatted last-processing timestamp from ShowUpdate.
    ''' </summary>
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Start and end of the window as Gregorian yyyyMMdd text, e.g. "20231001"; they are pasted
    ''' unquoted into SQL, where MySQL reads the bare number as a date, so they must stay eight
    ''' digits.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""

    ''' <summary>
    ''' Prepares the form without running any coverage query: print and map buttons stay off until
    ''' data is displayed, the village list and both ListViews' columns are set up, and the pickers
    ''' get a default fiscal-year window.
    ''' </summary>
    Private Sub frmEpiCover05Yrs_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        ' Builds the village picker list as a union of two kinds of rows: numbered villages
        ' (VILLAGE not '00') keyed by TAMBOL_ID plus VILLAGE, and '00' rows keyed by TAMBOL_ID
        ' plus VILLANAME. VILLANAME+0 makes MySQL sort that column numerically. ShowData2 relies
        ' on the resulting key lengths to tell the two kinds apart.
        Dim c As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME," & _
                                                  "A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                                                  "FROM l_area A " & _
                                                  "JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID " & _
                                                  "AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') " & _
                                                  "UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME," & _
                                                  "A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                                                  "FROM l_area A " & _
                                                  "JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID " & _
                                                  "AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') " & _
                                                  "ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' Binding only when rows exist avoids setting SelectedIndex = 0 on an empty list, which
        ' would throw.
        If c.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = c.Tables(0)
                .DisplayMember = "VILLNAME"
                ' TV is the concatenated key that ShowData2 compares against CONCAT(C.TAMBON, ...)
                ' when the village filter is checked.
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        With ListView1
            ' The first two columns have zero width: they carry the tambon and village codes per
            ' row without being visible.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        With ListView1
            .View = View.Details
            .GridLines = True
        End With
        With ListView2
            ' Column order here must match the order in which DisplayData2 adds subitems, since
            ' ListView subitems are placed by position, not by name.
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
            .Columns.Add("OPV4", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV5", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP1", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP2", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP3", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP4", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP5", 100, HorizontalAlignment.Center)
            .Columns.Add("HB1", 100, HorizontalAlignment.Center)
            .Columns.Add("HB2", 100, HorizontalAlignment.Center)
            .Columns.Add("HB3", 100, HorizontalAlignment.Center)
            .Columns.Add("JE1", 100, HorizontalAlignment.Center)
            .Columns.Add("JE2", 100, HorizontalAlignment.Center)
            .Columns.Add("JE3", 100, HorizontalAlignment.Center)
            .Columns.Add("J11", 100, HorizontalAlignment.Center)
            .Columns.Add("J12", 100, HorizontalAlignment.Center)
            .Columns.Add("MMR", 100, HorizontalAlignment.Center)
            .Columns.Add("MMR2/MR", 100, HorizontalAlignment.Center)
        End With
        With ListView2
            .View = View.Details
            .GridLines = True
        End With
        ' AutoDate must run before the two conversions below, so that tmpDate1 and tmpDate2
        ' reflect the default window.
        AutoDate()
        ' Converts a picker value to a Gregorian date string: the picker text is in the
        ' Buddhist-era year, 543 ahead, so 2566-10-01 gives "25661001", the year 2566 - 543 = 2023
        ' is joined to "1001", and the result is "20231001".
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub
    ''' <summary>
    ''' Sets the pickers to the 1 October to 30 September year that contains the database's current
    ''' date. The year comes from the first four characters and the month from characters five and
    ''' six of MySQL_Sysdate. CDate parses the "dd/MM/yyyy" text with the current culture.
    ''' </summary>
    Private Sub AutoDate()
        Dim mmyy As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim mm As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)
        ' A month before October means the year started last October: a date in March of year Y
        ' gives 01/10/(Y-1) to 30/09/Y, while November of Y gives 01/10/Y to 30/09/(Y+1).
        If CInt(mm) < 10 Then
            DateTimePicker1.Value = CDate("01/10/" & (mmyy - 1))
            DateTimePicker2.Value = CDate("30/09/" & mmyy)
        Else
            DateTimePicker1.Value = CDate("01/10/" & mmyy)
            DateTimePicker2.Value = CDate("30/09/" & mmyy + 1)
        End If
    End Sub
    ''' <summary>
    ''' Shows, in the title bar, when the report was last processed, and restores the processed
    ''' window into the labels and pickers. It reads row '7' of l_reports, where NULL columns come
    ''' back as empty strings. In this file it runs only after the edit dialog closes.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานแสดงความครอบคลุมการได้รับวัคซีนของเด็กอายุ 4-7 ปี"
        Dim cDt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START," & _
                                                      "IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '7' ")
        If cDt.Tables(0).Rows.Count > 0 Then
            ' An empty D_UPDATE means no processing has been recorded, so only the "not yet
            ' processed" suffix is added and the pickers keep their current values.
            If cDt.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim dStart As String = cDt.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is read as a 14-character Gregorian yyyyMMddHHmmss value, and 543 is
                ' added to its year before parsing with the current culture. For example,
                ' "20231005143000" becomes "25661005143000" and is shown as day, month, year and
                ' time.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact((dStart.ToString.Substring(0, 4) + 543) & dStart.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact((dStart.ToString.Substring(0, 4) + 543) & dStart.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                Label4.Text = DateTime.ParseExact((cDt.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & cDt.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact((cDt.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & cDt.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The stored DATE_START and DATE_END, taken as their first eight characters in
                ' yyyyMMdd, are shifted to the Buddhist year, formatted as dd/MM/yyyy and parsed
                ' back with CDate, so the pickers match the processed window.
                DateTimePicker1.Value = CDate(DateTime.ParseExact((cDt.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & cDt.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
                DateTimePicker2.Value = CDate(DateTime.ParseExact((cDt.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & cDt.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs a full recalculation: EPI1 rebuilds r_epi_1 for the window, the labels record the
    ''' window, and ShowData refreshes the village summary. The detail list and map button are left
    ''' for the user to request again.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        cmdGIS.Enabled = False
        Call EPI1()
        ' The labels must be set before ShowData, because DisplayData copies their text into every
        ' report row as the printed date range.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds r_epi_1 for everyone in the age window in three ordered steps: it upserts the
    ''' latest dose dates per person, resets STATUS to '0' for the whole window, then sets STATUS to
    ''' '1' where the dose set is complete. Rows are inserted or updated here, never deleted.
    ''' </summary>
    Private Sub EPI1()
        Dim epi_dateLastUpdate As String
        ' Recomputed from the pickers here, because the user may have changed them since the form
        ' loaded.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim dt As New DataSet
        Dim ds As New DataSet
        With ClsBusiness.Lc_Business
            ' Gives one row per PID, where each vaccine column is the latest DATE_SERV among that
            ' person's m_epi rows with the listed VACCINETYPE codes, or '' when none exist. A
            ' combined code is counted in two columns: '091' fills both DTP1 and HBV1, and '041'
            ' fills both HB and HBV1. Because the WHERE clause requires IFNULL(B.STATUS_AF,'') =
            ' '1', people with no m_epi row are filtered out despite the LEFT JOIN. The last two
            ' conditions form the age window that ShowData repeats.
            dt = .SELECT_TABLE("A.HOSPCODE,A.PID,IFNULL(MAX(CASE WHEN VACCINETYPE = '010' THEN DATE_SERV END),'') AS BCG," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '041' THEN DATE_SERV END),'') AS HB," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '081' THEN DATE_SERV END),'') AS OPV1," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '082' THEN DATE_SERV END),'') AS OPV2," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '083' THEN DATE_SERV END),'') AS OPV3," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '031' OR VACCINETYPE = '091' THEN DATE_SERV END),'') AS DTP1," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '032' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS DTP2," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '033' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS DTP3," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '041' OR VACCINETYPE = '091' THEN DATE_SERV END),'') AS HBV1," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '042' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS HBV2," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '043' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS HBV3," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '051' THEN DATE_SERV END),'') AS JE1," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '052' THEN DATE_SERV END),'') AS JE2," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '053' THEN DATE_SERV END),'') AS JE3," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '061' THEN DATE_SERV END),'') AS MMR," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '072' OR VACCINETYPE = '073'  THEN DATE_SERV END),'') AS MMR2," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '084' THEN DATE_SERV END),'') AS OPV4," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '085' THEN DATE_SERV END),'') AS OPV5," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '034' THEN DATE_SERV END),'') AS DTP4," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = '035' THEN DATE_SERV END),'') AS DTP5," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = 'J11' THEN DATE_SERV END),'') AS J11," & _
                                             "IFNULL(MAX(CASE WHEN VACCINETYPE = 'J12' THEN DATE_SERV END),'') AS J12," & _
                                             "MAX(IFNULL(B.D_UPDATE,'0')) D_UPDATE", " m_person A LEFT JOIN m_epi B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                             " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') = '1') " & _
                                             "AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & _
                                             "AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') " & _
                                             "- (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 4 " & _
                                             "AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - " & _
                                             "(DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 7  ) " & _
                                             " GROUP BY PID ORDER BY PID ")
        End With
        ' When the query returns no rows the upsert loop is skipped, but the two STATUS updates
        ' below still run over the existing r_epi_1 rows in the window.
        If dt.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dt.Tables(0).Rows.Count - 1
                Dim tmpHcode As String, tmpPID As String, tmpBCG As String, tmpHB As String, tmpOpv1 As String, tmpOpv2 As String,
                    tmpOpv3 As String, tmpDTP1 As String, tmpDTP2 As String, tmpDTP3 As String, tmpHBV1 As String, tmpHBV2 As String,
                    tmpHBV3 As String, tmpJE1 As String, tmpJE2 As String, tmpMMR As String, tmpOPV4 As String, tmpDTP4 As String,
                    tmpMMR2 As String, tmpJe3 As String, tmpOPV5 As String, tmpDTP5 As String, tmpJ11 As String, tmpJ12 As String
                ' Each value is escaped because it is embedded between single quotes in the SQL
                ' text built below. An empty dose date stays '', which the STATUS rule treats as
                ' missing.
                tmpHcode = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("HOSPCODE"))
                tmpPID = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("PID"))
                tmpBCG = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("BCG"))
                tmpHB = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("HB"))
                tmpOpv1 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("OPV1"))
                tmpOpv2 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("OPV2"))
                tmpOpv3 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("OPV3"))
                tmpDTP1 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("DTP1"))
                tmpDTP2 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("DTP2"))
                tmpDTP3 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("DTP3"))
                tmpHBV1 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("HBV1"))
                tmpHBV2 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("HBV2"))
                tmpHBV3 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("HBV3"))
                tmpJE1 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("JE1"))
                tmpJE2 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("JE2"))
                tmpMMR = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("MMR"))
                tmpMMR2 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("MMR2"))
                tmpOPV4 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("OPV4"))
                tmpOPV5 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("OPV5"))
                tmpDTP4 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("DTP4"))
                tmpDTP5 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("DTP5"))
                tmpJe3 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("JE3"))
                tmpJ11 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("J11"))
                tmpJ12 = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("J12"))

                epi_dateLastUpdate = MySqlHelper.EscapeString(dt.Tables(0).Rows(i)("D_UPDATE"))
                ' An existing PID in r_epi_1 is updated in place, and a new PID is inserted, so
                ' each person keeps at most one row from this loop.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "r_epi_1", " WHERE PID  = '" & tmpPID & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    With ClsBusinessEntity.Lc_BusinessEntity
                        ' Updatem_table is given the table, the SET list and the condition. HCODE
                        ' is written only on insert, so an existing row keeps its original HCODE.
                        .Updatem_table("r_epi_1", "BCG = '" & tmpBCG & "',HB = '" & tmpHB & "',OPV1 = '" & tmpOpv1 & "'," & _
                                       "OPV2 = '" & tmpOpv2 & "',OPV3 = '" & tmpOpv3 & "',DTP1 = '" & tmpDTP1 & "'," & _
                                       "DTP2 = '" & tmpDTP2 & "'," & _
                                       "DTP3 = '" & tmpDTP3 & "',HBV1 = '" & tmpHBV1 & "',HBV2 = '" & tmpHBV2 & "'," & _
                                       "HBV3 = '" & tmpHBV3 & "',JE1 = '" & tmpJE1 & "',JE2 = '" & tmpJE2 & "'," & _
                                       "JE3 = '" & tmpJe3 & "',J11 = '" & tmpJ11 & "',J12 = '" & tmpJ12 & "'," & _
                                      "MMR = '" & tmpMMR & "',MMR2 = '" & tmpMMR2 & "',OPV4 = '" & tmpOPV4 & "'," & _
                                       "DTP4 = '" & tmpDTP4 & "',OPV5 = '" & tmpOPV5 & "'," & _
                                       "DTP5 = '" & tmpDTP5 & "',D_UPDATE = '" & epi_dateLastUpdate & "'", " PID  = '" & tmpPID & "'")
                    End With
                Else
                    With ClsBusinessEntity.Lc_BusinessEntity
                        ' The value list is positional and must follow the column list exactly,
                        ' which is not alphabetical: for example MMR is followed by J11, OPV4,
                        ' DTP4 and MMR2, so any column added to one list must go into the same
                        ' slot in the other.
                        .Insertm_table("r_epi_1 (HCODE,PID,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3," & _
                                         "HBV1,HBV2,HBV3,JE1,JE2,JE3,MMR,J11,OPV4,DTP4,MMR2," & _
                                         "J12,OPV5,DTP5,D_UPDATE)", "'" & tmpHcode & "','" & tmpPID & "'," & _
                                         "'" & tmpBCG & "','" & tmpHB & "','" & tmpOpv1 & "','" & tmpOpv2 & "'," & _
                                         "'" & tmpOpv3 & "','" & tmpDTP1 & "','" & tmpDTP2 & "','" & tmpDTP3 & "','" & tmpHBV1 & "'," & _
                                         "'" & tmpHBV2 & "','" & tmpHBV3 & "','" & tmpJE1 & "','" & tmpJE2 & "'," & _
                                         "'" & tmpJe3 & "','" & tmpMMR & "','" & tmpJ11 & "','" & tmpOPV4 & "'," & _
                                         "'" & tmpDTP4 & "','" & tmpMMR2 & "','" & tmpJ12 & "','" & tmpOPV5 & "'," & _
                                         "'" & tmpDTP5 & "','" & epi_dateLastUpdate & "'")
                    End With
                End If
            Next
        End If

        ' Resetting every in-window row to '0' first means a row that no longer qualifies loses an
        ' earlier '1', and the next update can then mark only the complete rows. Rows outside the
        ' window keep whatever status they had.
        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '0' ",
                           "((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') " & _
                           "- (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 4 " & _
                           "AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " & _
                           "(DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 7  )")
        End With

        With ClsBusinessEntity.Lc_BusinessEntity
            ' A row is complete when BCG, HB, OPV1 to OPV5, DTP1 to DTP5, HBV1 to HBV3, MMR and
            ' MMR2 all have dates, and the Japanese encephalitis doses satisfy one of three
            ' patterns: JE1, JE2 and JE3; J11 and J12; or JE1, JE2 and J11. For example, JE1 and
            ' JE2 with J11 but no JE3 still counts.
            .Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '1'",
                           " (BCG <> '' AND HB <> '' AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' " & _
                           "AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' " & _
                           "AND HBV3 <> '' AND  ((JE1 <> '' AND JE2 <> '' AND JE3 <> '') OR " & _
                           "(J11 <> '' AND J12 <> '') OR " & _
                           "(JE1 <> '' AND JE2 <> '' AND J11 <> '')) " & _
                           "AND MMR <> '' AND MMR2 <> ''  AND " & _
                           " OPV4 <> '' AND OPV5 <> '' AND DTP4 <> '' AND DTP5 <> '' ) AND " & _
                           "((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') " & _
                           "- (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 4 " & _
                           "AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " & _
                           "(DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 7  )")

        End With
        epi_dateLastUpdate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
    End Sub
    ''' <summary>
    ''' Fills the per-village summary from r_epi_1 as it stands. It reads but does not recompute
    ''' statuses, so the numbers reflect the last EPI1 or ShowData2 run. With no rows it clears
    ''' ListView1 and disables the summary print.
    ''' </summary>
    Private Sub ShowData()
        Dim dt As DataSet
        Dim strMonth1 As String = ""
        Call ListView2.Items.Clear()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' The age test computes age as the year difference minus one if the birthday has not yet
        ' come that year, comparing '00-MM-DD' strings. For birth 2019-12-15 and end 20240930:
        ' 2024 - 2019 = 5, and '00-09-30' < '00-12-15' is true (1), so age 4 >= 4. At start
        ' 20231001: 4 - 1 = 3 <= 7, so the child is included.
        strMonth1 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') " & _
                           "- (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 4 " & _
                           "AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - " & _
                           "(DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 7  ) "
        ' Groups children by hospital code, tambon and village. TAGET1 counts the children in a
        ' group, and EPI1 sums STATUS, so each '1' adds one covered child. TAMBON here is
        ' CHANGWAT, AMPUR and TAMBON joined, which DisplayData compares against "000000".
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,BIRTH," & _
                                      "COUNT(A.PID) AS TAGET1,SUM(B.STATUS)  AS EPI1", "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                       "WHERE (A.STATUS_AF <> '8') " & _
                       "AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & strMonth1 & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData(dt)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Writes one ListView1 row and one report row per village, then a totals row, and plots
    ''' covered against not covered on Chart2. Each grouped row has TAGET1 of at least 1, and an
    ''' empty result never reaches this method, so the percentages never divide by zero.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim sngTmp() As String = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim dr2 As DataRow
        Dim dr1 As DataRow
        Dim DT2 As DataTable
        Dim Lvi As ListViewItem
        Dim iSeq As Integer = 0
        Dim TAGET1 As Integer = 0, TAGET2 As Integer = 0
        Dim EPI1 As Integer = 0, EPI2 As Integer = 0
        Dim TOTAL01 As Integer = 0, TOTAL02 As Integer = 0
        Dim tmpVill As String = ""

        DT2 = New DataTable()
        DT2.Clear()
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        ' This column is named "FEILD5", and the row assignment below uses that same spelling. The
        ' report reads the data by column name, so the two must stay identical.
        FIELD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        DT2.Columns.Add(FIELD1)
        DT2.Columns.Add(FIELD2)
        DT2.Columns.Add(FIELD3)
        DT2.Columns.Add(FIELD4)
        DT2.Columns.Add(FIELD5)
        DT2.Columns.Add(FIELD6)
        DT2.Columns.Add(FIELD7)
        DT2.Columns.Add(FIELD8)
        DT2.Columns.Add(FIELD9)
        DT2.Columns.Add(FIELD10)
        Try
            ListView1.Items.Clear()
            ' The chart and list are cleared before filling, so repeated runs replace the previous
            ' figures rather than adding to them.
            Chart2.Series("Series1").Points.Clear()
            For iRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr1 = ds.Tables(0).Rows(iRow)
                ' Clearing inside the loop leaves dsRpt2 empty during filling, and DT2 is added
                ' once after the loop. If an exception interrupts the loop, dsRpt2 keeps no table.
                dsRpt2.Tables.Clear()
                dr2 = DT2.NewRow()
                Lvi = ListView1.Items.Add(dr1("TAMBON"))
                Lvi.SubItems.Add(dr1("VILLAGE"))
                ' Rows whose TAMBON code is "000000" get a fixed out-of-area label. Other rows get
                ' the tambon name, followed by VILLANAME for '00' villages or by the village
                ' number with leading zeros removed through CInt, so "05" shows as 5.
                If dr1("TAMBON") <> "000000" Then
                    If dr1("VILLAGE") = "00" Then
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr1("TAMBON")) & " " & dr1("VILLANAME")
                        Lvi.SubItems.Add(tmpVill)
                    Else
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr1("TAMBON")) & " หมู่ " & CInt(dr1("VILLAGE")).ToString("0")
                        Lvi.SubItems.Add(tmpVill)
                    End If
                Else
                    tmpVill = "นอกเขตฯ"
                    Lvi.SubItems.Add(tmpVill)
                End If

                Lvi.SubItems.Add(CInt(dr1("TAGET1")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(dr1("EPI1")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(dr1("TAGET1") - dr1("EPI1")).ToString("#,##0"))
                ' Coverage percent is covered × 100 / target, so 45 of 60 gives 75.00. Not covered
                ' is the difference, 15.
                Lvi.SubItems.Add(CDbl(dr1("EPI1") * 100 / dr1("TAGET1")).ToString("#0.00"))
                If (Lvi.Index Mod 2 = 0) Then
                    Lvi.BackColor = Color.MintCream
                End If
                ' The running totals feed the final "รวม" row and the chart. TOTAL01 equals TAGET1
                ' - EPI1 summed over all villages.
                TAGET1 = TAGET1 + CInt(dr1("TAGET1"))
                EPI1 = EPI1 + CInt(dr1("EPI1"))
                TOTAL01 = TOTAL01 + CInt(dr1("TAGET1") - dr1("EPI1"))

                ' Every report row repeats the unit name, the date range from Label4 and Label5,
                ' and the title, so the report can show them from any row. vHname comes from
                ' outside this form, with "รพ.สต." expanded to its full wording.
                dr2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr2("FIELD3") = tmpVill
                dr2("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 4 - 7 ปี"
                dr2("FEILD5") = dr1("TAGET1")
                dr2("FIELD6") = dr1("EPI1")
                dr2("FIELD7") = CInt(dr1("TAGET1")) - CInt(dr1("EPI1"))
                dr2("FIELD8") = CDbl(dr1("EPI1") * 100 / dr1("TAGET1")).ToString("#0.00")
                DT2.Rows.Add(dr2)
            Next
            dsRpt2.Tables.Add(DT2)
            Lvi = ListView1.Items.Add("")
            Lvi.SubItems.Add("")
            Lvi.SubItems.Add("รวม")
            Lvi.SubItems.Add(TAGET1.ToString("#,##0"))
            Lvi.SubItems.Add(EPI1.ToString("#,##0"))
            Lvi.SubItems.Add(TOTAL01.ToString("#,##0"))
            ' Overall coverage is total covered × 100 / total target, computed from the summed
            ' counts rather than by averaging village percentages. For example, villages at 45/60
            ' and 5/40 give 50/100 = 50.00, not 43.75.
            Lvi.SubItems.Add((EPI1 * 100 / TAGET1).ToString("#0.00"))

            ' The chart series gets exactly two points, covered and not covered, whose sum is the
            ' total target.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", EPI1)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", TOTAL01)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub
    ''' <summary>
    ''' Refreshes STATUS for the current window using the same reset-then-mark rule as EPI1, without
    ''' re-reading m_epi, then lists individual children filtered by village and by status option.
    ''' Buttons for printing and the map are enabled only when rows are found.
    ''' </summary>
    Private Sub ShowData2()
        Dim dt As DataSet
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        With ClsBusinessEntity.Lc_BusinessEntity
            ' Repeating EPI1's two STATUS updates here means a changed picker window gets correct
            ' statuses even without reprocessing, because completeness depends only on the stored
            ' dose dates.
            .Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '0' ",
                           "((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') " & _
                           "- (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 4 " & _
                           "AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " & _
                           "(DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 7  )")
        End With

        With ClsBusinessEntity.Lc_BusinessEntity
            .Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '1'",
                           " (BCG <> '' AND HB <> '' AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' " & _
                           "AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' " & _
                           "AND HBV3 <> '' AND  ((JE1 <> '' AND JE2 <> '' AND JE3 <> '') OR " & _
                           "(J11 <> '' AND J12 <> '') OR " & _
                           "(JE1 <> '' AND JE2 <> '' AND J11 <> '')) " & _
                           "AND MMR <> '' AND MMR2 <> ''  AND " & _
                           " OPV4 <> '' AND OPV5 <> '' AND DTP4 <> '' AND DTP5 <> '' ) AND " & _
                           "((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') " & _
                           "- (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 4 " & _
                           "AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - " & _
                           "(DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 7  )")

        End With
        Dim datePID As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strVill As String = ""
        Dim strDiag As String = ""
        Dim strMonth As String = ""
        Dim strRow As String = ""
        ' The selected key is escaped because it is placed inside quotes in the WHERE text. When
        ' the checkbox is off, no village condition is added.
        If chkVill.Checked Then
            Dim strVillValue As String = MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString)
            ' A key longer than four characters is treated as a '00' row keyed by tambon plus
            ' VILLANAME, and a shorter key as tambon plus VILLAGE. This mirrors the two halves of
            ' the load query.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & strVillValue & "'"
                strDiag = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & strVillValue & "'"
            Else
                strVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & strVillValue & "'"
                strDiag = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & strVillValue & "'"
            End If
        End If
        ' Option 1 shows all children, option 2 only complete rows (STATUS '1'), and option 3 only
        ' incomplete rows (STATUS '0'). When no option is checked, strRow stays empty and all rows
        ' are shown.
        If optShow1.Checked = True Then
            strRow = " "
        ElseIf optShow2.Checked = True Then
            strRow = " AND B.STATUS = '1'"
        ElseIf optShow3.Checked = True Then
            strRow = " AND B.STATUS = '0'"
        End If
        Dim strMonth1 As String = ""
        strMonth1 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') " & _
                           "- (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 4 " & _
                           "AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - " & _
                           "(DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 7  ) "

        With ClsBusiness.Lc_Business
            ' Returns one row per child, ordered by village, numeric house number, then name.
            ' strRow appears twice in the WHERE text, which has the same effect as once. The
            ' column list must include everything DisplayData2 reads, including STATUS, HOUSE,
            ' VILLAGE and VILLANAME.
            dt = .SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3," & _
                               "HBV1,HBV2,HBV3,JE1,JE2,MMR,MMR2,OPV4,OPV5,DTP4,DTP5,JE3,J11,J12,TYPEAREA,B.STATUS,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                               "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                               "WHERE (A.STATUS_AF <> '8') " & strMonth & strRow & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & _
                               " " & strVill & strRow & strMonth1 & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        End With
        ' Label17 shows the number of children listed, and the same count gates the second print
        ' button and the map button.
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData2(dt)
            Label17.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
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
    ''' Writes one ListView2 row and one report row per child. It decodes CID and names, converts
    ''' birth and dose dates from Gregorian yyyyMMdd to Buddhist-era display text, works out age
    ''' from today's date, and colours each row by STATUS. The subitems are added in the exact order
    ''' of the columns created in the Load handler.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim sngTmp() As String = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim FIELD15 As DataColumn
        Dim FIELD16 As DataColumn
        Dim FIELD17 As DataColumn
        Dim FIELD18 As DataColumn
        Dim FIELD19 As DataColumn
        Dim FIELD20 As DataColumn
        Dim FIELD21 As DataColumn
        Dim FIELD22 As DataColumn
        Dim FIELD23 As DataColumn
        Dim FIELD24 As DataColumn
        Dim FIELD25 As DataColumn
        Dim FIELD26 As DataColumn
        Dim FIELD27 As DataColumn
        Dim FIELD28 As DataColumn
        Dim FIELD29 As DataColumn
        Dim FIELD30 As DataColumn
        Dim dr2 As DataRow
        Dim dr1 As DataRow
        Dim DT2 As DataTable
        Dim Lvi As ListViewItem
        Dim strPref As String, strName As String, strLname As String, strCid As String, strVillage As String,
            strHouse As String, strBirthday As String
        Dim strBCG As String, strHB As String, strOPV1 As String, strOPV2 As String, strOPV3 As String, strDTP1 As String,
            strDTP2 As String, strDTP3 As String, strHBV1 As String, strHBV2 As String,
            strHBV3 As String, strJE1 As String, strJE2 As String,
            strMMR As String, strMMR2 As String, strOPV4 As String, strDTP4 As String, strOPV5 As String, strDTP5 As String, strJE3 As String,
            strJ11 As String, strJ12 As String
        Dim strAge As String = ""

        DT2 = New DataTable()
        DT2.Clear()
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        FIELD16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        FIELD17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        FIELD18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        FIELD19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        FIELD20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        FIELD21 = New DataColumn("FIELD21", Type.GetType("System.String"))
        FIELD22 = New DataColumn("FIELD22", Type.GetType("System.String"))
        FIELD23 = New DataColumn("FIELD23", Type.GetType("System.String"))
        FIELD24 = New DataColumn("FIELD24", Type.GetType("System.String"))
        FIELD25 = New DataColumn("FIELD25", Type.GetType("System.String"))
        FIELD26 = New DataColumn("FIELD26", Type.GetType("System.String"))
        FIELD27 = New DataColumn("FIELD27", Type.GetType("System.String"))
        FIELD28 = New DataColumn("FIELD28", Type.GetType("System.String"))
        FIELD29 = New DataColumn("FIELD29", Type.GetType("System.String"))
        FIELD30 = New DataColumn("FIELD30", Type.GetType("System.String"))

        DT2.Columns.Add(FIELD1)
        DT2.Columns.Add(FIELD2)
        DT2.Columns.Add(FIELD3)
        DT2.Columns.Add(FIELD4)
        DT2.Columns.Add(FIELD5)
        DT2.Columns.Add(FIELD6)
        DT2.Columns.Add(FIELD7)
        DT2.Columns.Add(FIELD8)
        DT2.Columns.Add(FIELD9)
        DT2.Columns.Add(FIELD10)
        DT2.Columns.Add(FIELD11)
        DT2.Columns.Add(FIELD12)
        DT2.Columns.Add(FIELD13)
        DT2.Columns.Add(FIELD14)
        DT2.Columns.Add(FIELD15)
        DT2.Columns.Add(FIELD16)
        DT2.Columns.Add(FIELD17)
        DT2.Columns.Add(FIELD18)
        DT2.Columns.Add(FIELD19)
        DT2.Columns.Add(FIELD20)
        DT2.Columns.Add(FIELD21)
        DT2.Columns.Add(FIELD22)
        DT2.Columns.Add(FIELD23)
        DT2.Columns.Add(FIELD24)
        DT2.Columns.Add(FIELD25)
        DT2.Columns.Add(FIELD26)
        DT2.Columns.Add(FIELD27)
        DT2.Columns.Add(FIELD28)
        DT2.Columns.Add(FIELD29)
        DT2.Columns.Add(FIELD30)
        ' These strings are reset once before the loop. Each dose variable is then reassigned in
        ' both branches for every row, so nothing carries over from one child to the next.
        strName = ""
        strAge = ""
        strHouse = ""
        strCid = ""
        strOPV5 = ""
        strBCG = ""
        strHB = ""
        strOPV1 = ""
        strBirthday = ""
        strOPV2 = ""
        strOPV3 = ""
        strOPV4 = ""
        strDTP3 = ""
        strDTP2 = ""
        strDTP1 = ""
        strHBV1 = ""
        strHBV3 = ""
        strHBV2 = ""
        strJE3 = ""
        strJE2 = ""
        strJE1 = ""
        strJ11 = ""
        strDTP5 = ""
        strDTP4 = ""
        strJ12 = ""
        strMMR = ""
        strMMR2 = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from repainting on each added row, and the matching
            ' EndUpdate comes after the loop.
            ListView2.BeginUpdate()
            For iRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr1 = ds.Tables(0).Rows(iRow)
                ' As in DisplayData, DT2 is attached to dsRpt only after the loop, so a failure
                ' mid-loop leaves dsRpt with no table.
                dsRpt.Tables.Clear()
                dr2 = DT2.NewRow()
                If Not IsDBNull(dr1("PID")) Then
                    Lvi = ListView2.Items.Add(dr1("PID"))
                Else
                    Lvi = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr1("HN")) Then
                    Lvi.SubItems.Add(dr1("HN"))
                Else
                    Lvi.SubItems.Add("-")
                End If
                ' If Decode throws, the cell shows an error text and the report gets an empty CID
                ' instead of the whole list failing. A NULL CID shows "-".
                If Not IsDBNull(dr1("CID")) Then
                    Try
                        Lvi.SubItems.Add(Decode(dr1("CID")))
                        strCid = Decode(dr1("CID"))
                    Catch ex As Exception
                        Lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        strCid = ""
                    End Try
                Else
                    Lvi.SubItems.Add("-")
                End If
                ' strPref is assigned only when PRENAME is not NULL, so for a NULL PRENAME the
                ' name is built with whatever strPref held before.
                If Not IsDBNull(dr1("PRENAME")) Then
                    strPref = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr1("PRENAME"))
                End If
                Try
                    Lvi.SubItems.Add(strPref & Decode(dr1("NAME")) & " " & Decode(dr1("LNAME")))
                    strName = strPref & Decode(dr1("NAME")) & " " & Decode(dr1("LNAME"))
                Catch ex As Exception
                    Lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    strName = ""
                End Try

                If IsDBNull(dr1("BIRTH")) Then
                    Lvi.SubItems.Add("")
                Else
                    ' BIRTH is read as text whose first eight characters are a Gregorian yyyyMMdd
                    ' date, and 543 is added to the year: "20190310" becomes "25620310", which the
                    ' current culture then parses.
                    Dim strBirth As String = (dr1("BIRTH").ToString.Substring(0, 4) + 543) & dr1("BIRTH").ToString.Substring(4, 4)

                    ' CheckDate is given the date as dd/MM/yyyy. Only when it accepts it are the
                    ' birth date and age added; otherwise two empty cells are added in their
                    ' place.
                    If CheckDate(DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                        Dim strStart As DateTime = DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim iYear As Integer = 0, iMonth As Integer = 0, iDay As Integer = 0
                        Dim tmpAge As String = Nothing
                        If strStart < DateTime.Now Then
                            ' The age is taken from a TimeSpan turned into a DateTime that counts
                            ' from year 1, with one subtracted from each part. For a span of 400
                            ' days, the date lands on 5 February of year 2, giving 1 year, 1 month
                            ' and 4 days. A birth date in the future shows an invalid-date message
                            ' instead.
                            Dim span As TimeSpan = (DateTime.Now - strStart)
                            Dim age As New DateTime(span.Ticks)
                            iYear = age.Year - 1
                            iMonth = age.Month - 1
                            iDay = age.Day - 1
                            tmpAge = iYear.ToString & " ปี " & iMonth.ToString & " เดือน " & iDay.ToString & " วัน "
                            strAge = iYear.ToString & "/" & iMonth.ToString & "/" & iDay.ToString
                        Else
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        Lvi.SubItems.Add(DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        strBirthday = DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        Lvi.SubItems.Add(tmpAge)
                    Else
                        Lvi.SubItems.Add("")
                        Lvi.SubItems.Add("")
                    End If

                End If
                ' For a '00' village the address uses VILLANAME. Otherwise it uses the village
                ' number without leading zeros, with " หมู่ " placed before it. A NULL HOUSE shows
                ' "not recorded" on screen and leaves the report address empty.
                If Not IsDBNull(dr1("HOUSE")) Then
                    If dr1("VILLAGE") = "00" Then
                        Lvi.SubItems.Add(dr1("HOUSE") & " " & dr1("VILLANAME"))
                        strHouse = dr1("HOUSE") & " หมู่ " & dr1("VILLANAME")
                    Else
                        Lvi.SubItems.Add(dr1("HOUSE") & " หมู่ " & CInt(dr1("VILLAGE")).ToString("0"))
                        strHouse = dr1("HOUSE") & " หมู่ " & CInt(dr1("VILLAGE")).ToString("0")
                    End If
                Else
                    Lvi.SubItems.Add("ไม่บันทึก")
                    strHouse = ""
                End If

                ' Each dose uses the same pattern: an empty string means no dose and gives a blank
                ' cell. Otherwise the first eight characters are taken as Gregorian yyyyMMdd, 543
                ' is added to the year, and the date is shown as "d MMM yy". For example,
                ' "20230515" is parsed as "25660515".
                If dr1("BCG") <> "" Then
                    Dim dtDate1 As String = (dr1("BCG").ToString.Substring(0, 4) + 543) & dr1("BCG").ToString.Substring(4, 4)
                    Dim strDate1 As DateTime = DateTime.ParseExact(dtDate1, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strBCG = strDate1.ToString("d MMM yy")
                    Lvi.SubItems.Add(strBCG)
                Else
                    Lvi.SubItems.Add("")
                    strBCG = ""
                End If
                If dr1("HB") <> "" Then
                    Dim dtDate2 As String = (dr1("HB").ToString.Substring(0, 4) + 543) & dr1("HB").ToString.Substring(4, 4)
                    Dim strDate2 As DateTime = DateTime.ParseExact(dtDate2, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strHB = strDate2.ToString("d MMM yy")
                    Lvi.SubItems.Add(strHB)
                Else
                    Lvi.SubItems.Add("")
                    strHB = ""
                End If
                If dr1("OPV1") <> "" Then
                    Dim dtDate3 As String = (dr1("OPV1").ToString.Substring(0, 4) + 543) & dr1("OPV1").ToString.Substring(4, 4)
                    Dim strDate3 As DateTime = DateTime.ParseExact(dtDate3, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strOPV1 = strDate3.ToString("d MMM yy")
                    Lvi.SubItems.Add(strOPV1)
                Else
                    Lvi.SubItems.Add("")
                    strOPV1 = ""
                End If
                If dr1("OPV2") <> "" Then
                    Dim dtDate4 As String = (dr1("OPV2").ToString.Substring(0, 4) + 543) & dr1("OPV2").ToString.Substring(4, 4)
                    Dim strDate4 As DateTime = DateTime.ParseExact(dtDate4, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strOPV2 = strDate4.ToString("d MMM yy")
                    Lvi.SubItems.Add(strOPV2)
                Else
                    Lvi.SubItems.Add("")
                    strOPV2 = ""
                End If
                If dr1("OPV3") <> "" Then
                    Dim dtDate5 As String = (dr1("OPV3").ToString.Substring(0, 4) + 543) & dr1("OPV3").ToString.Substring(4, 4)
                    Dim strDate5 As DateTime = DateTime.ParseExact(dtDate5, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strOPV3 = strDate5.ToString("d MMM yy")
                    Lvi.SubItems.Add(strOPV3)
                Else
                    Lvi.SubItems.Add("")
                    strOPV3 = ""
                End If
                If dr1("OPV4") <> "" Then
                    Dim dtDate6 As String = (dr1("OPV4").ToString.Substring(0, 4) + 543) & dr1("OPV4").ToString.Substring(4, 4)
                    Dim strDate6 As DateTime = DateTime.ParseExact(dtDate6, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strOPV4 = strDate6.ToString("d MMM yy")
                    Lvi.SubItems.Add(strOPV4)
                Else
                    Lvi.SubItems.Add("")
                    strOPV4 = ""
                End If
                If dr1("OPV5") <> "" Then
                    Dim dtDate7 As String = (dr1("OPV5").ToString.Substring(0, 4) + 543) & dr1("OPV5").ToString.Substring(4, 4)
                    Dim strDate7 As DateTime = DateTime.ParseExact(dtDate7, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strOPV5 = strDate7.ToString("d MMM yy")
                    Lvi.SubItems.Add(strOPV5)
                Else
                    Lvi.SubItems.Add("")
                    strOPV5 = ""
                End If
                If dr1("DTP1") <> "" Then
                    Dim dtDate8 As String = (dr1("DTP1").ToString.Substring(0, 4) + 543) & dr1("DTP1").ToString.Substring(4, 4)
                    Dim strDate8 As DateTime = DateTime.ParseExact(dtDate8, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strDTP1 = strDate8.ToString("d MMM yy")
                    Lvi.SubItems.Add(strDTP1)
                Else
                    Lvi.SubItems.Add("")
                    strDTP1 = ""
                End If
                If dr1("DTP2") <> "" Then
                    Dim dtDate9 As String = (dr1("DTP2").ToString.Substring(0, 4) + 543) & dr1("DTP2").ToString.Substring(4, 4)
                    Dim strDate9 As DateTime = DateTime.ParseExact(dtDate9, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strDTP2 = strDate9.ToString("d MMM yy")
                    Lvi.SubItems.Add(strDTP2)
                Else
                    Lvi.SubItems.Add("")
                    strDTP2 = ""
                End If
                If dr1("DTP3") <> "" Then
                    Dim dtDate10 As String = (dr1("DTP3").ToString.Substring(0, 4) + 543) & dr1("DTP3").ToString.Substring(4, 4)
                    Dim strDate10 As DateTime = DateTime.ParseExact(dtDate10, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strDTP3 = strDate10.ToString("d MMM yy")
                    Lvi.SubItems.Add(strDTP3)
                Else
                    Lvi.SubItems.Add("")
                    strDTP3 = ""
                End If
                If dr1("DTP4") <> "" Then
                    Dim dtDate11 As String = (dr1("DTP4").ToString.Substring(0, 4) + 543) & dr1("DTP4").ToString.Substring(4, 4)
                    Dim strDate11 As DateTime = DateTime.ParseExact(dtDate11, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strDTP4 = strDate11.ToString("d MMM yy")
                    Lvi.SubItems.Add(strDTP4)
                Else
                    Lvi.SubItems.Add("")
                    strDTP4 = ""
                End If
                If dr1("DTP5") <> "" Then
                    Dim dtDate12 As String = (dr1("DTP5").ToString.Substring(0, 4) + 543) & dr1("DTP5").ToString.Substring(4, 4)
                    Dim strDate12 As DateTime = DateTime.ParseExact(dtDate12, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strDTP5 = strDate12.ToString("d MMM yy")
                    Lvi.SubItems.Add(strDTP5)
                Else
                    Lvi.SubItems.Add("")
                    strDTP5 = ""
                End If
                If dr1("HBV1") <> "" Then
                    Dim dtDate13 As String = (dr1("HBV1").ToString.Substring(0, 4) + 543) & dr1("HBV1").ToString.Substring(4, 4)
                    Dim strDate13 As DateTime = DateTime.ParseExact(dtDate13, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strHBV1 = strDate13.ToString("d MMM yy")
                    Lvi.SubItems.Add(strHBV1)
                Else
                    Lvi.SubItems.Add("")
                    strHBV1 = ""
                End If
                If dr1("HBV2") <> "" Then
                    Dim dtDate14 As String = (dr1("HBV2").ToString.Substring(0, 4) + 543) & dr1("HBV2").ToString.Substring(4, 4)
                    Dim strDate14 As DateTime = DateTime.ParseExact(dtDate14, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strHBV2 = strDate14.ToString("d MMM yy")
                    Lvi.SubItems.Add(strHBV2)
                Else
                    Lvi.SubItems.Add("")
                    strHBV2 = ""
                End If
                If dr1("HBV3") <> "" Then
                    Dim dtDate15 As String = (dr1("HBV3").ToString.Substring(0, 4) + 543) & dr1("HBV3").ToString.Substring(4, 4)
                    Dim strDate15 As DateTime = DateTime.ParseExact(dtDate15, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strHBV3 = strDate15.ToString("d MMM yy")
                    Lvi.SubItems.Add(strHBV3)
                Else
                    Lvi.SubItems.Add("")
                    strHBV3 = ""
                End If
                If dr1("JE1") <> "" Then
                    Dim dtDate16 As String = (dr1("JE1").ToString.Substring(0, 4) + 543) & dr1("JE1").ToString.Substring(4, 4)
                    Dim strDate16 As DateTime = DateTime.ParseExact(dtDate16, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strJE1 = strDate16.ToString("d MMM yy")
                    Lvi.SubItems.Add(strJE1)
                Else
                    Lvi.SubItems.Add("")
                    strJE1 = ""
                End If
                If dr1("JE2") <> "" Then
                    Dim dtDate17 As String = (dr1("JE2").ToString.Substring(0, 4) + 543) & dr1("JE2").ToString.Substring(4, 4)
                    Dim strDate17 As DateTime = DateTime.ParseExact(dtDate17, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strJE2 = strDate17.ToString("d MMM yy")
                    Lvi.SubItems.Add(strJE2)
                Else
                    Lvi.SubItems.Add("")
                    strJE2 = ""
                End If
                If dr1("JE3") <> "" Then
                    Dim dtDate18 As String = (dr1("JE3").ToString.Substring(0, 4) + 543) & dr1("JE3").ToString.Substring(4, 4)
                    Dim strDate18 As DateTime = DateTime.ParseExact(dtDate18, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strJE3 = strDate18.ToString("d MMM yy")
                    Lvi.SubItems.Add(strJE3)
                Else
                    Lvi.SubItems.Add("")
                    strJE3 = ""
                End If
                If dr1("J11") <> "" Then
                    Dim dtDate19 As String = (dr1("J11").ToString.Substring(0, 4) + 543) & dr1("J11").ToString.Substring(4, 4)
                    Dim strDate19 As DateTime = DateTime.ParseExact(dtDate19, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strJ11 = strDate19.ToString("d MMM yy")
                    Lvi.SubItems.Add(strJ11)
                Else
                    Lvi.SubItems.Add("")
                    strJ11 = ""
                End If
                If dr1("J12") <> "" Then
                    Dim dtDate20 As String = (dr1("J12").ToString.Substring(0, 4) + 543) & dr1("J12").ToString.Substring(4, 4)
                    Dim strDate20 As DateTime = DateTime.ParseExact(dtDate20, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strJ12 = strDate20.ToString("d MMM yy")
                    Lvi.SubItems.Add(strJ12)
                Else
                    Lvi.SubItems.Add("")
                    strJ12 = ""
                End If
                If dr1("MMR") <> "" Then
                    Dim dtDate21 As String = (dr1("MMR").ToString.Substring(0, 4) + 543) & dr1("MMR").ToString.Substring(4, 4)
                    Dim strDate21 As DateTime = DateTime.ParseExact(dtDate21, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strMMR = strDate21.ToString("d MMM yy")
                    Lvi.SubItems.Add(strMMR)
                Else
                    Lvi.SubItems.Add("")
                    strMMR = ""
                End If
                If dr1("MMR2") <> "" Then
                    Dim dtDate22 As String = (dr1("MMR2").ToString.Substring(0, 4) + 543) & dr1("MMR2").ToString.Substring(4, 4)
                    Dim strDate22 As DateTime = DateTime.ParseExact(dtDate22, "yyyyMMdd", CultureInfo.CurrentCulture)
                    strMMR2 = strDate22.ToString("d MMM yy")
                    Lvi.SubItems.Add(strMMR2)
                Else
                    Lvi.SubItems.Add("")
                    strMMR2 = ""
                End If

                ' Every other row first gets the alternating tint, but STATUS '0' (pink) or '1'
                ' (green-yellow) then overrides it, so the tint shows only on rows with some other
                ' STATUS value.
                If (Lvi.Index Mod 2 = 0) Then
                    Lvi.BackColor = Color.MintCream
                End If
                If dr1("STATUS") = "0" Then
                    Lvi.BackColor = Color.LightPink
                End If
                If dr1("STATUS") = "1" Then
                    Lvi.BackColor = Color.GreenYellow
                End If
                ' The report layout reads these FIELD columns by name. FIELD1 combines the unit
                ' name and the processed date range on two lines, and FIELD7 is the year/month/day
                ' age string.
                dr2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & _
                    "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr2("FIELD2") = strBirthday
                dr2("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุ 4-7 ปี"
                dr2("FIELD4") = strName
                dr2("FIELD5") = strCid
                dr2("FIELD6") = dr1("PID")
                dr2("FIELD7") = strAge
                dr2("FIELD8") = strHouse
                dr2("FIELD9") = strBCG
                dr2("FIELD10") = strOPV1
                dr2("FIELD11") = strOPV2
                dr2("FIELD12") = strOPV3
                dr2("FIELD13") = strDTP1
                dr2("FIELD14") = strDTP2
                dr2("FIELD15") = strDTP3
                dr2("FIELD16") = strHBV1
                dr2("FIELD17") = strHBV2
                dr2("FIELD18") = strHBV3
                dr2("FIELD19") = strJE1
                dr2("FIELD20") = strJE2
                dr2("FIELD21") = strMMR
                dr2("FIELD22") = strMMR2
                dr2("FIELD23") = strOPV4
                dr2("FIELD24") = strOPV5
                dr2("FIELD25") = strDTP4
                dr2("FIELD26") = strDTP5
                dr2("FIELD27") = strJE3
                dr2("FIELD28") = strJ11
                dr2("FIELD29") = strJ12
                ' HB goes in the last column, out of the order the vaccines are listed in the
                ' other FIELD columns, so any report change must keep FIELD30 as HB.
                dr2("FIELD30") = strHB
                DT2.Rows.Add(dr2)
            Next
            ' EndUpdate is skipped if an exception is thrown inside the loop, because the Catch
            ' does not call it.
            ListView2.EndUpdate()
            dsRpt.Tables.Add(DT2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the village summary report with dsRpt2's table. DisplayData must have run, or
    ''' Tables(0) does not exist.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim R7_x As New frmReportView
        Dim paramDate As New ReportParameter("RateId")
        R7_x.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_1.rdlc"
        R7_x.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name defined in the RDLC file, or the report
        ' cannot bind to the table.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        R7_x.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            R7_x.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Opens the per-child report from dsRpt's table, so DisplayData2 must have filled it first.
    ''' The dataset name must match the one in rptEPI_6_name.rdlc.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim R7_x As New frmReportView
        Dim paramDate As New ReportParameter("RateId")
        R7_x.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_6_name.rdlc"
        R7_x.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        R7_x.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            R7_x.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Each status option reloads the detail list at once, so the filter applies without pressing
    ''' the show button.
    ''' </summary>
    Private Sub optShow1_Click(sender As System.Object, e As System.EventArgs) Handles optShow1.Click
        Call ShowData2()
    End Sub
    Private Sub optShow2_Click(sender As System.Object, e As System.EventArgs) Handles optShow2.Click
        Call ShowData2()
    End Sub
    Private Sub optShow3_Click(sender As System.Object, e As System.EventArgs) Handles optShow3.Click
        Call ShowData2()
    End Sub
    ''' <summary>
    ''' Opens the edit form for the selected child, then recalculates everything, because an edit
    ''' can change dose dates and therefore statuses, counts and the list. The PID is read from the
    ''' first column, and with several items selected the last one wins.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView2.DoubleClick
        Dim Lvi As ListViewItem
        For index As Integer = 0 To ListView2.SelectedItems.Count - 1
            Lvi = ListView2.SelectedItems(index)
            ' pPID is declared outside this form, and it is the only value this handler sets
            ' before opening frmEPIedit.
            pPID = Lvi.SubItems(0).Text
        Next
        If pPID <> "" Then
            Dim Fedit As New frmEPIedit
            Call Fedit.ShowDialog()
        End If
        ' Clearing pPID afterwards keeps a later double-click with no selection from reopening the
        ' editor for the previous child.
        pPID = ""
        Cursor.Current = Cursors.WaitCursor
        ' The order matters: EPI1 rebuilds r_epi_1 from the edited records, ShowUpdate reloads the
        ' stored window and title, and the two display methods then read the refreshed rows.
        Call EPI1()
        Call ShowUpdate()
        Call ShowData()
        Call ShowData2()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdGIS_Click(sender As System.Object, e As System.EventArgs) Handles cmdGIS.Click

    End Sub
End Class
