' Counts outpatient diagnoses by the 21-group table l_icd_grp21 over a date range, first per group
' in ListView1 and then per diagnosis code inside one clicked group in ListView2. cmdProcess_Click
' runs ShowData, which picks one of three queries by the radio buttons and passes the result to
' DisplayData. Clicking a ListView1 row stores that row's cells in tmpGroup, tmpGroup2 and
' tmpGroup3, then runs ShowData2 and DisplayData2. Each Display method also builds a string table
' in dsRpt or dsRpt2, which the matching print button binds to an RDLC file shown in
' frmReportView. Each print button is enabled only after its query returns rows.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms

Public Class frmRpt504

    ''' <summary>
    ''' Hold the group number, ICD text and description from the last clicked ListView1 row.
    ''' ShowData2 filters on tmpGroup alone, while DisplayData2 writes all three into the detail
    ''' report heading; they keep their values until another row is clicked.
    ''' </summary>
    Dim tmpGroup As String = ""
    Dim tmpGroup2 As String = ""
    Dim tmpGroup3 As String = ""

    ''' <summary>
    ''' Builds both list views with the same widths, disables both print buttons until data exists,
    ''' and fills the village combo that ShowData and ShowData2 read.
    ''' </summary>
    Private Sub frmRpt504_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        '=================ListView 1=================
        With ListView1
            ' Headers are group, disease code, description, count of people and count of records;
            ' DisplayData adds sub-items in this same order, so reordering headers needs the same
            ' change there.
            .Columns.Add("กลุ่มโรค", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัสโรค", 200, HorizontalAlignment.Left)
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        '=================ListView 2=================
        With ListView2
            ' Differs from ListView1 only in the first column, a running number that DisplayData2
            ' assigns in query order.
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัสโรค", 200, HorizontalAlignment.Left)
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 120, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' The combo value TV joins PROVINCE_ID, AMPHUR_ID, TAMBOL_ID and VILLAGE, except where
        ' VILLAGE is '00', where VILLANAME takes VILLAGE's place; the UNION returns both kinds,
        ' sorted by TAMBOL_ID, VILLAGE and VILLANAME read as a number through MySQL's +0 coercion.
        Dim ds As DataSet
        '================Village========================
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.PROVINCE_ID,A.AMPHUR_ID,A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The combo is bound only when rows come back; SelectedIndex 0 preselects the first area,
        ' whose key the area filter reads through SelectedValue.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' The detail list is cleared and its print button disabled before the summary reruns, since
    ''' the detail rows belong to a group picked from the earlier summary.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ListView2.Items.Clear()
        cmdPrintReport2.Enabled = False
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the group-level count for the chosen scope and date range and fills ListView1 through
    ''' DisplayData, or clears it and disables printing when nothing matches.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim strWhere As String = ""

        ' Area filter used only by the third radio option. A key longer than eight characters is
        ' compared with a concatenation ending in E.VILLANAME, matching the UNION branch keyed on
        ' VILLANAME; otherwise it ends in E.VILLAGE. Missing parts become '00' so that a NULL part
        ' does not turn the whole MySQL CONCAT into NULL.
        If cboVillage.SelectedValue.ToString.Length > 8 Then
            strWhere = " AND CONCAT(IFNULL(E.CHANGWAT,'00'),IFNULL(E.AMPUR,'00'),IFNULL(E.TAMBON,'00'),E.VILLANAME) = '" & cboVillage.SelectedValue & "'"
        Else
            strWhere = " AND CONCAT(IFNULL(E.CHANGWAT,'00'),IFNULL(E.AMPUR,'00'),IFNULL(E.TAMBON,'00'),IFNULL(E.VILLAGE,'00')) = '" & cboVillage.SelectedValue & "'"
        End If

        ' The first option counts every diagnosis row in range, grouped per ICD_GROUP, ICD and
        ' DESC_R, with P_COUNT as distinct PID and C_COUNT as rows. Because the WHERE tests
        ' columns of C, a group with no diagnosis in range gives no row despite the LEFT JOINs.
        If RadioButton1.Checked = True Then
            ' Each bound is the picker date formatted as yyyyMMdd with 543 subtracted from its
            ' first four digits and rejoined with month and day: a formatted 25670315 gives 2567 -
            ' 543 = 2024 and then 20240315, compared unquoted and inclusively with DATE_SERV. Rows
            ' with STATUS_AF '8' are left out.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ICD_GROUP,A.ICD,A.DESC_R,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT", _
                                                  " l_icd_grp21 A LEFT JOIN l_icd10 B ON(A.ICD_GROUP = B.GROUP21) LEFT JOIN m_diagnosis_opd C ON(B.CODE = C.DIAGCODE) ", _
                                                  " WHERE (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND C.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  ") AND C.STATUS_AF <> '8'" & _
                                                  " GROUP BY ICD_GROUP,A.ICD,A.DESC_R" & _
                                                  " ORDER BY ICD_GROUP+0 ")
        ElseIf RadioButton2.Checked = True Then
            ' The second option adds inner joins to m_person and m_home, so only diagnoses whose
            ' PID has a person with a matching home row are counted; PID is qualified as C.PID
            ' because D also has that column.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ICD_GROUP,A.ICD,A.DESC_R,COUNT(DISTINCT(C.PID)) AS P_COUNT,COUNT(*) AS C_COUNT", _
                                                  " l_icd_grp21 A LEFT JOIN l_icd10 B ON(A.ICD_GROUP = B.GROUP21) LEFT JOIN m_diagnosis_opd C ON(B.CODE = C.DIAGCODE) JOIN m_person D ON(C.PID = D.PID) JOIN m_home E ON(D.HID = E.HID) ", _
                                                  " WHERE (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND C.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  ") AND C.STATUS_AF <> '8'" & _
                                                  " GROUP BY ICD_GROUP,A.ICD,A.DESC_R" & _
                                                  " ORDER BY ICD_GROUP+0 ")
        ElseIf RadioButton3.Checked = True Then
            ' The third option is the second query plus strWhere, keeping only homes whose area
            ' key equals the combo's selected value.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ICD_GROUP,A.ICD,A.DESC_R,COUNT(DISTINCT(C.PID)) AS P_COUNT,COUNT(*) AS C_COUNT", _
                                                  " l_icd_grp21 A LEFT JOIN l_icd10 B ON(A.ICD_GROUP = B.GROUP21) LEFT JOIN m_diagnosis_opd C ON(B.CODE = C.DIAGCODE) JOIN m_person D ON(C.PID = D.PID) JOIN m_home E ON(D.HID = E.HID) ", _
                                                  " WHERE (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND C.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  ") AND C.STATUS_AF <> '8' " & strWhere & _
                                                  " GROUP BY ICD_GROUP,A.ICD,A.DESC_R" & _
                                                  " ORDER BY ICD_GROUP+0 ")
        End If

        ' The label shows the number of group rows with thousands separators, e.g. 1234 as
        ' "1,234".
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Summary report data; DisplayData replaces its table and cmdPrintReport1_Click reads
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Fills ListView1 and, in the same pass, builds tblData for the report with one row per group
    ''' and all sixteen columns as strings, of which only FIELD1 to FIELD7 are set. Any exception,
    ''' such as a non-numeric ICD_GROUP reaching CInt, ends the loop and is shown in a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row, row2 As DataRow
        Dim lvItems As ListViewItem

        Dim tblData As New DataTable()
        tblData.Clear()
        'HEADER
        Dim Field1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim Field2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim Field3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim Field4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim Field5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim Field6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim Field7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim Field8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim Field9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim Field10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim Field11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim Field12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim Field13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim Field14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim Field15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim Field16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))

        tblData.Columns.Add(Field1)
        tblData.Columns.Add(Field2)
        tblData.Columns.Add(Field3)
        tblData.Columns.Add(Field4)
        tblData.Columns.Add(Field5)
        tblData.Columns.Add(Field6)
        tblData.Columns.Add(Field7)
        tblData.Columns.Add(Field8)
        tblData.Columns.Add(Field9)
        tblData.Columns.Add(Field10)
        tblData.Columns.Add(Field11)
        tblData.Columns.Add(Field12)
        tblData.Columns.Add(Field13)
        tblData.Columns.Add(Field14)
        tblData.Columns.Add(Field15)
        tblData.Columns.Add(Field16)

        Try
            '=================ListView 1=================
            ListView1.Items.Clear()
            ' Repainting is suspended until EndUpdate so the list is drawn once after all rows are
            ' added.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Clearing on each pass leaves dsRpt with no tables when tblData is added after
                ' the loop, so after a completed loop Tables(0) is this call's table; ShowData
                ' calls this method only when rows exist, so the loop runs at least once.
                dsRpt.Tables.Clear()

                row2 = tblData.NewRow
                Dim sNo As String = (i + 1).ToString
                ' The item's text is the group value, which also appears as SubItems(0), the cell
                ' ListView1_Click reads back.
                lvItems = ListView1.Items.Add(row.Item("ICD_GROUP"))
                '---ICD---
                If Not IsDBNull(row.Item("ICD")) Then
                    lvItems.SubItems.Add(row.Item("ICD"))
                Else
                    lvItems.SubItems.Add("")
                End If
                '---DESC_R---
                If Not IsDBNull(row.Item("DESC_R")) Then
                    lvItems.SubItems.Add(row.Item("DESC_R"))
                Else
                    lvItems.SubItems.Add("-")
                End If
                '---P_COUNT---
                If Not IsDBNull(CInt(row.Item("P_COUNT")).ToString("#,##0")) Then
                    ' Counts are shown with grouping, so 12345 appears as "12,345"; the report
                    ' fields below get the unformatted values.
                    lvItems.SubItems.Add(CInt(row.Item("P_COUNT")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("-")
                End If
                '---C_COUNT---
                If Not IsDBNull(CInt(row.Item("C_COUNT")).ToString("#,##0")) Then
                    lvItems.SubItems.Add(CInt(row.Item("C_COUNT")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("0")
                End If

                'Alternate..!!
                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If

                ' FIELD1 and FIELD2 repeat the same title and heading on every row. The heading
                ' holds the unit name from SELECT_NAME_HCODE for ModVariable.vHcode with "รพ.สต."
                ' replaced by the full phrase, and the date range in "d MMM yyyy" under the
                ' current culture. The second and third options add an area note, and the third
                ' also adds the combo text.
                row2("FIELD1") = "แสดงจำนวนผู้ป่วยนอกตามกลุ่มสาเหตุ (21 กลุ่มโรค)"
                If RadioButton1.Checked = True Then
                    row2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                ElseIf RadioButton2.Checked = True Then
                    row2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & vbCrLf & "เฉพาะพื้นที่ในเขตรับผิดชอบ"
                ElseIf RadioButton3.Checked = True Then
                    row2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & vbCrLf & "เฉพาะพื้นที่ในเขตรับผิดชอบ : " & cboVillage.Text
                End If

                ' The group number is padded to two digits, e.g. "3" becomes "03".
                row2("FIELD3") = CInt(row.Item("ICD_GROUP")).ToString("00")
                row2("FIELD4") = row.Item("ICD")
                row2("FIELD5") = row.Item("DESC_R")
                ' FIELD6 and FIELD7 take the raw counts converted to the string column type,
                ' without separators.
                row2("FIELD6") = row.Item("P_COUNT")
                row2("FIELD7") = row.Item("C_COUNT")

                tblData.Rows.Add(row2)
            Next
            ListView1.EndUpdate()

            ' tblData is a new DataTable on each call, so it can be added to dsRpt without
            ' belonging to another DataSet.
            dsRpt.Tables.Add(tblData)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the group, ICD text and description from the selected row and runs the detail query.
    ''' With several selected rows the last one wins; with none, the loop is skipped and the
    ''' previous values are reused.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim item As ListViewItem
        For index = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(index)
            tmpGroup = item.SubItems(0).Text
            tmpGroup2 = item.SubItems(1).Text
            tmpGroup3 = item.SubItems(2).Text
        Next
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Counts each DIAGCODE whose l_icd10 GROUP21 equals tmpGroup within the same dates and scope
    ''' rules as ShowData, sorted by C_COUNT descending so the most frequent code comes first.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        Dim strWhere As String = ""

        ' Same area key rule as in ShowData; only the third radio option appends it.
        If cboVillage.SelectedValue.ToString.Length > 8 Then
            strWhere = " AND CONCAT(IFNULL(E.CHANGWAT,'00'),IFNULL(E.AMPUR,'00'),IFNULL(E.TAMBON,'00'),E.VILLANAME) = '" & cboVillage.SelectedValue & "'"
        Else
            strWhere = " AND CONCAT(IFNULL(E.CHANGWAT,'00'),IFNULL(E.AMPUR,'00'),IFNULL(E.TAMBON,'00'),IFNULL(E.VILLAGE,'00')) = '" & cboVillage.SelectedValue & "'"
        End If

        If RadioButton1.Checked = True Then
            ' The B.GROUP21 test in WHERE drops codes with no l_icd10 match despite the LEFT JOIN,
            ' and STATUS_AF '8' rows are excluded as in the summary.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE(" DIAGCODE,B.DESC_THAI,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT", _
                                                  " m_diagnosis_opd A LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE)  ", _
                                                  " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  ") AND A.STATUS_AF <> '8' AND B.GROUP21 = '" & tmpGroup & "' GROUP BY DIAGCODE ORDER BY C_COUNT DESC ")
        ElseIf RadioButton2.Checked = True Then
            ' The second option joins m_person and m_home, counting only diagnoses of persons with
            ' a home row.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE(" DIAGCODE,B.DESC_THAI,COUNT(DISTINCT(A.PID)) AS P_COUNT,COUNT(*) AS C_COUNT", _
                                                  " m_diagnosis_opd A LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) JOIN m_person D ON(A.PID = D.PID) JOIN m_home E ON(D.HID = E.HID)  ", _
                                                  " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  ") AND A.STATUS_AF <> '8' AND B.GROUP21 = '" & tmpGroup & "' GROUP BY DIAGCODE ORDER BY C_COUNT DESC ")
        ElseIf RadioButton3.Checked = True Then
            ' The third option adds strWhere after the group test to limit counts to the selected
            ' area.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE(" DIAGCODE,B.DESC_THAI,COUNT(DISTINCT(A.PID)) AS P_COUNT,COUNT(*) AS C_COUNT", _
                                                  " m_diagnosis_opd A LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) JOIN m_person D ON(A.PID = D.PID) JOIN m_home E ON(D.HID = E.HID)  ", _
                                                  " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                                  ") AND A.STATUS_AF <> '8' AND B.GROUP21 = '" & tmpGroup & "' " & strWhere & " GROUP BY DIAGCODE ORDER BY C_COUNT DESC ")
        End If

        ' The label gives the number of distinct codes found; the print button is enabled only
        ' when at least one exists.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Detail report data read by cmdPrintReport2_Click, replaced on each DisplayData2 call the
    ''' same way as dsRpt.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Mirrors DisplayData for ListView2 and dsRpt2, except that the first column is a running
    ''' number and the heading names the chosen group.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim row, row2 As DataRow
        Dim lvItems As ListViewItem

        Dim tblData As New DataTable()
        tblData.Clear()
        'HEADER
        Dim Field1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim Field2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim Field3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim Field4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim Field5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim Field6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim Field7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim Field8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim Field9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim Field10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim Field11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim Field12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim Field13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim Field14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim Field15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim Field16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))

        tblData.Columns.Add(Field1)
        tblData.Columns.Add(Field2)
        tblData.Columns.Add(Field3)
        tblData.Columns.Add(Field4)
        tblData.Columns.Add(Field5)
        tblData.Columns.Add(Field6)
        tblData.Columns.Add(Field7)
        tblData.Columns.Add(Field8)
        tblData.Columns.Add(Field9)
        tblData.Columns.Add(Field10)
        tblData.Columns.Add(Field11)
        tblData.Columns.Add(Field12)
        tblData.Columns.Add(Field13)
        tblData.Columns.Add(Field14)
        tblData.Columns.Add(Field15)
        tblData.Columns.Add(Field16)

        Try
            '=================ListView 2=================
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' As in DisplayData, this empties dsRpt2 so the table added after the loop becomes
                ' Tables(0).
                dsRpt2.Tables.Clear()

                row2 = tblData.NewRow
                Dim sNo As String = (i + 1).ToString
                ' sNo is the 1-based position in the C_COUNT-descending order, so it acts as a
                ' rank: the third row gets "3".
                lvItems = ListView2.Items.Add(sNo)
                '---DIAGCODE---
                If Not IsDBNull(row.Item("DIAGCODE")) Then
                    lvItems.SubItems.Add(row.Item("DIAGCODE"))
                Else
                    lvItems.SubItems.Add("")
                End If
                '---DESC_THAI---
                If Not IsDBNull(row.Item("DESC_THAI")) Then
                    lvItems.SubItems.Add(row.Item("DESC_THAI"))
                Else
                    lvItems.SubItems.Add("-")
                End If
                '---P_COUNT---
                If Not IsDBNull(CInt(row.Item("P_COUNT")).ToString("#,##0")) Then
                    lvItems.SubItems.Add(CInt(row.Item("P_COUNT")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("-")
                End If
                '---C_COUNT---
                If Not IsDBNull(CInt(row.Item("C_COUNT")).ToString("#,##0")) Then
                    lvItems.SubItems.Add(CInt(row.Item("C_COUNT")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("0")
                End If

                'Alternate..!!
                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If

                row2("FIELD1") = "รายงานจำนวนผู้รับบริการจำแนกตาม 21 กลุ่มโรค (504)"
                If RadioButton1.Checked = True Then
                    ' The heading ends with "group : ICD text (description)" from the three stored
                    ' fields, so it reflects the row last clicked in ListView1.
                    row2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & vbCrLf & "กลุ่มโรค " & tmpGroup & " : " & tmpGroup2 & " (" & tmpGroup3 & ")"
                ElseIf RadioButton2.Checked = True Then
                    row2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & vbCrLf & "เฉพาะพื้นที่ในเขตรับผิดชอบ กลุ่มโรค " & tmpGroup & " : " & tmpGroup2 & " (" & tmpGroup3 & ")"
                ElseIf RadioButton3.Checked = True Then
                    row2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & vbCrLf & "เฉพาะพื้นที่ในเขตรับผิดชอบ : " & cboVillage.Text & " กลุ่มโรค " & tmpGroup & " : " & tmpGroup2 & " (" & tmpGroup3 & ")"
                End If

                ' The report gets the same rank number shown in the list's first column.
                row2("FIELD3") = sNo
                row2("FIELD4") = row.Item("DIAGCODE")
                row2("FIELD5") = row.Item("DESC_THAI")
                row2("FIELD6") = row.Item("P_COUNT")
                row2("FIELD7") = row.Item("C_COUNT")

                tblData.Rows.Add(row2)
            Next
            ListView2.EndUpdate()

            dsRpt2.Tables.Add(tblData)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Declared as Object, so Name and value are set through late binding; one instance is shared
    ''' by both print buttons and rebound on each click.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource()

    ''' <summary>
    ''' Opens a new viewer on rpt504_1.rdlc in the Reports folder under the application's startup
    ''' path, bound to the summary table built by DisplayData.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpt504_1.rdlc"

        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name inside the RDLC file; both reports use
        ' "DataSet20F".
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cmdPrintReport1_Click, using rpt504_2.rdlc and the detail table built by
    ''' DisplayData2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpt504_2.rdlc"

        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        ' dsRpt2 holds the table for the group last clicked, which the enabled button guarantees
        ' was loaded.
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
