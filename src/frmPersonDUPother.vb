' Finds people registered at the current unit (vHcode) who are also registered at other units, and
' lists them. Registered means TYPEAREA 1 or 3 and DISCHARGE 9. Matching CID/HOSPCODE pairs are
' pulled through ClsBusiness3 and staged in the local my_person table. ShowData1 then shows a
' count per other unit in ListView1, and clicking a unit runs Showdata, which lists its people in
' ListView2. Load starts Timer1, whose tick tests the row '01' connection to enable cmdOnline.
' cmdOnline refills my_person, then contest2 switches ClsDataAccess3 to row '02' and appends its
' matches. DisplayData2 fills dsRpt, which cmdPrintReport1 hands to the report viewer.
Imports Microsoft.Reporting.WinForms
Public Class frmPersonDUPother
    ''' <summary>
    ''' Unit code of the ListView1 row last clicked; Showdata filters the person list by it.
    ''' </summary>
    Dim tmpHCODE As String = ""
    ''' <summary>
    ''' Set by DisplayData2 to hold a single table of report rows; cmdPrintReport1 does nothing
    ''' while it has no table.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpAll As Integer = 0
    ''' <summary>
    ''' The same data source object is reused on every print; its Name and value are set again
    ''' before each add.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource()
#Region "Funtion else"
    Private Sub frmPersonDUPother_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing stays off until a listing returns rows.
        cmdPrintReport1.Enabled = False
        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่ซ้ำ", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
        End With
        With ListView1
            .View = View.Details
            .GridLines = True
        End With
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ซ้ำ", 200, HorizontalAlignment.Left)
        End With
        With ListView2
            .View = View.Details
            .GridLines = True
        End With

        ' The connection test and the first listing run from Timer1_Tick rather than here, so they
        ' start only after Load returns.
        Timer1.Enabled = True
    End Sub
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim vHost As String = ""
        Dim vUser As String = ""
        Dim vPass As String = ""
        Dim vPort As String = ""
        Dim vDB As String = ""

        ' Only config row '01' is read. With no such row, the ClsDataAccess3 settings, cmdOnline
        ' and Timer1 are all left as they were.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            vHost = ds.Tables(0).Rows(0).Item("HOST")
            vUser = ds.Tables(0).Rows(0).Item("USERNAME")
            vPass = ds.Tables(0).Rows(0).Item("PASSWORD")
            vPort = ds.Tables(0).Rows(0).Item("PORT")
            vDB = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = vHost
            ClsDataAccess3.G_DBPortServer3 = vPort
            ClsDataAccess3.G_DBUserName3 = vUser
            ClsDataAccess3.G_DBPassword3 = vPass
            ClsDataAccess3.G_DBName3 = vDB

            ' Either outcome stops Timer1, and cmdOnline is enabled only when getDB_Conn_db3
            ' returns True. An exception counts as a failed connection.
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    cmdOnline.Enabled = True
                    Timer1.Enabled = False
                Else
                    cmdOnline.Enabled = False
                    Timer1.Enabled = False
                End If
            Catch ex As Exception
                cmdOnline.Enabled = False
                Timer1.Enabled = False
            End Try

        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub contest2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim vHost As String = ""
        Dim vUser As String = ""
        Dim vPass As String = ""
        Dim vPort As String = ""
        Dim vDB As String = ""

        ' Same steps as contest but for config row '02'. After this runs, the ClsDataAccess3
        ' settings stay pointed at row '02', because contest is only called from Timer1_Tick.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
        If ds.Tables(0).Rows.Count > 0 Then
            vHost = ds.Tables(0).Rows(0).Item("HOST")
            vUser = ds.Tables(0).Rows(0).Item("USERNAME")
            vPass = ds.Tables(0).Rows(0).Item("PASSWORD")
            vPort = ds.Tables(0).Rows(0).Item("PORT")
            vDB = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = vHost
            ClsDataAccess3.G_DBPortServer3 = vPort
            ClsDataAccess3.G_DBUserName3 = vUser
            ClsDataAccess3.G_DBPassword3 = vPass
            ClsDataAccess3.G_DBName3 = vDB

            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    Dim ds3 As DataSet
                    Dim i As Integer
                    ' Picks rows at other units whose CID also appears, registered, at vHcode. For
                    ' example, if CID X is registered at vHcode and at units B and C, this returns
                    ' (X,B) and (X,C). It never returns (X,vHcode).
                    ds3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,HOSPCODE", "m_person ", " WHERE  HOSPCODE <> '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND DISCHARGE = '9' AND CID IN(SELECT CID FROM m_person WHERE  HOSPCODE  = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND DISCHARGE = '9') ")
                    If ds3.Tables(0).Rows.Count > 0 Then
                        For i = 0 To ds3.Tables(0).Rows.Count - 1
                            ' my_person is not truncated here, so these pairs are added to
                            ' whatever cmdOnline has just inserted.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_person (CID,HOSPCODE)", "'" & SqlText(ds3.Tables(0).Rows(i).Item("CID")) & "','" & SqlText(ds3.Tables(0).Rows(i).Item("HOSPCODE")) & "'")
                        Next
                        ' This refreshes only the person list for tmpHCODE. The per-unit counts in
                        ' ListView1 pick up these rows only when ShowData1 runs again.
                        Call Showdata()
                    Else
                        MessageBox.Show("ไม่มีข้อมูลจาก MyData ตัวที่ 2", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            Catch ex As Exception

            End Try

        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a '...' literal. For
    ''' example, O'Neil becomes O''Neil and a\b becomes a\\b. Convert.ToString turns Nothing and
    ''' DBNull into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
#End Region

#Region "Display"
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        ' Re-reads the counts from local my_person without contacting either remote source.
        Call ShowData1()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData1()
        Dim ds As DataSet
        ' Joins local people to the staged pairs by CID and skips STATUS_AF '8'. It counts rows
        ' per other unit, largest count first.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.HOSPCODE,COUNT(*) AS m_COUNT", "m_person A JOIN my_person B ON(A.CID = B.CID) ", " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND A.STATUS_AF <> '8'  GROUP BY B.HOSPCODE ORDER BY COUNT(*) DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData1(ds)
            ' This label counts units, not people. Three units with 12, 5 and 1 matches show 3
            ' here.
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    Private Sub DisplayData1(ByVal ds As DataSet)
        Dim aryTemp() As String = Nothing

        Dim pcode As String = ""
        Dim p1 As String = ""

        '--Start
        Dim c1, c2, c3, c4, c5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15 As DataColumn
        Dim row, rowN As DataRow
        Dim dt As DataTable

        Dim s As String = ""
        Dim k As Integer = 0
        Dim StrCOUNT As String
        Dim pid, hn, cid, pname, address, hname, yy As String
        pid = ""
        hn = ""
        cid = ""
        pname = ""
        address = ""
        hname = ""
        yy = ""
        dt = New DataTable
        dt.Clear()

        ' Add the columns to the datatable
        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        c5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)

        k = 0
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            ' Each result row becomes one list line holding the unit code, the unit name looked up
            ' by SELECT_NAME_HOSPITAL, and the formatted count. k adds up the raw counts.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                Dim itmx As ListViewItem = ListView1.Items.Add(row.Item("HOSPCODE"))

                itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(row.Item("HOSPCODE")))

                itmx.SubItems.Add(CInt(row.Item("M_COUNT")).ToString("#,##0"))
                k = k + CInt(row.Item("M_COUNT"))

                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If
            Next
            ' A total line is appended after the units. Counts of 12, 5 and 1 give a total line of
            ' 18, shown in the count column under the label รวม.
            Dim itmx2 As ListViewItem = ListView1.Items.Add("")
            itmx2.SubItems.Add("รวม")
            itmx2.SubItems.Add(k.ToString("#,##0"))

            ListView1.EndUpdate()
        Catch exf As Exception
            MessageBox.Show(exf.Message + s + StrCOUNT, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' Lists the person rows staged for the clicked unit only. tmpHCODE passes through SqlText
        ' before it goes into the literal.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,A.CID,PRENAME,NAME,LNAME,B.HOSPCODE", "m_person A JOIN my_person B ON(A.CID = B.CID) ", " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND A.STATUS_AF <> '8' AND B.HOSPCODE = '" & SqlText(tmpHCODE) & "' ORDER BY B.HOSPCODE")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)

            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
            ' An empty result clears the list and warns, but dsRpt keeps its last table. Print
            ' stays disabled until a later listing finds rows.
            MessageBox.Show("ไม่มีข้อมูลประชากรซ้ำซ้อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim aryTemp() As String = Nothing

        Dim pcode As String = ""
        Dim p1 As String = ""

        '--Start
        Dim c1, c2, c3, c4, c5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15 As DataColumn
        Dim row, rowN As DataRow
        Dim dt As DataTable

        Dim s As String = ""
        Dim StrCOUNT As String
        Dim pid, hn, cid, pname, address, hname, fullname As String
        pid = ""
        hn = ""
        cid = ""
        pname = ""
        address = ""
        hname = ""
        fullname = ""
        dt = New DataTable
        dt.Clear()

        ' Add the columns to the datatable
        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        c5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            ' Each source row produces both a ListView2 line and a parallel report row. Only
            ' FIELD1 to FIELD8 are filled, so FIELD9 to FIELD15 stay null.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' The clear runs on every pass. dsRpt gets this call's table only after the loop
                ' finishes, so an exception mid-loop leaves dsRpt empty and printing exits early.
                dsRpt.Tables.Clear()

                rowN = dt.NewRow()

                Dim itmx As ListViewItem = ListView2.Items.Add(row.Item("PID"))

                ' A null HN shows '-' in the list, but FIELD4 takes the raw HN, so the report
                ' keeps it null.
                If Not (IsDBNull(row!HN)) Then
                    itmx.SubItems.Add(row!HN)
                Else
                    itmx.SubItems.Add("-")
                End If
                If Not (IsDBNull(row!CID)) Then
                    Try
                        ' The CID is decoded once for the list and again for the report. If
                        ' decoding throws, the list shows an error text and the report CID is
                        ' blank.
                        itmx.SubItems.Add(Decode(row.Item("CID")))
                        cid = Decode(row.Item("CID"))
                    Catch ex As Exception
                        itmx.SubItems.Add("ข้อมูลผิดพลาด")
                        cid = ""
                    End Try
                Else
                    itmx.SubItems.Add("-")
                End If
                If Not (IsDBNull(row!PRENAME)) Then
                    ' The name prefix is looked up by code, and a null code gives no prefix.
                    pname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row!PRENAME)
                Else
                    pname = ""
                End If

                Try
                    ' The prefix and decoded first name are joined directly, with a space before
                    ' the decoded last name. A failure in any decode replaces the whole name, and
                    ' the report name is left blank.
                    itmx.SubItems.Add(pname & Decode(row.Item("NAME")) & " " & Decode(row.Item("LNAME")))
                    fullname = pname & Decode(row.Item("NAME")) & " " & Decode(row.Item("LNAME"))
                Catch ex As Exception
                    itmx.SubItems.Add("ข้อมูลผิดพลาด")
                    fullname = ""
                End Try

                address = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row.Item("PID"))
                hname = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(row.Item("HOSPCODE"))
                itmx.SubItems.Add(address)
                itmx.SubItems.Add(hname)


                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If


                ' Every report row carries the same title and unit label. The label takes vHname
                ' with the abbreviation รพ.สต. written out in full.
                rowN!FIELD1 = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบที่ซ้ำซ้อนกับหน่วยบริการอื่น"
                rowN!FIELD2 = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                rowN!FIELD3 = row.Item("PID")
                rowN!FIELD4 = row.Item("HN")
                rowN!FIELD5 = cid
                rowN!FIELD6 = fullname
                rowN!FIELD7 = address
                rowN!FIELD8 = hname

                dt.Rows.Add(rowN)
            Next
            dsRpt.Tables.Add(dt)
            ListView2.EndUpdate()
        Catch exf As Exception
            MessageBox.Show(exf.Message + s + StrCOUNT, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ' With several items selected, the last one's PID wins. With none selected, pPID keeps its
        ' previous value and frmPersonAdd still opens.
        For Each eachItem As ListViewItem In ListView2.SelectedItems
            pPID = eachItem.SubItems(0).Text
        Next
        Dim fm As New frmPersonAdd

        ' pPID must be set before the dialog opens.
        fm.ShowDialog()
    End Sub
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        If dsRpt.Tables.Count = 0 Then
            Exit Sub
        End If
        Dim frm As New frmReportView()
        Dim nParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The rdlc is loaded from a Reports folder beside the executable. The data source name
        ' DataSet20F has to match the dataset name the rdlc expects.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonDupOther.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub

        Else
            frm.ShowDialog()
        End If
    End Sub

    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor

        ' The table is emptied first so each run counts only the matches found now. Nothing
        ' restores it if the remote query then fails.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_person")
        Dim ds As DataSet
        Dim i As Integer
        ' Same filter as contest2. It runs through ClsBusiness3 with whatever settings
        ' ClsDataAccess3 holds at that moment.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,HOSPCODE", "m_person ", " WHERE  HOSPCODE <> '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND DISCHARGE = '9' AND CID IN(SELECT CID FROM m_person WHERE  HOSPCODE  = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND DISCHARGE = '9') ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_person (CID,HOSPCODE)", "'" & SqlText(ds.Tables(0).Rows(i).Item("CID")) & "','" & SqlText(ds.Tables(0).Rows(i).Item("HOSPCODE")) & "'")
            Next
            ' The counts are shown before contest2 adds the row '02' matches. Those matches reach
            ' ListView1 only after a later ShowData1, for example from Button2.
            Call ShowData1()
        Else
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' contest2 runs even when this first query found nothing.
        Call contest2()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The interval change has no lasting effect, because the timer is disabled below and
        ' contest also stops it. Each enable therefore produces one tick.
        Timer1.Interval = 100
        Call contest()

        ' Shows counts from whatever my_person already holds before any new remote pull.
        Call ShowData1()
        Timer1.Enabled = False
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        For Each eachItem As ListViewItem In ListView1.SelectedItems
            ' With several items selected, the last one's code is used. With none, tmpHCODE keeps
            ' its previous value, and Showdata runs with it anyway.
            tmpHCODE = eachItem.SubItems(0).Text
        Next
        Call Showdata()
    End Sub

End Class
