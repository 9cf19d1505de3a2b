' Builds a village-level coverage report and a person list for a chosen birth-date window,
' service-date window and set of ICD10 diagnosis codes, and hands both to report viewers. The user
' enters codes into ListView3, then runs cmdProcess. That click joins the codes into the shared
' tmpICD10_2 string and sets the date labels, then ShowData queries per-village counts and
' DisplayData fills ListView1, the chart and dsRpt2. cmdShow2 reuses the same tmpICD10_2, labels
' and pickers, so it should follow a process run; ShowDataName then queries individual people, and
' DisplayData2 fills ListView2 and dsRpt. The two print buttons only read dsRpt2 and dsRpt, and
' they are enabled only after a query returns rows.
Imports System.Globalization

Public Class frmRptOther1

    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the person-list table built by DisplayData2; cmdPrintReport2 reads its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet

    ''' <summary>
    ''' Holds the per-village table built by DisplayData; cmdPrintReport1 reads its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so Name and value are set late-bound in the print handlers; the same
    ''' instance is reused by both reports.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()
    Dim tmpUpdate As String = ""
    Dim tmpDiagCODE As String = ""
    Dim tmpICD10 As String = ""
    ''' <summary>
    ''' Comma-joined, quote-escaped ICD10 codes built by cmdProcess_Click and spliced into every
    ''' diagnosis IN(...) list, e.g. codes Z014 and Z124 become "Z014,Z124".
    ''' </summary>
    Dim tmpICD10_2 As String = ""
    Private Sub frmRptOther1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both print buttons stay off until a query fills the data set they read, so a report is
        ' never opened on an empty or missing table.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        '*** โหลดหมู่บ้าน
        Dim dt As DataTable = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE").Tables(0)
        ' With no village rows the combo stays unbound, and SelectedValue is then Nothing when the
        ' village filter is used.
        If dt.Rows.Count > 0 Then
            With cboVillage
                .DataSource = dt
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        'list มาตรฐาน
        With ListView1
            ' The zero-width TAMBON and VILLAGE columns carry the raw keys of each row without
            ' showing them; DisplayData adds subitems in exactly this column order.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการร้อยละ", 100, HorizontalAlignment.Right)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        'list รายชื่อ
        With ListView2
            ' ROWID and DATE_SERV are hidden at width 0; DisplayData2 must add ten subitems per
            ' row in this order or the visible columns shift.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 150, HorizontalAlignment.Center)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        'list ICD10
        With ListView3
            .Columns.Add("ICD10", 100, HorizontalAlignment.Right)

        End With
        ListView3.View = View.Details
        ListView3.GridLines = True
        '*** โหลดสิทธิการรักษา
        Dim ds As DataSet
        ' Grouping by INSTYPE_TYPE gives one entry per type for the combo.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("INSTYPE_TYPE,INSTYPE_NAME", "l_instype_new ", "  GROUP BY INSTYPE_TYPE ")
        If (ds.Tables(0).Rows.Count > 0) Then
            With cboINSTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "INSTYPE_NAME"
                .ValueMember = "INSTYPE_TYPE"
                .SelectedIndex = 0
            End With
        End If

    End Sub


    Private Sub cmdAdd2_Click(sender As Object, e As EventArgs) Handles cmdAdd2.Click
        ' Exact, case-sensitive text match, so "z014" and "Z014" count as different codes.
        For I As Integer = 0 To ListView3.Items.Count - 1
            If ListView3.Items(I).Text = txtDIAGCODE.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDIAGCODE.SelectAll()
                Exit Sub
            End If
        Next
        'เพิ่ม ใน list
        Dim objLI As ListViewItem
        objLI = New ListViewItem
        With objLI
            .UseItemStyleForSubItems = False
            .Text = txtDIAGCODE.Text
        End With
        ListView3.Items.Add(objLI)
        txtDIAGCODE.Text = ""
        txtDIAGCODE.Select()
    End Sub

    Private Sub ListView3_DoubleClick(sender As Object, e As EventArgs) Handles ListView3.DoubleClick
        ' Walks backwards so removing an item does not shift the indexes still to be checked.
        For ii As Integer = ListView3.Items.Count - 1 To 0 Step -1
            If ListView3.Items(ii).Selected Then
                ListView3.Items.RemoveAt(ii)
            End If
        Next
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        '*** รวม Code ICD10 ทั้งหมด
        tmpICD10 = ""
        ' Both strings are reset so codes from an earlier run do not leak into this one; with an
        ' empty list tmpICD10_2 stays "" and the queries get IN(''), which matches no real code.
        tmpICD10_2 = ""
        Dim objLI As ListViewItem
        For Each objLI In ListView3.Items
            ' Backslashes and single quotes are doubled before the code is spliced into an SQL
            ' string literal, e.g. O'1 becomes O''1.
            tmpICD10 = objLI.SubItems(0).Text.Replace("\", "\\").Replace("'", "''")
            If tmpICD10_2 = "" Then
                tmpICD10_2 = tmpICD10
            Else
                tmpICD10_2 = tmpICD10_2 & "," & tmpICD10
            End If
        Next

        ' These labels are read later by DisplayData and DisplayData2 for the report headers, so
        ' they must be set before ShowData runs.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ShowData()

        Cursor.Current = Cursors.WaitCursor
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        'ประมวลผลข้อมูลพื้นฐาน
        Dim tmpWhereSex As String = ""
        ' The sex filter is appended to the WHERE text; if no radio button is checked it stays
        ' empty and acts like all sexes.
        If RadioButton1.Checked = True Then 'ทุกเพศ
            tmpWhereSex = ""
        ElseIf RadioButton2.Checked = True Then 'เพศชาย
            tmpWhereSex = " AND SEX = '1' "
        ElseIf RadioButton3.Checked = True Then 'เพศหญิง
            tmpWhereSex = " AND SEX = '2' "
        End If

        ' TAGET1 counts distinct persons born within the DateTimePicker3..4 window. WOMEN1 counts
        ' those persons who also have a diagnosis row with STATUS_AF '1', a DATE_SERV inside the
        ' DateTimePicker1..2 window and a code in tmpICD10_2. The pickers give Buddhist-era years,
        ' so 543 is taken off to match the stored Gregorian yyyyMMdd numbers; e.g. 25670115 gives
        ' 2024 & "0115" = 20240115. The left join keeps people without any diagnosis in the target
        ' count.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
       "COUNT(DISTINCT(CASE WHEN " & _
       " (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND " & _
       " BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ") " & _
       "  THEN A.PID END)) AS TAGET1," & _
       "COUNT(DISTINCT(CASE WHEN " & _
       " (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND " & _
       " BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ") " & _
       " AND" & _
       " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND B.STATUS_AF = '1'" & _
       " AND DIAGCODE IN('" & tmpICD10_2.ToString.Replace(",", "','") & "') " & _
       " THEN A.PID END))  AS WOMEN1", "m_person A LEFT JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE  A.STATUS_AF <> '8' " & _
       " AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & tmpWhereSex & " GROUP BY" & _
       " A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")

        ' With rows the grid is rebuilt and the report button is enabled; with none the grid is
        ' just cleared, so ListView1 never shows stale villages.
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Turns the per-village query result into grid rows, a totals row, a two-slice chart and a
    ''' report table in dsRpt2. It reads columns TAMBON, VILLAGE, TAGET1 and WOMEN1 from the rows
    ''' ShowData returns.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim objLIArea As ListViewItem
        Dim dbcSysCode, dTambonList(), strSysCode, tmpTambonCODE As String
        Dim tmpTarget As Integer = 0
        Dim tmpComplete As Integer = 0
        Dim tmpInComplete As Integer = 0
        Dim tmpRate As Integer = 0
        Dim tmpVName As String = ""
        '*** สร้างคอลัมม์ โดยใส่ชื่อคอลัมม์ และชนิดข้อมูลด้วย
        '*** สร้าง datatable สำหรับแสดง report ลอง
        Dim dt As New System.Data.DataTable
        ' Fifteen string columns make the fixed layout the report expects; DisplayData fills only
        ' FIELD1 to FIELD6 and leaves the rest empty.
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12, dc13, dc14, dc15 As DataColumn
        Dim dr, drNew As DataRow
        dt.Clear()
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dc15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)
        dt.Columns.Add(dc15)
        Try
            ' The grid and chart are cleared first so that each run replaces the previous one
            ' instead of adding to it.
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows.Item(i)
                ' Removing any previous table from dsRpt2 means that once the loop ends the only
                ' table it holds is the new dt, which cmdPrintReport1 reads as Tables(0).
                dsRpt2.Tables.Clear()
                drNew = dt.NewRow
                objLIArea = ListView1.Items.Add(dr.Item("TAMBON"))
                objLIArea.SubItems.Add(dr.Item("VILLAGE"))
                ' Tambon code "000000" marks homes outside the service area and gets a fixed label
                ' instead of a name lookup; any other code is looked up and the village number is
                ' added without leading zeros, e.g. "03" gives "หมู่ 3".
                If dr("TAMBON") <> "000000" Then
                    tmpVName = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    objLIArea.SubItems.Add(tmpVName)
                Else
                    tmpVName = "นอกเขตฯ"
                    objLIArea.SubItems.Add(tmpVName)
                End If
                objLIArea.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                objLIArea.SubItems.Add(CInt(dr("WOMEN1")).ToString("#,##0"))
                ' Coverage percent per village, done × 100 / target, e.g. 12 of 40 gives 30.00.
                objLIArea.SubItems.Add(CDbl((dr("WOMEN1") * 100) / dr("TAGET1")).ToString("#0.00"))


                ' Even-indexed rows are shaded so that alternate lines are easier to read.
                If objLIArea.Index Mod 2 = 0 Then
                    objLIArea.BackColor = Color.MintCream
                End If

                tmpTarget += CInt(dr("TAGET1"))
                tmpComplete += CInt(dr("WOMEN1"))
                ' The running totals feed the summary row and the chart; not-done is the target
                ' minus the done count, e.g. 40 − 12 = 28.
                tmpInComplete += CInt(dr("TAGET1") - dr("WOMEN1"))
                'report
                drNew("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drNew("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drNew("FIELD4") = "แสดงข้อมูลตามรหัส ICCD10 : " & tmpICD10_2
                drNew("FIELD3") = tmpVName
                drNew("FIELD5") = dr("TAGET1")
                drNew("FIELD6") = dr("WOMEN1")
                dt.Rows.Add(drNew)
            Next
            dsRpt2.Tables.Add(dt)
            ' The totals row leaves the two hidden key columns blank, which tells it apart from a
            ' village row.
            objLIArea = ListView1.Items.Add("")
            objLIArea.SubItems.Add("")
            objLIArea.SubItems.Add("รวม")
            objLIArea.SubItems.Add(tmpTarget.ToString("#,##0"))
            objLIArea.SubItems.Add(tmpComplete.ToString("#,##0"))
            ' Overall percent uses the summed counts, e.g. 30 of 120 gives 25.00.
            objLIArea.SubItems.Add((((tmpComplete * 100) / tmpTarget)).ToString("#0.00"))
            'สรุปแผนภูมิ
            Chart2.Series("Series1").Points.AddXY("ดำเนินการแล้ว", tmpComplete)
            Chart2.Series("Series1").Points.AddXY("ยังไม่ดำเนินการ", tmpInComplete)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        '*** แสดงรายชื่อ
        ShowDataName()
    End Sub

    ''' <summary>
    ''' Lists the individual people behind the counts, using the same birth window, service window,
    ''' code list and sex filter as ShowData. optShow1 to optShow3 choose which people are kept, and
    ''' an optional single-village filter can narrow the list further.
    ''' </summary>
    Private Sub ShowDataName()
        Cursor.Current = Cursors.WaitCursor
        '*** รายชื่อรับบริการ และ เข้าเงื่อนไข เฉพาะที่จำหน่าย
        Dim ds As DataSet
        Dim tmpVillage, tmpYear As String
        tmpYear = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        'เลือกหมู่บ้าน
        Dim tmpWhereVillage As String = ""
        Dim tmpWhereVill As String = ""
        Dim tmpWhereSex As String = ""
        Dim tmpCondition As String = ""
        Dim tmpTypeShow As String = ""
        Dim tmpWhereINSTYPE As String = ""
        ' Matches the combo value, built as tambon id plus village number, against the home's
        ' tambon plus village.
        If chkVill.Checked = True Then
            tmpWhereVillage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            tmpWhereVill = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        Else
            tmpWhereVillage = ""
        End If
        '*** เลือกเพศ
        If RadioButton1.Checked = True Then 'ทุกเพศ
            tmpWhereSex = ""
        ElseIf RadioButton2.Checked = True Then 'เพศชาย
            tmpWhereSex = " AND SEX = '1' "
        ElseIf RadioButton3.Checked = True Then 'เพศหญิง
            tmpWhereSex = " AND SEX = '2' "
        End If


        '*** แบบทั้งหมด
        If optShow1.Checked = True Then
            tmpTypeShow = " "
            tmpCondition = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND " & _
       " BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  AND" & _
         " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " OR A.PID NOT IN(SELECT PID FROM m_diagnosis_opd WHERE DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " AND STATUS_AF = '1' " & _
       " AND DIAGCODE IN('" & tmpICD10_2.ToString.Replace(",", "','") & "') )" & _
       " OR DATE_SERV IS NULL) "


        ElseIf optShow2.Checked = True Then
            ' optShow2 keeps only people with an active diagnosis in the service window whose code
            ' is in the list, which is the same rule as the WOMEN1 count.
            tmpTypeShow = " "
            tmpCondition = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND " & _
       " BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  AND" & _
         " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND B.STATUS_AF = '1'" & _
       " AND DIAGCODE IN('" & tmpICD10_2.ToString.Replace(",", "','") & "') "

        ElseIf optShow3.Checked = True Then
            '*** ยังไม่ดำเนินการ
            tmpTypeShow = " "
            ' optShow3 keeps people with no diagnosis in the window under any listed code, or with
            ' no diagnosis row at all.
            tmpCondition = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND " & _
       " BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  AND (A.PID NOT IN (SELECT PID FROM m_diagnosis_opd WHERE DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         "  AND DIAGCODE IN('" & tmpICD10_2.ToString.Replace(",", "','") & "'))  OR DATE_SERV IS NULL)  "
        End If

        ' Diagnosis rows with status '8' or '0' are dropped, but a null status from the left join
        ' is turned into '' and kept, so people without diagnoses still pass this part of the
        ' filter. Whatever mode is chosen, the service-date range is ANDed on once more at the
        ' end. GROUP BY A.PID gives one row per person, ordered by village, then house number
        ' taken as a number (HOUSE+0), then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,C.HOUSE,C.VILLAGE", "m_person A LEFT JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & tmpCondition & tmpTypeShow & tmpWhereVillage & tmpWhereSex & "  AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' The row count shown in Label17 is the number of people returned; with no rows the list
        ' is cleared and printing is turned off.
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        ' The cursor is reset here because the wait cursor was set at the start of this method.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 and the dsRpt report table from the person rows. It decodes the stored CID
    ''' and names, converts the dates for display and works out each person's age from the birth
    ''' date.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim objLI As ListViewItem
        Dim tmpTitleName As String = ""
        Dim tmpNAME As String = ""
        Dim tmpCID As String = ""
        Dim tmpDATE_SERVv As String = ""
        'คลังบันทึกข้อมูล
        Dim dt As New System.Data.DataTable
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12, dc13, dc14 As DataColumn
        Dim dr, drNew As DataRow
        dt.Clear()
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)
        Dim tmpAGEY As String = ""
        Dim tmpVILLAGE As String = ""
        Try
            Dim gTargetPop, gWomen, gMen, gTotal, gWomen1, gMen1, gTotal1, gWomen2, gMen2, gTotal2, gWomen3, gMen3, gTotal3 As Integer
            ListView2.Items.Clear()
            ' BeginUpdate stops the list from redrawing for each item until EndUpdate, after all
            ' rows have been added.
            ListView2.BeginUpdate() 'Performance เพราะจำนวนรายการที่เยอะ

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows.Item(i)
                ' As in DisplayData, the old table is dropped so that dsRpt ends up holding only
                ' this call's dt.
                dsRpt.Tables.Clear()
                drNew = dt.NewRow
                If Not IsDBNull(dr.Item("ROWID")) Then
                    objLI = ListView2.Items.Add(dr.Item("ROWID"))
                Else
                    objLI = ListView2.Items.Add("")

                End If
                If Not IsDBNull(dr.Item("PID")) Then
                    objLI.SubItems.Add(dr.Item("PID"))
                Else
                    objLI.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("HN")) Then
                    objLI.SubItems.Add(dr.Item("HN"))
                Else
                    objLI.SubItems.Add("-")
                End If
                ' CID is stored encoded; if decoding throws, the cell shows an error text and the
                ' report gets an empty CID instead of the whole list stopping.
                If Not IsDBNull(dr.Item("CID")) Then
                    Try
                        objLI.SubItems.Add(ModEnCrypt.Decode(dr.Item("CID")))
                        tmpCID = ModEnCrypt.Decode(dr.Item("CID"))
                    Catch ex As Exception
                        objLI.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    objLI.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("PRENAME")) Then
                    tmpTitleName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                ' The name cell is the title from the PRENAME lookup, then the decoded first and
                ' last names; a decode failure marks only this cell.
                Try
                    objLI.SubItems.Add(tmpTitleName & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME")))
                    tmpNAME = tmpTitleName & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME"))

                Catch ex As Exception
                    objLI.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpNAME = ""
                End Try
                If IsDBNull(dr.Item("BIRTH")) Then
                    objLI.SubItems.Add("")
                Else
                    ' BIRTH is a Gregorian yyyyMMdd value, and 543 is added to the year for
                    ' parsing and display in the current culture, e.g. "19850312" gives 2528 &
                    ' "0312" = "25280312". The numeric + works because VB converts the
                    ' four-character string to a number before adding.
                    Dim m_birth As String = (dr("BIRTH").ToString().Substring(0, 4) + 543) & dr("BIRTH").ToString().Substring(4, 4)
                    If ModEnCrypt.CheckDate(Date.ParseExact(m_birth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                        Dim dateOfBirthday = Date.ParseExact(m_birth, "yyyyMMdd", CultureInfo.CurrentCulture)
                        '++ คำนวณอายุ
                        Dim ageY As Integer = 0
                        Dim ageM As Integer = 0
                        Dim ageD As Integer = 0
                        Dim tmpAge As String = Nothing
                        If dateOfBirthday < DateTime.Now Then
                            Dim d = DateTime.Now - dateOfBirthday
                            ' The TimeSpan ticks are read as a date counted from 1 Jan 0001, so 1
                            ' is taken off the year, month and day; e.g. 400 days gives 5 Feb
                            ' 0002, which reads as 1 year 1 month 4 days.
                            Dim age = New DateTime(d.Ticks)   ' Because compensated for 1-based year.
                            ageY = age.Year - 1
                            ageM = age.Month - 1
                            ageD = age.Day - 1
                            tmpAge = ageY.ToString() & " ปี " & ageM.ToString() & " เดือน " & ageD.ToString() & " วัน "
                            tmpAGEY = ageY.ToString()
                        Else
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAGEY = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        objLI.SubItems.Add(Date.ParseExact(m_birth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        objLI.SubItems.Add(tmpAGEY)
                    Else
                        objLI.SubItems.Add("")
                        objLI.SubItems.Add("")
                    End If
                End If
                ' The address shows the house number and the village number without leading zeros;
                ' with no house the report gets an empty address.
                If Not IsDBNull(dr.Item("HOUSE")) Then
                    objLI.SubItems.Add(dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0"))
                    tmpVILLAGE = dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                Else
                    objLI.SubItems.Add("ไม่บันทึก")
                    tmpVILLAGE = ""
                End If
                ' In the not-yet-served mode both service cells are blank, so every row in that
                ' mode is then coloured pink below.
                If optShow3.Checked = True Then
                    tmpDATE_SERVv = ""
                    objLI.SubItems.Add("")
                    objLI.SubItems.Add("")
                Else
                If Not IsDBNull(dr.Item("DATE_SERV")) Then
                    objLI.SubItems.Add(dr.Item("DATE_SERV"))
                    ' DATE_SERV is Gregorian and is shifted by 543 the same way as BIRTH; the raw
                    ' value goes in the hidden column and the formatted one in the visible column.
                    objLI.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDATE_SERVv = Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    tmpDATE_SERVv = ""
                    objLI.SubItems.Add("")
                    objLI.SubItems.Add("")
                End If
                End If
                'สีสลับ แถว
                If objLI.Index Mod 2 = 0 Then
                    objLI.BackColor = Color.MintCream
                End If
                ' Rows with no service date are coloured pink, and this overrides the
                ' alternate-row shading.
                If tmpDATE_SERVv = "" Then
                    objLI.BackColor = Color.LightPink
                End If
                ' FIELD1 puts the unit name and the date range on two lines using vbCrLf; FIELD3
                ' is a fixed title, and FIELD10 to FIELD14 stay empty.
                drNew("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drNew("FIELD2") = dr("HN")
                drNew("FIELD4") = tmpNAME
                drNew("FIELD5") = tmpCID
                drNew("FIELD6") = dr("PID")
                drNew("FIELD7") = tmpAGEY
                drNew("FIELD8") = tmpVILLAGE
                drNew("FIELD9") = tmpDATE_SERVv
                drNew("FIELD3") = "รายชื่อข้อมูลประชากร"
                dt.Rows.Add(drNew)
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the village summary report; the data source name "DataSet20F" has to match the dataset
    ''' name inside the .rdlc file for the report to bind.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim rptView As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The report file is loaded from the Reports folder under the application's startup
        ' folder.
        rptView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCAcervix.rdlc"
        rptView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' Reads the table left by the last DisplayData run, which is why this button is enabled
        ' only after ShowData finds rows.
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        rptView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rptView.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows the person-list report in the same way as cmdPrintReport1, using the other .rdlc and
    ''' the table built by DisplayData2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rptView As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        rptView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCAcervixName.rdlc"
        rptView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' dsRpt.Tables(0) exists only after DisplayData2 has run, and this button is enabled only
        ' after ShowDataName returns rows.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rptView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' Same test-mode check as in cmdPrintReport1: when it is on, the dialog is skipped.
        If ClsLicense.strForTest = "1" Then
        Else
            rptView.ShowDialog()
        End If
    End Sub
End Class
