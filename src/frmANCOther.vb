' Lists people registered at the unit in ModVariable.vHcode who had antenatal visits recorded at
' another unit on a remote server but have no matching local m_anc entry, and prints them as a
' report. On load, a one-shot timer runs contest, which copies connection row 01 into the
' ClsDataAccess3 shared settings and enables cmdOnline only if that connection opens.
' cmdOnline_Click empties the local my_anc table and copies qualifying visits into it from that
' server. ANC2 then does the same copy from the server in row 02, appending to the same table.
' Showdata and DisplayData2 read my_anc back, fill ListView2 and build the dsRpt table that
' cmdPrintReport1_Click hands to the report viewer.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms


Public Class frmANCOther
    ''' <summary>
    ''' Holds the single report table built by DisplayData2; cmdPrintReport1_Click reads Tables(0),
    ''' which is why printing stays disabled until Showdata has found rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Private tmpAll As Integer = 0
    ''' <summary>
    ''' Reused on every print: its Name and Value are set again in cmdPrintReport1_Click before it
    ''' is added to a freshly cleared DataSources collection.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Private Sub frmANCOther_Load(sender As Object, e As EventArgs) Handles Me.Load

        cmdPrintReport1.Enabled = False

        ' Nine columns, matching the nine values DisplayData2 adds per row: PID as the item text
        ' plus eight subitems, in this order.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("ครรภ์ที่", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่ฝากครรภ์", 120, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 120, HorizontalAlignment.Center)
            .Columns.Add("ANC ที่", 200, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        'ตรวจสอบการเชื่อม
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Tests the first remote server once per form load. HOST, USERNAME, PASSWORD, PORT and
    ''' DATABASENAME from config row 01 are copied into the ClsDataAccess3 shared settings, which
    ''' the later cmdOnline_Click query relies on. cmdOnline is enabled only when getDB_Conn_db3
    ''' returns True; a False result or an exception disables it. If row 01 is missing, nothing is
    ''' changed and the button keeps its designer state.
    ''' </summary>
    Private Sub contest()

        Cursor.Current = Cursors.WaitCursor

        ' Server1 
        Dim strDBIPServer As String = ""
        Dim strDBPortServer As String = ""
        Dim strDBUserName As String = ""
        Dim strDBPassword As String = ""
        Dim strDBName As String = ""

        Dim dt As DataSet

        dt = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")


        If dt.Tables(0).Rows.Count > 0 Then

            strDBIPServer = dt.Tables(0).Rows(0).Item("HOST")
            strDBUserName = dt.Tables(0).Rows(0).Item("USERNAME")
            strDBPassword = dt.Tables(0).Rows(0).Item("PASSWORD")
            strDBPortServer = dt.Tables(0).Rows(0).Item("PORT")
            strDBName = dt.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = strDBIPServer
            ClsDataAccess3.G_DBPortServer3 = strDBPortServer
            ClsDataAccess3.G_DBUserName3 = strDBUserName
            ClsDataAccess3.G_DBPassword3 = strDBPassword
            ClsDataAccess3.G_DBName3 = strDBName

            Try

                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    cmdOnline.Enabled = True
                Else
                    cmdOnline.Enabled = False
                End If

            Catch ex As Exception
                cmdOnline.Enabled = False
            End Try

        End If


        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the local my_anc table without contacting any remote server.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Cursor.Current = Cursors.WaitCursor

        Call Showdata()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Keeps only my_anc visits that have no m_anc row with the same PID, GRAVIDA and DATE_SERV,
    ''' because the LEFT JOIN leaves C.ROWID null exactly when no such row exists. People are
    ''' limited to DISCHARGE 9 and TYPEAREA 1, so TYPEAREA 3 and 5 rows brought in by the remote
    ''' copy drop out here. The inner join on CID hides my_anc rows whose CID has no local m_person
    ''' row.
    ''' </summary>
    Private Sub Showdata()

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,B.HOSPCODE,A.GRAVIDA,A.DATE_SERV,A.ANCRESULT,A.ANCPLACE,C.ROWID",
                                                  "my_anc A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_anc C ON(B.PID = C.PID AND A.GRAVIDA = C.GRAVIDA AND A.DATE_SERV = C.DATE_SERV) ",
                                                  " WHERE DISCHARGE = '9' AND TYPEAREA = '1' AND IFNULL(C.STATUS_AF,'') <> '8' AND C.ROWID IS NULL ORDER BY NAME")

        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData2(ds)

            ' The count uses thousands separators, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

            cmdPrintReport1.Enabled = True

        Else
            ' With no rows, the list and count are reset and printing is disabled, while dsRpt
            ' still holds the table from the last non-empty run.
            Call ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView2 and a parallel report table from the same query rows, with one list item and
    ''' one report row per source row. mytable gets fifteen string columns, but only FIELD1 to
    ''' FIELD11 are filled and the rest stay null. The table is attached to dsRpt only after the
    ''' loop finishes.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim row() As String = Nothing

        Dim Addr As String = ""
        Dim ToNo As String = ""

        Dim CID As String = ""
        Dim Prefixname As String = ""
        Dim Fullname As String = ""
        Dim Address As String = ""
        Dim namehosp As String = ""

        Dim sqlstr1 As String = ""
        Dim sqlstr2 As String = ""

        Dim mytable As New DataTable
        mytable.Clear()

        Dim FIELD1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim FIELD2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim FIELD3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim FIELD4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim FIELD5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim FIELD6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim FIELD7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim FIELD8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim FIELD9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim FIELD10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim FIELD11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim FIELD12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim FIELD13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim FIELD14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim FIELD15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))

        mytable.Columns.Add(FIELD1)
        mytable.Columns.Add(FIELD2)
        mytable.Columns.Add(FIELD3)
        mytable.Columns.Add(FIELD4)
        mytable.Columns.Add(FIELD5)
        mytable.Columns.Add(FIELD6)
        mytable.Columns.Add(FIELD7)
        mytable.Columns.Add(FIELD8)
        mytable.Columns.Add(FIELD9)
        mytable.Columns.Add(FIELD10)
        mytable.Columns.Add(FIELD11)
        mytable.Columns.Add(FIELD12)
        mytable.Columns.Add(FIELD13)
        mytable.Columns.Add(FIELD14)
        mytable.Columns.Add(FIELD15)

        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dritm As DataRow = ds.Tables(0).Rows(i)

                ' Only the first pass has anything to clear. Emptying dsRpt before mytable is
                ' added after the loop keeps Tables(0) pointing at this run's rows.
                dsRpt.Tables.Clear()

                Dim dritm2 As DataRow = mytable.NewRow


                ' The With block targets the new ListViewItem, so each .SubItems.Add appends the
                ' next column in the order set up in Load.
                With ListView2.Items.Add(dritm("PID"))

                    If Not IsDBNull(dritm("HN")) Then
                        .SubItems.Add(dritm("HN"))

                    Else
                        .SubItems.Add("-")

                    End If

                    ' CID passes through ModEnCrypt.Decode; if that throws, the list shows an
                    ' error label and the report row gets an empty CID.
                    If Not IsDBNull(dritm("CID")) Then
                        Try
                            .SubItems.Add(ModEnCrypt.Decode(dritm("CID")))
                            CID = ModEnCrypt.Decode(dritm("CID"))
                        Catch ex As Exception
                            .SubItems.Add("ข้อมูลผิดพลาด")
                            CID = ""
                        End Try

                    Else
                        .SubItems.Add("-")

                    End If

                    ' SELECT_NAME_PRENAME turns the PRENAME code into text, which is joined
                    ' directly before the first name with no space.
                    If Not IsDBNull(dritm("PRENAME")) Then
                        Prefixname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dritm("PRENAME"))
                    End If

                    ' NAME and LNAME each go through ModEnCrypt.Decode; a failure in either shows
                    ' the error label in the list and leaves the report name empty.
                    Try

                        .SubItems.Add(Prefixname & ModEnCrypt.Decode(dritm("NAME")) & " " & ModEnCrypt.Decode(dritm("LNAME")))
                        Fullname = Prefixname & ModEnCrypt.Decode(dritm("NAME")) & " " & ModEnCrypt.Decode(dritm("LNAME"))
                    Catch ex As Exception
                        .SubItems.Add("ข้อมูลผิดพลาด")
                        Fullname = ""
                    End Try

                    ' Address is looked up by PID and the visit place name by ANCPLACE, one lookup
                    ' each per row.
                    Address = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dritm("PID"))

                    namehosp = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dritm("ANCPLACE"))

                    .SubItems.Add(Address)
                    .SubItems.Add(dritm("GRAVIDA"))
                    ' DATE_SERV is read as yyyyMMdd text. Its first four characters are taken as a
                    ' number and 543 is added before the MMdd part is reattached, so a year of
                    ' 2000 becomes 2543. The result is parsed and formatted with the current
                    ' culture's calendar. A value shorter than eight characters makes Substring
                    ' throw, which ends the whole loop in the Catch below.
                    .SubItems.Add(Date.ParseExact(CStr(CType(dritm("DATE_SERV").ToString.Substring(0, 4), Double) + 543) & dritm("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    ' ANCRESULT 1 and 2 each get their own label, and any other value gets the
                    ' third; the same mapping is repeated for FIELD10 below.
                    If dritm("ANCRESULT") = "1" Then
                        .SubItems.Add("ปกติ")
                    ElseIf dritm("ANCRESULT") = "2" Then
                        .SubItems.Add("ผิดปกติ")
                    Else
                        .SubItems.Add("ไม่ทราบ")
                    End If

                    .SubItems.Add(namehosp)

                    ' Even indexes 0, 2, 4 and so on get a tinted background, which stripes the
                    ' list.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If

                    'Add Data Set
                    dritm2("FIELD1") = "รายงานแสดงรายชื่อประชากรที่ตั้งครรภ์และไปฝากครรภ์ในหน่วยบริการอื่น"
                    ' The abbreviated prefix in ModVariable.vHname is expanded to its full Thai
                    ' form for the report heading.
                    dritm2("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dritm2("FIELD3") = dritm("PID")
                    dritm2("FIELD4") = dritm("HN")
                    ' FIELD5 and FIELD6 reuse the values captured above instead of decoding again,
                    ' so the report matches what the list shows.
                    dritm2("FIELD5") = CID
                    dritm2("FIELD6") = Fullname
                    dritm2("FIELD7") = Address
                    dritm2("FIELD8") = dritm("GRAVIDA")
                    ' Uses the same +543 year conversion as the list column, so the report and the
                    ' list show identical dates.
                    dritm2("FIELD9") = Date.ParseExact(CStr(CType(dritm("DATE_SERV").ToString.Substring(0, 4), Double) + 543) & dritm("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    If dritm("ANCRESULT") = "1" Then
                        dritm2("FIELD10") = "ปกติ"
                    ElseIf dritm("ANCRESULT") = "2" Then
                        dritm2("FIELD10") = "ผิดปกติ"
                    Else
                        dritm2("FIELD10") = "ไม่ทราบ"
                    End If

                    dritm2("FIELD11") = namehosp

                    mytable.Rows.Add(dritm2)

                End With

            Next

            dsRpt.Tables.Add(mytable)

            ListView2.EndUpdate()

        Catch ex As Exception

            ' Any exception in the loop lands here and is shown under the caption Error002.
            MessageBox.Show(ex.Message & sqlstr1 & sqlstr2, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Binds the table built by DisplayData2 to rptANCotherName.rdlc, loaded from the Reports
    ''' folder under the startup path. The data source name DataSet20F must match the dataset name
    ''' defined in that report, or the local report cannot find its data. The dialog is shown only
    ''' when ClsLicense.strForTest is not 1; with 1, the viewer is prepared but never displayed.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim report As New frmReportView

        Dim p1 As New ReportParameter("RateId")

        report.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANCotherName.rdlc"

        report.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        report.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            report.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Fires after Load has returned, so the connection test does not hold up Load. The timer then
    ''' disables itself, so setting Interval here affects no later tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        '2. ทดสอบเชื่อม Server ไม่กระพริบ
        Timer1.Interval = 100

        Call contest()

        'ปิดการเรียกใช้
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Prepares a value for use inside a single-quoted SQL literal. Nothing and DBNull become an
    ''' empty string, and each backslash and each single quote is doubled, so a\b'c becomes a\\b''c.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds my_anc from the remote servers, emptying it first so only this run's copies remain.
    ''' The server-1 query uses the ClsDataAccess3 settings left by contest, or by ANC2 on an
    ''' earlier click. It keeps visits recorded by a unit other than vHcode at its own place,
    ''' meaning HOSPCODE equals ANCPLACE. Only CIDs that vHcode registers with TYPEAREA 1, 3 or 5
    ''' and DISCHARGE 9 are included, newest first.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_anc")

        Dim dtservice = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,DATE_SERV,GRAVIDA,ANCPLACE,ANCRESULT",
                                              "m_anc A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )",
                                              " WHERE A.HOSPCODE <> '" & SqlText(ModVariable.vHcode) _
                                              & "' AND A.HOSPCODE = ANCPLACE AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & SqlText(ModVariable.vHcode) & "'" _
                                              & " AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' ) " _
                                              & " AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")

        ' Each fetched row becomes one insert with every value passed through SqlText; Showdata
        ' then redraws the list from the local table.
        If dtservice.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dtservice.Tables(0).Rows.Count - 1

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_anc (CID,DATE_SERV,GRAVIDA,ANCPLACE,ANCRESULT)",
                                              "'" & SqlText(dtservice.Tables(0).Rows(i)("CID")) & "','" & SqlText(dtservice.Tables(0).Rows(i)("DATE_SERV")) _
                                               & "','" & SqlText(dtservice.Tables(0).Rows(i)("GRAVIDA")) _
                                              & "','" & SqlText(dtservice.Tables(0).Rows(i)("ANCPLACE")) _
                                               & "','" & SqlText(dtservice.Tables(0).Rows(i)("ANCRESULT")) & "'")

            Next
            Showdata()
        Else
            ' When server 1 returns no rows, this message appears but ANC2 still runs below.
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Runs whether or not server 1 returned rows, so server-2 rows are appended to the same
        ' my_anc table without another truncate.
        ANC2()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Repeats the server-1 copy against the server in config row 02, using the identical query. It
    ''' overwrites the ClsDataAccess3 shared settings with the row 02 values, and they stay that way
    ''' after it returns. When the connection does not open nothing is copied, and any exception
    ''' inside the Try ends this step without a message.
    ''' </summary>
    Private Sub ANC2()

        '----------------เพื่อดึงข้อมูล ของ mydata server 2------------------------------------
        Dim strDBIPServer As String = ""
        Dim strDBPortServer As String = ""
        Dim strDBUserName As String = ""
        Dim strDBPassword As String = ""
        Dim strDBName As String = ""

        Dim dt As DataSet

        dt = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
        If dt.Tables(0).Rows.Count > 0 Then

            strDBIPServer = dt.Tables(0).Rows(0).Item("HOST")
            strDBUserName = dt.Tables(0).Rows(0).Item("USERNAME")
            strDBPassword = dt.Tables(0).Rows(0).Item("PASSWORD")
            strDBPortServer = dt.Tables(0).Rows(0).Item("PORT")
            strDBName = dt.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = strDBIPServer
            ClsDataAccess3.G_DBPortServer3 = strDBPortServer
            ClsDataAccess3.G_DBUserName3 = strDBUserName
            ClsDataAccess3.G_DBPassword3 = strDBPassword
            ClsDataAccess3.G_DBName3 = strDBName

            Try

                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then

                    Dim dtservice = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,DATE_SERV,GRAVIDA,ANCPLACE,ANCRESULT",
                                              "m_anc A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )",
                                              " WHERE A.HOSPCODE <> '" & SqlText(ModVariable.vHcode) _
                                              & "' AND A.HOSPCODE = ANCPLACE AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & SqlText(ModVariable.vHcode) & "'" _
                                              & " AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' ) " _
                                              & " AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")

                    If dtservice.Tables(0).Rows.Count > 0 Then
                        For i As Integer = 0 To dtservice.Tables(0).Rows.Count - 1

                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_anc (CID,DATE_SERV,GRAVIDA,ANCPLACE,ANCRESULT)",
                                              "'" & SqlText(dtservice.Tables(0).Rows(i)("CID")) & "','" & SqlText(dtservice.Tables(0).Rows(i)("DATE_SERV")) _
                                               & "','" & SqlText(dtservice.Tables(0).Rows(i)("GRAVIDA")) _
                                              & "','" & SqlText(dtservice.Tables(0).Rows(i)("ANCPLACE")) _
                                               & "','" & SqlText(dtservice.Tables(0).Rows(i)("ANCRESULT")) & "'")

                        Next
                        ' Called again so the list shows rows from both servers.
                        Showdata()
                    Else
                        MessageBox.Show("ไม่มีข้อมูลจาก MyData Server2", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                End If

            Catch ex As Exception
            End Try

        End If
        '------------------------------------------------------------------------------------------
    End Sub

End Class
