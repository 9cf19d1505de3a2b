' Produces a larva-survey report form that reads households and survey records from a MySQL
' database through the ClsBusiness and ClsBusinessEntity helpers. Processing (cmdProcess_Click)
' flags each house's latest survey inside the picker range and stores the run time and range in
' l_reports row 19. ShowUpdate then reloads that row, and Showdata fills the per-village summary
' grid and chart. Showdata2 builds the per-house list on demand. Both display paths leave a
' DataTable in dsRpt2 or dsRpt for the print buttons, so printing depends on the matching display
' having run first.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Public Class frmRptMosquito
    ''' <summary>
    ''' Holds the house-level report table built by DisplayData2; cmdPrintReport2_Click reads its
    ''' first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the village summary table built by DisplayData; cmdPrintReport1_Click reads its first
    ''' table.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without As, so it is an Object whose Name and value are bound late; both print
    ''' handlers reuse this one instance and set Name and value before each use.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Receives the formatted last-run time in ShowUpdate; cmdProcess_Click declares a local of the
    ''' same name that hides this field.
    ''' </summary>
    Dim tmpUpdate As String = ""


    Private Sub frmRptMosquito_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print and GIS buttons stay disabled until Showdata or Showdata2 finds rows.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False
        ' Each combo value (TV) is the tambon code followed by the village number, except for
        ' villages stored with number '00', whose key uses the village name instead; Showdata2
        ' tells the two forms apart by length. VILLANAME+0 makes MySQL sort names numerically.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        ' The first two columns have width 0, so they carry each row's tambon code and village key
        ' without showing them; the remaining columns follow the order in which DisplayData adds
        ' subitems.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Left)
            .Columns.Add("เป้าหมาย(หลัง)", 100, HorizontalAlignment.Right)
            .Columns.Add("สำรวจ(หลัง)", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Center)
            .Columns.Add("พบลูกน้ำฯ(หลัง)", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนภาชนะที่สำรวจ", 150, HorizontalAlignment.Right)
            .Columns.Add("จำนวนภาชนะที่พบ", 150, HorizontalAlignment.Right)
            .Columns.Add("CI", 100, HorizontalAlignment.Center)
            .Columns.Add("HI", 100, HorizontalAlignment.Center)
            .Columns.Add("BI", 100, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Column order must match the five subitems DisplayData2 adds per house.
        With ListView2
            .Columns.Add("บ้านเลขที่", 100, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวนภาชนะที่สำรวจ", 150, HorizontalAlignment.Right)
            .Columns.Add("จำนวนภาชนะที่พบ", 150, HorizontalAlignment.Right)
            .Columns.Add("วันที่สำรวจ", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Starting the timer defers ShowUpdate to a tick after the load handler has returned.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The interval only affects later ticks; the timer is switched off below, so ShowUpdate
        ' runs once from this path.
        Timer1.Interval = 100
        Call ShowUpdate()

        Timer1.Enabled = False
    End Sub

    Private Sub ShowUpdate()
        ' Resetting the caption keeps the status suffix appended below from piling up when
        ' cmdProcess_Click calls this again.
        Text = "รายงานแสดงผลการสำรวจลูกน้ำยุงลาย"
        ' Row 19 holds this report's last run: a 14-character timestamp yyyyMMddHHmmss and an
        ' eight-character range yyyyMMdd, with nulls turned into empty strings. If the row is
        ' missing, neither the caption suffix nor the grid is set.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '19' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' An empty D_UPDATE means processing has never run; the stored range is then ignored
            ' and the grid is not filled.
            If ds.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim strUpdate As String = CType(ds.Tables(0).Rows(0).Item("D_UPDATE"), String)
                ' The first four characters are the year, shifted up by 543 to undo the shift
                ' applied when cmdProcess_Click stored it. The next ten are MMddHHmmss; the
                ' rebuilt string is parsed in the current culture and shown with month name and
                ' time.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(strUpdate.ToString().Substring(0, 4)) + 543 & strUpdate.ToString().Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(CDbl(strUpdate.ToString().Substring(0, 4)) + 543 & strUpdate.ToString().Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END use the same year shift but are only eight characters
                ' long, so Substring(4, 4) takes MMdd.
                Label4.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_START").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_START").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_END").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_END").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The pickers are reset to the stored range, so later Process or Showdata2 runs
                ' use the last processed period unless the user changes it.
                DateTimePicker1.Value = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_START").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_START").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_END").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_END").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' Showdata runs only once a processing run exists, because its counts depend on
                ' the STATUS flags set by UpdateMAX.
                Showdata()

            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' Flags must be set before the run is recorded and ShowUpdate re-reads it, since Showdata
        ' counts only rows flagged STATUS '1'.
        UpdateMAX()

        ' MySQL_Sysdate is read twice: once for the year, shifted down by 543, and once for the
        ' following ten characters MMddHHmmss, giving the D_UPDATE value that ShowUpdate shifts
        ' back.
        Dim tmpUpdate As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        ' Records the run time, user and picker range in row 19. Each picker date is formatted
        ' yyyyMMdd and its first four characters have 543 subtracted (the substring is converted
        ' to a number for this). MMdd is then appended, giving the eight-digit form UpdateMAX
        ' compares with DATE_SERV.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpUpdate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '19'")
        ' Re-reading row 19 refreshes the caption, labels, pickers and summary grid from what was
        ' just stored.
        Call ShowUpdate()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Leaves STATUS '1' only on each house's survey rows dated on its latest DATE_SERV inside the
    ''' picker range, so Showdata and Showdata2 count one survey per house.
    ''' </summary>
    Private Sub UpdateMAX()
        ' Clearing every flag first stops surveys outside the new range, or flagged by an earlier
        ' run, from counting.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("n_mosquito", " STATUS = '0'")
        ' Derived table B gives each HID its maximum DATE_SERV within the range, compared as
        ' unquoted eight-digit numbers; joining back on HID and date flags the matching rows. A
        ' house with two rows on that date gets both flagged, and a house with no survey in range
        ' stays '0'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_mosquito A JOIN (SELECT HID, MAX(DATE_SERV) AS DATE_SERV FROM n_mosquito WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY HID) B ON(A.HID = B.HID AND A.DATE_SERV = B.DATE_SERV)", "A.STATUS = '1'", " STATUS = '0' ")
    End Sub

    ''' <summary>
    ''' Fills ListView1 with the numbered villages first, then appends the villages stored as '00',
    ''' grouped by name.
    ''' </summary>
    Private Sub Showdata()

        Cursor.Current = Cursors.WaitCursor

        ' C_COUNT counts distinct homes excluding STATUS_AF '8', S_COUNT counts joined rows
        ' flagged '1', and F_COUNT counts those with UNIT_FOUND above zero. U_COUNT and UF_COUNT
        ' sum the containers over flagged rows. The LEFT JOIN keeps unsurveyed homes in C_COUNT.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.VILLAGE AS VILLA,CONCAT(A.CHANGWAT,A.AMPUR,A.TAMBON) AS TAMBON,COUNT(DISTINCT(A.HID)) AS C_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN 1 ELSE 0 END) AS S_COUNT,SUM(CASE WHEN B.STATUS = '1' AND B.UNIT_FOUND > 0 THEN 1 ELSE 0 END) AS F_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN UNIT ELSE 0 END) AS U_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN UNIT_FOUND ELSE 0 END) AS UF_COUNT", "m_home A LEFT JOIN n_mosquito B ON(A.HID = B.HID) ", " WHERE A.STATUS_AF <> '8' AND VILLAGE <> '00'  GROUP BY A.VILLAGE ORDER BY VILLAGE+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The grid is cleared only here; the second query's rows are appended below.
            ListView1.Items.Clear()
            Call DisplayData(ds)
            cmdPrintReport1.Enabled = True
            cmdGIS.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdGIS.Enabled = False
        End If
        ' Same aggregates for villages numbered '00'; VILLA is the village name here, which
        ' DisplayData shows as is.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.VILLANAME AS VILLA,CONCAT(A.CHANGWAT,A.AMPUR,A.TAMBON) AS TAMBON,COUNT(DISTINCT(A.HID)) AS C_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN 1 ELSE 0 END) AS S_COUNT,SUM(CASE WHEN B.STATUS = '1' AND B.UNIT_FOUND > 0 THEN 1 ELSE 0 END) AS F_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN UNIT ELSE 0 END) AS U_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN UNIT_FOUND ELSE 0 END) AS UF_COUNT", "m_home A LEFT JOIN n_mosquito B ON(A.HID = B.HID) ", " WHERE A.STATUS_AF <> '8' AND VILLAGE = '00'  GROUP BY A.VILLANAME ORDER BY VILLANAME+0 ")
        ' When both queries return rows, ListView1 gets two blocks, each ending in its own total
        ' row, while the chart points and dsRpt2's table are replaced by the second call.
        If ds2.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds2)
            cmdPrintReport1.Enabled = True
            cmdGIS.Enabled = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Appends one ListView1 row per village in ds plus a total row, fills Chart2 from the totals
    ''' and stores a report table in dsRpt2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim i As Integer
        Dim ss As String() = Nothing
        Dim lvi As ListViewItem
        Dim tmpSum2 As Integer = 0
        Dim tmpSum3 As Integer = 0
        Dim tmpSum4 As Integer = 0
        Dim tmpSum5 As Integer = 0
        Dim tmpSum6 As Integer = 0
        Dim tmpSum12 As Integer = 0
        Dim tmpSum13 As Integer = 0
        Dim tmpSum14 As Integer = 0
        Dim STRADDRESS As String = ""

        Dim mySource As New DataTable
        Dim dr, drs As DataRow
        mySource.Clear()
        Dim f1, f2, f3, f4, f5, f6, f7, f8, f9, f10 As DataColumn
        f1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        f2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        f3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        f4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        ' The fifth column is spelled FEILD5 here and in the assignment below; both must change
        ' together.
        f5 = New DataColumn("FEILD5", System.Type.GetType("System.String"))
        f6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        f7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        f8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        f9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        f10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))

        mySource.Columns.Add(f1)
        mySource.Columns.Add(f2)
        mySource.Columns.Add(f3)
        mySource.Columns.Add(f4)
        mySource.Columns.Add(f5)
        mySource.Columns.Add(f6)
        mySource.Columns.Add(f7)
        mySource.Columns.Add(f8)
        mySource.Columns.Add(f9)
        mySource.Columns.Add(f10)
        'Running For Loop... 
        Try
            ' Points are cleared on each call, so the chart reflects only the ds passed most
            ' recently.
            Chart2.Series("Series1").Points.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' Clearing inside the loop leaves dsRpt2 empty until the Add after the loop; if
                ' the loop throws, dsRpt2 stays without a table.
                dsRpt2.Tables.Clear()


                drs = mySource.NewRow()
                lvi = ListView1.Items.Add(dr("TAMBON"))

                lvi.SubItems.Add(
                   dr("VILLA"))

                ' A combined code of '000000' gets the fixed label instead of a looked-up tambon
                ' name. A VILLA longer than two characters is a name from the second query and is
                ' shown as is; a two-character number loses its leading zero, e.g. '03' becomes 3.
                If dr("TAMBON") <> "000000" Then
                    If dr("VILLA").ToString.Length > 2 Then
                        STRADDRESS = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLA")
                        lvi.SubItems.Add(STRADDRESS)
                    Else
                        STRADDRESS = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLA")).ToString("0")
                        lvi.SubItems.Add(STRADDRESS)
                    End If
                Else
                    STRADDRESS = "นอกเขตฯ"
                    lvi.SubItems.Add(STRADDRESS)
                End If

                lvi.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))

                lvi.SubItems.Add(CInt(dr("S_COUNT")).ToString("#,##0"))
                ' Coverage is surveyed homes per 100 homes, e.g. 40 of 50 gives 80.00.
                lvi.SubItems.Add(CDbl(dr("S_COUNT") * 100 / dr("C_COUNT")).ToString("#0.00"))
                lvi.SubItems.Add(CInt(dr("F_COUNT")).ToString("#,##0"))

                lvi.SubItems.Add(CInt(dr("U_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(dr("UF_COUNT")).ToString("#,##0"))

                ' Positive containers per 100 surveyed containers, e.g. 15 of 200 gives 7.50; with
                ' no surveyed containers 0.00 is shown instead of dividing.
                If dr("U_COUNT") = "0" Then
                    lvi.SubItems.Add("0.00")
                Else
                    lvi.SubItems.Add(CDbl(dr("UF_COUNT") * 100 / dr("U_COUNT")).ToString("#0.00"))
                End If
                ' With no surveyed homes both figures show 0.00. Otherwise HI is positive homes
                ' per 100 surveyed homes (6 of 40 gives 15.00) and BI is positive containers per
                ' 100 surveyed homes (15 over 40 gives 37.50).
                If dr("S_COUNT") = "0" Then
                    lvi.SubItems.Add("0.00")
                    lvi.SubItems.Add("0.00")
                Else
                    lvi.SubItems.Add(CDbl(dr("F_COUNT") * 100 / dr("S_COUNT")).ToString("#0.00"))
                    lvi.SubItems.Add(CDbl(dr("UF_COUNT") * 100 / dr("S_COUNT")).ToString("#0.00"))
                End If

                ' Index counts every item in ListView1, so the striping continues across the
                ' second call and the total rows.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                'For total
                tmpSum2 = tmpSum2 + CInt(dr("C_COUNT"))
                tmpSum3 = tmpSum3 + CInt(dr("S_COUNT"))
                tmpSum4 = tmpSum4 + CInt(dr("F_COUNT"))
                tmpSum5 = tmpSum5 + CInt(dr("U_COUNT"))
                tmpSum6 = tmpSum6 + CInt(dr("UF_COUNT"))

                ' Each report row repeats the header texts: vHname with its short prefix written
                ' out, and the range from Label4 and Label5 as ShowUpdate formatted them. FIELD10
                ' is never filled.
                drs("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drs("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drs("FIELD3") = STRADDRESS
                drs("FIELD4") = "แสดงผลการสำรวจลูกน้ำยุงลาย"
                drs("FEILD5") = dr("C_COUNT")
                drs("FIELD6") = dr("S_COUNT")
                drs("FIELD7") = dr("F_COUNT")
                drs("FIELD8") = dr("U_COUNT")
                drs("FIELD9") = dr("UF_COUNT")
                mySource.Rows.Add(drs)
            Next

            dsRpt2.Tables.Add(mySource)
            lvi = ListView1.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(CInt(tmpSum2).ToString("#,##0"))
            lvi.SubItems.Add(CInt(tmpSum3).ToString("#,##0"))
            ' The totals reuse the per-village formulas without zero checks; / yields a Double, so
            ' a zero denominator formats as NaN or infinity rather than throwing.
            lvi.SubItems.Add((tmpSum3 * 100 / tmpSum2).ToString("#0.00"))
            lvi.SubItems.Add(CInt(tmpSum4).ToString("#,##0"))
            lvi.SubItems.Add(CInt(tmpSum5).ToString("#,##0"))
            lvi.SubItems.Add(CInt(tmpSum6).ToString("#,##0"))
            lvi.SubItems.Add((tmpSum6 * 100 / tmpSum5).ToString("#0.00"))
            lvi.SubItems.Add((tmpSum4 * 100 / tmpSum3).ToString("#0.00"))
            lvi.SubItems.Add((tmpSum6 * 100 / tmpSum3).ToString("#0.00"))

            ' The slices split all homes, e.g. 50 homes, 40 surveyed and 6 positive give 34
            ' surveyed with nothing found, 6 positive and 10 not yet surveyed.
            Chart2.Series("Series1").Points.AddXY("ไม่พบ", tmpSum3 - tmpSum4)
            Chart2.Series("Series1").Points.AddXY("พบ", tmpSum4)
            Chart2.Series("Series1").Points.AddXY("ยังไม่สำรวจ", tmpSum2 - tmpSum3)

        Catch ex As Exception
            ' Rows already appended stay in ListView1, and Showdata still enables the print and
            ' GIS buttons afterwards.
            Windows.Forms.MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shown modally, so this form waits until the GIS form closes.
    ''' </summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        Dim frm As New frmRptMosquitoGIS
        frm.ShowDialog()
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Showdata2()
    End Sub

    ''' <summary>
    ''' Lists either surveyed houses (RadioButton1 unchecked) or houses without a flagged survey
    ''' (checked), filtered by the village, found-status and range options.
    ''' </summary>
    Private Sub Showdata2()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim sqltmp As String
        Dim sqltmp0 As String = ""
        Dim sqltmp1 As String = ""
        Dim sqltmp2 As String = ""
        Dim sqltmpstr As String = ""
        Dim DaYe As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 4)
        If chkVill.Checked = True Then
            ' Backslashes and single quotes are doubled because the key is pasted into the SQL
            ' text.
            Dim strVillage As String = cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''")
            ' A key over four characters is taken as tambon code plus village name, otherwise as
            ' tambon code plus village number. The radio button picks the alias holding m_home: B
            ' in the surveyed query, A in the other.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                If RadioButton1.Checked = False Then
                    sqltmp1 = " AND CONCAT(B.TAMBON,B.VILLANAME) = '" & strVillage & "'"
                    sqltmp2 = " WHERE CONCAT(B.TAMBON,B.VILLANAME) = '" & strVillage & "'"
                Else
                    sqltmp1 = " AND CONCAT(A.TAMBON,A.VILLANAME) = '" & strVillage & "'"
                    sqltmp2 = " WHERE CONCAT(A.TAMBON,A.VILLANAME) = '" & strVillage & "'"
                End If
            Else
                If RadioButton1.Checked = False Then
                    sqltmp1 = " AND CONCAT(B.TAMBON,B.VILLAGE) = '" & strVillage & "'"
                    sqltmp2 = " WHERE CONCAT(B.TAMBON,B.VILLAGE) = '" & strVillage & "'"
                Else
                    sqltmp1 = " AND CONCAT(A.TAMBON,A.VILLAGE) = '" & strVillage & "'"
                    sqltmp2 = " WHERE CONCAT(A.TAMBON,A.VILLAGE) = '" & strVillage & "'"
                End If
            End If
        End If
        ' IFNULL treats a missing found count as 0; with no option checked the filter stays empty.
        If optShow1.Checked = True Then
            sqltmpstr = " "
        ElseIf optShow2.Checked = True Then
            sqltmpstr = " AND IFNULL(UNIT_FOUND,0) > 0"
        ElseIf optShow3.Checked = True Then
            sqltmpstr = " AND IFNULL(UNIT_FOUND,0) = 0"
        End If


        ' Same eight-digit range with the 543-year shift as UpdateMAX; only the surveyed query
        ' uses it.
        sqltmp = " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")"

        If RadioButton1.Checked = False Then
            ' Only rows flagged '1' by the last processing run qualify, so the list is limited by
            ' that run's range as well as by sqltmp.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,B.VILLAGE,VILLANAME,DATE_SERV,UNIT,UNIT_FOUND,HOUSE,TAMBOL_NAME", "n_mosquito A JOIN m_home B ON(A.HID = B.HID) JOIN l_cat C ON(B.CHANGWAT = C.PROVINCE_ID AND B.AMPUR = C.AMPHUR_ID AND B.TAMBON = C.TAMBOL_ID)", "WHERE A.STATUS = '1' " & sqltmp1 & sqltmpstr & sqltmp & "   ORDER BY B.VILLAGE,B.HOUSE+0 ")
        Else
            ' The LEFT JOIN keeps homes with no survey row (B.STATUS null) as well as rows flagged
            ' '0'. No found-status or date filter applies here, and UNIT, UNIT_FOUND and DATE_SERV
            ' may be null.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.VILLAGE,VILLANAME,DATE_SERV,UNIT,UNIT_FOUND,HOUSE,TAMBOL_NAME", "m_home A LEFT JOIN n_mosquito B ON(A.HID = B.HID) JOIN l_cat C ON(A.CHANGWAT = C.PROVINCE_ID AND A.AMPUR = C.AMPHUR_ID AND A.TAMBON = C.TAMBOL_ID)", "WHERE (B.STATUS = '0' OR B.STATUS IS NULL) " & sqltmp1 & "   ORDER BY A.VILLAGE,A.HOUSE+0 ")
        End If


        ' The count label and the print button follow the rows returned, not the rows DisplayData2
        ' manages to add.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & CInt(ds.Tables(0).Rows.Count).ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces ListView2's items with one row per house and stores a matching report table in
    ''' dsRpt.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim i As Integer
        Dim ss As String() = Nothing
        Dim lvi As ListViewItem
        Dim WORDNO As String = ""
        Dim tmpST As String = ""
        Dim mySource As New DataTable
        Dim dr, drs As DataRow
        mySource.Clear()
        Dim f1, f2, f3, f4, f5, f6, f7, f8, f9, f10 As DataColumn
        f1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        f2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        f3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        f4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        f5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        f6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        f7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        f8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        f9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        f10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))

        mySource.Columns.Add(f1)
        mySource.Columns.Add(f2)
        mySource.Columns.Add(f3)
        mySource.Columns.Add(f4)
        mySource.Columns.Add(f5)
        mySource.Columns.Add(f6)
        mySource.Columns.Add(f7)
        mySource.Columns.Add(f8)
        mySource.Columns.Add(f9)
        mySource.Columns.Add(f10)
        'Running For Loop... 
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suppresses repainting while rows are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)


                dsRpt.Tables.Clear()
                drs = mySource.NewRow()
                ' One-based running number printed in the report.
                WORDNO = CStr((i + 1))
                lvi = ListView2.Items.Add(dr("HOUSE"))
                ' Numbered villages show the number without leading zero, while '00' villages show
                ' their name; both end with the tambon name.
                If dr("VILLAGE") <> "00" Then
                    tmpST = "หมู่ " & CInt(dr("VILLAGE")).ToString("0") & " ต." & dr("TAMBOL_NAME")

                Else
                    tmpST = "" & dr("VILLANAME") & " ต." & dr("TAMBOL_NAME")
                End If
                lvi.SubItems.Add(tmpST)
                ' Null UNIT, UNIT_FOUND or DATE_SERV, which the unsurveyed query can return,
                ' become blank cells.
                If Not IsDBNull(dr("UNIT")) Then
                    lvi.SubItems.Add(CInt(dr("UNIT")).ToString("#,##0"))
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(dr("UNIT_FOUND")) Then
                    lvi.SubItems.Add(CInt(dr("UNIT_FOUND")).ToString("#,##0"))
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ' DATE_SERV is yyyyMMdd; the year is shifted up by 543, the date is reparsed
                    ' in the current culture and shown with a two-digit year.
                    lvi.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString().Substring(0, 4)) + 543 & dr("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                Else
                    lvi.SubItems.Add("")
                End If
                ' Positive houses turn pink and houses with nothing found turn green; rows without
                ' a survey keep the default colour.
                If Not IsDBNull(dr("UNIT_FOUND")) Then
                    If CInt(dr("UNIT_FOUND")) > 0 Then lvi.BackColor = Color.LightPink
                    If CInt(dr("UNIT_FOUND")) = 0 Then lvi.BackColor = Color.GreenYellow
                End If
                drs("FIELD1") = "รายงานแสดงผลการสำรวจลูกน้ำยุงลาย"
                drs("FIELD2") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drs("FIELD3") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drs("FIELD4") = WORDNO
                drs("FIELD5") = tmpST
                drs("FIELD6") = dr("HOUSE")
                ' The surveyed list copies counts and the formatted date. The unsurveyed list
                ' copies UNIT as is, which may be DBNull, and leaves FIELD8 and FIELD9 blank.
                If RadioButton1.Checked = False Then
                    If Not IsDBNull(dr("UNIT")) Then
                        drs("FIELD7") = dr("UNIT")
                    Else
                        drs("FIELD7") = ""
                    End If
                    If Not IsDBNull(dr("UNIT_FOUND")) Then
                        drs("FIELD8") = dr("UNIT_FOUND")
                    Else
                        drs("FIELD8") = ""
                    End If
                    If Not IsDBNull(dr("DATE_SERV")) Then
                        drs("FIELD9") = Date.ParseExact(CDbl(dr("DATE_SERV").ToString().Substring(0, 4)) + 543 & dr("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        drs("FIELD9") = ""
                    End If
                Else
                    drs("FIELD7") = dr("UNIT")
                    drs("FIELD8") = ""
                    drs("FIELD9") = ""

                End If


                mySource.Rows.Add(drs)

            Next

            ' Only this call's table is kept, since Tables was cleared on each iteration.
            dsRpt.Tables.Add(mySource)
            ListView2.EndUpdate()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads rptMosquito_1.rdlc from the Reports folder under the startup path with dsRpt2's table;
    ''' the data source name must match the dataset name inside the report.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim fm As New frmReportView() '' New Form

        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        fm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMosquito_1.rdlc"
        fm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        fm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is '1', the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            fm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for rptMosquito_2.rdlc with dsRpt's house table.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim fm As New frmReportView() '' New Form
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        fm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMosquito_2.rdlc"
        fm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' dsRpt.Tables(0) exists only after DisplayData2 has finished its loop.
        CurrentReportDataSource.value = dsRpt.Tables(0)

        fm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            fm.ShowDialog()
        End If
    End Sub

End Class
