' Runs a small chat and presence window backed by a MySQL database, using the m_member table for
' who is online and m_chat for messages. On load, Conntest sets the connection globals and, if the
' connection opens, starts both timers. Timer1 fires once to register this user as online and fill
' both member lists, and Timer2 keeps refreshing the lists and the chat log. Sending a message
' records the latest D_UPDATE in tmpUpdate before the insert, and ShowData2 then appends only
' messages newer than that mark and moves the mark forward. Closing the form marks the user
' offline again.
Imports System.Xml.Serialization


Public Class frmMyPCU_Chat
    ''' <summary>
    ''' High-water mark for the chat log: ShowData2 fetches only m_chat rows whose D_UPDATE is
    ''' greater than this. While it is empty, the first call pulls up to 100 of the oldest messages.
    ''' </summary>
    Private tmpUpdate As String = ""

    ''' <summary>
    ''' Escapes a value for embedding in a quoted SQL literal by doubling backslashes and single
    ''' quotes, so O'Neil becomes O''Neil and a\b becomes a\\b. Nothing passes through unchanged.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmMyPCU_Chat_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Uses the server's clock rather than the local one, so D_UPDATE values from different
        ' clients sort consistently.
        Dim d_update As String = ClsBusiness5.Lc_Business5.MySQL_Sysdate()

        ' Sets STATUS_AF to '0' for this user's row, which moves them from ListView1 (online) to
        ' ListView2 (offline) on other clients' next refresh.
        ClsBusinessEntity5.Lc_BusinessEntity5.Updatem_table("m_member", " STATUS_AF = '0',D_UPDATE = '" & SqlText(d_update) & "'", " HOSPCODE = '" & SqlText(vHcode) & "' AND USER = '" & SqlText(vUSERID) & "'")

    End Sub

    Private Sub frmMyPCU_Chat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must run before the timers are relied on, because only a successful connection here
        ' enables Timer1 and Timer2.
        Call Conntest()

        '-------------------- Cerate Colum Listview --------------------------

        With Me.ListView1
            'Create Colums
            Me.ListView1.Columns.Add("", 20, HorizontalAlignment.Center)
            Me.ListView1.Columns.Add("ชื่อ", 150, HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("หน่วยบริการ", 200, HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("จังหวัด", 100, HorizontalAlignment.Center)
            Me.ListView1.Columns.Add("Version", 200, HorizontalAlignment.Center)
        End With

        ' Display mode
        Me.ListView1.View = View.Details
        ' Show gridline
        Me.ListView1.GridLines = True

        With Me.ListView2
            'Create Colums
            Me.ListView2.Columns.Add("", 20, HorizontalAlignment.Center)
            Me.ListView2.Columns.Add("ชื่อ", 150, HorizontalAlignment.Left)
            Me.ListView2.Columns.Add("หน่วยบริการ", 200, HorizontalAlignment.Left)
            Me.ListView2.Columns.Add("จังหวัด", 100, HorizontalAlignment.Center)
            Me.ListView2.Columns.Add("Version", 200, HorizontalAlignment.Center)
        End With

        ' Display mode
        Me.ListView2.View = View.Details
        ' Show gridline
        Me.ListView2.GridLines = True

        TextBox1.Select()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disables itself at the end of the tick, so this handler runs only once per connection.
        ' The interval set here therefore has no effect unless the timer is re-enabled elsewhere.
        Timer1.Interval = 5000
        ' Registration comes before the two list refreshes so that this user already shows as
        ' online in the first listing.
        Call CheckUser()
        Call CheckOnline()
        Call CheckOffline()
        Timer1.Enabled = False
    End Sub

    Private Sub Conntest()
        Cursor.Current = Cursors.WaitCursor
        Try

            ' Connection parameters are static fields on ClsDataAccess5, so they must be assigned
            ' before getDB_Conn_db5 is called below.
            ClsDataAccess5.G_DBIPServer5 = My.Settings.MyPcuServer
            ClsDataAccess5.G_DBPortServer5 = "3306"
            ClsDataAccess5.G_DBUserName5 = "<db-user>"
            ClsDataAccess5.G_DBPassword5 = "<db-password>"
            ClsDataAccess5.G_DBName5 = "mypcupro"

        Catch ex As Exception

        End Try


        Try
            If ClsDataAccess5.Lc_DataAcc5.getDB_Conn_db5() = True Then
                ToolStripStatusLabel1.Text = "เชื่อมต่อ Server ได้  "

                ' Timer1 performs the one-time registration, and Timer2 drives the periodic
                ' refresh.
                Timer1.Enabled = True
                Timer2.Enabled = True
            Else
                ToolStripStatusLabel1.Text = "ไม่สามารเชื่อมต่อ Server ได้  "

                ListView2.Enabled = False
                ListView2.Enabled = False
                TextBox1.Enabled = False
                Button1.Enabled = False


            End If

        Catch ex As Exception
            ToolStripStatusLabel1.Text = "ไม่สามารถเชื่อมต่อ Server ได้  "

        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CheckUser()
        ' The server timestamp is taken once and reused for the update or the insert below.
        Dim d_update As String = ClsBusiness5.Lc_Business5.MySQL_Sysdate()

        Dim ds As DataSet = ClsBusiness5.Lc_Business5.SELECT_TABLE(" * ", "m_member", " WHERE HOSPCODE = '" & SqlText(vHcode) & "' AND USER = '" & SqlText(vUSERID) & "'")
        ' Upsert by HOSPCODE and USER: an existing row is flagged online and its name and version
        ' are refreshed; otherwise a new member row is inserted with STATUS_AF '1'.
        If ds.Tables(0).Rows.Count > 0 Then
            ' Strips the fixed product prefix from vVersion, so only the trailing version text is
            ' stored in the VERSION column.
            ClsBusinessEntity5.Lc_BusinessEntity5.Updatem_table("m_member", " STATUS_AF = '1',USER_NAME = '" & SqlText(vNAME_USER) & "',VERSION = '" & SqlText(vVersion.Replace("MyPCU (Designed by Melbetor) Version", "")) & "',D_UPDATE = '" & SqlText(d_update) & "'", " HOSPCODE = '" & SqlText(vHcode) & "' AND USER = '" & SqlText(vUSERID) & "'")

        Else
            ClsBusinessEntity5.Lc_BusinessEntity5.Insertm_table("m_member (HOSPCODE,HOSPNAME,PROVINCE,USER,USER_NAME,SEX,VERSION,STATUS_AF,D_UPDATE)", "'" & SqlText(vHcode) & "','" & SqlText(vHname) & "','" & SqlText(vProvince) & "','" & SqlText(vUSERID) & "','" & SqlText(vNAME_USER) & "','" & SqlText(vSEX_PRO) & "','" & SqlText(vVersion.Replace("MyPCU (Designed by Melbetor) Version", "")) & "','1','" & SqlText(d_update) & "'")

        End If
    End Sub

    Private Sub CheckOnline()
        ' Newest D_UPDATE first, so the most recently active members appear at the top.
        Dim ds As DataSet = ClsBusiness5.Lc_Business5.SELECT_TABLE(" * ", "m_member", " WHERE STATUS_AF = '1' ORDER BY D_UPDATE DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' The count is formatted with thousands separators, so 1234 rows show as "1,234".
            Me.Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ' Without rows DisplayData is not called, so the list has to be cleared here or stale
            ' entries would remain.
            ListView1.Items.Clear()
            Me.Label2.Text = "จำนวน 0 คน"
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the rows. The first column holds only an ImageList1 icon chosen by
    ''' SEX: '1' gives index 0, '2' gives index 1, and any other value gives index 2. Each remaining
    ''' column falls back to "-" when its value is DBNull.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ar() As String = Nothing

        Me.ListView1.SmallImageList = ImageList1
        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends repainting while items are added, and EndUpdate below redraws
            ' once.
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim lvi As ListViewItem
                If dr("SEX") = "1" Then
                    lvi = ListView1.Items.Add("", 0)
                ElseIf dr("SEX") = "2" Then
                    lvi = ListView1.Items.Add("", 1)
                Else
                    lvi = ListView1.Items.Add("", 2)
                End If


                If IsDBNull(dr("USER_NAME")) = False Then
                    lvi.SubItems.Add(dr("USER_NAME"))
                Else
                    lvi.SubItems.Add("-")
                End If


                If IsDBNull(dr("HOSPNAME")) = False Then
                    ' The unit column combines code and name, for example "12345 : name". Only
                    ' HOSPNAME is checked for DBNull.
                    lvi.SubItems.Add(dr("HOSPCODE") & " : " & dr("HOSPNAME"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If IsDBNull(dr("PROVINCE")) = False Then
                    lvi.SubItems.Add(dr("PROVINCE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If IsDBNull(dr("VERSION")) = False Then
                    lvi.SubItems.Add(dr("VERSION"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' Shades every other row, so rows 0, 2 and 4 get the MintCream background.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub CheckOffline()
        ' Same as CheckOnline but for STATUS_AF '0', and it fills ListView2 and Label4.
        Dim ds As DataSet = ClsBusiness5.Lc_Business5.SELECT_TABLE(" * ", "m_member", " WHERE STATUS_AF = '0' ORDER BY D_UPDATE DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Me.Label4.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView2.Items.Clear()
            Me.Label4.Text = "จำนวน 0 คน"
        End If
    End Sub
    ''' <summary>
    ''' Mirrors DisplayData for ListView2, using the same icon mapping, "-" fallbacks and row
    ''' shading.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ar() As String = Nothing

        Me.ListView2.SmallImageList = ImageList1
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim lvi As ListViewItem
                If dr("SEX") = "1" Then
                    lvi = ListView2.Items.Add("", 0)
                ElseIf dr("SEX") = "2" Then
                    lvi = ListView2.Items.Add("", 1)
                Else
                    lvi = ListView2.Items.Add("", 2)
                End If


                If IsDBNull(dr("USER_NAME")) = False Then
                    lvi.SubItems.Add(dr("USER_NAME"))
                Else
                    lvi.SubItems.Add("-")
                End If


                If IsDBNull(dr("HOSPNAME")) = False Then
                    lvi.SubItems.Add(dr("HOSPCODE") & " : " & dr("HOSPNAME"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If IsDBNull(dr("PROVINCE")) = False Then
                    lvi.SubItems.Add(dr("PROVINCE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If IsDBNull(dr("VERSION")) = False Then
                    lvi.SubItems.Add(dr("VERSION"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub



    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ds0 As New DataSet
        ' Captures the newest message time before inserting, so ShowData2 will pick up this
        ' message and any others posted since.
        ds0 = ClsBusiness5.Lc_Business5.SELECT_TABLE(" MAX(D_UPDATE) AS m_UPDATE ", "m_chat ", " ")

        If ds0.Tables(0).Rows.Count > 0 Then
            tmpUpdate = ds0.Tables(0).Rows(0)("m_UPDATE")
        End If

        Dim d_update As String = ClsBusiness5.Lc_Business5.MySQL_Sysdate()
        ' The message text is escaped with SqlText like every other value, so quotes typed by the
        ' user do not end the SQL literal.
        ClsBusinessEntity5.Lc_BusinessEntity5.Insertm_table("m_chat (HOSPCODE,USER,DATA_TEXT,D_UPDATE)", "'" & SqlText(vHcode) & "','" & SqlText(vUSERID) & "','" & SqlText(Me.TextBox1.Text) & "','" & SqlText(d_update) & "'")

        TextBox1.Text = ""
        ' Appends to the existing log instead of reloading it, then advances tmpUpdate.
        Call ShowData2()

        TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Clears RichTextBox1 and reloads the first 100 messages in ascending D_UPDATE order, joined
    ''' to m_member to get each sender's name and SEX. The rendering matches ShowData2.
    ''' </summary>
    Private Sub ShowData()
        Dim tmp As String = ""
        Dim tmp2 As String = ""

        Dim ds5 As DataSet = ClsBusiness5.Lc_Business5.SELECT_TABLE(" CONCAT(B.USER_NAME,' (',A.HOSPCODE,') ') AS CHAT,USER_NAME,SEX,A.HOSPCODE,DATA_TEXT,A.D_UPDATE ", "m_chat A JOIN m_member B ON(A.HOSPCODE = B.HOSPCODE AND A.USER = B.USER) ", " ORDER BY A.D_UPDATE LIMIT 100 ")

        If ds5.Tables(0).Rows.Count > 0 Then

            RichTextBox1.Clear()
            For i As Integer = 0 To ds5.Tables(0).Rows.Count - 1

                Dim queryString5 As String = ""

                ' SEX picks the avatar image: '1' man.png, '2' women.png and '3' admin.png, all
                ' under the application's Images folder.
                If ds5.Tables(0).Rows(i)("SEX") = "1" Then
                    queryString5 = System.Windows.Forms.Application.StartupPath & "\Images\man.png"
                ElseIf ds5.Tables(0).Rows(i)("SEX") = "2" Then
                    queryString5 = System.Windows.Forms.Application.StartupPath & "\Images\women.png"

                ElseIf ds5.Tables(0).Rows(i)("SEX") = "3" Then
                    queryString5 = System.Windows.Forms.Application.StartupPath & "\Images\admin.png"

                End If

                Dim bm As New Bitmap(queryString5)

                ' The avatar is placed on the system clipboard and pasted, because Paste is how
                ' the image gets into the RichTextBox. This replaces whatever the user had on the
                ' clipboard.
                Clipboard.SetDataObject(bm)
                Dim format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)

                ' Expects D_UPDATE as a string of at least 14 digits in yyyyMMddHHmmss form. 543
                ' is added to the four-digit year before parsing, so "20240115093000" becomes
                ' "25670115093000" and is read with the current culture.
                Dim cc As Date = Date.ParseExact(CDbl(ds5.Tables(0).Rows(i)("D_UPDATE").ToString.Substring(0, 4)) + 543 & ds5.Tables(0).Rows(i)("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                ' Produces a short stamp such as "15 Jan 67 09:30:00", in the current culture's
                ' calendar and month names.
                Dim dd As String = cc.ToString("d MMM yy HH:mm:ss")

                RichTextBox1.Paste(format)

                RichTextBox1.AppendText(ds5.Tables(0).Rows(i)("CHAT") & " > ")

                ' Sets the color used for text added at the caret after this point: blue for the
                ' message body, then green for the timestamp.
                RichTextBox1.SelectionColor = Color.Blue

                RichTextBox1.AppendText(ds5.Tables(0).Rows(i)("DATA_TEXT"))
                RichTextBox1.SelectionColor = Color.Green

                RichTextBox1.AppendText(" -" & dd)
                RichTextBox1.AppendText(ControlChars.NewLine)

                If i = 0 Then
                    tmp = ds5.Tables(0).Rows(i)("CHAT")
                Else
                    tmp = ds5.Tables(0).Rows(i)("CHAT") & ControlChars.NewLine & tmp
                End If
            Next

        End If


        RichTextBox1.SelectionStart = RichTextBox1.Text.Length
        RichTextBox1.ScrollToCaret()
    End Sub

    Private Sub ShowData2()
        Dim tmp As String = ""
        Dim tmp2 As String = ""

        ' Appends only messages newer than tmpUpdate, oldest first and capped at 100 per call.
        ' Unlike ShowData it does not clear the box, so repeated calls build up the log.
        Dim ds5 As DataSet = ClsBusiness5.Lc_Business5.SELECT_TABLE(" CONCAT(B.USER_NAME,' (',A.HOSPCODE,') ') AS CHAT,USER_NAME,SEX,A.HOSPCODE,DATA_TEXT,A.D_UPDATE ", "m_chat A JOIN m_member B ON(A.HOSPCODE = B.HOSPCODE AND A.USER = B.USER) ", " WHERE A.D_UPDATE > '" & SqlText(tmpUpdate) & "' ORDER BY A.D_UPDATE LIMIT 100 ")

        If ds5.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To ds5.Tables(0).Rows.Count - 1

                Dim queryString5 As String = ""

                If ds5.Tables(0).Rows(i)("SEX") = "1" Then
                    queryString5 = System.Windows.Forms.Application.StartupPath & "\Images\man.png"
                ElseIf ds5.Tables(0).Rows(i)("SEX") = "2" Then
                    queryString5 = System.Windows.Forms.Application.StartupPath & "\Images\women.png"

                ElseIf ds5.Tables(0).Rows(i)("SEX") = "3" Then
                    queryString5 = System.Windows.Forms.Application.StartupPath & "\Images\admin.png"

                End If

                Dim bm As New Bitmap(queryString5)

                Clipboard.SetDataObject(bm)
                Dim format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)

                ' Same date conversion as in ShowData: the year plus 543 is followed by the
                ' remaining ten digits, parsed as yyyyMMddHHmmss.
                Dim cc As Date = Date.ParseExact(CDbl(ds5.Tables(0).Rows(i)("D_UPDATE").ToString.Substring(0, 4)) + 543 & ds5.Tables(0).Rows(i)("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                Dim dd As String = cc.ToString("d MMM yy HH:mm:ss")

                RichTextBox1.Paste(format)

                RichTextBox1.AppendText(ds5.Tables(0).Rows(i)("CHAT") & " > ")

                RichTextBox1.SelectionColor = Color.Blue

                RichTextBox1.AppendText(ds5.Tables(0).Rows(i)("DATA_TEXT"))
                RichTextBox1.SelectionColor = Color.Green

                RichTextBox1.AppendText(" -" & dd)
                RichTextBox1.AppendText(ControlChars.NewLine)


                If i = 0 Then
                    tmp = ds5.Tables(0).Rows(i)("CHAT")
                Else
                    tmp = ds5.Tables(0).Rows(i)("CHAT") & ControlChars.NewLine & tmp
                End If
            Next


        End If

        RichTextBox1.SelectionStart = RichTextBox1.Text.Length
        RichTextBox1.ScrollToCaret()

        Dim ds0 As DataSet
        ' Advances the mark to the newest message on the server, so the next call does not append
        ' the same rows again.
        ds0 = ClsBusiness5.Lc_Business5.SELECT_TABLE(" MAX(D_UPDATE) AS m_UPDATE ", "m_chat ", " ")

        If ds0.Tables(0).Rows.Count > 0 Then
            tmpUpdate = ds0.Tables(0).Rows(0)("m_UPDATE")
        End If

        RichTextBox1.SelectionStart = RichTextBox1.Text.Length
        RichTextBox1.ScrollToCaret()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Every tick refreshes both member lists and appends new chat messages. The interval set
        ' here applies from the second tick onward.
        Timer2.Interval = 50000
        Call CheckOnline()
        Call CheckOffline()
        Call ShowData2()
    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown

        Try
            ' Enter sends the message the same way Button1 does: capture the mark, insert, then
            ' append.
            If e.KeyCode = Keys.Enter Then
                ' Database failures are swallowed here, so the box is still cleared and the log
                ' refreshed even if the insert fails.
                Try

                    Dim ds0 As New DataSet
                    ds0 = ClsBusiness5.Lc_Business5.SELECT_TABLE(" MAX(D_UPDATE) AS m_UPDATE ", "m_chat ", " ")

                    If ds0.Tables(0).Rows.Count > 0 Then
                        tmpUpdate = ds0.Tables(0).Rows(0)("m_UPDATE")
                    End If

                    Dim d_update As String = ClsBusiness5.Lc_Business5.MySQL_Sysdate()
                    ClsBusinessEntity5.Lc_BusinessEntity5.Insertm_table("m_chat (HOSPCODE,USER,DATA_TEXT,D_UPDATE)", "'" & SqlText(vHcode) & "','" & SqlText(vUSERID) & "','" & SqlText(Me.TextBox1.Text) & "','" & SqlText(d_update) & "'")

                Catch ex As Exception

                End Try

                e.SuppressKeyPress = True 'Turn off Windows 'Ding' Sound

                TextBox1.Clear()
                ' Runs after the insert, so the message just sent appears in the appended output.
                Call ShowData2()


                TextBox1.Text = TextBox1.Text.Remove(TextBox1.Text.Count - 1)

                TextBox1.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
