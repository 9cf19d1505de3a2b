' Builds two reports on mothers who gave birth within a chosen date range, grouped by whether the
' mother was under 15 or aged 15 to 19 on the delivery date. cmdProcess_Click runs the per-village
' summary: Labor queries the counts and DisplayData fills ListView1 and the table in dsRpt2.
' cmdShow2_Click runs the per-person list: ShowData2 builds optional village and age filters and
' DisplayData2 fills ListView2 and the table in dsRpt. Each print button stays disabled until its
' run returns rows, then passes the matching table to an RDLC report through the shared
' CurrentReportDataSource.
Imports System.Data
Imports Microsoft.Reporting.WinForms

Public Class frmTeenLabor
    ''' <summary>
    ''' Holds the single table of per-person rows built by DisplayData2, read as Tables(0) by
    ''' cmdPrintReport2_Click.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single table of per-village rows built by DisplayData, read as Tables(0) by
    ''' cmdPrintReport1_Click.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and Value are set late-bound; both
    ''' print handlers reuse this one instance and overwrite both properties each time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpUpdate As String = ""
    Dim tmpStart As String = ""
    Dim tmpStop As String = ""
    Dim tmpType As String = ""
    Dim tmpTypeName As String = ""

    ''' <summary>
    ''' Prepares the form: print buttons start disabled, the date labels are emptied, the village
    ''' filter combo is filled and the columns of both list views are defined.
    ''' </summary>
    Private Sub frmTeenLabor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""

        '*********
        Dim dsCboVil As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The query above unions two village sets: coded villages (VILLAGE not '00') keyed by
        ' tambon id plus village code, and '00' rows keyed by tambon id plus village name. The
        ' combo is bound only when rows come back, so SelectedIndex = 0 never runs on an empty
        ' table.
        If dsCboVil.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsCboVil.Tables(0)
                .DisplayMember = "VILLNAME"
                ' TV is the key that ShowData2 compares against CONCAT(C.TAMBON, C.VILLAGE) or
                ' CONCAT(C.TAMBON, C.VILLANAME), depending on its length.
                .ValueMember = "TV"
                .SelectedIndex = 0

            End With
        End If
        '*******
        With ListView1
            ' The TAMBON and VILLAGE columns have width 0, so they stay hidden while still taking
            ' the first two positions that DisplayData fills.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("มารดาที่คลอด", 100, HorizontalAlignment.Right)
            .Columns.Add("ต่ำกว่า 15 ปี", 200, HorizontalAlignment.Right)
            .Columns.Add("ต่ำกว่า 20 ปี", 200, HorizontalAlignment.Right)


        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        '****************
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่คลอด", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' These label texts are reused as the date range in both report headers; only this handler
        ' sets them, so a list made with cmdShow2 before any Process run has empty dates in its
        ' header.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

        Labor()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs the per-village count query for the picked date range and shows it, or clears ListView1
    ''' and disables its print button when nothing matches.
    ''' </summary>
    Private Sub Labor()
        ' Both date bounds take the picker's yyyyMMdd text and subtract 543 from its first four
        ' characters: a picker year of 2567 with date 0115 gives 20240115. The result goes into
        ' the SQL without quotes, so it is compared with BDATE as a number.
        Dim ds As DataSet

        ' The detail list is cleared here as well, so it cannot stay on screen next to a summary
        ' from a different range.
        ListView2.Items.Clear()

        ' Age at delivery is the year difference minus 1 when the month-day of BDATE is before
        ' that of BIRTH: BIRTH 20080610 and BDATE 20230501 give 2023-2008-1 = 14, counted in
        ' LABOR1, while 15 to 19 goes to LABOR2. TAGET1 counts every matching delivery in the
        ' village group.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,BIRTH,COUNT(A.PID) AS TAGET1,COUNT(CASE WHEN ((DATE_FORMAT(BDATE,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(BDATE,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 15) THEN A.PID END) AS LABOR1,COUNT(CASE WHEN ((DATE_FORMAT(BDATE,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(BDATE,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND  (DATE_FORMAT(BDATE,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(BDATE,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 19) THEN A.PID END) AS LABOR2", "m_person A JOIN m_labor B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (B.STATUS_AF <> '8' ) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND (BDATE >= " & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND BDATE <= " & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True

        Else
            ' With no rows, the summary list is emptied and printing is blocked. dsRpt2 keeps
            ' whatever an earlier run left in it.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Copies each grouped row into ListView1 and into a new string DataTable for the summary
    ''' report, keeping running totals for a final total row. The finished table is attached to
    ''' dsRpt2 after the loop.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim VillName As String = ""
        Dim lvItem As ListViewItem

        Dim sumPersonAll1 As Integer = 0
        Dim sumLabor1 As Integer = 0
        Dim sumLabor2 As Integer = 0


        '*********************************************
        Dim dt As New DataTable
        Dim Dc1 As DataColumn
        Dim Dc2 As DataColumn
        Dim Dc3 As DataColumn
        Dim Dc4 As DataColumn
        Dim Dc5 As DataColumn
        Dim Dc6 As DataColumn
        Dim Dc7 As DataColumn
        Dim Dc8 As DataColumn
        Dim Dc9 As DataColumn
        Dim Dc10 As DataColumn
        dt.Clear()
        ' Every report column is a string, so the numeric counts stored in FIELD5 to FIELD7 reach
        ' the RDLC as text.
        Dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dc10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dt.Columns.Add(Dc1)
        dt.Columns.Add(Dc2)
        dt.Columns.Add(Dc3)
        dt.Columns.Add(Dc4)
        dt.Columns.Add(Dc5)
        dt.Columns.Add(Dc6)
        dt.Columns.Add(Dc7)
        dt.Columns.Add(Dc8)
        dt.Columns.Add(Dc9)
        dt.Columns.Add(Dc10)
        '*********************************************

        Try

            ListView1.Items.Clear()


            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Clearing on each pass detaches any table from an earlier run, because a
                ' DataTable can belong to only one DataSet and dt is added again after the loop.
                dsRpt2.Tables.Clear()
                Dim rowp As DataRow = dt.NewRow

                ' The tambon code fills the hidden first column and also chooses the display name
                ' below.
                lvItem = ListView1.Items.Add(dr("TAMBON"))
                With lvItem
                    .SubItems.Add(dr("VILLAGE"))
                    ' Tambon "000000" is shown as outside the area. Village "00" uses the tambon
                    ' name plus the stored village name, and other villages use the tambon name
                    ' plus a numbered village.
                    If dr("TAMBON") <> "000000" Then
                        If dr("VILLAGE") = "00" Then
                            VillName = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                            .SubItems.Add(VillName)
                        Else
                            ' CInt removes leading zeros from the village code, so "03" is shown
                            ' as 3.
                            VillName = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                            .SubItems.Add(VillName)
                        End If
                    Else
                        VillName = "นอกเขตฯ"
                        .SubItems.Add(VillName)
                    End If

                    .SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                    ' The share is count * 100 / TAGET1 with two decimals: 3 under-15 mothers out
                    ' of 40 deliveries gives "3 (7.50)". Every grouped row has at least one PID,
                    ' so TAGET1 is not zero here.
                    .SubItems.Add(CInt(dr("LABOR1")).ToString("#,##0") & " (" & CDbl((dr("LABOR1") * 100) / dr("TAGET1")).ToString("#0.00") & ")")
                    .SubItems.Add(CInt(dr("LABOR2")).ToString("#,##0") & " (" & CDbl((dr("LABOR2") * 100) / dr("TAGET1")).ToString("#0.00") & ")")
                    ' Even-indexed rows are shaded to make alternate bands.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If
                    sumPersonAll1 = sumPersonAll1 + CInt(dr("TAGET1"))
                    sumLabor1 = sumLabor1 + CInt(dr("LABOR1"))
                    sumLabor2 = sumLabor2 + CInt(dr("LABOR2"))

                    ' The unit name and date range are written into every row, with the "รพ.สต."
                    ' abbreviation expanded to its full form, so the report can read its header
                    ' from any row.
                    rowp("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    rowp("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    rowp("FIELD3") = VillName
                    ' FIELD4 and FIELD8 to FIELD10 are never set and stay null. The total row is
                    ' not put in the report table.
                    rowp("FIELD5") = dr("TAGET1")
                    rowp("FIELD6") = dr("LABOR1")
                    rowp("FIELD7") = dr("LABOR2")

                    dt.Rows.Add(rowp)


                End With
            Next

            ' The table is attached only after the loop finishes, so an exception part way through
            ' leaves dsRpt2 with no table.
            dsRpt2.Tables.Add(dt)

            ' The total row leaves the hidden key columns empty and puts the totals label in the
            ' visible name column.
            With ListView1.Items.Add("")
                .SubItems.Add("")
                .SubItems.Add("รวม")
                .SubItems.Add(sumPersonAll1.ToString("#,##0"))
                ' Totals use the same formula as the village rows. DisplayData runs only when the
                ' query returned rows, so sumPersonAll1 is at least 1.
                .SubItems.Add(sumLabor1.ToString("#,##0") & " (" & ((sumLabor1 * 100) / sumPersonAll1).ToString("#0.00") & ")")
                .SubItems.Add(sumLabor2.ToString("#,##0") & " (" & ((sumLabor2 * 100) / sumPersonAll1).ToString("#0.00") & ")")


            End With
        Catch ex As Exception
            ' Any error in building the list or table is only shown in a message box; rows already
            ' added stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor

        ShowData2()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the per-person list for the same date range, optionally narrowed to one village and
    ''' one age band, and updates the row count label and print button.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds2 As DataSet
        Dim strSQL2 As String = ""
        Dim strSQL5 As String = ""


        If chkVill.Checked = True Then
            ' Backslashes and single quotes are doubled so the combo value stays inside the quoted
            ' SQL literal.
            Dim villValue As String = cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''")
            ' A key longer than four characters is matched against tambon plus village name, and a
            ' shorter one against tambon plus village code, following the two key forms built in
            ' frmTeenLabor_Load.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strSQL2 = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & villValue & "'"
            Else
                strSQL2 = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & villValue & "'"
            End If
        Else
            strSQL2 = ""
        End If

        ' The age bands use the same year-minus-birthday rule as Labor: under 15, or 15 to 19
        ' inclusive. With no option checked, strSQL5 stays empty and the list is unfiltered by
        ' age.
        If optShow1.Checked = True Then '*** All
            strSQL5 = " "
        ElseIf optShow2.Checked = True Then '*** < 15ปี
            strSQL5 = " AND ((DATE_FORMAT(BDATE,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(BDATE,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 15) "
        ElseIf optShow3.Checked = True Then  '*** < 20ปี
            strSQL5 = " AND ((DATE_FORMAT(BDATE,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(BDATE,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND  (DATE_FORMAT(BDATE,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(BDATE,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 19) "
        End If


        ' GROUP BY A.PID returns one row per mother even when she has several deliveries in range.
        ' Rows are sorted by village, then by house number taken as a number through +0, then by
        ' name.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,BDATE,TYPEAREA,B.STATUS_AF,C.HOUSE,C.VILLAGE", "m_person A JOIN m_labor B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (B.STATUS_AF <> '8')  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND (BDATE >= " & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND BDATE <= " & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")   " & strSQL2 & strSQL5 & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds2.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds2)
            ' The count shown is the number of returned rows, which is the number of distinct
            ' PIDs.
            Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 one person at a time, decoding the encrypted ID and name fields and deriving
    ''' age and address text. A parallel row goes into a 21-column string table that is attached to
    ''' dsRpt after the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds2 As DataSet)
        Dim PreName As String = ""
        Dim lvItem As ListViewItem

        '*********************************************
        Dim dt As New DataTable
        Dim Dc1 As DataColumn
        Dim Dc2 As DataColumn
        Dim Dc3 As DataColumn
        Dim Dc4 As DataColumn
        Dim Dc5 As DataColumn
        Dim Dc6 As DataColumn
        Dim Dc7 As DataColumn
        Dim Dc8 As DataColumn
        Dim Dc9 As DataColumn
        Dim Dc10 As DataColumn
        Dim Dc11 As DataColumn
        Dim Dc12 As DataColumn
        Dim Dc13 As DataColumn
        Dim Dc14 As DataColumn
        Dim Dc15 As DataColumn
        Dim Dc16 As DataColumn
        Dim Dc17 As DataColumn
        Dim Dc18 As DataColumn
        Dim Dc19 As DataColumn
        Dim Dc20 As DataColumn
        Dim Dc21 As DataColumn

        dt.Clear()
        Dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dc10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dc11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dc12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dc13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dc14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dc15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dc16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        Dc17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        Dc18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        Dc19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        Dc20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        Dc21 = New DataColumn("FIELD21", Type.GetType("System.String"))

        dt.Columns.Add(Dc1)
        dt.Columns.Add(Dc2)
        dt.Columns.Add(Dc3)
        dt.Columns.Add(Dc4)
        dt.Columns.Add(Dc5)
        dt.Columns.Add(Dc6)
        dt.Columns.Add(Dc7)
        dt.Columns.Add(Dc8)
        dt.Columns.Add(Dc9)
        dt.Columns.Add(Dc10)
        dt.Columns.Add(Dc11)
        dt.Columns.Add(Dc12)
        dt.Columns.Add(Dc13)
        dt.Columns.Add(Dc14)
        dt.Columns.Add(Dc15)
        dt.Columns.Add(Dc16)
        dt.Columns.Add(Dc17)
        dt.Columns.Add(Dc18)
        dt.Columns.Add(Dc19)
        dt.Columns.Add(Dc20)
        dt.Columns.Add(Dc21)
        '*********************************************
        Dim tmpName As String = ""
        Dim tmpAge As String = ""
        Dim tmpAddress As String = ""
        Dim tmpDate As String = ""
        Dim tmpCID As String = ""
        '********************************
        Try
            ListView2.Items.Clear()
            ' Redraw is suspended while the rows are added and resumed by EndUpdate after the
            ' loop.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds2.Tables(0).Rows(i)
                ' The same detach-then-attach pattern as DisplayData: dsRpt is emptied so dt can
                ' be added once after the loop.
                dsRpt.Tables.Clear()
                Dim rowp As DataRow = dt.NewRow
                '***********
                If Not IsDBNull(dr("PID")) Then
                    lvItem = ListView2.Items.Add(dr("PID"))
                Else
                    lvItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("HN")) Then
                    lvItem.SubItems.Add(dr("HN"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("CID")) Then
                    'CID
                    Try
                        ' A value that fails to decode shows an error text in the list and leaves
                        ' an empty CID in the report row instead of stopping the loop.
                        lvItem.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        tmpCID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvItem.SubItems.Add("-")
                End If
                '*******************
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prename code is replaced by its lookup text and joined directly before
                    ' the decoded first name.
                    PreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    lvItem.SubItems.Add(PreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpName = PreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try
                '*********************
                If IsDBNull(dr("BIRTH")) Then
                    lvItem.SubItems.Add("")
                Else
                    ' BIRTH is stored as yyyyMMdd and 543 is added to its year before parsing with
                    ' the current culture: "20080610" becomes "25510610". This is the reverse of
                    ' the shift applied to the query bounds.
                    Dim strDate As String = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)

                    Dim myDate1 As DateTime = DateTime.ParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                    ' The date is checked again as dd/MM/yyyy text through ModEnCrypt.CheckDate.
                    ' When the check fails, the birth date and age columns are both left blank.
                    If ModEnCrypt.CheckDate((myDate1.ToString("dd/MM/yyyy"))) = True Then

                        Dim myDate As DateTime = DateTime.ParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        Dim my As Integer = 0
                        Dim md As Integer = 0
                        Dim mm As Integer = 0

                        Dim str_Age As String = Nothing
                        If myDate < DateTime.Now Then
                            ' The elapsed time is turned into a DateTime counted from 1 January of
                            ' year 1, and 1 is taken from its year, month and day. A span of 400
                            ' days lands on 5 February of year 2, giving 1 year 1 month 4 days.
                            Dim span As TimeSpan = DateTime.Now - myDate
                            Dim ts As DateTime = New DateTime(span.Ticks)

                            my = ts.Year - 1
                            md = ts.Month - 1
                            mm = ts.Day - 1

                            str_Age = my.ToString & " ปี " & md.ToString & " เดือน " & mm.ToString & " วัน "
                            ' The report keeps only the whole years, while the list shows years,
                            ' months and days.
                            tmpAge = my.ToString
                        Else
                            str_Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvItem.SubItems.Add(DateTime.ParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvItem.SubItems.Add(str_Age)
                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End If
                End If
                '************************
                If Not IsDBNull(dr("HOUSE")) Then
                    ' Village "00" rows use the stored village name after the house number. Other
                    ' rows use the numbered village without leading zeros. A null HOUSE shows a
                    ' not-recorded text.
                    If dr("VILLAGE") = "00" Then
                        With lvItem.SubItems
                            .Add(dr("HOUSE") & " " & dr("VILLANAME"))

                        End With
                        tmpAddress = dr("HOUSE") & " หมู่ " & dr("VILLANAME")
                    Else
                        With lvItem.SubItems
                            .Add(dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0"))

                        End With
                        tmpAddress = dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    End If
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                    tmpAddress = ""
                End If

                ' The delivery date gets the same +543 year shift and is shown with a two-digit
                ' year.
                If dr("BDATE") <> "" Then
                    tmpDate = DateTime.ParseExact(dr("BDATE").ToString.Substring(0, 4) + 543 & dr("BDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    lvItem.SubItems.Add(tmpDate)
                Else
                    lvItem.SubItems.Add("")
                    tmpDate = ""
                End If

                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If


                ' The unit name and date range are combined into one two-line header value with
                ' vbCrLf, repeated on every row.
                rowp("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                rowp("FIELD2") = dr("HN")
                rowp("FIELD3") = "รายชื่อมารดาคลอดบุตร"
                rowp("FIELD4") = tmpName
                rowp("FIELD5") = tmpCID
                rowp("FIELD6") = dr("PID")
                rowp("FIELD7") = tmpAge
                rowp("FIELD8") = tmpAddress
                rowp("FIELD9") = tmpDate


                dt.Rows.Add(rowp)

            Next
            ListView2.EndUpdate()

            ' Only FIELD1 to FIELD9 are filled; the remaining columns stay null in the report
            ' table.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Opens the summary RDLC from the Reports folder under the application's startup path, fed
    ''' with the table DisplayData built.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim view As New frmReportView

        view.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptTeenLabor.rdlc"
        view.ReportViewer1.LocalReport.DataSources.Clear()

        ' "DataSet20F" has to match the dataset name defined inside the RDLC file, or the report
        ' gets no data; both report files are fed under this same name.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)

        view.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            view.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the per-person RDLC with the table from DisplayData2, using the same data-source name
    ''' and the same strForTest check as the summary report.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim view As New frmReportView

        view.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptTeenLaborName.rdlc"
        view.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)

        view.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        If ClsLicense.strForTest = "1" Then
        Else
            view.ShowDialog()
        End If


    End Sub
End Class
