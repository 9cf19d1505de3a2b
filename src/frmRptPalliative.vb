' Builds two palliative-care reports from MySQL data: a per-village count of patients by
' assessment-score band, and a per-patient list of assessments. Loading the form sets up both list
' views and fills the village picker. The process button runs the grouped query and fills
' ListView1 and dsRpt. The second show button runs the filtered patient query and fills ListView2
' and dsRpt2. Each print button hands its DataSet's first table to a report viewer, and is enabled
' only after a show run returned rows, so showing must come before printing.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Public Class frmRptPalliative
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single table DisplayData builds for the first report. cmdPrintReport1_Click reads
    ''' its Tables(0), so a process run that returned rows must come first; the button's enabled
    ''' state enforces this.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the table DisplayData2 builds for the second report, read as Tables(0) by
    ''' cmdPrintReport2_Click after a show run that returned rows.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object, so Name and value are set late-bound. Both print handlers share this one
    ''' instance and overwrite Name and value before adding it to a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""

    Private Sub frmRptPalliative_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both print buttons start disabled because dsRpt and dsRpt2 have no table until a show
        ' run fills them.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Dim ds As DataSet

        With ListView1
            ' Zero-width columns keep the tambon and village codes as the first two subitems
            ' without showing them, so the village label appears in the third column; DisplayData
            ' adds subitems in this same order.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("ผู้ป่วยอาการคงที่", 120, HorizontalAlignment.Right)
            .Columns.Add("ผู้ป่วยอาการไม่คงที่", 120, HorizontalAlignment.Right)
            .Columns.Add("ผู้ป่วยระยะสุดท้าย", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID is kept in a hidden column; DisplayData2 puts it first, followed by the
            ' visible fields in header order.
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
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Two queries are unioned to build the picker. For numbered villages the key TV joins the
        ' tambon id and village number. For rows whose VILLAGE is '00' it joins the tambon id and
        ' VILLANAME instead, and ShowData2 tells the two kinds apart by key length. VILLANAME+0
        ' makes MySQL sort that text numerically.
        ds = Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The picker is bound and its first entry selected only when the area query returned rows;
        ' otherwise cboVillage is left empty.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ' The wait cursor covers both the query and the list fill, and is restored after ShowData
        ' returns.
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData()
        Dim whr As String = ""
        Dim ds As DataSet
        ' Returns one row per hospital code, tambon and village. TAGET counts distinct persons;
        ' ABC1 counts scores above 70, ABC2 above 30 up to 70, ABC3 from 0 to 30, so 71→ABC1,
        ' 70→ABC2, 30→ABC3. Each band is a separate COUNT(DISTINCT), so a person with assessments
        ' in two bands is counted in both and band sums can exceed TAGET. Rows need a non-empty
        ' village, person status other than '8', DISCHARGE '9', TYPEAREA 1, 3 or 5, assessment
        ' status '1', and a score other than the text '0'.
        ds = Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME" _
                                    & ",CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON" _
                                    & ",COUNT(DISTINCT(A.PID)) AS TAGET" _
                                    & ",COUNT(DISTINCT(CASE WHEN  SCORE+0 > 70 THEN A.PID END)) AS ABC1" _
                                    & ",COUNT(DISTINCT(CASE WHEN  SCORE+0 > 30 AND SCORE <= 70 THEN A.PID END)) AS ABC2" _
                                    & ",COUNT(DISTINCT(CASE WHEN  SCORE+0 >= 0 AND SCORE <= 30 THEN A.PID END)) AS ABC3" _
                                    , "m_person A " _
                                    & " JOIN n_palliative B ON(A.PID = B.PID)" _
                                    & " JOIN m_home C ON(A.HID = C.HID) " _
                                    , " WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9'" _
                                    & " AND TYPEAREA IN('1','3','5') " _
                                    & " AND B.STATUS_AF = '1' " _
                                    & " AND B.SCORE <> '0' " _
                                    & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME" _
                                    & " ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' Only a non-empty result refreshes the list and enables printing. An empty result clears
        ' the list and disables the print button, so the previous dsRpt table cannot be printed.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr As String() = Nothing

        Dim colField1 As DataColumn
        Dim colField2 As DataColumn
        Dim colField3 As DataColumn
        Dim colField4 As DataColumn
        Dim colField5 As DataColumn
        Dim colField6 As DataColumn
        Dim colField7 As DataColumn
        Dim colField8 As DataColumn
        Dim colField9 As DataColumn
        Dim colField10 As DataColumn
        Dim colField11 As DataColumn
        Dim colField12 As DataColumn
        Dim colField13 As DataColumn
        Dim colField14 As DataColumn
        Dim colField15 As DataColumn

        Dim row As DataRow
        Dim rptRow As DataRow
        Dim tblData As DataTable
        Dim lvi As ListViewItem

        Dim iTaget As Integer = 0
        Dim iAllPatt As Integer = 0
        Dim iAllTaget As Integer = 0
        Dim iABC1 As Integer = 0
        Dim iABC2 As Integer = 0
        Dim iABC3 As Integer = 0
        Dim iAssess As Integer = 0
        Dim iAssess2 As Integer = 0
        Dim iAssess3 As Integer = 0
        Dim iRec As Integer = 0
        Dim iRec2 As Integer = 0
        Dim iRec3 As Integer = 0

        Dim tStr As String = ""

        ' Fifteen string columns named FIELD1 to FIELD15 form the report table. The printed report
        ' reads values by these names, so they must not be renamed.
        tblData = New DataTable()
        tblData.Clear()
        colField1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        colField2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        colField3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        colField4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        colField5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        colField6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        colField7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        colField8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        colField9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        colField10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        colField11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        colField12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        colField13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        colField14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        colField15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        tblData.Columns.Add(colField1)
        tblData.Columns.Add(colField2)
        tblData.Columns.Add(colField3)
        tblData.Columns.Add(colField4)
        tblData.Columns.Add(colField5)
        tblData.Columns.Add(colField6)
        tblData.Columns.Add(colField7)
        tblData.Columns.Add(colField8)
        tblData.Columns.Add(colField9)
        tblData.Columns.Add(colField10)
        tblData.Columns.Add(colField11)
        tblData.Columns.Add(colField12)
        tblData.Columns.Add(colField13)
        tblData.Columns.Add(colField14)
        tblData.Columns.Add(colField15)

        Dim No As String = ""
        Try
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Emptying dsRpt inside the loop means that when tblData is added after the loop,
                ' Tables(0) is this run's table rather than an earlier one.
                dsRpt.Tables.Clear()
                rptRow = tblData.NewRow
                No = (i + 1)
                ' The tambon and village codes go into the two hidden columns.
                lvi = ListView1.Items.Add(row("TAMBON"))
                lvi.SubItems.Add(row("VILLAGE"))
                ' The tambon code "000000" is labelled as out of area. VILLAGE "00" appends the
                ' stored village name to the tambon name. Any other code appends the village
                ' number through CInt, which drops leading zeros, so "03" shows as 3.
                If row("TAMBON") <> "000000" Then
                    If row("VILLAGE") = "00" Then
                        tStr = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " " & row("VILLANAME")
                        lvi.SubItems.Add(tStr)
                    Else
                        tStr = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        lvi.SubItems.Add(tStr)
                    End If
                Else
                    tStr = "นอกเขตฯ"
                    lvi.SubItems.Add(tStr)
                End If
                ' Counts get thousands separators, e.g. 1234 shows as 1,234.
                lvi.SubItems.Add(CInt(row("TAGET")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(row("ABC1")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(row("ABC2")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(row("ABC3")).ToString("#,##0"))

                ' Rows at even indexes are shaded to stripe the list.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                ' These running totals feed only the summary row added after the loop; the report
                ' table gets no total row.
                iTaget = iTaget + CInt(row("TAGET"))
                iABC1 = iABC1 + CInt(row("ABC1"))
                iABC2 = iABC2 + CInt(row("ABC2"))
                iABC3 = iABC3 + CInt(row("ABC3"))

                ' FIELD1 repeats the facility header on every row, with the abbreviation expanded
                ' to its full Thai wording.
                rptRow("FIELD1") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                rptRow("FIELD2") = "รายงานจำนวนผู้ป่วยที่ต้องติดตามจำแนกตามผู้ดูแล"
                ' FIELD3 is the 1-based row number and FIELD4 the same village label shown in the
                ' list. FIELD10 takes the total and FIELD7 to FIELD9 the three bands; the other
                ' fields stay empty.
                rptRow("FIELD3") = No
                rptRow("FIELD4") = tStr
                rptRow("FIELD10") = row("TAGET")
                rptRow("FIELD7") = row("ABC1")
                rptRow("FIELD8") = row("ABC2")
                rptRow("FIELD9") = row("ABC3")

                tblData.Rows.Add(rptRow)
            Next
            dsRpt.Tables.Add(tblData)
            ' The summary row leaves the hidden code columns blank and puts its label in the
            ' visible village column, followed by the four totals.
            lvi = ListView1.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(iTaget.ToString("#,##0"))
            lvi.SubItems.Add(iABC1.ToString("#,##0"))
            lvi.SubItems.Add(iABC2.ToString("#,##0"))
            lvi.SubItems.Add(iABC3.ToString("#,##0"))

        Catch ex As Exception
            ' Any failure while filling, such as a non-numeric count reaching CInt, ends the loop
            ' and shows the message.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strSQL As String = ""
        Dim whr As String = ""
        Dim whr2 As String = ""
        ' The score-band filter applies only when CheckBox2 is checked. ComboBox1 indexes 0, 1 and
        ' 2 select the same bands as ABC1, ABC2 and ABC3 in ShowData; any other index leaves whr
        ' empty, so no score condition is added. Unchecked, only scores stored as the text '0' are
        ' excluded.
        If CheckBox2.Checked = True Then
            If ComboBox1.SelectedIndex = 0 Then
                whr = " AND SCORE+0 > 70 "
            ElseIf ComboBox1.SelectedIndex = 1 Then
                whr = " AND (SCORE+0 > 30 AND SCORE+0 <= 70)"
            ElseIf ComboBox1.SelectedIndex = 2 Then
                whr = " AND (SCORE+0 >= 0 AND SCORE+0 <= 30) "
            End If
        Else
            whr = " AND SCORE <> '0' "
        End If
        cmdPrintReport2.Enabled = False

        Dim strVillage As String = ""
        Dim strVillage2 As String = ""
        ' A village key longer than four characters is matched against tambon plus VILLANAME, and
        ' a shorter one against tambon plus VILLAGE, mirroring the two halves of the picker's
        ' union. The value is escaped with MySqlHelper.EscapeString before it goes inside the
        ' quotes.
        If chkVill.Checked = True Then
            Dim safeVillage As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString)
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strVillage = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & safeVillage & "'"
                strVillage2 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & safeVillage & "'"
            Else
                strVillage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & safeVillage & "'"
                strVillage2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & safeVillage & "'"
            End If
        Else
            strVillage = ""
            strVillage2 = ""
        End If

        ' Selects every column of the three joined tables. DisplayData2 reads columns by name
        ' (ROWID, PID, HN, CID, NAME, BIRTH, F1 to F5, SCORE and others), so the result must
        ' expose those names. The LEFT JOIN keeps people with no home row unless a village
        ' condition on C is added.
        ds = Lc_Business.SELECT_TABLE("*", "n_palliative A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  " _
                                                        , "WHERE A.STATUS_AF = '1'   " & strVillage & whr & "  AND DISCHARGE = '9' ORDER BY NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The label shows how many assessment rows were fetched, with thousands separators.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False

        End If
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strArr As String() = Nothing

        Dim colField1 As DataColumn
        Dim colField2 As DataColumn
        Dim colField3 As DataColumn
        Dim colField4 As DataColumn
        Dim colField5 As DataColumn
        Dim colField6 As DataColumn
        Dim colField7 As DataColumn
        Dim colField8 As DataColumn
        Dim colField9 As DataColumn
        Dim colField10 As DataColumn
        Dim colField11 As DataColumn
        Dim colField12 As DataColumn
        Dim colField13 As DataColumn
        Dim colField14 As DataColumn
        Dim colField15 As DataColumn

        Dim colField16 As DataColumn
        Dim colField17 As DataColumn
        Dim colField18 As DataColumn
        Dim colField19 As DataColumn
        Dim colField20 As DataColumn

        Dim row As DataRow
        Dim rptRow As DataRow
        Dim tblData As DataTable

        Dim strName As String = ""
        Dim strBirth As String
        Dim strAge As String
        Dim strAddress As String
        Dim strDate As String
        Dim strF1 As String
        Dim strF2 As String
        Dim strF3 As String
        Dim strF4 As String
        Dim strF5 As String
        Dim strProvider As String = ""

        Dim tNow As DateTime = DateTime.ParseExact(Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

        ' The second report table has twenty string columns; this method fills FIELD1 to FIELD16.
        tblData = New DataTable()
        tblData.Clear()
        colField1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        colField2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        colField3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        colField4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        colField5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        colField6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        colField7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        colField8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        colField9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        colField10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        colField11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        colField12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        colField13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        colField14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        colField15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        colField16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        colField17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        colField18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        colField19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        colField20 = New DataColumn("FIELD20", Type.GetType("System.String"))

        tblData.Columns.Add(colField1)
        tblData.Columns.Add(colField2)
        tblData.Columns.Add(colField3)
        tblData.Columns.Add(colField4)
        tblData.Columns.Add(colField5)
        tblData.Columns.Add(colField6)
        tblData.Columns.Add(colField7)
        tblData.Columns.Add(colField8)
        tblData.Columns.Add(colField9)
        tblData.Columns.Add(colField10)
        tblData.Columns.Add(colField11)
        tblData.Columns.Add(colField12)
        tblData.Columns.Add(colField13)
        tblData.Columns.Add(colField14)
        tblData.Columns.Add(colField15)
        tblData.Columns.Add(colField16)
        tblData.Columns.Add(colField17)
        tblData.Columns.Add(colField18)
        tblData.Columns.Add(colField19)
        tblData.Columns.Add(colField20)

        Dim SoDM As String = ""
        Dim tName As String = ""
        Dim tmpF As String = ""
        Dim Age As String = ""
        Dim tmpAD As String = ""
        Dim tmpDate As String = ""
        Dim tmpF1 As String = ""
        Dim tmpF2 As String = ""
        Dim tmpF3 As String = ""
        Dim tmpF4 As String = ""
        Dim tmpF5 As String = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops the list redrawing while rows are added; EndUpdate after the loop
            ' redraws it once.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                dsRpt2.Tables.Clear()
                rptRow = tblData.NewRow
                Dim lvi As ListViewItem
                ' A non-null ROWID goes into the hidden first column of ListView2.
                If Not IsDBNull(row("ROWID")) Then
                    lvi = ListView2.Items.Add(row("ROWID"))
                Else
                    lvi = ListView1.Items.Add("")
                End If
                If Not IsDBNull(row("PID")) Then
                    lvi.SubItems.Add(row("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(row("HN")) Then
                    lvi.SubItems.Add(row("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If
                '------------------- CID ---------------------------------------------------
                If Not IsDBNull(row("CID")) Then
                    Try
                        ' The CID is passed through Decode twice, once for the list and once for
                        ' the report field. An exception from it shows an error label in the list
                        ' and leaves SoDM empty for the report.
                        lvi.SubItems.Add(Decode(row("CID")))
                        SoDM = Decode(row("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        SoDM = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If
                '-------------------- Name -------------------------------------------------
                If Not IsDBNull(row("PRENAME")) Then
                    ' The title code is looked up and placed in front of the decoded first and
                    ' last names; a decoding failure shows the error label and leaves tName empty.
                    tmpF = Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                Try
                    lvi.SubItems.Add(tmpF & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                    tName = tmpF & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    tName = ""
                End Try
                '-------------------- Age & BD ---------------------------------------------
                If IsDBNull(row("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    ' BIRTH is read as yyyyMMdd; 543 is added to the year and month and day are
                    ' appended again, so "19800115" becomes "25230115". ParseExact reads that year
                    ' in the current culture's calendar, so the shifted text gives the intended
                    ' date only under a culture that counts years in the Buddhist era.
                    Dim sBD As String = (CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543).ToString & row("BIRTH").ToString.Substring(4, 4)
                    Dim xBD As Date = DateTime.ParseExact(sBD, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' If CheckDate rejects the dd/MM/yyyy text, both the birth-date cell and the
                    ' age cell are left blank.
                    If CheckDate(xBD.ToString("dd/MM/yyyy")) = True Then
                        Dim DateOfBirth As Date = DateTime.ParseExact(sBD, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim strAgeO As String = ""
                        Dim atYe As Integer = 0
                        Dim atMo As Integer = 0
                        Dim atDa As Integer = 0
                        ' A birth date that is not before now shows an invalid-date message
                        ' instead of an age.
                        If DateOfBirth < Date.Now Then
                            ' The elapsed time is turned into a DateTime counted from 1 January of
                            ' year 1, and one is subtracted from each part. For example, 400 days
                            ' gives 0002-02-05, shown as 1 year 1 month 4 days. Months follow that
                            ' early calendar, so results near month ends are approximate.
                            Dim dtTimeSpan As TimeSpan = Date.Now - DateOfBirth
                            Dim dtDateTime As DateTime = New DateTime(dtTimeSpan.Ticks)
                            atYe = dtDateTime.Year - 1
                            atMo = dtDateTime.Month - 1
                            atDa = dtDateTime.Day - 1
                            strAgeO = atYe.ToString & " ปี " & atMo.ToString & " เดือน " & atDa.ToString & " วัน "
                            ' Only the whole years are kept in Age, for report field FIELD7.
                            Age = dtDateTime.Year - 1
                        Else
                            strAgeO = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        ' The birth date is shown as "d MMM yyyy" in the current culture.
                        lvi.SubItems.Add(DateTime.ParseExact(sBD, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(strAgeO)
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                End If
                '-------------------- Address ----------------------------------------------
                lvi.SubItems.Add(Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID")))
                tmpAD = Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))
                '-------------------- Date -------------------------------------------------
                If Not IsDBNull(row("DATE_SERV")) Then
                    ' A null or empty DATE_SERV gives a blank date. Otherwise it gets the same
                    ' 543-year shift as BIRTH, and a date that CheckDate rejects shows a bad-date
                    ' label in the list and an empty report field.
                    If row("DATE_SERV") <> "" Then
                        Dim BEday As String = (CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543).ToString & row("DATE_SERV").ToString.Substring(4, 4)
                        Dim tDate As Date = DateTime.ParseExact(BEday, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(tDate.ToString("dd/MM/yyyy")) = True Then
                            Dim TB As Date = DateTime.ParseExact(BEday, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            lvi.SubItems.Add(TB.ToString("d MMM yyyy"))
                            tmpDate = TB.ToString("d MMM yyyy")
                        Else
                            lvi.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            tmpDate = ""
                        End If
                    Else
                        lvi.SubItems.Add("")
                        tmpDate = ""
                    End If
                Else
                    lvi.SubItems.Add("")
                    tmpDate = ""
                End If
                '-------------- F1 -----------------------------------------------
                If Not IsDBNull(row("F1")) Then
                    ' Each known code in the first assessment item maps to one label, used for
                    ' both the list cell and tmpF1; unknown codes give blank. Select Case compares
                    ' the column value with string literals.
                    Select Case row("F1")
                        Case "1"
                            lvi.SubItems.Add("ปกติ")
                            tmpF1 = "ปกติ"
                        Case "2"
                            lvi.SubItems.Add("ลดลง")
                            tmpF1 = "ลดลง"
                        Case "3"
                            lvi.SubItems.Add("นั่งหรือนอนเป็นส่วนใหญ่")
                            tmpF1 = "นั่งหรือนอนเป็นส่วนใหญ่"
                        Case "4"
                            lvi.SubItems.Add("นอนอยู่บนเตียงเป็นส่วนใหญ่")
                            tmpF1 = "นอนอยู่บนเตียงเป็นส่วนใหญ่"
                        Case "5"
                            lvi.SubItems.Add("นอนอยู่บนเตียงตลอดเวลา")
                            tmpF1 = "นอนอยู่บนเตียงตลอดเวลา"
                        Case Else
                            lvi.SubItems.Add("")
                            tmpF1 = ""
                    End Select
                Else
                    lvi.SubItems.Add("")
                End If
                '-------------- F2 -----------------------------------------------
                If Not IsDBNull(row("F2")) Then
                    ' The second item has codes 1 to 8, each mapped to a combined activity and
                    ' symptom label.
                    Select Case row("F2")
                        Case "1"
                            lvi.SubItems.Add("ปกติ/ไม่มีอาการของโรค")
                            tmpF2 = "ปกติ/ไม่มีอาการของโรค"
                        Case "2"
                            lvi.SubItems.Add("ปกติ/มีอาการของโรคบางอาการ")
                            tmpF2 = "ปกติ/มีอาการของโรคบางอาการ"
                        Case "3"
                            lvi.SubItems.Add("ต้องออกแรงอย่างมาก/มีอาการของโรคบางอาการ")
                            tmpF2 = "ต้องออกแรงอย่างมาก/มีอาการของโรคบางอาการ"
                        Case "4"
                            lvi.SubItems.Add("ไม่สามารถทำงานได้/มีอาการของโรคอย่างมาก")
                            tmpF2 = "ไม่สามารถทำงานได้/มีอาการของโรคอย่างมาก"
                        Case "5"
                            lvi.SubItems.Add("ไม่สามารถทำงานอดิเรกหรืองานบ้านได้/มีอาการของโรคอย่างมาก")
                            tmpF2 = "ไม่สามารถทำงานอดิเรกหรืองานบ้านได้/มีอาการของโรคอย่างมาก"
                        Case "6"
                            lvi.SubItems.Add("ไม่สามารถทำงานได้เลย/มีอาการลุกลามของโรค")
                            tmpF2 = "ไม่สามารถทำงานได้เลย/มีอาการลุกลามของโรค"
                        Case "7"
                            lvi.SubItems.Add("ทำกิจกรรมได้น้อยมาก/มีอาการลุกลามของโรค")
                            tmpF2 = "ทำกิจกรรมได้น้อยมาก/มีอาการลุกลามของโรค"
                        Case "8"
                            lvi.SubItems.Add("ไม่สามารถทำกิจกรรมไดๆ/มีอาการลุกลามของโรค")
                            tmpF2 = "ไม่สามารถทำกิจกรรมไดๆ/มีอาการลุกลามของโรค"
                        Case Else
                            lvi.SubItems.Add("")
                            tmpF2 = ""
                    End Select
                Else
                    lvi.SubItems.Add("")
                End If

                '-------------- F3 -----------------------------------------------
                If Not IsDBNull(row("F3")) Then
                    ' The third item's codes 1 to 5 run from self-care to needing full help.
                    Select Case row("F3")
                        Case "1"
                            lvi.SubItems.Add("ทำได้เอง")
                            tmpF3 = "ทำได้เอง"
                        Case "2"
                            lvi.SubItems.Add("ต้องช่วยเหลือเป็นบางครั้งบางเรื่อง")
                            tmpF3 = "ต้องช่วยเหลือเป็นบางครั้งบางเรื่อง"
                        Case "3"
                            lvi.SubItems.Add("ต้องช่วยเหลือมากขึ้น")
                            tmpF3 = "ต้องช่วยเหลือมากขึ้น"
                        Case "4"
                            lvi.SubItems.Add("ต้องช่วยเหลือเป็นส่วนใหญ่")
                            tmpF3 = "ต้องช่วยเหลือเป็นส่วนใหญ่"
                        Case "5"
                            lvi.SubItems.Add("ต้องช่วยเหลือเทั้งหมด")
                            tmpF3 = "ต้องช่วยเหลือเทั้งหมด"
                        Case Else
                            lvi.SubItems.Add("")
                            tmpF3 = ""
                    End Select
                Else
                    lvi.SubItems.Add("")
                End If
                '-------------- F4 -----------------------------------------------
                If Not IsDBNull(row("F4")) Then
                    ' The fourth item has codes 1 to 4.
                    Select Case row("F4")
                        Case "1"
                            lvi.SubItems.Add("ปกติ")
                            tmpF4 = "ปกติ"
                        Case "2"
                            lvi.SubItems.Add("ปกติ หรือ ลดลง")
                            tmpF4 = "ปกติ หรือ ลดลง"
                        Case "3"
                            lvi.SubItems.Add("จิบน้ำได้เล็กน้อย")
                            tmpF4 = "จิบน้ำได้เล็กน้อย"
                        Case "4"
                            lvi.SubItems.Add("รับประทานอาหารทางปากไม่ได้")
                            tmpF4 = "รับประทานอาหารทางปากไม่ได้"
                        Case Else
                            lvi.SubItems.Add("")
                            tmpF4 = ""
                    End Select
                Else
                    lvi.SubItems.Add("")
                End If
                '-------------- F5 -----------------------------------------------
                If Not IsDBNull(row("F5")) Then
                    ' The fifth item has codes 1 to 4, from alert to drowsy or unconscious.
                    Select Case row("F5")
                        Case "1"
                            lvi.SubItems.Add("รู้สึกตัวดี")
                            tmpF5 = "รู้สึกตัวดี"
                        Case "2"
                            lvi.SubItems.Add("รู้สึกตัวดี หรือ สับสน")
                            tmpF5 = "รู้สึกตัวดี หรือ สับสน"
                        Case "3"
                            lvi.SubItems.Add("รู้สึกตัวดี หรือ ง่วงซึม +/- สับสน")
                            tmpF5 = "รู้สึกตัวดี หรือ ง่วงซึม +/- สับสน"
                        Case "4"
                            lvi.SubItems.Add("ง่วงซึมหรือไม่รู้สึกตัว +/- สับสน")
                            tmpF5 = "ง่วงซึมหรือไม่รู้สึกตัว +/- สับสน"
                        Case Else
                            lvi.SubItems.Add("")
                            tmpF5 = ""
                    End Select
                Else
                    lvi.SubItems.Add("")
                End If
                '-------------- SCORE --------------------------------
                If Not IsDBNull(row("SCORE")) Then
                    ' The raw score is shown as stored.
                    lvi.SubItems.Add(row("SCORE"))
                Else
                    lvi.SubItems.Add("")
                End If
                '-------------- Provider --------------------------------
                If Not IsDBNull(row("PROVIDER")) Then
                    ' The provider code is looked up to a name; a null code shows a not-recorded
                    ' label.
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER")))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                '--------------- Note ผู้ดูแล ------------------------------
                If Not IsDBNull(row("VHVID")) Then
                    ' VHVID is looked up through the person-name lookup, the same way a PID is.
                    lvi.SubItems.Add(Lc_Business.SELECT_NAME_PID(row("VHVID")))
                Else
                    lvi.SubItems.Add("")
                End If

                '------------- Bg12 -------------------------
                If Not IsDBNull(row("SCORE")) Then
                    If CInt(row("SCORE")) = 0 Then
                        lvi.BackColor = Color.White
                    ElseIf CInt(row("SCORE")) > 70 Then
                        lvi.BackColor = Color.GreenYellow
                    ElseIf CInt(row("SCORE")) > 30 Then
                        lvi.BackColor = Color.Yellow
                    ElseIf CInt(row("SCORE")) > 0 Then
                        lvi.BackColor = Color.LightPink
                    End If
                End If

                ' FIELD1 is the facility header built from vHname, with the abbreviation expanded
                ' to its full wording.
                rptRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                rptRow("FIELD2") = row("HN")
                rptRow("FIELD2") = row("HN")
                rptRow("FIELD3") = "รายงานจำนวนผู้ป่วยที่ต้องติดตามจำแนกตามผู้ดูแล"
                rptRow("FIELD4") = tName
                rptRow("FIELD5") = SoDM
                rptRow("FIELD6") = row("PID")
                ' FIELD7 carries the whole years from the age calculation.
                rptRow("FIELD7") = Age
                rptRow("FIELD8") = tmpAD
                rptRow("FIELD9") = tmpDate
                rptRow("FIELD10") = tmpF1
                rptRow("FIELD11") = tmpF2
                rptRow("FIELD12") = tmpF3
                rptRow("FIELD13") = tmpF4
                rptRow("FIELD14") = tmpF5
                If Not IsDBNull(row("PROVIDER")) Then
                    rptRow("FIELD15") = Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER"))
                Else
                    rptRow("FIELD15") = "ไม่บันทึก"
                End If
                ' FIELD16 gives a status word using the same bands as the row colour, with score 0
                ' getting its own label apart from the three bands.
                If Not IsDBNull(row("SCORE")) Then
                    If CInt(row("SCORE")) = 0 Then
                        rptRow("FIELD16") = "เสียชีวิต"
                    ElseIf CInt(row("SCORE")) > 70 Then
                        rptRow("FIELD16") = "อาการคงที่"
                    ElseIf CInt(row("SCORE")) > 30 Then
                        rptRow("FIELD16") = "อาการไม่คงที่"
                    ElseIf CInt(row("SCORE")) > 0 Then
                        rptRow("FIELD16") = "ระยะสุดท้าย"
                    End If
                End If
                tblData.Rows.Add(rptRow)
            Next
            ListView2.EndUpdate()
            ' tblData joins dsRpt2 only after the loop finishes. The loop has already cleared
            ' dsRpt2, so a failure part-way leaves it with no table.
            dsRpt2.Tables.Add(tblData)

        Catch ex As Exception
            ' The message box reports whatever exception stopped the fill.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim RView As New frmReportView
        Dim ReportParameterX As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report definition is loaded from the Reports folder under the application's startup
        ' directory.
        RView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPalliative1.rdlc"
        RView.ReportViewer1.LocalReport.DataSources.Clear()

        ' LocalReport matches data sources by name, so DataSet20F must be the name the report file
        ' declares for its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        RView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1" the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            RView.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click

        Dim RView As New frmReportView
        Dim ReportParameterX As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' Same flow as the first print handler, using the second report file and dsRpt2's table.
        RView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPalliative2.rdlc"
        RView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        RView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            RView.ShowDialog()
        End If
    End Sub

    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        ' Opens the map form as a modal dialog; it is not passed any data.
        Dim Rview As New frmPalliative_GIS
        Rview.ShowDialog()
    End Sub
End Class
