''' <summary>
''' Shows a referral report drawn from the r_0110_op table. For each insurance type it counts
''' patients referred out and referred in, for either a whole year or a single month. Picking a year
''' or a month runs a grouped query whose rows DisplayData writes into ListView1. DisplayData also
''' writes them into a report table kept in dsRpt. Clicking a summary row stores its type code in
''' tmpINST, and ShowData then lists the individual visits for that type in ListView2. The optOUT
''' and optIN choice decides which direction those visits come from. The form-level tmpMonth,
''' tmpINST and dsRpt carry state between these steps, so printing works only after a summary has
''' been displayed.
''' </summary>
Public Class frm1_refer
    ''' <summary>
    ''' Holds the last processing time, formatted for display, once ShowUpdate has found a stored
    ''' value; otherwise it stays empty.
    ''' </summary>
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Report data source for cmdPrint1. DisplayData replaces its contents with the summary table
    ''' each time it runs.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' A single ReportDataSource object that is reused by every print; each print sets its Name and
    ''' Value again before it is attached.
    ''' </summary>
    Dim CurrentReportDataSource As New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Month filter written as two digits, for example "03". An empty string means the summary and
    ''' the detail queries cover the whole selected year.
    ''' </summary>
    Dim tmpMonth As String = ""
    ''' <summary>
    ''' Insurance type code taken from the hidden first column of the ListView1 row that was last
    ''' clicked. ShowData uses it as its filter.
    ''' </summary>
    Dim tmpINST As String = ""
    ''' <summary>
    ''' Builds the column layouts and fills the year list, then writes the caption. No data is
    ''' loaded here, because setting SelectedIndex in code does not raise SelectionChangeCommitted,
    ''' so the lists stay empty until the user picks a year or a month.
    ''' </summary>
    Private Sub frm1_refer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Set Column Size 
        With Me.ListView1
            ' The zero width hides this column. It keeps the raw insurance code that
            ' ListView1_Click reads back through SubItems(0).
            .Columns.Add("INST", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทสิทธิ", 250, HorizontalAlignment.Left)
            .Columns.Add("ส่ง ภายใน CUP", 100, HorizontalAlignment.Right)
            .Columns.Add("ส่ง ในจังหวัด", 100, HorizontalAlignment.Right)
            .Columns.Add("ส่ง นอกจังหวัด", 100, HorizontalAlignment.Right)
            .Columns.Add("รับ ภายใน CUP", 100, HorizontalAlignment.Right)
            .Columns.Add("รับ ในจังหวัด", 100, HorizontalAlignment.Right)
            .Columns.Add("รับ นอกจังหวัด", 100, HorizontalAlignment.Right)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        With Me.ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' The birth-date column is also hidden with a zero width. DisplayData2 still fills it,
            ' so every following subitem keeps its position.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 300, HorizontalAlignment.Left)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่ส่งต่อ", 250, HorizontalAlignment.Left)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True
        Dim ds As DataSet
        ' Returns one row per distinct CYEAR found in the report table, newest first. Index 0
        ' therefore selects the latest year.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CYEAR", "r_0110_op", " GROUP BY CYEAR ORDER BY CYEAR DESC")
        ' When the table holds no years, the combo stays unbound, and the queries that use
        ' cboYEAR.SelectedValue then have no year to filter on.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboYEAR
                .DataSource = ds.Tables(0)
                .DisplayMember = "CYEAR"
                .ValueMember = "CYEAR"
                .SelectedIndex = 0
            End With
        End If
        ShowUpdate()
    End Sub
    ''' <summary>
    ''' Sets the form caption and adds the time of the last processing run, read from the l_reports
    ''' row whose ROWID is 6.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานจำนวนผู้ป่วยนอกแยกรายสิทธิ"
        Dim dsTemp As DataSet
        dsTemp = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE", "l_reports", " WHERE ROWID = '6' ")
        If dsTemp.Tables(0).Rows.Count > 0 Then
            ' IFNULL in the query turns a NULL into "", so this single test covers both a missing
            ' timestamp and an empty one.
            If dsTemp.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim tmpDate As String = dsTemp.Tables(0).Rows(0).Item("D_UPDATE")
                ' D_UPDATE is expected to be 14 characters in yyyyMMddHHmmss form. Adding 543 to
                ' the first four characters moves the year to the Buddhist era, so 2000 becomes
                ' 2543, and the other ten characters are appended unchanged. Parsing with
                ' CurrentCulture therefore expects a culture whose calendar counts years 543
                ' ahead. A shorter value makes Substring throw.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(tmpDate.ToString.Substring(0, 4)) + 543 & tmpDate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' Repeats the same conversion so that tmpUpdate holds the formatted time without
                ' the caption text around it.
                Me.tmpUpdate = DateTime.ParseExact(CDbl(tmpDate.ToString.Substring(0, 4)) + 543 & tmpDate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

  
    ''' <summary>
    ''' Runs the yearly summary, one row per insurance type. C_OUT and C_IN are COUNTs of a CASE
    ''' that has no ELSE, so only rows whose referral hospital equals vHmain are counted. The CUP
    ''' and province columns add 1 for each row whose flag is '1'.
    ''' </summary>
    Private Sub ShowdataYear()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CYEAR,INSTYPE_TYPE," & _
                                     "COUNT(CASE WHEN HOSP_REFER_OUT = '" & vHmain & "' THEN PID END) AS C_OUT," & _
                                      "SUM(CASE WHEN REFER_OUT_CUP = '1' THEN 1 ELSE 0 END) AS C_OUT_CUP," & _
                                       "SUM(CASE WHEN REFER_OUT_PROVINCE = '1' THEN 1 ELSE 0 END) AS C_OUT_PV," & _
                                      "COUNT(CASE WHEN HOSP_REFER_IN = '" & vHmain & "' THEN PID END) AS C_IN," & _
                                      "SUM(CASE WHEN REFER_IN_CUP = '1' THEN 1 ELSE 0 END) AS C_IN_CUP," & _
                                      "SUM(CASE WHEN REFER_IN_PROVINCE = '1' THEN 1 ELSE 0 END) AS C_IN_PV", _
                                      "r_0110_op", "WHERE CYEAR = '" & cboYEAR.SelectedValue & "' " & _
                                               " GROUP BY CYEAR,INSTYPE_TYPE " & _
                                               "ORDER BY INSTYPE_TYPE ")
        ' An empty result clears ListView1 but leaves dsRpt unchanged, so a later print shows the
        ' previous summary.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)

        Else
            Me.ListView1.Items.Clear()
        End If
        Me.Label3.Text = "รายงานจำนวนครั้งการรับ-ส่งต่อ ประจำปี " & cboYEAR.SelectedValue.ToString
    End Sub
    ''' <summary>
    ''' Same aggregation as ShowdataYear, restricted to the month held in tmpMonth and grouped by
    ''' MONTH_SERV as well.
    ''' </summary>
    Private Sub ShowdataMonth()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CYEAR,MONTH_SERV,INSTYPE_TYPE," & _
                                      "COUNT(CASE WHEN HOSP_REFER_OUT = '" & vHmain & "' THEN PID END) AS C_OUT," & _
                                       "SUM(CASE WHEN REFER_OUT_CUP = '1' THEN 1 ELSE 0 END) AS C_OUT_CUP," & _
                                        "SUM(CASE WHEN REFER_OUT_PROVINCE = '1' THEN 1 ELSE 0 END) AS C_OUT_PV," & _
                                       "COUNT(CASE WHEN HOSP_REFER_IN = '" & vHmain & "' THEN PID END) AS C_IN," & _
                                       "SUM(CASE WHEN REFER_IN_CUP = '1' THEN 1 ELSE 0 END) AS C_IN_CUP," & _
                                      "SUM(CASE WHEN REFER_IN_PROVINCE = '1' THEN 1 ELSE 0 END) AS C_IN_PV", _
                                                             "r_0110_op", "WHERE CYEAR = '" & cboYEAR.SelectedValue & "' " & _
                                                                      "AND MONTH_SERV  = '" & tmpMonth & _
                                                                      "' GROUP BY CYEAR,MONTH_SERV,INSTYPE_TYPE " & _
                                                                      "ORDER BY INSTYPE_TYPE")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)

        Else
            Me.ListView1.Items.Clear()
        End If
        ' The label takes the month name from cboMonth.SelectedItem, while the query has already
        ' filtered on the numeric tmpMonth built from that same selection.
        Me.Label3.Text = "รรายงานจำนวนครั้งการรับ-ส่งต่อ ประจำเดือน " & cboMonth.SelectedItem & " ปี " & cboYEAR.SelectedValue.ToString
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per insurance type followed by a totals row. At the same time
    ''' it builds a ten-column string table that becomes the only table in dsRpt for printing. Only
    ''' the first nine columns are filled.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim INF() As String = Nothing
        Dim i As Integer
        Dim txt_c_out As Integer = 0
        Dim txt_c_out_cup As Integer = 0
        Dim txt_c_out_pv As Integer = 0
        Dim txt_c_in As Integer = 0
        Dim txt_c_in_cup As Integer = 0
        Dim txt_c_in_pv As Integer = 0
        ' A new table is made on every call, so rows from a previous summary never build up in the
        ' report data.
        Dim tbl As DataTable = New DataTable
        Dim cFLD1 As DataColumn, cFLD2 As DataColumn, cFLD3 As DataColumn, cFLD4 As DataColumn, cFLD5 As DataColumn
        Dim cFLD6 As DataColumn, cFLD7 As DataColumn, cFLD8 As DataColumn, cFLD9 As DataColumn, cFLD10 As DataColumn
        tbl.Clear()
        cFLD1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        cFLD2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        cFLD3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        cFLD4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        ' This column is named FEILD5, and the assignment further down uses the same spelling.
        ' Because the names must match, renaming one of them requires renaming the other and also
        ' the matching field in the RDLC report.
        cFLD5 = New DataColumn("FEILD5", System.Type.GetType("System.String"))
        cFLD6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        cFLD7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        cFLD8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        cFLD9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        cFLD10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        tbl.Columns.Add(cFLD1)
        tbl.Columns.Add(cFLD2)
        tbl.Columns.Add(cFLD3)
        tbl.Columns.Add(cFLD4)
        tbl.Columns.Add(cFLD5)
        tbl.Columns.Add(cFLD6)
        tbl.Columns.Add(cFLD7)
        tbl.Columns.Add(cFLD8)
        tbl.Columns.Add(cFLD9)
        tbl.Columns.Add(cFLD10)
        Try
            Dim itm As ListViewItem
            Dim tmpS As String
            Dim tmpS2 As String
            Dim r As DataRow
            Dim r2 As DataRow
            Me.ListView1.Items.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                r = ds.Tables(0).Rows(i)
                tmpS = ""
                tmpS2 = "'"
                ' Maps the known codes 01, 02, 03, 05 and 06 to display names. Any other code
                ' leaves tmpS empty, and the row is still shown with a blank name.
                If r.Item("INSTYPE_TYPE") = "01" Then
                    tmpS = "ข้าราชการ/รัฐวิสาหกิจ/เบิกต้นสังกัด"
                ElseIf r.Item("INSTYPE_TYPE") = "02" Then
                    tmpS = "ประกันสังคม"
                ElseIf r.Item("INSTYPE_TYPE") = "03" Then
                    tmpS = "ประกันสุขภาพ"
                ElseIf r.Item("INSTYPE_TYPE") = "05" Then
                    tmpS = "แรงงานต่างด้าวที่ขึ้นทะเบียน"
                ElseIf r.Item("INSTYPE_TYPE") = "06" Then
                    tmpS = "อื่นๆ"
                End If
                'Create List view items 
                itm = Me.ListView1.Items.Add(r("INSTYPE_TYPE"))
                itm.SubItems.Add(tmpS)
                itm.SubItems.Add(CInt(r("C_OUT")).ToString("#,##0"))
                itm.SubItems.Add(CInt(r("C_OUT_CUP")).ToString("#,##0"))
                itm.SubItems.Add(CInt(r("C_OUT_PV")).ToString("#,##0"))
                itm.SubItems.Add(CInt(r("C_IN")).ToString("#,##0"))
                itm.SubItems.Add(CInt(r("C_IN_CUP")).ToString("#,##0"))
                itm.SubItems.Add(CInt(r("C_IN_PV")).ToString("#,##0"))
                '-------------------------------------------------------
                dsRpt.Tables.Clear()
                r2 = tbl.NewRow
                ' tmpMonth chooses the report title: empty gives the yearly title, otherwise the
                ' monthly title with the month name.
                If tmpMonth = "" Then
                    r2("FIELD1") = "จำนวนครั้งการรับ-ส่งต่อ ประจำปี " & cboYEAR.SelectedValue.ToString
                Else
                    r2("FIELD1") = "จำนวนครั้งการรับ-ส่งต่อ  ประจำเดือน " & cboMonth.SelectedItem & " ปี " & cboYEAR.SelectedValue.ToString
                End If

                ' Writes the unit name into the report with its abbreviated prefix replaced by the
                ' full wording.
                r2("FIELD2") = vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                r2("FIELD3") = tmpS
                r2("FIELD4") = r("C_OUT")
                r2("FEILD5") = r("C_OUT_CUP")
                r2("FIELD6") = r("C_OUT_PV")
                r2("FIELD7") = r("C_IN")
                r2("FIELD8") = r("C_IN_CUP")
                r2("FIELD9") = r("C_IN_PV")
                tbl.Rows.Add(r2)
                '-------------------------------------------------------------------
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If
                '----------------------
                txt_c_out = CInt(r("C_OUT")) + txt_c_out
                txt_c_out_cup = CInt(r("C_OUT_CUP")) + txt_c_out_cup
                txt_c_out_pv = CInt(r("C_OUT_PV")) + txt_c_out_pv
                txt_c_in = CInt(r("C_IN")) + txt_c_in
                txt_c_in_cup = CInt(r("C_IN_CUP")) + txt_c_in_cup
                txt_c_in_pv = CInt(r("C_IN_PV")) + txt_c_in_pv
            Next
            dsRpt.Tables.Add(tbl)
            Dim tmpI As ListViewItem
            ' The totals row has an empty first column, so clicking it sets tmpINST to "".
            tmpI = Me.ListView1.Items.Add("")
            tmpI.SubItems.Add("รวม")

            tmpI.SubItems.Add(CStr(txt_c_out.ToString("#,##0")))
            tmpI.SubItems.Add(CStr(txt_c_out_cup.ToString("#,##0")))
            tmpI.SubItems.Add(CStr(txt_c_out_pv.ToString("#,##0")))
            tmpI.SubItems.Add(CStr(txt_c_in.ToString("#,##0")))
            tmpI.SubItems.Add(CStr(txt_c_in_cup.ToString("#,##0")))
            tmpI.SubItems.Add(CStr(txt_c_in_pv.ToString("#,##0")))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' A new year always shows the yearly view. tmpMonth is cleared after the query, so later
    ''' detail lists and prints cover the whole year.
    ''' </summary>
    Private Sub cboYEAR_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboYEAR.SelectionChangeCommitted
        ShowdataYear()
        tmpMonth = ""

    End Sub

    Private Sub cboMonth_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMonth.SelectionChangeCommitted
        tmpMonth = ""
        ' Turns the zero-based index into a two-digit month, so index 0 gives "01" and index 11
        ' gives "12". This assumes cboMonth lists the months in calendar order.
        tmpMonth = (Me.cboMonth.SelectedIndex + 1).ToString("00")
        ShowdataMonth()
    End Sub

    ''' <summary>
    ''' When more than one row is selected, the loop leaves the code of the last selected row in
    ''' tmpINST. ShowData then runs with that code.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim item As ListViewItem
        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            item = Me.ListView1.SelectedItems.Item(i)
            tmpINST = item.SubItems(0).Text
        Next
        ShowData()
    End Sub
    ''' <summary>
    ''' Lists individual visits for the type in tmpINST, the selected year and the month in tmpMonth
    ''' if one is set. optOUT selects visits with a referral-out hospital and optIN selects visits
    ''' with a referral-in hospital. The choice also decides which hospital column the hospitals
    ''' table is joined on.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim tmpstr As String = ""
        If tmpMonth <> "" Then
            tmpstr = " AND MONTH_SERV = '" & tmpMonth & "'"
        Else
            tmpstr = ""
        End If
        Dim tmpSTR2 As String = ""

        ' The two branches differ only in using the OUT or the IN referral columns. DisplayData2
        ' reads the same radio button again to choose which columns to show and to colour by.
        If Me.optOUT.Checked = True Then
            ' LEFT JOINs keep every visit even when the person, diagnosis, insurance or hospital
            ' lookup has no match. Results are ordered by service date and then by PID.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,CID,HN,PRENAME,NAME,LNAME," & _
                                           "BIRTH,DATE_SERV,PDX2 AS PDX,DESC_ENG,DESC_THAI,INSTYPE,HMAIN,A.INSTYPE_TYPE," & _
                                           "INSTYPE_DESC,HOSPNAME,HOSP_REFER_OUT," & _
                                          "IFNULL(REFER_OUT_CUP,'') AS REFER_OUT_CUP," & _
                                          "IFNULL(REFER_OUT_PROVINCE,'') AS  REFER_OUT_PROVINCE",
                                          "r_0110_op A" & _
                                          " LEFT JOIN m_person B ON(A.PID = B.PID)" & _
                                          " LEFT JOIN l_icd10 C ON(A.PDX2 = C.CODE)" & _
                                          " LEFT JOIN l_instype_new D ON(A.INSTYPE = D.INSTYPE_CODE)" & _
                                          " LEFT JOIN l_hospitals E ON(A.HOSP_REFER_OUT = E.HOSPCODE)",
                                           " WHERE A.INSTYPE_TYPE = '" & tmpINST & "' AND CYEAR = '" & cboYEAR.SelectedValue & "' AND IFNULL(HOSP_REFER_OUT,'') <> '' " & tmpstr & _
                                            "  ORDER BY DATE_SERV,A.PID ")
        ElseIf Me.optIN.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,CID,HN,PRENAME,NAME,LNAME," & _
                                          "BIRTH,DATE_SERV,PDX2 AS PDX,DESC_ENG,DESC_THAI,INSTYPE,HMAIN,A.INSTYPE_TYPE," & _
                                          "INSTYPE_DESC,HOSPNAME,HOSP_REFER_IN," & _
                                         "IFNULL(REFER_IN_CUP,'') AS REFER_IN_CUP," & _
                                         "IFNULL(REFER_IN_PROVINCE,'') AS  REFER_IN_PROVINCE",
                                         "r_0110_op A" & _
                                         " LEFT JOIN m_person B ON(A.PID = B.PID)" & _
                                         " LEFT JOIN l_icd10 C ON(A.PDX2 = C.CODE)" & _
                                         " LEFT JOIN l_instype_new D ON(A.INSTYPE = D.INSTYPE_CODE)" & _
                                         " LEFT JOIN l_hospitals E ON(A.HOSP_REFER_IN = E.HOSPCODE)",
                                          " WHERE A.INSTYPE_TYPE = '" & tmpINST & "' AND CYEAR = '" & cboYEAR.SelectedValue & "' AND IFNULL(HOSP_REFER_IN,'') <> '' " & tmpstr & _
                                           "  ORDER BY DATE_SERV,A.PID ")
        End If

        ' Shows the count with a thousands separator, for example 1,250 rows gives "1,250".
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Me.Label7.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            Me.ListView2.Items.Clear()
            Me.Label7.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Writes one ListView2 row per visit, with ten subitems that line up with the columns set in
    ''' the Load handler. Missing or undecodable values become "-", "" or an error marker, so each
    ''' row keeps its column alignment.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim INF() As String = Nothing
        Dim i As Integer
        Dim DTms As String = ""
        Dim CID As String = ""
        Dim PID As String = ""
        Dim SQL As String = ""
        Dim SQL2 As String = ""
        Dim Temp1 As String = ""
        Dim Temp2 As String = ""
        Dim tmpFullname As String = ""
        ' Gives birth a starting value parsed from the server time in yyyyMMddHHmmss form. Rows
        ' with a valid BIRTH overwrite it.
        Dim birth As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim M As Integer = 0
        Dim D As Integer = 0
        Dim Y As Integer = 0
        Dim tmpBirth As String = ""
        Dim tmpDATE As String = ""
        Dim tmpDX As String = ""
        Dim tmpINSTYPE As String = ""
        Try
            Me.ListView2.Items.Clear()
            ' Stops repainting while the rows are added. EndUpdate after the loop draws them all
            ' at once.
            Me.ListView2.BeginUpdate()
            Dim item As ListViewItem
            Dim dr As DataRow
            Dim tmpS As String
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                Dim num As String = (i + 1)
                If Not IsDBNull(dr("PID")) Then
                    item = Me.ListView2.Items.Add(dr("PID"))
                    PID = dr("PID")
                Else
                    item = Me.ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    item.SubItems.Add(dr("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' Decode runs twice, once for the display value and once for CID. If
                        ' either call throws, the row shows the error text and CID is emptied.
                        item.SubItems.Add(Decode(dr("CID")))
                        CID = Decode(dr("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                        CID = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    ' Temp1 holds the title text found for the PRENAME code and is placed in front
                    ' of the decoded first and last names.
                    Temp1 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    Temp2 = Temp1 & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                    item.SubItems.Add(Temp2)
                Catch ex As Exception
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                    Temp2 = ""
                End Try

                '----------------
                If Not IsDBNull(dr("BIRTH")) Then
                    ' Moves the stored Gregorian year to the Buddhist era by adding 543 and keeps
                    ' the next four characters, MMdd. The result is parsed with CurrentCulture.
                    tmpBirth = CStr(CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) + dr("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        '--------------------------------------------------------
                        birth = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        M = 0
                        D = 0
                        Dim str As String = Nothing
                        ' The age is the elapsed span turned into a DateTime counted from year 1,
                        ' minus one year. For example, someone born 10 years and 3 months ago
                        ' gives a span DateTime in year 11, so Y is 10.
                        If birth < DateTime.Now Then

                            Dim diff As TimeSpan
                            diff = DateTime.Now - birth
                            Dim dateone As New DateTime(diff.Ticks)
                            Y = dateone.Year - 1
                            M = dateone.Month - 1
                            D = dateone.Day - 1
                            '------------------------------------------
                            str = CStr(Y.ToString() & " ปี ")
                        Else
                            str = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        '--------------------------------------------------------
                        item.SubItems.Add(DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        ' Only the whole years Y are shown in the age column. The months and days
                        ' that were worked out are not displayed.
                        item.SubItems.Add(CInt(Y))
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If
                '--------------------------
                If dr("DATE_SERV") <> "" Then
                    Try
                        ' Applies the same +543 year shift to the service date. A value that
                        ' cannot be parsed leaves this column empty instead of ending the loop.
                        tmpDATE = CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4)
                        tmpS = DateTime.ParseExact(tmpDATE, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        item.SubItems.Add(tmpS)
                    Catch ex As Exception
                        tmpS = ""
                        item.SubItems.Add("")
                    End Try
                Else
                    item.SubItems.Add("")
                End If
                If dr("PDX") <> "" Then
                    ' vICD10TH chooses the language of the diagnosis text: "1" uses DESC_THAI and
                    ' any other value uses DESC_ENG.
                    If vICD10TH = "1" Then
                        tmpDX = "(" & dr("PDX") & ")" & dr("DESC_THAI")
                        item.SubItems.Add(tmpDX)
                    Else
                        tmpDX = "(" & dr("PDX") & ")" & dr("DESC_ENG")
                        item.SubItems.Add(tmpDX)
                    End If
                Else
                    tmpDX = ""
                    item.SubItems.Add("")
                End If
                If dr("INSTYPE") <> "" Then
                    item.SubItems.Add(dr("INSTYPE_DESC"))
                Else
                    item.SubItems.Add("")
                End If

                ' Shows the referral hospital code with its name for the direction that was
                ' queried. HOSPNAME comes from the hospitals table joined on that same column.
                If Me.optOUT.Checked = True Then
                    If dr("HOSP_REFER_OUT") <> "" Then
                        item.SubItems.Add(dr("HOSP_REFER_OUT") & " : " & dr("HOSPNAME"))
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    If dr("HOSP_REFER_IN") <> "" Then
                        item.SubItems.Add(dr("HOSP_REFER_IN") & " : " & dr("HOSPNAME"))
                    Else
                        item.SubItems.Add("")
                    End If
                End If
                ' YellowGreen is the default colour. Yellow marks a '1' in the CUP flag, and
                ' Orange marks a '1' in the province flag. The CUP flag is tested first, so a row
                ' with both flags set shows Yellow.
                item.BackColor = Color.YellowGreen
                If optOUT.Checked = True Then
                    If dr("REFER_OUT_CUP") = "1" Then
                        item.BackColor = Color.Yellow
                    ElseIf dr("REFER_OUT_PROVINCE") = "1" Then
                        item.BackColor = Color.Orange
                    End If
                Else
                    If dr("REFER_IN_CUP") = "1" Then
                        item.BackColor = Color.Yellow
                    ElseIf dr("REFER_IN_PROVINCE") = "1" Then
                        item.BackColor = Color.Orange
                    End If
                End If


            Next
            Me.ListView2.EndUpdate()
        Catch ex As Exception
            ' The message adds the PID of the last row that had one, to help find the record that
            ' failed.
            MessageBox.Show(ex.Message & "PID = " & PID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the direction reruns the detail query with the current tmpINST, year and month.
    ''' </summary>
    Private Sub optIN_Click(sender As Object, e As EventArgs) Handles optIN.Click
        ShowData()
    End Sub

    Private Sub optOUT_Click(sender As Object, e As EventArgs) Handles optOUT.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Prints the summary from dsRpt.Tables(0), so DisplayData must have run at least once
    ''' beforehand. The name DataSet10F must match the dataset name inside rpt0110part1_2.rdlc, and
    ''' the file is loaded from the Reports folder under the application's start-up path.
    ''' </summary>
    Private Sub cmdPrint1_Click(sender As Object, e As EventArgs) Handles cmdPrint1.Click
        Dim frm As New frmReportView
        Dim rptPARAM As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpt0110part1_2.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is set up but the viewer window is not
        ' opened.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
