' Shows a worker check-in and check-out report for a date range, either for all active staff or
' for one chosen person. The load handler copies connection settings from a configuration row into
' ClsDataAccess6, then sets up the list columns and the staff combo. The search button runs
' ShowData, which queries m_work_data through ClsBusiness6 and passes the rows to DisplayData.
' DisplayData fills the ListView and builds a string table in dsRpt, which the print button hands
' to frmReportView. A search must therefore return rows before printing, because printing reads
' the first table of dsRpt. Years sent to the query have 543 subtracted, and stored years have 543
' added back before they are parsed for display.
Imports System.Data.OleDb
Imports System.Globalization

Public Class frmReportWorkerTime
    ''' <summary>
    ''' Holds the one table that DisplayData builds for the printed report, and Button2_Click reads
    ''' its first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' It is declared without a type, so it is an Object whose members are bound at run time, which
    ''' is why the lower-case .value resolves. The same instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource  'ReportDataSource
    Private Sub frmReportWorkerTime_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Dim vHost_report6 As String = ""
        Dim vUsername_report6 As String = ""
        Dim vPassword_report6 As String = ""
        Dim vPort_report6 As String = ""
        Dim vDatabasename_report6 As String = ""
        Dim ds1 As DataSet
        ' Reads the configuration row with ROWID '09'. When that row is absent, the ClsDataAccess6
        ' fields keep whatever values they already had.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '09' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            vHost_report6 = ds1.Tables(0).Rows(0).Item("HOST")
            vUsername_report6 = ds1.Tables(0).Rows(0).Item("USERNAME")
            vPassword_report6 = ds1.Tables(0).Rows(0).Item("PASSWORD")
            vPort_report6 = ds1.Tables(0).Rows(0).Item("PORT")
            vDatabasename_report6 = ds1.Tables(0).Rows(0).Item("DATABASENAME")
            ClsDataAccess6.G_DBIPServer6 = vHost_report6
            ClsDataAccess6.G_DBPortServer6 = vPort_report6
            ClsDataAccess6.G_DBUserName6 = vUsername_report6
            ClsDataAccess6.G_DBPassword6 = vPassword_report6
            ClsDataAccess6.G_DBName6 = vDatabasename_report6
        End If
        Cursor.Current = Cursors.Default
        ' These eight columns match the item text plus the seven subitems that DisplayData adds
        ' for a row that has a check-out time.
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่", 200, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("ตำแหน่ง", 180, HorizontalAlignment.Left)
            .Columns.Add("เวลาเข้างาน", 100, HorizontalAlignment.Center)
            .Columns.Add("เวลาออกงาน", 100, HorizontalAlignment.Center)
            .Columns.Add("เข้าก่อน/หลังเวลา", 120, HorizontalAlignment.Center)
            .Columns.Add("ออกก่อน/หลังเวลา", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Dim ds As DataSet
        ' Lists only users with STATUS '1', sorted by first name. The display text joins the
        ' prename, first name and last name, and CID is the value that ShowData filters on.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID,CONCAT(B.PRENAME,FNAME,' ',LNAME) AS PROVIDER_NAME", "l_user A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY FNAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "CID"
                .SelectedValue = 0
            End With
        End If
    End Sub

    Private Sub cmdProcSearch_Click(sender As Object, e As EventArgs) Handles cmdProcSearch.Click
        ShowData()
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        Dim DATE_WORK As String
        ' Treats the first four characters of the server date as a year and subtracts 543, then
        ' appends the next four characters. For example, 25670515 gives 2567 - 543 = 2024 and
        ' becomes 20240515.
        DATE_WORK = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        ' INTIME and OUTTIME append vINTIME and vOUTTIME to that same converted date, and they
        ' serve as the reference points for the two TIMEDIFF columns.
        Dim INTIME As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4) & vINTIME
        Dim OUTTIME As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4) & vOUTTIME
        If RadioButton1.Checked = True Then
            ' TIMEDIFF(INTIME, DATETIME_IN) is positive when the check-in came before INTIME, and
            ' TIMEDIFF(DATETIME_OUT, OUTTIME) is positive when the check-out came after OUTTIME. A
            ' row must have DATE_WORK equal to the converted server date and also lie inside the
            ' inclusive picker range. For example, a picker value formatted as 25670301 becomes
            ' 20240301.
            ds = ClsBusiness6.Lc_Business6.SELECT_TABLE("CID,IFNULL(PROVIDER,'') AS PROVIDER,DATE_WORK,DATETIME_IN,DATETIME_OUT,TIMEDIFF(" & INTIME & ",DATETIME_IN) AS WORK_IN,TIMEDIFF(DATETIME_OUT," & OUTTIME & ") AS WORK_OUT", _
                "m_work_data", " WHERE DATE_WORK = '" & DATE_WORK & "' AND (DATE_WORK >= '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                    & "' AND DATE_WORK <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "')  ORDER BY DATETIME_IN")
        Else
            ' This is the same query with an added CID filter. The decoded value has backslashes
            ' doubled and then single quotes doubled, so it stays inside its quoted literal.
            ds = ClsBusiness6.Lc_Business6.SELECT_TABLE("CID,IFNULL(PROVIDER,'') AS PROVIDER,DATE_WORK,DATETIME_IN,DATETIME_OUT,TIMEDIFF(" & INTIME & ",DATETIME_IN) AS WORK_IN,TIMEDIFF(DATETIME_OUT," & OUTTIME & ") AS WORK_OUT", _
                "m_work_data", " WHERE DATE_WORK = '" & DATE_WORK & "' AND (DATE_WORK >= '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                    & "' AND DATE_WORK <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "') AND CID = '" & Replace(Replace(ModEnCrypt.Decode(cboPROVIDER.SelectedValue), "\", "\\"), "'", "''") & "'  ORDER BY DATETIME_IN")
        End If
        ' With no rows the list is cleared, but dsRpt keeps the table from the previous successful
        ' search.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ItemData As String() = Nothing
        Dim Count As Integer
        Dim vPROVIDER As String = ""
        Dim vWORK_IN As String = ""
        ' Thirteen string columns named FIELD1 to FIELD13. FIELD5 is always set empty, and FIELD12
        ' and FIELD13 are never assigned.
        Dim dt As New DataTable
        Dim dtcFIELD1 As DataColumn
        Dim dtcFIELD2 As DataColumn
        Dim dtcFIELD3 As DataColumn
        Dim dtcFIELD4 As DataColumn
        Dim dtcFIELD5 As DataColumn
        Dim dtcFIELD6 As DataColumn
        Dim dtcFIELD7 As DataColumn
        Dim dtcFIELD8 As DataColumn
        Dim dtcFIELD9 As DataColumn
        Dim dtcFIELD10 As DataColumn
        Dim dtcFIELD11 As DataColumn
        Dim dtcFIELD12 As DataColumn
        Dim dtcFIELD13 As DataColumn
        Dim dtrFIELD As DataRow
        dt.Clear()
        dtcFIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtcFIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtcFIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtcFIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtcFIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dtcFIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtcFIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtcFIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtcFIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtcFIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dtcFIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dtcFIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dtcFIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dt.Columns.Add(dtcFIELD1)
        dt.Columns.Add(dtcFIELD2)
        dt.Columns.Add(dtcFIELD3)
        dt.Columns.Add(dtcFIELD4)
        dt.Columns.Add(dtcFIELD5)
        dt.Columns.Add(dtcFIELD6)
        dt.Columns.Add(dtcFIELD7)
        dt.Columns.Add(dtcFIELD8)
        dt.Columns.Add(dtcFIELD9)
        dt.Columns.Add(dtcFIELD10)
        dt.Columns.Add(dtcFIELD11)
        dt.Columns.Add(dtcFIELD12)
        dt.Columns.Add(dtcFIELD13)
        Try

            ' BeginUpdate holds back repainting while every row is added, and EndUpdate releases
            ' it after the loop.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim Item As ListViewItem
            For Count = 0 To ds.Tables(0).Rows.Count - 1
                Dim dRow As DataRow = ds.Tables(0).Rows(Count)
                ' The displayed name is looked up from CID, while the position is looked up from
                ' the PROVIDER column.
                vPROVIDER = ClsBusiness.Lc_Business.SELECT_NAME_USER_CID(dRow.Item("CID"))
                vWORK_IN = dRow.Item("WORK_IN").ToString()
                Item = ListView1.Items.Add(Count + 1)
                ' Adds 543 to the stored year before parsing, which reverses the subtraction done
                ' in ShowData. For example, 20240515 becomes 25670515, is parsed with the current
                ' culture, and is shown as day name, day, month, era and year.
                Item.SubItems.Add(Date.ParseExact((dRow.Item("DATE_WORK").ToString.Substring(0, 4) + 543) & dRow.Item("DATE_WORK").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("'วัน'dddd 'ที่' d MMMM gg yyyy"))
                Item.SubItems.Add(vPROVIDER)
                Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_POSITION(dRow.Item("PROVIDER")))
                ' DATETIME_IN is treated as fourteen digits. Its year is shifted the same way, and
                ' only the HH:mm:ss part is shown.
                Item.SubItems.Add(Date.ParseExact((dRow.Item("DATETIME_IN").ToString.Substring(0, 4) + 543) & dRow.Item("DATETIME_IN").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("HH:mm:ss"))
                ' When DATETIME_OUT is empty, the out-time cell is blank and no WORK_OUT cell is
                ' added. Such rows therefore end with seven cells instead of eight.
                If dRow.Item("DATETIME_OUT") <> "" Then
                    Item.SubItems.Add(Date.ParseExact((dRow.Item("DATETIME_OUT").ToString.Substring(0, 4) + 543) & dRow.Item("DATETIME_OUT").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("HH:mm:ss"))
                Else
                    Item.SubItems.Add("")
                End If

                Item.SubItems.Add(dRow.Item("WORK_IN").ToString())
                If dRow.Item("DATETIME_OUT") <> "" Then
                    Item.SubItems.Add(dRow.Item("WORK_OUT").ToString())
                End If
                ' Shades rows at even indexes, which are the first, third and fifth rows and so
                ' on.
                If Item.Index Mod 2 = 0 Then Item.BackColor = Color.MintCream
                ' Running this on every pass leaves the same result, because dt is added to dsRpt
                ' only once, after the loop.
                dsRpt.Tables.Clear()

                dtrFIELD = dt.NewRow
                ' The header carries the vHname value, with its abbreviation replaced by the full
                ' wording.
                dtrFIELD("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The worker header is filled only when one person is selected through
                ' RadioButton2. Otherwise it stays empty.
                If RadioButton2.Checked = True Then
                    dtrFIELD("FIELD2") = "ผู้ปฎิบัติงาน : " & cboPROVIDER.Text
                Else
                    dtrFIELD("FIELD2") = ""
                End If
                dtrFIELD("FIELD3") = Count + 1
                dtrFIELD("FIELD4") = Date.ParseExact((dRow.Item("DATE_WORK").ToString.Substring(0, 4) + 543) & dRow.Item("DATE_WORK").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("'วัน'dddd 'ที่' d MMMM gg yyyy")
                dtrFIELD("FIELD5") = ""
                dtrFIELD("FIELD6") = vPROVIDER
                dtrFIELD("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_POSITION(dRow.Item("PROVIDER"))
                dtrFIELD("FIELD8") = Date.ParseExact((dRow.Item("DATETIME_IN").ToString.Substring(0, 4) + 543) & dRow.Item("DATETIME_IN").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("HH:mm:ss")
                ' FIELD9 and FIELD11 are filled or blanked together, following the same
                ' empty-DATETIME_OUT rule used for the list cells.
                If dRow.Item("DATETIME_OUT") <> "" Then
                    dtrFIELD("FIELD9") = Date.ParseExact((dRow.Item("DATETIME_OUT").ToString.Substring(0, 4) + 543) & dRow.Item("DATETIME_OUT").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("HH:mm:ss")
                    dtrFIELD("FIELD11") = dRow.Item("WORK_OUT").ToString()
                Else
                    dtrFIELD("FIELD9") = ""
                    dtrFIELD("FIELD11") = ""
                End If

                dtrFIELD("FIELD10") = dRow.Item("WORK_IN").ToString()
                dt.Rows.Add(dtrFIELD)
            Next
            ' The report table now holds one row per query row, in the same order as the list.
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any parse or lookup failure stops the loop and reports the message, leaving the list
            ' and table partly filled.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim f As New frmReportView
        Dim RateIdReportParameter As New Microsoft.Reporting.WinForms.ReportParameter("RateId")   'ReportParameter
        ' The report file is resolved from the Reports folder beside the running executable.
        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWorkerTime.rdlc"
        f.ReportViewer1.LocalReport.DataSources.Clear()
        '--Populate currentReportDataSource with the new
        '--DataSource.
        CurrentReportDataSource.Name = "DataSet20F"
        ' The data source name must match the dataset name defined in the .rdlc file, or the
        ' report will not bind. dsRpt.Tables(0) exists only after a search that returned rows.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        '--Add the new DataSource.
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is prepared but the dialog is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        f.ShowDialog()
    End Sub
End Class
