' Shows a person's vaccination records from a second MySQL database and lets the user delete one.
' Load builds the list columns and starts Timer1, whose tick calls contest to copy connection
' settings from row '01' of l_config_mypcu_pro into ClsDataAccess3 and test the link; only a
' successful test enables cmdOnline. cmdOnline runs Showdata, which queries m_epi by hospital code
' and PID and passes the rows to DisplayData2 to fill ListView2. Clicking a row stores its ROWID
' and enables cmdPrintReport1, which deletes that row and reloads.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Public Class frmEPIMyPCUPro
    ''' <summary>
    ''' ROWID of the last clicked list row; cmdPrintReport1_Click deletes by this value.
    ''' </summary>
    Dim tmpROWID As String = ""
    Private Sub frmEPIMyPCUPro_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "ข้อมูลการรับวัคซีนใน MyData ของ " & sName
        ' Kept disabled until a row is clicked, so the delete button first needs a stored ROWID.
        cmdPrintReport1.Enabled = False

        With ListView2
            ' Width 0 hides the ROWID column; its text is still read back as SubItems(0) on click.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
        ' The connection test runs from the timer tick, so Load returns before contest waits on
        ' the remote database.
        Timer1.Enabled = True
    End Sub

    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim dsChk As DataSet
        Dim _HOST As String = "", _USERNAME As String = "", _PASSWORD As String = "", _PORT As String = "", _DATABASENAME As String = ""
        ' Only row '01' is read; if it is missing nothing below runs, cmdOnline keeps its designer
        ' state, and Timer1_Tick still stops the timer.
        dsChk = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If dsChk.Tables(0).Rows.Count > 0 Then
            _HOST = dsChk.Tables(0).Rows(0).Item("HOST")
            _USERNAME = dsChk.Tables(0).Rows(0).Item("USERNAME")
            _PASSWORD = dsChk.Tables(0).Rows(0).Item("PASSWORD")
            _PORT = dsChk.Tables(0).Rows(0).Item("PORT")
            _DATABASENAME = dsChk.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = _HOST
            ClsDataAccess3.G_DBPortServer3 = _PORT
            ClsDataAccess3.G_DBUserName3 = _USERNAME
            ClsDataAccess3.G_DBPassword3 = _PASSWORD
            ClsDataAccess3.G_DBName3 = _DATABASENAME
            Try
                ' Success, failure and exception all stop the timer; only success enables the
                ' fetch button.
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

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call contest()
        Timer1.Enabled = False
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Escapes quotes for inlining into the WHERE strings built below; Nothing becomes an empty
        ' string.
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    Private Sub Showdata()
        Dim ds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("ROWID,VACCINEPLACE,DATE_SERV,VACCINETYPE", "m_epi ", " WHERE HOSPCODE = '" & SqlText(vHcode) & "' AND PID = '" & SqlText(pPID) & "' ORDER BY DATE_SERV")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' Count gets thousands separators, e.g. 1234 becomes 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ' The old list is cleared here because DisplayData2, which would clear it, is not
            ' called when there are no rows.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            MessageBox.Show("ไม่มีข้อมูลการรับวัคซีนใน MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Exit Sub
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item() As String = Nothing
        Dim it As ListViewItem
        Dim sBLOODGRP As String = ""
        Dim sBLOODGRPCode As String = ""
        Dim sINSCLCode As String = ""
        Dim sSS As String = ""
        Dim sBIRTH As String = ""
        Dim sSEX As String = ""
        Dim sDRUGALLERGY As String = ""
        Dim sFP As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                it = ListView2.Items.Add(ds.Tables(0).Rows(i)("ROWID"))
                If ds.Tables(0).Rows(i)("DATE_SERV") <> "" Then
                    ' DATE_SERV is read as yyyyMMdd: the first four characters are added to 543 as
                    ' a number and the month-day rejoined, e.g. 20230115 gives 25660115, which is
                    ' parsed with the current culture and shown as d MMM yyyy.
                    it.SubItems.Add(DateTime.ParseExact((ds.Tables(0).Rows(i)("DATE_SERV").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(i)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    it.SubItems.Add("")
                End If


                If Not IsDBNull(ds.Tables(0).Rows(i)("VACCINETYPE")) Then
                    it.SubItems.Add(ds.Tables(0).Rows(i)("VACCINETYPE"))
                    ' Code goes in one column and its looked-up name in the next; a null code
                    ' fills both with blanks so later columns stay aligned.
                    it.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(ds.Tables(0).Rows(i)("VACCINETYPE")))
                Else
                    it.SubItems.Add("")
                    it.SubItems.Add("")
                End If


                If Not IsDBNull(ds.Tables(0).Rows(i)("VACCINEPLACE")) Then
                    ' The visible place column shows code : hospital name, while the hidden column
                    ' after it keeps the bare code.
                    it.SubItems.Add(ds.Tables(0).Rows(i)("VACCINEPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(i)("VACCINEPLACE")))
                    it.SubItems.Add(ds.Tables(0).Rows(i)("VACCINEPLACE"))
                Else
                    it.SubItems.Add("")
                    it.SubItems.Add("")
                End If

                it.SubItems.Add(sINSCLCode)
                it.SubItems.Add(sSS)

                ' Even-indexed rows get a MintCream background, giving alternating stripes in
                ' DATE_SERV order.
                If it.Index Mod 2 = 0 Then
                    it.BackColor = Color.MintCream
                End If
            Next i

            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & sINSCLCode & sSS, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo 1000
        End Try
1000:
    End Sub

    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor

        Call Showdata()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView2_Click(sender As System.Object, e As System.EventArgs) Handles ListView2.Click
        Dim I As Integer = 0
        ' With several rows selected the loop leaves the last one's ROWID in tmpROWID.
        For I = 0 To (ListView2.SelectedItems.Count - 1)
            Dim lvi As ListViewItem = ListView2.SelectedItems(I)
            tmpROWID = lvi.SubItems(0).Text
        Next
        cmdPrintReport1.Enabled = True
    End Sub

    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        ' The prompt is phrased in the negative: Yes cancels, and only No reaches the delete
        ' branch.
        If MessageBox.Show("คุณไม่ต้องการลบข้อมูลใช่หรือไม่? กด Yes หากไม่ต้องการลบ กด No หากการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

        Else
            Cursor.Current = Cursors.WaitCursor

            ' After deleting, the button is disabled again so another row must be clicked before
            ' the next delete, and the list is reloaded.
            ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("m_epi", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
            cmdPrintReport1.Enabled = False
            Call Showdata()
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
