' Shows one day's service queue, joined with person records, in a ListView and refreshes it every
' five seconds. Load builds the columns, fills the date box from the server clock, calls ShowData
' and starts the timer. ShowData turns the date box text into the stored date key, filters by the
' checked option button and hands the DataSet to DisplayData, which rebuilds every row. The timer,
' the date box and the picker all reload through ShowData, so the text in txtDATE_SERV is the
' shared state each refresh depends on.
Imports System.Globalization

Public Class frmQueueShow
    Private Sub frmQueueShow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Joins characters 0–3 and 4–13 of the server timestamp into a 14-character yyyyMMddHHmmss
        ' value and keeps only the date as dd/MM/yyyy for ShowData to read back.
        txtDATE_SERV.Text = DateTime.ParseExact(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) + Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        With ListView1
            ' The blank first column holds the status icon. The subitems that DisplayData adds
            ' must follow this column order.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("ลำดับที่", 60, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 80, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 300, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 80, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("ชีพจร", 80, HorizontalAlignment.Center)
            .Columns.Add("หายใจ", 80, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ShowData()
        Timer1.Enabled = True

    End Sub

    Private Sub ShowData()

        ' CDate reads the box in the current culture, and the year is then lowered by 543. For
        ' example, "25670315" becomes "20240315", the form compared against DATE_SERV.
        Dim vsDate_Serv As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        vsDate_Serv = CStr(CDbl(vsDate_Serv.ToString.Substring(0, 4)) - 543) & vsDate_Serv.ToString.Substring(4, 4)

        ' The three branches differ only in the STATUS filter: none, '1' or '0'. QNO+0 makes MySQL
        ' sort numerically, so queue 10 follows 9. If no option is checked, the list is left as it
        ' was.
        If optSeeAll.Checked = True Then
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & vsDate_Serv & "'  ORDER BY QNO+0 ")

            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If

        ElseIf optService.Checked = True Then
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & vsDate_Serv & "' AND STATUS = '1'  ORDER BY QNO+0 ")

            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If

        ElseIf optSeeWait.Checked = True Then
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & vsDate_Serv & "' AND STATUS = '0'  ORDER BY QNO+0 ")

            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear()
                Label3.Text = "จำนวน 0 คน"
            End If

        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row_data() As String = Nothing
        Dim lvItem As ListViewItem
        Dim vsName As String = ""

        ' Attaches the images that the status icons at index 0 and 1 refer to.
        ListView1.SmallImageList = ImageList1

        Try
            ' Clears the list before BeginUpdate, so each call fully replaces the rows instead of
            ' appending to them.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)

                ' Status "0" gets image 0 and any other status gets image 1.
                If dr("STATUS") = "0" Then
                    lvItem = ListView1.Items.Add("", 0)
                Else
                    lvItem = ListView1.Items.Add("", 1)
                End If

                If dr("QNO") <> "" Then
                    lvItem.SubItems.Add(dr("QNO"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If dr("PID") <> "" Then
                    lvItem.SubItems.Add(dr("PID"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prefix comes from a lookup on the PRENAME code. A null code gives no
                    ' prefix.
                    vsName = Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else
                    vsName = ""
                End If

                ' NAME and LNAME are stored encoded and pass through ModEnCrypt.Decode before
                ' display.
                lvItem.SubItems.Add(vsName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))

                ' Only "1" shows the male label. Any other value shows the female label.
                If dr("SEX") = "1" Then
                    lvItem.SubItems.Add("ชาย")
                Else
                    lvItem.SubItems.Add("หญิง")
                End If

                If IsDBNull(dr("BIRTH")) Then
                    lvItem.SubItems.Add("")
                Else
                    Dim BirthDate As Date = DateTime.ParseExact(dr("BIRTH"), "yyyyMMdd", CultureInfo.CurrentCulture)

                    Dim Age As String
                    Dim ageY As Integer = 0
                    Dim ageM As Integer = 0
                    Dim ageD As Integer = 0

                    'ตรวจสอบข้อมูลวันเกิด
                    If BirthDate < Date.Now Then
                        ' The elapsed time is turned into a DateTime counted from 0001-01-01. Its
                        ' month minus 1 and day minus 1 give the months and days, and 544 is taken
                        ' off its year.
                        Dim span As TimeSpan = Date.Now - BirthDate
                        Dim _date As DateTime = New DateTime(span.Ticks)
                        ageY = _date.Year - 544
                        ageM = _date.Month - 1
                        ageD = _date.Day - 1

                        Age = ageY.ToString & " ป " & ageM.ToString & " ด " & ageD.ToString & " ว "
                    Else
                        ' A birth date that is not before now shows an invalid-date message
                        ' instead of an age.
                        Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                    lvItem.SubItems.Add(Age)
                End If

                If dr("CHIEFCOMP") <> "" Then
                    lvItem.SubItems.Add(dr("CHIEFCOMP"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If dr("BTEMP") <> "" Then
                    lvItem.SubItems.Add(dr("BTEMP"))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Blood pressure is shown as SBP/DBP, e.g. 120/80, only when both parts are
                ' non-empty.
                If dr("SBP") <> "" And dr("DBP") <> "" Then
                    lvItem.SubItems.Add(dr("SBP") & "/" & dr("DBP"))
                Else
                    lvItem.SubItems.Add("")
                End If


                If dr("PR") <> "" Then
                    lvItem.SubItems.Add(dr("PR"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If dr("RR") <> "" Then
                    lvItem.SubItems.Add(dr("RR"))
                Else
                    lvItem.SubItems.Add("")
                End If


                ' Rows at even indexes (0, 2, 4…) are tinted, giving alternating stripes.
                If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.MintCream

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' An error in any row stops the loop and shows the message. Rows added before the
            ' error stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The first tick uses the interval set on the timer. After that it fires every 5000 ms.
        Timer1.Interval = 5000
        ' Shows the wait cursor while the reload runs.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ShowData()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        ' Any exception from the reload, such as an unreadable date, is discarded without a
        ' message.
        Try
            If e.KeyCode = Keys.Enter Then
                ShowData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDDISCHARGE_Click(sender As Object, e As EventArgs) Handles cmdDDISCHARGE.Click
        ' Only shows the picker. Its ValueChanged, Enter and LostFocus handlers copy the value
        ' into the date box and reload.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                ShowData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        ' Writing the date box first matters because ShowData reads its date only from
        ' txtDATE_SERV.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Each change of value triggers a query, so stepping through dates reloads once for each
        ' step.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub

End Class
