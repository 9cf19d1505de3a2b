' Shows, per village, how many patients in m_chronic whose CHRONIC text contains E10 to E14 have
' an LDL result dated inside a chosen period, and lists those patients one by one; both views can
' be printed as local reports. cmdProcess can first run HB, which rewrites DATE_LDL and LDL on
' m_chronic from the newest matching m_labfu row in the period. ShowData then queries grouped
' counts, and DisplayData fills ListView1, the pie chart and dsRpt2. Clicking a summary row
' enables cmdShow2, whose ShowData2 applies the village, option and HOSP_RX filters and hands the
' rows to DisplayData2, which fills ListView2 and dsRpt. Each print handler binds one of those
' data sets, so it needs its display step to have built a table first.
Imports System.Globalization
Public Class frmDm_LDL
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-patient table built by DisplayData2, which cmdPrintReport2 reads as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village summary table built by DisplayData, which cmdPrintReport1 reads as
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' One ReportDataSource is shared by both print handlers, and each renames it and repoints it
    ''' before use. Because it is typed As Object, its Name and value members are reached by late
    ''' binding.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Set by ListView1_Click to the hidden TAMBON and VILLAGE codes of the clicked summary row,
    ''' and cleared on every cmdProcess.
    ''' </summary>
    Dim tmpTambon As String = ""
    ''' <summary>
    ''' Filled by HB with the period bounds, shifted 543 years back from the pickers' year, for the
    ''' m_labfu date filter.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""

    Private Sub frmDm_LDL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The print buttons stay off until a query has produced rows for the table that button
        ' prints.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        Label8.Text = "รวมทั้งหมด"

        With ListView1
            ' The zero-width TAMBON and VILLAGE columns hide the codes that ListView1_Click reads
            ' back as SubItems(0) and SubItems(1).
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("LDL < 100", 100, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ' set view so that details are shown
        ListView1.View = View.Details
        ' gridlines as in Microsoft Windows 7 Explorer
        ListView1.GridLines = True
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจครั้งล่าสุด", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ' gridlines as in Microsoft Windows 7 Explorer
        ListView2.GridLines = True

        ' Union of two village lists. Numbered villages (VILLAGE not '00') get a TV code joined
        ' from CHANGWAT, AMPUR, TAMBON and VILLAGE, for example '12','34','56','07' giving
        ' '12345607'. Villages numbered '00' are grouped by VILLANAME instead, and their TV ends
        ' with VILLANAME rather than the village number, so it runs past eight characters.
        ' ShowData2 uses that length to pick its filter. REPLACE turns the label of a patient with
        ' no home or district into the single out-of-area label.
        Dim d As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The combo is only bound when the query returns rows; otherwise it keeps no data source.
        If d.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = d.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' HB must run before ShowData, because the summary counts read the DATE_LDL and LDL values HB
    ''' writes. The date labels are set first because DisplayData and DisplayData2 copy Label4 and
    ''' Label5 into every report row.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' Dropped so a row picked from an earlier summary does not carry into the new one.
        tmpTambon = ""
        If CheckBox1.Checked Then HB()
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ShowData()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' For every distinct PID matching the chronic filter, clears DATE_LDL to '' and LDL to '0.00'
    ''' and then writes back the newest in-period m_labfu result for LABTEST '0541402'. Clearing
    ''' first means a patient with no test in the period ends with an empty date and a zero value,
    ''' which the later queries treat as not tested.
    ''' </summary>
    Private Sub HB()
        ' Takes the picker's yyyyMMdd text and subtracts 543 from its year only. For example,
        ' '25660315' becomes 2023 joined with '0315', giving '20230315'.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' GROUP BY PID gives each patient once, even when several m_chronic rows match.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') GROUP BY PID ")
        Dim ds As DataSet
        If dt.Tables(0).Rows.Count > 0 Then
            For i = 0 To dt.Tables(0).Rows.Count - 1
                Dim tmpHN As String = dt.Tables(0).Rows(i).Item("PID")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "DATE_LDL = '',LDL = '0.00'", " PID  = '" & SqlText(tmpHN) & "'")

                ' DATE_SERV is compared as yyyyMMdd text against both bounds. With ORDER BY
                ' DATE_SERV DESC LIMIT 1, only the latest result in the period is returned.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,IFNULL(LABRESULT,0) AS LABRESULT ", "m_labfu ", "WHERE PID = '" & SqlText(tmpHN) & "' AND STATUS_AF <> '8' AND IFNULL(LABRESULT,'') <> '' AND LABTEST = '0541402'  AND (DATE_SERV >= '" & SqlText(tmpDate1) & "' AND DATE_SERV <= '" & SqlText(tmpDate2) & "') ORDER BY DATE_SERV DESC LIMIT 1 ")
                If ds.Tables(0).Rows.Count > 0 Then
                    ' Every m_chronic row of that PID receives the same date and result, since the
                    ' update is keyed on PID alone.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "DATE_LDL = '" & SqlText(ds.Tables(0).Rows(0).Item("DATE_SERV")) & "',LDL = '" & SqlText(ds.Tables(0).Rows(0).Item("LABRESULT")) & "' ", " PID  = '" & SqlText(tmpHN) & "'")

                End If
            Next
        Else
        End If


    End Sub

    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string. Any other value is converted to String and
    ''' escaped with MySqlHelper.EscapeString, ready to go inside a single-quoted SQL literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(CStr(value))
    End Function

    Private Sub ShowData()
        ListView2.Items.Clear()
        Dim d As DataSet
        Dim sql As String
        Dim tmpWhere As String = ""
        Dim tmpWhere2 As String = ""

        ' With CheckBox2 on, only rows whose HOSP_RX equals vHcode are counted.
        If CheckBox2.Checked Then
            tmpWhere = "AND HOSP_RX = '" & SqlText(vHcode) & "'"

        Else
            tmpWhere = ""

        End If

        ' One row per HOSPCODE, tambon, village and village name. TAGET1 counts distinct patients,
        ' C_COUNT those whose DATE_LDL lies in the period, and C_COUNT2 those in the period whose
        ' LDL, read as a number, is above 0 and below 100. The '0.00' that HB writes is therefore
        ' never counted as a result. Each bound is built as picker text minus 543, which VB turns
        ' into a number, so '2566' becomes 2023. The bounds go into the SQL unquoted, so an empty
        ' DATE_LDL compares as 0 and falls outside the period.
        d = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID))  AS TAGET1,COUNT(DISTINCT(CASE WHEN (DATE_LDL >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_LDL <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT,COUNT(DISTINCT(CASE WHEN (IFNULL(LDL,0) + 0 < 100 AND IFNULL(LDL,0) + 0 > 0 ) AND (DATE_LDL >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_LDL <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT2",
                             "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  ",
                             " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & tmpWhere & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' With no rows, the old summary is cleared so it cannot be printed against the new
        ' settings.
        If d.Tables(0).Rows.Count > 0 Then
            DisplayData(d)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes one ListView1 row per summary group plus a totals row, and mirrors each group into a
    ''' string table that becomes dsRpt2's only table for printing. Group and total counts also feed
    ''' the covered and not-covered points of Chart2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim str As String() = Nothing
        Dim item As ListViewItem
        Dim Field1, Field2, Field3, Field4, FEILD5, Field6, Field7, Field8, Field9, Field10 As DataColumn
        Dim dr As DataRow
        Dim newds As DataRow
        Dim tblEmp As DataTable

        Dim Gtotal As Integer = 0
        Dim Gjumsur As Integer = 0
        Dim Gjumsur2 As Integer = 0
        Dim Gbadthai As Integer = 0
        Dim Gtota2 As Integer = 0
        Dim Gjumsur3 As Integer = 0
        Dim Gbad1 As Integer = 0
        Dim Gbad2 As Integer = 0
        Dim tVill_Name As String = ""


        tblEmp = New DataTable
        tblEmp.Clear()

        Field1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Field2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Field3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Field4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        ' The column is named FEILD5, and the row key at the FEILD5 assignment must use the same
        ' spelling.
        FEILD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        Field6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Field7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Field8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Field9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Field10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        tblEmp.Columns.Add(Field1)
        tblEmp.Columns.Add(Field2)
        tblEmp.Columns.Add(Field3)
        tblEmp.Columns.Add(Field4)
        tblEmp.Columns.Add(FEILD5)
        tblEmp.Columns.Add(Field6)
        tblEmp.Columns.Add(Field7)
        tblEmp.Columns.Add(Field8)
        tblEmp.Columns.Add(Field9)
        tblEmp.Columns.Add(Field10)

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Clearing on each pass leaves dsRpt2 empty until tblEmp is added after the loop,
                ' so it only ever holds this run's table.
                dsRpt2.Tables.Clear()
                newds = tblEmp.NewRow()

                With ListView1
                    item = .Items.Add(dr("TAMBON"))
                End With
                item.SubItems.Add(dr("VILLAGE"))

                ' '000000' is the IFNULL placeholder for a patient with no home row, so that group
                ' gets the out-of-area label. Village '00' is named by VILLANAME. Any other
                ' village is shown by number without leading zeros, so '07' becomes 7.
                If dr("TAMBON") <> "000000" Then
                    If dr("VILLAGE") = "00" Then
                        tVill_Name = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                        item.SubItems.Add(tVill_Name)
                    Else
                        tVill_Name = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                        item.SubItems.Add(tVill_Name)
                    End If
                Else
                    tVill_Name = "นอกเขตฯ"
                    item.SubItems.Add(tVill_Name)
                End If

                item.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))

                item.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                ' Coverage is tested patients over target. For example, TAGET1 40 and C_COUNT 30
                ' give 75.00.
                item.SubItems.Add(CDbl((dr("C_COUNT") * 100) / dr("TAGET1")).ToString("#0.00"))
                item.SubItems.Add(CInt(dr("C_COUNT2")).ToString("#,##0"))
                ' The LDL share is taken over tested patients, not the target. For example,
                ' C_COUNT 30 and C_COUNT2 12 give 40.00.
                item.SubItems.Add(CDbl((dr("C_COUNT2") * 100) / dr("C_COUNT")).ToString("#0.00"))

                ' Even-indexed rows are tinted to give alternating row colours.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
                Gtotal += CInt(dr("TAGET1"))
                Gjumsur += CInt(dr("C_COUNT"))
                ' Recomputed on each row, so after the loop it equals total target minus total
                ' tested, which is the not-covered chart value.
                Gjumsur2 = Gtotal - Gjumsur
                Gjumsur3 += CInt(dr("C_COUNT2"))

                ' The header texts are repeated on every report row, so the report can read them
                ' from any row.
                newds("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newds("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                newds("FIELD3") = tVill_Name
                newds("FIELD4") = "แสดงความครอบคลุมการตรวจไขมันในเลือด"
                newds("FEILD5") = dr("TAGET1")
                newds("FIELD6") = dr("C_COUNT")
                newds("FIELD7") = dr("C_COUNT2")
                newds("FIELD8") = CDbl((dr("C_COUNT") * 100) / dr("TAGET1")).ToString("#0.00")
                tblEmp.Rows.Add(newds)
            Next
            dsRpt2.Tables.Add(tblEmp)

            '-------
            item = ListView1.Items.Add("")
            item.SubItems.Add("")
            ' In the totals row, the percentages come from the summed counts, not from an average
            ' of the per-village percentages.
            item.SubItems.Add("รวม")
            item.SubItems.Add(Gtotal.ToString("#,##0"))
            item.SubItems.Add(Gjumsur.ToString("#,##0"))
            item.SubItems.Add(((Gjumsur * 100) / Gtotal).ToString("#0.00"))

            item.SubItems.Add(Gjumsur3.ToString("#,##0"))
            item.SubItems.Add(((Gjumsur3 * 100) / Gjumsur).ToString("#0.00"))
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", Gjumsur)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", Gjumsur2)
        Catch ex As Exception
            ' Rows listed before an error stay in ListView1, and tblEmp only reaches dsRpt2 if the
            ' loop finished.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the values of the last selected item: tmpTambon gets its two hidden codes, and Label8
    ''' gets its visible name. Clicking the totals row yields empty codes.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim n As Integer = ListView1.SelectedItems.Count
        Dim i As Integer = 0
        Do While (i < n)
            tmpTambon = ListView1.Items.Item(ListView1.SelectedIndices.Item(i)).SubItems(0).Text & ListView1.Items.Item(ListView1.SelectedIndices.Item(i)).SubItems(1).Text
            Label8.Text = ListView1.Items.Item(ListView1.SelectedIndices.Item(i)).SubItems(2).Text
            i = i + 1
        Loop
        cmdShow2.Enabled = True

    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Lists individual patients matching the chronic filter, narrowed by the village combo, the
    ''' option buttons and HOSP_RX. The rows are then handed to DisplayData2, and the row count is
    ''' shown in Label17.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim tmpdays As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim d As DataSet
        Dim tmpWhere As String = ""
        Dim tmpVill As String
        Dim tmpWhere2 As String = ""
        Dim tmpOrder As String = ""


        ' A TV value longer than eight characters comes from the VILLANAME branch of the combo
        ' query, so it is matched against a key ending in VILLANAME. Shorter values are matched
        ' against the village number, for example '12345607'.
        If chkVill.Checked Then
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                tmpVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
            Else
                tmpVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
            End If
        Else
            tmpVill = ""
            tmpWhere2 = ""
        End If


        ' optShow1 adds no date condition, optShow2 keeps tests in the period, and optShow3 keeps
        ' tests outside it or an empty DATE_LDL. optShow4 keeps tests in the period with an LDL
        ' above 0 and below 100.
        If optShow1.Checked = True Then
            tmpWhere = " "
        ElseIf optShow2.Checked = True Then
            tmpWhere = " AND (DATE_LDL >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_LDL <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "
        ElseIf optShow3.Checked = True Then
            ' An empty DATE_LDL is matched explicitly by the equality test, so patients cleared by
            ' HB with no result are listed here.
            tmpWhere = " AND ((DATE_LDL < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR DATE_LDL > " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR DATE_LDL = '')  "
        ElseIf optShow4.Checked = True Then
            tmpWhere = " AND (DATE_LDL >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_LDL <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND  (IFNULL(LDL,0) + 0 < 100 AND IFNULL(LDL,0) + 0 > 0 )"
        End If

        tmpOrder = ""
        Dim tmpHn As String = ""
        ' Same HOSP_RX restriction as ShowData, so the list matches the summary when CheckBox2 is
        ' on.
        If CheckBox2.Checked Then
            tmpHn = " AND HOSP_RX = '" & SqlText(vHcode) & "'"

        Else
            tmpHn = ""

        End If

        ' GROUP BY A.PID returns each patient once. C.HOUSE+0 sorts house numbers numerically
        ' within each village, then by name.
        d = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_LDL,LDL",
                             "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ",
                             "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & tmpWhere2 & tmpWhere & "  " & tmpVill & tmpWhere & tmpHn & "  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If d.Tables(0).Rows.Count > 0 Then
            DisplayData2(d)
            Label17.Text = "จำนวน " & d.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False

        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds one ListView2 row and one report row per patient. PID, HN and CID fall back to
    ''' placeholders when null, and the names and CID go through Decode. The age is worked out from
    ''' BIRTH, and the row is highlighted orange when the latest LDL date is missing or outside the
    ''' period. The report rows end up as dsRpt's only table.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim str As String() = Nothing
        Dim item As ListViewItem
        Dim Field1, Field2, Field3, Field4, Field5, Field6, Field7, Field8, Field9, Field10, Field11, Field12, Field13, Field14, Field15, Field16, Field17, Field18, Field19, Field20, Field21 As DataColumn
        Dim dr As DataRow
        Dim newds As DataRow
        Dim tblEmp As DataTable


        Dim tHosp As String = ""
        Dim tpid As String = ""
        Dim tDate_berth As String = ""
        Dim tBath_thai As String = ""
        Dim tBadyear As String = ""
        Dim tPid_Name As String = ""
        Dim tHn As String = ""
        Dim tCID As String = ""
        Dim tVill_Name As String = ""
        Dim tprename As String = ""
        Dim tDate_lab As String = ""
        Dim tStatus_Ex As String = ""
        Dim tLDL As String = ""
        Dim tLDL2 As String = ""


        tblEmp = New DataTable
        tblEmp.Clear()

        Field1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Field2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Field3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Field4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Field5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Field6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Field7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Field8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Field9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Field10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Field11 = New DataColumn("FIELD11", Type.GetType("System.String"))

        Field12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Field13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Field14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        Field15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        Field16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        Field17 = New DataColumn("FIELD17", Type.GetType("System.String"))

        Field18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        Field19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        Field20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        Field21 = New DataColumn("FIELD21", Type.GetType("System.String"))


        tblEmp.Columns.Add(Field1)
        tblEmp.Columns.Add(Field2)
        tblEmp.Columns.Add(Field3)
        tblEmp.Columns.Add(Field4)
        tblEmp.Columns.Add(Field5)
        tblEmp.Columns.Add(Field6)
        tblEmp.Columns.Add(Field7)
        tblEmp.Columns.Add(Field8)
        tblEmp.Columns.Add(Field9)
        tblEmp.Columns.Add(Field10)
        tblEmp.Columns.Add(Field11)
        tblEmp.Columns.Add(Field12)
        tblEmp.Columns.Add(Field13)
        tblEmp.Columns.Add(Field14)
        tblEmp.Columns.Add(Field15)
        tblEmp.Columns.Add(Field16)
        tblEmp.Columns.Add(Field17)
        tblEmp.Columns.Add(Field18)
        tblEmp.Columns.Add(Field19)
        tblEmp.Columns.Add(Field20)
        tblEmp.Columns.Add(Field21)

        tprename = ""
        tHn = ""
        tpid = ""
        tPid_Name = ""
        tCID = ""
        tBath_thai = ""
        tDate_lab = ""
        tBadyear = ""
        tBath_thai = ""
        tVill_Name = ""
        tDate_berth = ""
        tDate_lab = ""
        tLDL = ""
        tLDL2 = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from repainting for each added row until EndUpdate after
            ' the loop.
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                dsRpt.Tables.Clear()
                newds = tblEmp.NewRow()

                If IsDBNull(dr("PID")) = False Then
                    item = ListView2.Items.Add(dr("PID"))
                Else
                    item = ListView2.Items.Add("")
                End If

                If IsDBNull(dr("HN")) = False Then
                    item.SubItems.Add(dr("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                If IsDBNull(dr("CID")) = False Then
                    ' If Decode throws for a CID, the list shows an error text and the report gets
                    ' an empty CID, and the next patient is still processed.
                    Try
                        item.SubItems.Add(Decode(dr("CID")))
                        tCID = Decode(dr("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        tCID = ""
                    End Try

                Else
                    item.SubItems.Add("-")
                End If

                If IsDBNull(dr("PRENAME")) = False Then
                    tprename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    item.SubItems.Add(tprename & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    tPid_Name = tprename & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    tPid_Name = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    ' Adds 543 to the stored year before parsing, the reverse of the query bounds.
                    ' For example, '19800512' becomes '25230512'.
                    Dim dtBirthTH As String = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    Dim dtBirth = Date.ParseExact(dtBirthTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(dtBirth.ToString("dd/MM/yyyy")) = True Then
                        Dim _date As Date = Date.ParseExact(dtBirthTH, "yyyyMMdd",
                                            System.Globalization.CultureInfo.CurrentCulture)
                        Dim intYear As Integer = 0
                        Dim intMonth As Integer = 0
                        Dim intDays As Integer = 0
                        Dim tAge As String = Nothing
                        If _date < Date.Now Then

                            ' The age span's ticks are read as a Date counted from 1 January of
                            ' year 1, so one is taken off each part. A 400-day span gives 5
                            ' February of year 2, which is shown as 1 year, 1 month and 4 days.
                            Dim ageSpan = Date.Now - _date
                            Dim MyDate As Date = New Date(ageSpan.Ticks)
                            intYear = MyDate.Year - 1
                            intMonth = MyDate.Month - 1
                            intDays = MyDate.Day - 1
                            tAge = intYear.ToString & " ปี " & intMonth.ToString & " เดือน " & intDays.ToString & " วัน "
                            ' Only the whole years go to the report.
                            tDate_berth = intYear.ToString

                        Else
                            tAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tDate_berth = "วันเดือนปีเกิดไม่ถูกต้อง"

                        End If

                        item.SubItems.Add(Date.ParseExact(dtBirthTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(tAge)
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If

                tVill_Name = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))
                item.SubItems.Add(tVill_Name)

                ' DATE_LDL is read as text. An empty value, as left by HB, means there is no
                ' result to show.
                tLDL = dr("DATE_LDL")
                If dr("DATE_LDL") <> "" Then
                    tDate_lab = Date.ParseExact(tLDL.ToString.Substring(0, 4) + 543 & tLDL.ToString.Substring(4, 4), "yyyyMMdd",
                                            System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    item.SubItems.Add(tDate_lab)
                Else
                    item.SubItems.Add("")
                    tDate_lab = ""
                End If

                tLDL2 = dr("LDL")
                item.SubItems.Add(tLDL2)

                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' The comparisons are between strings. Fixed-width yyyyMMdd text sorts in date
                ' order, so a date before the first bound or after the second turns the row
                ' orange. An empty date sorts before any bound and is also caught explicitly.
                If (tLDL < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) Or (tLDL > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) Or tLDL = "" Then
                    item.BackColor = Color.Orange
                End If

                ' FIELD1 joins the hospital name and the period on two lines with vbCrLf.
                newds("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                newds("FIELD2") = dr("HN")
                newds("FIELD3") = "รายชื่อและข้อมูลการตรวจไขมัน (LDL) ของผู้ป่วยเบาหวาน"
                newds("FIELD4") = tPid_Name
                newds("FIELD5") = tCID
                newds("FIELD6") = dr("PID")
                newds("FIELD7") = tDate_berth
                newds("FIELD8") = tVill_Name
                newds("FIELD9") = tDate_lab
                newds("FIELD10") = tLDL2
                tblEmp.Rows.Add(newds)

            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(tblEmp)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads rptDm_LDL.rdlc from the Reports folder under the startup path and binds dsRpt2's table
    ''' under the name DataSet10F, which the local report looks up by name. When
    ''' ClsLicense.strForTest is "1", the viewer is set up but not shown.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim frmView As frmReportView = New frmReportView()
        Dim RateId As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDm_LDL.rdlc"
        frmView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            frmView.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as cmdPrintReport1_Click, but with rpDm_HB_name.rdlc and dsRpt's patient table
    ''' bound as DataSet20F. The button is only enabled after ShowData2 has found rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frmView As frmReportView = New frmReportView()
        Dim RateId As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDm_HB_name.rdlc"
        frmView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            frmView.ShowDialog()
        End If


    End Sub
End Class
