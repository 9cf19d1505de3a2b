' Builds a screening-coverage view for a chosen date range: it marks each person's latest in-range
' screening record, counts target and screened people per village, and can list individual people
' with their screening details. The Process button runs UpdateNCD_OLD, which resets and then sets
' the NCD_OLD flags. It then runs ShowData, whose summary query depends on those flags and passes
' its rows to DisplayData, which fills ListView1, Chart2 and the dsRpt2 report table. cmdShow2
' runs ShowData2 and DisplayData2, which fill ListView2 and the dsRpt table. The two print buttons
' bind those tables to local RDLC reports through the shared CurrentReportDataSource, so each
' print needs the matching display step to have added a table first.
Imports Microsoft.Reporting.WinForms

Public Class frmNCDresult
    ''' <summary>
    ''' ds holds the last summary result from ShowData. dsRpt receives the per-person table built by
    ''' DisplayData2 and dsRpt2 the per-village table built by DisplayData, and each print button
    ''' reads Tables(0) of one of them.
    ''' </summary>
    Dim ds As DataSet, dsRpt As New DataSet, dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late bound; the one instance is shared by both print
    ''' buttons, which rename and rebind it on every click.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Range bounds as eight-character yyyyMMdd strings, rebuilt from the date pickers before each
    ''' query that embeds them.
    ''' </summary>
    Dim tmpDate2 As String = "", tmpDate1 As String = ""
    ''' <summary>
    ''' Print and detail buttons stay disabled until a query returns rows; the village combo, the
    ''' columns of both list views and the default date range are prepared here.
    ''' </summary>
    Private Sub frmNCDresult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label4.Text = ""
        Label5.Text = ""



        Dim ds As DataSet
        ' Two branches build the combo's key: numbered villages (VILLAGE <> '00') use TAMBOL_ID
        ' followed by VILLAGE, while rows with VILLAGE '00' use TAMBOL_ID followed by VILLANAME,
        ' and ShowData2 tells the two apart by the key's length. VILLANAME+0 makes MySQL sort that
        ' text as a number.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME" & _
                                        " FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00')" & _
                                        " UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A" & _
                                        " JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00')" & _
                                        " ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' The first two columns have width 0, so the raw TAMBON and VILLAGE codes stay on each
        ' item without being shown; DisplayData adds subitems in exactly this column order.
        With Me.ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง", 120, HorizontalAlignment.Right)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' ROWID, HN and DATE_SERV are zero-width hidden columns; DisplayData2 must add subitems in
        ' this order for values to land under the right headers.
        With Me.ListView2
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
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True


        ' AutoDate must run first so the two conversions below read the default range rather than
        ' the pickers' initial values.
        AutoDate()

        ' The picker date is formatted as yyyyMMdd, 543 is subtracted from its first four digits
        ' and the month-day part is appended, so a formatted 25671001 becomes 20241001. The same
        ' conversion is repeated in UpdateNCD_OLD, ShowData and ShowData2.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Defaults the range to the 1 October to 30 September span containing the server date. With a
    ''' server month of 03 and year Y the range is 01/10/(Y-1) to 30/09/Y; with month 10, 11 or 12
    ''' it is 01/10/Y to 30/09/(Y+1). The dd/MM/yyyy strings are converted to dates by the current
    ''' culture when assigned.
    ''' </summary>
    Private Sub AutoDate()
        ' MySQL_Sysdate is read as text whose first four characters are the year and whose next
        ' two are the month.
        Dim sYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim sMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)
        If CInt(sMonth) < 10 Then
            DateTimePicker1.Value = "01/10/" & (sYear - 1)
            DateTimePicker2.Value = "30/09/" & sYear
        Else
            DateTimePicker1.Value = "01/10/" & sYear
            DateTimePicker2.Value = "30/09/" & (sYear + 1)
        End If
    End Sub
    ''' <summary>
    ''' Flags must be refreshed before counting, because the screened count in ShowData only
    ''' includes rows with NCD_OLD = '1'.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click


        Cursor.Current = Cursors.WaitCursor
        UpdateNCD_OLD()
        ShowData()

        ' The long-form range is also copied into the report header text by both display routines.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Recomputes tmpDate1 and tmpDate2, then updates NCD_OLD on m_ncdscreen in two passes through
    ''' Updatem_table.
    ''' </summary>
    Private Sub UpdateNCD_OLD()

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Passes NCD_OLD = '0' alongside NCD_OLD = '1', clearing marks from any earlier run so
        ' that only the rows chosen by the next statement end up flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")


        ' The derived table C holds, for each PID, its latest DATE_SERV inside the range among
        ' rows whose STATUS_AF is not '8'; joining back on PID and date flags just that record. A
        ' person screened on 20231105 and 20240210, both in range, gets only the 20240210 row
        ' flagged; several rows sharing that latest date are all flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen " & _
                                        "WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) GROUP BY PID) C " & _
                                        "ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")

    End Sub
    ''' <summary>
    ''' Runs the per-village summary query and hands the result to DisplayData, or clears ListView1
    ''' and disables the detail and print buttons when nothing matches.
    ''' </summary>
    Private Sub ShowData()


        ' Recomputed here because the pickers may have changed since Load.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim DATE_SERV1 = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim sTambon As String = ""
        Dim str As String = ""
        Dim str_SERV As String = ""

        ' Excludes people with an m_ncdscreen_appoint row dated before the range end whose
        ' appointment falls after it; the clause is applied both inside the screened count and in
        ' the outer WHERE.
        str_SERV = "  AND A.PID NOT IN(SELECT PID FROM m_ncdscreen_appoint " & _
                    "WHERE DATE_SERV < " & tmpDate2 & " AND DATE_APPOINT > " & tmpDate2 & "  )  "

        ' Age at the range end is the year difference minus one when the range end's month-day
        ' comes before the birth month-day: range end 20240930 and BIRTH 19840815 give 2024-1984-0
        ' = 40. TAGET1 counts distinct people at or above the NumericUpDown1 age; NCD1 counts
        ' those who also have an in-range screening row flagged NCD_OLD = '1'. Only people with
        ' STATUS_AF other than '8', DISCHARGE '9', TYPEAREA 1 or 3 and a non-empty village are
        ' counted, grouped per HOSPCODE, TAMBON, VILLAGE and VILLANAME.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN" & _
                                      "  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=  " & _
                                                            NumericUpDown1.Value & ") THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN " & _
                                      " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=  " & _
                                                                NumericUpDown1.Value & ") AND (B.DATE_SERV >= " & tmpDate1 & " AND B.DATE_SERV <= " & tmpDate2 & ") " & _
                                      str_SERV & " AND NCD_OLD = '1' THEN A.PID END))  AS NCD1", _
                                      "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_ncdscreen_appoint ncd ON(A.PID = ncd.PID) ", _
                                      "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') " & _
                                      "AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' " & _
                                            "OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8') " & _
                                      str_SERV & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' Enabling these buttons only when rows exist keeps cmdPrintReport1 from reading dsRpt2
        ' before DisplayData has given it a table.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True

            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False

            ListView1.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Writes one ListView1 item and one report row per village from the ShowData result, then adds
    ''' a total row and two chart points; the report rows go into dsRpt2 for cmdPrintReport1.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim str() As String = Nothing
        Dim FIELD1 As DataColumn, FIELD2 As DataColumn, FIELD3 As DataColumn, FIELD4 As DataColumn, FEILD5 As DataColumn, FIELD6 As DataColumn, _
            FIELD7 As DataColumn, FIELD8 As DataColumn, FIELD9 As DataColumn, FIELD10 As DataColumn, FIELD11 As DataColumn, _
            FIELD12 As DataColumn, FIELD13 As DataColumn, FIELD14 As DataColumn, FIELD15 As DataColumn, FIELD16 As DataColumn, _
            FIELD17 As DataColumn, FIELD18 As DataColumn, FIELD19 As DataColumn
        Dim dtsRptX As DataRow
        Dim dtaRptX As DataTable
        Dim lvi As ListViewItem
        Dim targ1 As Integer = 0, ncd1 As Integer = 0, targ2 As Integer = 0, ncd2 As Integer = 0, tmptarg1 As Integer = 0
        Dim tmpncd1 As Integer = 0, tmptarg2 As Integer = 0, tmpncd2 As Integer = 0
        Dim tmpVillage As String = ""
        dtaRptX = New DataTable
        dtaRptX.Clear()

        ' All nineteen report columns are strings, but only FIELD1 to FIELD4, FEILD5 and FIELD6 to
        ' FIELD8 receive values below. The fifth column is named FEILD5 and the later assignment
        ' uses the same spelling, so the two must change together.
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FEILD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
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

        dtaRptX.Columns.Add(FIELD1)
        dtaRptX.Columns.Add(FIELD2)
        dtaRptX.Columns.Add(FIELD3)
        dtaRptX.Columns.Add(FIELD4)
        dtaRptX.Columns.Add(FEILD5)
        dtaRptX.Columns.Add(FIELD6)
        dtaRptX.Columns.Add(FIELD7)
        dtaRptX.Columns.Add(FIELD8)
        dtaRptX.Columns.Add(FIELD9)
        dtaRptX.Columns.Add(FIELD10)
        dtaRptX.Columns.Add(FIELD11)
        dtaRptX.Columns.Add(FIELD12)
        dtaRptX.Columns.Add(FIELD13)
        dtaRptX.Columns.Add(FIELD14)
        dtaRptX.Columns.Add(FIELD15)
        dtaRptX.Columns.Add(FIELD16)
        dtaRptX.Columns.Add(FIELD17)
        dtaRptX.Columns.Add(FIELD18)
        dtaRptX.Columns.Add(FIELD19)

        Try
            ListView1.Items.Clear()

            ' Cleared first so repeated Process clicks do not stack points from earlier runs.
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1


                Dim dtr As DataRow
                dtr = ds.Tables(0).Rows(i)
                ' Clearing inside the loop leaves dsRpt2 empty until the table is added after the
                ' loop, so it ends with just the one new table.
                dsRpt2.Tables.Clear()

                dtsRptX = dtaRptX.NewRow()

                lvi = Me.ListView1.Items.Add(dtr.Item("TAMBON"))

                lvi.SubItems.Add(dtr.Item("VILLAGE"))
                ' TAMBON '000000' gets a fixed outside-area label. Otherwise a VILLAGE of '00'
                ' uses the tambon name plus VILLANAME, and any other village uses the tambon name
                ' plus its number with leading zeros dropped, so '03' is shown as 3.
                If dtr.Item("TAMBON") <> "000000" Then
                    If dtr.Item("VILLAGE") = "00" Then
                        tmpVillage = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dtr.Item("TAMBON")) & " " & dtr.Item("VILLANAME")
                        lvi.SubItems.Add(tmpVillage)
                    Else
                        tmpVillage = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dtr.Item("TAMBON")) & " หมู่ " & CInt(dtr.Item("VILLAGE")).ToString("0")
                        lvi.SubItems.Add(tmpVillage)
                    End If
                Else
                    tmpVillage = "นอกเขตฯ"
                    lvi.SubItems.Add(tmpVillage)
                End If

                lvi.SubItems.Add(CInt(dtr.Item("TAGET1")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(dtr.Item("NCD1")).ToString("#,##0"))
                ' The percentage is NCD1 × 100 / TAGET1 with two decimals: 45 screened out of 120
                ' targets shows 37.50.
                lvi.SubItems.Add(CDbl((dtr.Item("NCD1") * 100) / dtr.Item("TAGET1")).ToString("#0.00"))
                ' Even-indexed items get a tinted background to stripe the list.
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream

                ' Running totals feed the summary row and the chart after the loop.
                targ1 = targ1 + CInt(dtr.Item("TAGET1"))
                ncd1 = ncd1 + CInt(dtr.Item("NCD1"))


                ' Header fields are repeated on every report row; the hospital name from
                ' ModVariable.vHname has its abbreviated prefix expanded to the full form.
                dtsRptX("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dtsRptX("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dtsRptX("FIELD4") = "รายงานผลการคัดกรองเบาหวาน ความดันฯ"
                dtsRptX("FIELD3") = tmpVillage
                dtsRptX("FEILD5") = dtr.Item("TAGET1")
                dtsRptX("FIELD6") = dtr.Item("NCD1")
                ' Count still to be screened, for example 120 targets and 45 screened give 75.
                dtsRptX("FIELD7") = CInt(dtr.Item("TAGET1")) - CInt(dtr.Item("NCD1"))
                dtsRptX("FIELD8") = CDbl((dtr.Item("NCD1") * 100) / dtr.Item("TAGET1")).ToString("#0.00")
                dtaRptX.Rows.Add(dtsRptX)

            Next
            dsRpt2.Tables.Add(dtaRptX)

            ' The summary row uses the accumulated totals, so its percentage is the overall ratio
            ' rather than an average of village percentages: villages at 10 of 20 and 90 of 100
            ' give 83.33, not 70.00.
            lvi = ListView1.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(targ1.ToString("#,##0"))
            lvi.SubItems.Add(ncd1.ToString("#,##0"))
            lvi.SubItems.Add(((ncd1 * 100) / targ1).ToString("#0.00"))

            ' The chart gets the screened count and the remainder, so 500 targets with 320
            ' screened give points of 320 and 180.
            Chart2.Series("Series1").Points.AddXY("คัดกรองแล้ว", ncd1)
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", targ1 - ncd1)


        Catch ex As Exception
            ' A failure inside the loop is reported in a message box; items already added stay in
            ' ListView1, and dsRpt2 has no table if the loop did not finish.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Lists individual target people for the chosen range, optionally limited to one village,
    ''' using one of three status filters chosen by optShow1 to optShow3, then passes the rows to
    ''' DisplayData2.
    ''' </summary>
    Private Sub ShowData2()

        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim ds As DataSet
        Dim DATE_SERV1 = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim sWhere1 As String = ""
        Dim sWhere2 As String = ""
        Dim str As String = ""

        Dim str_SERV As String = ""

        ' The combo value is the TV key from the Load query. Values longer than four characters
        ' are matched against TAMBON+VILLANAME, others against TAMBON+VILLAGE, and single quotes
        ' are doubled before the value goes into the SQL text.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                sWhere1 = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
                sWhere2 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
            Else
                sWhere1 = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
                sWhere2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
            End If


        Else
            sWhere1 = ""
            sWhere2 = ""
        End If

        ' optShow1 keeps everyone: people whose joined screening row is flagged, people with no
        ' screening row, and people with no flagged row anywhere. optShow2 keeps only people with
        ' a flagged row inside the range. optShow3 keeps people whose joined row is out of range
        ' or missing and who have no flagged row at all. If none is checked, no status filter is
        ' added.
        If optShow1.Checked = True Then
            str = " AND ((NCD_OLD = '1' OR B.ROWID IS NULL) OR A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1'))  "

        Else
            If optShow2.Checked = True Then
                str = " AND ((B.DATE_SERV >= " & tmpDate1 & " AND B.DATE_SERV <= " & tmpDate2 & ") AND NCD_OLD = '1') AND B.ROWID IS NOT NULL"
            ElseIf optShow3.Checked = True Then
                str = " AND ((B.DATE_SERV < " & tmpDate1 & " OR B.DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1') "
            End If
        End If

        ' Same age rule and appointment exclusion as ShowData, merged into one clause here; age is
        ' measured at the range end against NumericUpDown1.
        str_SERV = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=  " & _
                        NumericUpDown1.Value & ") AND A.PID NOT IN(SELECT PID FROM m_ncdscreen_appoint WHERE DATE_SERV < " & tmpDate2 & " AND DATE_APPOINT > " & tmpDate2 & "  ) "


        ' GROUP BY A.PID reduces the joins to one row per person, so the Label17 count is a count
        ' of people, and the screening columns come from one of that person's joined rows.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,B.DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE," & _
                                      "PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME,IFNULL(NCD_OLD,'') AS NCD_OLD", _
                                      "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) " & _
                                      "LEFT JOIN m_ncdscreen_appoint ncd ON(A.PID = ncd.PID) ", _
                                      "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & _
                                      str_SERV & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3')   " & sWhere1 & str & " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' " & _
                                      "OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8') " & _
                                      " GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' With no rows, ListView2 is cleared and printing is disabled, since dsRpt receives no new
        ' table.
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
    ''' Fills ListView2 and builds a sixteen-column string table for the target-list report, one row
    ''' per person, which is added to dsRpt after the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim str() As String = Nothing
        Dim FIELD1 As DataColumn, FIELD2 As DataColumn, FIELD3 As DataColumn, FIELD4 As DataColumn, FIELD5 As DataColumn, FIELD6 As DataColumn, _
            FIELD7 As DataColumn, FIELD8 As DataColumn, FIELD9 As DataColumn, FIELD10 As DataColumn, FIELD11 As DataColumn, _
            FIELD12 As DataColumn, FIELD13 As DataColumn, FIELD14 As DataColumn, FIELD15 As DataColumn, FIELD16 As DataColumn
        Dim dtsRptX As DataRow
        Dim dtaRptX As DataTable
        Dim lvi As ListViewItem
        Dim tmpAge As String, tmpBMI As String, tmpHOUSE As String, tmpAddress As String, tmpCID As String, tmpNameF As String, tmpDateS As String
        Dim tmpSCREEN As String = ""

        dtaRptX = New DataTable
        dtaRptX.Clear()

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

        dtaRptX.Columns.Add(FIELD1)
        dtaRptX.Columns.Add(FIELD2)
        dtaRptX.Columns.Add(FIELD3)
        dtaRptX.Columns.Add(FIELD4)
        dtaRptX.Columns.Add(FIELD5)
        dtaRptX.Columns.Add(FIELD6)
        dtaRptX.Columns.Add(FIELD7)
        dtaRptX.Columns.Add(FIELD8)
        dtaRptX.Columns.Add(FIELD9)
        dtaRptX.Columns.Add(FIELD10)
        dtaRptX.Columns.Add(FIELD11)
        dtaRptX.Columns.Add(FIELD12)
        dtaRptX.Columns.Add(FIELD13)
        dtaRptX.Columns.Add(FIELD14)
        dtaRptX.Columns.Add(FIELD15)
        dtaRptX.Columns.Add(FIELD16)

        tmpNameF = ""
        tmpAge = ""
        tmpAddress = ""
        tmpCID = ""
        tmpDateS = ""
        tmpHOUSE = ""
        tmpBMI = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while many rows are added; EndUpdate after the loop
            ' draws them in one pass.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1


                Dim dtr As DataRow
                dtr = ds.Tables(0).Rows(i)
                ' Cleared on each pass, so dsRpt ends up holding only the table added after the
                ' loop.
                dsRpt.Tables.Clear()

                dtsRptX = dtaRptX.NewRow()

                If Not IsDBNull(dtr.Item("ROWID")) Then
                    lvi = Me.ListView2.Items.Add(dtr.Item("ROWID"))
                Else
                    lvi = Me.ListView2.Items.Add("")
                End If

                If Not IsDBNull(dtr.Item("PID")) Then
                    lvi.SubItems.Add(dtr.Item("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dtr.Item("HN")) Then
                    lvi.SubItems.Add(dtr.Item("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' CID is passed through ModEnCrypt.Decode; if that throws, error text is shown and
                ' the report CID is left empty. NAME and LNAME are handled the same way below.
                If Not IsDBNull(dtr.Item("CID")) Then
                    Try
                        lvi.SubItems.Add(ModEnCrypt.Decode(dtr.Item("CID")))
                        tmpCID = ModEnCrypt.Decode(dtr.Item("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try

                Else
                    lvi.SubItems.Add("-")
                End If

                ' The prename code is looked up to a display prefix, which is joined directly in
                ' front of the decoded first name.
                If Not IsDBNull(dtr.Item("PRENAME")) Then
                    tmpSCREEN = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dtr.Item("PRENAME"))
                End If
                Try
                    lvi.SubItems.Add(tmpSCREEN & ModEnCrypt.Decode(dtr.Item("NAME")) & " " & ModEnCrypt.Decode(dtr.Item("LNAME")))
                    tmpNameF = tmpSCREEN & ModEnCrypt.Decode(dtr.Item("NAME")) & " " & ModEnCrypt.Decode(dtr.Item("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpNameF = ""
                End Try

                If IsDBNull(dtr.Item("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else

                    ' BIRTH is read as yyyyMMdd text, and 543 is added to its year before parsing
                    ' with the current culture, so 19840815 becomes 25270815. The parsed date must
                    ' pass ModEnCrypt.CheckDate in dd/MM/yyyy form before the birth date and age
                    ' are shown.
                    Dim dateString As String = dtr.Item("BIRTH").ToString.Substring(0, 4) + 543 & dtr.Item("BIRTH").ToString.Substring(4, 4)
                    Dim dateForFormat As DateTime = DateTime.ParseExact(dateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(dateForFormat.ToString("dd/MM/yyyy")) = True Then

                        Dim da As New DateTime()
                        da = System.DateTime.ParseExact(dateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim year As Integer = 0
                        Dim month As Integer = 0
                        Dim day As Integer = 0

                        Dim strDate As String = Nothing

                        If da < System.DateTime.Now Then

                            ' The elapsed span becomes a DateTime counted from 1 January of year
                            ' 1, so subtracting one from its year, month and day gives a
                            ' years-months-days age. A person born ten days ago gives 0001-01-11,
                            ' that is 0 years, 0 months and 10 days.
                            Dim ts As TimeSpan = System.DateTime.Now - da

                            Dim dt As New DateTime(ts.Ticks)


                            year = dt.Year - 1
                            month = dt.Month - 1
                            day = dt.Day - 1
                            strDate = year.ToString & " ปี " & month.ToString() & " เดือน " + day.ToString() + " วัน "

                            ' Only the whole years go into the report's age field.
                            tmpAge = year.ToString

                        Else
                            ' A birth date that is not earlier than now is shown and reported as
                            ' invalid.
                            strDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvi.SubItems.Add(DateTime.ParseExact(dateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(strDate)
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                End If

                ' VILLAGE '00' shows the house number with VILLANAME; other villages show the
                ' house number and the village number without leading zeros.
                If Not IsDBNull(dtr.Item("HOUSE")) Then
                    If dtr.Item("VILLAGE") = "00" Then
                        lvi.SubItems.Add(dtr.Item("HOUSE") & " " & dtr.Item("VILLANAME"))
                        tmpAddress = dtr.Item("HOUSE") & " หมู่ " & dtr.Item("VILLANAME")
                    Else
                        lvi.SubItems.Add(dtr.Item("HOUSE") & " หมู่ " & CInt(dtr.Item("VILLAGE")).ToString("0"))
                        tmpAddress = dtr.Item("HOUSE") & " หมู่ " & CInt(dtr.Item("VILLAGE")).ToString("0")
                    End If

                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                    tmpAddress = ""
                End If

                ' Screening details are added only when NCD_OLD is '1', meaning the latest
                ' in-range record marked by UpdateNCD_OLD; for other rows the item ends after the
                ' address column.
                If dtr.Item("NCD_OLD") = "1" Then

                    If Not IsDBNull(dtr.Item("DATE_SERV")) Then
                        ' The raw DATE_SERV goes into the hidden column. The visible column adds
                        ' 543 to its year and formats it as d MMM yyyy, and that same text is the
                        ' report's screening date.
                        lvi.SubItems.Add(dtr.Item("DATE_SERV"))
                        lvi.SubItems.Add(DateTime.ParseExact(dtr.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & dtr.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                        tmpDateS = DateTime.ParseExact(dtr.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & dtr.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(dtr.Item("WEIGHT")) Then
                        lvi.SubItems.Add(dtr.Item("WEIGHT"))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If
                    If Not IsDBNull(dtr.Item("HEIGHT")) Then
                        lvi.SubItems.Add(dtr.Item("HEIGHT"))
                        Try
                            ' BMI is weight divided by the square of height in metres: 60 and 160
                            ' give 60 / (1.6 × 1.6) = 23.44. If the arithmetic throws, for
                            ' instance on a missing weight, error text is shown instead.
                            tmpBMI = CDbl(dtr.Item("WEIGHT") / ((dtr.Item("HEIGHT") / 100) * (dtr.Item("HEIGHT") / 100))).ToString("0.00")
                            lvi.SubItems.Add(tmpBMI)
                        Catch ex As Exception
                            lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        End Try
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dtr.Item("WAIST_CM")) Then
                        lvi.SubItems.Add(dtr.Item("WAIST_CM"))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If

                    ' Each blood pressure pair is shown as SBP/DBP and needs both of its values to
                    ' be present.
                    If Not IsDBNull(dtr.Item("SBP_1")) And Not IsDBNull(dtr.Item("DBP_1")) Then
                        lvi.SubItems.Add(dtr.Item("SBP_1") & "/" & dtr.Item("DBP_1"))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dtr.Item("SBP_2")) And Not IsDBNull(dtr.Item("DBP_2")) Then
                        lvi.SubItems.Add(dtr.Item("SBP_2") & "/" & dtr.Item("DBP_2"))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If
                    If Not IsDBNull(dtr.Item("BSLEVEL")) Then
                        lvi.SubItems.Add(dtr.Item("BSLEVEL"))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If
                    ' BSTEST codes 1 to 4 map to FPG, PG, CFPG and CPG. Any other code leaves the
                    ' cell blank, and a missing value shows a not-recorded text.
                    If Not IsDBNull(dtr.Item("BSTEST")) Then
                        If dtr.Item("BSTEST") = "1" Then
                            lvi.SubItems.Add("FPG")
                        ElseIf dtr.Item("BSTEST") = "2" Then
                            lvi.SubItems.Add("PG")
                        ElseIf dtr.Item("BSTEST") = "3" Then
                            lvi.SubItems.Add("CFPG")
                        ElseIf dtr.Item("BSTEST") = "4" Then
                            lvi.SubItems.Add("CPG")
                        Else
                            lvi.SubItems.Add("")
                        End If
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If

                    ' Provider and screening place codes are turned into names through ClsBusiness
                    ' lookups; the place is shown as code : name.
                    If Not IsDBNull(dtr.Item("PROVIDER")) Then
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dtr.Item("PROVIDER")))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dtr.Item("SCREENPLACE")) Then
                        lvi.SubItems.Add(dtr.Item("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dtr.Item("SCREENPLACE")))
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If
                End If

                ' The final colour is LightPink when there is no screening row or its DATE_SERV
                ' falls outside tmpDate1 to tmpDate2, and GreenYellow otherwise. The dates are
                ' compared as yyyyMMdd values, whose fixed width keeps their order the same as
                ' date order.
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream
                If IsDBNull(dtr.Item("ROWID")) Then
                    lvi.BackColor = Color.LightPink
                End If
                If Not IsDBNull(dtr.Item("ROWID")) Then
                    lvi.BackColor = Color.GreenYellow
                End If
                If Not IsDBNull(dtr.Item("DATE_SERV")) Then
                    If dtr.Item("DATE_SERV") < tmpDate1 Or dtr.Item("DATE_SERV") > tmpDate2 Then
                        lvi.BackColor = Color.LightPink
                    End If
                End If

                ' Each report row repeats the header texts; FIELD3 is a running number starting at
                ' 1 that follows the query order.
                dtsRptX("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dtsRptX("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dtsRptX("FIELD3") = (i + 1).ToString
                dtsRptX("FIELD4") = tmpNameF
                dtsRptX("FIELD5") = tmpCID
                dtsRptX("FIELD6") = dtr.Item("PID")
                dtsRptX("FIELD7") = tmpAge
                dtsRptX("FIELD8") = tmpAddress
                dtsRptX("FIELD9") = tmpDateS
                ' Both blood pressure pairs are joined as SBP_1/DBP_1,SBP_2/DBP_2 for the report.
                dtsRptX("FIELD10") = dtr.Item("SBP_1") & "/" & dtr.Item("DBP_1") & "," & dtr.Item("SBP_2") & "/" & dtr.Item("DBP_2")
                dtsRptX("FIELD11") = dtr.Item("BSLEVEL")
                dtsRptX("FIELD12") = tmpBMI
                dtsRptX("FIELD13") = dtr.Item("WAIST_CM")
                ' FIELD14 carries the report title that matches the status filter ShowData2 used.
                If optShow1.Checked = True Then
                    dtsRptX("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงเบาหวานและความดันฯ"
                ElseIf optShow2.Checked = True Then
                    dtsRptX("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ดำเนินการคัดกรองแล้ว"
                ElseIf optShow3.Checked = True Then
                    dtsRptX("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ยังไม่ดำเนินการคัดกรอง"
                End If
                dtsRptX("FIELD15") = dtr.Item("WEIGHT")
                dtsRptX("FIELD16") = dtr.Item("HEIGHT")

                dtaRptX.Rows.Add(dtsRptX)

            Next


            ListView2.EndUpdate()
            dsRpt.Tables.Add(dtaRptX)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens rptNcdTarget.rdlc from the Reports folder under the startup path with dsRpt.Tables(0)
    ''' as its data; the name DataSet20F must match the dataset name the report expects. When
    ''' ClsLicense.strForTest is '1', the viewer is prepared but not shown.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click


        Dim f As New frmReportView
        Dim param2 As New ReportParameter("RateId")

        With f
            .ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget.rdlc"

            .ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            ' Rebinding the shared instance on each click points it at the table from the latest
            ' ShowData2 run.
            CurrentReportDataSource.value = dsRpt.Tables(0)
            .ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
            Else
                .ShowDialog()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same pattern for the village summary: rptNutri_1.rdlc is bound to dsRpt2.Tables(0) under the
    ''' name DataSet10F, and the viewer is skipped when strForTest is '1'.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click


        Dim f As New frmReportView
        Dim param2 As New ReportParameter("RateId")

        With f
            .ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNutri_1.rdlc"

            .ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt2.Tables(0)
            .ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
            Else
                .ShowDialog()
            End If
        End With

    End Sub
End Class
