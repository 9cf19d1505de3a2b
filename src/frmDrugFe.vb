' Measures, per village, how many people in a chosen group received drugs whose ANTIBIOTIC code is
' '5' (or '5' or '6' for pregnant women) inside a date range, and lists those people one by one.
' The groups are children aged 0 to 5, children aged 11, or pregnant women with no matching labor
' record. The Process button runs ShowData, which asks for one row per village and hands it to
' DisplayData to fill ListView1, the pie chart Chart2 and dsRpt2. The Show button runs ShowData2,
' which asks for one row per person, optionally narrowed by village and by received status, and
' DisplayData2 fills ListView2 and dsRpt, looking up each person's latest dispensing date. Both
' paths read the same radio buttons and date pickers and share tmpAge1, tmpAge2, tmpDate1 and
' tmpDate2, while the print buttons pass dsRpt2 or dsRpt to a report viewer and are enabled only
' after the matching query returned rows.
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Public Class frmDrugFe
    ''' <summary>
    ''' Lower and upper bounds of the age band, kept as text because they are pasted straight into
    ''' the SQL. Only RadioButton1 and RadioButton2 set them, so with RadioButton3 they keep
    ''' whatever an earlier run left; the pregnancy queries never use the age clause.
    ''' </summary>
    Private tmpAge1 As String = ""
    Private tmpAge2 As String = ""
    ''' <summary>
    ''' dsRpt holds the person table for rptDrugFeName and dsRpt2 the village summary for rptDrugFe.
    ''' Each is cleared and refilled with the single table built by DisplayData2 or DisplayData, and
    ''' the print handlers read it as Tables(0).
    ''' </summary>
    Private ds As DataSet, dsRpt As New DataSet, dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and Value set in the print handlers are late-bound. One
    ''' instance serves both reports, and each handler overwrites Name and Value before adding it to
    ''' a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Private tmpUpdate As String = ""
    ''' <summary>
    ''' Eight-digit yyyyMMdd text whose year has already been reduced by 543. It is inserted into
    ''' the SQL without quotes, so MySQL receives it as a bare number in DATE_FORMAT calls and
    ''' DATE_SERV comparisons.
    ''' </summary>
    Private tmpDate1 As String = ""
    Private tmpDate2 As String = ""
    ''' <summary>
    ''' Printing stays disabled until a query has produced rows, and the date labels start blank
    ''' until Process fills them.
    ''' </summary>
    Private Sub frmDrugFe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        ' The two halves of the UNION key villages differently. Ordinary villages get TV =
        ' TAMBOL_ID & VILLAGE. Rows whose VILLAGE is '00' get TV = TAMBOL_ID & VILLANAME and a
        ' label that starts with VILLANAME. ShowData2 tells the two kinds apart by the length of
        ' the selected value. VILLANAME+0 makes MySQL sort that column as a number.
        Dim sql As String = "(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME," & _
                "A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00')" & _
                " UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0"
        Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_SQL(sql)
        With cboVillage
            ' The combo is bound only when villages exist; with an empty result SelectedValue
            ' stays Nothing.
            If dsx.Tables(0).Rows.Count > 0 Then
                .DataSource = dsx.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End If
        End With
        'table 1
        With ListView1
            With .Columns
                ' The two zero-width columns keep the tambon and village codes in each item
                ' without showing them. DisplayData adds subitems in exactly this column order.
                .Add("TAMBON", 0, HorizontalAlignment.Center)
                .Add("VILLAGE", 0, HorizontalAlignment.Center)
                .Add("หมู่ที่", 120, HorizontalAlignment.Center)
                .Add("เป้าหมาย", 80, HorizontalAlignment.Right)
                .Add("ได้รับ", 100, HorizontalAlignment.Right)
                .Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            End With
            .View = View.Details
            .GridLines = True
        End With
        'table2
        With ListView2
            With .Columns
                ' DisplayData2 adds subitems in this order. When a birth date is missing or fails
                ' its check, it still adds blank entries so the address and status columns stay
                ' aligned.
                .Add("PID", 100, HorizontalAlignment.Center)
                .Add("HN", 100, HorizontalAlignment.Center)
                .Add("CID", 120, HorizontalAlignment.Center)
                .Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
                .Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
                .Add("อายุ", 150, HorizontalAlignment.Center)
                .Add("ที่อยู่", 150, HorizontalAlignment.Center)
                .Add("การรับยา", 100, HorizontalAlignment.Center)
                .Add("วันทีได้รับ", 100, HorizontalAlignment.Center)
            End With
            .View = View.Details
            .GridLines = True
        End With
    End Sub
    ''' <summary>
    ''' Both lists are cleared so a person list from an earlier group or range is not left beside
    ''' the new summary. The labels keep the range of this run for the report headers that
    ''' DisplayData2 builds later.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ShowData()
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor

        ' Each radio button chooses an age band in whole years: 0 to 5 inclusive, or exactly 11.
        If RadioButton1.Checked = True Then
            tmpAge1 = "0"
            tmpAge2 = "5"
        ElseIf RadioButton2.Checked = True Then
            tmpAge1 = "11"
            tmpAge2 = "11"
        End If
        ' The picker's yyyyMMdd text is split, the year is reduced by 543, and the result is
        ' joined back to the month and day. For example "25670315" becomes 2567 - 543 = 2024,
        ' giving "20240315". DisplayData2 reverses the step by adding 543 to stored dates.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim tmpWhere1 As String = ""

        ' Age in whole years is the year difference minus 1 when the reference month-day falls
        ' before the birth month-day, because MySQL turns that comparison into 0 or 1. A person
        ' qualifies if their age at the range end is at least the lower bound and their age at the
        ' range start is at most the upper bound, so anyone inside the band at any point of the
        ' range counts. For example, a child born 2018-06-01 is 5 on 2024-01-01 and 6 on
        ' 2024-12-31, so they fall in the 0–5 band for that year.
        tmpWhere1 = " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  " & _
        "(DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ")"

        Dim tmpWhere2 As String = ""
        ' Both ends of the dispensing range are inclusive.
        tmpWhere2 = " AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")"

        Dim dss As DataSet
        ' For pregnant women, the target counts distinct persons whose prenatal record has no
        ' labor row for the same PID and GRAVIDA, so F.ROWID comes back null. The received count
        ' adds the date range and the code '5' or '6'. One row comes back per village, and its
        ' conditions are a subset of the target's, so NUTRI1 never exceeds TAGET1.
        If RadioButton3.Checked = True Then
            dss = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                "COUNT(DISTINCT(CASE WHEN  IFNULL(F.ROWID,'') = '' THEN A.PID END)) AS TAGET1," & _
                "COUNT(DISTINCT(CASE WHEN  IFNULL(F.ROWID,'') = '' AND (ANTIBIOTIC = '5' OR ANTIBIOTIC = '6') " & tmpWhere2 & " THEN A.PID END))  AS NUTRI1", _
                "m_person A LEFT JOIN m_drug_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_drugprice D ON(B.DIDSTD = D.DIDSTD) " & _
                " JOIN m_prenatal E ON(A.PID = E.PID) LEFT JOIN m_labor F ON(E.PID = F.PID AND E.GRAVIDA = F.GRAVIDA) ", _
                "WHERE (A.STATUS_AF <> '8') " & _
                " AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') " & _
                " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        Else
            ' For children, the target counts distinct persons in the age band. NUTRI1 uses the
            ' same condition plus the date range and code '5', so it also never exceeds TAGET1 in
            ' the same row.
            dss = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                "COUNT(DISTINCT(CASE WHEN  " & tmpWhere1 & "  THEN A.PID END)) AS TAGET1," & _
                "COUNT(DISTINCT(CASE WHEN " & tmpWhere1 & tmpWhere2 & " AND ANTIBIOTIC = '5' THEN A.PID END))  AS NUTRI1", _
                "m_person A LEFT JOIN m_drug_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_drugprice D ON(B.DIDSTD = D.DIDSTD) ", _
                "WHERE (A.STATUS_AF <> '8') " & _
                " AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') " & _
                " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        End If

        ' An empty result leaves the print button off, so cmdPrintReport1 never reads a dsRpt2
        ' that was never filled.
        If dss.Tables(0).Rows.Count > 0 Then
            DisplayData(dss)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns the per-village rows into list items, running totals, a two-slice pie and one report
    ''' row per village.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim result() As String = Nothing
        Dim sumTotal1 As Integer = 0
        Dim sumTotal2 As Integer = 0
        Dim tmpTotal1 As Integer = 0
        Dim colNum As Integer = 0
        Dim tmpTotal2 As Integer = 0
        Dim sumPoint As Integer = 0
        Dim tmpTambon As String = ""

        ' The report reads its columns by these names. All fifteen are strings, and only FIELD1 to
        ' FIELD7 are filled here.
        Dim nTable As New DataTable
        nTable.Clear()
        Dim newField1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim newField2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim newField3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim newField4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim newField5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim newField6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim newField7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim newField8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim newField9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim newField10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim newField11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim newField12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim newField13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim newField14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim newField15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        nTable.Columns.Add(newField1)
        nTable.Columns.Add(newField2)
        nTable.Columns.Add(newField3)
        nTable.Columns.Add(newField4)
        nTable.Columns.Add(newField5)
        nTable.Columns.Add(newField6)
        nTable.Columns.Add(newField7)
        nTable.Columns.Add(newField8)
        nTable.Columns.Add(newField9)
        nTable.Columns.Add(newField10)
        nTable.Columns.Add(newField11)
        nTable.Columns.Add(newField12)
        nTable.Columns.Add(newField13)
        nTable.Columns.Add(newField14)
        nTable.Columns.Add(newField15)
        Try
            ListView1.Items.Clear()
            ' The chart is emptied so the two points added after the loop are its only points.
            Chart2.Series("Series1").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 releases the previous run's table, since a DataTable can belong
                ' to only one DataSet. It also makes the table added after the loop land at index
                ' 0.
                dsRpt2.Tables.Clear()
                Dim nrow As DataRow = nTable.NewRow
                Dim nItem As ListViewItem = ListView1.Items.Add(dr("TAMBON"))
                nItem.SubItems.Add(dr("VILLAGE"))
                ' A tambon code of "000000" gets the out-of-area label. A village code of "00" is
                ' named by VILLANAME, and other villages by their number.
                If dr("TAMBON") <> "000000" Then
                    If dr("VILLAGE") = "00" Then
                        tmpTambon = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                        nItem.SubItems.Add(tmpTambon)
                    Else
                        ' CInt drops the leading zero, so village "07" is shown as "หมู่ 7".
                        tmpTambon = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                        nItem.SubItems.Add(tmpTambon)
                    End If
                Else
                    tmpTambon = "นอกเขตฯ"
                    nItem.SubItems.Add(tmpTambon)
                End If
                nItem.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                nItem.SubItems.Add(CInt(dr("NUTRI1")).ToString("#,##0"))
                ' The zero case is written directly instead of dividing. Because NUTRI1 never
                ' exceeds TAGET1, a positive NUTRI1 means a positive divisor. For example, 3
                ' received of 8 targeted gives 3 * 100 / 8 = 37.50.
                If dr("NUTRI1") > 0 Then
                    nItem.SubItems.Add(CDbl((dr("NUTRI1") * 100) / dr("TAGET1")).ToString("#0.00"))
                Else
                    nItem.SubItems.Add("0.00")
                End If
                ' Even-indexed rows are shaded, counting from the first village at index 0.
                If nItem.Index Mod 2 = 0 Then
                    nItem.BackColor = System.Drawing.Color.MintCream
                End If
                sumTotal1 += CInt(dr("TAGET1"))
                sumTotal2 += CInt(dr("NUTRI1"))
                ' sumPoint adds up the targeted people not yet reached in each village, and it
                ' becomes the chart's second slice.
                sumPoint += CInt(dr("TAGET1")) - CInt(dr("NUTRI1"))
                ' The header fields are repeated on every report row. FIELD1 expands the
                ' abbreviated unit name, FIELD2 copies the range labels, and FIELD4 picks the
                ' title from the selected group.
                nrow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                nrow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                nrow("FIELD3") = tmpTambon
                If RadioButton1.Checked = True Then
                    nrow("FIELD4") = "แสดงการได้รับยาเสริมธาตุเหล็ก ในเด็กอายุ 0 - 5 ปี"
                ElseIf RadioButton2.Checked = True Then
                    nrow("FIELD4") = "แสดงการได้รับยาเสริมธาตุเหล็ก ในเด็กอายุ 11 ปี"
                ElseIf RadioButton3.Checked = True Then
                    nrow("FIELD4") = "แสดงการได้รับยาเสริมธาตุเหล็ก ในหญิงตั้งครรภ์"
                End If
                nrow("FIELD5") = dr("TAGET1")
                nrow("FIELD6") = dr("NUTRI1")
                nrow("FIELD7") = "ตำบล/หมู่ที่"
                nTable.Rows.Add(nrow)
            Next
            ' The table is attached only once the loop has finished, so the report sees all
            ' village rows together.
            dsRpt2.Tables.Add(nTable)
            Dim nItem0 As ListViewItem
            nItem0 = ListView1.Items.Add("")
            nItem0.SubItems.Add("")
            nItem0.SubItems.Add("รวม")
            nItem0.SubItems.Add(sumTotal1.ToString("#,##0"))
            nItem0.SubItems.Add(sumTotal2.ToString("#,##0"))
            ' In VB, "/" on integers yields a Double, so the total percentage is not truncated.
            ' For example, 30 received of 120 gives 25.00.
            nItem0.SubItems.Add(((sumTotal2 * 100) / sumTotal1).ToString("#0.00"))
            ' Together the slices add up to the total target: received plus not yet received.
            Chart2.Series("Series1").Points.AddXY("ได้รับ", sumTotal2)
            Chart2.Series("Series1").Points.AddXY("ยังไม่ได้รับ", sumPoint)

        Catch ex As Exception
            ' An exception stops the loop, so the list keeps only the villages added before it.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Builds the person-level query from the age band, the date range, the optional village filter
    ''' and the received/not-received choice.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        If RadioButton1.Checked = True Then
            tmpAge1 = "0"
            tmpAge2 = "5"
        ElseIf RadioButton2.Checked = True Then
            tmpAge1 = "11"
            tmpAge2 = "11"
        End If
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tmpWhere As String = ""
        ' This is the same age clause as ShowData, with a leading AND. Only the children's query
        ' appends it.
        tmpWhere = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  " & _
        "(DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ")"

        Dim tmpWrite As String = ""
        ' optShow1 lists everyone. optShow2 keeps persons who have a qualifying dispensing row in
        ' the range, and optShow3 keeps persons who have none. The subquery uses the same codes as
        ' ShowData for each group.
        If optShow1.Checked = True Then
            tmpWrite = ""
        ElseIf optShow2.Checked = True Then  'ได้รับ
            If RadioButton3.Checked = True Then
                tmpWrite = " AND B.PID IN( SELECT pid FROM  m_drug_opd A" & _
                " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD) WHERE A.STATUS_AF <> '8' AND (ANTIBIOTIC = '5' OR ANTIBIOTIC = '6')" & _
                " AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"
            Else
                tmpWrite = " AND B.PID IN( SELECT pid FROM  m_drug_opd A" & _
                " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD) WHERE A.STATUS_AF <> '8' AND ANTIBIOTIC = '5'" & _
                " AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"
            End If

        ElseIf optShow3.Checked = True Then   'ยังไม่ได้รับ
            If RadioButton3.Checked = True Then
                tmpWrite = " AND B.PID NOT IN( SELECT pid FROM  m_drug_opd A" & _
                " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD) WHERE A.STATUS_AF <> '8' AND (ANTIBIOTIC = '5' OR ANTIBIOTIC = '6')" & _
                " AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"
            Else
                tmpWrite = " AND B.PID NOT IN( SELECT pid FROM  m_drug_opd A" & _
                " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD) WHERE A.STATUS_AF <> '8' AND ANTIBIOTIC = '5'" & _
                " AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"
            End If

        End If

        Dim tmpDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpWhere2 As String = ""
        Dim Where3 As String = ""
        ' The length rule mirrors the combo's two key forms. Values longer than four characters
        ' are matched against tambon & VILLANAME, used by '00' villages. Shorter values are
        ' matched against tambon & VILLAGE.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                ' EscapeString escapes quotes and backslashes in the combo value before it is
                ' placed inside the quoted literal.
                tmpWhere2 = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
                Where3 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            Else
                tmpWhere2 = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
                Where3 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            End If
        Else
            tmpWhere2 = ""
            Where3 = ""
        End If

        Dim dss As DataSet
        ' The pregnancy list keeps only persons with no labor row for their prenatal gravida.
        ' GROUP BY A.PID collapses the drug and prenatal joins to one row per person, ordered by
        ' village, then by house number as a number, then by name.
        If RadioButton3.Checked = True Then
            dss = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE ", _
                                          "m_person A LEFT JOIN m_drug_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_drugprice D ON(B.DIDSTD = D.DIDSTD) " & _
                                          " JOIN m_prenatal E ON(A.PID = E.PID) LEFT JOIN m_labor F ON(E.PID = F.PID AND E.GRAVIDA = F.GRAVIDA)", _
                                          "WHERE (A.STATUS_AF <> '8') " & _
                                          " AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9'" & _
                                          " AND TYPEAREA IN('1','3') AND IFNULL(F.ROWID,'') = '' " & _
                                          "    " & tmpWhere2 & tmpWrite & "  " & _
                                          "  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        Else
            ' The children's list appends the village filter, the received filter and the age
            ' clause. Grouping and ordering work the same way as the pregnancy list.
            dss = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE", _
                                             "m_person A LEFT JOIN m_drug_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_drugprice D ON(B.DIDSTD = D.DIDSTD)", _
                                             " WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3')   " & tmpWhere2 & tmpWrite & tmpWhere & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        End If

        ' The label shows how many persons the query returned, formatted with thousands
        ' separators.
        If dss.Tables(0).Rows.Count > 0 Then
            DisplayData2(dss)
            Label17.Text = "จำนวน " & dss.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 and the person report table, decoding the identifying fields, computing each
    ''' age, and running one extra query per person for the latest dispensing date in the range.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ResultAge As String = ""
        Dim result() As String = Nothing
        Dim tmpAge As String = ""
        Dim colNum As Integer = 0
        Dim age As String = ""
        Dim tmpDate As String = ""
        Dim tmpGet As String = ""
        Dim ageHour As String = ""

        Dim year As String = ""
        Dim month As String = ""
        Dim day As String = ""
        Dim currentDateSystem As String = ""

        ' The range is recomputed the same way as in ShowData2, so each per-person lookup uses the
        ' pickers' current values.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' The report reads twenty-one string columns by name; this method fills FIELD1 to FIELD10.
        Dim nTable As New DataTable
        nTable.Clear()
        Dim newField1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim newField2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim newField3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim newField4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim newField5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim newField6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim newField7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim newField8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim newField9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim newField10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim newField11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim newField12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim newField13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim newField14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim newField15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim newField16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim newField17 As DataColumn = New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim newField18 As DataColumn = New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim newField19 As DataColumn = New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim newField20 As DataColumn = New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim newField21 As DataColumn = New DataColumn("FIELD21", Type.GetType("System.String"))
        nTable.Columns.Add(newField1)
        nTable.Columns.Add(newField2)
        nTable.Columns.Add(newField3)
        nTable.Columns.Add(newField4)
        nTable.Columns.Add(newField5)
        nTable.Columns.Add(newField6)
        nTable.Columns.Add(newField7)
        nTable.Columns.Add(newField8)
        nTable.Columns.Add(newField9)
        nTable.Columns.Add(newField10)
        nTable.Columns.Add(newField11)
        nTable.Columns.Add(newField12)
        nTable.Columns.Add(newField13)
        nTable.Columns.Add(newField14)
        nTable.Columns.Add(newField15)
        nTable.Columns.Add(newField16)
        nTable.Columns.Add(newField17)
        nTable.Columns.Add(newField18)
        nTable.Columns.Add(newField19)
        nTable.Columns.Add(newField20)
        nTable.Columns.Add(newField21)

        Dim tmpName As String = ""
        Dim tmpVillage As String = ""
        Dim tmpSex As String = ""
        ' These locals hide the fields with the same names. Here tmpAge2 holds the computed age in
        ' years that goes to FIELD7.
        Dim tmpAge1 As String = ""
        Dim tmpPID As String = ""
        Dim tmpStatus As String = ""
        Dim tmpCid As String = ""
        Dim tmpHouse As String = ""
        Dim tmpBirth As String = ""
        Dim tmpAge2 As String = ""
        Dim tmpDateget As String = ""
        Dim tmpGetResult As String = ""
        Dim status As String = ""
        Dim tmpDateAdd As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Cleared for the same reason as dsRpt2 in DisplayData: the table added after the
                ' loop must be the only one, at index 0.
                dsRpt.Tables.Clear()
                Dim nrow As DataRow = nTable.NewRow
                Dim nItem As ListViewItem
                If Not IsDBNull(dr("PID")) Then
                    nItem = ListView2.Items.Add(dr("PID"))
                    tmpPID = dr("PID")
                Else
                    nItem = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr("HN")) Then
                    nItem.SubItems.Add(dr("HN"))
                Else
                    nItem.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' If decoding fails, the cell shows an error text and the report's CID
                        ' stays blank, but the row itself is still added.
                        nItem.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        tmpCid = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        nItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCid = ""
                    End Try
                Else
                    nItem.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The title lookup runs only when PRENAME is present, and its text is placed
                    ' directly before the decoded first name.
                    tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    ' If either NAME or LNAME fails to decode, the whole name cell becomes the
                    ' error text.
                    nItem.SubItems.Add(tmpName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpStatus = tmpName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    nItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpStatus = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    nItem.SubItems.Add("")
                Else
                    ' Adds 543 to the stored year, the reverse of the picker step. For example
                    ' "20180601" becomes "25610601" before it is parsed with the current culture.
                    Dim tmpYear = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    ' The parsed date must pass CheckDate; if it does not, both the birth-date and
                    ' age cells stay blank.
                    If ModEnCrypt.CheckDate(Date.ParseExact(tmpYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        'set date ที่จะหาอายุ 
                        Dim date1 As Date = Date.ParseExact(tmpYear,
                        "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        'variables
                        Dim year1 As Integer = 0
                        Dim month1 As Integer = 0
                        Dim day1 As Integer = 0
                        Dim txage As String = Nothing
                        ' A birth date that parses to a moment after now gets the
                        ' invalid-birth-date text instead of an age. Age is measured against the
                        ' current clock, not against the report range.
                        Select Case date1 < Date.Now
                            Case True
                                ' set TimeSpan เท่ากับ ระยะห่าง ระหว่างวันปัจจุบัน ลบ date1
                                Dim span As TimeSpan = Date.Now - date1
                                ' ได้ระยะห่างออกมาเป็น ปี เดือน วัน ของ date Typeแล้ว
                                Dim age1 As Date = New Date(span.Ticks)
                                ' ได้ ปี (Type int32) ให้ลบ 1 เพราะ  เริ่มนับ ค.ศ ๑
                                year1 = age1.Year - 1
                                ' ได้เดือน  (Type int32)
                                month1 = age1.Month - 1
                                ' ได้วัน (Type int32)
                                day1 = age1.Day - 1
                                txage = year1.ToString & " ปี " & month1.ToString & " เดือน " & day1.ToString & " วัน "
                                tmpAge2 = year1.ToString
                            Case Else
                                txage = "วันเดือนปีเกิดไม่ถูกต้อง"
                                tmpAge2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End Select
                        ' The birth date shown in the list is the same one stored in FIELD2 for
                        ' the report.
                        nItem.SubItems.Add(Date.ParseExact(tmpYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpDateAdd = Date.ParseExact(tmpYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        nItem.SubItems.Add(txage)
                    Else
                        nItem.SubItems.Add("")
                        nItem.SubItems.Add("")
                    End If
                End If


                If Not IsDBNull(dr("HOUSE")) Then
                    ' Village "00" puts VILLANAME after the house number; other villages get the
                    ' word หมู่ and the number without its leading zero.
                    If dr("VILLAGE") = "00" Then
                        nItem.SubItems.Add(dr("HOUSE") & " " & dr("VILLANAME"))
                        tmpHouse = dr("HOUSE") & " หมู่ " & dr("VILLANAME")
                    Else
                        nItem.SubItems.Add(dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0"))
                        tmpHouse = dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    End If
                Else
                    nItem.SubItems.Add("ไม่บันทึก")
                    tmpHouse = ""
                End If

                Dim dss2 As DataSet
                ' Each person's most recent qualifying DATE_SERV in the range is fetched with its
                ' own query, so the time taken grows with the number of persons. The code filter
                ' matches the group chosen in ShowData2.
                If RadioButton3.Checked = True Then
                    dss2 = ClsBusiness.Lc_Business.SELECT_TABLE("pid,MAX(DATE_SERV) AS DATESERV ", _
                                             " m_drug_opd A" & _
                                             " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD)", _
                                             "WHERE A.PID = '" & MySqlHelper.EscapeString(dr("PID").ToString) & "' AND A.STATUS_AF <> '8' AND (ANTIBIOTIC = '5' OR ANTIBIOTIC = '6') AND  (DATE_SERV >= " & tmpDate1 & _
                                             " AND DATE_SERV <= " & tmpDate2 & ") GROUP BY PID ")

                Else
                    dss2 = ClsBusiness.Lc_Business.SELECT_TABLE("pid,MAX(DATE_SERV) AS DATESERV ", _
                                         " m_drug_opd A" & _
                                         " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD)", _
                                         "WHERE A.PID = '" & MySqlHelper.EscapeString(dr("PID").ToString) & "' AND A.STATUS_AF <> '8' AND ANTIBIOTIC = '5' AND  (DATE_SERV >= " & tmpDate1 & _
                                         " AND DATE_SERV <= " & tmpDate2 & ") GROUP BY PID ")
                End If
                ' Any row means the person received the drug. The latest date gets 543 added to
                ' its year and is shown as "d MMM yy".
                If dss2.Tables(0).Rows.Count > 0 Then
                    nItem.SubItems.Add("ได้รับ")
                    tmpGetResult = Date.ParseExact(CDbl(dss2.Tables(0).Rows(0).Item("DATESERV").ToString.Substring(0, 4)) + 543 & dss2.Tables(0).Rows(0).Item("DATESERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    nItem.SubItems.Add(tmpGetResult)
                    status = "1"
                Else
                    nItem.SubItems.Add("ยังไม่ได้รับ")
                    nItem.SubItems.Add("")
                    status = "0"
                    tmpGetResult = ""
                End If

                If nItem.Index Mod 2 = 0 Then
                    nItem.BackColor = System.Drawing.Color.MintCream
                End If
                ' The status is always "1" or "0" here, so the green or pink colour always
                ' replaces the stripe set just above.
                If status = "1" Then
                    nItem.BackColor = System.Drawing.Color.GreenYellow
                End If
                If status = "0" Then
                    nItem.BackColor = System.Drawing.Color.LightPink
                End If

                ' The header uses Label4 and Label5, which only the Process button sets, so it
                ' shows the range from the last Process run.
                nrow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดง" & _
                "ข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                nrow("FIELD2") = tmpDateAdd
                If RadioButton1.Checked = True Then
                    nrow("FIELD3") = "รายชื่อเด็ก 0 - 5 ปี ที่ได้รับยาเสริมธาตุเหล็ก"
                ElseIf RadioButton2.Checked = True Then
                    nrow("FIELD3") = "รายชื่อเด็ก 11 ปี ที่ได้รับยาเสริมธาตุเหล็ก"
                ElseIf RadioButton3.Checked = True Then
                    nrow("FIELD3") = "รายชื่อหญิงตั้งครรภ์ ที่ได้รับยาเสริมธาตุเหล็ก"
                End If
                nrow("FIELD4") = tmpStatus
                nrow("FIELD5") = tmpCid
                nrow("FIELD6") = tmpPID
                ' FIELD7 holds the age in whole years or the invalid-birth-date text.
                nrow("FIELD7") = tmpAge2
                nrow("FIELD8") = tmpHouse
                If status = "1" Then
                    nrow("FIELD9") = "ได้รับ"
                Else
                    nrow("FIELD9") = "ยังไม่ได้รับ"
                End If
                nrow("FIELD10") = tmpGetResult
                nTable.Rows.Add(nrow)
            Next
            ' Painting is held back during the loop and resumes here, after every row has been
            ' added.
            ListView2.EndUpdate()
            dsRpt.Tables.Add(nTable)
        Catch ex As Exception
            ' The PID is appended so the message shows which row was last reached.
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the village summary report from dsRpt2. The button is enabled only after ShowData
    ''' found rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmShowReport As New frmReportView
        Dim reportParameters As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frmShowReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugFe.rdlc"
        frmShowReport.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset that the rdlc file expects, or the report finds no
        ' data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frmShowReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is fully set up but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmShowReport.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Shows the person-list report from dsRpt, using the same shared data source name, with the
    ''' same test-mode skip as the summary report.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmShowReport As New frmReportView
        Dim reportParameters As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frmShowReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugFeName.rdlc"
        frmShowReport.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmShowReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmShowReport.ShowDialog()
        End If
    End Sub
End Class
