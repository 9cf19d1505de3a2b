' Builds two reports on people aged 60 or more and their eye screening entries (the l_va, R_VA and
' VA_UNIT columns). cmdProcess_Click tidies n_service_remark, then ShowData runs a per-village
' count query, and DisplayData fills ListView1, the pie chart and dsRpt2. cmdShow2_Click runs
' ShowData2, which does the same tidy-up, builds filters from the check boxes, option buttons and
' village combo, and hands the rows to DisplayData2 for ListView2 and dsRpt. The print buttons are
' enabled only after a query returns rows. Each print button passes its one-table DataSet to
' frmReportView with an RDLC file.
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class frmRptVAID
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData2, which cmdPrintReport2_Click reads as
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData, which cmdPrintReport1_Click reads as Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and value assignments in the print
    ''' handlers are late-bound. Both print handlers reuse this one instance and reassign it each
    ''' time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpUpdate As String = ""
    Private Sub frmRptVAID_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        tmpAge1 = "60"

        ' The union yields one row per village. Rows whose VILLAGE is not '00' are keyed by
        ' TAMBOL_ID plus VILLAGE. Rows with VILLAGE '00' are keyed by TAMBOL_ID plus VILLANAME
        ' instead. VILLANAME+0 makes MySQL sort numerically, so "10" follows "9" rather than "1".
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' With no rows the combo stays unbound, and ShowData2 then reads SelectedValue from it
        ' when chkVill is ticked.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' The zero-width TAMBON and VILLAGE columns are hidden and only carry the codes for
            ' each row.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ประเมิน", 100, HorizontalAlignment.Right)
            .Columns.Add("ร้อยละ", 100, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID is hidden at zero width but is the item text that every later sub-item
            ' follows.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 150, HorizontalAlignment.Center)
            .Columns.Add("ตาขวา", 80, HorizontalAlignment.Center)
            .Columns.Add("ตาซ้าย", 80, HorizontalAlignment.Center)
            .Columns.Add("หน่วยที่ตรวจ", 80, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' Removes remark rows with no PID, then fills missing DATE_SERV and STATUS_AF from
        ' m_service by SEQ. This runs first because the later queries filter on B.DATE_SERV and
        ' B.STATUS_AF, and rows left empty would drop out of the screened counts.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_service_remark", " WHERE IFNULL(PID,'') = ''   ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN n_service_remark B ON(A.SEQ = B.SEQ) ", " B.DATE_SERV = A.DATE_SERV,B.STATUS_AF = A.STATUS_AF  ", " IFNULL(B.DATE_SERV,'') = '' OR  IFNULL(B.STATUS_AF,'') = '' ")
        ShowData()
        ' The labels capture the chosen period as text, and DisplayData and DisplayData2 copy it
        ' into FIELD1 of each report row.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs one grouped query per village over m_person, left-joined to n_service_remark and joined
    ''' to m_home. ELDERY counts distinct PIDs aged 60 or more on the DateTimePicker1 date. ELDERY1
    ''' counts those who also have a remark dated within the range, STATUS_AF not '8', and all three
    ''' of l_va, R_VA and VA_UNIT non-empty. Age is the year difference, minus one when the
    ''' reference month-day comes before the birth month-day. For example, reference 20240315 and
    ''' birth 19640420 give 60 - 1 = 59, so that person is excluded.
    ''' </summary>
    Private Sub ShowData()
        'หลัก Elderly
        Dim ds2 As DataSet
        'เฉพาะผิดปกติ
        Dim str9 As String = ""
        If CheckBox1.Checked = True Then
            ' Each picker date goes through yyyyMMdd, and its first four characters minus 543 are
            ' prefixed to the last four. For example, "25670315" becomes 2024 & "0315" =
            ' "20240315", the form DATE_SERV is compared against. The subquery narrows both counts
            ' to PIDs with an n_va entry in range where SCREEN_RT or SCREEN_LT is '0'.
            str9 = " AND A.PID IN(SELECT PID FROM n_va WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND STATUS_AF <> '8'  AND ( SCREEN_RT = '0' OR SCREEN_LT = '0'))"
        End If
        'หลัก Elderly
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) " & str9 & "  THEN A.PID END))  AS ELDERY,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND B.STATUS_AF <> '8' AND(IFNULL(l_va,'') <> '' AND IFNULL(R_VA,'') <> '' AND IFNULL(VA_UNIT,'') <> '') " & str9 & " THEN B.PID END))  AS ELDERY1", "m_person A LEFT JOIN n_service_remark B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND C.STATUS_AF <> '8'   GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' Only a non-empty result enables printing. An empty result clears the list but leaves
        ' dsRpt2 holding the previous run's table.
        If ds2.Tables(0).Rows.Count > 0 Then
            DisplayData(ds2)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Walks the village rows once. For each row it adds a ListView1 item, accumulates the totals
    ''' and adds a report row to dt. After the loop it appends a total row and two chart points,
    ''' then stores dt in dsRpt2. Any exception stops the walk and is shown in a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim field As String() = Nothing
        Dim dr5 As DataRow
        Dim item As ListViewItem
        Dim itm As Integer = 0
        Dim rowCount As Integer
        Dim totalcount1 As Integer = 0
        Dim totalcount2 As Integer = 0
        Dim totalcount3 As Integer = 0
        Dim totalcount4 As Integer = 0
        Dim totalcount5 As Integer = 0
        Dim totalcount6 As Integer = 0
        Dim totalcount7 As Integer = 0
        Dim totalcount8 As Integer = 0
        Dim strHN As String = ""
        Dim totalpopulationsex As Integer = 0
        Dim totalpopulationsex2 As Integer = 0
        Dim rowCount2 As Integer = 0
        Dim dt As DataTable
        Dim newDate1 As Date
        Dim newDate2 As Date
        Dim newDate3 As Date
        'รายงาน
        Dim dc1 As DataColumn
        Dim dc2 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dc3 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dc4 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dc5 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dc6 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim dc7 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dc8 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dc9 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dc9A As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim dc10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim dc11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim dc12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim dc13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim dc14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim dc15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        'รายงาน
        dt = New DataTable()
        ' The report table needs its FIELD1 to FIELD15 string columns in place before NewRow is
        ' called inside the loop.
        dt.Clear()
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc9A)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)
        dt.Columns.Add(dc15)
        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For rowCount = 0 To ds.Tables(0).Rows.Count - 1
                dr5 = ds.Tables(0).Rows(rowCount)
                ' Clearing on every pass leaves dsRpt2 with just the one table added after the
                ' loop.
                dsRpt2.Tables.Clear()
                Dim dr2 As DataRow = dt.NewRow
                'รายงาน
                item = ListView1.Items.Add(dr5("TAMBON"))

                item.SubItems.Add(dr5("VILLAGE"))
                ' A TAMBON code of "000000" gets a fixed label instead of a looked-up name.
                If dr5("TAMBON") <> "000000" Then
                    ' Village "00" rows show the tambon name followed by VILLANAME. Other rows
                    ' show the tambon name, then the village number with leading zeros dropped by
                    ' CInt, so "03" shows as 3.
                    If dr5("VILLAGE") = "00" Then
                        strHN = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr5("TAMBON")) & " " & dr5("VILLANAME")
                        item.SubItems.Add(strHN)

                    Else
                        strHN = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr5("TAMBON")) & " หมู่ " & CInt(dr5("VILLAGE")).ToString("0")
                        item.SubItems.Add(strHN)
                    End If
                Else
                    strHN = "นอกเขตฯ"
                    item.SubItems.Add(strHN)
                End If


                item.SubItems.Add(CInt(dr5("ELDERY")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr5("ELDERY1")).ToString("#,##0"))
                ' This is the per-village percentage. For example, 45 screened of 120 gives 45 *
                ' 100 / 120 = 37.50. The "/" operator yields a Double, so a zero ELDERY produces a
                ' non-numeric text rather than an exception.
                item.SubItems.Add(CDbl(dr5("ELDERY1") * 100 / dr5("ELDERY")).ToString("#0.00"))

                ' Shades every other row, counting from the first item at index 0.
                If item.Index Mod 2 = 0 Then item.BackColor = Color.MintCream

                'ElderyYes
                totalcount1 += CType(dr5("ELDERY"), Integer)

                totalcount2 += CType(dr5("ELDERY1"), Integer)


                'Personal
                dr2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                dr2("FIELD10") = "รายงานแสดงผลการตรวจคัดกรองสายตาโดย เจ้าหน้าที่"
                ' Gives a 1-based running number in the report, independent of the hidden codes.
                dr2("FIELD2") = rowCount + 1
                dr2("FIELD3") = strHN
                dr2("FIELD4") = dr5("ELDERY")
                dr2("FIELD5") = dr5("ELDERY1")
                dt.Rows.Add(dr2)
            Next
            dsRpt2.Tables.Add(dt)
            item = ListView1.Items.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("รวม")
            item.SubItems.Add(totalcount1.ToString("#,##0"))
            item.SubItems.Add(totalcount2.ToString("#,##0"))
            ' The overall percentage uses the summed counts, not an average of the per-village
            ' percentages. For example, 45/120 and 30/80 give 75 * 100 / 200 = 37.50.
            item.SubItems.Add((totalcount2 * 100 / (totalcount1)).ToString("#0.00"))
            ' The pie gets exactly two points: the screened total, and the remainder of the
            ' eligible total.
            Chart2.Series("Series1").Points.AddXY("คัดกรองแล้ว", totalcount2)
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", totalcount1 - totalcount2)

        Catch ex As Exception : MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Repeats the remark tidy-up, then builds str2 and strVill to restrict the person list. It
    ''' runs one query grouped by PID and passes the rows to DisplayData2. The row count goes to
    ''' Label17, and printing is enabled only when rows came back.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_service_remark", " WHERE IFNULL(PID,'') = ''   ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN n_service_remark B ON(A.SEQ = B.SEQ) ", " B.DATE_SERV = A.DATE_SERV,B.STATUS_AF = A.STATUS_AF  ", " IFNULL(B.DATE_SERV,'') = '' OR  IFNULL(B.STATUS_AF,'') = '' ")
        Dim ds As DataSet
        Dim dateNow As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 4)
        Dim strVill As String = ""
        Dim strGroup As String = ""
        Dim strGroup1 As String = ""
        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim str9 As String = ""

        'เฉพาะผิดปกติ
        If CheckBox1.Checked = True Then
            str9 = " AND A.PID IN(SELECT PID FROM n_va WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND STATUS_AF <> '8'  AND ( SCREEN_RT = '0' OR SCREEN_LT = '0'))"
        End If

        If chkVill.Checked = True Then
            ' Backslashes and single quotes are doubled so the value can sit inside a quoted MySQL
            ' literal.
            Dim strVillValue As String = cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''")
            ' A value longer than 4 characters is matched on TAMBON+VILLANAME, otherwise on
            ' TAMBON+VILLAGE. This mirrors the two key forms built for the combo at load.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & strVillValue & "'"
                strGroup = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & strVillValue & "'"
            Else
                strVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & strVillValue & "'"
                strGroup = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & strVillValue & "'"
            End If
        Else
            strVill = ""
            strGroup = ""
        End If

        ' optShow1 lists everyone aged 60 or more, with only the optional str9 filter. optShow2
        ' keeps people with a remark in range and all three VA fields filled. optShow3 keeps
        ' people with no such remark. If no option is checked, str2 stays empty and behaves like
        ' optShow1 without str9.
        If optShow1.Checked = True Then
            str2 = " " & str9 & "  "
        ElseIf optShow2.Checked = True Then
            str2 = " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND(IFNULL(l_va,'') <> '' AND IFNULL(R_VA,'') <> '' AND IFNULL(VA_UNIT,'') <> '') " & str9 & " "
        ElseIf optShow3.Checked = True Then
            str2 = " AND A.PID NOT IN(SELECT PID FROM n_service_remark WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8' AND(IFNULL(l_va,'') <> '' AND IFNULL(R_VA,'') <> '' AND IFNULL(VA_UNIT,'') <> '')) " & str9 & " "
        End If

        ' GROUP BY A.PID yields one row per person even when several remarks join. The remark
        ' columns then come from just one of them, so DisplayData2 re-checks DATE_SERV against the
        ' range before showing them. Sorting by HOUSE+0 orders house numbers numerically.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,A.ROWID,A.HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,B.l_va,B.R_VA,B.VA_UNIT,C.HOUSE,C.VILLAGE", "m_person A LEFT JOIN n_service_remark B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' )  AND DISCHARGE = '9' AND TYPEAREA IN('1','3')  " & str2 & str1 & strVill & " AND ((DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND IFNULL(B.STATUS_AF,'') <> '8' GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns each person row into a ListView2 item with exactly twelve cells and a matching dt row.
    ''' Every branch adds the same number of sub-items, so the columns stay aligned. When the loop
    ''' finishes, dt goes into dsRpt for printing.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim field As String() = Nothing
        Dim dr5 As DataRow
        Dim rowCount As Integer
        Dim strHN As String = ""
        Dim provCode As String = ""
        Dim dt As DataTable
        Dim strDate1 As String
        Dim strDate2 As String
        Dim newDate1 As Date
        Dim newDate2 As Date
        Dim newDate3 As Date
        'รายงาน
        Dim dc1 As DataColumn
        Dim dc2 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dc3 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dc4 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dc5 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dc6 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim dc7 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dc8 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dc9 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dc9A As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim dc10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim dc11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim dc12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim dc13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim dc14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        'รายงาน
        Dim idCard As String = ""
        Dim fullname As String = ""
        Dim strVillag As String = ""
        Dim strDate As String = ""
        Dim Age As String = ""
        Dim strAge As String = ""
        Dim chk As String = ""
        Dim RVA As String = ""
        Dim LVA As String = ""
        Dim UNIT As String = ""
        Dim PID As String = ""
        dt = New DataTable()
        dt.Clear()
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc9A)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)
        ' Any exception ends the loop early, and the message box appends the last PID read to help
        ' find the failing row.
        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds back repainting while many items are added, and EndUpdate after
            ' the loop redraws once.
            ListView2.BeginUpdate()
            For rowCount = 0 To ds.Tables(0).Rows.Count - 1
                dr5 = ds.Tables(0).Rows(rowCount)
                dsRpt.Tables.Clear()
                Dim dr2 As DataRow = dt.NewRow
                'รายงาน
                Dim item As ListViewItem
                If Not IsDBNull(dr5("ROWID")) Then
                    item = ListView2.Items.Add(dr5("ROWID"))
                Else
                    item = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr5("PID")) Then
                    item.SubItems.Add(dr5("PID"))
                    PID = dr5("PID")
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr5("HN")) Then
                    item.SubItems.Add(dr5("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr5("CID")) Then
                    Try
                        ' Decode is applied to CID and to the name fields. A failure on one row
                        ' only shows the error text in that cell and blanks the report field, so
                        ' the loop goes on.
                        item.SubItems.Add(Decode(dr5("CID")))
                        idCard = Decode(dr5("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        idCard = ""
                    End Try

                Else
                    item.SubItems.Add("-")
                    idCard = ""
                End If
                Dim strPreName As String = ""
                If Not IsDBNull(dr5("PRENAME")) Then
                    ' The prename code becomes a text title that is prefixed directly to the
                    ' decoded first name.
                    strPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr5("PRENAME"))
                End If
                Try
                    item.SubItems.Add(strPreName & Decode(dr5("NAME")) & " " & Decode(dr5("LNAME")))
                    fullname = strPreName & Decode(dr5("NAME")) & " " & Decode(dr5("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    fullname = ""
                End Try
                If IsDBNull(dr5("BIRTH")) Then
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    strAge = ""
                Else
                    ' BIRTH is read as yyyyMMdd, and 543 is added to its year by numeric "+" on
                    ' the substring. For example, "19640420" becomes 2507 & "0420" = "25070420".
                    ' ParseExact with CurrentCulture then reads that year in the current culture's
                    ' calendar.
                    strDate2 = (dr5("BIRTH").ToString.Substring(0, 4) + 543) & dr5("BIRTH").ToString.Substring(4, 4)
                    newDate2 = CDate(DateTime.ParseExact(strDate2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture))
                    ' Birth date and age cells are filled only when CheckDate accepts the parsed
                    ' date; otherwise both stay blank.
                    If CheckDate(newDate2.ToString("dd/MM/yyyy")) = True Then
                        Dim BirthDate As DateTime
                        BirthDate = CDate(DateTime.ParseExact(strDate2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture))
                        Dim YearDiff As Integer = 0
                        Dim MonthDiff As Integer = 0
                        Dim DayDiff As Integer = 0
                        Dim strAgeAll As String = Nothing

                        If BirthDate < DateTime.Now Then
                            ' The span from birth to now is turned into a DateTime counted from
                            ' year 1, and one is taken off each part. For example, a 366-day span
                            ' gives 0002-01-02, read as 1 year, 0 months, 1 day. Only the year
                            ' figure reaches the list and the report.
                            Dim OurTimeSpan As TimeSpan = DateTime.Now - BirthDate
                            Dim OurDateTime As New DateTime(OurTimeSpan.Ticks)
                            YearDiff = OurDateTime.Year - 1
                            MonthDiff = OurDateTime.Month - 1
                            DayDiff = OurDateTime.Day - 1

                            strAgeAll = YearDiff.ToString & " ปี " & MonthDiff.ToString & " เดือน " & DayDiff.ToString & " วัน "
                            Age = YearDiff.ToString

                        Else
                            strAgeAll = "วันเดือนปีเกิดไม่ถูกต้อง"
                            Age = "-"
                        End If
                        item.SubItems.Add(CDate(DateTime.ParseExact(strDate2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                        item.SubItems.Add(Age)
                        strAge = Age
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        strAge = ""
                    End If
                End If
                If Not IsDBNull(dr5("HOUSE")) Then
                    ' Village "00" homes use VILLANAME in place of a number; other homes show the
                    ' village number without leading zeros.
                    If dr5("VILLAGE") = "00" Then
                        item.SubItems.Add(dr5("HOUSE") & " " & dr5("VILLANAME"))
                        strVillag = dr5("HOUSE") & " หมู่ " & dr5("VILLANAME")
                    Else
                        item.SubItems.Add(dr5("HOUSE") & " หมู่ " & CInt(dr5("VILLAGE")).ToString("0"))
                        strVillag = dr5("HOUSE") & " หมู่ " & CInt(dr5("VILLAGE")).ToString("0")
                    End If
                Else
                    item.SubItems.Add("ไม่บันทึก")
                    strVillag = ""
                End If
                If Not IsDBNull(dr5("DATE_SERV")) Then
                    ' The query's GROUP BY may return a remark from outside the range. Only a
                    ' DATE_SERV within the converted picker range shows the visit date and VA
                    ' values; anything else leaves four blank cells and blank report fields.
                    If dr5("DATE_SERV") >= (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) And dr5("DATE_SERV") <= (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) Then
                        If Not IsDBNull(dr5("DATE_SERV")) Then
                            ' The stored date has 543 added to its year before parsing, the same
                            ' shift used for BIRTH, and is shown as d MMM yyyy.
                            item.SubItems.Add(CDate(DateTime.ParseExact((dr5("DATE_SERV").ToString.Substring(0, 4) + 543) & dr5("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                            newDate1 = CDate(DateTime.ParseExact((dr5("DATE_SERV").ToString.Substring(0, 4) + 543) & dr5("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture))
                            strDate = newDate1.ToString("d MMM yyyy")
                        Else
                            item.SubItems.Add("")
                            strDate = ""
                        End If
                        If Not IsDBNull(dr5("R_VA")) Then
                            item.SubItems.Add(dr5("R_VA"))
                            RVA = dr5("R_VA")
                        Else
                            item.SubItems.Add("")
                            RVA = ""
                        End If
                        If Not IsDBNull(dr5("l_va")) Then
                            item.SubItems.Add(dr5("l_va"))
                            LVA = dr5("l_va")
                        Else
                            item.SubItems.Add("")
                            LVA = ""
                        End If
                        If Not IsDBNull(dr5("VA_UNIT")) Then
                            item.SubItems.Add(dr5("VA_UNIT"))
                            UNIT = dr5("VA_UNIT")
                        Else
                            ' A missing VA_UNIT also blanks the report date, though the list still
                            ' shows the visit date in its cell.
                            item.SubItems.Add("")
                            UNIT = ""
                            strDate = ""
                        End If
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        strDate = ""
                        RVA = ""
                        LVA = ""
                        UNIT = ""
                    End If
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    strDate = ""
                    RVA = ""
                    LVA = ""
                    UNIT = ""
                End If
                ' Shades alternate rows the same way as ListView1.
                If item.Index Mod 2 = 0 Then item.BackColor = Color.MintCream
                'Personal
                dr2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                dr2("FIELD3") = "รายชื่อผลการตรวจคัดกรองตาโดย เจ้าหน้าที่"
                ' The report uses FIELD3 as its title line and leaves FIELD2, FIELD10 and FIELD14
                ' unset, so they print empty.
                dr2("FIELD4") = dr5("PID")

                dr2("FIELD5") = idCard
                dr2("FIELD6") = fullname
                dr2("FIELD7") = strAge
                dr2("FIELD8") = strVillag

                dr2("FIELD9") = strDate
                dr2("FIELD11") = RVA
                dr2("FIELD12") = LVA
                dr2("FIELD13") = UNIT

                dt.Rows.Add(dr2)
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)
        Catch ex As Exception : MessageBox.Show(ex.Message & PID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim rpt1 As New ReportParameter("RateId")
        ' The RDLC is loaded from a Reports folder beside the executable, so the file must be
        ' deployed there.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVAID.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' LocalReport matches data sources by name, so "DataSet20F" has to match the dataset name
        ' inside the RDLC. Tables(0) exists only after DisplayData has run, which the button's
        ' enabled state guards.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim frm As New frmReportView
        Dim rpt1 As New ReportParameter("RateId")
        ' Uses the same viewer and data source name as the summary report, but a different RDLC
        ' and the table DisplayData2 built.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVAIDName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' As with the summary print, a strForTest value of "1" skips showing the dialog.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

End Class
