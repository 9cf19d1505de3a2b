' Lists records of one of four kinds from a second MySQL database reached through ClsDataAccess3,
' lets the user accept checked rows for this unit, and prints the list as a local report. The
' shared value myMCH picks the kind: 1 reads my_prenatal, 2 my_anc, 3 my_labor and 4 my_newborn.
' Load builds the ListView columns for that kind and starts Timer1, whose tick runs Conntest: it
' copies connection settings from the local config table into ClsDataAccess3, queries the remote
' table with a status filter taken from the radio buttons, and hands the rows to a DisplayData
' routine that keeps only people found in local m_person. Button1 marks checked rows accepted
' remotely, then PRENATAL, ANC or LABOR copies them into local m_prenatal, m_anc and m_labor,
' writing a missing m_prenatal row first, and Conntest reloads the list. The print button reads
' ListView subitems by position, so the column order set in Load and DisplayData must stay in step
' with it.
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmLaborWarning
    ''' <summary>
    ''' Holds the single table handed to the report viewer; it lives as long as the form and is
    ''' emptied at the start of each rebuild in cmdPrintReport2_Click.
    ''' </summary>
    Private dsRpt As New DataSet
    Private dsRpt2 As New DataSet
    Private tmpAll As Integer = 0
    ''' <summary>
    ''' Declared without As, so it is an Object used late-bound; one instance serves every print,
    ''' and its Name and Value are reassigned each time before it is attached to the viewer.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Turns any value into text with Convert.ToString, so Nothing and DBNull both become an empty
    ''' string, then escapes it with MySqlHelper.EscapeString; callers always wrap the result in
    ''' their own single quotes inside SQL text.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Each myMCH value gets its own ListView layout: value 1 has seven columns, and values 2 to 4
    ''' have ten with the same positions (date at 5, GA at 6, remark at 7, record time at 8,
    ''' provider at 9). DisplayData2 to DisplayData4 and cmdPrintReport2_Click index subitems by
    ''' these positions. Any other value adds no columns.
    ''' </summary>
    Private Sub frmLaborWarning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If myMCH = "1" Then
            Me.Text = "ข้อมูลการตั้งครรภ์"
            With ListView1
                ' The narrow blank first column holds the item text, which DisplayData sets to the
                ' remote ROWID; Button1_Click reads it back as SubItems(0) to find the row to
                ' accept.
                .Columns.Add("", 20, HorizontalAlignment.Center)
                .Columns.Add("เลขประชาชน", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
                .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
                .Columns.Add("ครรภ์ที่", 100, HorizontalAlignment.Center)
                .Columns.Add("วันที่บันทึกข้อมูล", 170, HorizontalAlignment.Center)
                .Columns.Add("ผู้แจ้ง", 120, HorizontalAlignment.Center)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf myMCH = "2" Then
            Me.Text = "ข้อมูลการฝากครรภ์"
            With ListView1
                .Columns.Add("", 20, HorizontalAlignment.Center)
                .Columns.Add("เลขประชาชน", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
                .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
                .Columns.Add("ครรภ์ที่", 100, HorizontalAlignment.Center)
                .Columns.Add("วันที่ฝากครรภ์", 150, HorizontalAlignment.Center)
                .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
                .Columns.Add("หมายเหตุ", 250, HorizontalAlignment.Center)
                .Columns.Add("วันที่บันทึกข้อมูล", 170, HorizontalAlignment.Center)
                .Columns.Add("ผู้แจ้ง", 120, HorizontalAlignment.Center)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf myMCH = "3" Then
            Me.Text = "ข้อมูลการคลอด"
            With ListView1
                .Columns.Add("", 20, HorizontalAlignment.Center)
                .Columns.Add("เลขประชาชน", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
                .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
                .Columns.Add("ครรภ์ที่", 100, HorizontalAlignment.Center)
                .Columns.Add("วันที่คลอด", 150, HorizontalAlignment.Center)
                .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
                .Columns.Add("หมายเหตุ", 250, HorizontalAlignment.Center)
                .Columns.Add("วันที่บันทึกข้อมูล", 170, HorizontalAlignment.Center)
                .Columns.Add("ผู้แจ้ง", 120, HorizontalAlignment.Center)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf myMCH = "4" Then
            Me.Text = "ข้อมูลทารกแรกคลอด"
            With ListView1
                .Columns.Add("", 20, HorizontalAlignment.Center)
                .Columns.Add("เลขประชาชน", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
                .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
                .Columns.Add("ครรภ์ที่", 100, HorizontalAlignment.Center)
                .Columns.Add("วันที่คลอด", 150, HorizontalAlignment.Center)
                .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
                .Columns.Add("หมายเหตุ", 250, HorizontalAlignment.Center)
                .Columns.Add("วันที่บันทึกข้อมูล", 170, HorizontalAlignment.Center)
                .Columns.Add("ผู้แจ้ง", 120, HorizontalAlignment.Center)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        End If
        ' Print and accept stay disabled until Conntest finds rows. Enabling Timer1 defers the
        ' first query until after Load returns, so the form can appear before the remote database
        ' is contacted.
        cmdPrintReport2.Enabled = False
        Button1.Enabled = False
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs Conntest once, because the timer disables itself after the query. Later refreshes come
    ''' only from the radio buttons and Button1_Click.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Conntest()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the list. It reads the remote connection settings, opens that connection and
    ''' queries the table for myMCH. It then either fills ListView1 and enables printing and
    ''' accepting, or clears the list and disables both. Any exception from the query is swallowed,
    ''' and a False from the connection check skips the query, so in both cases the list and buttons
    ''' stay as they were.
    ''' </summary>
    Private Sub Conntest()

        Cursor.Current = Cursors.WaitCursor
        Dim Key_Share As String
        Dim mySelect_Config As DataSet
        ' Connection settings come from the local config row with ROWID '01'. When that row is
        ' missing, ClsDataAccess3 keeps whatever host, port, user, password and database it
        ' already held.
        mySelect_Config = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", (" WHERE ROWID = '01' "))
        Dim CHOST As String = ""
        Dim CPORT As String = ""
        Dim CUSER As String = ""
        Dim CPASS As String = ""
        Dim strDatabase As String = ""
        If mySelect_Config.Tables(0).Rows.Count > 0 Then
            CHOST = CType(mySelect_Config.Tables(0).Rows(0).Item("HOST"), String)
            CUSER = CType(mySelect_Config.Tables(0).Rows(0).Item("USERNAME"), String)
            CPASS = CType(mySelect_Config.Tables(0).Rows(0).Item("PASSWORD"), String)
            CPORT = CType(mySelect_Config.Tables(0).Rows(0).Item("PORT"), String)
            strDatabase = CType(mySelect_Config.Tables(0).Rows(0).Item("DATABASENAME"), String)
            ClsDataAccess3.G_DBIPServer3 = CHOST
            ClsDataAccess3.G_DBPortServer3 = CPORT

            ClsDataAccess3.G_DBUserName3 = CUSER
            ClsDataAccess3.G_DBPassword3 = CPASS
            ClsDataAccess3.G_DBName3 = strDatabase
        End If

        Dim Swhere As String = ""
        ' RadioButton1 lists rows still at STATUS_AF '0'. Otherwise the list shows rows at
        ' STATUS_AF '1' whose HOSP_ACCEPT equals this unit's vHcode, which is exactly what
        ' Button1_Click writes on accept. The filter names alias B, so every query below aliases
        ' its status-bearing table as B.
        If RadioButton1.Checked = True Then
            Swhere = "  WHERE B.STATUS_AF = '0' "
        Else
            Swhere = "  WHERE B.STATUS_AF = '1' AND B.HOSP_ACCEPT = '" & vHcode & "' "
        End If
        Dim mySelect As DataSet
        Try
            ' getDB_Conn_db3 uses the ClsDataAccess3 values just assigned. When it returns False,
            ' no query runs.
            If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 Then
                If myMCH = "1" Then
                    mySelect = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_prenatal B " _
                                                           , Swhere)
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        DisplayData2(mySelect)
                        ' The count is the number of remote rows returned, formatted with
                        ' thousands separators (1234 shows as 1,234). It can exceed the visible
                        ' rows, because DisplayData skips people not found in m_person.
                        Label17.Text = "จำนวน " & mySelect.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                        cmdPrintReport2.Enabled = True
                        Button1.Enabled = True
                    Else
                        ListView1.Items.Clear()
                        cmdPrintReport2.Enabled = False
                        Button1.Enabled = False
                    End If
                ElseIf myMCH = "2" Then
                    ' ANC rows come from my_anc (B) joined to my_prenatal (A) on both CID and
                    ' GRAVIDA, so a visit with no matching pregnancy row is not listed. Names come
                    ' from A, and the status filter applies to the my_anc row. ROWID is B's, which
                    ' Button1_Click later uses to update my_anc.
                    mySelect = ClsBusiness3.Lc_Business3.SELECT_TABLE((" B.ROWID,A.CID,NAME,LNAME,DATE_SERV,B.GRAVIDA,GA,B.PROVIDER,B.D_UPDATE,REMARK "), " my_prenatal A JOIN my_anc B ON(A.CID = B.CID AND A.GRAVIDA = B.GRAVIDA) " _
                                                           , Swhere)
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        DisplayData3(mySelect)
                        Label17.Text = "จำนวน " & mySelect.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                        cmdPrintReport2.Enabled = True
                        Button1.Enabled = True
                    Else
                        ListView1.Items.Clear()
                        cmdPrintReport2.Enabled = False
                        Button1.Enabled = False
                    End If
                ElseIf myMCH = "3" Then
                    mySelect = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_labor B " _
                                                           , Swhere)
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        ' Labor and newborn rows share DisplayData4, which reads FNAME, BDATE, GA
                        ' and REMARK, so both my_labor and my_newborn must supply those columns.
                        DisplayData4(mySelect)
                        Label17.Text = "จำนวน " & mySelect.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                        cmdPrintReport2.Enabled = True
                        Button1.Enabled = True
                    Else
                        ListView1.Items.Clear()
                        cmdPrintReport2.Enabled = False
                        Button1.Enabled = False
                    End If
                ElseIf myMCH = "4" Then
                    mySelect = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_newborn B " _
                                                           , Swhere)
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        DisplayData4(mySelect)
                        Label17.Text = "จำนวน " & mySelect.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                        cmdPrintReport2.Enabled = True
                        Button1.Enabled = True
                    Else
                        ListView1.Items.Clear()
                        cmdPrintReport2.Enabled = False
                        Button1.Enabled = False
                    End If
                End If
            Else
            End If

        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView1 for prenatal rows (myMCH 1) in the seven-column layout. For each remote row
    ''' it looks up the person in local m_person by the CID passed through Encode, and rows with no
    ''' match are skipped entirely. The matched PID serves only to fetch the address text. An
    ''' exception stops the loop and shows its message together with strSql and the last PID.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim txtIDList() As String = Nothing
        Dim tare As String
        Dim tReturn As String = ""
        Dim SKEY, strCID As String
        Dim item As ListViewItem
        Dim mySelect_edit As DataSet
        Dim tID As String = ""
        Dim Hcode As String = ""
        Dim status_af As String = ""
        Dim ssql As String = ""
        Dim wheres As String = ""
        Dim pwhere As String = ""
        Dim prefix As String = ""
        Dim mname As String = ""
        Dim prid As String = ""
        Dim carea As String = ""
        Dim cdoctor As String = ""
        Dim strSql As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    strCID = Encode(.Item("CID"))
                    ' Only local people with TYPEAREA other than '4', DISCHARGE '9' and STATUS_AF
                    ' other than '8' qualify. When several match, the first row's PID is used.
                    mySelect_edit = ClsBusiness.Lc_Business.SELECT_TABLE((" CID,PID "), " m_person ", " WHERE TYPEAREA <> '4' AND DISCHARGE = '9' AND STATUS_AF <> '8' AND CID = '" & SqlText(strCID) & "' ")
                    If mySelect_edit.Tables(0).Rows.Count > 0 Then
                        prid = CType(mySelect_edit.Tables(0).Rows(0).Item("PID"), String)
                        ' ROWID becomes the item text, which is SubItems(0). It is followed by CID
                        ' at 1, full name at 2, address at 3 and GRAVIDA at 4.
                        item = ListView1.Items.Add(.Item("ROWID"))
                        item.SubItems.Add(.Item("CID"))
                        item.SubItems.Add(.Item("NAME") & " " & .Item("LNAME"))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(prid))

                        item.SubItems.Add(.Item("GRAVIDA"))
                        ' D_UPDATE is read as yyyyMMddHHmmss with 543 added to its first four
                        ' digits before parsing. For example, 20240301093000 becomes
                        ' 25670301093000, is parsed with the current culture and is shown as d MMM
                        ' yyyy HH:mm:ss. A value shorter than 14 characters makes Substring throw,
                        ' which ends the whole fill through the Catch.
                        item.SubItems.Add(Date.ParseExact(CDbl(.Item("D_UPDATE").ToString.Substring(0, 4)) + 543 & .Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        item.SubItems.Add(.Item("PROVIDER"))
                        ' Even-indexed items get a MintCream background. The stripes follow
                        ' visible position, so skipped source rows do not break the pattern.
                        If item.Index Mod 2 = 0 Then
                            item.BackColor = Color.MintCream
                        End If
                        If item.Index Mod 2 = 0 Then
                            item.BackColor = Color.MintCream
                        End If
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & strSql & prid, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills ListView1 for ANC rows (myMCH 2) in the ten-column layout, with the same m_person
    ''' filter and skip rule as DisplayData2. An empty date or a NULL remark still adds an empty
    ''' cell, so every later position stays aligned with Load's columns.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim txtIDList() As String = Nothing
        Dim tare As String
        Dim tReturn As String = ""
        Dim SKEY, strCID As String
        Dim item As ListViewItem
        Dim mySelect_edit As DataSet
        Dim tID As String = ""
        Dim Hcode As String = ""
        Dim status_af As String = ""
        Dim ssql As String = ""
        Dim wheres As String = ""
        Dim pwhere As String = ""
        Dim prefix As String = ""
        Dim mname As String = ""
        Dim prid As String = ""
        Dim carea As String = ""
        Dim cdoctor As String = ""
        Dim strSql As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    strCID = Encode(.Item("CID"))
                    mySelect_edit = ClsBusiness.Lc_Business.SELECT_TABLE((" CID,PID "), " m_person ", " WHERE TYPEAREA <> '4' AND DISCHARGE = '9' AND STATUS_AF <> '8' AND CID = '" & SqlText(strCID) & "' ")
                    If mySelect_edit.Tables(0).Rows.Count > 0 Then
                        prid = CType(mySelect_edit.Tables(0).Rows(0).Item("PID"), String)
                        item = ListView1.Items.Add(.Item("ROWID"))
                        item.SubItems.Add(.Item("CID"))
                        item.SubItems.Add(.Item("NAME") & " " & .Item("LNAME"))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(prid))

                        item.SubItems.Add(.Item("GRAVIDA"))
                        ' A non-empty DATE_SERV is read as yyyyMMdd with 543 added to the year
                        ' (20240115 becomes 25670115) and shown as d MMM yyyy. An empty one still
                        ' adds a subitem, so GA stays at 6 and the record time at 8.
                        If .Item("DATE_SERV") <> "" Then
                            item.SubItems.Add(Date.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            item.SubItems.Add("")
                        End If

                        item.SubItems.Add(.Item("GA"))
                        ' A NULL REMARK becomes an empty cell, keeping position 7 filled for
                        ' cmdPrintReport2_Click, which appends it under the address.
                        If IsDBNull(.Item("REMARK")) = False Then
                            item.SubItems.Add(.Item("REMARK"))
                        Else
                            item.SubItems.Add("")
                        End If
                        ' Record time goes to position 8 and provider to 9, the positions
                        ' cmdPrintReport2_Click reads for FIELD6 and FIELD7.
                        item.SubItems.Add(Date.ParseExact(CDbl(.Item("D_UPDATE").ToString.Substring(0, 4)) + 543 & .Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        item.SubItems.Add(.Item("PROVIDER"))
                        If item.Index Mod 2 = 0 Then
                            item.BackColor = Color.MintCream
                        End If
                        If item.Index Mod 2 = 0 Then
                            item.BackColor = Color.MintCream
                        End If
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & strSql & prid, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills ListView1 for labor and newborn rows (myMCH 3 and 4), with the same layout and skip
    ''' rule as DisplayData3. The differences are that the first name comes from FNAME and the date
    ''' column from BDATE.
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)
        Dim txtIDList() As String = Nothing
        Dim tare As String
        Dim tReturn As String = ""
        Dim SKEY, strCID As String
        Dim item As ListViewItem
        Dim mySelect_edit As DataSet
        Dim tID As String = ""
        Dim Hcode As String = ""
        Dim status_af As String = ""
        Dim ssql As String = ""
        Dim wheres As String = ""
        Dim pwhere As String = ""
        Dim prefix As String = ""
        Dim mname As String = ""
        Dim prid As String = ""
        Dim carea As String = ""
        Dim cdoctor As String = ""
        Dim strSql As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    strCID = Encode(.Item("CID"))
                    mySelect_edit = ClsBusiness.Lc_Business.SELECT_TABLE((" CID,PID "), " m_person ", " WHERE TYPEAREA <> '4' AND DISCHARGE = '9' AND STATUS_AF <> '8' AND CID = '" & SqlText(strCID) & "' ")
                    If mySelect_edit.Tables(0).Rows.Count > 0 Then
                        prid = CType(mySelect_edit.Tables(0).Rows(0).Item("PID"), String)
                        item = ListView1.Items.Add(.Item("ROWID"))
                        item.SubItems.Add(.Item("CID"))
                        ' This routine reads FNAME, not NAME as the other two fill routines do.
                        item.SubItems.Add(.Item("FNAME") & " " & .Item("LNAME"))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(prid))

                        item.SubItems.Add(.Item("GRAVIDA"))
                        ' BDATE is read as yyyyMMdd with the same 543 shift on the year; an empty
                        ' value gives an empty cell.
                        If .Item("BDATE") <> "" Then
                            item.SubItems.Add(Date.ParseExact(CDbl(.Item("BDATE").ToString.Substring(0, 4)) + 543 & .Item("BDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            item.SubItems.Add("")
                        End If
                        item.SubItems.Add(.Item("GA"))
                        If IsDBNull(.Item("REMARK")) = False Then
                            item.SubItems.Add(.Item("REMARK"))
                        Else
                            item.SubItems.Add("")
                        End If
                        item.SubItems.Add(Date.ParseExact(CDbl(.Item("D_UPDATE").ToString.Substring(0, 4)) + 543 & .Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        item.SubItems.Add(.Item("PROVIDER"))
                        If item.Index Mod 2 = 0 Then
                            item.BackColor = Color.MintCream
                        End If
                        If item.Index Mod 2 = 0 Then
                            item.BackColor = Color.MintCream
                        End If
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & strSql & prid, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Accepts each checked row after a Yes/No confirmation. The remote row is found by the ROWID
    ''' in SubItems(0). If it exists, it is marked STATUS_AF '1' with this unit's code, the user's
    ''' name, an accept time and the encoded CID, and then the matching copy routine writes local
    ''' records. The list is reloaded at the end, so accepted rows drop out of the RadioButton1
    ''' view.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim strMySql() As String
        If MessageBox.Show("ระบบจะทำการตรวจสอบว่าในหน่วยบริการมีข้อมูลในแฟ้มดังกล่าวหรือไม่ ถ้าไม่มีระบบจะดึงข้อมูลจาก MyData มาเพิ่มให้ ซึ่งต้องทำการตรวจสอบข้อมูลอีกครั้งหลังจากนี้ และการกดรับข้อมูลจะทำให้หน่วยบริการอื่นไม่เห็นข้อมูลนี้อีก" & vbCrLf & "คุณต้องการบันทึกข้อมูลใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        For Each itm As ListViewItem In ListView1.Items
            Dim vDate1 As String = ""
            ' The accept time comes from MySQL_Sysdate with 543 subtracted from the first four
            ' characters and the next ten appended, so 25670301093000 becomes 20240301093000. It
            ' is recomputed for every item, checked or not.
            vDate1 = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            If itm.Checked = True Then
                ' The Encode result is written to cCID. The copy routines instead resolve the
                ' local PID from the unencoded CID they read from the remote row.
                Dim strCID As String = Encode(itm.SubItems(1).Text)
                If myMCH = "1" Then
                    Dim mySelect As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE(("ROWID"), "my_prenatal", " WHERE ROWID = '" & SqlText(itm.SubItems(0).Text) & "'  ")
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        ' The remote update runs before PRENATAL and is keyed on ROWID alone. If
                        ' the local copy then fails, the remote row stays accepted.
                        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("my_prenatal", " STATUS_AF = '1',HOSP_ACCEPT = '" & vHcode & "',USER_ACCEPT = '" & ClsBusiness.Lc_Business.SELECT_NAME_USERID(vUSERID) & "',DATE_ACCEPT = '" & vDate1 & "',cCID = '" & SqlText(strCID) & "'", " ROWID = '" & SqlText(itm.SubItems(0).Text) & "'")
                        Call PRENATAL(itm.SubItems(0).Text)
                    End If
                ElseIf myMCH = "2" Then
                    Dim mySelect As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE(("ROWID"), "my_anc", " WHERE ROWID = '" & SqlText(itm.SubItems(0).Text) & "'  ")
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("my_anc", " STATUS_AF = '1',HOSP_ACCEPT = '" & vHcode & "',USER_ACCEPT = '" & ClsBusiness.Lc_Business.SELECT_NAME_USERID(vUSERID) & "',DATE_ACCEPT = '" & vDate1 & "',cCID = '" & SqlText(strCID) & "'", " ROWID = '" & SqlText(itm.SubItems(0).Text) & "'")
                        Call ANC(itm.SubItems(0).Text)
                    End If
                ElseIf myMCH = "3" Then
                    Dim mySelect As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE(("ROWID"), "my_labor", " WHERE ROWID = '" & SqlText(itm.SubItems(0).Text) & "'  ")
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("my_labor", " STATUS_AF = '1',HOSP_ACCEPT = '" & vHcode & "',USER_ACCEPT = '" & ClsBusiness.Lc_Business.SELECT_NAME_USERID(vUSERID) & "',DATE_ACCEPT = '" & vDate1 & "',cCID = '" & SqlText(strCID) & "'", " ROWID = '" & SqlText(itm.SubItems(0).Text) & "'")
                    End If
                    ' LABOR is called even when the ROWID lookup found nothing. It then reads no
                    ' row and writes nothing.
                    Call LABOR(itm.SubItems(0).Text)
                Else
                    ' This branch covers myMCH 4 and any other value. my_newborn rows are marked
                    ' accepted, but no local table is written.
                    Dim mySelect As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE(("ROWID"), "my_newborn", " WHERE ROWID = '" & SqlText(itm.SubItems(0).Text) & "'  ")
                    If mySelect.Tables(0).Rows.Count > 0 Then
                        ClsBusinessEntity3.Lc_BusinessEntity3.Updatem_table("my_newborn", " STATUS_AF = '1',HOSP_ACCEPT = '" & vHcode & "',USER_ACCEPT = '" & ClsBusiness.Lc_Business.SELECT_NAME_USERID(vUSERID) & "',DATE_ACCEPT = '" & vDate1 & "',cCID = '" & SqlText(strCID) & "'", " ROWID = '" & SqlText(itm.SubItems(0).Text) & "'")
                    End If
                End If
            End If
        Next
        Cursor.Current = Cursors.WaitCursor
        ' Reloading reapplies the radio-button filter and rebuilds the list, the count label and
        ' the button states.
        Conntest()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies one remote my_prenatal row into local m_prenatal, unless local data already has a
    ''' pregnancy with the same encoded CID and GRAVIDA. LMP is stored as read, and EDC is derived
    ''' from it. The new row gets this unit's code, the current user, STATUS_AF '2' and a time from
    ''' MySQL_Sysdate shifted back by 543 years. The insert's success or failure is shown in a
    ''' message box, one per accepted row.
    ''' </summary>
    Private Sub PRENATAL(ByVal strID As String)
        Dim mySelect As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_prenatal ", " WHERE ROWID = '" & SqlText(strID) & "'")
        If mySelect.Tables(0).Rows.Count > 0 Then
            Dim xCID As String = Encode(mySelect.Tables(0).Rows(0).Item("CID"))
            ' The existence check joins m_person to m_prenatal and compares CID with the Encode
            ' result. The PID inserted below comes from SELECT_PID_CID on the raw CID.
            Dim mySelect_data = ClsBusiness.Lc_Business.SELECT_TABLE((" * "), " m_person A JOIN m_prenatal B ON(A.PID = B.PID) ", " WHERE CID = '" & SqlText(xCID) & "' AND GRAVIDA = '" & SqlText(mySelect.Tables(0).Rows(0).Item("GRAVIDA")) & "'")
            If mySelect_data.Tables(0).Rows.Count = 0 Then
                '3.m_prenatal
                Dim strPID = ClsBusiness.Lc_Business.SELECT_PID_CID(CType(mySelect.Tables(0).Rows(0).Item("CID"), String))
                Dim xgravida As String = CType(mySelect.Tables(0).Rows(0).Item("GRAVIDA"), String)
                Dim xLMP As String = CType(mySelect.Tables(0).Rows(0).Item("LMP"), String)
                ' EDC is LMP plus nine months and seven days. LMP 20240115 is parsed as 25670115,
                ' written as dd/MM/yyyy and read back by CDate, then moved to 15/10/2567 and
                ' 22/10/2567. After AddYears(-543) it is formatted as 20241022. These text round
                ' trips depend on the current culture reading dd/MM/yyyy and keeping the year
                ' digits as written.
                Dim tmpLMP As Date = Date.ParseExact(CDbl(mySelect.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4)) + 543 & mySelect.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                Dim xEDC As String = tmpLMP.ToString("dd/MM/yyyy")
                Dim LMP As Date = CDate(xEDC)
                Dim LMP1 As Date = LMP.AddMonths(9)
                Dim LMP2 As Date = LMP1.AddDays(7)
                xEDC = LMP2.ToString("dd/MM/yyyy")
                Dim LMP3 As Date = CDate(xEDC)
                Dim LMP4 As Date = LMP3.AddYears(-543)
                xEDC = LMP4.ToString("yyyyMMdd")
                ' CType of DBNull to String throws, so every one of these lab columns must be
                ' non-NULL for the insert to be reached.
                Dim xVDRL_RESULT As String = CType(mySelect.Tables(0).Rows(0).Item("VDRL_RESULT"), String)
                Dim xHB_RESULT As String = CType(mySelect.Tables(0).Rows(0).Item("HB_RESULT"), String)
                Dim xHIV_RESULT As String = CType(mySelect.Tables(0).Rows(0).Item("HIV_RESULT"), String)
                Dim xDATE_HCT As String = CType(mySelect.Tables(0).Rows(0).Item("DATE_HCT"), String)
                Dim xHCT_RESULT As String = CType(mySelect.Tables(0).Rows(0).Item("HCT_RESULT"), String)
                Dim xTHALASSEMIA As String = CType(mySelect.Tables(0).Rows(0).Item("THALASSEMIA"), String)
                ' D_UPDATE uses the same minus-543 shift on MySQL_Sysdate as the accept time in
                ' Button1_Click.
                Dim xD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Try
                    ' The fourteen column names and fourteen values are positional, so any added
                    ' column needs its value at the same place in the second argument.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,USER_REC,STATUS_AF)",
                    "'" & vHcode & "','" & SqlText(strPID) & "','" & SqlText(xgravida) & "','" & SqlText(xLMP) & "','" & SqlText(xEDC) & "','" & SqlText(xVDRL_RESULT) & "','" & SqlText(xHB_RESULT) & "','" & SqlText(xHIV_RESULT) & "','" & SqlText(xDATE_HCT) & "','" & SqlText(xHCT_RESULT) & "','" & SqlText(xTHALASSEMIA) & "','" & xD_UPDATE & "','" & vUSERID & "','2'")
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies one remote my_anc row into local m_anc. If local data has no pregnancy with this CID
    ''' and GRAVIDA, it first copies the matching my_prenatal row, using the same steps and EDC rule
    ''' as PRENATAL. The visit is still inserted when my_prenatal has no such row. The m_anc insert
    ''' is skipped when a row with the same PID, GRAVIDA and DATE_SERV exists, so accepting the same
    ''' visit twice adds nothing.
    ''' </summary>
    Private Sub ANC(ByVal strID As String)
        Dim mySelect As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_anc ", " WHERE ROWID = '" & SqlText(strID) & "'")
        If mySelect.Tables(0).Rows.Count > 0 Then
            Dim xCID As String = Encode(mySelect.Tables(0).Rows(0).Item("CID"))
            Dim xGRAVIDA = mySelect.Tables(0).Rows(0).Item("GRAVIDA")
            ' The PID is resolved from the raw remote CID before any insert. The duplicate check
            ' and the m_anc row therefore use it whether or not the prenatal copy ran.
            Dim strPID = ClsBusiness.Lc_Business.SELECT_PID_CID(CType(mySelect.Tables(0).Rows(0).Item("CID"), String))
            Dim xDATE_SERV = mySelect.Tables(0).Rows(0).Item("DATE_SERV")
            Dim mySelect_data = ClsBusiness.Lc_Business.SELECT_TABLE((" * "), " m_person A JOIN m_prenatal B ON(A.PID = B.PID) ", " WHERE CID = '" & SqlText(xCID) & "' AND GRAVIDA = '" & SqlText(xGRAVIDA) & "'")
            If mySelect_data.Tables(0).Rows.Count = 0 Then
                ' my_prenatal
                Dim strMy_prenatal As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_prenatal " _
                                                                            , " WHERE  CID = '" & SqlText(mySelect.Tables(0).Rows(0).Item("CID")) & "' AND GRAVIDA = '" & SqlText(xGRAVIDA) & "'")
                If strMy_prenatal.Tables(0).Rows.Count > 0 Then
                    Dim xCPID As String = ClsBusiness.Lc_Business.SELECT_PID_CID(CType(strMy_prenatal.Tables(0).Rows(0).Item("CID"), String))
                    Dim xgravida1 As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("GRAVIDA"), String)
                    Dim xLMP As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("LMP"), String)
                    Dim tmpLMP As Date = Date.ParseExact(CDbl(strMy_prenatal.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4)) + 543 & strMy_prenatal.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Dim xEDC As String = tmpLMP.ToString("dd/MM/yyyy")
                    Dim LMP As Date = CDate(xEDC)
                    Dim LMP1 As Date = LMP.AddMonths(9)
                    Dim LMP2 As Date = LMP1.AddDays(7)
                    xEDC = LMP2.ToString("dd/MM/yyyy")
                    Dim LMP3 As Date = CDate(xEDC)
                    Dim LMP4 As Date = LMP3.AddYears(-543)
                    xEDC = LMP4.ToString("yyyyMMdd")
                    Dim xVDRL_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("VDRL_RESULT"), String)
                    Dim xHB_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("HB_RESULT"), String)
                    Dim xHIV_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("HIV_RESULT"), String)
                    Dim xDATE_HCT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("DATE_HCT"), String)
                    Dim xHCT_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("HCT_RESULT"), String)
                    Dim xTHALASSEMIA As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("THALASSEMIA"), String)
                    Dim xD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Try
                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,USER_REC,STATUS_AF)",
                       "'" & vHcode & "','" & SqlText(xCPID) & "','" & SqlText(xgravida1) & "','" & SqlText(xLMP) & "','" & SqlText(xEDC) & "','" & SqlText(xVDRL_RESULT) & "','" & SqlText(xHB_RESULT) & "','" & SqlText(xHIV_RESULT) & "','" & SqlText(xDATE_HCT) & "','" & SqlText(xHCT_RESULT) & "','" & SqlText(xTHALASSEMIA) & "','" & xD_UPDATE & "','" & vUSERID & "','2'")
                        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
            '4.m_anc
            Dim myanc = ClsBusiness.Lc_Business.SELECT_TABLE((" * "), " m_anc ", " WHERE PID = '" & SqlText(strPID) & "' AND GRAVIDA = '" & SqlText(xGRAVIDA) & "' AND DATE_SERV = '" & SqlText(xDATE_SERV) & "'")
            If myanc.Tables(0).Rows.Count = 0 Then
                Dim xgravida1 As String = CType(xGRAVIDA, String)
                ' ANCNO is whatever CheckANCNO returns for this GA. SEQ is written empty, and
                ' ANCPLACE takes the remote row's HOSPCODE, while the new row's HOSPCODE is this
                ' unit's vHcode.
                Dim GA As String = mySelect.Tables(0).Rows(0).Item("GA")
                Dim anc_check_anc As String
                anc_check_anc = CheckANCNO(GA)
                Dim xPROVIDER As String = vPROVIDER_ID
                Dim xD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Dim xANCRESULT As String = CType(mySelect.Tables(0).Rows(0).Item("ANCRESULT"), String)
                Dim xHOSPCODE As String = CType(mySelect.Tables(0).Rows(0).Item("HOSPCODE"), String)
                ' This insert has no Try and shows no message. An exception here leaves ANC for
                ' its caller, and the remote row has already been marked accepted.
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)",
                                                                            "'" & vHcode & "','" & SqlText(strPID) & "','','" & SqlText(xDATE_SERV) & "','" & SqlText(xgravida1) & "','" & SqlText(anc_check_anc) & "','" & SqlText(GA) & "','" & SqlText(xANCRESULT) & "','" & SqlText(xHOSPCODE) & "','" & xPROVIDER & "','" & xD_UPDATE & "','" & vUSERID & "','2'")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies one remote my_labor row into local m_labor. As in ANC, it first copies the matching
    ''' my_prenatal row into m_prenatal when local data lacks the pregnancy. The labor insert is
    ''' skipped when m_labor already holds the same PID and GRAVIDA, which keeps one delivery record
    ''' per pregnancy.
    ''' </summary>
    Private Sub LABOR(ByVal strID As String)
        Dim mySelect As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_labor ", " WHERE ROWID = '" & SqlText(strID) & "'")
        If mySelect.Tables(0).Rows.Count > 0 Then
            Dim xCID As String = Encode(mySelect.Tables(0).Rows(0).Item("CID"))
            Dim xGRAVIDA = mySelect.Tables(0).Rows(0).Item("GRAVIDA")
            Dim strPID = ClsBusiness.Lc_Business.SELECT_PID_CID(CType(mySelect.Tables(0).Rows(0).Item("CID"), String))
            Dim mySelect_data = ClsBusiness.Lc_Business.SELECT_TABLE((" * "), " m_person A JOIN m_prenatal B ON(A.PID = B.PID) ", " WHERE CID = '" & SqlText(xCID) & "' AND GRAVIDA = '" & SqlText(xGRAVIDA) & "'")
            If mySelect_data.Tables(0).Rows.Count = 0 Then
                ' my_prenatal
                Dim strMy_prenatal As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE((" * "), " my_prenatal " _
                                                                            , " WHERE  CID = '" & SqlText(mySelect.Tables(0).Rows(0).Item("CID")) & "' AND GRAVIDA = '" & SqlText(xGRAVIDA) & "'")
                If strMy_prenatal.Tables(0).Rows.Count > 0 Then
                    Dim xCPID As String = ClsBusiness.Lc_Business.SELECT_PID_CID(CType(strMy_prenatal.Tables(0).Rows(0).Item("CID"), String))
                    Dim xgravida1 As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("GRAVIDA"), String)
                    Dim xLMP As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("LMP"), String)
                    Dim tmpLMP As Date = Date.ParseExact(CDbl(strMy_prenatal.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4)) + 543 & strMy_prenatal.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Dim xEDC As String = tmpLMP.ToString("dd/MM/yyyy")
                    Dim LMP As Date = CDate(xEDC)
                    Dim LMP1 As Date = LMP.AddMonths(9)
                    Dim LMP2 As Date = LMP1.AddDays(7)
                    xEDC = LMP2.ToString("dd/MM/yyyy")
                    Dim LMP3 As Date = CDate(xEDC)
                    Dim LMP4 As Date = LMP3.AddYears(-543)
                    xEDC = LMP4.ToString("yyyyMMdd")
                    Dim xVDRL_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("VDRL_RESULT"), String)
                    Dim xHB_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("HB_RESULT"), String)
                    Dim xHIV_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("HIV_RESULT"), String)
                    Dim xDATE_HCT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("DATE_HCT"), String)
                    Dim xHCT_RESULT As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("HCT_RESULT"), String)
                    Dim xTHALASSEMIA As String = CType(strMy_prenatal.Tables(0).Rows(0).Item("THALASSEMIA"), String)
                    Dim xD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Try
                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,USER_REC,STATUS_AF)",
                       "'" & vHcode & "','" & SqlText(xCPID) & "','" & SqlText(xgravida1) & "','" & SqlText(xLMP) & "','" & SqlText(xEDC) & "','" & SqlText(xVDRL_RESULT) & "','" & SqlText(xHB_RESULT) & "','" & SqlText(xHIV_RESULT) & "','" & SqlText(xDATE_HCT) & "','" & SqlText(xHCT_RESULT) & "','" & SqlText(xTHALASSEMIA) & "','" & xD_UPDATE & "','" & vUSERID & "','2'")
                        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
            '5.m_labor
            Dim mylabor = ClsBusiness.Lc_Business.SELECT_TABLE((" * "), " m_labor ", " WHERE PID = '" & SqlText(strPID) & "' AND GRAVIDA = '" & SqlText(xGRAVIDA) & "'")
            If mylabor.Tables(0).Rows.Count = 0 Then
                Dim xBDATE = CType(mySelect.Tables(0).Rows(0).Item("BDATE"), String)
                Dim xGA = CType(mySelect.Tables(0).Rows(0).Item("GA"), String)
                Dim xBRESULT = CType(mySelect.Tables(0).Rows(0).Item("BRESULT"), String)
                Dim xBPLACE = CType(mySelect.Tables(0).Rows(0).Item("BPLACE"), String)
                Dim xBHOSP = CType(mySelect.Tables(0).Rows(0).Item("BHOSP"), String)
                Dim xBTYPE = CType(mySelect.Tables(0).Rows(0).Item("BTYPE"), String)
                Dim xBDOCTOR = CType(mySelect.Tables(0).Rows(0).Item("BDOCTOR"), String)
                Dim xLBORN = CType(mySelect.Tables(0).Rows(0).Item("LBORN"), String)
                Dim xSBORN = CType(mySelect.Tables(0).Rows(0).Item("SBORN"), String)
                Dim xD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Dim xLMP As String = CType(mySelect.Tables(0).Rows(0).Item("LMP"), String)
                ' EDC here comes from the LMP on the my_labor row itself, by the same
                ' nine-months-plus-seven-days steps traced in PRENATAL, not from the prenatal row
                ' copied above.
                Dim tmpLMP As Date = Date.ParseExact(CDbl(mySelect.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4)) + 543 & mySelect.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                Dim xEDC As String = tmpLMP.ToString("dd/MM/yyyy")
                Dim LMP As Date = CDate(xEDC)
                Dim LMP1 As Date = LMP.AddMonths(9)
                Dim LMP2 As Date = LMP1.AddDays(7)
                xEDC = LMP2.ToString("dd/MM/yyyy")
                Dim LMP3 As Date = CDate(xEDC)
                Dim LMP4 As Date = LMP3.AddYears(-543)
                xEDC = LMP4.ToString("yyyyMMdd")
                Try
                    ' Sixteen columns and sixteen values in the same order. The birth fields pass
                    ' through as read from my_labor, and each must be non-NULL for the casts above
                    ' to succeed.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,USER_REC,STATUS_AF)",
                    "'" & vHcode & "','" & SqlText(strPID) & "','" & SqlText(xGRAVIDA) & "','" & SqlText(xLMP) & "','" & SqlText(xEDC) & "','" & SqlText(xBDATE) & "','" & SqlText(xBRESULT) & "','" & SqlText(xBPLACE) & "','" & SqlText(xBHOSP) & "','" & SqlText(xBTYPE) & "','" & SqlText(xBDOCTOR) & "','" & SqlText(xLBORN) & "','" & SqlText(xSBORN) & "','" & xD_UPDATE & "','" & vUSERID & "','2'")
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Either radio button reloads the list with its status filter. Handling Click means the query
    ''' runs on user clicks, not when Checked is set in code.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Conntest()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Conntest()
    End Sub

    ''' <summary>
    ''' Prints the rows currently shown in ListView1, not the query result, so rows skipped by
    ''' DisplayData are left out and check boxes play no part. Each ListView row becomes one
    ''' DataTable row of twelve string columns, of which FIELD1 to FIELD7 are filled. FIELD1 repeats
    ''' the same title and unit name on every row.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim DT As New DataTable
        DT.Clear()

        Dim DC1 As DataColumn
        Dim DC2 As DataColumn
        Dim DC3 As DataColumn
        Dim DC4 As DataColumn
        Dim DC5 As DataColumn
        Dim DC6 As DataColumn
        Dim DC7 As DataColumn
        Dim DC8 As DataColumn
        Dim DC9 As DataColumn
        Dim DC10 As DataColumn
        Dim DC11 As DataColumn
        Dim DC12 As DataColumn
        ' These column names are what the local report sees through the data source named
        ' DataSet20F below.
        DC1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        DC2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        DC3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        DC4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        DC5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        DC6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        DC7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        DC8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        DC9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        DC10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        DC11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        DC12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        DT.Columns.Add(DC1)
        DT.Columns.Add(DC2)
        DT.Columns.Add(DC3)
        DT.Columns.Add(DC4)
        DT.Columns.Add(DC5)
        DT.Columns.Add(DC6)
        DT.Columns.Add(DC7)
        DT.Columns.Add(DC8)
        DT.Columns.Add(DC9)
        DT.Columns.Add(DC10)
        DT.Columns.Add(DC11)
        DT.Columns.Add(DC12)
        'LOOP MYDATA TABLE For Adding Data To DataTable 
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' dsRpt is emptied on each pass, so after the loop the newly built DT is its only
            ' table and Tables(0) below refers to it.
            dsRpt.Tables.Clear()
            Dim DR As DataRow
            DR = DT.NewRow()
            If myMCH = "1" Then
                ' The title is followed by the unit name from SELECT_NAME_HCODE, with one prefix
                ' text replaced by a longer form. This lookup runs once per row.
                DR("FIELD1") = "รายงานแสดงรายชื่อหญิงตั้งครรภ์ในเขตรับผิดชอบ" & vbCrLf & "" & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' In the prenatal layout, FIELD2 to FIELD7 take CID, name, address, GRAVIDA,
                ' record time and provider from SubItems 1 to 6.
                DR("FIELD2") = ListView1.Items(i).SubItems(1).Text
                DR("FIELD3") = ListView1.Items(i).SubItems(2).Text
                DR("FIELD4") = ListView1.Items(i).SubItems(3).Text
                DR("FIELD5") = ListView1.Items(i).SubItems(4).Text
                DR("FIELD6") = ListView1.Items(i).SubItems(5).Text
                DR("FIELD7") = ListView1.Items(i).SubItems(6).Text
            ElseIf myMCH = "2" Then
                DR("FIELD1") = "รายงานแสดงรายชื่อการฝากครรภ์ในเขตรับผิดชอบ" & vbCrLf & "" & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                DR("FIELD2") = ListView1.Items(i).SubItems(1).Text
                DR("FIELD3") = ListView1.Items(i).SubItems(2).Text
                ' In the ten-column layouts, the remark at SubItems 7 is appended under the
                ' address after a label. FIELD6 and FIELD7 take record time and provider from
                ' SubItems 8 and 9, so the date and GA columns are not printed.
                DR("FIELD4") = ListView1.Items(i).SubItems(3).Text & vbCrLf & "หมายเหตุ" & ListView1.Items(i).SubItems(7).Text
                DR("FIELD5") = ListView1.Items(i).SubItems(4).Text
                DR("FIELD6") = ListView1.Items(i).SubItems(8).Text
                DR("FIELD7") = ListView1.Items(i).SubItems(9).Text
            ElseIf myMCH = "3" Then
                DR("FIELD1") = "รายงานแสดงรายชื่อหญิงตั้งครรภ์ที่คลอดในเขตรับผิดชอบ" & vbCrLf & "" & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                DR("FIELD2") = ListView1.Items(i).SubItems(1).Text
                DR("FIELD3") = ListView1.Items(i).SubItems(2).Text
                DR("FIELD4") = ListView1.Items(i).SubItems(3).Text & vbCrLf & "หมายเหตุ" & ListView1.Items(i).SubItems(7).Text
                DR("FIELD5") = ListView1.Items(i).SubItems(4).Text
                DR("FIELD6") = ListView1.Items(i).SubItems(8).Text
                DR("FIELD7") = ListView1.Items(i).SubItems(9).Text
            ElseIf myMCH = "4" Then
                DR("FIELD1") = "รายงานแสดงรายชื่อเด็กแรกคลอดในเขตรับผิดชอบ" & vbCrLf & "" & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                DR("FIELD2") = ListView1.Items(i).SubItems(1).Text
                DR("FIELD3") = ListView1.Items(i).SubItems(2).Text
                DR("FIELD4") = ListView1.Items(i).SubItems(3).Text & vbCrLf & "หมายเหตุ" & ListView1.Items(i).SubItems(7).Text
                DR("FIELD5") = ListView1.Items(i).SubItems(4).Text
                DR("FIELD6") = ListView1.Items(i).SubItems(8).Text
                DR("FIELD7") = ListView1.Items(i).SubItems(9).Text
            End If
            DT.Rows.Add(DR)
        Next
        dsRpt.Tables.Add(DT)
        Dim RptNew = New frmReportView()
        Dim rpa As ReportParameter = New ReportParameter("RateId")
        ' The report definition is loaded from a Reports folder under the application's startup
        ' path.
        RptNew.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLaborOnline.rdlc"
        RptNew.ReportViewer1.LocalReport.DataSources.Clear()
        ' The DataSources list was cleared just above, so this reused source, renamed and pointed
        ' at the new table, is the only one attached.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        RptNew.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is fully prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            RptNew.ShowDialog()
        End If
    End Sub

End Class
