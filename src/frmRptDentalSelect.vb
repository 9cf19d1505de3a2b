' Builds a dental-procedure service report. The user ticks procedure codes, sets a date range and
' optional provider, age and insurance-type filters, and gets per-procedure totals, then a
' per-visit list for one clicked procedure. Load fills the pickers. cmdProcess collects the ticked
' codes into tmpProcedCode, and ShowData and ShowData2 query grouped and overall counts through
' Lc_Business.SELECT_TABLE for DisplayData to list in ListView1. Clicking a ListView1 row stores
' its code in tmpProcedCode2, and ShowData3 with DisplayData2 fills ListView2. Both display
' methods replace the single table in dsRpt, and the two print buttons hand that table to a report
' viewer.
Imports Microsoft.Reporting.WinForms
Imports FenvaTro.ClsBusiness

Public Class frmRptDentalSelect
    ''' <summary>
    ''' Holds ShowData2's overall result. ShowData and ShowData3 declare their own local dsx, so
    ''' only ShowData2 writes this field, and DisplayData reads it for the overall distinct-person
    ''' count.
    ''' </summary>
    Private dsx As DataSet
    ''' <summary>
    ''' Ticked ListView3 codes joined with "','", ready to sit inside IN('...'). It is reset to
    ''' empty at each cmdProcess click.
    ''' </summary>
    Private tmpProcedCode As String = ""
    ''' <summary>
    ''' Code of the ListView1 row last clicked; ShowData3 filters the visit list on it.
    ''' </summary>
    Private tmpProcedCode2 As String = ""
    Private tmpICD As String = ""
    ''' <summary>
    ''' Report data shared by both print buttons. After a display method finishes it holds one
    ''' table, whichever of DisplayData or DisplayData2 ran last.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object whose Name and Value are resolved at run time.
    ''' The one instance is reused by both print buttons, which reset its Name each time.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Print buttons start disabled and are enabled only after ShowData or ShowData3 finds rows.
    ''' </summary>
    Private Sub frmRptDentalSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False
        cmdPrintReport2.Enabled = False

        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรม", 200, HorizontalAlignment.Left)
            .Columns.Add("คน", 100, HorizontalAlignment.Center)
            .Columns.Add("ครั้ง", 100, HorizontalAlignment.Center)
            .Columns.Add("งาน/ซี่", 100, HorizontalAlignment.Center)
            .Columns.Add("ค่าบริการ", 120, HorizontalAlignment.Right)


        End With
        ListView1.View = System.Windows.Forms.View.Details
        ListView1.GridLines = True


        With ListView2
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            ' Zero-width columns keep ROWID, HN and DATE_SERV in each item without showing them.
            ' DisplayData2 adds subitems in exactly this column order, so a column added here
            ' needs a matching SubItems.Add there.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("กิจกรรม", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("สิทธิ", 100, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการหลัก", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึกข้อมูล", 100, HorizontalAlignment.Left)

        End With
        ListView2.View = System.Windows.Forms.View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรม", 250, HorizontalAlignment.Left)
        End With
        ListView3.View = System.Windows.Forms.View.Details
        ListView3.GridLines = True

        ' Lists active providers (STATUS '1', STATUS_AF not '8') of types '02' and '06', the same
        ' type set the report queries restrict to. If none are found the combo gets no DataSource
        ' and the provider filter has no value to use.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(B.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' AND STATUS_AF <> '8' AND PROVIDERTYPE IN('02','06') ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If

        ' The code checklist is filled before cboSelect is set; index 0 means no insurance-type
        ' filter in the query builders.
        Call ShowDataProced()
        cboSelect.SelectedIndex = 0
    End Sub
    Private Sub ShowDataProced()
        Dim sStr As String = "", dsListX As DataSet
        ' Only procedure prices with CHARGEITEM '13' and STATUS '1' are offered, joined to l_icd9
        ' for the Thai description. An empty result just clears the list.
        dsListX = Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA,A.STATUS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", " WHERE CHARGEITEM = '13' AND A.STATUS = '1' ORDER BY PROCEDCODE ")
        If dsListX.Tables(0).Rows.Count > 0 Then
            DisplayData3(dsListX)
        Else
            ListView3.Items.Clear()

        End If
    End Sub
    ''' <summary>
    ''' Fills ListView3 with one checkable item per code, its text being the code that cmdProcess
    ''' later reads back. BeginUpdate and EndUpdate batch the redraw. Any error is shown with the
    ''' caption Error002.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)

        Dim DrowData() As String = Nothing
        Dim drx As DataRow
        Dim objItem As ListViewItem
        Dim sICD As String = ""
        Try

            ListView3.Items.Clear()
            ListView3.BeginUpdate()

            For x As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drx = ds.Tables(0).Rows(x)
                If drx("PROCEDCODE") <> "" Then
                    objItem = ListView3.Items.Add(drx("PROCEDCODE"))
                Else
                    objItem = ListView3.Items.Add("")
                End If

                If drx("DESC_THA") <> "" Then
                    objItem.SubItems.Add(drx("DESC_THA"))
                Else
                    objItem.SubItems.Add("")
                End If


                ' Even-index rows get a light tint. The pink for STATUS "0" is set afterwards, so
                ' it overrides the tint on such rows.
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.MintCream
                End If
                If drx("STATUS") = "0" Then
                    objItem.BackColor = Color.LightPink
                End If
            Next

            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Click is raised after the box has toggled, so Checked already holds the new state, and every
    ''' code item is set to match it.
    ''' </summary>
    Private Sub CheckBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            For i As Integer = 0 To ListView3.Items.Count - 1
                ListView3.Items(i).Checked = True
            Next
        Else
            For I As Integer = 0 To ListView3.Items.Count - 1
                ListView3.Items(I).Checked = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds tmpProcedCode from the ticked codes, clears the previous detail list and runs the
    ''' summary query.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        tmpProcedCode = ""
        For Each items As ListViewItem In ListView3.Items
            If items.Checked Then
                ' tmpICD ends up holding the last ticked code; only tmpProcedCode is used by the
                ' queries.
                tmpICD = items.SubItems(0).Text
                If tmpProcedCode = "" Then
                    tmpProcedCode = tmpICD
                Else
                    ' Example: ticking codes X then Y gives "X','Y", which ShowData wraps as
                    ' IN('X','Y').
                    tmpProcedCode &= "','" & tmpICD
                End If
            End If
        Next

        ' The detail list and its print button belong to the previous run, so both are reset
        ' before the new summary is built.
        ListView2.Items.Clear()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        cmdPrintReport2.Enabled = False
        ListView2.Items.Clear()

        Call ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the filtered WHERE text and runs a query grouped by procedure. Each row gives
    ''' distinct persons, distinct visits (SEQ), procedure rows and summed SERVICEPRICE. The filter
    ''' text is repeated in ShowData2 and in ShowData3; a change here must be made there too, or the
    ''' totals and the detail list will count different rows.
    ''' </summary>
    Private Sub ShowData()
        Dim dsx As DataSet, strProvider As String = "", sAge2 As String = "", sProced As String = "", strInstype As String = ""
        ' With nothing ticked the clause matches only rows whose code is empty.
        If tmpProcedCode = "" Then
            sProced = " AND PROCEDCODE = '' "
        Else
            sProced = " AND PROCEDCODE IN('" & tmpProcedCode & "')  "
        End If
        ' The provider filter applies to the procedure row's provider (alias B here), not to the
        ' service row.
        If CheckBox1.Checked = True Then
            strProvider = " AND B.PROVIDER = '" & Me.cboPROVIDER.SelectedValue & "'"
        Else
            strProvider = ""
        End If
        ' A ticked chkAge turns the age filter off; otherwise txtAge1 and txtAge2 are inclusive
        ' bounds.
        If chkAge.Checked = False Then
            If RadioButton1.Checked = True Then
                ' Age in whole months from year-month pairs. Example: service 202403 and birth
                ' 202308 give PERIOD_DIFF 7, kept when txtAge1 <= 7 <= txtAge2.
                sAge2 = " AND (period_diff(date_format(A.DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) >= " & txtAge1.Value & " AND period_diff(date_format(A.DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & txtAge2.Value & " )"
            Else
                ' Age in completed years: the year difference minus 1 when the service month-day
                ' is earlier than the birth month-day. Example: birth 2010-08-20 and service
                ' 2024-03-01 give 14 - 1 = 13.
                sAge2 = "  AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & txtAge1.Value & " AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & txtAge2.Value & " )"
            End If
        End If

        ' Maps the combo index to INSTYPE prefix tests. Indexes 3 to 6 split the '0' prefix by
        ' whether SUBINSTYPE is '89' and whether MAIN equals vHmain. Any index not listed adds no
        ' filter.
        If cboSelect.SelectedIndex = 0 Then
            strInstype = ""
        ElseIf cboSelect.SelectedIndex = 1 Then
            strInstype = " AND (INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%' ) "
        ElseIf cboSelect.SelectedIndex = 2 Then
            strInstype = " AND (INSTYPE LIKE '4%' ) "
        ElseIf cboSelect.SelectedIndex = 3 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 4 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 5 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 6 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 7 Then
            strInstype = " AND (INSTYPE LIKE '84%') " 'ต่างด้าว
        ElseIf cboSelect.SelectedIndex = 8 Then
            strInstype = " AND (INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%' ) "

        End If
        ' Each picker value is formatted yyyyMMdd, and 543 is subtracted from its first four
        ' digits before the last four are appended. Example: "25670115" becomes 2567 - 543 = 2024
        ' then "0115", giving the unquoted bound 20240115 compared with DATE_SERV.
        dsx = Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA,COUNT(DISTINCT(A.PID)) AS P_COUNT1,COUNT(DISTINCT(A.SEQ)) AS C_COUNT1,COUNT(B.PROCEDCODE) AS m_COUNT1,SUM(SERVICEPRICE) AS SUm_PRICE", "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_person D ON(A.PID = D.PID) ", " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & strProvider & sAge2 & sProced & strInstype & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) GROUP BY PROCEDCODE ")

        ' ShowData2 must run before DisplayData, because DisplayData reads the field dsx that
        ' ShowData2 fills.
        If dsx.Tables(0).Rows.Count > 0 Then
            ' The local dsx here is the per-procedure result; the overall count goes into the
            ' field of the same name.
            Call ShowData2()
            DisplayData(dsx)


            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Runs the same filters as ShowData without per-procedure grouping and stores the result in
    ''' the field dsx.
    ''' </summary>
    Private Sub ShowData2()
        Dim strProvider As String = "", sAge2 As String = "", sProced As String = "", strInstype As String = ""
        If tmpProcedCode = "" Then
            sProced = " AND PROCEDCODE = '' "

        Else
            sProced = " AND PROCEDCODE IN('" & tmpProcedCode & "')  "
        End If
        If CheckBox1.Checked = True Then
            strProvider = " AND B.PROVIDER = '" & Me.cboPROVIDER.SelectedValue & "'"
        Else
            strProvider = ""
        End If
        If chkAge.Checked = False Then
            If RadioButton1.Checked = True Then
                sAge2 = " AND (period_diff(date_format(A.DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) >= " & txtAge1.Value & " AND period_diff(date_format(A.DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & txtAge2.Value & " )"
            Else
                sAge2 = "  AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & txtAge1.Value & " AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & txtAge2.Value & " )"
            End If
        End If
        If cboSelect.SelectedIndex = 0 Then
            strInstype = ""
        ElseIf cboSelect.SelectedIndex = 1 Then
            strInstype = " AND (INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%' ) "
        ElseIf cboSelect.SelectedIndex = 2 Then
            strInstype = " AND (INSTYPE LIKE '4%' ) "
        ElseIf cboSelect.SelectedIndex = 3 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 4 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 5 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 6 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 7 Then
            strInstype = " AND (INSTYPE LIKE '84%') " 'ต่างด้าว
        ElseIf cboSelect.SelectedIndex = 8 Then
            strInstype = " AND (INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%' ) "

        End If

        ' Grouped by HOSPCODE, so each person is counted once across all ticked procedures.
        ' DisplayData uses the first row's P_COUNT1 as the overall person count.
        dsx = Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS P_COUNT1,COUNT(DISTINCT(A.SEQ)) AS C_COUNT1,COUNT(B.PROCEDCODE) AS m_COUNT1,SUM(SERVICEPRICE) AS SUm_PRICE", "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_person D ON(A.PID = D.PID) ", " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & strProvider & sAge2 & sProced & strInstype & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) GROUP BY A.HOSPCODE ")

    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per procedure plus a total row, and builds the report table for
    ''' cmdPrint. Each report row carries the header text and that procedure's figures.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim DrowData() As String = Nothing
        Dim objItem As ListViewItem
        Dim c_patientTotal As Integer = 0, c_countTotal As Integer = 0, c_proced As Integer = 0
        Dim c_servicepriceTotal As Double = 0



        Dim drx As DataRow
        Dim drxD As DataRow
        ' Nine string columns FIELD1 to FIELD9 are added; rptDentalSelect reads them through the
        ' data source named DataSet1.
        Dim dsTable2 = New DataTable
        dsTable2.Clear()
        Dim dc1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))

        Dim dc10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))

        dsTable2.Columns.Add(dc1)
        dsTable2.Columns.Add(dc2)
        dsTable2.Columns.Add(dc3)
        dsTable2.Columns.Add(dc4)
        dsTable2.Columns.Add(dc5)
        dsTable2.Columns.Add(dc6)
        dsTable2.Columns.Add(dc7)
        dsTable2.Columns.Add(dc8)
        dsTable2.Columns.Add(dc9)

        Try
            ListView1.Items.Clear()

            For x As Integer = 0 To ds.Tables(0).Rows.Count - 1

                drx = ds.Tables(0).Rows(x)


                objItem = ListView1.Items.Add(drx("PROCEDCODE"))
                objItem.SubItems.Add(drx("DESC_THA"))

                ' A null count or price is shown as zero, formatted with thousands separators.
                If Not IsDBNull(drx("P_COUNT1")) Then
                    objItem.SubItems.Add(CInt(drx("P_COUNT1")).ToString("#,##0"))
                Else
                    objItem.SubItems.Add("0")
                End If

                If Not IsDBNull(drx("C_COUNT1")) Then
                    objItem.SubItems.Add(CInt(drx("C_COUNT1")).ToString("#,##0"))
                Else
                    objItem.SubItems.Add("0")
                End If
                If Not IsDBNull(drx("M_COUNT1")) Then
                    objItem.SubItems.Add(CInt(drx("M_COUNT1")).ToString("#,##0"))
                Else
                    objItem.SubItems.Add("0")
                End If

                If Not IsDBNull(drx("SUm_PRICE")) Then
                    objItem.SubItems.Add(CDbl(drx("SUm_PRICE")).ToString("#,##0.00"))
                Else
                    objItem.SubItems.Add("0.00")
                End If
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.MintCream
                End If

                ' Running totals for the total row. A visit holding two ticked procedures is
                ' counted under each, so the visit total can exceed the number of distinct visits.
                c_patientTotal = CInt(drx("P_COUNT1")) + c_patientTotal
                c_countTotal = CInt(drx("C_COUNT1")) + c_countTotal
                c_proced = CInt(drx("M_COUNT1")) + c_proced
                c_servicepriceTotal = CDbl(drx("SUm_PRICE")) + c_servicepriceTotal

                ' Removes the table left by an earlier run, so that after the loop dsRpt holds
                ' only this call's table.
                dsRpt.Tables.Clear()
                drxD = dsTable2.NewRow
                ' Facility name for vHcode, with the abbreviation replaced by its full form.
                drxD("FIELD1") = "สถานบริการ " & Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The header gives the date range, with the provider's name in front when the
                ' provider filter is on.
                If CheckBox1.Checked = False Then
                    drxD("FIELD2") = "ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                Else
                    drxD("FIELD2") = "ผู้ให้บริการ " & Lc_Business.SELECT_NAME_PROVIDER(cboPROVIDER.SelectedValue) & "   ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                End If
                drxD("FIELD3") = drx("PROCEDCODE")
                drxD("FIELD4") = drx("DESC_THA")
                drxD("FIELD5") = drx("P_COUNT1")
                drxD("FIELD6") = drx("C_COUNT1")
                drxD("FIELD7") = drx("M_COUNT1")
                drxD("FIELD8") = drx("SUm_PRICE")
                ' Every row repeats the overall distinct-person count from ShowData2.
                drxD("FIELD9") = dsx.Tables(0).Rows(0).Item("P_COUNT1")
                dsTable2.Rows.Add(drxD)
            Next
            ' The table is attached only once all rows are in, so an exception inside the loop
            ' leaves dsRpt without a table.
            dsRpt.Tables.Add(dsTable2)
            objItem = ListView1.Items.Add("")
            objItem.SubItems.Add("รวม")
            ' The person total comes from ShowData2 rather than c_patientTotal, because one person
            ' can appear under several procedures. Example: one patient with two ticked codes
            ' shows 1 and 1 but a total of 1.
            objItem.SubItems.Add(CInt((dsx.Tables(0).Rows(0).Item("P_COUNT1"))).ToString("#,##0"))
            objItem.SubItems.Add(c_countTotal.ToString("#,##0"))
            objItem.SubItems.Add(c_proced.ToString("#,##0"))
            objItem.SubItems.Add(c_servicepriceTotal.ToString("#,##0.00"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Takes the code of the selected ListView1 row and loads its visits.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim objItem As ListViewItem
        ' With several rows selected, the last one's code wins. The total row's text is empty, so
        ' clicking it gives an empty code.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1

            objItem = ListView1.SelectedItems(i)
            tmpProcedCode2 = objItem.SubItems(0).Text

        Next
        Call ShowData3()
    End Sub
    ''' <summary>
    ''' Lists every visit in the date range with the clicked procedure code, applying the same
    ''' insurance, age and provider filters as ShowData, ordered by service date then CID.
    ''' </summary>
    Private Sub ShowData3()
        Dim strProvider As String = "", sAge2 As String = "", strInstype As String = ""
        If cboSelect.SelectedIndex = 0 Then
            strInstype = ""
        ElseIf cboSelect.SelectedIndex = 1 Then
            strInstype = " AND (INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%' ) "
        ElseIf cboSelect.SelectedIndex = 2 Then
            strInstype = " AND (INSTYPE LIKE '4%' ) "
        ElseIf cboSelect.SelectedIndex = 3 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 4 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 5 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 6 Then
            strInstype = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 7 Then
            strInstype = " AND (INSTYPE LIKE '84%') " 'ต่างด้าว
        ElseIf cboSelect.SelectedIndex = 8 Then
            strInstype = " AND (INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%' ) "

        End If
        If chkAge.Checked = False Then
            If RadioButton1.Checked = True Then
                sAge2 = " AND (period_diff(date_format(A.DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) >= " & txtAge1.Value & " AND period_diff(date_format(A.DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & txtAge2.Value & " )"
            Else
                sAge2 = "  AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & txtAge1.Value & " AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & txtAge2.Value & " )"
            End If
        End If
        If CheckBox1.Checked = True Then
            ' The procedure table is aliased C in this query, so the provider filter names
            ' C.PROVIDER.
            strProvider = " AND C.PROVIDER = '" & Me.cboPROVIDER.SelectedValue & "'"
        Else
            strProvider = ""
        End If
        ' Rows with STATUS_AF '8' are dropped from both the service and the procedure table, and
        ' D.DENTAL must be 'Y'. Dates are converted as in ShowData.
        Dim dsx As DataSet = Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,BIRTH,A.DATE_SERV,A.SEQ,CHIEFCOMP,A.COST,A.PRICE,A.PAYPRICE,INSID,INSTYPE,SUBINSTYPE,MAIN,PROCEDCODE,DESC_THA,PROVIDER,SUBSTR(A.D_UPDATE,1,8) AS D_UPDATE,SERVPLACE", "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_procedure_opd C ON(A.SEQ = C.SEQ) LEFT JOIN l_icd9 D ON(PROCEDCODE = CODE)  ", "WHERE PROCEDCODE = '" & tmpProcedCode2 & "' AND (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8') AND (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND D.DENTAL = 'Y'" & strInstype & sAge2 & strProvider & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06'))  ORDER BY A.DATE_SERV,CID ")
        If dsx.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(dsx)
            ' The label shows the number of visits, formatted with thousands separators.
            Label17.Text = "จำนวน " & dsx.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per visit and builds the detailed report table for
    ''' cmdPrintReport2. Each visit's diagnoses, drugs and procedures are fetched by SEQ and joined
    ''' into multi-line report cells.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim DrowData() As String = Nothing
        Dim objItem As ListViewItem
        Dim prename As String = "", sICD As String = "", sHn As String = "", namePatien As String = "", inscl As String = "", icdName As String = "", icdProcedCode As String = ""

        Dim drx As DataRow
        Dim drxD As DataRow
        ' Sixteen columns are declared, of which FIELD1 to FIELD9 are filled below.
        Dim dsTable2 = New DataTable
        dsTable2.Clear()
        Dim dc1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dc11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dc12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dc13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dc14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim dc15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim dc16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))

        dsTable2.Columns.Add(dc1)
        dsTable2.Columns.Add(dc2)
        dsTable2.Columns.Add(dc3)
        dsTable2.Columns.Add(dc4)
        dsTable2.Columns.Add(dc5)
        dsTable2.Columns.Add(dc6)
        dsTable2.Columns.Add(dc7)
        dsTable2.Columns.Add(dc8)
        dsTable2.Columns.Add(dc9)
        dsTable2.Columns.Add(dc10)
        dsTable2.Columns.Add(dc11)
        dsTable2.Columns.Add(dc12)
        dsTable2.Columns.Add(dc13)
        dsTable2.Columns.Add(dc14)
        dsTable2.Columns.Add(dc15)
        dsTable2.Columns.Add(dc16)

        Dim cidPatien As String = "", cost As String = "", price As String = "", ProCodeId As String = "", vsdate As String = "", paypriice As String = "", vedate As String = "", age As String = ""
        Dim drugName As String = "", ProCodeName As String = "", provider As String = "", hcode As String = "", iNo As String = ""
        Dim dsDrug As DataSet, dsProced As DataSet, dsDiagCode As DataSet
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For x As Integer = 0 To ds.Tables(0).Rows.Count - 1

                drx = ds.Tables(0).Rows(x)
                ' Clears dsRpt so it ends with only this table, attached after the loop.
                dsRpt.Tables.Clear()
                drxD = dsTable2.NewRow

                ' The running number is used both as the first list column and as FIELD2 of the
                ' report.
                iNo = (x + 1).ToString
                objItem = ListView2.Items.Add(iNo)
                If Not IsDBNull(drx("ROWID")) Then
                    objItem.SubItems.Add(drx("ROWID"))
                Else
                    objItem.SubItems.Add("")
                End If


                ' CID, NAME and LNAME pass through Decode. If decoding throws, the cell shows an
                ' error label instead of stopping the whole list.
                If Not IsDBNull(drx("CID")) Then
                    Try
                        objItem.SubItems.Add(Decode(drx("CID")))
                        ProCodeId = Decode(drx("CID"))
                    Catch ex As Exception
                        objItem.SubItems.Add("ข้อมูลผิดพลาด")
                        ProCodeId = ""
                    End Try

                Else
                    objItem.SubItems.Add("-")
                End If
                If Not IsDBNull(drx("PID")) Then
                    objItem.SubItems.Add(drx("PID"))
                Else
                    objItem.SubItems.Add("-")
                End If
                If Not IsDBNull(drx("HN")) Then
                    objItem.SubItems.Add(drx("HN"))
                Else
                    objItem.SubItems.Add("-")
                End If
                ' The title text comes from the PRENAME code lookup and is prefixed to the decoded
                ' name.
                If Not IsDBNull(drx("PRENAME")) Then
                    prename = Lc_Business.SELECT_NAME_PRENAME(drx("PRENAME"))
                End If
                Try
                    objItem.SubItems.Add(prename & Decode(drx("NAME")) & " " & Decode(drx("LNAME")))
                    cidPatien = prename & Decode(drx("NAME")) & " " & Decode(drx("LNAME"))
                Catch ex As Exception
                    objItem.SubItems.Add("ข้อมูลผิดพลาด")
                    cidPatien = ""
                End Try

                If IsDBNull(drx("BIRTH")) Then
                    objItem.SubItems.Add("ไม่มีข้อมูล")
                Else

                    ' A null or empty BIRTH gives the no-data label. Otherwise the age is computed
                    ' only if CheckDate accepts the birth date.
                    If drx("BIRTH") <> "" Then
                        ' The stored yyyyMMdd has 543 added to its year before parsing with the
                        ' current culture. Example: "20100820" becomes 2553 and "0820", giving
                        ' "25530820".
                        Dim birthdate As String = drx("BIRTH").ToString.Substring(0, 4) + 543 & drx("BIRTH").ToString.Substring(4, 4)
                        Dim k As Date = Date.ParseExact(birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(k.ToString("dd/MM/yyyy")) = True Then 'เช็ควันเดือนปีเกิดก่อน

                            Dim sDateNow As String = drx("DATE_SERV").ToString.Substring(0, 4) + 543 & drx("DATE_SERV").ToString.Substring(4, 4)
                            Dim dDateServ As Date = Date.ParseExact(sDateNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim d1 As Date = Date.ParseExact(birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim durationY As Integer = 0, durationM As Integer = 0, durationD As Integer = 0


                            Dim selectD As String = Nothing
                            ' The birth date must be before the service date; otherwise a label
                            ' marks the birth date as invalid.
                            If d1 < dDateServ Then
                                Dim span As TimeSpan = dDateServ - d1
                                ' The span is laid onto the calendar from year 1, and each part
                                ' minus 1 gives years/months/days. Example: 400 days lands on
                                ' 0002-02-05, giving "1/1/4".
                                Dim dt As New DateTime(span.Ticks)
                                durationY = dt.Year - 1
                                durationM = dt.Month - 1
                                durationD = dt.Day - 1

                                objItem.SubItems.Add(durationY.ToString & "/" & durationM.ToString & "/" & durationD.ToString)
                            Else
                                objItem.SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                            End If
                        Else
                            objItem.SubItems.Add("")
                        End If

                    Else
                        objItem.SubItems.Add("ไม่มีข้อมูล")
                    End If
                End If
                If Not IsDBNull(drx("DATE_SERV")) Then
                    objItem.SubItems.Add(drx("DATE_SERV"))
                    ' The raw DATE_SERV goes into the hidden column and the converted date into
                    ' the visible one; vsdate keeps a short form.
                    objItem.SubItems.Add(Date.ParseExact(drx("DATE_SERV").ToString.Substring(0, 4) + 543 & drx("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    vsdate = Date.ParseExact(drx("DATE_SERV").ToString.Substring(0, 4) + 543 & drx("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    objItem.SubItems.Add("")
                    objItem.SubItems.Add("")
                End If
                If Not IsDBNull(drx("SERVPLACE")) Then
                    ' SERVPLACE "1" is labelled as in the unit, and any other value as outside it.
                    If drx("SERVPLACE") = "1" Then
                        objItem.SubItems.Add("ในหน่วยฯ")
                    Else
                        objItem.SubItems.Add("นอกหน่วยฯ")
                    End If
                Else
                    objItem.SubItems.Add("")
                End If
                ' The list shows the clicked procedure as description followed by the code in
                ' brackets.
                If Not IsDBNull(drx("PROCEDCODE")) Then

                    objItem.SubItems.Add(drx("DESC_THA") & " (" & drx("PROCEDCODE") & ")")
                    dsProced = Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE  STATUS_AF <> '8' AND SEQ = '" & drx("SEQ") & "'")
                    If dsProced.Tables(0).Rows.Count > 0 Then
                        For j As Integer = 0 To dsProced.Tables(0).Rows.Count - 1
                            If j = 0 Then
                                icdProcedCode = (j + 1).ToString & ". " & dsProced.Tables(0).Rows(j).Item("DESC_THA") & " (" & dsProced.Tables(0).Rows(j).Item("PROCEDCODE") & ")"
                            Else
                                icdProcedCode = icdProcedCode & vbCrLf & (j + 1).ToString & ". " & dsProced.Tables(0).Rows(j).Item("DESC_THA") & " (" & dsProced.Tables(0).Rows(j).Item("PROCEDCODE") & ")"
                            End If

                        Next

                    Else
                        icdProcedCode = "1. " & drx("DESC_THA")
                    End If
                Else
                    objItem.SubItems.Add("")
                End If
                ' Provider, insurance type and main unit are shown as names from Lc_Business
                ' lookups, or blank when null.
                If Not IsDBNull(drx("PROVIDER")) Then
                    objItem.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(drx("PROVIDER")))
                Else
                    objItem.SubItems.Add("")
                End If
                If Not IsDBNull(drx("INSTYPE")) Then
                    objItem.SubItems.Add(Lc_Business.SELECT_NAME_INSTYPE_NEW(drx("INSTYPE")))
                Else
                    objItem.SubItems.Add("")
                End If
                If Not IsDBNull(drx("MAIN")) Then
                    objItem.SubItems.Add(Lc_Business.SELECT_NAME_HOSPITAL(drx("MAIN")))
                Else
                    objItem.SubItems.Add("")
                End If

                If Not IsDBNull(drx("D_UPDATE")) Then
                    objItem.SubItems.Add(Date.ParseExact(drx("D_UPDATE").ToString.Substring(0, 4) + 543 & drx("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    objItem.SubItems.Add("")
                End If
                ' Even-index rows get a yellow background.
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.FromArgb(255, 255, 128)
                End If


                ' FIELD1 is the report header: facility name, a line break, then the service date
                ' range.
                drxD("FIELD1") = Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                drxD("FIELD2") = iNo 'ลำดับ 
                drxD("FIELD3") = Date.ParseExact(drx("DATE_SERV").ToString.Substring(0, 4) + 543 & drx("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")


                drxD("FIELD4") = drx("HN")
                hcode = drx("HN")
                ' The age text for the report is computed by the same rule as the list column.
                If IsDBNull(drx("BIRTH")) Then
                    age = "ไม่มีข้อมูล"
                Else

                    If drx("BIRTH") <> "" Then
                        Dim birthdate As String = drx("BIRTH").ToString.Substring(0, 4) + 543 & drx("BIRTH").ToString.Substring(4, 4)
                        Dim k As Date = Date.ParseExact(birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(k.ToString("dd/MM/yyyy")) = True Then 'เช็ควันเดือนปีเกิดก่อน

                            Dim sDateNow As String = drx("DATE_SERV").ToString.Substring(0, 4) + 543 & drx("DATE_SERV").ToString.Substring(4, 4)
                            Dim dDateServ As Date = Date.ParseExact(sDateNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim d1 As Date = Date.ParseExact(birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim durationY As Integer = 0, durationM As Integer = 0, durationD As Integer = 0


                            Dim selectD As String = Nothing
                            If d1 < dDateServ Then
                                Dim span As TimeSpan = dDateServ - d1
                                Dim dt As New DateTime(span.Ticks)
                                durationY = dt.Year - 1
                                durationM = dt.Month - 1
                                durationD = dt.Day - 1

                                age = durationY.ToString & "/" & durationM.ToString & "/" & durationD.ToString
                            Else
                                age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            age = ""
                        End If

                    Else
                        age = "ไม่มีข้อมูล"
                    End If

                End If
                If Not IsDBNull(drx("PRENAME")) Then
                    prename = Lc_Business.SELECT_NAME_PRENAME(drx("PRENAME"))
                End If
                Try
                    ' FIELD5 stacks name, CID, age and address on separate lines. Any Decode
                    ' failure replaces the whole cell with an error label.
                    drxD("FIELD5") = prename & Decode(drx("NAME")) & " " & Decode(drx("LNAME")) & vbCrLf & "เลขประชาชน : " & Decode(drx("CID")) & vbCrLf & "อายุ : " & age & vbCrLf & "ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(drx("PID"))
                Catch ex As Exception
                    drxD("FIELD5") = "มีข้อผิดพลาด!!!"
                End Try
                ' FIELD6 stacks the insurance type name, the card number INSID and the main unit
                ' name.
                drxD("FIELD6") = "สิทธิ : " & Lc_Business.SELECT_NAME_INSTYPE_NEW(drx("INSTYPE")) & vbCrLf & "เลขบัตร : " & drx("INSID") & vbCrLf & "หน่วยบริการหลัก : " & Lc_Business.SELECT_NAME_HOSPITAL(drx("MAIN"))
                ' Diagnoses are ordered by DIAGTYPE. The first becomes the "PDx" line and supplies
                ' the provider name; the rest are "SDx" lines numbered from 1. Example: three
                ' diagnoses give PDx, SDx 1. and SDx 2.
                dsDiagCode = Lc_Business.SELECT_TABLE("DIAGCODE,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & drx("SEQ") & "' ORDER BY DIAGTYPE")
                If dsDiagCode.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To dsDiagCode.Tables(0).Rows.Count - 1
                        If j = 0 Then
                            icdProcedCode = "PDx : " & dsDiagCode.Tables(0).Rows(j).Item("DIAGCODE") & " " & dsDiagCode.Tables(0).Rows(j).Item("DESC_THAI")
                            provider = Lc_Business.SELECT_NAME_PROVIDER(dsDiagCode.Tables(0).Rows(j).Item("PROVIDER"))
                        Else
                            icdProcedCode = icdProcedCode & vbCrLf & "SDx : " & j.ToString & ". " & dsDiagCode.Tables(0).Rows(j).Item("DIAGCODE") & " " & dsDiagCode.Tables(0).Rows(j).Item("DESC_THAI")
                        End If

                    Next

                Else
                    icdProcedCode = "'"
                End If

                ' FIELD7 combines the chief complaint, the diagnosis lines and the diagnosing
                ' provider.
                drxD("FIELD7") = "อาการสำคัญ : " & drx("CHIEFCOMP") & vbCrLf & icdProcedCode & vbCrLf & "ผู้วินิจฉัย/รักษา : " & provider
                ' Drugs for the visit are listed as "n. name (amount)", one per line, or left
                ' empty when there are none.
                dsDrug = Lc_Business.SELECT_TABLE("DNAME,AMOUNT", "m_drug_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & drx("SEQ") & "'")
                If dsDrug.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To dsDrug.Tables(0).Rows.Count - 1
                        If j = 0 Then

                            drugName = (j + 1).ToString & ". " & dsDrug.Tables(0).Rows(j).Item("DNAME") & " (" & dsDrug.Tables(0).Rows(j).Item("AMOUNT") & ")"
                        Else
                            drugName = drugName & vbCrLf & (j + 1).ToString & ". " & dsDrug.Tables(0).Rows(j).Item("DNAME") & " (" & dsDrug.Tables(0).Rows(j).Item("AMOUNT") & ")"
                        End If


                    Next

                Else
                    drugName = ""
                End If
                ' All procedures of the visit, not only the clicked one, are listed as "n. code
                ' description".
                dsProced = Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & drx("SEQ") & "'")
                If dsProced.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To dsProced.Tables(0).Rows.Count - 1
                        If j = 0 Then
                            ProCodeName = (j + 1).ToString & ". " & dsProced.Tables(0).Rows(j).Item("PROCEDCODE") & " " & dsProced.Tables(0).Rows(j).Item("DESC_THA")
                        Else
                            ProCodeName = ProCodeName & vbCrLf & (j + 1).ToString & ". " & dsProced.Tables(0).Rows(j).Item("PROCEDCODE") & " " & dsProced.Tables(0).Rows(j).Item("DESC_THA")
                        End If
                    Next

                Else
                    ProCodeName = ""
                End If
                ' FIELD8 puts the drug list and the procedure list under their own headings.
                drxD("FIELD8") = "ยา : " & vbCrLf & drugName & vbCrLf & "หัตถการ : " & vbCrLf & ProCodeName


                ' FIELD9 shows cost, service price and amount paid as stored, without number
                ' formatting.
                drxD("FIELD9") = "ต้นทุน : " & drx("COST") & vbCrLf & "ค่าบริการ : " & drx("PRICE") & vbCrLf & "จ่ายจริง : " & drx("PAYPRICE")

                dsTable2.Rows.Add(drxD)
            Next

            ListView2.EndUpdate()

            ' The table is attached only after every visit row is added; an exception leaves dsRpt
            ' empty.
            dsRpt.Tables.Add(dsTable2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error003", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Opens rptDentalSelect over dsRpt.Tables(0), which holds whichever table DisplayData or
    ''' DisplayData2 built last.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim rView As New frmReportView
        Dim param As New ReportParameter("RateId")
        rView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalSelect.rdlc"

        rView.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name defined in the .rdlc file, or the
        ' report finds no data.
        CurrentReportDataSource.Name = "DataSet1"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            rView.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens rptServiceReport over dsRpt.Tables(0), filled by DisplayData2 when the detail list was
    ''' built.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rView As New frmReportView
        Dim param As New ReportParameter("RateId")
        rView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServiceReport.rdlc"

        rView.ReportViewer1.LocalReport.DataSources.Clear()
        ' This report expects its data source to be named DataSet20F, so the shared data source is
        ' renamed before it is added.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            rView.ShowDialog()
        End If
    End Sub
End Class
