' Lists palliative patients under follow-up for each health provider and prints them through local
' RDLC reports. cmdProcess_Click runs a grouped count per provider, and DisplayData shows it in
' ListView1 with a totals row and copies it into dsRpt for the first report. Committing a provider
' in cboPROVIDER stores its code in txtPROVIDER and fills cboVHID with the persons linked to that
' provider. Button1 then calls ShowData2, whose filtered patient query DisplayData2 shows in
' ListView2 and copies into dsRpt2 for the second report. Each print button is enabled only after
' its list has rows, and both print handlers bind their table through the shared
' CurrentReportDataSource under the name DataSet20F.
Imports Microsoft.Reporting.WinForms

Public Class frmDFT_Palliative
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-provider table built by DisplayData. cmdPrintReport1_Click reads its
    ''' Tables(0), so it has content only after a process run that returned rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the patient detail table built by DisplayData2. cmdPrintReport2_Click reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Receives the person table built in cboPROVIDER_SelectionChangeCommitted. One more table is
    ''' added on each provider choice that returns persons.
    ''' </summary>
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object bound late. Both print handlers reuse this one
    ''' instance and overwrite its Name and Value before adding it to the viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes, so O'Neil becomes O''Neil and a\b becomes a\\b. Convert.ToString turns Nothing into
    ''' an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmDFT_Palliative_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The print buttons start disabled so that no report can be opened before dsRpt or dsRpt2
        ' holds a table.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            ' A width of zero hides the provider code while keeping it in subitem 1 of each row.
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภทบุคลากร", 200, HorizontalAlignment.Left)
            .Columns.Add("ครัวเรือน", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("ผู้ป่วยอาการคงที่", 120, HorizontalAlignment.Right)
            .Columns.Add("ผู้ป่วยอาการไม่คงที่", 120, HorizontalAlignment.Right)
            .Columns.Add("ผู้ป่วยระยะสุดท้าย", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Hidden ROWID column, filled with the item's main text in DisplayData2. DisplayData2
            ' must add its subitems in the order of these columns.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("การเคลื่อนไหว", 120, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรม/อาการของโรค", 150, HorizontalAlignment.Center)
            .Columns.Add("กิจวัตร", 120, HorizontalAlignment.Center)
            .Columns.Add("อาหาร", 120, HorizontalAlignment.Center)
            .Columns.Add("ความรู้สึกตัว", 120, HorizontalAlignment.Center)
            .Columns.Add("ระดับคะแนน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 150, HorizontalAlignment.Left)
            .Columns.Add("อสม.", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ดูแล", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' SELECT_TABLE is called with a column list, a FROM clause with joins, and a WHERE tail.
        ' The join to n_vhid keeps only active providers that have at least one linked row there.
        ' GROUP BY A.PROVIDER collapses them to one entry each, ordered by provider type.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", _
                                           " m_provider A" & _
                                           " JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER)" & _
                                           " JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) " _
                                           , " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER " & _
                                            "ORDER BY A.PROVIDERTYPE  ")
        ' With no provider rows the combo is left unbound. No selection event can then fill
        ' txtPROVIDER, so Button1 keeps refusing to run.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                ' The provider code is the value that the selection handler copies to txtPROVIDER
                ' and that ShowData2 uses as its filter.
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Builds the per-provider summary. Each provider joins through n_vhid to the homes it covers,
    ''' to their persons, and to those persons' palliative records.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' COUNT(DISTINCT) counts each household and person once, even when a person has several
        ' palliative rows. The three CASE columns split persons by score: above 70 into ABC1, over
        ' 30 up to 70 into ABC2, and 0 to 30 into ABC3, so a score of 55 lands only in ABC2.
        ' SCORE+0 makes the database compare the score as a number rather than as text.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PRENAME,A.NAME,A.LNAME,A.PROVIDERTYPE,REGISTERNO,A.PROVIDER,COUNT(DISTINCT(D.HID)) AS HID_COUNT," & _
                                              "COUNT(DISTINCT(D.PID)) AS TAGET," & _
                                              "COUNT(DISTINCT(CASE WHEN  SCORE+0 > 70 THEN D.PID END)) AS ABC1," & _
                                              "COUNT(DISTINCT(CASE WHEN  SCORE+0 > 30 AND SCORE <= 70 THEN D.PID END)) AS ABC2," & _
                                              "COUNT(DISTINCT(CASE WHEN  SCORE+0 >= 0 AND SCORE <= 30 THEN D.PID END)) AS ABC3",
                                               " m_provider A" & _
                                               " JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) " & _
                                               " JOIN m_home C ON(B.VHID = C.VHVID)" & _
                                               " LEFT JOIN m_person D ON(C.HID = D.HID)" & _
                                               " JOIN n_palliative E ON(D.PID = E.PID) ", _
                                                " WHERE A.STATUS_AF = '1'  " & _
                                                " AND D.STATUS_AF = '1'  " & _
                                                " AND E.STATUS_AF = '1'  " & _
                                                " AND  DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & _
                                                "  GROUP BY A.PROVIDER " & _
                                                "ORDER BY A.PROVIDERTYPE  ")
        ' Only a non-empty result reaches DisplayData and enables printing. An empty result clears
        ' the previous list and disables printing.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per provider plus a final totals item. The same loop builds a
    ''' matching report table dtz, so the screen and the printed report share row numbers and
    ''' counts.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr As String() = Nothing
        Dim ColumnArea2 As DataColumn
        Dim ColumnArea3 As DataColumn
        Dim ColumnArea4 As DataColumn
        Dim ColumnArea5 As DataColumn
        Dim ColumnArea6 As DataColumn
        Dim ColumnArea7 As DataColumn
        Dim ColumnArea8 As DataColumn
        Dim ColumnArea9 As DataColumn
        Dim ColumnArea10 As DataColumn
        Dim ColumnArea11 As DataColumn
        Dim ColumnArea12 As DataColumn
        Dim ColumnArea13 As DataColumn
        Dim ColumnArea14 As DataColumn
        Dim ColumnArea15 As DataColumn
        Dim ColumnArea16 As DataColumn
        Dim ColumnArea17 As DataColumn

        Dim item1 As ListViewItem

        Dim No As String = ""
        Dim targetsAll As Integer
        Dim targets1 As Integer
        Dim targets2 As Integer
        Dim targets3 As Integer
        Dim targets4 As Integer
        Dim targets5 As Integer

        Dim tmpPrenameCode As String = ""
        Dim tmpName As String = ""
        Dim tmpLname As String = ""
        Dim tmpHcode As String = ""
        Dim tmpPROVIDER As String = ""
        Dim tmpProvidertype As String = ""
        Dim tmpRegisterNo As String = ""
        Dim tmpHid_count As String = ""

        Dim tmpCount_All As String = ""
        Dim tmpCount_A As String = ""
        Dim tmpCount_B As String = ""
        Dim tmpCount_C As String = ""

        Dim tmpCount_Al_1 As Integer = 0

        ' Sixteen string columns named FIELD1 to FIELD16 are created, and the loop below fills
        ' FIELD1 to FIELD10.
        Dim dtz As DataTable = New DataTable
        dtz.Clear()

        ColumnArea2 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        ColumnArea9 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        ColumnArea10 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        ColumnArea11 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        ColumnArea12 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        ColumnArea13 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        ColumnArea14 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        ColumnArea15 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        ColumnArea16 = New DataColumn("FIELD9", System.Type.GetType("System.String"))

        ColumnArea3 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        ColumnArea4 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        ColumnArea5 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        ColumnArea6 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        ColumnArea7 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        ColumnArea8 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        ColumnArea17 = New DataColumn("FIELD16", System.Type.GetType("System.String"))

        dtz.Columns.Add(ColumnArea2)
        dtz.Columns.Add(ColumnArea9)
        dtz.Columns.Add(ColumnArea10)
        dtz.Columns.Add(ColumnArea11)
        dtz.Columns.Add(ColumnArea12)
        dtz.Columns.Add(ColumnArea13)
        dtz.Columns.Add(ColumnArea14)
        dtz.Columns.Add(ColumnArea15)
        dtz.Columns.Add(ColumnArea16)

        dtz.Columns.Add(ColumnArea3)
        dtz.Columns.Add(ColumnArea4)
        dtz.Columns.Add(ColumnArea5)
        dtz.Columns.Add(ColumnArea6)
        dtz.Columns.Add(ColumnArea7)
        dtz.Columns.Add(ColumnArea8)
        dtz.Columns.Add(ColumnArea17)

        ' Running totals for the footer row: targets1 holds persons, targets2 to targets4 the
        ' three score bands, and targets5 households.
        targets2 = 0
        targets3 = 0
        targets4 = 0
        targets5 = 0

        targets1 = 0
        targetsAll = 0
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim rowDetailArea0 As DataRow
                rowDetailArea0 = ds.Tables(0).Rows(i)

                ' No is the 1-based display number, converted to text here and reused as FIELD3,
                ' so the report numbers its rows like the list.
                No = i + 1

                item1 = ListView1.Items.Add(No)


                ' Subitem 1 is the hidden PROVIDER column. A null code still adds an empty subitem
                ' so the later columns stay aligned.
                If Not IsDBNull(rowDetailArea0("PROVIDER")) Then
                    item1.SubItems.Add(rowDetailArea0("PROVIDER"))
                Else
                    item1.SubItems.Add("")
                End If

                ' The title text is looked up from the PRENAME code. When the code is null,
                ' tmpPrenameCode keeps the value it held from the previous row.
                If Not IsDBNull(rowDetailArea0("PRENAME")) Then
                    tmpPrenameCode = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rowDetailArea0("PRENAME"))
                End If
                item1.SubItems.Add(tmpPrenameCode & rowDetailArea0("NAME") & " " & rowDetailArea0("LNAME"))
                ' The provider type code is turned into its display name, and a null code shows a
                ' dash on screen.
                If Not IsDBNull(rowDetailArea0("PROVIDERTYPE")) Then
                    tmpProvidertype = ClsBusiness.Lc_Business.SELECT_PROVIDERTYPE(rowDetailArea0("PROVIDERTYPE"))
                    item1.SubItems.Add(tmpProvidertype)
                Else
                    item1.SubItems.Add("-")
                End If

                ' The counts come from COUNT, so they are not null here. The #,##0 format groups
                ' thousands, so 1234 shows as 1,234.
                item1.SubItems.Add(CInt(rowDetailArea0("HID_COUNT")).ToString("#,##0"))
                item1.SubItems.Add(CInt(rowDetailArea0("TAGET")).ToString("#,##0"))
                item1.SubItems.Add(CInt(rowDetailArea0("ABC1")).ToString("#,##0"))
                item1.SubItems.Add(CInt(rowDetailArea0("ABC2")).ToString("#,##0"))
                item1.SubItems.Add(CInt(rowDetailArea0("ABC3")).ToString("#,##0"))
                ' Index is 0-based, so the first, third and fifth rows shown get the MintCream
                ' background.
                If item1.Index Mod 2 = 0 Then
                    item1.BackColor = Color.MintCream
                End If

                ' The raw counts are summed, not the formatted text, so the footer totals use the
                ' same numbers as the rows.
                targets1 = targets1 + CInt(rowDetailArea0("TAGET"))
                targets2 = targets2 + CInt(rowDetailArea0("ABC1"))
                targets3 = targets3 + CInt(rowDetailArea0("ABC2"))
                targets4 = targets4 + CInt(rowDetailArea0("ABC3"))
                targets5 = targets5 + CInt(rowDetailArea0("HID_COUNT"))

                ' Emptying dsRpt before the table is added after the loop keeps Tables(0), which
                ' cmdPrintReport1_Click reads, pointing at this run's table. The clear repeats on
                ' every row, but only the state after the loop matters.
                dsRpt.Tables.Clear()

                Dim drow1 As DataRow = dtz.NewRow
                ' FIELD1 repeats the unit header on every row: the name looked up for vHcode, with
                ' the abbreviation รพ.สต. written out in full. FIELD2 carries the report title.
                drow1.Item("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drow1.Item("FIELD2") = "รายงานจำนวนผู้ป่วยที่ต้องติดตามจำแนกตามผู้ดูแล"

                drow1.Item("FIELD3") = No
                drow1.Item("FIELD4") = tmpPrenameCode & rowDetailArea0("NAME") & " " & rowDetailArea0("LNAME")
                drow1.Item("FIELD5") = tmpProvidertype
                ' FIELD6 to FIELD9 take the counts unformatted, and FIELD10 holds the person
                ' total.
                drow1.Item("FIELD6") = rowDetailArea0("HID_COUNT")
                drow1.Item("FIELD7") = rowDetailArea0("ABC1")
                drow1.Item("FIELD8") = rowDetailArea0("ABC2")
                drow1.Item("FIELD9") = rowDetailArea0("ABC3")
                drow1.Item("FIELD10") = rowDetailArea0("TAGET")

                dtz.Rows.Add(drow1)
            Next
            ' The table is attached only after every row has been added.
            dsRpt.Tables.Add(dtz)
            ListView1.EndUpdate()

            ' The totals item is added after EndUpdate as the last row. Its label sits in the
            ' provider-type column, and its figures line up with the household, person and three
            ' band columns.
            item1 = ListView1.Items.Add("")
            item1.SubItems.Add("")
            item1.SubItems.Add("")
            item1.SubItems.Add("รวม")
            item1.SubItems.Add(targets5.ToString("#,##0"))
            item1.SubItems.Add(targets1.ToString("#,##0"))
            item1.SubItems.Add(targets2.ToString("#,##0"))
            item1.SubItems.Add(targets3.ToString("#,##0"))
            item1.SubItems.Add(targets4.ToString("#,##0"))

        Catch ex As Exception
            ' A failure in the loop is reported with the caption Error002, and the rows added so
            ' far stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the first RDLC report on the summary built by DisplayData. It reads dsRpt.Tables(0),
    ''' so it relies on the button being enabled only after that table exists.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim myModalForm As frmReportView = New frmReportView()
        Dim _ReportParameter As ReportParameter
        _ReportParameter = New ReportParameter("RateId")
        myModalForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_Palliative1.rdlc"

        ' Removing earlier sources first leaves the viewer with the single source added below.
        myModalForm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"  'Name of the report dataset in our .RDLC file
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        myModalForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' When ClsLicense.strForTest is "1", the viewer is fully configured but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            myModalForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user commits a provider choice. The provider code is copied to txtPROVIDER,
    ''' which Button1 checks and ShowData2 filters by, and cboVHID is refilled with the persons
    ''' linked to that provider through n_vhid.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue

        ' Persons qualify when their PID appears as a VHID under the chosen provider. GROUP BY PID
        ' keeps each person once even if the left join to m_home matches several homes. The
        ' provider value passes through SqlText before it is placed inside quotes.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME",
                                             "m_person A" &
                                             " LEFT JOIN m_home B ON(A.PID = B.VHVID)" &
                                             " JOIN  n_vhid C ON(A.PID = C.VHID)  " & _
                                            " ",
                                            "WHERE C.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "' " &
                                            "GROUP BY PID " &
                                            "ORDER BY NAME, LNAME ")
        ' dte is built even when the query returns nothing, so cboVHID is then bound to a table
        ' with no rows.
        Dim dte As DataTable = New DataTable
        Dim ColumnArea2 As DataColumn
        Dim ColumnArea9 As DataColumn

        Dim targets3 As Integer
        Dim targets4 As Integer

        Dim tmpHname As String = ""

        dte.Clear()

        ' FIELD1 holds the display name and FIELD2 the PID, for the combo binding below.
        ColumnArea2 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        ColumnArea9 = New DataColumn("FIELD2", System.Type.GetType("System.String"))

        dte.Columns.Add(ColumnArea2)
        dte.Columns.Add(ColumnArea9)


        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow
                row = ds.Tables(0).Rows(i)

                Dim drow As DataRow = dte.NewRow

                ' The name parts go through Decode before use, while PRENAME is turned into its
                ' title text by lookup.
                drow.Item("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME")) & Decode(row("NAME")) & " " & Decode(row("LNAME"))

                drow.Item("FIELD2") = row("PID")

                dte.Rows.Add(drow)
            Next
            dsRpt3.Tables.Add(dte)
        End If

        ' The PID becomes cboVHID's value, which ShowData2 compares with D.VHID when chkVHID is
        ' checked. The first person is preselected.
        With cboVHID
            .DataSource = dte
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Guards ShowData2. Without a committed provider, txtPROVIDER is empty and the detail query
    ''' would have no provider to filter by.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ShowData2()

    End Sub
    ''' <summary>
    ''' Builds the filtered patient query for the provider in txtPROVIDER and hands the result to
    ''' DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim strPeriod As String = ""
        Dim strPeriod_o As String = ""
        Dim strScore_o As String = ""

        ' With CheckBox2 ticked, ComboBox1's index picks one score band, matching the summary's
        ' ABC1, ABC2 and ABC3 bands: index 0 is above 70, index 1 is over 30 up to 70, and index 2
        ' is 0 to 30. Any other index, such as -1 with nothing selected, adds no score filter.
        If CheckBox2.Checked = True Then
            If ComboBox1.SelectedIndex = 0 Then
                'ผู้ป่วยที่มีอาการคงที่
                strScore_o = " AND SCORE+0 > 70 "
            ElseIf ComboBox1.SelectedIndex = 1 Then
                'ผู้ป่วยที่มีอาการไม่คงที่
                strScore_o = " AND (SCORE+0 > 30 AND SCORE <= 70)"
            ElseIf ComboBox1.SelectedIndex = 2 Then
                'ผู้ป่วยระยะสุดท้าย
                strScore_o = " AND (SCORE+0 >= 0 AND SCORE <= 30) "
            End If
        Else
            strScore_o = ""
        End If

        ' Printing is switched off before the query, so it comes back on only when this run
        ' returns rows.
        cmdPrintReport2.Enabled = False

        Dim strVHID As String = ""
        Dim strDate_01 As String = ""

        ' The volunteer filter narrows the results to homes whose VHVID is the person chosen in
        ' cboVHID.
        If chkVHID.Checked = True Then
            strVHID = " AND D.VHID = '" & SqlText(cboVHID.SelectedValue) & "'"
        Else
            strVHID = ""
        End If

        ' Palliative records join to the person, to that person's home, and to the n_vhid row for
        ' the home's VHVID, so D.PROVIDER is the provider responsible for the home. Rows with a
        ' score of '0' are dropped, and the same discharge and type-area conditions as the summary
        ' apply. Both optional filter fragments are placed inside the WHERE, before ORDER BY.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,F1,F2,F3,F4,F5,SCORE,C.VHVID,D.PROVIDER,IFNULL(A.CARE_GIVER,'') AS CARE_GIVER ",
                                                 "n_palliative A" &
                                                 " JOIN m_person B ON(A.PID = B.PID)" &
                                                 " JOIN m_home C ON(B.HID = C.HID) " &
                                                 " JOIN n_vhid D ON(C.VHVID = D.VHID) ",
                                                 "WHERE A.STATUS_AF = '1' " &
                                                 " AND SCORE <> '0' " & strVHID & strScore_o & "  AND DISCHARGE = '9' " & _
                                                " AND TYPEAREA IN('1','3','5') AND D.PROVIDER = '" & SqlText(txtPROVIDER.Text) & "' " &
                                                " ORDER BY NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count uses thousands grouping, so 1250 rows show as 1,250.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        ' Restores the wait cursor set at the start, after either branch.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows each patient row in ListView2 and, in the same pass, builds a twenty-column report row
    ''' in dtz for dsRpt2. Subitems must be added in the column order set up in Load.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strArr As String() = Nothing
        Dim ColumnArea3 As DataColumn
        Dim ColumnArea4 As DataColumn
        Dim ColumnArea5 As DataColumn
        Dim ColumnArea6 As DataColumn
        Dim ColumnArea7 As DataColumn
        Dim ColumnArea8 As DataColumn
        Dim ColumnArea9 As DataColumn

        Dim ColumnArea10 As DataColumn
        Dim ColumnArea11 As DataColumn
        Dim ColumnArea12 As DataColumn
        Dim ColumnArea13 As DataColumn
        Dim ColumnArea14 As DataColumn
        Dim ColumnArea15 As DataColumn
        Dim ColumnArea16 As DataColumn
        Dim ColumnArea17 As DataColumn
        Dim ColumnArea18 As DataColumn
        Dim ColumnArea19 As DataColumn
        Dim ColumnArea20 As DataColumn
        Dim ColumnArea21 As DataColumn
        Dim ColumnArea22 As DataColumn

        Dim tmpAge As String = ""

        Dim tmpPrenameCode As String = ""
        Dim tmpName As String = ""
        Dim tmpLname As String = ""
        Dim tmpHcode As String = ""
        Dim tmpPROVIDER As String = ""
        Dim tmpPROVIDER_NAME As String = ""

        Dim tmpCID As String = ""
        Dim tmpAddress As String = ""
        Dim tmpDate As String = ""

        Dim tmpF1 As String = ""
        Dim tmpF2 As String = ""
        Dim tmpF3 As String = ""
        Dim tmpF4 As String = ""
        Dim tmpF5 As String = ""

        Dim tmpVHVID As String = ""

        Dim tmpNowCal As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim tmpBirthday As Date
        Dim tmpBDay As String = ""

        ' FIELD1 to FIELD20 are string columns, and the loop fills FIELD1 to FIELD16.
        Dim dtz As DataTable = New DataTable
        dtz.Clear()


        ColumnArea3 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        ColumnArea4 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        ColumnArea5 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        ColumnArea6 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        ColumnArea7 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        ColumnArea8 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        ColumnArea9 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        ColumnArea10 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        ColumnArea11 = New DataColumn("FIELD9", System.Type.GetType("System.String"))

        ColumnArea12 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        ColumnArea13 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        ColumnArea14 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        ColumnArea15 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        ColumnArea16 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        ColumnArea17 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        ColumnArea18 = New DataColumn("FIELD16", System.Type.GetType("System.String"))
        ColumnArea19 = New DataColumn("FIELD17", System.Type.GetType("System.String"))
        ColumnArea20 = New DataColumn("FIELD18", System.Type.GetType("System.String"))
        ColumnArea21 = New DataColumn("FIELD19", System.Type.GetType("System.String"))
        ColumnArea22 = New DataColumn("FIELD20", System.Type.GetType("System.String"))

        dtz.Columns.Add(ColumnArea3)
        dtz.Columns.Add(ColumnArea4)
        dtz.Columns.Add(ColumnArea5)
        dtz.Columns.Add(ColumnArea6)
        dtz.Columns.Add(ColumnArea7)
        dtz.Columns.Add(ColumnArea8)
        dtz.Columns.Add(ColumnArea9)
        dtz.Columns.Add(ColumnArea10)
        dtz.Columns.Add(ColumnArea11)
        dtz.Columns.Add(ColumnArea12)
        dtz.Columns.Add(ColumnArea13)
        dtz.Columns.Add(ColumnArea14)
        dtz.Columns.Add(ColumnArea15)
        dtz.Columns.Add(ColumnArea16)
        dtz.Columns.Add(ColumnArea17)
        dtz.Columns.Add(ColumnArea18)
        dtz.Columns.Add(ColumnArea19)
        dtz.Columns.Add(ColumnArea20)
        dtz.Columns.Add(ColumnArea21)
        dtz.Columns.Add(ColumnArea22)

        tmpBDay = ""
        tmpName = ""
        tmpF5 = ""
        tmpPrenameCode = ""
        tmpHcode = ""
        tmpF1 = ""
        tmpF2 = ""
        tmpF3 = ""
        tmpF4 = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim rowDetailArea0 As DataRow
                rowDetailArea0 = ds.Tables(0).Rows(i)

                ' Clearing dsRpt2 on each row leaves Tables(0) free for the table added after the
                ' loop, which cmdPrintReport2_Click reads.
                dsRpt2.Tables.Clear()
                Dim drowArea1 As DataRow = dtz.NewRow

                Dim item1 As ListViewItem

                ' ROWID becomes the item's main text, shown in the hidden first column.
                If Not IsDBNull(rowDetailArea0("ROWID")) Then
                    item1 = ListView2.Items.Add(rowDetailArea0("ROWID"))
                Else
                    item1 = ListView1.Items.Add("")
                End If

                ' A missing PID or HN shows a dash in its cell.
                If Not IsDBNull(rowDetailArea0("PID")) Then
                    item1.SubItems.Add(rowDetailArea0("PID"))
                Else
                    item1.SubItems.Add("-")
                End If

                If Not IsDBNull(rowDetailArea0("HN")) Then
                    item1.SubItems.Add(rowDetailArea0("HN"))
                Else
                    item1.SubItems.Add("-")
                End If

                ' Decode is tried on the stored CID. If it throws, the cell shows an error text,
                ' the report gets an empty CID, and the listing carries on with the next field.
                If Not IsDBNull(rowDetailArea0("CID")) Then
                    Try
                        item1.SubItems.Add(Decode(rowDetailArea0("CID")))
                        tmpCID = Decode(rowDetailArea0("CID"))
                    Catch ex As Exception
                        item1.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    item1.SubItems.Add("-")
                End If

                If Not IsDBNull(rowDetailArea0("PRENAME")) Then
                    tmpPrenameCode = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rowDetailArea0("PRENAME"))
                End If
                ' Name and surname are decoded together. A failure in either shows the error text
                ' and leaves the report name empty.
                Try
                    item1.SubItems.Add(tmpPrenameCode & Decode(rowDetailArea0("NAME")) & " " & Decode(rowDetailArea0("LNAME")))
                    tmpName = tmpPrenameCode & Decode(rowDetailArea0("NAME")) & " " & Decode(rowDetailArea0("LNAME"))
                Catch ex As Exception
                    item1.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try

                If IsDBNull(rowDetailArea0("BIRTH")) Then
                    item1.SubItems.Add("")
                Else

                    ' BIRTH is read as yyyyMMdd. Adding 543 to the year text makes VB add
                    ' numerically, so 19800115 becomes 2523 followed by 0115, that is 25230115, a
                    ' Buddhist Era year. ParseExact reads this back as the intended date only when
                    ' the current culture uses the Thai Buddhist calendar.
                    tmpBDay = rowDetailArea0("BIRTH").ToString.Substring(0, 4) + 543 & rowDetailArea0("BIRTH").ToString.Substring(4, 4)


                    ' CheckDate receives the date as dd/MM/yyyy and decides whether the birth date
                    ' and age cells are filled. A string that ParseExact cannot read throws here,
                    ' and the outer Try then stops the whole listing with the Error002 message.
                    If CheckDate(Date.ParseExact(tmpBDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        tmpBirthday = Date.ParseExact(tmpBDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim years As Integer = 0
                        Dim months As Integer = 0
                        Dim days As Integer = 0
                        Dim differenceAge As Date

                        Dim strAge As String()

                        ' This local hides the form field of the same name.
                        Dim tmpAge1 As String = Nothing
                        If tmpBirthday < Date.Now Then
                            Dim difference As System.TimeSpan

                            difference = Date.Now - tmpBirthday

                            ' The elapsed span becomes a Date counted from 1 January of year 1, so
                            ' subtracting one from its year, month and day gives whole years,
                            ' months and days. For a span of 400 days the Date is 5 February of
                            ' year 2, which gives 1 year, 1 month and 4 days.
                            differenceAge = New Date(difference.Ticks)

                            ' locate the different between two dates
                            years = differenceAge.Year - 1
                            months = differenceAge.Month - 1
                            days = differenceAge.Day - 1

                            strAge = {years.ToString, " ปี ", months.ToString, " เดือน ", days.ToString, " วัน "}
                            tmpAge1 = String.Concat(strAge)

                            ' tmpAge keeps only the whole years, for the report's FIELD7.
                            tmpAge = differenceAge.Year - 1
                        Else
                            ' A birth date that is not earlier than now shows an error text in the
                            ' age cell instead of an age.
                            tmpAge1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' The birth date cell shows the same parsed date in the d MMM yyyy format.
                        item1.SubItems.Add(Date.ParseExact(tmpBDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item1.SubItems.Add(tmpAge1)
                    Else
                        item1.SubItems.Add("")
                        item1.SubItems.Add("")
                    End If
                End If

                ' The address lookup by PID runs twice, once for the list and once for the report
                ' value.
                item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(rowDetailArea0("PID")))
                tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(rowDetailArea0("PID"))

                ' DATE_SERV goes through the same 543-year shift, parse and CheckDate steps as
                ' BIRTH. A null or empty value shows a blank cell, and a date that CheckDate
                ' rejects shows an error text. In each of those cases the report date is empty.
                If Not IsDBNull(rowDetailArea0("DATE_SERV")) Then
                    If rowDetailArea0("DATE_SERV") <> "" Then
                        If CheckDate(Date.ParseExact(rowDetailArea0("DATE_SERV").ToString.Substring(0, 4) + 543 & rowDetailArea0("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            tmpDate = Date.ParseExact(rowDetailArea0("DATE_SERV").ToString.Substring(0, 4) + 543 & rowDetailArea0("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                            item1.SubItems.Add(tmpDate)
                        Else
                            item1.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            tmpDate = ""
                        End If
                    Else
                        item1.SubItems.Add("")
                        tmpDate = ""
                    End If
                Else
                    item1.SubItems.Add("")
                    tmpDate = ""
                End If

                ' F1 to F5 are stored codes turned into Thai descriptions for both the list and
                ' the report. The temporary names cross over: F1 goes to tmpF2 and FIELD10, F2 to
                ' tmpF4 and FIELD11, F3 to tmpF3 and FIELD12, F4 to tmpF1 and FIELD13, and F5 to
                ' tmpF5 and FIELD14. The report columns therefore still follow the order F1 to F5.
                If Not IsDBNull(rowDetailArea0("F1")) Then
                    Select Case rowDetailArea0("F1")
                        Case "1"
                            item1.SubItems.Add("ปกติ")
                            tmpF2 = "ปกติ"
                        Case "2"
                            item1.SubItems.Add("ลดลง")
                            tmpF2 = "ลดลง"
                        Case "3"
                            item1.SubItems.Add("นั่งหรือนอนเป็นส่วนใหญ่")
                            tmpF2 = "นั่งหรือนอนเป็นส่วนใหญ่"
                        Case "4"
                            item1.SubItems.Add("นอนอยู่บนเตียงเป็นส่วนใหญ่")
                            tmpF2 = "นอนอยู่บนเตียงเป็นส่วนใหญ่"
                        Case "5"
                            item1.SubItems.Add("นอนอยู่บนเตียงตลอดเวลา")
                            tmpF2 = "นอนอยู่บนเตียงตลอดเวลา"
                        ' An unknown code shows a blank cell and gives a blank report value.
                        Case Else
                            item1.SubItems.Add("")
                            tmpF2 = ""
                    End Select
                Else
                    item1.SubItems.Add("")
                End If

                ' F2 has eight levels, codes 1 to 8. F3 has five, and F4 and F5 have four each.
                If Not IsDBNull(rowDetailArea0("F2")) Then
                    Select Case rowDetailArea0("F2")
                        Case "1"
                            item1.SubItems.Add("ปกติ/ไม่มีอาการของโรค")
                            tmpF4 = "ปกติ/ไม่มีอาการของโรค"
                        Case "2"
                            item1.SubItems.Add("ปกติ/มีอาการของโรคบางอาการ")
                            tmpF4 = "ปกติ/มีอาการของโรคบางอาการ"
                        Case "3"
                            item1.SubItems.Add("ต้องออกแรงอย่างมาก/มีอาการของโรคบางอาการ")
                            tmpF4 = "ต้องออกแรงอย่างมาก/มีอาการของโรคบางอาการ"
                        Case "4"
                            item1.SubItems.Add("ไม่สามารถทำงานได้/มีอาการของโรคอย่างมาก")
                            tmpF4 = "ไม่สามารถทำงานได้/มีอาการของโรคอย่างมาก"
                        Case "5"
                            item1.SubItems.Add("ไม่สามารถทำงานอดิเรกหรืองานบ้านได้/มีอาการของโรคอย่างมาก")
                            tmpF4 = "ไม่สามารถทำงานอดิเรกหรืองานบ้านได้/มีอาการของโรคอย่างมาก"
                        Case "6"
                            item1.SubItems.Add("ไม่สามารถทำงานได้เลย/มีอาการลุกลามของโรค")
                            tmpF4 = "ไม่สามารถทำงานได้เลย/มีอาการลุกลามของโรค"
                        Case "7"
                            item1.SubItems.Add("ทำกิจกรรมได้น้อยมาก/มีอาการลุกลามของโรค")
                            tmpF4 = "ทำกิจกรรมได้น้อยมาก/มีอาการลุกลามของโรค"
                        Case "8"
                            item1.SubItems.Add("ไม่สามารถทำกิจกรรมไดๆ/มีอาการลุกลามของโรค")
                            tmpF4 = "ไม่สามารถทำกิจกรรมไดๆ/มีอาการลุกลามของโรค"
                        Case Else
                            item1.SubItems.Add("")
                            tmpF4 = ""
                    End Select
                Else
                    item1.SubItems.Add("")
                End If

                If Not IsDBNull(rowDetailArea0("F3")) Then
                    Select Case rowDetailArea0("F3")
                        Case "1"
                            item1.SubItems.Add("ทำได้เอง")
                            tmpF3 = "ทำได้เอง"
                        Case "2"
                            item1.SubItems.Add("ต้องช่วยเหลือเป็นบางครั้งบางเรื่อง")
                            tmpF3 = "ต้องช่วยเหลือเป็นบางครั้งบางเรื่อง"
                        Case "3"
                            item1.SubItems.Add("ต้องช่วยเหลือมากขึ้น")
                            tmpF3 = "ต้องช่วยเหลือมากขึ้น"
                        Case "4"
                            item1.SubItems.Add("ต้องช่วยเหลือเป็นส่วนใหญ่")
                            tmpF3 = "ต้องช่วยเหลือเป็นส่วนใหญ่"
                        Case "5"
                            item1.SubItems.Add("ต้องช่วยเหลือเทั้งหมด")
                            tmpF3 = "ต้องช่วยเหลือเทั้งหมด"
                        Case Else
                            item1.SubItems.Add("")
                            tmpF3 = ""
                    End Select
                Else
                    item1.SubItems.Add("")
                End If

                If Not IsDBNull(rowDetailArea0("F4")) Then
                    Select Case rowDetailArea0("F4")
                        Case "1"
                            item1.SubItems.Add("ปกติ")
                            tmpF1 = "ปกติ"
                        Case "2"
                            item1.SubItems.Add("ปกติ หรือ ลดลง")
                            tmpF1 = "ปกติ หรือ ลดลง"
                        Case "3"
                            item1.SubItems.Add("จิบน้ำได้เล็กน้อย")
                            tmpF1 = "จิบน้ำได้เล็กน้อย"
                        Case "4"
                            item1.SubItems.Add("รับประทานอาหารทางปากไม่ได้")
                            tmpF1 = "รับประทานอาหารทางปากไม่ได้"
                        Case Else
                            item1.SubItems.Add("")
                            tmpF1 = ""
                    End Select
                Else
                    item1.SubItems.Add("")
                End If
                If Not IsDBNull(rowDetailArea0("F5")) Then
                    Select Case rowDetailArea0("F5")
                        Case "1"
                            item1.SubItems.Add("รู้สึกตัวดี")
                            tmpF5 = "รู้สึกตัวดี"
                        Case "2"
                            item1.SubItems.Add("รู้สึกตัวดี หรือ สับสน")
                            tmpF5 = "รู้สึกตัวดี หรือ สับสน"
                        Case "3"
                            item1.SubItems.Add("รู้สึกตัวดี หรือ ง่วงซึม +/- สับสน")
                            tmpF5 = "รู้สึกตัวดี หรือ ง่วงซึม +/- สับสน"
                        Case "4"
                            item1.SubItems.Add("ง่วงซึมหรือไม่รู้สึกตัว +/- สับสน")
                            tmpF5 = "ง่วงซึมหรือไม่รู้สึกตัว +/- สับสน"
                        Case Else
                            item1.SubItems.Add("")
                            tmpF5 = ""
                    End Select
                Else
                    item1.SubItems.Add("")
                End If

                ' SCORE is added as stored, without formatting.
                item1.SubItems.Add(rowDetailArea0("SCORE"))

                ' The provider name comes from the n_vhid provider of the home, which the query
                ' already limits to txtPROVIDER.
                If Not IsDBNull(rowDetailArea0("PROVIDER")) Then
                    item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rowDetailArea0("PROVIDER")))
                Else
                    item1.SubItems.Add("ไม่บันทึก")
                End If
                ' The volunteer linked to the home and the caregiver stored on the record are both
                ' looked up as person names by PID. The query turns a null caregiver into an empty
                ' string first.
                item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(rowDetailArea0("VHVID")))
                item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(rowDetailArea0("CARE_GIVER")))


                ' Row colour follows the score bands: 0 is white, above 70 is GreenYellow, over 30
                ' up to 70 is Yellow, and above 0 up to 30 is LightPink. The tests run top down,
                ' so a score of 55 shows Yellow and a score of 20 shows LightPink.
                If Not IsDBNull(rowDetailArea0("SCORE")) Then
                    If CInt(rowDetailArea0("SCORE")) = 0 Then
                        item1.BackColor = Color.White
                    ElseIf CInt(rowDetailArea0("SCORE")) > 70 Then
                        item1.BackColor = Color.GreenYellow
                    ElseIf CInt(rowDetailArea0("SCORE")) > 30 Then
                        item1.BackColor = Color.Yellow
                    ElseIf CInt(rowDetailArea0("SCORE")) > 0 Then
                        item1.BackColor = Color.LightPink
                    End If
                End If


                ' FIELD1 is the report header repeated on every row: the unit name from vHname
                ' with รพ.สต. written out in full, a line break, and then the name of the provider
                ' in txtPROVIDER.
                drowArea1.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)
                drowArea1.Item("FIELD2") = rowDetailArea0("HN")
                drowArea1.Item("FIELD2") = rowDetailArea0("HN")
                drowArea1.Item("FIELD3") = "รายงานจำนวนผู้ป่วยที่ต้องติดตามจำแนกตามผู้ดูแล"
                drowArea1.Item("FIELD4") = tmpName
                drowArea1.Item("FIELD5") = tmpCID
                drowArea1.Item("FIELD6") = rowDetailArea0("PID")
                ' FIELD7 holds the age in whole years only, while the list shows years, months and
                ' days.
                drowArea1.Item("FIELD7") = tmpAge
                drowArea1.Item("FIELD8") = tmpAddress
                drowArea1.Item("FIELD9") = tmpDate
                drowArea1.Item("FIELD10") = tmpF2
                drowArea1.Item("FIELD11") = tmpF4
                drowArea1.Item("FIELD12") = tmpF3
                drowArea1.Item("FIELD13") = tmpF1
                drowArea1.Item("FIELD14") = tmpF5
                drowArea1.Item("FIELD15") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rowDetailArea0("PROVIDER"))
                ' FIELD16 joins the volunteer name and the caregiver name with a slash and a line
                ' break.
                drowArea1.Item("FIELD16") = ClsBusiness.Lc_Business.SELECT_NAME_PID(rowDetailArea0("VHVID")) & "/" & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_PID(rowDetailArea0("CARE_GIVER"))

                dtz.Rows.Add(drowArea1)
            Next

            ListView2.EndUpdate()

            ' The table is attached only after every row is in, so Tables(0) holds this run's full
            ' list.
            dsRpt2.Tables.Add(dtz)
        Catch ex As Exception
            ' A failure in the loop is reported with the caption Error002, and the rows added so
            ' far stay in ListView2.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the patient detail report from dsRpt2.Tables(0), using the same viewer setup as
    ''' cmdPrintReport1_Click but the second report file.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim myModalForm As frmReportView = New frmReportView()
        Dim _ReportParameter As ReportParameter
        _ReportParameter = New ReportParameter("RateId")
        myModalForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_Palliative2.rdlc"

        myModalForm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"  'Name of the report dataset in our .RDLC file
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        myModalForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' As with the first report, a strForTest value of "1" leaves the viewer configured but not
        ' shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            myModalForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the palliative map form modally. Nothing from this form is passed to it.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        Dim myModalForm As frmPalliative_GIS = New frmPalliative_GIS()

        myModalForm.ShowDialog()
    End Sub

End Class
