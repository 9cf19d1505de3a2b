' Compares the L-prefixed lookup tables on the server reached through ClsDataAccess4/ClsBusiness4
' (stored as MASTER_AMOUNT) with the local ones (LOCAL_AMOUNT), and refreshes the local tables the
' user checks. On load the form shows the last stored comparison from l_mypcu_table_lookup, then a
' timer tick tests the server connection and enables the two buttons only if it succeeds. cmd1
' rebuilds the comparison by counting rows on both sides. cmd2 empties each checked local table,
' writes the server rows to a pipe-delimited text file under Script, and loads that file back
' locally through the shared Path field, then does the same for l_table_lookup.
Imports System.IO
Imports System.Text

Public Class frmUpdateLookUp
    ''' <summary>
    ''' dsChk1 is shared by ShowData and CheckLookup, so whichever runs last overwrites the other's
    ''' result.
    ''' </summary>
    Dim dsChk1, dsChk2 As DataSet
    ''' <summary>
    ''' Set by UpdateTable and UpdateTable2 just before the export/import pair; the Path parameters
    ''' of Exp_Data and Import_DATA shadow this field.
    ''' </summary>
    Dim Path As String = ""
    ''' <summary>
    ''' Loop state of CheckLookup: the D_UPDATE value of the server row being checked.
    ''' </summary>
    Dim tmpUPDATE1 As String = ""
    Dim tmpTable As String = ""

    Private Sub frmUpdateLookUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both icons start disabled; Conntest enables one of them according to the connection
        ' result.
        PictureBox2.Enabled = False
        PictureBox3.Enabled = False
        Label2.Text = ""
        With ListView1
            ' Column order matches DisplayData: row number, table name, LOCAL_AMOUNT,
            ' MASTER_AMOUNT; cmd2 reads the table name from SubItems(1).
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("ชื่อตาราง", 250, HorizontalAlignment.Left)
            .Columns.Add("จำนวน Local", 120, HorizontalAlignment.Right)
            .Columns.Add("จำนวน Master", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The stored comparison is shown without contacting the server, so the list fills even if
        ' the connection test later fails.
        ShowData1()
        Cursor.Current = Cursors.WaitCursor
        ' The connection test runs on the first timer tick rather than inside Load, so Load
        ' returns before the connection attempt.
        Timer1.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Conntest()
        Cursor.Current = Cursors.WaitCursor
        Dim mipServer As String = ""
        Dim mnportServer As String = ""
        Dim muserServer As String = ""
        Dim mpassServer As String = ""
        Dim mdbNameServer As String = ""

        ' This block only assigns the server connection settings; the real connection attempt
        ' happens in the next Try.
        Try
            ClsDataAccess4.G_DBIPServer4 = My.Settings.LookupServer
            ClsDataAccess4.G_DBPortServer4 = "3306"
            ClsDataAccess4.G_DBUserName4 = "melbetor"
            ClsDataAccess4.G_DBPassword4 = "YOUR_DB_PASSWORD"
            ClsDataAccess4.G_DBName4 = "mypcupro"
        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmd2.Enabled = False : cmd1.Enabled = False

            Timer1.Enabled = False
        End Try

        Try
            ' On success both buttons are enabled; on a False result or an exception both are
            ' disabled and the timer is stopped, so the test is not retried.
            If ClsDataAccess4.Lc_DataAcc4.getDB_Conn_db4() = True Then
                PictureBox2.Enabled = True : Label2.Text = "เชื้อมต่อกับ Server ได้"
                cmd1.Enabled = True : cmd2.Enabled = True
            Else
                PictureBox2.Visible = False : PictureBox3.Visible = True : PictureBox3.Enabled = True : Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
                cmd2.Enabled = False : cmd1.Enabled = False
                Timer1.Enabled = False
            End If
        Catch ex As Exception
            PictureBox2.Visible = False : PictureBox3.Enabled = True : PictureBox3.Visible = True : Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmd2.Enabled = False : cmd1.Enabled = False
            Timer1.Enabled = False
        End Try

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData1()
        ' Reads the whole comparison table with no filter; an empty result clears the list instead
        ' of calling DisplayData.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", "l_mypcu_table_lookup", " ")
        If ds1.Tables(0).Rows.Count > 0 Then
            DisplayData(ds1)
            Label30.Text = "จำนวน " & ds1.Tables(0).Rows.Count & " ตาราง"
        Else
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 ตาราง"
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the comparison from scratch: the table is truncated first, so rows for tables no
    ''' longer on the server disappear.
    ''' </summary>
    Private Sub ShowData()
        Dim _dataAmount As String = ""
        Dim _dataAmount1 As String = ""
        Dim _tmpTable As String = ""
        Dim _ds1, _ds2 As DataSet

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_mypcu_table_lookup ")

        ' The result column is Tables_in_mypcupro because MySQL names the SHOW TABLES column after
        ' the database, here the one set in Conntest.
        dsChk1 = ClsBusiness4.Lc_Business4.SHOW_TABLE(" WHERE tables_in_mypcupro LIKE 'L%' ")
        If dsChk1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsChk1.Tables(0).Rows.Count - 1
                _tmpTable = dsChk1.Tables(0).Rows(i).Item("Tables_in_mypcupro")
                _dataAmount = ""
                _dataAmount1 = ""
                ' The lowercased name is used for both counts and is also the value stored in
                ' M_TABLE.
                _ds1 = ClsBusiness4.Lc_Business4.SELECT_TABLE("COUNT(*) AS M_COUNT", _tmpTable.ToString().ToLower, " ")

                If _ds1.Tables(0).Rows.Count > 0 Then
                    ' Counts become formatted text, e.g. 12345 becomes "12,345", so DisplayData
                    ' later compares them as strings.
                    _dataAmount = CInt(_ds1.Tables(0).Rows(0).Item("M_COUNT")).ToString("#,##0")
                Else
                    _dataAmount = "0"
                End If

                ' If the local count fails (e.g. the table does not exist locally), the error is
                ' swallowed and LOCAL_AMOUNT is stored as an empty string, which DisplayData then
                ' colours as a mismatch.
                Try
                    _ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS M_COUNT", _tmpTable.ToString().ToLower, " ")

                    If _ds2.Tables(0).Rows.Count > 0 Then
                        _dataAmount1 = CInt(_ds2.Tables(0).Rows(0).Item("M_COUNT")).ToString("#,##0")
                    Else
                        _dataAmount1 = "0"
                    End If
                Catch ex As Exception

                End Try

                ' Argument order matters: the local count goes to LOCAL_AMOUNT and the server
                ' count to MASTER_AMOUNT.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_mypcu_table_lookup (M_TABLE,LOCAL_AMOUNT,MASTER_AMOUNT)", "'" & _tmpTable.ToString().ToLower & "','" & _dataAmount1 & "','" & _dataAmount & "'")

                ' Redrawing after every insert makes the list grow row by row while the loop runs.
                ShowData1()
            Next
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim items() As String = Nothing
        Dim row As DataRow
        Dim i As ListViewItem
        Dim tmpHOSPCODE As String = ""
        Dim ds1, ds2 As DataSet

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(j)

                i = ListView1.Items.Add((j + 1).ToString)

                If Not IsDBNull(row("M_TABLE")) Then
                    i.SubItems.Add(row("M_TABLE").ToString.ToUpper)
                Else
                    i.SubItems.Add("")
                End If

                ' Amounts are read as strings; a DBNull here raises an exception that lands in the
                ' Error002 message box.
                Dim dataAmount As String = row("LOCAL_AMOUNT")
                Dim dataAmount1 As String = row("MASTER_AMOUNT")

                i.SubItems.Add(dataAmount)
                i.SubItems.Add(dataAmount1)

                ' Later colour checks overwrite earlier ones: even rows are mint, a local/master
                ' mismatch such as "1,200" vs "1,250" turns khaki, and an empty MASTER_AMOUNT
                ' turns pink regardless.
                If i.Index Mod 2 = 0 Then
                    i.BackColor = Color.MintCream
                End If

                If dataAmount1 <> dataAmount Then
                    i.BackColor = Color.Khaki
                End If

                If dataAmount1 = "" Then
                    i.BackColor = Color.LightPink
                End If
            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' For each row of the server's l_table_lookup, looks for a local row with the same table name
    ''' and D_UPDATE; if none exists, the table is refreshed, the local stamp is updated and the
    ''' table is appended to the list. Any error ends the scan silently.
    ''' </summary>
    Private Sub CheckLookup()
        Dim itm As ListViewItem
        Try
            dsChk1 = ClsBusiness4.Lc_Business4.SELECT_TABLE(" L_TABLE, D_UPDATE", " l_table_lookup", "")
            If dsChk1.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To dsChk1.Tables(0).Rows.Count - 1
                    tmpUPDATE1 = dsChk1.Tables(0).Rows(i).Item("D_UPDATE")
                    tmpTable = dsChk1.Tables(0).Rows(i).Item("L_TABLE").ToString.ToLower

                    ' D_UPDATE is compared as the text form of the server value, so both sides
                    ' must render dates identically to match.
                    dsChk2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_table_lookup", " WHERE L_TABLE = '" & tmpTable & "' AND D_UPDATE = '" & tmpUPDATE1 & "'")
                    If dsChk2.Tables(0).Rows.Count = 0 Then
                        UpdateTable(tmpTable)
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_table_lookup", " D_UPDATE = '" & tmpUPDATE1 & "'", " L_TABLE = '" & tmpTable & "'")
                        itm = New ListViewItem
                        With itm
                            .UseItemStyleForSubItems = False
                            .Text = i + 1
                            .SubItems.Add(tmpTable.ToString.ToUpper)
                        End With
                        ListView1.Items.Add(itm)

                        For k As Integer = 0 To ListView1.Items.Count - 1
                            If itm.Index Mod 2 = 0 Then
                                itm.BackColor = Color.Honeydew
                                itm.SubItems(0).BackColor = Color.Honeydew
                            End If
                        Next
                        ListView1.Refresh()
                    End If
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled right after Conntest, so the connection test runs exactly once per
        ' form load.
        Timer1.Interval = 100
        Conntest()
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Empties the local table, exports the server rows to Script\&lt;table&gt;.txt and loads that
    ''' file back. l_hospitals goes through tmp_hospitals instead: local rows with empty STATUS are
    ''' deleted, temp rows whose HOSPCODE still exists locally are dropped, and the rest are
    ''' inserted.
    ''' </summary>
    Private Sub UpdateTable(ByRef strTable As String)
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(strTable)
        ' StreamWriter throws if the Script folder does not exist under the startup path.
        Path = Application.StartupPath & "\Script\" & strTable & ".txt"
        Dim ds As DataSet = ClsBusiness4.Lc_Business4.SELECT_TABLE("*", strTable, "")

        ' If the server table is empty, the local table stays truncated and no file is written.
        If ds.Tables(0).Rows.Count > 0 Then
            If strTable <> "l_hospitals" Then
                Exp_Data(Path, ds) : Import_DATA(Path, strTable)
            ElseIf strTable = "l_hospitals" Then
                Exp_Data(Path, ds)
                Import_DATA(Path, "tmp_hospitals")
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_hospitals", " WHERE STATUS = '' ")
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("tmp_hospitals", " WHERE HOSPCODE IN(SELECT HOSPCODE FROM l_hospitals)")
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("l_hospitals", "TMP_HOSPITALS", "")
            ElseIf strTable = "l_drugs" Then
                Exp_Data(Path, ds)
                Import_DATA(Path, "TMP_DRUGS")
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUGS", " WHERE STD_CODE IN(SELECT STD_CODE FROM l_drugs)")
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("l_drugs", "TMP_DRUGS", "")
            ElseIf strTable = "l_aptype" Then
                Exp_Data(Path, ds)
                Import_DATA(Path, "TMP_APTYPE")
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_APTYPE", " WHERE APTYPE_CODE IN(SELECT APTYPE_CODE FROM l_aptype)")
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("l_aptype", "TMP_APTYPE", "")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes one line per row with fields joined by "|" and no quoting; a row holding 5, "kg" and
    ''' DBNull becomes "5|kg|". Text is encoded with the system default code page.
    ''' </summary>
    Private Sub Exp_Data(ByVal Path As String, ByVal ds As DataSet)
        Dim chk As String = "", delimiter As String = ""
        Dim mstreamdata As New StreamWriter(Path, False, System.Text.Encoding.Default)
        Dim SQL As String = ""
        Dim DT As New DataTable
        Dim value As Object

        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        Try
            Try
                delimiter = ""
                DT = ds.Tables(0)
                For Each dr As DataRow In DT.Rows
                    For Each value In dr.ItemArray
                        ' The delimiter is empty before the first field and reset for each row, so
                        ' separators only appear between fields.
                        mstreamdata.Write(delimiter)
                        delimiter = "|"
                        mstreamdata.Write(value)
                    Next
                    delimiter = ""
                    mstreamdata.WriteLine()
                Next
            Catch ex As Exception
                ' Write errors are only logged to the console; the file is still closed below and
                ' the partial file is then imported.
                Console.Write("ERROR: " & ex.Message)
            End Try
        Finally
        End Try
        ' The writer must be closed before Import_DATA reads the same file.
        mstreamdata.Close()
        mstreamdata.Dispose()
        DT.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the file into the table named by File through load_table4. A missing file is ignored
    ''' silently; any other error is shown and rethrown, which ends cmd2's loop because it has no
    ''' handler.
    ''' </summary>
    Public Sub Import_DATA(ByVal Path As String, ByVal File As String)
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table4(Path, File, "")
        Catch fe As FileNotFoundException
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
    End Sub

    Private Sub cmd1_Click(sender As Object, e As EventArgs) Handles cmd1.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmd2_Click(sender As Object, e As EventArgs) Handles cmd2.Click
        Dim strTable As String = ""
        Cursor.Current = Cursors.WaitCursor
        ' Names are lowercased because DisplayData shows them uppercased.
        For Each itm As ListViewItem In ListView1.Items
            If itm.Checked = True Then
                strTable = itm.SubItems(1).Text.ToLower
                If strTable = "l_unit" Then
                    ' For l_unit, UNIT_PACKING is set to UNIT_DESC for units referenced by
                    ' m_drug_opd; this runs before UpdateTable truncates l_unit.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_unit A JOIN m_drug_opd B ON(A.UNIT_CODE = B.UNIT)", " UNIT_PACKING = UNIT_DESC", " A.UNIT_CODE = B.UNIT ")
                End If
                UpdateTable(strTable)
                ' Runs once for every checked table, each time rewriting the whole local
                ' l_table_lookup.
                UpdateTable2()
            End If
        Next
        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงตาราง Lookup ที่ต้องการสำเร็จแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub
    ''' <summary>
    ''' Replaces local l_table_lookup with the server's m_table_lookup through the same file round
    ''' trip; an empty server table leaves it empty.
    ''' </summary>
    Private Sub UpdateTable2()
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_table_lookup")
        Path = Application.StartupPath & "\Script\" & "l_table_lookup.txt"
        Dim ds As DataSet = ClsBusiness4.Lc_Business4.SELECT_TABLE("*", "m_table_lookup", "")

        If ds.Tables(0).Rows.Count > 0 Then
            Exp_Data(Path, ds) : Import_DATA(Path, "l_table_lookup")
        End If
    End Sub
End Class
