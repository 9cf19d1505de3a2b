' Builds a vaccination coverage report for children in a two-to-three-year age window, or under
' two, both per village and per child. EPI1 condenses each eligible person's m_epi records into
' one r_epi_1 row holding the latest date of each vaccine. It then marks those rows complete or
' not, and stamps the run and its period into l_reports row 7. ShowData groups r_epi_1 by village
' into ListView1 and Chart2, and ShowData2 lists single children in ListView2, filtered by
' village, status and age group. DisplayData and DisplayData2 also fill dsRpt2 and dsRpt, which
' the print buttons hand to RDLC reports, so a print shows only what was last displayed.
Imports Microsoft.Reporting.WinForms

Public Class frmEpiCover2Yrs
    Private ds As DataSet
    ''' <summary>
    ''' Holds the per-child table that DisplayData2 builds and cmdPrintReport2 binds to the
    ''' name-list report. Each DisplayData2 run replaces it.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village summary table from DisplayData, which cmdPrintReport1 reads. Each
    ''' DisplayData run empties and refills it.
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource shared by both print buttons. It is declared As Object, so Name and
    ''' Value are set late-bound, and each print overwrites both before adding it to a freshly
    ''' cleared viewer.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource()
    ''' <summary>
    ''' Last processing time as shown in the title. Only ShowUpdate sets it, and only when l_reports
    ''' has a D_UPDATE.
    ''' </summary>
    Private tmpUpdate As String = ""
    ''' <summary>
    ''' Period start in database form yyyyMMdd, derived from DateTimePicker1 by lowering the
    ''' formatted year by 543. It is recomputed before every query that embeds it.
    ''' </summary>
    Private tmpDate1 As String = ""
    ''' <summary>
    ''' Period end in the same form, from DateTimePicker2. It is pasted unquoted into SQL, so MySQL
    ''' reads it as a number that DATE_FORMAT treats as a date.
    ''' </summary>
    Private tmpDate2 As String = ""

    ''' <summary>
    ''' Buttons that depend on results stay disabled until ShowData or ShowData2 finds rows. The
    ''' period labels start empty because the report rows copy their text.
    ''' </summary>
    Private Sub frmEpiCover2Yrs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False
        Label4.Text = ""
        Label5.Text = ""

        ' Two kinds of village entry are unioned. Rows with a real village code are keyed tambon
        ' id plus village code. Rows with village '00' are keyed tambon id plus village name and
        ' shown by name. ShowData2 tells the two kinds apart by key length, and VILLANAME+0 makes
        ' the names sort numerically.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' On an empty result the combo is left without a data source.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' The first two columns have width zero. They hold the raw tambon and village codes
            ' that DisplayData writes as the item text and first sub-item, so the codes are kept
            ' but not shown.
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
            ' DisplayData2 must add its sub-items in this exact order. The HBV header receives the
            ' HB field, HB1 to HB3 receive HBV1 to HBV3, and LAJE1 receives J11.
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
            .Columns.Add("JE1", 100, HorizontalAlignment.Center)
            .Columns.Add("JE2", 100, HorizontalAlignment.Center)
            .Columns.Add("LAJE1", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV4", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP4", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' AutoDate runs before the conversion below, so tmpDate1 and tmpDate2 start out matching
        ' the default October-to-September period set on the pickers.
        AutoDate()

        ' Example: if the picker formats as "25671001", 2567 minus 543 gives 2024 and tmpDate1
        ' becomes "20241001". EPI1, ShowData and ShowData2 repeat this conversion.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Picks the October-to-September period that contains the server date. Before October the
    ''' period began the previous October; from October on it begins this October. Example: a server
    ''' date starting "256703" gives 01/10/2566 to 30/09/2567, and one starting "256711" gives
    ''' 01/10/2567 to 30/09/2568.
    ''' </summary>
    Private Sub AutoDate()
        ' yy is a string, and yy - 1 and yy + 1 rely on VB converting it to a number. The year is
        ' used as returned, which is the same value that EPI1 lowers by 543 before storing it.
        Dim yy As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim mm As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)
        If CInt(mm) < 10 Then
            ' CDate parses these day-first texts with the current culture, so the day/month order
            ' depends on that culture.
            DateTimePicker1.Value = CDate("01/10/" & (yy - 1))
            DateTimePicker2.Value = CDate("30/09/" & (yy))
        Else
            DateTimePicker1.Value = CDate("01/10/" & (yy))
            DateTimePicker2.Value = CDate("30/09/" & (yy + 1))
        End If
    End Sub

    ''' <summary>
    ''' Escapes a value with MySqlHelper.EscapeString so it can sit inside a single-quoted SQL
    ''' literal. It is used on the values EPI1 copies into r_epi_1, on the user id and on the
    ''' village key.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Shows the stored state of l_reports row 7 in the form. It appends the last processing time
    ''' to the title. When that time exists, it also copies the stored period into Label4, Label5
    ''' and both pickers, so later queries use the period that was processed.
    ''' </summary>
    Private Sub ShowUpdate()

        Me.Text = "รายงานแสดงความครอบคลุมการได้รับวัคซีนของเด็กอายุไม่เกิน 2 -3 ปี"
        Dim ds As DataSet
        ' IFNULL turns missing values into empty strings, so the comparison with "" below works
        ' without DBNull checks.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '7' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim tmpUP As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE holds yyyyMMddHHmmss with the database year, and adding 543 back gives
                ' the year form that ParseExact with CurrentCulture expects. Example:
                ' "20240315093000" becomes "25670315093000". The string plus 543 is numeric
                ' addition through VB conversion.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(tmpUP.ToString.Substring(0, 4) + 543) & tmpUP.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(CDbl(tmpUP.ToString.Substring(0, 4) + 543) & tmpUP.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END are read only when D_UPDATE is set. EPI1 writes all
                ' three in one statement, so they are expected to be eight-digit yyyyMMdd strings
                ' here.
                Label4.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' The picker is assigned a dd/MM/yyyy string, which relies on VB's implicit
                ' string-to-Date conversion in the current culture.
                DateTimePicker1.Value = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs a full rebuild. EPI1 recomputes r_epi_1 and l_reports for the chosen period, then the
    ''' labels are set, because DisplayData copies their text into every report row. ShowData then
    ''' refreshes the village summary, and the GIS button stays off until ShowData2 lists children
    ''' again.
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
    ''' Rebuilds r_epi_1 for the picked period, one row per eligible person with the latest service
    ''' date of each vaccine. It then recomputes STATUS and records the run in l_reports row 7. Rows
    ''' for persons who are no longer selected are not removed, and HCODE is written only when a row
    ''' is inserted.
    ''' </summary>
    Private Sub EPI1()
        ' Both dates must be refreshed first, because all of the statements below embed them.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim dsx As New DataSet
        Dim dsy As New DataSet
        ' MAX(CASE ...) pivots m_epi into one column per vaccine, holding the latest DATE_SERV or
        ' '' when absent. Codes 091 to 093 count toward both the DTP and the HBV dose of the same
        ' number; 031 to 033 count only for DTP, and 042 and 043 only for HBV. HB takes 041, and
        ' HBV1 only 091. The IFNULL(B.STATUS_AF,'') = '1' test keeps only persons with at least
        ' one m_epi row of that status. The age condition is the same two-to-three window as
        ' ShowData's first age option.
        dsx = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,IFNULL(MAX(CASE WHEN VACCINETYPE = '010' THEN DATE_SERV END),'') AS BCG,IFNULL(MAX(CASE WHEN VACCINETYPE = '041' THEN DATE_SERV END),'') AS HB,IFNULL(MAX(CASE WHEN VACCINETYPE = '081' THEN DATE_SERV END),'') AS OPV1,IFNULL(MAX(CASE WHEN VACCINETYPE = '082' THEN DATE_SERV END),'') AS OPV2,IFNULL(MAX(CASE WHEN VACCINETYPE = '083' THEN DATE_SERV END),'') AS OPV3,IFNULL(MAX(CASE WHEN VACCINETYPE = '031' OR VACCINETYPE = '091' THEN DATE_SERV END),'') AS DTP1,IFNULL(MAX(CASE WHEN VACCINETYPE = '032' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS DTP2,IFNULL(MAX(CASE WHEN VACCINETYPE = '033' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS DTP3,IFNULL(MAX(CASE WHEN VACCINETYPE = '091' THEN DATE_SERV END),'') AS HBV1,IFNULL(MAX(CASE WHEN VACCINETYPE = '042' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS HBV2,IFNULL(MAX(CASE WHEN VACCINETYPE = '043' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS HBV3,IFNULL(MAX(CASE WHEN VACCINETYPE = '051' THEN DATE_SERV END),'') AS JE1,IFNULL(MAX(CASE WHEN VACCINETYPE = '052' THEN DATE_SERV END),'') AS JE2,IFNULL(MAX(CASE WHEN VACCINETYPE = '061' THEN DATE_SERV END),'') AS MMR,IFNULL(MAX(CASE WHEN VACCINETYPE = 'J11' THEN DATE_SERV END),'') AS J11,IFNULL(MAX(CASE WHEN VACCINETYPE = '034' THEN DATE_SERV END),'') AS DTP4,IFNULL(MAX(CASE WHEN VACCINETYPE = '084' THEN DATE_SERV END),'') AS OPV4,MAX(IFNULL(B.D_UPDATE,'0')) D_UPDATE", _
                                   " m_person A LEFT JOIN m_epi B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                                   " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') = '1') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 2 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 3  )  GROUP BY PID ORDER BY PID ")
        ' If no person qualifies, the loop is skipped, but the STATUS updates and the l_reports
        ' stamp below still run.
        If dsx.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsx.Tables(0).Rows.Count - 1

                ' Each pulled value is escaped because it is concatenated into the UPDATE or
                ' INSERT text. An absent date stays '', which the STATUS rule reads as not given.
                Dim HOSPCODE As String = SqlText(dsx.Tables(0).Rows(i)("HOSPCODE"))
                Dim PID As String = SqlText(dsx.Tables(0).Rows(i)("PID"))

                Dim BCG As String = SqlText(dsx.Tables(0).Rows(i)("BCG"))
                Dim HB As String = SqlText(dsx.Tables(0).Rows(i)("HB"))

                Dim OPV1 As String = SqlText(dsx.Tables(0).Rows(i)("OPV1"))
                Dim OPV2 As String = SqlText(dsx.Tables(0).Rows(i)("OPV2"))
                Dim OPV3 As String = SqlText(dsx.Tables(0).Rows(i)("OPV3"))

                Dim DPT1 As String = SqlText(dsx.Tables(0).Rows(i)("DTP1"))
                Dim DPT2 As String = SqlText(dsx.Tables(0).Rows(i)("DTP2"))
                Dim DPT3 As String = SqlText(dsx.Tables(0).Rows(i)("DTP3"))

                Dim HBV1 As String = SqlText(dsx.Tables(0).Rows(i)("HBV1"))
                Dim HBV2 As String = SqlText(dsx.Tables(0).Rows(i)("HBV2"))
                Dim HBV3 As String = SqlText(dsx.Tables(0).Rows(i)("HBV3"))

                Dim JE1 As String = SqlText(dsx.Tables(0).Rows(i)("JE1"))
                Dim JE2 As String = SqlText(dsx.Tables(0).Rows(i)("JE2"))

                Dim MMR As String = SqlText(dsx.Tables(0).Rows(i)("MMR"))

                Dim J11 As String = SqlText(dsx.Tables(0).Rows(i)("J11"))

                Dim OPV4 As String = SqlText(dsx.Tables(0).Rows(i)("OPV4"))
                Dim DTP4 As String = SqlText(dsx.Tables(0).Rows(i)("DTP4"))

                Dim D_UPDATE As String = SqlText(dsx.Tables(0).Rows(i)("D_UPDATE"))

                ''Insert into table r_epi_1
                dsy = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "r_epi_1", " WHERE PID  = '" & PID & "'")
                ' An existing PID row is overwritten in place, so reruns never create a second row
                ' for the same person.
                If dsy.Tables(0).Rows.Count > 0 Then
                    '   จะทำการ UPDATE
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1", "BCG = '" & BCG & "',HB = '" & HB & "',OPV1 = '" & OPV1 & "',OPV2 = '" & OPV2 & "',OPV3 = '" & OPV3 & "',DTP1 = '" & DPT1 & "',DTP2 = '" & DPT2 & "',DTP3 = '" & DPT3 & "',HBV1 = '" & HBV1 & "',HBV2 = '" & HBV2 & "',HBV3 = '" & HBV3 & "',JE1 = '" & JE1 & "',JE2 = '" & JE2 & "',J11 = '" & J11 & "',MMR = '" & MMR & "',OPV4 = '" & OPV4 & "',DTP4 = '" & DTP4 & "',D_UPDATE = '" & D_UPDATE & "'", " PID  = '" & PID & "'")
                Else
                    '   จะทำการINSER 
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_epi_1 (HCODE,PID,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3,HBV1,HBV2,HBV3,JE1,JE2,MMR,J11,OPV4,DTP4,D_UPDATE)", "'" & HOSPCODE & "','" & PID & "','" & BCG & "','" & HB & "','" & OPV1 & "','" & OPV2 & "','" & OPV3 & "','" & DPT1 & "','" & DPT2 & "','" & DPT3 & "','" & HBV1 & "','" & HBV2 & "','" & HBV3 & "','" & JE1 & "','" & JE2 & "','" & MMR & "','" & J11 & "','" & OPV4 & "','" & DTP4 & "','" & D_UPDATE & "'")
                End If

            Next
        End If

        'Update STATUS 
        '0=> ยังไม่ครบ, 1=> ครบแล้ว (เหมือนกัน ความมุ่งหมาย),2=>ติด Risk
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '0'", " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 2 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 3  )")
        ' This runs after the reset that sets STATUS to 0 for every row of a child in the age
        ' window. It then sets 1 where every dose date is present and either both JE1 and JE2 or
        ' J11 is given. Because of the reset, a child whose data has lost a dose drops back to 0.
        ' Rows outside the window keep whatever STATUS they had.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '1'", " (BCG <> '' AND HB <> '' AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' AND HBV3 <> '' AND ((JE1 <> '' AND JE2 <> '') OR (J11 <> ''))  AND MMR <> '' AND OPV4 <> '' AND DTP4 <> '') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 2 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 3  )")

        ' The server time comes back with a year 543 ahead of the stored form. It is lowered and
        ' joined with the next ten characters, giving yyyyMMddHHmmss, which ShowUpdate converts
        ' back. The period written beside it is derived from the pickers the same way, so
        ' ShowUpdate can later restore the period that was processed.
        Dim tmpDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpDate & "',USER_REC = '" & SqlText(vUSERID) & "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '7'")

    End Sub

    ''' <summary>
    ''' Fills the village summary for the chosen age group from r_epi_1 as last computed. It does
    ''' not recompute STATUS, so the figures follow the latest EPI1 or ShowData2 run. The child list
    ''' is cleared because it was built from earlier filters.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet

        Dim SQL1 As String = ""
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ListView2.Items.Clear()

        ' The first option is the two-to-three window also used by EPI1. Age in whole years must
        ' be at least 2 at the period end and at most 3 at the period start, where age is the year
        ' difference minus one if the date's month-day falls before the birth's. Example: birth
        ' 2022-05-10 with period 20231001 to 20240930 gives 2 at the end and 1 at the start, so
        ' the child counts. The other option only needs an age below 2 at the period end.
        If optType1.Checked Then
            SQL1 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 2 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 3  ) "
        Else
            SQL1 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 2) "
        End If

        ' TAGET1 counts children per village and EPI1 sums STATUS, so with 1 for complete and 0
        ' otherwise it gives the number complete. TAMBON joins the three area codes, and
        ' DisplayData treats "000000" as outside the area. Only children who already have an
        ' r_epi_1 row appear.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,BIRTH,COUNT(A.PID) AS TAGET1,SUM(B.STATUS)  AS EPI1", _
                                      "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                      "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & SQL1 & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' The print button is enabled only when DisplayData had rows to put into dsRpt2.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Writes one ListView1 line and one report row per village, then a totals line and two chart
    ''' points. DT2 is a new table on each call, and dsRpt2 ends up holding only that table.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ListItem As System.Windows.Forms.ListViewItem
        Dim SubItems As String = ""
        Dim myColumn, myColumn2, myColumn3, myColumn4, myColumn5, myColumn6, myColumn7, myColumn8, myColumn9, myColumn10 As DataColumn
        Dim myRow, myR As DataRow

        ' Running totals for the totals line and the chart: all children, complete, and not
        ' complete.
        Dim NEW_NEW_TAGET1 As Integer = 0, NEW_NEW_EPI1 As Integer = 0, NEW_NEW_55 As Integer = 0

        Dim DT2 As New DataTable
        DT2.Clear()

        ' My Table

        '' My First Column
        myColumn = New DataColumn("FIELD1")
        myColumn.DataType = Type.GetType("System.String")

        '' My Second Column 
        myColumn2 = New DataColumn("FIELD2")
        myColumn2.DataType = Type.GetType("System.String")

        '' My Third Column
        myColumn3 = New DataColumn("FIELD3")
        myColumn3.DataType = Type.GetType("System.String")

        '' My Fourth Column
        myColumn4 = New DataColumn("FIELD4")
        myColumn4.DataType = Type.GetType("System.String")

        '' My Fifth Column
        myColumn5 = New DataColumn("FEILD5")
        ' This column is named FEILD5 and is assigned under that spelling further down, so both
        ' places must use the same name.
        myColumn5.DataType = Type.GetType("System.String")

        '' My Sixth Column
        myColumn6 = New DataColumn("FIELD6")
        myColumn6.DataType = Type.GetType("System.String")

        myColumn7 = New DataColumn("FIELD7")
        myColumn7.DataType = Type.GetType("System.String")

        myColumn8 = New DataColumn("FIELD8")
        myColumn8.DataType = Type.GetType("System.String")

        myColumn9 = New DataColumn("FIELD9")
        myColumn9.DataType = Type.GetType("System.String")

        myColumn10 = New DataColumn("FIELD10")
        myColumn10.DataType = Type.GetType("System.String")

        DT2.Columns.Add(myColumn)
        DT2.Columns.Add(myColumn2)
        DT2.Columns.Add(myColumn3)
        DT2.Columns.Add(myColumn4)
        DT2.Columns.Add(myColumn5)
        DT2.Columns.Add(myColumn6)
        DT2.Columns.Add(myColumn7)
        DT2.Columns.Add(myColumn8)
        DT2.Columns.Add(myColumn9)
        DT2.Columns.Add(myColumn10)

        Try
            ListView1.Items.Clear()
            ' Chart2 must have a series named Series1. It is cleared so the chart shows only this
            ' run's two points.
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                myRow = ds.Tables(0).Rows(i)
                ' dsRpt2 is emptied on every row and receives DT2 only after the loop, so it holds
                ' a single table once the loop completes.
                dsRpt2.Tables.Clear()
                myR = DT2.NewRow

                ' The item text and first sub-item are the raw codes that fill the two zero-width
                ' columns.
                ListItem = ListView1.Items.Add(myRow("TAMBON"))
                ListItem.SubItems.Add(myRow("VILLAGE"))
                ' The label depends on the codes. Tambon "000000" means outside the area. Village
                ' "00" shows the village name after the tambon name. Otherwise the village code
                ' appears without leading zeros, for example "03" becomes หมู่ 3. The same label
                ' goes into FIELD3 of the report row.
                If myRow("TAMBON") <> "000000" Then
                    If myRow("VILLAGE") = "00" Then
                        SubItems = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(myRow("TAMBON")) & " " & myRow("VILLANAME")
                        ListItem.SubItems.Add(SubItems)
                    Else
                        SubItems = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(myRow("TAMBON")) & " หมู่ " & CInt(myRow("VILLAGE")).ToString("0")
                        ListItem.SubItems.Add(SubItems)

                    End If
                Else
                    SubItems = "นอกเขตฯ"
                    ListItem.SubItems.Add(SubItems)
                End If
                ' Each line shows target, complete, not complete and percentage. Example: TAGET1
                ' 25 and EPI1 20 give 5 not complete and 20*100/25 = 80.00. TAGET1 comes from
                ' COUNT over a non-empty group, so it is at least 1.
                ListItem.SubItems.Add(CInt(myRow("TAGET1")).ToString("#,##0"))
                ListItem.SubItems.Add(CInt(myRow("EPI1")).ToString("#,##0"))
                ListItem.SubItems.Add(CInt(myRow("TAGET1") - myRow("EPI1")).ToString("#,##0"))
                ListItem.SubItems.Add(CDbl((myRow("EPI1") * 100) / myRow("TAGET1")).ToString("#0.00"))
                If ListItem.Index Mod 2 = 0 Then
                    ListItem.BackColor = Color.MintCream
                End If


                NEW_NEW_TAGET1 += CInt(myRow("TAGET1"))
                NEW_NEW_EPI1 += CInt(myRow("EPI1"))
                NEW_NEW_55 += CInt(myRow("TAGET1") - myRow("EPI1"))

                ' FIELD1 and FIELD2 repeat on every row. FIELD1 is the unit name with the
                ' abbreviation spelled out; FIELD2 is the period taken from Label4 and Label5, so
                ' those labels must be set before this runs.
                myR("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                myR("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                myR("FIELD3") = SubItems

                If optType1.Checked Then
                    myR("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 2-3 ปี"
                Else
                    myR("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุน้อยกว่า 2 ปี"
                End If
                ' FEILD5 to FIELD8 carry the same four figures as the list line. FIELD9 and
                ' FIELD10 stay empty.
                myR("FEILD5") = myRow("TAGET1")
                myR("FIELD6") = myRow("EPI1")
                myR("FIELD7") = CInt(myRow("TAGET1")) - CInt(myRow("EPI1"))
                myR("FIELD8") = CDbl((myRow("EPI1") * 100) / myRow("TAGET1")).ToString("#0.00")
                DT2.Rows.Add(myR)

            Next

            dsRpt2.Tables.Add(DT2)

            ' The totals line takes its percentage from the grand totals, for example 45 complete
            ' of 60 gives 75.00. ShowData calls this method only when there are rows, each
            ' counting at least one child, so the divisor is never zero.
            ListItem = ListView1.Items.Add("")
            ListItem.SubItems.Add("")
            ListItem.SubItems.Add("รวม")

            ListItem.SubItems.Add(NEW_NEW_TAGET1.ToString("#,##0"))
            ListItem.SubItems.Add(NEW_NEW_EPI1.ToString("#,##0"))
            ListItem.SubItems.Add(NEW_NEW_55.ToString("#,##0"))
            ListItem.SubItems.Add(((NEW_NEW_EPI1 * 100) / NEW_NEW_TAGET1).ToString("#0.00"))

            ' Set different Y values for each series.   
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", NEW_NEW_EPI1)
            ' The two points are the complete and not-complete totals, so together they add up to
            ' the target total.
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", NEW_NEW_55)


        Catch ex As Exception
            ' Any failure while filling, such as a non-numeric field, is shown in a message box
            ' instead of stopping the form.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Recomputes STATUS for the age window without reloading vaccine dates, then lists single
    ''' children into ListView2 and dsRpt, filtered by village, status and age group. The
    ''' reset-then-set-to-1 pair repeats EPI1's rule, so the status filter works on values that
    ''' match the current picker period.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '0'", " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 2 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 3  )")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID)", "STATUS = '1'", " (BCG <> '' AND HB <> '' AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' AND HBV3 <> '' AND ((JE1 <> '' AND JE2 <> '') OR (J11 <> ''))  AND MMR <> '' AND OPV4 <> '' AND DTP4 <> '') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 2 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 3  )")
        Dim tmpDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim ds As DataSet
        Dim SQL1 As String = ""
        Dim SQL As String = ""
        Dim SQL2 As String = ""
        Dim SQL3 As String = ""
        ' A combo key longer than four characters is compared with tambon plus village name, and a
        ' shorter one with tambon plus village code. These are the two key kinds built by the Load
        ' query.
        If chkVill.Checked Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                SQL1 = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
                SQL = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
            Else
                SQL1 = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
                SQL = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue.ToString) & "'"
            End If

        End If

        ' Status filter: all children, only STATUS 1, or only STATUS 0. A row with any other
        ' STATUS shows up only under the first option.
        If optShow1.Checked Then
            SQL2 = " "
        ElseIf optShow2.Checked Then
            SQL2 = " AND B.STATUS = '1'"
        ElseIf optShow3.Checked Then
            SQL2 = " AND B.STATUS = '0'"
        End If

        ' These are the same age conditions as ShowData's two options.
        If optType1.Checked Then
            SQL3 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 2 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 3  ) "
        Else
            SQL3 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 2) "
        End If

        ' GROUP BY A.PID returns one line per child. HOUSE+0 makes house numbers sort numerically
        ' within each village.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3,HBV1,HBV2,HBV3,JE1,JE2,MMR,J11,OPV4,DTP4,TYPEAREA,B.STATUS,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                          "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                          "WHERE (A.STATUS_AF <> '8') " & SQL2 & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & SQL1 & SQL2 & SQL3 & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' The print and GIS buttons follow whether any child was listed, and Label17 shows the
        ' count.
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
    ''' Writes each child to ListView2 and to a 25-column report row. Text that Decode throws on is
    ''' shown as an error marker and left blank in the report. Dates are stored with the database
    ''' year and are shown after adding 543.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ListItem As System.Windows.Forms.ListViewItem
        Dim myColumn, myColumn2, myColumn3, myColumn4, myColumn5, myColumn6, myColumn7, myColumn8, myColumn9, myColumn10, myColumn11, myColumn12 As DataColumn
        Dim myColumn13, myColumn14, myColumn15, myColumn16, myColumn17, myColumn18, myColumn19, myColumn20, myColumn21, myColumn22, myColumn23, myColumn24, myColumn25 As DataColumn
        Dim myRow, myR As DataRow
        Dim DT2 As New DataTable
        Dim tmpID As String = ""
        Dim NAME As String = ""
        Dim sCID As String = ""
        Dim sBirth As String = ""
        Dim sHouse As String = ""
        Dim sDTP1 As String, sDTP2 As String, sDTP3 As String, sOPV1 As String, sOPV2 As String, sOPV3 As String, sBCG As String, sHBV1 As String, sHBV2 As String, sHBV3 As String
        Dim sJE1 As String, sJE2 As String, sMMR As String, sLAJE1 As String, sOPV4 As String, sDTP4 As String, sHB As String

        Dim PRENAME As String = ""

        DT2.Clear()

        ' My Table

        '' My First Column
        myColumn = New DataColumn("FIELD1")
        myColumn.DataType = Type.GetType("System.String")

        '' My Second Column 
        myColumn2 = New DataColumn("FIELD2")
        myColumn2.DataType = Type.GetType("System.String")

        '' My Third Column
        myColumn3 = New DataColumn("FIELD3")
        myColumn3.DataType = Type.GetType("System.String")

        '' My Fourth Column
        myColumn4 = New DataColumn("FIELD4")
        myColumn4.DataType = Type.GetType("System.String")

        '' My Fifth Column
        myColumn5 = New DataColumn("FIELD5")
        myColumn5.DataType = Type.GetType("System.String")

        '' My Sixth Column
        myColumn6 = New DataColumn("FIELD6")
        myColumn6.DataType = Type.GetType("System.String")

        myColumn7 = New DataColumn("FIELD7")
        myColumn7.DataType = Type.GetType("System.String")

        myColumn8 = New DataColumn("FIELD8")
        myColumn8.DataType = Type.GetType("System.String")

        myColumn9 = New DataColumn("FIELD9")
        myColumn9.DataType = Type.GetType("System.String")

        myColumn10 = New DataColumn("FIELD10")
        myColumn10.DataType = Type.GetType("System.String")

        myColumn11 = New DataColumn("FIELD11")
        myColumn11.DataType = Type.GetType("System.String")

        myColumn12 = New DataColumn("FIELD12")
        myColumn12.DataType = Type.GetType("System.String")

        myColumn13 = New DataColumn("FIELD13")
        myColumn13.DataType = Type.GetType("System.String")

        myColumn14 = New DataColumn("FIELD14")
        myColumn14.DataType = Type.GetType("System.String")

        myColumn15 = New DataColumn("FIELD15")
        myColumn15.DataType = Type.GetType("System.String")

        myColumn16 = New DataColumn("FIELD16")
        myColumn16.DataType = Type.GetType("System.String")

        myColumn17 = New DataColumn("FIELD17")
        myColumn17.DataType = Type.GetType("System.String")

        myColumn18 = New DataColumn("FIELD18")
        myColumn18.DataType = Type.GetType("System.String")

        myColumn19 = New DataColumn("FIELD19")
        myColumn19.DataType = Type.GetType("System.String")

        myColumn20 = New DataColumn("FIELD20")
        myColumn20.DataType = Type.GetType("System.String")

        myColumn21 = New DataColumn("FIELD21")
        myColumn21.DataType = Type.GetType("System.String")

        myColumn22 = New DataColumn("FIELD22")
        myColumn22.DataType = Type.GetType("System.String")

        myColumn23 = New DataColumn("FIELD23")
        myColumn23.DataType = Type.GetType("System.String")

        myColumn24 = New DataColumn("FIELD24")
        myColumn24.DataType = Type.GetType("System.String")

        myColumn25 = New DataColumn("FIELD25")
        myColumn25.DataType = Type.GetType("System.String")

        DT2.Columns.Add(myColumn)
        DT2.Columns.Add(myColumn2)
        DT2.Columns.Add(myColumn3)
        DT2.Columns.Add(myColumn4)
        DT2.Columns.Add(myColumn5)
        DT2.Columns.Add(myColumn6)
        DT2.Columns.Add(myColumn7)
        DT2.Columns.Add(myColumn8)
        DT2.Columns.Add(myColumn9)
        DT2.Columns.Add(myColumn10)
        DT2.Columns.Add(myColumn11)
        DT2.Columns.Add(myColumn12)
        DT2.Columns.Add(myColumn13)
        DT2.Columns.Add(myColumn14)
        DT2.Columns.Add(myColumn15)
        DT2.Columns.Add(myColumn16)
        DT2.Columns.Add(myColumn17)
        DT2.Columns.Add(myColumn18)
        DT2.Columns.Add(myColumn19)
        DT2.Columns.Add(myColumn20)
        DT2.Columns.Add(myColumn21)
        DT2.Columns.Add(myColumn22)
        DT2.Columns.Add(myColumn23)
        DT2.Columns.Add(myColumn24)
        DT2.Columns.Add(myColumn25)

        ' The vaccine strings are assigned in both branches of every test below, so each report
        ' row carries only its own child's dates.
        sHB = ""
        sDTP4 = ""
        sMMR = ""
        sOPV1 = ""
        sLAJE1 = ""
        sDTP1 = ""
        sJE1 = ""
        sOPV4 = ""
        sDTP2 = ""
        sDTP3 = ""
        sHBV1 = ""
        sHBV2 = ""
        sHBV3 = ""
        sOPV2 = ""
        sOPV3 = ""
        sBCG = ""
        sJE2 = ""
        Try
            Dim tmpAge As String = ""
            ListView2.Items.Clear()
            ' BeginUpdate stops redrawing while items are added, and EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                myRow = ds.Tables(0).Rows(i)
                ' As in DisplayData, dsRpt receives DT2 only after the loop.
                dsRpt.Tables.Clear()
                myR = DT2.NewRow

                ' tmpID keeps the PID of the row being filled, so the error box title can name it.
                If Not IsDBNull(myRow("PID")) Then
                    ListItem = ListView2.Items.Add(myRow("PID"))
                    tmpID = myRow("PID")
                Else
                    ListItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(myRow("HN")) Then
                    ListItem.SubItems.Add(myRow("HN"))
                Else
                    ListItem.SubItems.Add("-")
                End If

                If Not IsDBNull(myRow("CID")) Then
                    Try
                        ' If Decode throws on the CID, the cell shows the error marker and the
                        ' report gets an empty CID.
                        ListItem.SubItems.Add(Decode(myRow("CID")))
                        sCID = Decode(myRow("CID"))
                    Catch ex As Exception
                        ListItem.SubItems.Add("ข้อมูลผิดพลาด")
                        sCID = ""
                    End Try
                Else
                    ListItem.SubItems.Add("-")
                End If

                If Not IsDBNull(myRow("PRENAME")) Then
                    ' The prename code is looked up as display text and placed directly before the
                    ' decoded first name.
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(myRow("PRENAME"))
                End If

                Try
                    ListItem.SubItems.Add(PRENAME & Decode(myRow("NAME")) & " " & Decode(myRow("LNAME")))
                    NAME = PRENAME & Decode(myRow("NAME")) & " " & Decode(myRow("LNAME"))
                Catch ex As Exception
                    ListItem.SubItems.Add("ข้อมูลผิดพลาด")
                    NAME = ""
                End Try

                If IsDBNull(myRow("BIRTH")) Then
                    ListItem.SubItems.Add("")
                Else
                    ' Stored BIRTH is yyyyMMdd with the database year. Adding 543 lets ParseExact
                    ' with CurrentCulture read it, for example "20220510" becomes "25650510".
                    Dim txtBirth As String = (CDbl(myRow("BIRTH").ToString.Substring(0, 4)) + 543) & myRow("BIRTH").ToString.Substring(4, 4)
                    Dim ChkBirth As Date = Date.ParseExact(txtBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' Birth date and age are shown only when CheckDate accepts the parsed date.
                    ' Otherwise both cells get blanks, so the later columns stay aligned.
                    If CheckDate(ChkBirth.ToString("dd/MM/yyyy")) Then
                        Dim dd As Date = Date.ParseExact(txtBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim xyear As Integer = 0
                        Dim xmonth As Integer = 0
                        Dim xday As Integer = 0
                        Dim sAge As String = Nothing
                        ' Age is computed only for a birth date in the past; a future date shows
                        ' the invalid-birth-date text instead.
                        If DateTime.Compare(dd, DateTime.Now) < 0 Then
                            Dim diff As System.TimeSpan
                            diff = (DateTime.Now - dd) ' -- Calculate the difference in dates and assign to the TimeSpan variable
                            ' The elapsed time is placed after 1 Jan of year 1, and each date part
                            ' minus one gives years, months and days. Example: 400 days lands on 5
                            ' Feb of year 2, giving 1 ปี 1 เดือน 4 วัน. Month lengths come from
                            ' years 1 and 2, so the split is approximate.
                            Dim ts As DateTime = (New Date(diff.Ticks)) ' -- Assign the TimeSpan ticks to the DateTime variable
                            xyear = ts.Year() - 1  '-- Calculate years, subtract 1 as DateTime ticks begins with year 1 
                            xmonth = ts.Month() - 1 '-- Calculate months, subtract 1 as DateTime ticks begins with month 1 
                            xday = ts.Day() - 1

                            sAge = xyear.ToString + " ปี " + xmonth.ToString + " เดือน " + xday.ToString + " วัน "
                            ' tmpAge is the compact years/months/days form that goes into FIELD7
                            ' of the report.
                            tmpAge = xyear.ToString + "/" + xmonth.ToString + "/" + xday.ToString
                        Else
                            sAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ListItem.SubItems.Add(Date.ParseExact(txtBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        sBirth = Date.ParseExact(txtBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        ListItem.SubItems.Add(sAge)
                    Else
                        ListItem.SubItems.Add("")
                        ListItem.SubItems.Add("")
                    End If
                End If


                ' Village "00" uses the village name, and any other village its number without
                ' leading zeros. In the first case the report text puts หมู่ before the name while
                ' the list text does not.
                If Not IsDBNull(myRow("HOUSE")) Then
                    If myRow("VILLAGE") = "00" Then
                        ListItem.SubItems.Add(myRow("HOUSE") & " " & myRow("VILLANAME"))
                        sHouse = myRow("HOUSE") & " หมู่ " & myRow("VILLANAME")
                    Else
                        ListItem.SubItems.Add(myRow("HOUSE") & " หมู่ " & CInt(myRow("VILLAGE")).ToString("0"))
                        sHouse = (myRow("HOUSE") & " หมู่ " & CInt(myRow("VILLAGE")).ToString("0"))
                    End If
                Else
                    ListItem.SubItems.Add("ไม่บันทึก")
                    sHouse = ""
                End If

                ' Every vaccine cell follows this pattern. An empty string means no dose;
                ' otherwise the yyyyMMdd date is shifted by 543 years, parsed and shown as d MMM
                ' yy. The Add calls must stay in column order, and a value that is not eight
                ' digits throws and ends the listing through the catch.
                If myRow("BCG") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("BCG").ToString.Substring(0, 4) + 543) & myRow("BCG").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sBCG = Date.ParseExact(CDbl(myRow("BCG").ToString.Substring(0, 4) + 543) & myRow("BCG").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sBCG = ""
                End If
                If myRow("HB") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("HB").ToString.Substring(0, 4) + 543) & myRow("HB").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sHB = Date.ParseExact(CDbl(myRow("HB").ToString.Substring(0, 4) + 543) & myRow("HB").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sHB = ""
                End If

                If myRow("OPV1") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("OPV1").ToString.Substring(0, 4) + 543) & myRow("OPV1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sOPV1 = Date.ParseExact(CDbl(myRow("OPV1").ToString.Substring(0, 4) + 543) & myRow("OPV1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sOPV1 = ""
                End If
                If myRow("OPV2") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("OPV2").ToString.Substring(0, 4) + 543) & myRow("OPV2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sOPV2 = Date.ParseExact(CDbl(myRow("OPV2").ToString.Substring(0, 4) + 543) & myRow("OPV2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sOPV2 = ""
                End If
                If myRow("OPV3") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("OPV3").ToString.Substring(0, 4) + 543) & myRow("OPV3").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sOPV3 = Date.ParseExact(CDbl(myRow("OPV3").ToString.Substring(0, 4) + 543) & myRow("OPV3").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sOPV3 = ""
                End If
                If myRow("DTP1") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("DTP1").ToString.Substring(0, 4) + 543) & myRow("DTP1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sDTP1 = Date.ParseExact(CDbl(myRow("DTP1").ToString.Substring(0, 4) + 543) & myRow("DTP1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sDTP1 = ""
                End If
                If myRow("DTP2") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("DTP2").ToString.Substring(0, 4) + 543) & myRow("DTP2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sDTP2 = Date.ParseExact(CDbl(myRow("DTP2").ToString.Substring(0, 4) + 543) & myRow("DTP2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sDTP2 = ""
                End If
                If myRow("DTP3") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("DTP3").ToString.Substring(0, 4) + 543) & myRow("DTP3").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sDTP3 = Date.ParseExact(CDbl(myRow("DTP3").ToString.Substring(0, 4) + 543) & myRow("DTP3").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sDTP3 = ""
                End If

                If myRow("HBV1") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("HBV1").ToString.Substring(0, 4) + 543) & myRow("HBV1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sHBV1 = Date.ParseExact(CDbl(myRow("HBV1").ToString.Substring(0, 4) + 543) & myRow("HBV1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sHBV1 = ""
                End If
                If myRow("HBV2") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("HBV2").ToString.Substring(0, 4) + 543) & myRow("HBV2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sHBV2 = Date.ParseExact(CDbl(myRow("HBV2").ToString.Substring(0, 4) + 543) & myRow("HBV2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sHBV2 = ""
                End If
                If myRow("HBV3") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("HBV3").ToString.Substring(0, 4) + 543) & myRow("HBV3").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sHBV3 = Date.ParseExact(CDbl(myRow("HBV3").ToString.Substring(0, 4) + 543) & myRow("HBV3").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sHBV3 = ""
                End If
                If myRow("MMR") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("MMR").ToString.Substring(0, 4) + 543) & myRow("MMR").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sMMR = Date.ParseExact(CDbl(myRow("MMR").ToString.Substring(0, 4) + 543) & myRow("MMR").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sMMR = ""
                End If

                If myRow("JE1") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("JE1").ToString.Substring(0, 4) + 543) & myRow("JE1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sJE1 = Date.ParseExact(CDbl(myRow("JE1").ToString.Substring(0, 4) + 543) & myRow("JE1").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sJE1 = ""
                End If
                If myRow("JE2") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("JE2").ToString.Substring(0, 4) + 543) & myRow("JE2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sJE2 = Date.ParseExact(CDbl(myRow("JE2").ToString.Substring(0, 4) + 543) & myRow("JE2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sJE2 = ""
                End If
                ' J11 fills the LAJE1 column and the sLAJE1 report field.
                If myRow("J11") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("J11").ToString.Substring(0, 4) + 543) & myRow("J11").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sLAJE1 = Date.ParseExact(CDbl(myRow("J11").ToString.Substring(0, 4) + 543) & myRow("J11").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sLAJE1 = ""
                End If


                If myRow("OPV4") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("OPV4").ToString.Substring(0, 4) + 543) & myRow("OPV4").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sOPV4 = Date.ParseExact(CDbl(myRow("OPV4").ToString.Substring(0, 4) + 543) & myRow("OPV4").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sOPV4 = ""
                End If
                If myRow("DTP4") <> "" Then
                    ListItem.SubItems.Add(Date.ParseExact(CDbl(myRow("DTP4").ToString.Substring(0, 4) + 543) & myRow("DTP4").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    sDTP4 = Date.ParseExact(CDbl(myRow("DTP4").ToString.Substring(0, 4) + 543) & myRow("DTP4").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    sDTP4 = ""
                End If

                ' The stripe is applied first, then STATUS overrides it: 0 turns the row pink for
                ' not complete, and 1 turns it green-yellow for complete.
                If ListItem.Index Mod 2 = 0 Then
                    ListItem.BackColor = Color.MintCream
                End If

                If myRow("STATUS") = "0" Then
                    ListItem.BackColor = Color.LightPink
                End If
                If myRow("STATUS") = "1" Then
                    ListItem.BackColor = Color.GreenYellow
                End If

                ' FIELD1 puts the unit name and the period on two lines, and FIELD3 is the title
                ' for the age group. FIELD2 and FIELD4 to FIELD8 are per-child details, and FIELD9
                ' onward are dose dates, ending with HB in FIELD25.
                myR("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                myR("FIELD2") = sBirth
                If optType1.Checked Then
                    myR("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุ 2 - 3 ปี"
                Else
                    myR("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุต่ำกว่า 2 ปี"
                End If
                myR("FIELD4") = NAME
                myR("FIELD5") = sCID
                myR("FIELD6") = myRow("PID")
                myR("FIELD7") = tmpAge
                myR("FIELD8") = sHouse
                myR("FIELD9") = sBCG
                myR("FIELD10") = sOPV1
                myR("FIELD11") = sOPV2
                myR("FIELD12") = sOPV3

                myR("FIELD13") = sDTP1
                myR("FIELD14") = sDTP2
                myR("FIELD15") = sDTP3

                myR("FIELD16") = sHBV1
                myR("FIELD17") = sHBV2
                myR("FIELD18") = sHBV3

                myR("FIELD19") = sJE1
                myR("FIELD20") = sJE2
                myR("FIELD21") = sMMR
                myR("FIELD22") = sLAJE1
                myR("FIELD23") = sOPV4
                myR("FIELD24") = sDTP4
                myR("FIELD25") = sHB
                DT2.Rows.Add(myR)

            Next
            ' EndUpdate and adding DT2 to dsRpt run only if every row was filled without an
            ' exception.
            ListView2.EndUpdate()
            dsRpt.Tables.Add(DT2)

        Catch ex As Exception
            ' The error title includes the PID of the row that failed.
            MessageBox.Show(ex.Message, "Error002--" & tmpID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Switching the age group refreshes only the village summary, and that refresh also clears the
    ''' child list.
    ''' </summary>
    Private Sub optType1_Click(sender As Object, e As EventArgs) Handles optType1.Click
        ShowData()
    End Sub

    Private Sub optType2_Click(sender As Object, e As EventArgs) Handles optType2.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Shows the village summary report from the RDLC under the startup folder, binding dsRpt2's
    ''' table under the name DataSet10F. The button is enabled only after DisplayData has filled
    ''' dsRpt2.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim rptForm As New frmReportView
        Dim rParam As New ReportParameter("RateId")

        rptForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_1.rdlc"
        rptForm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        rptForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is prepared but not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            rptForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the child list report, binding dsRpt's table as DataSet20F. The button is
    ''' enabled only after DisplayData2 has run.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rptForm As New frmReportView
        Dim rParam As New ReportParameter("RateId")

        rptForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_1_name.rdlc"
        rptForm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        rptForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then

        Else
            rptForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Each status option relists the children with the new filter.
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
    ''' Opens the editor for the selected child, then rebuilds every result so the edit shows up.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        ' The PID comes from the first column. With several items selected, the last one wins.
        For index = 0 To ListView2.SelectedItems.Count - 1 Step 1
            Dim item As ListViewItem = DirectCast(ListView2.SelectedItems(index), ListViewItem)
            ModVariable.pPID = item.SubItems(0).Text
        Next index
        ' pPID carries the PID to frmEPIedit through ModVariable and is cleared afterwards, so a
        ' later double-click starts from an empty value.
        If ModVariable.pPID <> "" Then
            Dim frm As New frmEPIedit
            frm.ShowDialog()
        End If
        ModVariable.pPID = ""

        Cursor.Current = Cursors.WaitCursor
        ' EPI1 first recomputes r_epi_1 and writes the period to l_reports. ShowUpdate then reads
        ' that back into the title, labels and pickers, and the two displays refresh from the
        ' result.
        EPI1()
        ShowUpdate()
        ShowData()
        ShowData2()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' eEPI_TYPE tells frmEPI_GIS which age group to use: "1" for two to three years, "0" for under
    ''' two. It is set before the form is created.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        If optType1.Checked Then
            eEPI_TYPE = "1"
        Else
            eEPI_TYPE = "0"
        End If
        Dim frm As New frmEPI_GIS
        frm.ShowDialog()
    End Sub

End Class
