' Finds people whose vaccination, recorded at this unit, also appears in a duplicate-vaccination
' list pulled from a remote MyData database for other units, then shows them and prints them as a
' report. On load a one-shot timer runs contest, which copies the remote connection settings from
' the local config row into ClsDataAccess3 and enables the fetch button if a connection succeeds,
' and then runs Showdata. cmdOnline_Click refills the local my_epi_dup table from the remote
' r_epi_dup rows. Showdata joins that table with local people and vaccinations and hands the rows
' to DisplayData2. DisplayData2 fills both ListView2 and dsRpt, which cmdPrintReport1_Click later
' binds to the report.
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Security.AccessControl
Imports Microsoft.Reporting.WinForms

Public Class frmEPIdupOther
    ''' <summary>
    ''' Report data for cmdPrintReport1_Click; DisplayData2 refills it on every call, so it holds
    ''' only the rows from the most recent Showdata.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpAll As Integer = 0
    ''' <summary>
    ''' Declared As Object, so Name and value are set late-bound in cmdPrintReport1_Click; the same
    ''' instance is reused on every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' The service-place code is added as a zero-width column so it stays in the item without being
    ''' visible; the headers are in Thai (name, service date, vaccine code, meaning, service place).
    ''' </summary>
    Private Sub frmEPIdupOther_Load(sender As Object, e As EventArgs) Handles Me.Load
        cmdPrintReport1.Enabled = False
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' The first Timer1 tick does the initial connection test and load after the form is shown,
        ' not inside Load.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Loads connection settings from the local config row with ROWID '01' into ClsDataAccess3's
    ''' shared fields, then tests the connection, and enables cmdOnline only on success; an
    ''' exception during the test counts as failure. If the config row is missing, cmdOnline keeps
    ''' its designer state.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds31 As DataSet
        Dim G_DBHOST As String = ""
        Dim G_DBUsername As String = ""
        Dim G_DBPassWord As String = ""
        Dim G_DBPort As String = ""
        Dim G_DBDataBaseName As String = ""
        ds31 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds31.Tables(0).Rows.Count > 0 Then
            G_DBHOST = ds31.Tables(0).Rows(0)("HOST")
            G_DBUsername = ds31.Tables(0).Rows(0)("USERNAME")
            G_DBPassWord = ds31.Tables(0).Rows(0)("PASSWORD")
            G_DBPort = ds31.Tables(0).Rows(0)("PORT")
            G_DBDataBaseName = ds31.Tables(0).Rows(0)("DATABASENAME")
            ClsDataAccess3.G_DBIPServer3 = G_DBHOST
            ClsDataAccess3.G_DBPortServer3 = G_DBPort
            ClsDataAccess3.G_DBUserName3 = G_DBUsername
            ClsDataAccess3.G_DBPassword3 = G_DBPassWord
            ClsDataAccess3.G_DBName3 = G_DBDataBaseName
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    cmdOnline.Enabled = True
                    Timer1.Enabled = False
                Else
                    cmdOnline.Enabled = False
                    Timer1.Enabled = False
                End If
            Catch EX As Exception
                cmdOnline.Enabled = False
                Timer1.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The timer is disabled after this tick (and also inside contest), so the body runs once per
    ''' form load; the 100 ms interval only matters if it were re-enabled.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call contest()
        Call Showdata()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Lists people with DISCHARGE '9' whose local vaccination (m_epi, not status '8') was given at
    ''' this unit (vHcode) and whose CID and vaccine type also appear in my_epi_dup. VACCINEPLACE is
    ''' taken from my_epi_dup, so it shows the other unit's code.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,A.CID,PRENAME,NAME,LNAME,B.VACCINEPLACE,B.DATE_SERV,B.VACCINETYPE", "m_person A JOIN my_epi_dup B ON(A.CID = B.CID) JOIN m_epi C ON(A.PID = C.PID AND B.VACCINETYPE = C.VACCINETYPE) ", " WHERE DISCHARGE = '9' AND A.STATUS_AF <> '8'  AND C.VACCINEPLACE = '" & EscapeSql(vHcode) & "' AND C.STATUS_AF <> '8' ORDER BY A.CID")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The "#,##0" format adds thousands separators, e.g. 1234 rows shows as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            ' Printing is enabled only when rows were found, so dsRpt.Tables(0) exists when
            ' cmdPrintReport1_Click reads it.
            cmdPrintReport1.Enabled = False
            MessageBox.Show("ยังไม่มีข้อมูล ลองดึงข้อมูลจาก MyData เพื่อตรวจสอบ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Builds a ListView item and a report row for each result row in the same pass; the report
    ''' table uses generic string columns FIELD1 to FIELD15, of which FIELD2 to FIELD10 are filled
    ''' here.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Checkanswer() As String = Nothing
        Dim objNewColumn, objNewColumn2, objNewColumn3, objNewColumn4, objNewColumn5, objNewColumn61, objNewColumn62, objNewColumn7, objNewColumn8, objNewColumn9, objNewColumn10, objNewColumn11, objNewColumn12, objNewColumn13, objNewColumn14, objNewColumn15 As DataColumn
        Dim objNewRow2 As System.Data.DataRow
        Dim objRowTable2 As System.Data.DataTable
        Dim liView2 As ListViewItem
        Dim STR_ERROR As String = ""
        Dim strno As String = ""
        Dim Err_Status As String
        Dim Err_Column As String
        Dim Err_Columns As String = ""
        Dim strHname As String = ""
        Dim strSubHname As String
        Dim Datastr As String = ""
        Dim strMIDDLENAME As String = ""

        Dim strname As String = ""
        Dim strCHWPART As String = ""
        Dim STR_INS_ROHPCODE As String = ""

        objRowTable2 = New DataTable
        objRowTable2.Clear()

        objNewColumn3 = New DataColumn("FIELD1", Type.GetType("System.String"))
        objNewColumn4 = New DataColumn("FIELD2", Type.GetType("System.String"))
        objNewColumn5 = New DataColumn("FIELD3", Type.GetType("System.String"))
        objNewColumn61 = New DataColumn("FIELD4", Type.GetType("System.String"))
        objNewColumn62 = New DataColumn("FIELD5", Type.GetType("System.String"))
        objNewColumn7 = New DataColumn("FIELD6", Type.GetType("System.String"))
        objNewColumn8 = New DataColumn("FIELD7", Type.GetType("System.String"))
        objNewColumn9 = New DataColumn("FIELD8", Type.GetType("System.String"))
        objNewColumn10 = New DataColumn("FIELD9", Type.GetType("System.String"))
        objNewColumn11 = New DataColumn("FIELD10", Type.GetType("System.String"))
        objNewColumn12 = New DataColumn("FIELD11", Type.GetType("System.String"))
        objNewColumn13 = New DataColumn("FIELD12", Type.GetType("System.String"))
        objNewColumn2 = New DataColumn("FIELD13", Type.GetType("System.String"))
        objNewColumn14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        objNewColumn15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        objRowTable2.Columns.Add(objNewColumn3)
        objRowTable2.Columns.Add(objNewColumn4)
        objRowTable2.Columns.Add(objNewColumn5)
        objRowTable2.Columns.Add(objNewColumn61)
        objRowTable2.Columns.Add(objNewColumn62)
        objRowTable2.Columns.Add(objNewColumn7)
        objRowTable2.Columns.Add(objNewColumn8)
        objRowTable2.Columns.Add(objNewColumn9)
        objRowTable2.Columns.Add(objNewColumn10)
        objRowTable2.Columns.Add(objNewColumn11)
        objRowTable2.Columns.Add(objNewColumn12)
        objRowTable2.Columns.Add(objNewColumn13)
        objRowTable2.Columns.Add(objNewColumn2)
        objRowTable2.Columns.Add(objNewColumn14)
        objRowTable2.Columns.Add(objNewColumn15)

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' Clearing inside the loop has the same effect as clearing once; the new table
                    ' is attached only after the loop.
                    dsRpt.Tables.Clear()
                    Dim objNewRow As System.Data.DataRow = objRowTable2.NewRow()
                    liView2 = ListView2.Items.Add(.Item("PID"))
                    If Not IsDBNull(.Item("HN")) Then
                        liView2.SubItems.Add(.Item("HN"))
                    Else
                        liView2.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            ' If Decode throws, the list shows the Thai error text and the
                            ' report's CID field becomes empty instead of stopping the whole fill.
                            liView2.SubItems.Add(Decode(.Item("CID")))
                            Datastr = Decode(.Item("CID"))
                        Catch ex As Exception
                            liView2.SubItems.Add("ข้อมูลผิดพลาด")
                            Datastr = ""
                        End Try
                    Else
                        liView2.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("PRENAME")) Then
                        strHname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        liView2.SubItems.Add(strHname & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                        STR_INS_ROHPCODE = strHname & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))
                    Catch ex As Exception
                        liView2.SubItems.Add("ข้อมูลผิดพลาด")
                        STR_INS_ROHPCODE = ""
                    End Try

                    If .Item("DATE_SERV") <> "" Then
                        ' Adds 543 to the four-digit year and keeps the month-day digits, e.g. a
                        ' value starting 2000 becomes 2543 followed by the same MMdd, then parses
                        ' it with the current culture and shows day, short month and year.
                        Dim d1 As Date = Date.ParseExact((CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        liView2.SubItems.Add(d1.ToString("d MMM yyyy"))
                    Else
                        liView2.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("VACCINETYPE")) Then
                        liView2.SubItems.Add(.Item("VACCINETYPE"))
                        liView2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(.Item("VACCINETYPE")))
                    Else
                        liView2.SubItems.Add("")
                        liView2.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("VACCINEPLACE")) Then
                        liView2.SubItems.Add(.Item("VACCINEPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("VACCINEPLACE")))
                        liView2.SubItems.Add(.Item("VACCINEPLACE"))
                    Else
                        liView2.SubItems.Add("")
                        liView2.SubItems.Add("")
                    End If

                    liView2.SubItems.Add(strMIDDLENAME)
                    liView2.SubItems.Add(strno)
                    ' Stripes even-indexed rows (0, 2, 4...) for readability.
                    If liView2.Index Mod 2 = 0 Then liView2.BackColor = Color.MintCream
                    ' The service-unit label expands the abbreviation "รพ.สต." in vHname to its
                    ' full Thai form for the printed report.
                    objNewRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    objNewRow("FIELD3") = .Item("PID")
                    objNewRow("FIELD4") = .Item("HN")
                    objNewRow("FIELD5") = Datastr
                    objNewRow("FIELD6") = STR_INS_ROHPCODE
                    ' This parse has no empty check. Any exception inside the loop goes to the
                    ' outer Catch, so later rows are not added and dsRpt receives no table.
                    Dim d2 As Date = Date.ParseExact((CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    objNewRow("FIELD7") = d2.ToString("d MMM yyyy")
                    objNewRow("FIELD8") = .Item("VACCINETYPE")
                    objNewRow("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(.Item("VACCINETYPE"))
                    objNewRow("FIELD10") = .Item("VACCINEPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("VACCINEPLACE"))

                    objRowTable2.Rows.Add(objNewRow)
                End With
            Next
            ' Only after every row succeeds does dsRpt get the table that the report binds to.
            dsRpt.Tables.Add(objRowTable2)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & STR_ERROR & Err_Columns, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes before text is placed between quotes in SQL, e.g.
    ''' O'Neil becomes O''Neil and a\b becomes a\\b; Nothing or DBNull gives "".
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Repeats contest's settings copy so the remote query uses the current config, then pulls
    ''' duplicate records from other units (HOSPCODE not equal to vHcode) that match a remote person
    ''' on both HOSPCODE and CID.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Dim ds1, ds2, ds3 As DataSet
        Dim G_DBHOST As String = ""
        Dim G_DBUsername As String = ""
        Dim G_DBPassWord As String = ""
        Dim G_DBPort As String = ""
        Dim G_DBDataBaseName As String = ""
        Cursor.Current = Cursors.WaitCursor
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            G_DBHOST = ds1.Tables(0).Rows(0)("HOST")
            G_DBUsername = ds1.Tables(0).Rows(0)("USERNAME")
            G_DBPassWord = ds1.Tables(0).Rows(0)("PASSWORD")
            G_DBPort = ds1.Tables(0).Rows(0)("PORT")
            G_DBDataBaseName = ds1.Tables(0).Rows(0)("DATABASENAME")
            ClsDataAccess3.G_DBIPServer3 = G_DBHOST
            ClsDataAccess3.G_DBPortServer3 = G_DBPort
            ClsDataAccess3.G_DBUserName3 = G_DBUsername
            ClsDataAccess3.G_DBPassword3 = G_DBPassWord
            ClsDataAccess3.G_DBName3 = G_DBDataBaseName

            ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.CID,DATE_SERV,VACCINETYPE,A.HOSPCODE", " r_epi_dup A JOIN m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.CID = B.CID )", " WHERE A.HOSPCODE <> '" & EscapeSql(vHcode) & "'")
            If ds2.Tables(0).Rows.Count > 0 Then
                ' The local table is emptied only when the remote query returned rows; with no
                ' remote rows the previous my_epi_dup contents stay.
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_epi_dup")
                For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                    ' Each row is inserted separately, and the remote HOSPCODE is stored as
                    ' VACCINEPLACE, which Showdata later displays as the other service place.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_epi_dup (CID,DATE_SERV,VACCINETYPE,VACCINEPLACE)", "'" & EscapeSql(ds2.Tables(0).Rows(i)("CID")) & "','" & EscapeSql(ds2.Tables(0).Rows(i)("DATE_SERV")) & "','" & EscapeSql(ds2.Tables(0).Rows(i)("VACCINETYPE")) & "','" & EscapeSql(ds2.Tables(0).Rows(i)("HOSPCODE")) & "'")
                Next
                ' Counts the same matches as Showdata but without the person STATUS_AF filter, so
                ' the number in the message can differ from the list's count.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID", "my_epi_dup A JOIN m_person B ON(A.CID = B.CID) JOIN m_epi C ON(B.PID = C.PID AND A.VACCINETYPE = C.VACCINETYPE) ", " WHERE DISCHARGE = '9' AND C.VACCINEPLACE = '" & EscapeSql(vHcode) & "' AND C.STATUS_AF <> '8' ")
                If ds3.Tables(0).Rows.Count > 0 Then
                    ' The cursor is reset around the message box so the user does not see a wait
                    ' cursor while it is open.
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & ds3.Tables(0).Rows.Count & " ราย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Cursor.Current = Cursors.WaitCursor
                    Call Showdata()
                    Cursor.Current = Cursors.Default
                Else
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                Cursor.Current = Cursors.Default
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list from the current local my_epi_dup without contacting the remote database.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        Call Showdata()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim rivate As New ReportParameter("RateId")
        ' The report file must exist under Reports next to the executable, and the data source
        ' name must match the dataset name in rptEPIdup.rdlc.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPIdup.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the report is set up but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If
    End Sub

End Class
