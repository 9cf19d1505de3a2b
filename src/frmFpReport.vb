''' <summary>
''' Refreshes family-planning visit rows in m_fp for the date range chosen in two date pickers, then
''' lists the visits in a ListView and builds a parallel table for a local RDLC report. Processing
''' runs three update passes in order (new/old flag, dispensed amount, Pap test flag and result),
''' then loads the main-unit choices, and either shows every unit at once or waits for the user to
''' pick one. ShowData and ShowData2 run the same query, the first filtered to the chosen unit, and
''' both hand their rows to DisplayData, which fills the ListView and dsRpt together. The print
''' button binds dsRpt's table to the report viewer, so the report shows whatever list was built
''' last. Every query turns a picker's year into the stored year by subtracting 543 and appending
''' the picker's MMdd.
''' </summary>
Public Class frmFpReport
    ''' <summary>
    ''' Holds the single report table that DisplayData builds and cmdPrintReport2_Click reads as
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is a late-bound Object. The same instance is renamed and
    ''' refilled each time the report is printed.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Sets up the 18 list columns whose order DisplayData must follow when adding subitems.
    ''' Zero-width columns (ROWID, DATE_SERV, HN, birth date) are hidden but still carry values.
    ''' </summary>
    Private Sub frmFpReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ใหม่/เก่า", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 100, HorizontalAlignment.Center)
            .Columns.Add("ตรวจมะเร็งฯ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ชนิด", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Center)
            .Columns.Add("สิทธิ", 100, HorizontalAlignment.Center)
        End With
        'ความกว้าง คอลัมน์ + HorizontalAlignment คือตำแหน่งบรรทัด
        ListView1.View = View.Details               'มุมมองแบบรายละเอียด
        ListView1.GridLines = True                  'แสดงเส้นตาราง
        ' Show stays off until a unit is committed in cboHMAIN, and Print stays off until a list
        ' with rows has been shown.
        cmdShow2.Enabled = False
        cmdPrintReport2.Enabled = False

    End Sub

    ''' <summary>
    ''' Opens the configuration form modally; this handler waits until that form closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmFPreportConfig
        frm.ShowDialog()

    End Sub


    ''' <summary>
    ''' Order matters here: the three update passes must finish before any list is read, because the
    ''' list shows P_NEW, AMOUNT, PAP and PAP_RESULT as those passes leave them.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        'Process 
        Cursor.Current = Cursors.WaitCursor
        cmdShow2.Enabled = False
        ListView1.Items.Clear()
        ' Each pass rebuilds its own date range from the pickers, so all three work on the same
        ' rows as long as the pickers stay unchanged.
        Call UpdateNewCase()
        Call UpdateFP()
        Call UpdatePAP()

        ' The unit list is reloaded after processing, so only units with visits in the range are
        ' offered.
        Call hmainSelect()
        ' In the all-units mode the list is shown at once. Otherwise the user picks a unit in
        ' cboHMAIN and then clicks Show.
        If RadioButton2.Checked = True Then
            Call ShowData2()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Marks every visit in the range as '1', then, for each non-deleted visit, sets '0' on that
    ''' person's earlier visits. For example, visits on 20240105 and 20240210 both start at '1'. The
    ''' 20240210 row then sets 20240105 to '0', so the earliest visit ends as '0'. DisplayData shows
    ''' '0' as "ใหม่".
    ''' </summary>
    Private Sub UpdateNewCase()
        Dim dtFPpill As String
        dtFPpill = DateTimePicker1.Value.AddYears(-543).ToString("yyyy") & "0101"
        ' The year arithmetic turns a picker value formatted as "25670315" into 2567-543 = 2024
        ' followed by "0315", giving 20240315. This is compared numerically with DATE_SERV.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_fp", " P_NEW = '1' ", " DATE_SERV >= " & _
                                                               (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " AND DATE_SERV <= " & _
                                                               (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " ")

        Dim dtPnew As New DataSet
        ' Rows are taken newest first. Each later update only lowers flags, so the final result
        ' does not depend on this order.
        dtPnew = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PID,DATE_SERV", "m_fp", " WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                                        DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                 " AND DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                                 DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                                 ") ORDER BY DATE_SERV DESC ")

        If dtPnew.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dtPnew.Tables(0).Rows.Count - 1
                Dim PID As String = dtPnew.Tables(0).Rows(i)("PID")
                Dim DATE_SERV_OLD As String = dtPnew.Tables(0).Rows(i)("DATE_SERV")
                Dim dtOldFP As New DataSet
                ' This update has no date range, so earlier visits of the same person outside the
                ' picked range are also set to '0'. The PID is quote-doubled before being placed
                ' in SQL text.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_fp", " P_NEW = '0' ", " (DATE_SERV < " & DATE_SERV_OLD & ") AND PID = '" & Replace(PID, "'", "''") & "' ")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives each visit in the range a default AMOUNT of '1', then overwrites it with the dispensed
    ''' drug quantity where the visit's drug code is listed in l_fp_report.
    ''' </summary>
    Private Sub UpdateFP()
        ' This default must run first. Otherwise visits with no matching drug would keep whatever
        ' AMOUNT an earlier processing run left.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_fp", " AMOUNT = '1' ", " DATE_SERV >= " & _
                                                               (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " AND DATE_SERV <= " & _
                                                               (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " ")

        ' The join limits the copy to drugs whose DIDSTD appears in l_fp_report. Visits with no
        ' such drug keep the '1' set above.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_fp A JOIN m_drug_opd B ON(A.SEQ = B.SEQ) JOIN l_fp_report C ON(C.ID_CODE = B.DIDSTD) ", " A.AMOUNT = B.AMOUNT ", " A.DATE_SERV >= " & _
                                                               (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " AND A.DATE_SERV <= " & _
                                                               (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " ")

    End Sub

    ''' <summary>
    ''' Flags visits that have a lab code listed in l_fp_report as PAP = '1', then writes a readable
    ''' result name into PAP_RESULT for each flagged visit's lab rows.
    ''' </summary>
    Private Sub UpdatePAP()
        ' PAP is only ever set to '1' here. A visit that is not matched keeps its current value,
        ' and ShowData reads a null value as '0'.
        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_fp A JOIN m_labfu B ON(A.SEQ = B.SEQ) JOIN l_fp_report C ON(C.ID_CODE = B.LAB_CODE) ", " PAP = '1'", " A.DATE_SERV >= " & _
                                                               (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " AND A.DATE_SERV <= " & _
                                                               (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                               (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                                               " ")

        Dim dt_pap As New DataSet
        ' This select joins m_labfu without l_fp_report, so every lab row of a flagged visit is
        ' returned, not only the listed codes.
        dt_pap = ClsBusiness.Lc_Business.SELECT_TABLE("A.SEQ,LAB_CODE,LABRESULT,A.ROWID", "m_fp A JOIN m_labfu B ON(A.SEQ = B.SEQ)", "  WHERE PAP = '1' AND (A.DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                   DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                            " AND A.DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                            DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                            ") ORDER BY A.ROWID DESC ")

        If dt_pap.Tables(0).Rows.Count > 0 Then

            ' When one visit has several lab rows, each one overwrites PAP_RESULT in turn, so the
            ' value written last is the one that stays.
            For i As Integer = 0 To dt_pap.Tables(0).Rows.Count - 1
                Dim rowid As String = dt_pap.Tables(0).Rows(i).Item("ROWID")
                Dim Result As String = ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(dt_pap.Tables(0).Rows(i).Item("LAB_CODE"), dt_pap.Tables(0).Rows(i).Item("LABRESULT"))
                ' The result name and ROWID are quote-doubled before being embedded in the SQL
                ' text.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_fp", " PAP_RESULT = '" & Replace(Result, "'", "''") & "' ", " ROWID = '" & Replace(rowid, "'", "''") & "' ")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the distinct main units that have non-deleted services and m_fp rows in the range.
    ''' Each is displayed as "code:name" and keyed by the code.
    ''' </summary>
    Private Sub hmainSelect()
        Dim dt As DataSet
        ' GROUP BY A.MAIN yields one row per unit. CONCAT builds the display text shown in the
        ' combo.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.MAIN,CONCAT(A.MAIN,':',B.HOSPNAME) AS HMAIN", " m_service A JOIN l_hospitals B ON(A.MAIN = B.HOSPCODE) JOIN m_fp C ON(A.SEQ = C.SEQ) ", " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8')  AND (A.DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                            DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                 " AND A.DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                 DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                 ")  GROUP BY A.MAIN ")

        If dt.Tables(0).Rows.Count > 0 Then
            With cboHMAIN
                ' When the query returns no rows, the combo keeps its previous DataSource, so
                ' stale units from an earlier run can remain.
                .DataSource = dt.Tables(0)
                .DisplayMember = "HMAIN"
                .ValueMember = "MAIN"
                ' SelectionChangeCommitted fires only on a user change, so this programmatic
                ' selection does not enable Show. The user must pick a unit explicitly.
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Show is enabled only after the user commits a choice in the unit list.
    ''' </summary>
    Private Sub cboHMAIN_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHMAIN.SelectionChangeCommitted
        cmdShow2.Enabled = True
    End Sub

    ''' <summary>
    ''' Lists the range's non-deleted visits for the unit selected in cboHMAIN and sets the row
    ''' count and Print button to match.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        ' IFNULL turns a missing P_NEW or PAP into '0' and a missing PAP_RESULT into an empty
        ' string. DisplayData compares these as strings.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,C.HN,CID,PRENAME,NAME,LNAME,BIRTH,D.HOUSE,D.VILLAGE,A.DATE_SERV,IFNULL(P_NEW,'0') AS P_NEW,WEIGHT,SBP,DBP,IFNULL(PAP,'0') AS PAP,IFNULL(PAP_RESULT,'') AS PAP_RESULT,FPTYPE,AMOUNT,INSTYPE", _
                                                  "m_fp A JOIN m_service B ON(A.SEQ = B.SEQ) JOIN m_person C ON(A.PID = C.PID) LEFT JOIN m_home D ON(C.HID = D.HID)", _
                                                  "WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') AND (A.DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                  DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND A.DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                  DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  ") AND MAIN = '" & Replace(CStr(cboHMAIN.SelectedValue), "'", "''") & "' ORDER BY A.DATE_SERV,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The "#,##0" format groups thousands, so 1234 rows display as "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same query as ShowData but without the MAIN filter, used when the all-units radio button is
    ''' checked.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        ' The LEFT JOIN on m_home keeps people who have no home record. Their HOUSE and VILLAGE
        ' come back null.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,C.HN,CID,PRENAME,NAME,LNAME,BIRTH,D.HOUSE,D.VILLAGE,A.DATE_SERV,IFNULL(P_NEW,'0') AS P_NEW,WEIGHT,SBP,DBP,IFNULL(PAP,'0') AS PAP,IFNULL(PAP_RESULT,'') AS PAP_RESULT,FPTYPE,AMOUNT,INSTYPE", _
                                                    "m_fp A JOIN m_service B ON(A.SEQ = B.SEQ) JOIN m_person C ON(A.PID = C.PID) LEFT JOIN m_home D ON(C.HID = D.HID)", _
                                                    "WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') AND (A.DATE_SERV >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                    DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                    " AND A.DATE_SERV <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & _
                                                    DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                    ") ORDER BY A.DATE_SERV,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Walks the rows once, adding one ListView item and one report row per visit. The report
    ''' columns FIELD1 to FIELD17 are all strings, so every value is stored as text.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ad As String() = Nothing
        Dim i As Integer
        Dim itmX As ListViewItem

        Dim d0 As String = ""
        Dim d1 As String = ""
        Dim d2 As String = ""
        Dim d3 As String = ""
        Dim d4 As String = ""
        Dim d5 As String = ""
        Dim d6 As String = ""

        'report
        Dim field1 As DataColumn
        Dim field2 As DataColumn
        Dim field3 As DataColumn
        Dim field4 As DataColumn
        Dim field5 As DataColumn
        Dim field6 As DataColumn
        Dim field7 As DataColumn
        Dim field8 As DataColumn
        Dim field9 As DataColumn
        Dim field10 As DataColumn
        Dim field11 As DataColumn
        Dim field12 As DataColumn
        Dim field13 As DataColumn
        Dim field14 As DataColumn
        Dim field15 As DataColumn
        Dim field16 As DataColumn
        Dim field17 As DataColumn


        ' A new table is built on each call, so the report never mixes rows from an earlier list.
        Dim table As New DataTable
        Dim row As DataRow
        Dim newrow As DataRow

        table.Clear()
        field1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        field2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        field3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        field4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        field5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        field6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        field7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        field8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        field9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        field10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        field11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        field12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        field13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        field14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        field15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        field16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        field17 = New DataColumn("FIELD17", Type.GetType("System.String"))

        table.Columns.Add(field1)
        table.Columns.Add(field2)
        table.Columns.Add(field3)
        table.Columns.Add(field4)
        table.Columns.Add(field5)
        table.Columns.Add(field6)
        table.Columns.Add(field7)
        table.Columns.Add(field8)
        table.Columns.Add(field9)
        table.Columns.Add(field10)
        table.Columns.Add(field11)
        table.Columns.Add(field12)
        table.Columns.Add(field13)
        table.Columns.Add(field14)
        table.Columns.Add(field15)
        table.Columns.Add(field16)
        table.Columns.Add(field17)

        Dim AgeY As String = ""
        Dim HName As String = ""
        Dim x_prename As String = ""
        Dim AgeYM As String = ""
        Dim add_ As String = ""
        Dim fptype_ As String = ""
        Dim B14 As String = ""
        Dim B12 As String = ""
        Dim ibirth_ As String = ""
        Dim p_new As String = ""

        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops the list from repainting while items are added. EndUpdate after
            ' the loop redraws it once.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(i)
                    ' Clears dsRpt on every row. The finished table is added only after the loop,
                    ' so dsRpt ends with exactly one table.
                    dsRpt.Tables.Clear()
                    'report
                    newrow = table.NewRow()
                    d5 = (i + 1).ToString
                    ' ROWID becomes the item text, which fills the hidden first column. The rest
                    ' of the row must be added as subitems in the column order set in
                    ' frmFpReport_Load.
                    itmX = ListView1.Items.Add(.Item("ROWID"))
                    itmX.SubItems.Add(d5)
                    If .Item("DATE_SERV") <> "" Then
                        itmX.SubItems.Add(.Item("DATE_SERV"))
                        ' Adds 543 to the stored year and parses it with the current culture,
                        ' reversing the subtraction used in the queries. For example, 20240315
                        ' becomes "25670315" before parsing.
                        itmX.SubItems.Add(Date.ParseExact(CDbl(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        d6 = (Date.ParseExact(CDbl(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    Else
                        itmX.SubItems.Add("")
                        itmX.SubItems.Add("")
                    End If
                    ' "0" shows as "ใหม่" and any other value shows as "เก่า". This matches the
                    ' flags written by UpdateNewCase.
                    If Not IsDBNull(.Item("P_NEW")) Then
                        If .Item("P_NEW") = "0" Then
                            itmX.SubItems.Add("ใหม่")
                            p_new = "ใหม่"
                        Else
                            itmX.SubItems.Add("เก่า")
                            p_new = "เก่า"
                        End If
                    Else
                        itmX.SubItems.Add("")
                    End If
                    If Not IsDBNull(.Item("HN")) Then
                        itmX.SubItems.Add(.Item("HN"))
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    ' The decoded CID goes both to the list and to the report column FIELD5. If
                    ' decoding throws, the list shows an error text and the report gets an empty
                    ' string.
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            itmX.SubItems.Add(Decode(.Item("CID")))
                            d2 = Decode(.Item("CID"))
                        Catch ex As Exception
                            itmX.SubItems.Add("ข้อมูลผิดพลาด")
                            d2 = ""
                        End Try
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    ' The prename code is turned into a title by a lookup and then prefixed
                    ' directly to the decoded first name.
                    If Not IsDBNull(.Item("PRENAME")) Then
                        x_prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        itmX.SubItems.Add(x_prename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                        d0 = x_prename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))
                    Catch ex As Exception
                        itmX.SubItems.Add("ข้อมูลผิดพลาด")
                        d0 = ""
                    End Try
                    If IsDBNull(.Item("BIRTH")) Then
                        itmX.SubItems.Add("")
                    Else

                        ' Converts the stored birth year the same way as DATE_SERV. The age is
                        ' only computed when CheckDate accepts the resulting date.
                        ibirth_ = CDbl(CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543) & .Item("BIRTH").ToString.Substring(4, 4)
                        If CheckDate(Date.ParseExact(ibirth_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            Dim iservdate_ As String = CDbl(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4)
                            Dim vdate1 As Date = Date.ParseExact(iservdate_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim vbirth1 As Date = Date.ParseExact(ibirth_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim year As Integer = 0
                            Dim month As Integer = 0
                            Dim day As Integer = 0
                            Dim strBirthDate As String = Nothing
                            ' A birth date on or after the service date gives "-" as the age
                            ' instead of a negative span.
                            If vbirth1 < vdate1 Then
                                Dim span As TimeSpan = vdate1 - vbirth1
                                ' A DateTime built from the span's ticks counts from 1 January of
                                ' year 1, so subtracting 1 from year, month and day gives elapsed
                                ' units. For example, a birth on 2000-01-01 and a service on
                                ' 2024-03-15 give a span of 8840 days, which lands on 0025-03-16,
                                ' so d1 becomes "24-2".
                                Dim dt As New DateTime(span.Ticks)
                                year = dt.Year - 1
                                month = dt.Month - 1
                                day = dt.Day - 1
                                strBirthDate = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                                d1 = year.ToString & "-" & month.ToString
                            Else
                                strBirthDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                                d1 = "-"
                            End If
                            itmX.SubItems.Add(Date.ParseExact(ibirth_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            itmX.SubItems.Add(d1)
                            d3 = d1
                        Else
                            itmX.SubItems.Add("")
                            itmX.SubItems.Add("")
                        End If

                    End If
                    ' The address lookup runs twice per row, once for the list and once for the
                    ' report.
                    itmX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID")))
                    d4 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))

                    itmX.SubItems.Add(.Item("WEIGHT"))
                    If .Item("SBP") <> "" Then
                        itmX.SubItems.Add(.Item("SBP") & "/" & .Item("DBP"))
                        B14 = .Item("SBP") & "/" & .Item("DBP")
                    Else
                        itmX.SubItems.Add("")
                        B14 = ""
                    End If
                    ' Only "1" counts as tested. This relies on the IFNULL default from the query.
                    If .Item("PAP") = "1" Then
                        itmX.SubItems.Add("ตรวจ")
                        B12 = "ตรวจ"
                    Else
                        itmX.SubItems.Add("ไม่ตรวจ")
                        B12 = "ไม่ตรวจ"
                    End If
                    itmX.SubItems.Add(.Item("PAP_RESULT"))

                    ' Maps method codes 1 to 7 to method names. A code not listed in the Case
                    ' branches leaves fptype_ unchanged.
                    If Not IsDBNull(.Item("FPTYPE")) Then

                        Select Case .Item("FPTYPE")
                            Case "1"
                                fptype_ = "ยาเม็ด"
                            Case "2"
                                fptype_ = "ยาฉีด"
                            Case "3"
                                fptype_ = "ห่วงอนามัย"
                            Case "5"
                                fptype_ = "ถุงยางอนามัย"
                            Case "4"
                                fptype_ = "ยาฝัง"
                            Case "6"
                                fptype_ = "หมันชาย"
                            Case "7"
                                fptype_ = "หมันหญิง"
                        End Select
                        itmX.SubItems.Add(fptype_)
                    Else
                        itmX.SubItems.Add("")
                    End If
                    ' AMOUNT holds the value set by UpdateFP: the dispensed quantity, or '1' by
                    ' default.
                    itmX.SubItems.Add(.Item("AMOUNT"))
                    itmX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(.Item("INSTYPE")))

                    ' Every other row gets a tint. The pink set on the next line overrides it for
                    ' rows that have no ROWID.
                    If itmX.Index Mod 2 = 0 Then
                        itmX.BackColor = Color.MintCream
                    End If
                    If IsDBNull(.Item("ROWID")) Then
                        itmX.BackColor = Color.LightPink
                    End If


                    'report
                    newrow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode) & vbCrLf & _
                                      "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & _
                                      " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                    ' FIELD2 takes the short service date from d6 in "d MMM yy" form, while the
                    ' list uses the longer "d MMM yyyy" form.
                    newrow("FIELD2") = d6
                    ' FIELD1 and FIELD17 repeat the same header text on every row, so the report
                    ' can show it from any row.
                    newrow("FIELD17") = "หน่วยบริการหลัก : " & cboHMAIN.SelectedText.ToString
                    newrow("FIELD3") = "ทะเบียนผู้รับบริการวางแผนครอบครัว"
                    newrow("FIELD4") = d0
                    newrow("FIELD5") = d2
                    newrow("FIELD6") = d5
                    newrow("FIELD7") = d3
                    newrow("FIELD8") = d4
                    newrow("FIELD9") = .Item("WEIGHT")
                    newrow("FIELD10") = B14
                    newrow("FIELD11") = B12
                    newrow("FIELD13") = .Item("PAP_RESULT")
                    newrow("FIELD14") = fptype_
                    newrow("FIELD15") = .Item("AMOUNT")
                    newrow("FIELD16") = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(.Item("INSTYPE"))
                    newrow("FIELD3") = "ทะเบียนผู้รับบริการวางแผนครอบครัว"
                    newrow("FIELD12") = p_new
                    ' The report row is added only after every field is set. FIELD3 is assigned
                    ' twice with the same title.
                    table.Rows.Add(newrow)


                End With
            Next
            ListView1.EndUpdate()
            ' The table is attached only when the loop finishes. An exception jumps to the message
            ' box and skips this line and EndUpdate.
            dsRpt.Tables.Add(table)

        Catch ex As Exception
            MessageBox.Show(ex.Message & AgeY, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds dsRpt's table to the local report file found under the application's Reports folder,
    ''' then shows the viewer.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New FenvaTro.frmReportView
        Dim rptPara As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        '------- กำหนดรูปแบบรายงาน -------
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFPreport.rdlc"
        '--------------------------------

        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name the RDLC file expects, or the report cannot find
        ' its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the license test flag is "1", the report is prepared but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Runs the unit-filtered list for the unit currently selected in cboHMAIN.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Per-unit mode clears the list and re-enables the unit picker so a unit can be chosen before
    ''' clicking Show.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ListView1.Items.Clear()
        cboHMAIN.Enabled = True

    End Sub

    ''' <summary>
    ''' All-units mode clears the list and disables the unit picker. The next processing run then
    ''' calls ShowData2.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ListView1.Items.Clear()
        cboHMAIN.Enabled = False
    End Sub
End Class
