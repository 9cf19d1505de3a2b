' Builds two listings of service providers and feeds each into a local RDLC report viewer. Load
' prepares both ListView column sets and binds active providers to cboPROVIDER. cmdProcess queries
' per-provider totals, and DisplayData fills ListView1 while building the table stored in dsRpt.
' Committing a provider choice fills txtPROVIDER and cboVHID; Button1 then runs Showdata2, whose
' DisplayData2 fills ListView2 and dsRpt2. Each print button reads Tables(0) of its data set, so
' it is enabled only after the matching query returns rows.
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmHomeDFT
    ''' <summary>
    ''' Holds the provider summary table built by DisplayData; cmdPrintReport1 binds its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the household table built by DisplayData2; cmdPrintReport2 binds its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Receives the person table each time a provider choice is committed and that provider has
    ''' persons.
    ''' </summary>
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared As Object, so Name and value are set late-bound. Both print handlers reuse this one
    ''' instance, overwriting its name and table each time.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    Private Sub frmHomeDFT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print handlers index Tables(0) of dsRpt and dsRpt2, which stay empty until a query
        ' has filled them.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            ' Width 0 hides the provider code while keeping it as subitem 1, so the later subitem
            ' positions still line up.
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภทบุคลากร", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวน อสม.", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนครัวเรือน", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details '// ชนิดของการแสดงข้อมูลแบบ Detail เหมือน Access Table
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 100, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 100, HorizontalAlignment.Center)
            .Columns.Add("ตำบล", 100, HorizontalAlignment.Center)
            .Columns.Add("เจ้าบ้าน", 120, HorizontalAlignment.Left)
            .Columns.Add("ประชากรชาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรหญิง", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรรวม", 100, HorizontalAlignment.Right)
        End With

        ListView2.View = View.Details '// ชนิดของการแสดงข้อมูลแบบ Detail เหมือน Access Table
        ListView2.GridLines = True

        Dim ds As DataSet
        ' The inner join to n_vhid keeps only active providers (STATUS_AF '1') that have at least
        ' one VHID row. GROUP BY collapses the duplicates so each provider appears once, with its
        ' display name built from prename, NAME and LNAME.
        ds = Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        ' With no rows the combo is left unbound, so txtPROVIDER stays empty and Showdata2 refuses
        ' to run.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If


    End Sub

    Dim tmpProvier As String = ""
    Dim tmpProvierName As String = ""
    Dim tmpProvierNameType As String = ""

    ''' <summary>
    ''' Convert.ToString turns Nothing into an empty string, and EscapeString escapes quote
    ''' characters so the value can sit inside the single-quoted literals of the WHERE clauses
    ''' below.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' One row per active provider. VHID_COUNT counts distinct VHIDs, and HID_COUNT counts
        ' distinct homes whose STATUS_AF is not '8'. The LEFT JOIN keeps VHIDs with no homes,
        ' giving 0. Example: 3 VHIDs linked to homes H1 and H2 (status 1) and H3 (status 8) give
        ' VHID_COUNT 3, HID_COUNT 2.
        ds = Lc_Business.SELECT_TABLE("A.PRENAME,A.NAME,A.LNAME,A.PROVIDERTYPE,REGISTERNO,A.PROVIDER,COUNT(DISTINCT(B.VHID)) AS VHID_COUNT, COUNT(DISTINCT(CASE WHEN C.STATUS_AF <> '8' THEN C.HID END)) AS HID_COUNT ", " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) LEFT JOIN m_home C ON(B.VHID = C.VHVID) ", " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' Counts query rows only; the total row DisplayData appends is not included.
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ' On an empty result dsRpt keeps whatever table an earlier run left, but the print
            ' button is disabled.
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes one ListView1 item per provider row plus a total row. In parallel it builds a
    ''' 13-column string table in which only FIELD1 to FIELD7 receive values, and places that table
    ''' in dsRpt for the first report.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim sp As String() = Nothing

        Dim dcFIELD1 As DataColumn
        Dim dcFIELD10 As DataColumn
        Dim dcFIELD11 As DataColumn
        Dim dcFIELD12 As DataColumn
        Dim dcFIELD13 As DataColumn
        Dim Row As DataRow
        Dim rRowNew As DataRow
        Dim dtReport As DataTable
        Dim lvItems As ListViewItem

        Dim vPrename As String = ""
        Dim vNo As String = ""
        Dim vProviderType As String = ""
        Dim vProvider As String = ""
        Dim vRegisterno As String = ""
        Dim vProviderName As String = ""
        Dim vNo_v As String = ""

        dtReport = New Data.DataTable
        dtReport.Clear()

        dcFIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))

        Dim dcFIELD2_2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dcFIELD3_3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dcFIELD4_4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dcFIELD5_5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dcFIELD6_6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dcFIELD7_7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dcFIELD8_8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dcFIELD9_9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        dcFIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dcFIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dcFIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dcFIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dtReport.Columns.Add(dcFIELD1)
        dtReport.Columns.Add(dcFIELD2_2)
        dtReport.Columns.Add(dcFIELD3_3)
        dtReport.Columns.Add(dcFIELD4_4)
        dtReport.Columns.Add(dcFIELD5_5)
        dtReport.Columns.Add(dcFIELD6_6)
        dtReport.Columns.Add(dcFIELD7_7)
        dtReport.Columns.Add(dcFIELD8_8)
        dtReport.Columns.Add(dcFIELD9_9)

        dtReport.Columns.Add(dcFIELD10)
        dtReport.Columns.Add(dcFIELD11)
        dtReport.Columns.Add(dcFIELD12)
        dtReport.Columns.Add(dcFIELD13)

        Dim v_pop_rp1_sum As Integer = 0
        Dim v_pop_rp2_sum As Integer = 0
        Dim v_pop_rp3_sum As Integer = 0
        Dim v_pop_rp4_sum As Integer = 0
        Dim v_pop_rp5_sum As Integer = 0
        Dim v_pop_rp6_sum As Integer = 0

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)

                vNo = (i + 1)

                lvItems = ListView1.Items.Add(vNo)

                ' Subitems must be added in the column order set up in Load: sequence, hidden
                ' code, name, type, VHID count, household count.
                If Not IsDBNull(Row("PROVIDER")) Then
                    lvItems.SubItems.Add(Row("PROVIDER"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(Row("PRENAME")) Then
                    vPrename = Lc_Business.SELECT_NAME_PRENAME(Row("PRENAME"))
                End If

                ' The same name string goes into FIELD4 of the report row below.
                lvItems.SubItems.Add(vPrename & Row("NAME") & " " & Row("LNAME")) 'ต้องใส่ ชื่อ-สกุล จากไฟล์ m_provider
                If Not IsDBNull(Row("PROVIDERTYPE")) Then
                    vProviderType = Lc_Business.SELECT_PROVIDERTYPE(Row("PROVIDERTYPE"))

                    lvItems.SubItems.Add(vProviderType) 'ประเภท
                Else
                    lvItems.SubItems.Add("-") 'ประเภท
                End If

                ' COUNT always yields a number, so CInt here does not meet DBNull.
                lvItems.SubItems.Add(CInt(Row("VHID_COUNT")).ToString("#,##0"))

                lvItems.SubItems.Add(CInt(Row("HID_COUNT")).ToString("#,##0"))

                ' Even indexes (the 1st, 3rd, 5th row) are tinted to stripe the grid.
                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If

                ' Running totals shown in the closing total row.
                v_pop_rp1_sum = v_pop_rp1_sum + CInt(Row("VHID_COUNT"))
                v_pop_rp2_sum = v_pop_rp2_sum + CInt(Row("HID_COUNT"))

                ' Empties dsRpt so that the single Add after the loop leaves this run's table as
                ' Tables(0).
                dsRpt.Tables.Clear()
                rRowNew = dtReport.NewRow

                ' Every row carries the same unit header. The abbreviated unit prefix is expanded
                ' to its full form.
                rRowNew("FIELD1") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                rRowNew("FIELD2") = "รายงานแสดงข้อมูล อสม. ครัวเรือน และประชากรที่รับผิดชอบ"
                rRowNew("FIELD3") = vNo
                rRowNew("FIELD4") = vPrename & Row("NAME") & " " & Row("LNAME")
                rRowNew("FIELD5") = vProviderType
                ' FIELD6 and FIELD7 store the raw counts; the string column type holds them
                ' without the thousands separator used in the grid.
                rRowNew("FIELD6") = Row("VHID_COUNT")
                rRowNew("FIELD7") = Row("HID_COUNT")

                dtReport.Rows.Add(rRowNew)

            Next

            ' The total row exists only in the grid, not in dtReport. Its label sits in column 3
            ' (the type column), just left of the two sums.
            lvItems = ListView1.Items.Add("")
            lvItems.SubItems.Add("")
            lvItems.SubItems.Add("")
            lvItems.SubItems.Add("รวม")
            lvItems.SubItems.Add(v_pop_rp1_sum.ToString("#,##0"))
            lvItems.SubItems.Add(v_pop_rp2_sum.ToString("#,##0"))
            ' Added once after the loop, so the report gets every provider row in query order.
            dsRpt.Tables.Add(dtReport)

            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception in the loop is shown in a message box instead of reaching the click
            ' handler.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, not on the SelectedValue assignment in
    ''' Load. txtPROVIDER then holds the code that Showdata2 checks and DisplayData2 puts in its
    ''' header.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        Dim ds As DataSet

        ' Lists the persons who are VHIDs of the chosen provider, one row per PID, ordered by the
        ' stored NAME and LNAME.
        ds = Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN  n_vhid C ON(A.PID = C.VHID)   ", "WHERE C.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "' GROUP BY PID ORDER BY NAME, LNAME ")

        Dim dcFIELD1 As DataColumn
        Dim dcFIELD2 As DataColumn

        Dim Row As DataRow
        Dim rRowNew As DataRow
        Dim dtReport As DataTable
        Dim vData As String = ""
        dtReport = New Data.DataTable
        dtReport.Clear()

        dcFIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcFIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtReport.Columns.Add(dcFIELD1)
        dtReport.Columns.Add(dcFIELD2)

        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)
                rRowNew = dtReport.NewRow
                ' FIELD1 is the combo text: prename text plus NAME and LNAME passed through
                ' ModEnCrypt.Decode. FIELD2 is the PID that Showdata2 uses as the B.VHID filter.
                rRowNew("FIELD1") = Lc_Business.SELECT_NAME_PRENAME(Row("PRENAME")) & ModEnCrypt.Decode(Row("NAME")) & " " & ModEnCrypt.Decode(Row("LNAME"))
                rRowNew("FIELD2") = Row("PID")
                dtReport.Rows.Add(rRowNew)
            Next
            ' dsRpt3 gains a table only when the provider has persons.
            dsRpt3.Tables.Add(dtReport)
        End If

        ' The combo is bound even when the table is empty.
        With cboVHID
            .DataSource = dtReport
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        Call Showdata2()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Validates the provider, optionally narrows to one VHID, queries households, and hands rows
    ''' to DisplayData2.
    ''' </summary>
    Private Sub Showdata2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' txtPROVIDER is filled only by the provider selection handler, so this stops a run before
        ' any provider is chosen.
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim vVHID As String = ""
        ' With chkVHID ticked only the VHID picked in cboVHID is included; otherwise every VHID of
        ' the provider is.
        If chkVHID.Checked = True Then
            vVHID = " AND B.VHID = '" & SqlText(cboVHID.SelectedValue) & "'"
        End If

        ' Returns one row per household. The inner join to m_person drops homes with no persons.
        ' M_COUNT and F_COUNT count DISCHARGE '9' persons of SEX '1' or '2' whose STATUS_AF is not
        ' '8'. ALL_COUNT checks only DISCHARGE, so it can exceed M+F: a man (status 1) and a woman
        ' (status 8), both DISCHARGE '9', give 1, 0, 2. The +0 sorts numerically, putting village
        ' 10 after 9.
        ds = Lc_Business.SELECT_TABLE("C.HID,B.VHID,HEADID,C.CHANGWAT,C.AMPUR,C.TAMBON,C.HOUSE,FORMAT(C.VILLAGE,0) AS VILLAGE,IFNULL(HEADID,'') AS HEADID,COUNT(DISTINCT(CASE WHEN D.SEX = '1' AND D.STATUS_AF <> '8' AND D.DISCHARGE = '9' THEN D.PID END)) AS m_COUNT,COUNT(DISTINCT(CASE WHEN D.SEX = '2' AND D.STATUS_AF <> '8' AND D.DISCHARGE = '9' THEN D.PID END)) AS F_COUNT,COUNT(DISTINCT(CASE WHEN D.DISCHARGE = '9' THEN D.PID END)) AS ALL_COUNT", " m_provider A JOIN n_vhid B ON(A.PROVIDER = B.PROVIDER) LEFT JOIN m_home C ON(B.VHID = C.VHVID) JOIN m_person D ON(C.HID = D.HID) ", " WHERE A.STATUS_AF = '1'  AND A.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "'" & vVHID & " GROUP BY D.HID ORDER BY C.TAMBON+0,C.VILLAGE+0  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' Label1 is shared with the summary view and is overwritten here.
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one item per household, with no total row, and builds a matching report
    ''' table in dsRpt2 whose FIELD1 to FIELD10 receive values.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim sp As String() = Nothing

        Dim dcFIELD1 As DataColumn
        Dim dcFIELD10 As DataColumn
        Dim dcFIELD11 As DataColumn
        Dim dcFIELD12 As DataColumn
        Dim dcFIELD13 As DataColumn
        Dim Row As DataRow
        Dim rRowNew As DataRow
        Dim dtReport As DataTable
        Dim lvItems As ListViewItem

        dtReport = New Data.DataTable
        dtReport.Clear()

        dcFIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))

        Dim dcFIELD2_2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dcFIELD3_3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dcFIELD4_4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dcFIELD5_5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dcFIELD6_6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dcFIELD7_7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dcFIELD8_8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dcFIELD9_9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        dcFIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dcFIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dcFIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dcFIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))


        dtReport.Columns.Add(dcFIELD1)
        dtReport.Columns.Add(dcFIELD2_2)
        dtReport.Columns.Add(dcFIELD3_3)
        dtReport.Columns.Add(dcFIELD4_4)
        dtReport.Columns.Add(dcFIELD5_5)
        dtReport.Columns.Add(dcFIELD6_6)
        dtReport.Columns.Add(dcFIELD7_7)
        dtReport.Columns.Add(dcFIELD8_8)
        dtReport.Columns.Add(dcFIELD9_9)

        dtReport.Columns.Add(dcFIELD10)
        dtReport.Columns.Add(dcFIELD11)
        dtReport.Columns.Add(dcFIELD12)
        dtReport.Columns.Add(dcFIELD13)


        Dim v_rp1_sum As Integer = 0
        Dim v_rp2_sum As Integer = 0
        Dim v_rp3_sum As Integer = 0
        Dim v_rp4_sum As Integer = 0
        Dim v_rp5_sum As Integer = 0
        Dim v_rp6_sum As Integer = 0

        Dim vChangwat_name As String = ""
        Dim vAmpur_name As String = ""
        Dim vTambol_name As String = ""
        Dim vAddress As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)

                vChangwat_name = Lc_Business.SELECT_NAME_PROVINCE(Row("CHANGWAT").ToString)
                vAmpur_name = Lc_Business.SELECT_NAME_AMPHUR(Row("CHANGWAT").ToString, Row("AMPUR").ToString)
                vTambol_name = Lc_Business.SELECT_NAME_TAMBOL(Row("CHANGWAT").ToString, Row("AMPUR").ToString, Row("TAMBON").ToString)
                ' The village is cast to Integer so that "#0" prints it without grouping or
                ' decimals.
                vAddress = Row("HOUSE").ToString & " ม." & CInt(Row("VILLAGE")).ToString("#0") & " ต." & vTambol_name & ""

                lvItems = ListView2.Items.Add(i + 1)
                lvItems.SubItems.Add(Row("HOUSE"))
                ' VILLAGE already arrives as text formatted by FORMAT in the query.
                lvItems.SubItems.Add(Row("VILLAGE"))
                lvItems.SubItems.Add(vTambol_name)
                ' HEADID comes through IFNULL, so an empty string rather than DBNull is passed
                ' when a home has no head.
                lvItems.SubItems.Add(Lc_Business.SELECT_NAME_PID(Row("HEADID")))
                ' The query alias is m_COUNT; DataRow lookup falls back to a case-insensitive
                ' match, so "M_COUNT" still resolves.
                lvItems.SubItems.Add(CInt(Row("M_COUNT")).ToString("#,##0"))
                lvItems.SubItems.Add(CInt(Row("F_COUNT")).ToString("#,##0"))
                lvItems.SubItems.Add(CInt(Row("ALL_COUNT")).ToString("#,##0"))

                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If

                ' Emptied so the Add after the loop leaves this run's table as Tables(0).
                dsRpt2.Tables.Clear()
                rRowNew = dtReport.NewRow
                rRowNew("FIELD1") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode)
                ' The header reads chkVHID and cboVHID at display time, which names the single
                ' VHID when the list was filtered.
                If chkVHID.Checked = True Then
                    rRowNew("FIELD2") = "เจ้าหน้าที่ผู้ดูแล : " & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & "  อสม. : " & cboVHID.Text
                ElseIf chkVHID.Checked = False Then
                    rRowNew("FIELD2") = "เจ้าหน้าที่ผู้ดูแล : " & Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)
                End If


                ' The integer sequence is stored as text in the string column.
                rRowNew("FIELD3") = (i + 1)
                rRowNew("FIELD4") = Row("HOUSE")
                rRowNew("FIELD5") = Row("VILLAGE")
                rRowNew("FIELD6") = vTambol_name
                rRowNew("FIELD7") = Lc_Business.SELECT_NAME_PID(Row("HEADID"))
                rRowNew("FIELD8") = Row("M_COUNT")
                rRowNew("FIELD9") = Row("F_COUNT")
                rRowNew("FIELD10") = Row("ALL_COUNT")

                dtReport.Rows.Add(rRowNew)
            Next

            ListView2.EndUpdate()
            ' Added after EndUpdate; an exception earlier in the loop skips this Add.
            dsRpt2.Tables.Add(dtReport)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads rptFDT_person1.rdlc from the Reports folder under the startup path and binds
    ''' dsRpt.Tables(0) as the data source.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim reportView As New frmReportView
        Dim ReportParameter1 As New ReportParameter("RateId")

        reportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_person1.rdlc"
        ' Clearing first leaves exactly one data source on the new viewer.
        reportView.ReportViewer1.LocalReport.DataSources.Clear()

        ' A ReportDataSource binds by name, so "DataSet20F" must equal the data set name defined
        ' in the RDLC file.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        reportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' When strForTest is "1" the viewer is configured but never shown.
        If strForTest = "1" Then
        Else
            reportView.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Same as the first print handler, but with rptFDT_person3.rdlc and the household table from
    ''' dsRpt2 under the same data source name.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim reportView As New frmReportView
        Dim ReportParameter1 As New ReportParameter("RateId")

        reportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_person3.rdlc"
        reportView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' Assigning the table to the shared instance replaces whatever the other report last
        ' bound.
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        reportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        If strForTest = "1" Then
        Else
            reportView.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens frmVHID_Gis modally; nothing on this form is read or changed afterwards.
    ''' </summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click

        Dim rPt As New frmVHID_Gis
        rPt.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens frmAddVHID modally. The lists are not re-queried when it closes, so processing must be
    ''' run again to see changes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim rPt As New frmAddVHID
        rPt.ShowDialog()
    End Sub
End Class
