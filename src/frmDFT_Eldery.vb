' Builds a screen that reports elderly people by dependency group for each health provider.
' Processing first rewrites flags in m_functional so that only each person's latest test '01'
' record counts. It then totals households and group counts per provider into ListView1, and into
' dsRpt for a printed summary. Picking a provider fills txtPROVIDER and the cboVHID list; the list
' button then loads that provider's people, optionally narrowed to one VHID and one group, into
' ListView2 and dsRpt2. Each print button hands the first table of dsRpt or dsRpt2 to an RDLC
' report, so its matching load step must have run first.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Data.OleDb
Imports System.Data
Public Class frmDFT_Eldery
    ''' <summary>
    ''' Each name gets its own New DataSet. dsRpt and dsRpt2 hold the tables the two print buttons
    ''' send to reports, and DisplayData and DisplayData2 clear and refill them, so they reflect the
    ''' last load.
    ''' </summary>
    Dim dsRpt, dsRpt2, dsRpt3 As New DataSet

    ''' <summary>
    ''' Typed Object, so .Name and .value are late-bound; the one instance is reused by both print
    ''' handlers, each of which sets its name and value before adding it.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' DisplayData declares locals with these same names, so inside it these fields are shadowed
    ''' and left untouched.
    ''' </summary>
    Dim tmpProvier As String = "", tmpProvierName As String = "", tmpProvierNameType As String = ""
    Private Sub frmDFT_Eldery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' The print buttons are enabled only after a query returns rows, which guards the
        ' Tables(0) reads in the print handlers.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            ' Zero width hides the provider key while keeping it in each row as subitem 1.
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภทบุคลากร", 200, HorizontalAlignment.Left)
            .Columns.Add("ครัวเรือน", 100, HorizontalAlignment.Right)
            .Columns.Add("กลุ่มที่ 1", 100, HorizontalAlignment.Right)
            .Columns.Add("กลุ่มที่ 2", 100, HorizontalAlignment.Right)
            .Columns.Add("กลุ่มที่ 3", 120, HorizontalAlignment.Right)
            .Columns.Add("ทั้งหมด", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID is likewise kept in the row but hidden at zero width.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("คะแนน", 150, HorizontalAlignment.Center)
            .Columns.Add("กลุ่ม", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 150, HorizontalAlignment.Center)
            .Columns.Add("อสม.", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ดูแล", 150, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Lists active providers (STATUS_AF '1') that have at least one n_vhid link, one row per
        ' provider through GROUP BY, with the prename text taken from l_prename.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", _
                                      " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", _
                                      " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")

        ' When the query returns no rows the combo stays unbound, so no committed selection can
        ' fill txtPROVIDER.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If


    End Sub

    ''' <summary>
    ''' Prepares a value for use inside a single-quoted SQL literal: Nothing or DBNull become empty,
    ''' backslashes are doubled and single quotes are doubled. For example, a\b'c becomes a\\b''c.
    ''' It is used for every combo or text value concatenated into the WHERE clauses below.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Dim ds As DataSet

        Cursor.Current = Cursors.WaitCursor

        ' The order of these steps matters. Rows with STATUS_AF '8' are removed first, then all
        ' test '01' rows are reset to STATUS_RPT '0', and only then is the latest row per person
        ' raised to '1'. Without the reset, older records would stay flagged and be counted.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_functional", " WHERE STATUS_AF = '8'")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional ", "STATUS_RPT = '0'", " FUNCTIONAL_TEST = '01'   ")
        ' Joins each row to its person's maximum DATE_SERV among non-'8' test '01' rows. For
        ' example, a PID tested on two dates gets '1' only on the later one, while two rows
        ' sharing the latest date would both get '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_functional WHERE STATUS_AF <> '8' AND FUNCTIONAL_TEST = '01'  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                        " STATUS_RPT = '1'", _
                                        " FUNCTIONAL_TEST = '01'  ")

        ' Returns one row per active provider: distinct households reached through n_vhid, m_home
        ' and m_person, plus distinct PIDs with a flagged test '01', split by DEPENDENT 1, 2 and 3
        ' and in total. COUNT(DISTINCT CASE ...) skips the NULL produced for rows that do not
        ' match a group. Only persons with DISCHARGE '9' and TYPEAREA 1, 3 or 5 are counted, and
        ' the inner join to m_functional means households are counted only through people who have
        ' a test '01' record.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PRENAME,A.NAME,A.LNAME,A.PROVIDERTYPE,REGISTERNO,A.PROVIDER," & _
                                      "COUNT(DISTINCT(D.HID)) AS HID_COUNT," & _
                                      "COUNT(DISTINCT(CASE WHEN  FUNCTIONAL_TEST = '01'  AND DEPENDENT = '1'  AND E.STATUS_RPT = '1'  THEN E.PID END)) AS E1_COUNT," & _
                                      "COUNT(DISTINCT(CASE WHEN  FUNCTIONAL_TEST = '01'  AND DEPENDENT = '2'  AND E.STATUS_RPT = '1'   THEN E.PID END)) AS E2_COUNT," & _
                                      "COUNT(DISTINCT(CASE WHEN  FUNCTIONAL_TEST = '01'  AND DEPENDENT = '3'  AND E.STATUS_RPT = '1'   THEN E.PID END)) AS E3_COUNT," & _
                                      "COUNT(DISTINCT(CASE WHEN FUNCTIONAL_TEST = '01'   AND E.STATUS_RPT = '1'   THEN E.PID END)) AS ALL_COUNT", _
                                      " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER)  JOIN m_home C ON(B.VHID = C.VHVID) LEFT JOIN m_person D ON(C.HID = D.HID) JOIN m_functional E ON(D.PID = E.PID) ", _
                                      " WHERE A.STATUS_AF = '1'  AND FUNCTIONAL_TEST = '01'  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & _
                                      "  GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")

        ' An empty result clears the grid and disables the first report button.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one numbered row per provider plus a closing totals row. It also builds
    ''' dt, of which FIELD1 to FIELD10 are filled, as the data for rptFDT_Eldery1.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim zList As String() = Nothing

        Dim tmpPrename, tmpProvierName, tmpProvierNameType, tmpNo As String
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12, dc13 As DataColumn
        Dim dr, dr2 As DataRow
        Dim dt As New DataTable
        Dim item As ListViewItem
        Dim TotalHid, TotalE1, TotalE2, TotalE3, TotalAll As Integer
        tmpPrename = ""
        tmpNo = ""
        tmpProvierNameType = ""
        tmpProvierName = ""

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

        TotalHid = 0
        TotalE1 = 0
        TotalE2 = 0
        TotalE3 = 0
        TotalAll = 0

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            ' Each loop pass reads one provider row and writes it both to the grid and to dt.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                'Add Items in the listiview
                tmpNo = CStr(i + 1)
                ' Row numbers are 1-based: i = 0 gives "1". The same text is stored in FIELD3.
                item = ListView1.Items.Add(tmpNo)
                '0.PROVIDER
                If Not IsDBNull(dr("PROVIDER")) Then
                    item.SubItems.Add(dr("PROVIDER"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                '1.PROVIDERNAME
                item.SubItems.Add(tmpPrename & dr("NAME") & " " & dr("LNAME"))
                '2.PROVIDERTYPE_NAME
                If Not IsDBNull(dr("PROVIDERTYPE")) Then
                    tmpProvierNameType = ClsBusiness.Lc_Business.SELECT_PROVIDERTYPE(dr("PROVIDERTYPE"))
                    item.SubItems.Add(tmpProvierNameType)
                Else
                    item.SubItems.Add("-")
                End If

                '4.ชื่อ ~ ผู้สูงอายุ
                'ครัวเรือน
                item.SubItems.Add(CInt(dr("HID_COUNT")).ToString("#,##0"))
                'ผู้สูงอายุ
                item.SubItems.Add(CInt(dr("E1_COUNT")).ToString("#,##0"))
                ' Counts are shown with "#,##0", so 1234 shows as 1,234 and 0 shows as 0.
                item.SubItems.Add(CInt(dr("E2_COUNT")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("E3_COUNT")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ALL_COUNT")).ToString("#,##0"))

                'Alternate Color
                If item.Index Mod 2 = 0 Then
                    ' Even indices (0, 2, 4 and so on) are shaded MintCream, so the first row is
                    ' shaded.
                    item.BackColor = Color.MintCream
                End If

                ' The totals add up the raw integers, which are formatted only when the summary
                ' row is written after the loop.
                TotalHid = TotalHid + CInt(dr("HID_COUNT"))
                TotalE1 = TotalE1 + CInt(dr("E1_COUNT"))
                TotalE2 = TotalE2 + CInt(dr("E2_COUNT"))
                TotalE3 = TotalE3 + CInt(dr("E3_COUNT"))
                TotalAll = TotalAll + CInt(dr("ALL_COUNT"))

                ' This clear runs on every pass, but dt is added only after the loop, so dsRpt
                ' ends up holding just this one table.
                dsRpt.Tables.Clear()

                dr2 = dt.NewRow
                ' The header text is repeated on every report row, with the "รพ.สต." abbreviation
                ' replaced by its full form.
                dr2("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2("FIELD2") = "รายงานจำนวนผู้สูงอายุกลุ่มต่างๆ ที่ต้องรับผิดชอบ"
                dr2("FIELD3") = tmpNo
                dr2("FIELD4") = tmpPrename & dr("NAME") & " " & dr("LNAME")
                dr2("FIELD5") = tmpProvierNameType
                ' The dt columns are String typed, so the counts are stored as text.
                dr2("FIELD6") = dr("HID_COUNT")
                dr2("FIELD7") = dr("E1_COUNT")
                dr2("FIELD8") = dr("E2_COUNT")
                dr2("FIELD9") = dr("E3_COUNT")
                dr2("FIELD10") = dr("ALL_COUNT")
                dt.Rows.Add(dr2)

            Next
            ' The totals row leaves the number, key and name cells blank and puts its label in the
            ' type column, so each sum lines up under its count column.
            item = ListView1.Items.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("รวม")
            item.SubItems.Add(TotalHid.ToString("#,##0"))
            item.SubItems.Add(TotalE1.ToString("#,##0"))
            item.SubItems.Add(TotalE2.ToString("#,##0"))
            item.SubItems.Add(TotalE3.ToString("#,##0"))
            item.SubItems.Add(TotalAll.ToString("#,##0"))

            ' This line runs only when the loop completes; an exception jumps to the Catch, which
            ' shows the message under the caption Error002.
            dsRpt.Tables.Add(dt)

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen provider key in txtPROVIDER, which is the value ShowData2 filters on, and
    ''' reloads cboVHID with the people linked as VHID to that provider.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        ' Matches m_person.PID against n_vhid.VHID, so the rows are the people serving as VHID for
        ' this provider. GROUP BY PID collapses the duplicates that the home join can produce, and
        ' results are sorted by name.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", _
                                     "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN  n_vhid C ON(A.PID = C.VHID)  " & _
                                     " ", "WHERE C.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "' GROUP BY PID ORDER BY NAME, LNAME ")
        Dim dr, dr2 As DataRow
        Dim strPID As String = ""
        'Add DataColumn
        Dim dc1, dc2 As DataColumn

        Dim dt As New DataTable
        dt.Clear()
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))

        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)

        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                dr2 = dt.NewRow
                ' The display text is the prename lookup followed by the Decode output of the name
                ' parts, and FIELD2 holds the PID used as the combo value.
                dr2("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME")) & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                dr2("FIELD2") = dr("PID")
                dt.Rows.Add(dr2)
            Next
            ' On every selection that returns rows, the new table is also added to dsRpt3.
            dsRpt3.Tables.Add(dt)
        End If

        ' With zero rows the combo is bound to an empty table, which clears earlier entries;
        ' otherwise the first entry is preselected.
        With cboVHID
            .DataSource = dt
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            If dt.Rows.Count > 0 Then .SelectedIndex = 0
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' txtPROVIDER is filled only by the provider combo's committed selection, so this check
        ' blocks listing until a provider has been picked.
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ShowData2()
    End Sub

    ''' <summary>
    ''' Builds WHERE fragments from the check box and option buttons, queries person rows for the
    ''' chosen provider and passes them to DisplayData2. It also updates the count label and the
    ''' second print button.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim tmpDate As String
        Dim strVHID, strArea, StrCheckResult, StrLockFunctional, strType1 As String

        '2560-01-04
        tmpDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        strVHID = ""
        strArea = ""
        StrLockFunctional = ""
        strType1 = ""
        StrCheckResult = ""

        If chkVHID.Checked = True Then
            ' Limits the list to one VHID: cboVHID's value is a PID, compared here with
            ' n_vhid.VHID.
            strVHID = " AND D.VHID = '" & SqlText(cboVHID.SelectedValue) & "'"

        Else
            strVHID = " "
        End If

        ' The option buttons choose the DEPENDENT group. If none is checked, StrLockFunctional
        ' stays empty and no test filter is applied, so people with no m_functional row can appear
        ' with empty results.
        If optShow1.Checked = True Then
            'ทั้งหมด
            strType1 = ""
            ' Every choice requires STATUS_RPT '1', the latest-record flag set by cmdProcess, so
            ' this list reflects the last processing run. Because B is tested in the WHERE clause,
            ' people with no matching m_functional row drop out even though the join is a LEFT
            ' JOIN.
            StrLockFunctional = "  AND FUNCTIONAL_TEST = '01'  AND B.STATUS_RPT = '1'  "
        ElseIf optShow2.Checked = True Then
            'กลุ่ม ADL 0
            StrLockFunctional = " AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '1' AND B.STATUS_RPT = '1' "
        ElseIf optShow3.Checked = True Then
            'กลุ่ม ADL 1
            StrLockFunctional = " AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '2' AND B.STATUS_RPT = '1' "
        ElseIf optShow4.Checked = True Then
            'กลุ่ม ADL 2-4
            StrLockFunctional = " AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '3' AND B.STATUS_RPT = '1' "
        End If

        ' GROUP BY A.PID gives one row per person. C.HOUSE+0 sorts house numbers as numbers, so
        ' "9" comes before "10", whereas text order would put it after.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TESTRESULT,DEPENDENT,DATE_SERV,C.HOUSE,C.VILLAGE,B.D_UPDATE,C.VHVID,IFNULL(CARE_GIVER,'') CARE_GIVER", _
                            "m_person A LEFT JOIN m_functional B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN n_vhid D ON(C.VHVID = D.VHID)", _
                            "WHERE A.STATUS_AF <> '8'  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & StrLockFunctional & strType1 & _
                            strVHID & "  AND D.PROVIDER = '" & SqlText(txtPROVIDER.Text) & "'  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count is formatted with "#,##0", so 1234 rows show as จำนวน 1,234 รายการ.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per person and builds dt (FIELD1 to FIELD14, of which FIELD1 to
    ''' FIELD12 are filled) for rptFDT_Eldery2. The CID and name parts pass through Decode, and when
    ''' Decode throws, the cell shows a Thai error text instead of ending the load.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim zList As String() = Nothing

        Dim tmpPrename, tmpPID, tmpStrName, tmpTambon, strNo, tmpAge, tmpAddress As String
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12, dc13, dc14 As DataColumn
        Dim dr, dr2 As DataRow
        Dim dt As New DataTable
        Dim item As ListViewItem
        Dim strFullDate, strLastVisit, strTakecare, strTestResult, strDateAdl As String
        tmpPrename = ""
        tmpPID = ""
        strNo = ""
        tmpStrName = ""
        strTakecare = ""
        tmpAddress = ""
        tmpAge = ""
        tmpTambon = ""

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

        strLastVisit = ""
        strFullDate = ""
        strTestResult = ""
        strDateAdl = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' As in DisplayData, clearing on every pass leaves dsRpt2 with only the table
                ' added after the loop.
                dsRpt2.Tables.Clear()
                dr2 = dt.NewRow()
                '0.ROWID
                If Not IsDBNull(dr("ROWID")) Then
                    ' The item text is ROWID, which sits in the hidden first column.
                    item = ListView2.Items.Add(dr("ROWID"))
                Else
                    item = ListView2.Items.Add("")
                End If
                '1.PID
                If Not IsDBNull(dr("PID")) Then
                    item.SubItems.Add(dr("PID"))
                    ' tmpPID keeps the last PID read so the Catch message can point to the row
                    ' being processed.
                    tmpPID = dr("PID")
                Else
                    item.SubItems.Add("-")
                End If
                '2.HN
                If Not IsDBNull(dr("HN")) Then
                    item.SubItems.Add(dr("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                '3.CID
                If Not IsDBNull(dr("CID")) Then
                    Try
                        item.SubItems.Add(Decode(dr("CID")))
                        ' strTakecare carries the decoded CID into FIELD5; it does not hold a
                        ' caregiver name.
                        strTakecare = Decode(dr("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        strTakecare = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                    strTakecare = ""
                End If
                '4.PRENAME
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    ' If Decode throws, the name cell gets the error text and FIELD4 is left
                    ' blank.
                    item.SubItems.Add(tmpPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    tmpStrName = tmpPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpStrName = ""
                End Try
                '5.BIRTH
                'อายุ (เดือน/ปี)
                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("")
                    strDateAdl = ""
                Else
                    ' BIRTH is read as yyyyMMdd text with 543 added to the year, so "19450312"
                    ' becomes "24880312". ParseExact then reads that year through CurrentCulture's
                    ' calendar, so the resulting date depends on the machine's culture settings.
                    strFullDate = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    ' CheckDate receives the date re-formatted as dd/MM/yyyy; when it returns
                    ' False, both the birth and age cells are left blank.
                    If CheckDate(DateTime.ParseExact((strFullDate), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dateTimeStart As DateTime = DateTime.ParseExact((strFullDate), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim iYears, iMonths, iDays As Integer
                        iYears = 0 : iMonths = 0 : iDays = 0
                        tmpAge = Nothing

                        ' A birth date that is not earlier than now gives the Thai "invalid birth
                        ' date" text, and "-" is used as the age.
                        If dateTimeStart < DateTime.Now Then
                            Dim dateSpan As TimeSpan = DateTime.Now - dateTimeStart
                            ' Turns the elapsed ticks into a date counted from 1 January of year
                            ' 1, so Year−1, Month−1 and Day−1 give years, months and days. For
                            ' example, 400 days becomes 0002-02-05, which reads as 1 year, 1 month
                            ' and 4 days. Month lengths here follow the calendar from year 1, not
                            ' the person's own birth months.
                            Dim MinDate As DateTime = New DateTime(dateSpan.Ticks)

                            iYears = (MinDate.Year - 1) : iMonths = (MinDate.Month - 1) : iDays = (MinDate.Day - 1)
                            tmpAge = iYears.ToString & " ปี " & iMonths.ToString & " เดือน " & iDays.ToString & " วัน "
                            ' Only the whole years go to the age column and to FIELD7.
                            tmpTambon = iYears.ToString

                        Else
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpTambon = "-"
                        End If
                        ' The birth date is shown in "d MMM yyyy" form using the current culture.
                        item.SubItems.Add(DateTime.ParseExact((strFullDate), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(tmpTambon)
                        strDateAdl = tmpTambon
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        strDateAdl = ""
                    End If
                End If
                '6.ที่อยู่
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID((dr("PID"))))
                ' The address lookup runs a second time to get the value for the report field.
                tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID((dr("PID")))
                '7.ผลการประเมิน
                If Not IsDBNull(dr("TESTRESULT")) Then
                    item.SubItems.Add(dr("TESTRESULT"))
                Else
                    ' A null TESTRESULT shows the Thai "not yet surveyed" text in the grid, while
                    ' FIELD9 receives the null itself.
                    item.SubItems.Add("ยังไม่สำรวจ")
                    strTestResult = ""
                End If
                '8.ผลการช่วยเหลือตัวเอง
                If Not IsDBNull(dr("DEPENDENT")) Then
                    item.SubItems.Add(dr("DEPENDENT"))
                Else
                    item.SubItems.Add("")
                End If
                '9.วันที่ตรวจ
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ' DATE_SERV gets the same +543 year conversion as BIRTH and is formatted as "d
                    ' MMM yyyy"; the same string is kept for FIELD11.
                    item.SubItems.Add(DateTime.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    strLastVisit = DateTime.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    item.SubItems.Add("")
                End If
                '11.VHID
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(dr("VHVID")))
                '12.CareGiver
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(dr("CARE_GIVER")))

                'Alternate Color
                If item.Index Mod 2 = 0 Then
                    ' Shading is applied first so that the DEPENDENT colours below override it on
                    ' rows in groups 1 to 3.
                    item.BackColor = Color.MintCream
                End If

                '10.กลุ่มเสี่ยง
                If Not IsDBNull(dr("DEPENDENT")) Then
                    ' Group 1 is YellowGreen, group 2 Yellow and group 3 LightPink; any other
                    ' value keeps the alternating shade.
                    If dr("DEPENDENT") = "1" Then
                        item.BackColor = Color.YellowGreen
                    ElseIf dr("DEPENDENT") = "2" Then
                        item.BackColor = Color.Yellow
                    ElseIf dr("DEPENDENT") = "3" Then
                        item.BackColor = Color.LightPink
                    End If

                End If

                dr2("FIELD2") = dr("HN")
                ' FIELD1 is a two-line header repeated on every row: vHname with "รพ.สต."
                ' expanded, then the provider name looked up from txtPROVIDER.
                dr2("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine _
                                & "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)

                dr2("FIELD4") = tmpStrName
                dr2("FIELD5") = strTakecare
                dr2("FIELD6") = dr("PID")
                dr2("FIELD7") = strDateAdl
                dr2("FIELD8") = tmpAddress
                dr2("FIELD9") = dr("TESTRESULT")
                dr2("FIELD10") = dr("DEPENDENT")
                dr2("FIELD11") = strLastVisit
                ' FIELD12 joins the VHVID person's name and the caregiver's name with "/" and a
                ' line break, so both fit in one report cell.
                dr2("FIELD12") = (ClsBusiness.Lc_Business.SELECT_NAME_PID(dr("VHVID")) & "/" & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_PID(dr("CARE_GIVER")))
                dr2("FIELD3") = "รายชื่อผู้สูงอายุแยกตามกลุ่มศักยภาพ จำแนกตามผู้ดูแล"

                dt.Rows.Add(dr2)
            Next

            ListView2.EndUpdate()
            dsRpt2.Tables.Add(dt)
        Catch ex As Exception
            ' The message ends with tmpPID, the last PID read, which identifies the failing
            ' record.
            MessageBox.Show(ex.Message + tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the provider summary from dsRpt using rptFDT_Eldery1.rdlc, loaded from the Reports
    ''' folder under the startup path.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim rptfrm As New frmReportView
        Dim rptParam As New ReportParameter("RateId")
        rptfrm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\" & "Reports" & "\" & "rptFDT_Eldery1.rdlc"

        rptfrm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F" 'Name of the report dataset in our .RDLC file
        ' dsRpt.Tables(0) exists only after DisplayData has run, and this button is enabled only
        ' after cmdProcess returns rows.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rptfrm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the report is set up but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rptfrm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as cmdPrintReport1, but for the person list, using rptFDT_Eldery2.rdlc
    ''' and dsRpt2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rptfrm As New frmReportView
        Dim rptParam As New ReportParameter("RateId")
        rptfrm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\" & "Reports" & "\" & "rptFDT_Eldery2.rdlc"

        rptfrm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F" 'Name of the report dataset in our .RDLC file
        ' dsRpt2's table comes from the last DisplayData2 call, so it matches the list most
        ' recently shown in ListView2.
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        rptfrm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            rptfrm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens frmElderyADL_GIS modally; nothing from this form is passed to it.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        Dim frm As New frmElderyADL_GIS


        frm.ShowDialog()
    End Sub
End Class
