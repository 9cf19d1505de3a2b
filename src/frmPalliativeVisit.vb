' Shows how well palliative-care patients are covered by home visits, with two queries that share
' the same pair of date pickers. ShowData runs a per-village aggregate, and DisplayData fills
' ListView1, a two-point chart series and the dsRpt table. ShowData also binds cboVillage, whose
' values ShowData2 later reuses as a village filter. ShowData2 lists individual patients,
' optionally limited to one village and to those with or without a visit, and DisplayData2 fills
' ListView2 and dsRpt2, running one extra query per patient for the last visit date. Each print
' button is enabled only after its query returns rows, and it hands Tables(0) of its dataset to a
' report viewer form.
Imports Microsoft.Reporting.WinForms
Public Class frmPalliativeVisit
    ''' <summary>
    ''' Report datasets filled by DisplayData and DisplayData2 and read by the two print handlers;
    ''' the fill code clears Tables before adding, so each holds at most the table from the latest
    ''' run.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet

    ''' <summary>
    ''' Shared by both print handlers: each click renames it and repoints its Value before adding it
    ''' to a new viewer's data sources.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    Dim tmpProvier As String = ""
    Dim tmpProvierName As String = ""
    Dim tmpProvierNameType As String = ""

    Private Sub frmPalliativeVisit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The print handlers read Tables(0) of dsRpt and dsRpt2, so they stay disabled until a
        ' query has produced rows.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        With ListView1
            ' The first two columns have zero width, so the 8-character area code and village
            ' number stay on each row without being shown; the column order must match the
            ' SubItems.Add order in DisplayData.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการเยี่ยม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID and the birth date columns have zero width; the order must match the
            ' SubItems.Add order in DisplayData2.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
            .Columns.Add("วันที่เยี่ยมครั้งล่าสุด", 120, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ' The query runs on the UI thread, so the wait cursor is the only sign of progress until
        ' ShowData returns.
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim result As DataSet
        Dim tmpDateProcess As String = ""

        ListView1.Items.Clear()

        ' Groups registered patients (STATUS_AF '1', DDISCHARGE up to the end date, SCORE up to
        ' 30) by village. TAGET1 counts distinct PIDs, and C_COUNT counts distinct PIDs with a
        ' service row whose COMSERVICE starts with 1A0 and whose DATE_SERV falls within the picker
        ' range. Each picker's yyyyMMdd text has 543 subtracted from its year part through VB's
        ' implicit string-to-number conversion, and the MMdd part is then appended unchanged; for
        ' example, a year part of 2600 becomes 2057. Patients without a home get village '00' and
        ' code '00000000', and their label is collapsed to a single out-of-area text.
        result = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'00') AS VILLAGE,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TAMBON,REPLACE(CONCAT('ต.',IFNULL(TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,COUNT(DISTINCT(CASE WHEN A.STATUS_AF <> '8' THEN A.PID END))  AS TAGET1,COUNT(DISTINCT(CASE WHEN D.STATUS_AF <> '8' AND COMSERVICE LIKE '1A0%' AND (D.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND D.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT", "n_palliative A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN m_community_service D ON(A.PID = D.PID) LEFT JOIN l_cat E ON(C.TAMBON = E.TAMBOL_ID AND C.AMPUR = E.AMPHUR_ID AND C.CHANGWAT = E.PROVINCE_ID)  ", " WHERE A.STATUS_AF = '1' AND B.DDISCHARGE <= '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND SCORE <= 30 GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")

        If result.Tables(0).Rows.Count > 0 Then
            Call DisplayData(result)
            cmdPrintReport1.Enabled = True

            ' The combo shows each village label, while its value is the same concatenated area
            ' code that ShowData2 compares against when chkVill is checked.
            With cboVillage
                .DataSource = result.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TAMBON"
                ' Selecting the first village makes SelectedValue non-empty as soon as the list is
                ' bound.
                .SelectedIndex = 0

            End With
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub




    ''' <summary>
    ''' Turns the per-village rows into list items, a totals row, chart points and one report row
    ''' per village; the running totals give the overall coverage.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr As String() = Nothing
        Dim myTotal1 As Integer = 0
        Dim myTotal2 As Integer = 0
        Dim myTotal3 As Integer = 0
        Dim myTotal4 As Integer = 0
        Dim myTotal5 As Integer = 0
        Dim myTotal6 As Integer = 0
        Dim myTotal7 As Integer = 0

        Dim myVill As String = ""

        Dim dtReport1 As New DataTable
        dtReport1.Clear()
        Dim STR_SQL As String

        Dim dtCo1 As DataColumn
        Dim dtCo2 As DataColumn
        Dim dtCo3 As DataColumn
        Dim dtCo4 As DataColumn
        Dim dtCo5 As DataColumn
        Dim dtCo6 As DataColumn
        Dim dtCo7 As DataColumn
        Dim dtCo8 As DataColumn
        Dim dtCo9 As DataColumn
        Dim dtCo10 As DataColumn

        Dim dtRow As DataRow
        Dim drRow As DataRow

        Dim LvItem As ListViewItem = Nothing

        ' The fifth column is created as FEILD5, and it is assigned under that same name further
        ' down.
        dtCo1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtCo2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtCo3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtCo4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtCo5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        dtCo6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtCo7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtCo8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtCo9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtCo10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dtReport1.Columns.Add(dtCo1)
        dtReport1.Columns.Add(dtCo2)
        dtReport1.Columns.Add(dtCo3)
        dtReport1.Columns.Add(dtCo4)
        dtReport1.Columns.Add(dtCo5)
        dtReport1.Columns.Add(dtCo6)
        dtReport1.Columns.Add(dtCo7)
        dtReport1.Columns.Add(dtCo8)
        dtReport1.Columns.Add(dtCo9)
        dtReport1.Columns.Add(dtCo10)

        Try

            ListView1.Items.Clear()
            ' Clearing the points keeps a second run from adding to the previous chart.
            Chart2.Series.Item("Series1").Points.Clear()


            With ds
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    dtRow = ds.Tables(0).Rows(i)
                    ' Clearing here leaves dsRpt empty until the finished table is added after the
                    ' loop, so Tables(0) is always this run's table.
                    dsRpt.Tables.Clear()
                    drRow = dtReport1.NewRow()

                    ' The item text goes into the hidden TAMBON column, and the visible cells
                    ' follow as subitems in header order.
                    LvItem = ListView1.Items.Add(dtRow.Item("TAMBON"))
                    LvItem.SubItems.Add(dtRow.Item("VILLAGE"))
                    myVill = dtRow.Item("VILLNAME")
                    LvItem.SubItems.Add(myVill)
                    LvItem.SubItems.Add(CInt(dtRow.Item("TAGET1")).ToString("#,##0"))
                    LvItem.SubItems.Add(CInt(dtRow.Item("C_COUNT")).ToString("#,##0"))

                    ' Shades every other row, starting with the first at index 0.
                    If (LvItem.Index Mod 2 = 0) Then
                        LvItem.BackColor = Color.MintCream
                    End If

                    myTotal1 = myTotal1 + CInt(dtRow.Item("TAGET1"))
                    myTotal2 = myTotal2 + CInt(dtRow.Item("C_COUNT"))

                    ' Coverage is the visited count as a percentage of the target; for example, 3
                    ' visited out of 8 gives 37.50.
                    LvItem.SubItems.Add(CDbl(dtRow.Item("C_COUNT") * 100 / dtRow.Item("TAGET1")).ToString("#0.00"))

                    'add datasource
                    drRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ' The header and date-range texts are repeated on every report row, so the
                    ' report can take them from any row.
                    drRow("FIELD2") = "ประมวลผลระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
                    drRow("FIELD3") = myVill
                    drRow("FIELD4") = "แสดงความครอบคลุมการเยี่ยมผู้ป่วยระยะสุดท้าย"
                    drRow("FEILD5") = dtRow.Item("TAGET1")
                    drRow("FIELD6") = dtRow.Item("C_COUNT")


                    dtReport1.Rows.Add(drRow)

                Next
             
                ' The table is attached only after all rows are added, once per run.
                dsRpt.Tables.Add(dtReport1)
                ' The totals row leaves both hidden columns blank and puts the total label in the
                ' village column.
                LvItem = ListView1.Items.Add("")
                LvItem.SubItems.Add("")
                LvItem.SubItems.Add("รวม")
                LvItem.SubItems.Add(myTotal1.ToString("#,##0"))
                LvItem.SubItems.Add(myTotal2.ToString("#,##0"))
                ' The overall percentage comes from the summed counts, not from an average of the
                ' village percentages; for example, 3/8 and 5/12 give 8/20 = 40.00.
                LvItem.SubItems.Add((myTotal2 * 100 / myTotal1).ToString("#0.00"))

                ' The two points split the total target into visited and not visited, so together
                ' they add up to myTotal1.
                Chart2.Series("Series1").Points.AddXY("เยี่ยม", myTotal2)
                Chart2.Series("Series1").Points.AddXY("ไม่เยี่ยม", myTotal1 - myTotal2)
             
            End With

        Catch ex As Exception
            ' An exception stops the loop and shows its message, and whatever rows were already
            ' added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        Call ShowData2()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData2()
        Dim result As DataSet
        Dim tmpSql As String = ""
        Dim tmpDateProcess As String = ""

        Dim tmpOption As String = ""
        Dim tmpOpStr As String = ""
        Dim tmp1 As String = ""
        Dim tmp2 As String = ""
        Dim tmp3 As String = ""
        Dim findStr As String = ""

        Dim goalR As String = ""
        Dim goalT As String = ""
        Dim SearchFocusGoal As String = ""
        Dim arrDateEdit As String()

        Dim STR_PERIODS As String = ""

        ' The village filter repeats ShowData's area-code expression so that the combo value
        ' matches the same rows; quotes in the value are doubled for the SQL literal.
        If chkVill.Checked = True Then
            STR_PERIODS = " AND IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') = '" & Replace(CStr(cboVillage.SelectedValue), "'", "''") & "'"
        End If

        ' RadioButton1 applies no visit filter, RadioButton2 keeps only patients with a matching
        ' visit in the range, and RadioButton3 keeps only those without one.
        If RadioButton1.Checked = True Then
            SearchFocusGoal = ""
        ElseIf RadioButton2.Checked = True Then
            ' Uses the same visit criteria as C_COUNT in ShowData, so this list agrees with the
            ' visited count for the same dates.
            SearchFocusGoal = " AND A.PID IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%')"
        ElseIf RadioButton3.Checked = True Then
            SearchFocusGoal = " AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%')"
        End If

        Dim CurrentYear As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        ' Returns one row per PID, ordered by the stored name columns; unlike ShowData, it applies
        ' no SCORE limit and uses left joins.
        result = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TYPEAREA", "n_palliative A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  ", "WHERE A.STATUS_AF = '1' AND B.DDISCHARGE <= '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' " & STR_PERIODS & SearchFocusGoal & "   GROUP BY A.PID  ORDER BY NAME,LNAME ")

        If result.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(result)
            ' The count shown is the number of query rows, which is the number of distinct
            ' patients.
            Label17.Text = "จำนวน " & result.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arr As String() = Nothing
        Dim NewPointSp As String = ""
        Dim HCode As String = ""

        Dim myCID As String = ""
        Dim myName As String = ""

        Dim myCounter As String = ""
        Dim myTime As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        Dim age As String = Nothing
        Dim myYear, myMonth, myDay As Integer
        myYear = 0
        myMonth = 0
        myDay = 0
        Dim arrD As String()
        Dim arrDateEdit As String

        Dim myVill As String = ""
        Dim myTambon As String = ""

        Dim myChwDesc As String = ""
        Dim myAmpDesc As String = ""

        Dim myVID As String = ""

        Dim prename As String = ""
        Dim dsTmp As DataSet

        Dim myDate As String = ""

        Dim dtReport1 As New DataTable
        dtReport1.Clear()
        Dim STR_SQL As String

        Dim dtCo1 As DataColumn
        Dim dtCo2 As DataColumn
        Dim dtCo3 As DataColumn
        Dim dtCo4 As DataColumn
        Dim dtCo5 As DataColumn
        Dim dtCo6 As DataColumn
        Dim dtCo7 As DataColumn
        Dim dtCo8 As DataColumn
        Dim dtCo9 As DataColumn
        Dim dtCo10 As DataColumn
        Dim dtCo11 As DataColumn
        Dim dtCo12 As DataColumn
        Dim dtCo13 As DataColumn

        Dim dtRow As DataRow
        Dim drRow As DataRow

        Dim LvItem As ListViewItem = Nothing
        Dim tmpTotal As Integer = 0

        dtCo1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtCo2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtCo3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtCo4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtCo5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dtCo6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtCo7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtCo8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtCo9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtCo10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dtCo11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dtCo12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dtCo13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dtReport1.Columns.Add(dtCo1)
        dtReport1.Columns.Add(dtCo2)
        dtReport1.Columns.Add(dtCo3)
        dtReport1.Columns.Add(dtCo4)
        dtReport1.Columns.Add(dtCo5)
        dtReport1.Columns.Add(dtCo6)
        dtReport1.Columns.Add(dtCo7)
        dtReport1.Columns.Add(dtCo8)
        dtReport1.Columns.Add(dtCo9)
        dtReport1.Columns.Add(dtCo10)

        dtReport1.Columns.Add(dtCo11)
        dtReport1.Columns.Add(dtCo12)
        dtReport1.Columns.Add(dtCo13)

        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends redrawing while rows are added, and EndUpdate after the loop
            ' repaints the list once.
            ListView2.BeginUpdate()

            With ds
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                    dtRow = ds.Tables(0).Rows(i)

                    ' Running sequence number, starting at 1, used as the row number in the
                    ' report.
                    NewPointSp = i + 1

                    ' ROWID fills the hidden first column, and the empty string keeps the columns
                    ' aligned when it is null.
                    If Not IsDBNull(dtRow.Item("ROWID")) Then
                        LvItem = ListView2.Items.Add(dtRow.Item("ROWID"))
                    Else
                        LvItem = ListView2.Items.Add("")
                    End If

                    If Not IsDBNull(dtRow.Item("PID")) Then
                        LvItem.SubItems.Add(dtRow.Item("PID"))
                    Else
                        LvItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dtRow.Item("HN")) Then
                        LvItem.SubItems.Add(dtRow.Item("HN"))
                    Else
                        LvItem.SubItems.Add("-")
                    End If

                    ' The CID is stored encoded; a decoding failure shows an error text in the
                    ' list and leaves the report's CID blank.
                    If (dtRow.Item("CID")) <> "" Then 'cid
                        Try
                            myCID = Decode(dtRow.Item("CID"))
                            LvItem.SubItems.Add(myCID)
                        Catch ex As Exception
                            myCID = ""
                            LvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                        End Try
                    Else
                        myCID = ""
                        LvItem.SubItems.Add("")
                    End If

                    ' The prename code is turned into text by a lookup and put directly in front
                    ' of the first name.
                    If Not IsDBNull(dtRow.Item("PRENAME")) Then
                        prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dtRow.Item("PRENAME"))
                    Else
                        prename = ""
                    End If

                    Try
                        ' If either part fails to decode, the whole name cell shows the error text
                        ' and the report name is blank.
                        myName = prename & Decode(dtRow.Item("NAME")) & " " & Decode(dtRow.Item("LNAME"))
                        LvItem.SubItems.Add(myName)
                    Catch ex As Exception
                        myName = ""
                        LvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try


                    If IsDBNull(dtRow.Item("BIRTH")) Then
                        LvItem.SubItems.Add("")
                    Else
                        ' The stored BIRTH has 543 added to its year part before parsing, which is
                        ' the reverse of the shift applied to the pickers in the queries.
                        arrDateEdit = dtRow.Item("BIRTH").ToString.Substring(0, 4) + 543 & dtRow.Item("BIRTH").ToString.Substring(4, 4)

                        ' CheckDate is given the parsed date as dd/MM/yyyy text, and only when it
                        ' passes are the birth date and age cells filled.
                        If CheckDate(DateTime.ParseExact(arrDateEdit, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                            Dim Myage = DateTime.ParseExact(arrDateEdit, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            If (Myage < DateTime.Now) Then
                                ' The age span is turned into a DateTime counted from year 1, and
                                ' 1 is subtracted from each part; for example, a span of 400 days
                                ' gives year 2, month 2, day 5, shown as 1 year 1 month 4 days.
                                Dim span As TimeSpan = DateTime.Now - Myage
                                Dim tmpMonth1 As New DateTime(span.Ticks)
                                myYear = tmpMonth1.Year - 1
                                myMonth = tmpMonth1.Month - 1
                                myDay = tmpMonth1.Day - 1
                                age = myYear.ToString + " ปี " + myMonth.ToString + " เดือน " + myDay.ToString + " วัน "
                            Else
                                ' A birth date that is not before now gets a fixed message in the
                                ' age cell.
                                age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            LvItem.SubItems.Add(DateTime.ParseExact(arrDateEdit, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            LvItem.SubItems.Add(age)
                        Else
                            LvItem.SubItems.Add("")
                            LvItem.SubItems.Add("")
                        End If

                    End If

                    ' The address text comes from a lookup by PID for each patient.
                    LvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dtRow.Item("PID")))
                    ' Runs one query per patient for the latest DATE_SERV that meets the visit
                    ' criteria in the range; no row means no visit in the range.
                    dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_community_service", " WHERE PID = '" & Replace(CStr(dtRow.Item("PID")), "'", "''") & "' AND STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%' GROUP BY PID")
                    myDate = ""
                    If dsTmp.Tables(0).Rows.Count > 0 Then

                        myDate = dsTmp.Tables(0).Rows(0).Item("DATE_SERV")
                        ' The year part of the stored DATE_SERV is shifted by 543 before parsing,
                        ' the same way as BIRTH.
                        Dim myDateServ As DateTime = DateTime.ParseExact(myDate.ToString.Substring(0, 4) + 543 & myDate.ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                        myDate = myDateServ.ToString("d MMM yy")

                        LvItem.SubItems.Add(myDate)
                    Else
                        LvItem.SubItems.Add("")
                        myDate = ""
                    End If

                    ' Alternate shading is applied first, so the visited color on the next step
                    ' replaces it.
                    If (LvItem.Index Mod 2 = 0) Then
                        LvItem.BackColor = Color.MintCream
                    End If

                    ' Rows with a visit date in the range are highlighted whatever their position.
                    If myDate <> "" Then
                        LvItem.BackColor = Color.GreenYellow
                    End If

                    Dim rptArr As String()

                    ' As in DisplayData, the dataset stays empty until the finished table is added
                    ' after the loop.
                    dsRpt2.Tables.Clear()
                    drRow = dtReport1.NewRow()

                    drRow("FIELD1") = "รายชื่อการเยี่ยมบ้านผู้ป่วยระยะสุดท้าย"
                    drRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ประมวลผลระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
                    drRow("FIELD3") = NewPointSp
                    drRow("FIELD4") = myCID
                    drRow("FIELD5") = myName
                    ' Only the years part of the age computed above goes into the report.
                    drRow("FIELD6") = myYear.ToString
                    ' The address is looked up a second time for the report row rather than reused
                    ' from the list cell.
                    drRow("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dtRow.Item("PID"))
                    drRow("FIELD9") = myDate
                    drRow("FIELD10") = dtRow.Item("PID")

                    dtReport1.Rows.Add(drRow)

                Next

                dsRpt2.Tables.Add(dtReport1)
                ListView2.EndUpdate()

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        ' The map form is opened modally and gets nothing from this form.
        Dim frmGIS As New frmPalliativeVisitGIS
        frmGIS.ShowDialog()
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frmRpt As New frmReportView
        Dim RateIdParameter As New ReportParameter("RateId")

        ' The report file is expected in a Reports folder next to the executable.
        frmRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptChronicVisit.rdlc"

        frmRpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name defined inside the report for the table
        ' to be bound.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmRpt.ShowDialog()
        End If


    End Sub

    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frmRpt As New frmReportView
        Dim RateIdParameter As New ReportParameter("RateId")

        ' The list report is bound the same way as report 1, with dsRpt2's table and its own data
        ' source name.
        frmRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVisitName.rdlc"

        frmRpt.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frmRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            frmRpt.ShowDialog()
        End If


    End Sub

End Class
