' Runs a two-part vision-screening report over a MySQL person register, limited to people aged 60
' or older on the first picker's date. Load fills the village and screener combos and sets up both
' list views' columns. cmdProcess_Click goes through ShowData to DisplayData to produce
' per-village counts, a total row and a pie chart. cmdShow2_Click goes through ShowData2 to
' DisplayData2 to produce a per-person list, filtered by the option buttons and check boxes. Each
' Display method also fills a report table in dsRpt2 or dsRpt, which the matching print handler
' passes to frmReportView, so a print button is enabled only after its list has been filled.
Imports Microsoft.Reporting.WinForms
Public Class frmEyeVOLA
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-person report table built by DisplayData2; cmdPrintReport2_Click reads its
    ''' Tables(0), so it has to be filled before that button is enabled.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Holds the per-village report table built by DisplayData; cmdPrintReport1_Click reads its
    ''' Tables(0) in the same way.
    ''' </summary>
    Dim dsRpt2 As DataSet = New DataSet


    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and value members are set through
    ''' late binding; both print handlers reuse this one instance, each pointing it at a different
    ''' table.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""


    Private Sub frmEyeVOLA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' Printing stays off until a search returns rows, because the print handlers read
        ' Tables(0) of dsRpt2 and dsRpt, which exist only after DisplayData or DisplayData2 has
        ' run.
        Me.cmdPrintReport1.Enabled = False
        Me.cmdPrintReport2.Enabled = False

        ' These labels receive the picker dates on each process run and are also copied into the
        ' report header text, so they start out empty.
        Me.Label4.Text = ""
        Me.Label5.Text = ""
        tmpAge1 = "60"

        ' The UNION gives each village one key in TV: numbered villages use TAMBOL_ID plus
        ' VILLAGE, while rows whose VILLAGE is '00' use TAMBOL_ID plus VILLANAME instead.
        ' VILLANAME+0 forces a numeric sort on the name, and the join with l_cat keeps only areas
        ' that have a matching l_cat row.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV," & _
                "CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME," & _
                "A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                "FROM l_area A " & _
                "JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) " & _
                "WHERE VILLAGE <> '00') " & _
                "UNION " & _
                "(SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV," & _
                "CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME," & _
                "A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                "FROM l_area A " & _
                "JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) " & _
                "WHERE VILLAGE = '00') " & _
                "ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' Without rows the combo is left unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' The first two columns have zero width: they hold the raw TAMBON and VILLAGE codes
            ' that DisplayData writes first, kept in each item but hidden. The visible columns are
            ' village name, target, assessed, percentage and abnormal count.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ประเมิน", 100, HorizontalAlignment.Right)
            .Columns.Add("ร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("ผิดปกติ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            ' ROWID is hidden at zero width; the order of these thirteen columns must match the
            ' order in which DisplayData2 appends subitems.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("ตาขวา", 80, HorizontalAlignment.Center)
            .Columns.Add("ตาซ้าย", 80, HorizontalAlignment.Center)
            .Columns.Add("อสม.ที่ตรวจ", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Fills the screener combo after both list views are set up.
        HomeSearch()
    End Sub
    ''' <summary>
    ''' Loads people with VSTATUS '2' or VHVID '1' into cboVHID, showing a readable name and keeping
    ''' the PID as the value that ShowData2 compares with VOLA. GROUP BY PID leaves one row per
    ''' person. The name is built from the prename lookup followed by NAME and LNAME, each passed
    ''' through ModEnCrypt.Decode.
    ''' </summary>
    Private Sub HomeSearch()
        Dim dt As New DataTable
        Dim row As DataRow
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim tmpdta As DataSet
        Dim tmpDS As DataSet
        dt.Clear()
        tmpDS = New DataSet
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        tmpdta = ClsBusiness.Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,A.HID ", _
        "m_person A ", _
         "WHERE (A.VSTATUS = '2' OR A.VHVID = '1')  " & _
         "GROUP BY PID ORDER BY NAME, LNAME ")
        ' With no rows the empty table is still bound below, leaving the combo with no items and
        ' no selection.
        If tmpdta.Tables(0).Rows.Count > 0 Then
            For I = 0 To tmpdta.Tables(0).Rows.Count - 1 Step 1
                With tmpdta.Tables(0).Rows(I)
                    row = dt.NewRow
                    row("FIELD1") = (ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))) & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                    row("FIELD2") = .Item("PID")
                    dt.Rows.Add(row)
                End With
            Next
            tmpDS.Tables.Add(dt)
        End If

        With cboVHID
            .DataSource = dt
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            ' SelectedIndex is set only when there is an item, since index 0 on an empty list
            ' would throw.
            If dt.Rows.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows a wait cursor while the summary query runs, then writes the chosen date range into
    ''' Label4 and Label5 in d MMM yyyy form.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        ' Besides being shown, these labels are read by DisplayData and DisplayData2 into the
        ' report header rows.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds and runs the per-village summary query and hands non-empty results to DisplayData.
    ''' Each picker date becomes a yyyyMMdd literal by taking its own yyyyMMdd text and lowering the
    ''' first four digits by 543; for example, 25670115 becomes 20240115. The same expression is
    ''' repeated inline at every use.
    ''' </summary>
    Private Sub ShowData()
        Dim tmpds As DataSet
        Dim strsql As String
        ' Age is computed in SQL as the year difference, minus one when the reference month-day
        ' sorts before the birth month-day. With reference 20240115 and BIRTH 1964-03-10: 2024 -
        ' 1964 = 60, and '00-01-15' < '00-03-10' is true and counts as 1, so the age is 59 and the
        ' person is left out. ELDERY counts distinct people aged 60 or more. ELDERY1 narrows this
        ' to those with an n_va row dated inside the range whose STATUS_AF is not '8'. ELDERY2
        ' further requires SCREEN_RT or SCREEN_LT to be '0'.
        strsql = "A.HOSPCODE,C.VILLAGE,C.VILLANAME," & _
            "CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60)  THEN A.PID END))  AS ELDERY," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND " & _
            "(DATE_SERV >= " & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
            " AND B.STATUS_AF <> '8' THEN B.PID END))  AS ELDERY1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) AND " & _
            "(DATE_SERV >= " & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & _
            " AND B.STATUS_AF <> '8' AND ( SCREEN_RT = '0' OR SCREEN_LT = '0') THEN B.PID END))  AS ELDERY2"

        ' The LEFT JOIN keeps people with no n_va rows, so they still count toward ELDERY, and
        ' COUNT(DISTINCT) stops several visits by one person from being counted twice. Only rows
        ' with a village, DISCHARGE '9', TYPEAREA 1 or 3, and a STATUS_AF other than '8' on both
        ' person and home are kept. The TAMBON output joins CHANGWAT, AMPUR and TAMBON into one
        ' code.
        tmpds = ClsBusiness.Lc_Business.SELECT_TABLE(strsql, _
        "m_person A LEFT JOIN n_va B ON(A.PID = B.PID) " & _
        "JOIN m_home C ON(A.HID = C.HID) ", _
        "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND C.STATUS_AF <> '8'  " & _
        " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If tmpds.Tables(0).Rows.Count > 0 Then
            DisplayData(tmpds)
            cmdPrintReport1.Enabled = True
        Else
            ' With no rows the old list is cleared, so counts from a previous run are not left on
            ' screen.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Turns each summary row into a list view item, a running total and a row of the report table
    ''' dt, then adds a total row and a two-slice chart. The report table is placed in dsRpt2 only
    ''' after the loop. Any exception shows a message box and skips the rest of the loop, the total
    ''' row and the chart.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpTotalPatientScreen() As String = Nothing

        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim FIELD15 As DataColumn
        Dim STATUS As Integer = 0
        Dim tmpTotalPatientAll As Integer
        Dim tmpTotalPatientAll_all As Integer = 0
        Dim tmpUnScreen_RT As Integer = 0
        Dim tmpUnScreen_LT As Integer = 0
        Dim tmpUnScreen_RT_all As Integer = 0
        Dim tmpUnScreen_LT_all As Integer = 0
        Dim tmpUnScreen_all As Integer = 0
        Dim tmpUnScreen_RT_no As Integer = 0
        Dim tmpUnScreen_LT_no As Integer = 0
        Dim tmpUnScreen_RT_no_all As Integer = 0
        Dim tmpUnScreen_LT_no_all As Integer = 0
        Dim s1 As Integer = 0
        Dim s2 As Integer = 0
        Dim s3 As Integer = 0
        Dim tmpVill As String = ""

        Dim dt As New DataTable
        dt.Clear()
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)
        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)
        dt.Columns.Add(FIELD15)
        Try
            ListView1.Items.Clear()
            ' The pie series is cleared first because it gets two new points on every run.
            Chart2.Series("Series1").Points.Clear()
            For I = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                With ds.Tables(0).Rows(I)
                    ' Emptying dsRpt2 here drops the previous run's table; the new one is added
                    ' once the loop ends.
                    dsRpt2.Tables.Clear()
                    Dim row As DataRow = dt.NewRow
                    Dim lvi As ListViewItem = ListView1.Items.Add(.Item("TAMBON"))
                    lvi.SubItems.Add(.Item("VILLAGE"))
                    ' The code '000000' is labelled นอกเขตฯ instead of being looked up. Village
                    ' '00' shows VILLANAME after the subdistrict name; other villages show their
                    ' number, so '03' reads as หมู่ 3.
                    If .Item("TAMBON") <> "000000" Then
                        If .Item("VILLAGE") = "00" Then
                            tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(.Item("TAMBON")) & " " & .Item("VILLANAME")
                            lvi.SubItems.Add(tmpVill)
                        Else
                            tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(.Item("TAMBON")) & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0")
                            lvi.SubItems.Add(tmpVill)
                        End If
                    Else
                        tmpVill = "นอกเขตฯ"
                        lvi.SubItems.Add(tmpVill)
                    End If
                    lvi.SubItems.Add(CInt(.Item("ELDERY")).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(.Item("ELDERY1")).ToString("#,##0"))
                    ' Share assessed out of the target; for example, 45 of 120 gives 37.50.
                    lvi.SubItems.Add(CDbl(.Item("ELDERY1") * 100 / .Item("ELDERY")).ToString("#0.00"))
                    lvi.SubItems.Add(CInt(.Item("ELDERY2")).ToString("#,##0"))

                    ' Even-indexed items get a MintCream background, striping alternate rows.
                    If (lvi.Index Mod 2 = 0) Then
                        lvi.BackColor = Color.MintCream
                    End If
                    ' These sums feed the total row and the chart.
                    s1 = s1 + CInt(.Item("ELDERY"))
                    s2 = s2 + CInt(.Item("ELDERY1"))
                    s3 = s3 + CInt(.Item("ELDERY2"))

                    ' Every row carries the same header, with the unit name (รพ.สต. expanded) and
                    ' the label dates. FIELD2 is a 1-based running number, FIELD3 the village
                    ' text, and FIELD4 to FIELD6 hold the target, assessed and abnormal counts.
                    row("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    row("FIELD10") = "รายงานแสดงผลการตรวจคัดกรองสายตาโดย อสม."
                    row("FIELD2") = I + 1
                    row("FIELD3") = tmpVill
                    row("FIELD4") = .Item("ELDERY")
                    row("FIELD5") = .Item("ELDERY1")
                    row("FIELD6") = .Item("ELDERY2")
                    dt.Rows.Add(row)
                End With
            Next
            dsRpt2.Tables.Add(dt)
            ' The total row goes last, with empty code columns and รวม as its name.
            Dim LV1 As ListViewItem = ListView1.Items.Add("")
            LV1.SubItems.Add("")
            LV1.SubItems.Add("รวม")
            LV1.SubItems.Add(s1.ToString("#,##0"))
            LV1.SubItems.Add(s2.ToString("#,##0"))
            ' Integer operands with / give a Double, so s2 = 120 and s1 = 300 gives 40.00; when s1
            ' is 0, the result is a non-finite value rather than an exception.
            LV1.SubItems.Add(((s2 * 100) / s1).ToString("#0.00"))
            LV1.SubItems.Add(s3.ToString("#,##0"))

            ' The chart splits the target into screened (s2) and not yet screened (s1 - s2);
            ' ELDERY2 is not shown in it.
            Chart2.Series("Series1").Points.AddXY("คัดกรองแล้ว", s2)
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", s1 - s2)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the per-person list with the current filters.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Prepares a value for use inside single quotes in MySQL text. Nothing and DBNull become an
    ''' empty string, backslashes are doubled, then single quotes are doubled, so O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Builds the WHERE text for the per-person list from separate pieces (display option, village,
    ''' screener and age limit) and runs it. Results go to DisplayData2 and the row count to
    ''' Label17.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim tmpDateTime As String
        tmpDateTime = (CInt(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpVill As String = ""
        Dim strVHID As String = ""
        Dim tmpSCREEN_STATUS As String = ""
        Dim tmpTyp As String = ""
        Dim tmpBRI As String = ""

        'ตรวจหมู่ที่
        If CheckBox1.Checked = True Then
            ' The list is limited to records whose VOLA equals the selected screener's PID only
            ' when CheckBox1 is checked.
            strVHID = " AND VOLA = '" & SqlText(Me.cboVHID.SelectedValue) & "'"
        Else
            strVHID = ""
        End If
        If chkVill.Checked = True Then
            ' The key's length decides the match: keys longer than four characters are compared
            ' with C.TAMBON plus VILLANAME, shorter ones with C.TAMBON plus VILLAGE.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(Me.cboVillage.SelectedValue) & "'"
            Else
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(Me.cboVillage.SelectedValue) & "'"
            End If
        Else
            tmpVill = ""
        End If
        'แจกแจง
        If optShow1.Checked = True Then
            ' optShow1 adds no date condition, so people appear whether or not they have any n_va
            ' row. optShow2 keeps rows served inside the picker range. optShow3 keeps people with
            ' no non-'8' n_va row in that range. optShow4 keeps in-range rows where either eye is
            ' '0'.
            tmpTyp = "  "
        ElseIf optShow2.Checked = True Then
            tmpTyp = " AND (DATE_SERV >= " & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "
        ElseIf optShow3.Checked = True Then
            ' NOT IN with a subquery drops the person entirely when any qualifying visit exists,
            ' instead of filtering single joined rows.
            tmpTyp = " AND A.PID NOT IN(SELECT PID FROM n_va WHERE (DATE_SERV >= " & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND STATUS_AF <> '8')  "
        ElseIf optShow4.Checked = True Then
            tmpTyp = " AND (DATE_SERV >= " & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND ( SCREEN_RT = '0' OR SCREEN_LT = '0') "
        End If


        ' The age test is the same as in ShowData, so both lists use the same 60-or-over rule on
        ' the first picker date. GROUP BY A.PID returns one row per person, so when someone has
        ' several n_va rows only one joined visit's fields appear. Rows are sorted by village,
        ' then by house number numerically, then by name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SCREEN_STATUS,SCREEN_RT,SCREEN_LT,VOLA,C.HOUSE,C.VILLAGE,B.D_UPDATE", _
        "m_person A LEFT JOIN n_va B ON(A.PID = B.PID) " & _
        "JOIN m_home C ON(A.HID = C.HID)", _
        "WHERE (A.STATUS_AF <> '8' ) " & _
        " AND DISCHARGE = '9' AND TYPEAREA IN('1','3')  " & _
        tmpTyp & _
        tmpBRI & _
        tmpVill & _
        strVHID & _
        " AND ((DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60)  " & _
        "GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' Label17 shows the person count with thousands separators.
            Label17.Text = "จำนวน " & (ds.Tables(0).Rows.Count).ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' An empty result clears the list and disables printing, so the previous dsRpt table
            ' is not offered for these filters.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one subitem per column in a fixed order and builds a matching report
    ''' row per person in dt, which is placed in dsRpt after the loop. Missing values become '-' or
    ''' empty text, decoding failures show ข้อมูลผิดพลาด, and screening columns are filled only when
    ''' DATE_SERV is inside the picker range. Any exception shows its message together with the last
    ''' PID read.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpTotalPatientScreen() As String = Nothing

        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim STATUS As Integer = 0
        Dim tmpTotalPatientAll As Integer
        Dim tmpTotalPatientAll_all As Integer = 0
        Dim tmpUnScreen_RT As Integer = 0
        Dim tmpUnScreen_LT As Integer = 0
        Dim tmpUnScreen_RT_all As Integer = 0
        Dim tmpUnScreen_LT_all As Integer = 0
        Dim tmpUnScreen_all As Integer = 0
        Dim tmpUnScreen_RT_no As Integer = 0
        Dim tmpUnScreen_LT_no As Integer = 0
        Dim tmpUnScreen_RT_no_all As Integer = 0
        Dim tmpUnScreen_LT_no_all As Integer = 0
        Dim strPTT As String = ""
        Dim strPID As String = ""
        Dim tmpVill As String = ""
        Dim strSCREEN As String = ""
        Dim Label_PTT As String = ""
        Dim tmpPID As String = ""
        Dim tmpSCREEN_DATE As String = ""
        Dim tmpAge As String = ""
        Dim tmpPrename As String = ""
        Dim tmpUpdate As String

        Dim dt As New DataTable
        dt.Clear()
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)
        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)
        Dim tmpDATE_SERV As String = ""
        Dim tmpSCREEN_STATUS As String = ""
        Dim tmpSCREEN_RT As String = ""
        Dim tmpSCREEN_LT As String = ""
        Dim tmpVOLA As String = ""
        Dim tmpD_UPDATE As String = ""
        Dim tmpCID As String = ""
        Dim tmpNAME As String = ""
        Dim tmpBirth As String = ""
        Dim tmpAddr As String = ""
        Dim tmpAge1 As String = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while the items are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()
            For I = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                With ds.Tables(0).Rows(I)
                    dsRpt.Tables.Clear()
                    Dim row As DataRow = dt.NewRow
                    Dim lvi As ListViewItem
                    ' ROWID comes from n_va, so it is null for people without an n_va row because
                    ' of the LEFT JOIN.
                    If Not IsDBNull(.Item("ROWID")) Then
                        lvi = ListView2.Items.Add(.Item("ROWID"))
                    Else
                        lvi = ListView2.Items.Add("")
                    End If
                    If Not IsDBNull(.Item("PID")) Then
                        lvi.SubItems.Add(.Item("PID"))
                        tmpPID = .Item("PID")
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("HN")) Then
                        lvi.SubItems.Add(.Item("HN"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("CID")) Then
                        ' Decoding is wrapped so that one bad value marks only that cell instead
                        ' of ending the whole list.
                        Try
                            lvi.SubItems.Add(ModEnCrypt.Decode(.Item("CID")))
                            tmpCID = ModEnCrypt.Decode(.Item("CID"))
                        Catch ex As Exception
                            lvi.SubItems.Add("ข้อมูลผิดพลาด")
                            tmpCID = ""
                        End Try
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("PRENAME")) Then
                        tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        lvi.SubItems.Add(tmpPrename & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME")))
                        tmpNAME = tmpPrename & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpNAME = ""
                    End Try
                    If Not IsDBNull(.Item("BIRTH")) Then
                        ' BIRTH is taken as yyyyMMdd text and its year is raised by 543 before
                        ' parsing with CurrentCulture, the reverse of the shift applied to picker
                        ' dates; for example, 19640310 becomes 25070310.
                        Dim DD = CInt(.Item("BIRTH").ToString.Substring(0, 4)) + 543 & .Item("BIRTH").ToString.Substring(4, 4)
                        If ModEnCrypt.CheckDate(Date.ParseExact(DD, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            Dim B_Date As Date = Date.ParseExact(DD, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            Dim YY As Integer = 0
                            Dim Mo As Integer = 0
                            Dim dd1 As Integer = 0
                            Dim age_Str As String = vbNullString
                            If B_Date < Date.Now Then
                                ' The elapsed span is turned into a Date counted from 1 January of
                                ' year 1, so subtracting 1 from its year, month and day gives
                                ' completed years, months and days; only the year part is shown
                                ' and reused.
                                Dim span As TimeSpan = Date.Now - B_Date

                                Dim dtBuddy As Date = New Date(span.Ticks)
                                YY = dtBuddy.Year - 1
                                Mo = dtBuddy.Month - 1
                                dd1 = dtBuddy.Day - 1
                                age_Str = YY.ToString & " ปี " & Mo.ToString & " เดือน " & dd1.ToString & " วัน "
                                tmpAge1 = (YY).ToString
                            Else
                                ' A birth date that is not before now gets '-' as its age.
                                age_Str = "วันเดือนปีเกิดไม่ถูกต้อง"
                                tmpAge1 = "-"
                            End If

                            lvi.SubItems.Add(Date.ParseExact(DD, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            lvi.SubItems.Add(tmpAge1)
                            ' The age text is also what goes into the report's FIELD7.
                            tmpAddr = tmpAge1
                        Else
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If

                    ' The address is the house number followed by either VILLANAME (for village
                    ' '00') or the village number; for example, HOUSE 12 and VILLAGE '04' give 12
                    ' หมู่ 4. A null HOUSE shows ไม่บันทึก.
                    If Not IsDBNull(.Item("HOUSE")) Then
                        If .Item("VILLAGE") = "00" Then
                            lvi.SubItems.Add((.Item("HOUSE") & " " & .Item("VILLANAME")))
                            tmpVill = .Item("HOUSE") & " หมู่ " & .Item("VILLANAME")
                        Else
                            lvi.SubItems.Add((.Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0")))
                            tmpVill = .Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0")
                        End If
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                        tmpVill = ""
                    End If
                    If Not IsDBNull(.Item("DATE_SERV")) Then

                        ' DATE_SERV is compared as text with the shifted picker dates, and
                        ' equal-length digit strings compare in date order. For the options that
                        ' do not filter by date, a visit outside the range leaves the four
                        ' screening columns blank.
                        If .Item("DATE_SERV") >= (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) And .Item("DATE_SERV") <= (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then

                            If Not IsDBNull(.Item("DATE_SERV")) Then
                                lvi.SubItems.Add(Date.ParseExact((CInt(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                tmpSCREEN_DATE = Date.ParseExact((CInt(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                            Else
                                lvi.SubItems.Add("")
                                tmpSCREEN_DATE = ""
                            End If
                            If Not IsDBNull(.Item("SCREEN_STATUS")) Then
                                ' Status '1' shows ตรวจ and '0' shows ตรวจไม่ได้; the same 1/0
                                ' pattern maps each eye below to เห็น or ไม่เห็น.
                                Select Case .Item("SCREEN_STATUS")
                                    Case "1"
                                        lvi.SubItems.Add("ตรวจ")
                                        tmpSCREEN_STATUS = "ตรวจ"
                                    Case "0"
                                        lvi.SubItems.Add("ตรวจไม่ได้")
                                        tmpSCREEN_STATUS = "ตรวจไม่ได้"
                                End Select
                            Else
                                lvi.SubItems.Add("")
                                tmpSCREEN_STATUS = ""
                            End If
                            If Not IsDBNull(.Item("SCREEN_RT")) Then
                                Select Case .Item("SCREEN_RT")
                                    Case "1"
                                        lvi.SubItems.Add("เห็น")
                                        tmpSCREEN_RT = "เห็น"
                                    Case "0"
                                        lvi.SubItems.Add("ไม่เห็น")
                                        tmpSCREEN_RT = "ไม่เห็น"
                                End Select
                            Else
                                lvi.SubItems.Add("")
                                tmpSCREEN_RT = ""
                            End If
                            If Not IsDBNull(.Item("SCREEN_LT")) Then
                                Select Case .Item("SCREEN_LT")
                                    Case "1"
                                        lvi.SubItems.Add("เห็น")
                                        tmpSCREEN_LT = "เห็น"
                                    Case "0"
                                        lvi.SubItems.Add("ไม่เห็น")
                                        tmpSCREEN_LT = "ไม่เห็น"
                                End Select
                            Else
                                lvi.SubItems.Add("")
                                tmpSCREEN_LT = ""
                            End If
                        Else
                            ' An out-of-range visit still adds four empty subitems, so the
                            ' screener name stays in its own column.
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                            tmpSCREEN_DATE = ""
                            tmpSCREEN_STATUS = ""
                            tmpSCREEN_RT = ""
                            tmpSCREEN_LT = ""
                        End If
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        tmpSCREEN_DATE = ""
                        tmpSCREEN_STATUS = ""
                        tmpSCREEN_RT = ""
                        tmpSCREEN_LT = ""
                    End If
                    If Not IsDBNull(.Item("VOLA")) Then
                        ' The screener column is filled only when VOLA is set; the provider name
                        ' lookup runs once for the list and once for the report row.
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("VOLA")))
                        row("FIELD13") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("VOLA"))
                    End If
                    If (lvi.Index Mod 2 = 0) Then
                        lvi.BackColor = Color.MintCream
                    End If

                    ' Uses the same header pattern as DisplayData; FIELD4 to FIELD13 carry the
                    ' person's details for the report.
                    row("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    row("FIELD3") = "รายชื่อผลการตรวจคัดกรองตาโดย อสม."
                    row("FIELD4") = .Item("PID")
                    row("FIELD5") = tmpCID
                    row("FIELD6") = tmpNAME
                    row("FIELD7") = tmpAddr
                    row("FIELD8") = tmpVill
                    row("FIELD9") = tmpSCREEN_DATE
                    row("FIELD10") = tmpSCREEN_STATUS
                    row("FIELD11") = tmpSCREEN_RT
                    row("FIELD12") = tmpSCREEN_LT

                    dt.Rows.Add(row)
                End With
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            ' Appending tmpPID shows the PID last read when the error occurred.
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the village summary in frmReportView using rptVisionVHID.rdlc from the Reports folder
    ''' beside the executable. The data source name DataSet20F has to match the dataset name inside
    ''' the .rdlc, and dsRpt2.Tables(0) has to exist, which holds once DisplayData has finished. The
    ''' dialog is shown only when ClsLicense.strForTest is not "1".
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim frm As New frmReportView
        Dim rptParameterDE As Microsoft.Reporting.WinForms.ReportParameter
        rptParameterDE = New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVisionVHID.rdlc"
        ' Clearing first keeps any earlier data sources out of this viewer.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Follows the same steps as cmdPrintReport1_Click, but with the per-person layout
    ''' rptVisionVHIDName.rdlc and dsRpt.Tables(0) from DisplayData2, reusing the shared
    ''' CurrentReportDataSource.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim frm As New frmReportView
        Dim rptParameterDE As Microsoft.Reporting.WinForms.ReportParameter
        rptParameterDE = New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVisionVHIDName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub
End Class
