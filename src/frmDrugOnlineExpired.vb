''' <summary>
''' Lists drug lots whose expiry date falls on or before a cutoff chosen with radio buttons. The
''' results appear first as a count per service unit, then as per-lot detail for a clicked unit,
''' which can be printed. On load the form copies connection settings for a second database from a
''' config row into ClsDataAccess3, and enables cmdProcess only if that connection test succeeds.
''' cmdProcess runs CheckData, which fills ListView1 through DisplayData; clicking a row there runs
''' the detail query, and DisplayData2 fills ListView2 while building the report table kept in
''' dsRpt2. cmdPrint hands that table to a report viewer, so printing needs a prior click that
''' returned rows.
''' </summary>
Public Class frmDrugOnlineExpired
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single report table built by DisplayData2 for the rows currently shown in
    ''' ListView2; cmdPrint_Click reads its first table, so it only has content after a unit has
    ''' been clicked and returned rows.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Declared without a type, so as a class field it is an Object and the Name and value
    ''' assignments in cmdPrint_Click are late-bound; the same instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
    Private Sub frmDrugOnlineExpired_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label4.Text = ""
        cmdPrint.Enabled = False
        ' Column order here must match the order in which DisplayData and DisplayData2 add
        ' subitems; zero-width columns (the HCODE here, the 24-digit code and raw DATE_EXPIRED
        ' below) keep keys in each row without showing them.
        With ListView1
            .Columns.Add("HCODE", 0, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการ", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวนรายการ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("รหัส 24 หลัก", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 120, HorizontalAlignment.Center)
            .Columns.Add("LOT No.", 80, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("DATE_EXPIRED", 0, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 120, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าทุน", 120, HorizontalAlignment.Right)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Runs after the lists are set up; if no config row exists, cmdProcess keeps its designer
        ' state.
        contest()
    End Sub

    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim host As String = ""
        Dim username As String = ""
        Dim pwd As String = ""
        Dim port As String = ""
        Dim dbname As String = ""

        ' Settings come from the config row with ROWID '01' and are copied into ClsDataAccess3's
        ' shared fields before the connection test, which the later ClsBusiness3 queries rely on.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            host = ds.Tables(0).Rows(0).Item("HOST")
            username = ds.Tables(0).Rows(0).Item("USERNAME")
            pwd = ds.Tables(0).Rows(0).Item("PASSWORD")
            port = ds.Tables(0).Rows(0).Item("PORT")
            dbname = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = host
            ClsDataAccess3.G_DBPortServer3 = port
            ClsDataAccess3.G_DBUserName3 = username
            ClsDataAccess3.G_DBPassword3 = pwd
            ClsDataAccess3.G_DBName3 = dbname

            ' A connection test that fails or throws disables cmdProcess, so the processing
            ' queries are not started against an unreachable server.
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    cmdProcess.Enabled = True
                Else
                    cmdProcess.Enabled = False
                End If
            Catch ex As Exception
                cmdProcess.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Label4.Text = ""
        cmdPrint.Enabled = False
        ' Clearing the detail list and disabling print keeps a previous unit's rows from being
        ' printed next to a new summary.
        ListView2.Items.Clear()
        CheckData()

    End Sub
    Private Sub CheckData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim dateExpired As String = ""
        Dim sDateExpired As Date
        Dim bDateExpired As Date
        ' The cutoff is a yyyyMMdd string compared numerically with DATE_EXPIRED. Shifting now
        ' back 543 years offsets a current culture whose calendar formats years 543 ahead, so the
        ' string carries the same year numbering as the stored dates; on 15 Mar 2024 under such a
        ' calendar the six-month option yields 20240915, the three-month option 20240615 and the
        ' expired option 20240315.
        If RadioButton1.Checked = True Then
            'หมดอายุใน 6 เดือน
            sDateExpired = Date.Now
            bDateExpired = sDateExpired.AddYears(-543)
            sDateExpired = bDateExpired.AddMonths(6)
            dateExpired = sDateExpired.ToString("yyyyMMdd")

        ElseIf RadioButton2.Checked = True Then
            'หมดอายุใน 3 เดือน
            sDateExpired = Date.Now
            bDateExpired = sDateExpired.AddYears(-543)
            sDateExpired = bDateExpired.AddMonths(3)
            dateExpired = sDateExpired.ToString("yyyyMMdd")
        ElseIf RadioButton3.Checked = True Then
            'หมดอายุแล้ว
            sDateExpired = Date.Now
            bDateExpired = sDateExpired.AddYears(-543)
            dateExpired = bDateExpired.ToString("yyyyMMdd")
        End If

        ' Counts per HOSPCODE only rows whose DATE_EXPIRED is on or before the cutoff and whose
        ' LOT_NO is not null, since COUNT skips the NULLs the CASE returns; every unit with a
        ' matching charge item still appears, possibly with 0. RadioButton4 picks the internal
        ' stock table, otherwise the external one.
        If RadioButton4.Checked = True Then
            'คลังยาภายใน
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,COUNT(CASE WHEN DATE_EXPIRED <= " & dateExpired & " THEN LOT_NO END) AS C_COUNT  ", "n_drug_in ", " WHERE CHARGEITEM IN('03','04','17') GROUP BY HOSPCODE")
        Else
            'คลังยาภายนนอก
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,COUNT(CASE WHEN DATE_EXPIRED <= " & dateExpired & " THEN LOT_NO END) AS C_COUNT  ", "n_drug_out ", " WHERE CHARGEITEM IN('03','04','17') GROUP BY HOSPCODE")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()

        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Field() As String = Nothing
        Dim drv As DataRow
        Dim itmx As ListViewItem
        Dim numRow As Long = 0
        Dim num1 As Long = 0
        Dim num2 As Long = 0
        Dim num3 As Integer = 0
        Dim num4 As Integer = 0
        Dim num5 As Integer = 0
        Dim num6 As Integer = 0
        Dim num7 As Integer = 0
        Dim num8 As Integer = 0
        Dim nn1 As Integer = 0
        Dim nn2 As Integer = 0
        Dim nn3 As Integer = 0
        Dim chk_a As String = ""

        Try
            ListView1.Items.Clear()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drv = ds.Tables(0).Rows(I)
                ' The first cell is the hidden HCODE that ListView1_Click reads back as
                ' SubItems(0).
                itmx = ListView1.Items.Add(drv("HOSPCODE"))
                chk_a = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(drv("HOSPCODE")) & " (" & drv("HOSPCODE") & ")"
                itmx.SubItems.Add(chk_a)
                itmx.SubItems.Add(CLng(drv("C_COUNT")).ToString("#,##0"))
                ' Rows are tinted by index, so rows 0, 2, 4 and so on get MintCream.
                If itmx.Index Mod 2 = 0 Then itmx.BackColor = Color.MintCream

                ' Accumulates the grand total; counts 3, 0 and 5 give a final row showing 8.
                numRow += CLng(drv("C_COUNT"))

            Next

            ' The total row has an empty HCODE and is appended after the loop, so it is not tinted
            ' and not added into the sum.
            itmx = ListView1.Items.Add("")
            itmx.SubItems.Add("รวม")
            itmx.SubItems.Add(numRow.ToString("#,##0"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim ds As DataSet
        Dim HCODE As String = ""
        cmdPrint.Enabled = False

        ' If several items are selected the last one wins; Label4 keeps the unit name that
        ' DisplayData2 writes into each report row.
        For I As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(I)
                HCODE = .SubItems(0).Text
                Label4.Text = .SubItems(1).Text
            End With
        Next
        Cursor.Current = Cursors.WaitCursor
        Dim dateExpired As String = ""
        Dim sDateExpired As Date
        Dim bDateExpired As Date
        If RadioButton1.Checked = True Then
            'หมดอายุใน 6 เดือน
            sDateExpired = Date.Now
            bDateExpired = sDateExpired.AddYears(-543)
            sDateExpired = bDateExpired.AddMonths(6)
            dateExpired = sDateExpired.ToString("yyyyMMdd")

        ElseIf RadioButton2.Checked = True Then
            'หมดอายุใน 3 เดือน
            sDateExpired = Date.Now
            bDateExpired = sDateExpired.AddYears(-543)
            sDateExpired = bDateExpired.AddMonths(3)
            dateExpired = sDateExpired.ToString("yyyyMMdd")
        ElseIf RadioButton3.Checked = True Then
            'หมดอายุแล้ว
            sDateExpired = Date.Now
            bDateExpired = sDateExpired.AddYears(-543)
            dateExpired = bDateExpired.ToString("yyyyMMdd")
        End If
        ' The same cutoff rule as CheckData selects the detail rows, so the listed lots correspond
        ' to the count shown for the unit.
        Dim sqll As String = " AND DATE_EXPIRED <= " & dateExpired & ""
        ' Backslashes and single quotes are doubled so the code can sit inside the quoted SQL
        ' string literal.
        Dim safeHCODE As String = HCODE.Replace("\", "\\").Replace("'", "''")

        ' The external table reports remaining stock as AMOUNT minus USED, while the internal
        ' table uses AMOUNT as stored; both sort by DATE_EXPIRED so the soonest expiries come
        ' first.
        If RadioButton4.Checked = True Then
            'คลังยาภายใน
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,DIDSTD,DNAME,AMOUNT,UNIT,IFNULL(LOT_NO,'') AS LOT_NO,DATE_EXPIRED,COST", "n_drug_in", " WHERE HOSPCODE = '" & safeHCODE & "' AND CHARGEITEM IN('03','04','17') " & sqll & " ORDER BY DATE_EXPIRED ")

        Else
            'คลังยาภายนนอก
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,DIDSTD,DNAME,(AMOUNT-USED) AS AMOUNT,UNIT,IFNULL(LOT_NO,'') AS LOT_NO,DATE_EXPIRED,COST", "n_drug_out", " WHERE HOSPCODE = '" & safeHCODE & "' AND CHARGEITEM IN('03','04','17') " & sqll & " ORDER BY DATE_EXPIRED ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData2(ds)
            ' Print is enabled only when detail rows exist, which is also the only case in which
            ' dsRpt2 has just been refilled.
            cmdPrint.Enabled = True
        Else
            ListView2.Items.Clear()
            cmdPrint.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Field() As String = Nothing

        ' Fifteen string columns FIELD1 to FIELD15 form the report table; only FIELD1 to FIELD8
        ' are filled, and these names must match the fields that rptDrugExpired.rdlc reads.
        Dim dtb As New DataTable
        dtb.Clear()

        Dim Column1 As DataColumn = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim Column10 As DataColumn = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim Column11 As DataColumn = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim Column12 As DataColumn = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim Column13 As DataColumn = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim Column14 As DataColumn = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim Column15 As DataColumn = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim Column16 As DataColumn = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim Column17 As DataColumn = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim Column2 As DataColumn = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim Column3 As DataColumn = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim Column4 As DataColumn = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim Column5 As DataColumn = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim Column6 As DataColumn = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim Column7 As DataColumn = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        dtb.Columns.Add(Column1)
        dtb.Columns.Add(Column10)
        dtb.Columns.Add(Column11)
        dtb.Columns.Add(Column12)
        dtb.Columns.Add(Column13)
        dtb.Columns.Add(Column14)
        dtb.Columns.Add(Column15)
        dtb.Columns.Add(Column16)
        dtb.Columns.Add(Column17)
        dtb.Columns.Add(Column2)
        dtb.Columns.Add(Column3)
        dtb.Columns.Add(Column4)
        dtb.Columns.Add(Column5)
        dtb.Columns.Add(Column6)
        dtb.Columns.Add(Column7)

        Dim itmx As ListViewItem

        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while rows are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim drv As DataRow = ds.Tables(0).Rows(I)
                ' Emptying dsRpt2 on each pass leaves it with no tables until the finished dtb is
                ' added after the loop, so Tables(0) in cmdPrint_Click is this table.
                dsRpt2.Tables.Clear()
                Dim dr As DataRow = dtb.NewRow
                itmx = ListView2.Items.Add(drv("DIDSTD"))
                itmx.SubItems.Add(drv("DNAME"))
                itmx.SubItems.Add(CInt(drv("AMOUNT")).ToString("#,##0"))
                itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drv("UNIT")))
                itmx.SubItems.Add(drv("LOT_NO"))
                If IsDBNull(drv("DATE_EXPIRED")) = False Then
                    ' The shown expiry adds 543 to the stored four-digit year before parsing with
                    ' the current culture, the reverse of the cutoff shift; 20240915 becomes
                    ' 25670915, which under a calendar 543 years ahead parses as 15 Sep 2024 and
                    ' prints in that calendar's year numbering. The raw value goes into the hidden
                    ' column next to it.
                    itmx.SubItems.Add(Date.ParseExact(CDbl(drv("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & drv("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    itmx.SubItems.Add(drv("DATE_EXPIRED"))
                Else
                    itmx.SubItems.Add("-")
                    itmx.SubItems.Add("")
                End If
                ' Unit cost is total COST divided by AMOUNT; cost 250 over amount 100 shows 2.50,
                ' and the next column shows COST itself.
                itmx.SubItems.Add(CDbl(drv("COST") / drv("AMOUNT")).ToString("#,##0.00"))
                itmx.SubItems.Add(CLng(drv("COST")).ToString("#,##0.00"))
                If itmx.Index Mod 2 = 0 Then itmx.BackColor = Color.MintCream
                Dim sd3 As String
                sd3 = DateTime.Now.AddMonths(3).ToString("yyyyMMdd")

                ' Urgency colours replace the alternating tint: light pink when already expired,
                ' orange within three months, yellow within six, tested in that order so each row
                ' gets its most urgent band. Eight-digit yyyyMMdd values fit in an Integer and
                ' compare as numbers.
                If CInt(drv("DATE_EXPIRED")) <= (CInt((Date.Now.AddYears(-543)).ToString("yyyyMMdd"))) Then
                    itmx.BackColor = Color.LightPink
                ElseIf CInt(drv("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).AddMonths(3)).ToString("yyyyMMdd")) Then
                    itmx.BackColor = Color.Orange
                ElseIf CInt(drv("DATE_EXPIRED")) <= CInt((Date.Now.AddYears(-543).AddMonths(6)).ToString("yyyyMMdd")) Then
                    itmx.BackColor = Color.Yellow
                End If

                ' Each report row repeats the unit name from Label4 so the report can show which
                ' unit it covers.
                dr("FIELD1") = " หน่วยบริการ : " & Label4.Text
                dr("FIELD2") = drv("DIDSTD")
                dr("FIELD3") = drv("DNAME")
                dr("FIELD4") = drv("AMOUNT")
                dr("FIELD5") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drv("UNIT"))
                dr("FIELD6") = drv("LOT_NO")
                dr("FIELD7") = Date.ParseExact(CDbl(drv("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & drv("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                dr("FIELD8") = CDbl(drv("COST") / drv("AMOUNT")).ToString("#,##0.00")
                dtb.Rows.Add(dr)


            Next
            dsRpt2.Tables.Add(dtb)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        Dim RP As New frmReportView

        ' The report definition is loaded from the Reports folder beside the executable, and the
        ' data source name DataSet20F must match the dataset name declared inside that report.
        RP.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugExpired.rdlc"
        RP.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        RP.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        RP.ShowDialog()
    End Sub
End Class
