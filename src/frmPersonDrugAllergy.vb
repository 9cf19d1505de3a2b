' Lists people with recorded drug allergies, shows one person's allergy details, and prints either
' view as a local RDLC report. The Process button runs a grouped query over the person and allergy
' tables and fills ListView1 with one row per person. Selecting a row in ListView1 reads its PID,
' loads that person's allergy rows into ListView2 and the remark box, and sets Label2. Each print
' button copies the rows currently shown in a list view into a fresh table of twelve string
' columns. It then binds that table to the shared report data source and opens frmReportView.
Imports Microsoft.Reporting.WinForms
Public Class frmPersonDrugAllergy
    ''' <summary>
    ''' Holds the table for the per-person detail report. Its tables are cleared and replaced on
    ''' each print of that report.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the table for the person-list report, replaced on each print of that report.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and value assignments in both print handlers are late-bound.
    ''' Both reports reuse this single instance, and each print sets its name and table before
    ''' adding it to a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""
    Dim tmpAll As Integer = 0

    ''' <summary>
    ''' Builds the list view columns once. The print buttons stay disabled until a query returns
    ''' rows. ListView1 columns are PID, name, age, address and allergy count, in that order, and
    ''' the print and selection code read sub-items by these positions.
    ''' </summary>
    Private Sub frmPersonDrugAllergy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = ""
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        With ListView1
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 120, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 120, HorizontalAlignment.Left)
            .Columns.Add("จำนวนยาที่แพ้", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        'listview2
        With ListView2
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยาที่แพ้", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทการวินิจฉัย", 200, HorizontalAlignment.Left)
            .Columns.Add("ความรุนแรง", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่ให้ข้อมูล", 150, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ให้ข้อมูล", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' Clears the selected-person label and the detail list first, so no details from an earlier
    ''' selection stay on screen beside the new list.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Label2.Text = ""
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ListView2.Items.Clear()
        Call ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    'ListView1
    Private Sub ShowData()

        ' The inner join leaves out anyone with no allergy row. C_COUNT counts only rows whose
        ' STATUS_AF is '1', because the CASE yields NULL otherwise and COUNT skips NULLs. For
        ' example, a person with statuses '1', '1' and '8' gets 2. Rows come back with the highest
        ' counts first, then sorted by name.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,COUNT(CASE WHEN B.STATUS_AF = '1' THEN B.PID END) AS C_COUNT", "m_person A " & _
                                                                 " JOIN m_drugallergy B ON(A.PID = B.PID) ", _
                                                                 "WHERE DISCHARGE = '9' " & _
                                                                 "  GROUP BY A.PID ORDER BY C_COUNT DESC,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' Formats the number of people with a thousands separator, so 1234 is shown as
            ' "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " ราย"
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 ราย"
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 from the grouped query, one item per row. Names are decoded with
    ''' ModEnCrypt.Decode, the age is worked out from BIRTH, and the address is fetched with one
    ''' lookup per row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ListRow() As String = Nothing
        Dim dr As DataRow
        Dim li As ListViewItem
        Dim strHnCard As String = ""
        Dim prename As String = ""
        Dim fullname As String = ""
        Dim pid As String = ""
        Dim addr As String = ""
        Dim date_serv As String = ""

        Dim HN As String = ""
        Dim Name As String = ""
        Dim OccupDesc As String = ""
        Dim ICode As String = ""
        Dim Marry As String = ""


        Dim count As String = ""
        Dim Age As String = ""

        Dim Cont_Age As String = ""

        Try
            ListView1.Items.Clear()


            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The PID is the item text, so it becomes SubItems(0), which ListView1Action and
                ' the list report read back.
                li = ListView1.Items.Add(dr("PID"))
                ' The title text from the lookup is joined straight onto the decoded first name,
                ' with no space between them.
                If Not IsDBNull(dr("PRENAME")) Then prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))


                ' If decoding fails, the row gets a fixed error text in the name column. This
                ' keeps the row's remaining cells in their usual column positions.
                Try
                    li.SubItems.Add(prename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    fullname = prename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    li.SubItems.Add("มีข้อผิดพลาด!!!")
                    fullname = ""
                End Try
                If IsDBNull(dr("BIRTH")) Then
                    li.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then
                        ' BIRTH is read as yyyyMMdd, and 543 is added to its first four
                        ' characters. VB's + with a numeric operand adds numerically, so
                        ' "19850312" becomes "2528" & "0312" = "25280312". ParseExact then reads
                        ' that year in the current culture's calendar.
                        Dim date_birth As String = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                        Dim dt As DateTime = DateTime.ParseExact(date_birth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' CheckDate receives the date as dd/MM/yyyy text. When it returns False,
                        ' the age cell is left blank.
                        Dim result = ModEnCrypt.CheckDate(dt.ToString("dd/MM/yyyy"))

                        If result = True Then

                            Dim d As DateTime = DateTime.ParseExact(date_birth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture) 'วันเกิด
                            Dim theYear As Integer = 0
                            Dim theMonth As Integer = 0
                            Dim theDay As Integer = 0
                            Dim a_age As String = Nothing

                            If (d < DateTime.Now) Then
                                Dim span As TimeSpan = (DateTime.Now - d)
                                ' Builds a DateTime from the elapsed ticks, which counts from 1
                                ' January of year 1, then subtracts 1 from year, month and day to
                                ' get the age. For example, 400 days gives 5 February of year 2,
                                ' shown as 1 year 1 month 4 days. Month lengths therefore follow
                                ' years 1 and 2, not the person's actual calendar.
                                Dim dt1 As New DateTime(span.Ticks)
                                theYear = dt1.Year - 1
                                theMonth = dt1.Month - 1
                                theDay = dt1.Day - 1
                                a_age = theYear.ToString & " ปี " & theMonth.ToString & " เดือน " & theDay.ToString & " วัน "

                                Cont_Age = theYear 'เอาไว้เปรียบเทียยบคัดกรอง
                            Else
                                ' A birth date that is not earlier than now shows an invalid-date
                                ' text instead of an age.
                                a_age = ("วันเดือนปีเกิดไม่ถูกต้อง")
                                Cont_Age = ""
                            End If


                            li.SubItems.Add(a_age)
                        Else
                            li.SubItems.Add("")
                            Cont_Age = ""
                        End If

                    Else
                        li.SubItems.Add("")
                        Cont_Age = ""
                    End If

                End If

                ' One address lookup runs per person row, so the loop's cost grows with the number
                ' of people listed.
                li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))
                ' C_COUNT comes from the query's conditional count, not from the detail rows shown
                ' later.
                li.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))

                ' Shades even-indexed rows for striping; index 0 is the first row.
                If (li.Index Mod 2) = 0 Then
                    li.BackColor = Color.MintCream
                End If
            Next

            '*******
            li = ListView1.Items.Add("")

        Catch ex As Exception
            ' An exception stops the loop, but the rows already added stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    'clich listview
    Private Sub ListView1Action()
        ' Runs on both Click and ItemSelectionChanged, so one click can trigger it more than once.
        ' If several items are selected, the last one in the loop sets the PID and label. With
        ' nothing selected, the PID stays empty and the queries still run.
        Dim ds, ds_remark As DataSet
        Dim str_PID = ""
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(i)
                str_PID = .SubItems(0).Text
                ' SubItems(3) is the address column, so the label reads as name, then PID in
                ' brackets, then address.
                Label2.Text = .SubItems(1).Text & " (" & .SubItems(0).Text & ") " & .SubItems(3).Text
            End With
        Next
        Cursor.Current = Cursors.WaitCursor

        ' Doubles backslashes and single quotes so the PID can sit inside the quoted literal that
        ' is joined into the WHERE text of both queries below.
        Dim safe_PID As String = str_PID.Replace("\", "\\").Replace("'", "''")
        ' Includes every status except '8', so the number of detail rows here can be larger than
        ' the C_COUNT shown for the same person in ListView1.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drugallergy A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & safe_PID & "' AND  A.STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport2.Enabled = True

        Else
            Label3.Text = "จำนวน 0 รายการ"
            ' The detail print button is enabled in both branches, including when the person has
            ' no allergy rows.
            cmdPrintReport2.Enabled = True
        End If
        '********
        ds_remark = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_drugallergy_remark", " WHERE PID = '" & safe_PID & "'")
        If ds_remark.Tables(0).Rows.Count > 0 Then
            ' Only the first remark row is used, even if the query returns more than one.
            txtRx_Remark.Text = ds_remark.Tables(0).Rows(0)("RX_REMARK")
        Else
            txtRx_Remark.Text = ""
        End If


        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one numbered row per allergy record. Code columns go through the
    ''' business lookups, and an empty code gives a blank cell so the columns stay aligned.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ListRow() As String = Nothing
        Dim dr As DataRow
        Dim li As ListViewItem
        Dim count As String = ""
        Dim dt As DateTime
        Dim str As String = ""
        Dim str2 As String = ""
        ' Runs outside the Try, so a server time string that does not match the 14-digit pattern
        ' raises to the caller, not to the message box below.
        dt = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Try
            ListView2.Items.Clear()
            ' Stops ListView2 from redrawing while rows are added; EndUpdate at the end of the
            ' loop lets it redraw again.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                '*******
                li = ListView2.Items.Add(i + 1)
                If dr("DNAME") <> "" Then
                    li.SubItems.Add(dr("DNAME"))
                Else
                    li.SubItems.Add("")
                End If
                If dr("TYPEDX") <> "" Then
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_TYPEDX(dr("TYPEDX")))
                Else
                    li.SubItems.Add("")
                End If
                If dr("ALEVEL") <> "" Then
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ALEVEL(dr("ALEVEL")))
                Else
                    li.SubItems.Add("")
                End If
                If dr("DATERECORD") <> "" Then
                    ' DATERECORD gets the same year shift as BIRTH: the first four digits plus
                    ' 543, followed by MMdd. The result is checked with CheckDate, then shown as
                    ' day, short month and year.
                    Dim dt1 As DateTime = DateTime.ParseExact(dr("DATERECORD").ToString.Substring(0, 4) + 543 & dr("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim result As Boolean = ModEnCrypt.CheckDate(dt1.ToString("dd/MM/yyyy"))

                    Dim i1 As DateTime
                    If result = True Then
                        i1 = DateTime.ParseExact(dr("DATERECORD").ToString.Substring(0, 4) + 543 & dr("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        li.SubItems.Add(i1.ToString("d MMM yyyy"))
                    Else
                        li.SubItems.Add("วันที่ไม่ถูกต้อง")
                    End If

                Else
                    li.SubItems.Add("")
                End If
                If dr("INFORMHOSP") <> "" Then
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("INFORMHOSP")))
                Else
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("D_UPDATE")) Then
                    Try
                        Dim i1 As DateTime
                        ' D_UPDATE is read as 14 digits: the shifted year followed by the next ten
                        ' characters (MMddHHmmss). A value that fails to parse is caught and gives
                        ' a blank cell.
                        i1 = DateTime.ParseExact(dr("D_UPDATE").ToString.Substring(0, 4) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                        li.SubItems.Add(i1.ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        li.SubItems.Add("")
                    End Try

                    li.SubItems.Add("")
                Else
                    li.SubItems.Add("")
                End If



                ' Gives ListView2 the same even-row shading as ListView1.
                If (li.Index Mod 2) = 0 Then
                    li.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub

    ''' <summary>
    ''' Copies ListView2 into the detail report. FIELD2 carries the selected-person label, FIELD3 to
    ''' FIELD8 carry the six visible columns in order, and FIELD10 carries the remark. The other
    ''' fields stay null.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim filed1, filed2, filed3, filed4, filed5, filed6, filed7, filed8, filed9, filed10, filed11, filed12 As DataColumn
        Dim objTable2 As New DataTable
        Dim objRow As DataRow
        objTable2.Clear()
        filed1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        filed2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        filed3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        filed4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        filed5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        filed6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        filed7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        filed8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        filed9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        filed10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        filed11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        filed12 = New DataColumn("FIELD12", Type.GetType("System.String"))

        objTable2.Columns.Add(filed1)
        objTable2.Columns.Add(filed2)
        objTable2.Columns.Add(filed3)
        objTable2.Columns.Add(filed4)
        objTable2.Columns.Add(filed5)
        objTable2.Columns.Add(filed6)
        objTable2.Columns.Add(filed7)
        objTable2.Columns.Add(filed8)
        objTable2.Columns.Add(filed9)
        objTable2.Columns.Add(filed10)
        objTable2.Columns.Add(filed11)
        objTable2.Columns.Add(filed12)

        For i As Integer = 0 To ListView2.Items.Count - 1
            ' Clearing the shared data set before the add below keeps Tables(0) pointing at the
            ' table built on this click.
            dsRpt.Tables.Clear()
            objRow = objTable2.NewRow

            objRow("FIELD2") = "ชื่อ-นามสุล  " & Label2.Text
            objRow("FIELD3") = ListView2.Items(i).SubItems(0).Text
            objRow("FIELD4") = ListView2.Items(i).SubItems(1).Text
            objRow("FIELD5") = ListView2.Items(i).SubItems(2).Text
            objRow("FIELD6") = ListView2.Items(i).SubItems(3).Text
            objRow("FIELD7") = ListView2.Items(i).SubItems(4).Text
            objRow("FIELD8") = ListView2.Items(i).SubItems(5).Text
            objRow("FIELD10") = "บันทึกเพิ่มเติม : " & vbNewLine & txtRx_Remark.Text
            objTable2.Rows.Add(objRow)
        Next
        'ข้อมูลจากตาราง
        dsRpt.Tables.Add(objTable2)

        Dim ReportPort As New frmReportView
        Dim ReportParam1 As New ReportParameter("RateId") '# get ID
        ' The report definition is loaded from the Reports folder under the application's startup
        ' directory.
        ReportPort.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonDrugAllergy.rdlc"
        ReportPort.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name has to match the data set name that the RDLC report binds its fields to.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ReportPort.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            ReportPort.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Copies ListView1 into the person-list report. FIELD3 holds a running number starting at 1,
    ''' and FIELD4 to FIELD8 hold PID, name, age, address and count.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim filed1, filed2, filed3, filed4, filed5, filed6, filed7, filed8, filed9, filed10, filed11, filed12 As DataColumn
        Dim objTable2 As New DataTable
        Dim objRow As DataRow
        objTable2.Clear()
        filed1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        filed2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        filed3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        filed4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        filed5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        filed6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        filed7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        filed8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        filed9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        filed10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        filed11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        filed12 = New DataColumn("FIELD12", Type.GetType("System.String"))

        objTable2.Columns.Add(filed1)
        objTable2.Columns.Add(filed2)
        objTable2.Columns.Add(filed3)
        objTable2.Columns.Add(filed4)
        objTable2.Columns.Add(filed5)
        objTable2.Columns.Add(filed6)
        objTable2.Columns.Add(filed7)
        objTable2.Columns.Add(filed8)
        objTable2.Columns.Add(filed9)
        objTable2.Columns.Add(filed10)
        objTable2.Columns.Add(filed11)
        objTable2.Columns.Add(filed12)
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' Any row that throws here is dropped silently. This includes the blank item that
            ' DisplayData appends after the loop, which has no SubItems(1).
            Try
                dsRpt2.Tables.Clear()
                objRow = objTable2.NewRow
                objRow("FIELD3") = (i + 1).ToString
                objRow("FIELD4") = ListView1.Items(i).SubItems(0).Text
                objRow("FIELD5") = ListView1.Items(i).SubItems(1).Text
                objRow("FIELD6") = ListView1.Items(i).SubItems(2).Text
                objRow("FIELD7") = ListView1.Items(i).SubItems(3).Text
                objRow("FIELD8") = ListView1.Items(i).SubItems(4).Text
                objTable2.Rows.Add(objRow)
            Catch ex As Exception

            End Try
        Next

        'ข้อมูลจากตาราง
        dsRpt2.Tables.Add(objTable2)

        Dim ReportPort As New frmReportView
        Dim ReportParam1 As New ReportParameter("RateId") '# get ID
        ' Uses the same data source name and test flag as the detail report, but loads a different
        ' report definition.
        ReportPort.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugallergyName.rdlc"
        ReportPort.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        ReportPort.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            ReportPort.ShowDialog()

        End If
    End Sub
End Class
