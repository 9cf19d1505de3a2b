''' <summary>
''' Reports how many school pupils have a qualifying m_drug_opd record (ANTIBIOTIC code '5' in
''' l_drugprice) within the range set by DateTimePicker1 and DateTimePicker2, and lists the
''' individual pupils with their status. There are two views: one row per school, or one row per
''' class of the school chosen in cboSchool. The Process button runs ShowData, whose aggregate query
''' feeds DisplayData; that fills ListView1, Chart2's Series1 and the dsRpt2 table behind the first
''' printed report. The list button runs ShowData2, which builds filters from the school, class and
''' room combos and the status options, then DisplayData2 fills ListView2 and the dsRpt table for
''' the second report. The class combo is loaded from the chosen school and the room combo from the
''' chosen school and class, so selections must be made in that order.
''' </summary>
Public Class frmDrugFeSchool
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Private ds As DataSet
    ''' <summary>
    ''' Holds the per-pupil table built by DisplayData2; cmdPrintReport2 reads its Tables(0).
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-school or per-class summary table built by DisplayData; cmdPrintReport1 reads
    ''' its Tables(0).
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in the print handlers bind late; both
    ''' handlers reuse this one instance, and LocalReport matches it to the report's dataset by the
    ''' name given there.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' yyyyMMdd strings recomputed from the pickers before each query and spliced into SQL
    ''' unquoted, so MySQL compares DATE_SERV against a number such as 20240131.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""

    ''' <summary>
    ''' Returns "" for Nothing or DBNull; otherwise the text is escaped with
    ''' MySqlHelper.EscapeString so it can sit between the single quotes of the WHERE clauses built
    ''' below.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(CStr(value))
    End Function

    Private Sub frmDrugFeSchool_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print buttons start disabled because dsRpt and dsRpt2 have no table until a display
        ' routine has run.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False


        ' Label4 and Label5 hold the formatted range used in report headers, and they stay empty
        ' until cmdProcess runs.
        Label4.Text = ""
        Label5.Text = ""
        cboSchool.Enabled = False

        'create column on ListView
        With ListView1
            ' This first column starts at width 0, but ShowData clears and rebuilds every
            ' ListView1 column with a visible first column on each run.
            .Columns.Add("สถานศึกษา", 0, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        'create column on ListView
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)

            .Columns.Add("การรับยา", 100, HorizontalAlignment.Center)
            .Columns.Add("วันทีได้รับ", 100, HorizontalAlignment.Center)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Each combo value is SCHOOL_TYPE concatenated with HID (for example type "1" and HID
        ' "00123" give "100123"), and the later queries match on CONCAT(SCHOOL_TYPE,HID). The LEFT
        ' JOIN with GROUP BY yields one entry per school, even for schools with no class rows.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.SCHOOL_TYPE,A.HID) SCHOOL,SCHOOL_NAME", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE)", " GROUP BY A.HID,A.SCHOOL_TYPE ORDER BY SCHOOL_NAME")
        If (ds.Tables(0).Rows.Count > 0) Then
            With cboSchool
                .DataSource = ds.Tables(0)
                .DisplayMember = "SCHOOL_NAME"
                .ValueMember = "SCHOOL"
                ' The combo is bound only when schools exist; otherwise it keeps no data source
                ' and SelectedValue stays Nothing, which SqlValue turns into an empty string.
                .SelectedIndex = 0
            End With
        End If


    End Sub

    ''' <summary>
    ''' Both lists are cleared here, so the per-pupil list from a previous cmdShow2 run does not
    ''' remain next to a new summary.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor


        ListView1.Items.Clear()
        ListView2.Items.Clear()

        ' These labels are captured at processing time and later copied into the report header
        ' text by both DisplayData and DisplayData2.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

        ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        Dim tmpField As String
        Dim tmpField2 As String


        ' The first column title depends on the view: per school when RadioButton1 is checked, and
        ' per class of the selected school otherwise.
        ListView1.Columns.Clear()
        'on listview on form
        With ListView1
            If RadioButton1.Checked = True Then
                .Columns.Add("สถานศึกษา", 150, HorizontalAlignment.Center)
            Else
                .Columns.Add("ชั้นเรียน", 150, HorizontalAlignment.Center)
            End If


            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        Cursor.Current = Cursors.WaitCursor

        ' Subtracts 543 from the year as the picker formats it and keeps MMdd. For example,
        ' 25670131 becomes 2024 followed by 0131, giving 20240131.
        tmpDate1 = (CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        tmpField = ""
        tmpField = " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND " & _
                " (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ")"
        tmpField2 = ""

        ' Begins with AND, so it is spliced into the CASE condition after (ANTIBIOTIC = '5'). Only
        ' the served count is limited to the date range, while the target count is not.
        tmpField2 = " AND  (DATE_SERV >= " & Me.tmpDate1 & " AND DATE_SERV <= " & Me.tmpDate2 & ")"


        If RadioButton1.Checked = True Then

            ' Per school, TAGET1 counts distinct pupils and NUTRI1 counts distinct pupils with a
            ' qualifying drug row dated in range. Because l_drugprice is inner-joined on B.DIDSTD,
            ' only pupils with at least one m_drug_opd row priced in l_drugprice reach either
            ' count. Rows with STATUS_AF '8' or '0' on the drug record are excluded, and IFNULL
            ' lets a missing drug status pass the comparison.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
                                          "COUNT(DISTINCT(CASE WHEN  (ANTIBIOTIC = '5') " & tmpField2 & " THEN A.PID END))  AS NUTRI1", _
                                              "m_person A LEFT JOIN  m_drug_opd B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE)" & _
                                              " JOIN l_drugprice E ON(B.DIDSTD = E.DIDSTD) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND DISCHARGE = '9' AND C.STATUS_AF <> '0' GROUP BY D.HID,D.SCHOOL_TYPE ORDER BY D.HID,D.SCHOOL_TYPE ")
        Else
            ' Same counts, but grouped by class of the one school whose CONCAT key equals the
            ' cboSchool value. Class names come back under the alias SCHOOL_NAME, so DisplayData
            ' can read either result shape with the same column names.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("E.CLASS_DESC AS SCHOOL_NAME,COUNT(DISTINCT(A.PID)) AS TAGET1," & _
                                          "COUNT(DISTINCT(CASE WHEN  (ANTIBIOTIC = '5') " & tmpField2 & " THEN A.PID END))  AS NUTRI1", _
                                              "m_person A LEFT JOIN  m_drug_opd B ON(A.PID = B.PID) LEFT JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID AND C.SCHOOL_TYPE = D.SCHOOL_TYPE) " & _
                                              "JOIN l_schooltype_class E ON(D.SCHOOL_TYPE = E.SCHOOLTYPE_CODE AND C.CLASS = E.CLASS_CODE) JOIN l_drugprice F ON(B.DIDSTD = F.DIDSTD) ", _
                                              "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND CONCAT(D.SCHOOL_TYPE,D.HID) = '" & SqlValue(cboSchool.SelectedValue) & "' GROUP BY C.SCHOOL_TYPE,C.HID,C.CLASS ORDER BY C.CLASS ")

        End If
        ' When no rows come back, the old ListView1 items and the old dsRpt2 table remain. The
        ' print button is disabled, however, so the stale table cannot be printed.
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Walks the summary rows once. For each row it adds a ListView1 line with target, served and
    ''' percentage, and a matching FIELD1–FIELD7 row for the report table. It keeps running totals
    ''' for a final total line and for the two chart points.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Arr As String() = Nothing
        Dim rw As DataRow
        Dim item As ListViewItem
        Dim tmpClass As New DataTable

        Dim TotalTarget As Integer = 0
        Dim TotalNutri As Integer = 0

        Dim iAgeType As Integer = 0
        Dim iSumType As Integer = 0
        Dim iAgeType1 As Integer = 0
        Dim iSumType1 As Integer = 0
        Dim tmpAge As Integer = 0
        Dim tmpSumAge As Integer = 0

        Dim tmpSchoolName As String = ""


        ' Every column is a string, so the numeric TAGET1 and NUTRI1 values assigned to FIELD5 and
        ' FIELD6 are stored as their text. Only FIELD1 through FIELD7 are ever filled.
        tmpClass.Clear()
        Dim col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim col15 As New DataColumn("FIELD15", Type.GetType("System.String"))

        tmpClass.Columns.Add(col1)
        tmpClass.Columns.Add(col2)
        tmpClass.Columns.Add(col3)
        tmpClass.Columns.Add(col4)
        tmpClass.Columns.Add(col5)
        tmpClass.Columns.Add(col6)
        tmpClass.Columns.Add(col7)
        tmpClass.Columns.Add(col8)
        tmpClass.Columns.Add(col9)
        tmpClass.Columns.Add(col10)
        tmpClass.Columns.Add(col11)
        tmpClass.Columns.Add(col12)
        tmpClass.Columns.Add(col13)
        tmpClass.Columns.Add(col14)
        tmpClass.Columns.Add(col15)

        Try
            ListView1.Items.Clear()

            ' The chart is emptied first so that the two points added after the loop are the only
            ' ones shown.
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim rs As DataRow = ds.Tables(0).Rows(i)

                ' Clearing the dataset's tables before the new table is added after the loop makes
                ' that table sit at index 0, where cmdPrintReport1 reads it.
                dsRpt2.Tables.Clear()
                Dim rw2 As DataRow = tmpClass.NewRow


                item = ListView1.Items.Add(rs("SCHOOL_NAME"))
                With item

                    tmpSchoolName = rs("SCHOOL_NAME")
                    .SubItems.Add(CInt(rs("TAGET1")).ToString("#,##0"))
                    .SubItems.Add(CInt(rs("NUTRI1")).ToString("#,##0"))
                    ' The percentage is NUTRI1*100/TAGET1 with two decimals. For example, 12
                    ' served of 40 gives 30.00; zero served is written directly as 0.00.
                    If rs("NUTRI1") > 0 Then

                        .SubItems.Add(CDbl((rs("NUTRI1") * 100) / rs("TAGET1")).ToString("#0.00"))
                    Else
                        .SubItems.Add("0.00")
                    End If
                    ' Even-indexed lines get a MintCream background so that alternate rows are
                    ' striped.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If

                    TotalTarget = TotalTarget + CInt(rs("TAGET1"))
                    TotalNutri = TotalNutri + CInt(rs("NUTRI1"))

                    ' Accumulates pupils not yet served. A row with target 40 and served 12 adds
                    ' 28, and this total becomes the chart's second point.
                    iSumType = iSumType + (CInt(rs("TAGET1")) - CInt(rs("NUTRI1")))

                    ' Replaces the abbreviation "รพ.สต." in the unit name with its full Thai
                    ' wording for the report header. The header fields are repeated on every row
                    ' because the report reads them from the data rows.
                    rw2("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    rw2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Me.Label4.Text & " ถึงวันที่ " & Me.Label5.Text
                    rw2("FIELD3") = tmpSchoolName

                    ' FIELD4 and FIELD7 switch between the per-school and per-class wording. In
                    ' the class view, FIELD4 also appends the school name shown in cboSchool.
                    If RadioButton1.Checked = True Then
                        rw2("FIELD4") = "แสดงการได้รับยาเสริมธาตุเหล็ก ในเด็กนักเรียน"
                        rw2("FIELD7") = "โรงเรียน"
                    ElseIf RadioButton2.Checked = True Then
                        rw2("FIELD4") = "แสดงการได้รับยาเสริมธาตุเหล็ก ในเด็กนักเรียน " & Me.cboSchool.Text
                        rw2("FIELD7") = "ชั้นเรียน"
                    End If

                    rw2("FIELD5") = rs("TAGET1")
                    rw2("FIELD6") = rs("NUTRI1")

                    tmpClass.Rows.Add(rw2)

                End With
            Next
            dsRpt2.Tables.Add(tmpClass)

            ' The total line uses the running sums. For example, 30 served of 120 targeted gives
            ' 25.00.
            With ListView1.Items.Add("รวม")
                .SubItems.Add(TotalTarget.ToString("#,##0"))
                .SubItems.Add(TotalNutri.ToString("#,##0"))
                .SubItems.Add(((CDbl(TotalNutri * 100) / TotalTarget)).ToString("#0.00"))

                ' The chart shows served against not-yet-served totals. Together the two points
                ' add up to TotalTarget.
                Chart2.Series("Series1").Points.AddXY("ได้รับ", TotalNutri)

                Chart2.Series("Series1").Points.AddXY("ยังไม่ได้รับ", iSumType)

            End With


        Catch ex As Exception
            ' Any failure while filling the list is shown in a message box. In that case the rows
            ' added so far stay, and dsRpt2 may be left without a table.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The school combo becomes usable only once the per-class view is chosen, since only that view
    ''' and ShowData2 read it.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        cboSchool.Enabled = True
    End Sub

    Private Sub cboSchool_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSchool.SelectionChangeCommitted
        ' Loads the classes of the chosen school. The IN subquery keeps only class codes listed
        ' for that school in n_school_type, and the LEFT JOIN to n_school_class keeps classes that
        ' have no enrolled pupils.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,CLASS_CODE,CLASS_DESC", " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_class C ON(A.HID = C.HID AND B.CLASS_CODE = C.CLASS AND A.SCHOOL_TYPE = C.SCHOOL_TYPE) ", " WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & SqlValue(cboSchool.SelectedValue) & "' AND CLASS_CODE IN(SELECT CLASS FROM n_school_type WHERE CONCAT(SCHOOL_TYPE,HID) = '" & SqlValue(cboSchool.SelectedValue) & "')  GROUP BY A.HID,C.SCHOOL_TYPE,CLASS_CODE ORDER BY CLASS_CODE ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboClass
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLASS_DESC"
                .ValueMember = "CLASS_CODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        ' A fresh viewer form is created on each click, and the local report file is loaded from
        ' the Reports folder under the application's start-up path.
        Dim FPrint As New frmReportView
        Dim ReportParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")


        FPrint.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugFe.rdlc"
        FPrint.ReportViewer1.LocalReport.DataSources.Clear()
        ' Points the shared data source at the summary table built by DisplayData, under the
        ' dataset name the report definition looks up.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        FPrint.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the test flag equals "1", the report is prepared but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            FPrint.ShowDialog()
        End If
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Builds the per-pupil query from up to four optional filters. It then hands the result to
    ''' DisplayData2 and reports the row count in Label17.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim tmpVill As String = ""
        Dim tmpStatus As String = ""
        Dim tmpYdue As String
        Dim tmpField As String = ""
        Dim tmpField2 As String = ""
        Dim tmpField3 As String = ""
        Dim tmpField4 As String = ""


        tmpDate1 = (CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' When chkVill is checked, the list is limited to the class chosen in cboClass.
        If chkVill.Checked = True Then
            tmpVill = " AND E.CLASS = '" & SqlValue(cboClass.SelectedValue) & "'"
        Else
            tmpVill = ""
        End If

        ' The school filter applies only in the per-class view; the per-school view lists pupils
        ' of every school.
        If RadioButton2.Checked = True Then
            tmpField2 = " AND CONCAT(F.SCHOOL_TYPE,F.HID) = '" & SqlValue(cboSchool.SelectedValue) & "' "
        Else
            tmpField2 = ""
        End If

        ' When CheckBox1 is checked, the list is limited to the room chosen in ComboBox1, which
        ' cboClass_SelectionChangeCommitted loads.
        If CheckBox1.Checked = True Then
            tmpField3 = " AND CLASS_ROOM = '" & SqlValue(ComboBox1.SelectedValue) & "'"
        Else
            tmpField3 = ""
        End If

        ' optShow1 adds no condition. optShow2 keeps pupils with a qualifying drug row dated in
        ' range, and optShow3 keeps those without one, using the same subquery.
        If optShow1.Checked = True Then
            tmpStatus = ""
        ElseIf optShow2.Checked = True Then
            tmpStatus = " AND B.PID IN( SELECT pid FROM  m_drug_opd A JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD) WHERE A.STATUS_AF <> '8' AND ANTIBIOTIC = '5' AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"

        ElseIf optShow3.Checked = True Then
            tmpStatus = " AND B.PID NOT IN( SELECT pid FROM  m_drug_opd A JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD) WHERE A.STATUS_AF <> '8' AND ANTIBIOTIC = '5' AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"
        End If


        tmpYdue = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4))

        ' Returns one row per pupil per school, because of the GROUP BY on PID, HID and
        ' SCHOOL_TYPE, ordered by class and then name. The inner join on D drops pupils with no
        ' priced m_drug_opd row, so optShow3 only lists pupils who have some other drug record.
        ' The filter strings are appended in the order class, room, status, school; each one
        ' starts with AND or is empty.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH", "m_person A LEFT JOIN m_drug_opd B ON(A.PID = B.PID) JOIN l_drugprice D ON(B.DIDSTD = D.DIDSTD) " & _
                                      "JOIN n_school_class E ON(A.PID = E.PID) JOIN n_school F ON(E.HID = F.HID AND E.SCHOOL_TYPE = F.SCHOOL_TYPE) JOIN n_school_type G ON(E.HID = G.HID AND E.SCHOOL_TYPE = G.SCHOOL_TYPE) " & _
                                      "JOIN l_schooltype_class H ON(F.SCHOOL_TYPE = H.SCHOOLTYPE_CODE AND G.CLASS = H.CLASS_CODE)", _
                                      " WHERE (A.STATUS_AF <> '8' AND E.STATUS_AF <> '0')  AND DISCHARGE = '9'  " & tmpVill & tmpField3 & tmpStatus & tmpField2 & " " & _
                                        "  GROUP BY A.PID,F.HID,F.SCHOOL_TYPE ORDER BY G.CLASS,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData2(ds)
            ' The count shown is the number of rows returned, which can exceed the number of
            ' pupils when one pupil is linked to two schools.
            Me.Label17.Text = "จำนวน " & "" & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน " & "0 รายการ"

            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' For each pupil row it fills one ListView2 line and one report row (FIELD1–FIELD10 of 21
    ''' columns). Along the way it decodes the ID and name, derives the age, looks up the address,
    ''' and runs a separate query for the latest qualifying drug date in range.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Arr As String() = Nothing
        Dim rw As DataRow
        Dim item As ListViewItem
        Dim tmpCID As String
        Dim tmpPID As String
        Dim tmpName As String = ""
        Dim tmpYear As String
        Dim tmpClass As DataTable
        Dim tmpStatusD_update As String

        Dim tmpAge As String
        Dim tmpSex As String
        Dim tmpAmphur As String
        Dim tmpYdue As String
        Dim tmpHn As String
        Dim tmpVill As String
        Dim tmpCast As String
        Dim tmpName2 As String
        Dim tmpBirth As String
        Dim tmpSSubDistrict As String
        Dim tmpDistName As String
        Dim tmpNation As String
        Dim tmpDateEstimat As String
        Dim tmpClassRoom As String
        Dim tmpStatus As String = ""


        ' Recomputed from the pickers so the per-pupil drug query below uses the same range as the
        ' list query in ShowData2.
        tmpDate1 = (CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        tmpClass = New DataTable
        tmpClass.Clear()
        Dim col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim col15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim col16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim col17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim col18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim col19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim col20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim col21 As New DataColumn("FIELD21", Type.GetType("System.String"))

        tmpClass.Columns.Add(col1)
        tmpClass.Columns.Add(col2)
        tmpClass.Columns.Add(col3)
        tmpClass.Columns.Add(col4)
        tmpClass.Columns.Add(col5)
        tmpClass.Columns.Add(col6)
        tmpClass.Columns.Add(col7)
        tmpClass.Columns.Add(col8)
        tmpClass.Columns.Add(col9)
        tmpClass.Columns.Add(col10)
        tmpClass.Columns.Add(col11)
        tmpClass.Columns.Add(col12)
        tmpClass.Columns.Add(col13)
        tmpClass.Columns.Add(col14)
        tmpClass.Columns.Add(col15)
        tmpClass.Columns.Add(col16)
        tmpClass.Columns.Add(col17)
        tmpClass.Columns.Add(col18)
        tmpClass.Columns.Add(col19)
        tmpClass.Columns.Add(col20)
        tmpClass.Columns.Add(col21)

        Dim tmpAddress As String
        Dim tmpDateDrug As String

        tmpName2 = ""
        tmpYear = ""
        tmpAddress = ""
        tmpCID = ""
        tmpPID = ""
        tmpBirth = ""
        tmpHn = ""
        tmpCast = ""
        tmpAge = ""
        tmpAmphur = ""
        tmpDateDrug = ""
        tmpSex = ""
        tmpVill = ""
        tmpStatusD_update = ""
        tmpDistName = ""
        tmpNation = ""
        tmpSSubDistrict = ""
        tmpDateEstimat = ""
        tmpYdue = ""
        tmpClassRoom = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends redrawing while many lines are added, and EndUpdate after the
            ' loop redraws once.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim rs As DataRow = ds.Tables(0).Rows(i)

                ' The previous table is removed so that the table added after the loop becomes
                ' Tables(0) for cmdPrintReport2.
                dsRpt.Tables.Clear()
                Dim rw2 As DataRow = tmpClass.NewRow
                ' If PID is null the line still gets an empty first cell, so the sub-items that
                ' follow stay in their columns.
                If Not IsDBNull(rs("PID")) Then
                    item = ListView2.Items.Add(rs("PID"))
                    tmpPID = rs("PID")
                Else
                    item = ListView2.Items.Add("")
                End If


                If Not IsDBNull(rs("HN")) Then
                    With item.SubItems
                        .Add(rs("HN"))
                    End With
                Else
                    item.SubItems.Add("-")
                End If

                ' The ID is decoded by ModEnCrypt.Decode. When decoding throws, the cell shows a
                ' Thai error text and the report gets an empty ID.
                If Not IsDBNull(rs("CID")) Then
                    Try
                        item.SubItems.Add(ModEnCrypt.Decode(rs("CID")))
                        tmpCID = ModEnCrypt.Decode(rs("CID"))

                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If

                ' When PRENAME is null, tmpName is not reassigned and keeps its value from the
                ' previous row.
                If Not IsDBNull(rs("PRENAME")) Then
                    tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rs("PRENAME"))
                End If
                Try
                    item.SubItems.Add(tmpName & ModEnCrypt.Decode(rs("NAME")) & " " & ModEnCrypt.Decode(rs("LNAME")))
                    tmpName2 = tmpName & ModEnCrypt.Decode(rs("NAME")) & " " & ModEnCrypt.Decode(rs("LNAME"))

                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName2 = ""
                End Try

                If IsDBNull(rs("BIRTH")) Then
                    item.SubItems.Add("")
                Else

                    ' Adds 543 to the first four characters of BIRTH and keeps the MMdd part. For
                    ' example, 20140115 becomes 25570115, which is then parsed with the current
                    ' culture.
                    tmpBirth = ((rs("BIRTH").ToString.Substring(0, 4)) + 543) & rs("BIRTH").ToString.Substring(4, 4)

                    ' The date and age cells are filled only when ModEnCrypt.CheckDate accepts the
                    ' date. Otherwise two empty cells keep the address and later cells in their
                    ' columns.
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                        Dim dateofBirth As DateTime = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim Years As Integer = 0
                        Dim Months As Integer = 0
                        Dim Days As Integer = 0
                        Dim Age As String = Nothing
                        If (dateofBirth < DateTime.Now) Then
                            ' The span since birth is turned into a DateTime counted from year 1,
                            ' so subtracting 1 from its year, month and day gives roughly full
                            ' years, months and days. A span of 10 years, 3 months and 5 days
                            ' reads as year 11, month 4, day 6, which gives 10, 3 and 5.
                            Dim span As TimeSpan = DateTime.Now - dateofBirth
                            Dim totaldate As New DateTime(span.Ticks)

                            Years = totaldate.Year - 1
                            Months = totaldate.Month - 1
                            Days = totaldate.Day - 1
                            Age = Years.ToString() & " ปี " & Months.ToString() & " เดือน " & Days.ToString() & " วัน "
                            tmpYear = Years.ToString()
                        Else
                            Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpYear = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        item.SubItems.Add(DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpYdue = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        item.SubItems.Add(Age)

                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If
                ' The address is looked up once per pupil, and the same text goes to the list and
                ' to FIELD8.
                tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(rs("PID"))
                item.SubItems.Add(tmpAddress)


                ' One extra query per pupil finds the latest DATE_SERV of a qualifying drug row
                ' within the range. Whether any row comes back decides the received status,
                ' independent of the optShow filter.
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("pid,MAX(DATE_SERV) AS DATESERV ", " m_drug_opd A JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD)", "WHERE A.PID = '" & SqlValue(rs("PID")) & "' AND A.STATUS_AF <> '8' AND ANTIBIOTIC = '5' AND  (DATE_SERV >= " & Me.tmpDate1 & " AND DATE_SERV <= " & Me.tmpDate2 & ") GROUP BY PID ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    item.SubItems.Add("ได้รับ")

                    ' Adds 543 to the year of the latest service date and formats it as "d MMM yy"
                    ' under the current culture.
                    tmpDateDrug = DateTime.ParseExact((((CDbl(ds2.Tables(0).Rows(0).Item("DATESERV").ToString.Substring(0, 4))) + 543) & ds2.Tables(0).Rows(0).Item("DATESERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    item.SubItems.Add(tmpDateDrug)
                    tmpStatus = "1"

                Else
                    item.SubItems.Add("ยังไม่ได้รับ")
                    item.SubItems.Add("") 'วันที่ได้รับ

                    tmpStatus = "0"
                    tmpDateDrug = ""
                End If

                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
                ' tmpStatus is always "1" or "0" at this point, so the green-yellow or light-pink
                ' status colour replaces any stripe set just above.
                If tmpStatus = "1" Then
                    item.BackColor = Color.GreenYellow

                End If
                If tmpStatus = "0" Then
                    item.BackColor = Color.LightPink

                End If

                ' The class and room texts are built only when their filters are on; no report
                ' field shown here reads them.
                tmpVill = ""
                If chkVill.Checked = True Then
                    tmpVill = " ชั้น " & Me.cboClass.Text
                End If

                tmpClassRoom = ""
                If CheckBox1.Checked = True Then
                    tmpClassRoom = " ห้อง " & Me.ComboBox1.Text
                End If

                ' FIELD1 combines the unit name with the processing range taken from Label4 and
                ' Label5. Those labels are blank unless cmdProcess has run in this session.
                rw2("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Me.Label4.Text & " ถึงวันที่ " & Me.Label5.Text
                ' FIELD2 receives the formatted birth date. Because tmpYdue is not reset per row,
                ' a pupil with a null or rejected birth date carries the previous pupil's value.
                rw2("FIELD2") = tmpYdue
                If RadioButton1.Checked = True Then
                    rw2("FIELD3") = "รายชื่อการได้รับยาเสริมธาตุเหล็กในเด็กนักรียน"
                ElseIf RadioButton2.Checked = True Then
                    rw2("FIELD3") = "รายชื่อการได้รับยาเสริมธาตุเหล็กในเด็กนักรียน " & Me.cboSchool.Text
                End If

                rw2("FIELD4") = tmpName2
                rw2("FIELD5") = tmpCID
                rw2("FIELD6") = tmpPID
                rw2("FIELD7") = tmpYear
                rw2("FIELD8") = tmpAddress

                ' FIELD9 repeats the Thai received or not-received wording shown in the list, and
                ' FIELD10 is the formatted last service date, or empty.
                If tmpStatus = "1" Then
                    rw2("FIELD9") = "ได้รับ"
                Else
                    rw2("FIELD9") = "ยังไม่ได้รับ"
                End If
                rw2("FIELD10") = tmpDateDrug

                tmpClass.Rows.Add(rw2)

            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(tmpClass)


        Catch ex As Exception
            ' The message includes tmpPID, the last non-null PID read, to help identify the
            ' failing pupil. Because of this Catch, EndUpdate and the dsRpt table may be skipped.
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboClass_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClass.SelectionChangeCommitted
        ' Loads the rooms of the chosen school and class with STATUS_AF '1'. Ordering by
        ' CLASS_ROOM+0 sorts numerically, so room 2 comes before room 10.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLASS_ROOM", "n_school_class ", "WHERE CONCAT(SCHOOL_TYPE,HID) = '" & SqlValue(cboSchool.SelectedValue) & "'  AND CLASS = '" & SqlValue(cboClass.SelectedValue) & "' AND STATUS_AF = '1' GROUP BY CLASS_ROOM ORDER BY CLASS_ROOM+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With ComboBox1
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLASS_ROOM"
                .ValueMember = "CLASS_ROOM"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim FPrint As New frmReportView
        Dim ReportParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' Uses the per-pupil table from DisplayData2 under the same data source name as the
        ' summary report, but with a different report file.
        FPrint.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugFeName.rdlc"
        FPrint.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        FPrint.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' As with the first report, the viewer is shown only when the test flag is not "1".
        If ClsLicense.strForTest = "1" Then

        Else
            FPrint.ShowDialog()
        End If
    End Sub


End Class
