''' <summary>
''' Lists the people served on the chosen day (m_service, newest first) and hands the picked
''' person back through pPID. The callers load that person. Closing without a pick leaves pPID as
''' it was.
''' </summary>
Public Class frmServiceSearch
    ''' <summary>
    ''' Holds every person of the chosen day, and DialogFill filters it into ListView1 by the search
    ''' text.
    ''' </summary>
    Private dtList As New DataTable

    Private Sub frmServiceSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the date here can raise ValueChanged before dtList has columns. The guard in
        ' DateTimePicker1_ValueChanged skips that call, and ShowData below loads the day.
        DateTimePicker1.Value = Today
        With ListView1
            .Columns.Add("PID", 90, HorizontalAlignment.Center)
            .Columns.Add("HN", 90, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 250, HorizontalAlignment.Left)
            .Columns.Add("เวลา", 80, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 120, HorizontalAlignment.Center)
        End With
        dtList.Columns.Add("PID")
        dtList.Columns.Add("HN")
        dtList.Columns.Add("NAME")
        dtList.Columns.Add("TIME_SERV")
        dtList.Columns.Add("SEQ")
        ShowData()
    End Sub

    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        dtList.Rows.Clear()
        ' The date is formatted as yyyyMMdd in the invariant culture, and rows with STATUS_AF '8'
        ' in either table are left out.
        Dim dt As DataTable = DialogQuery("SELECT A.PID,A.SEQ,A.TIME_SERV,B.HN,B.PRENAME,B.NAME,B.LNAME FROM m_service A JOIN m_person B ON(A.PID = B.PID) " & _
                                          "WHERE A.DATE_SERV = @p0 AND A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' ORDER BY A.TIME_SERV DESC", _
                                          DateTimePicker1.Value.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
        For Each r As DataRow In dt.Rows
            ' The shown name is the looked-up prefix followed by NAME and LNAME, each passed
            ' through ModEnCrypt.Decode.
            dtList.Rows.Add(r("PID").ToString, r("HN").ToString, _
                            ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString), _
                            r("TIME_SERV").ToString, r("SEQ").ToString)
        Next
        ' The current search text is applied again, so a filter survives a change of date.
        DialogFill(ListView1, dtList, txtSearch.Text)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        If dtList.Columns.Count > 0 Then ShowData()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DialogFill(ListView1, dtList, txtSearch.Text)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        ' Enter or Down selects the first row and moves focus to the list.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And ListView1.Items.Count > 0 Then
            ListView1.Items(0).Selected = True
            ListView1.Select()
        End If
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        ' Enter picks the selected row, as a double-click does.
        If e.KeyCode = Keys.Enter Then ListView1_DoubleClick(sender, e)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then
            ' The first column holds the PID.
            pPID = ListView1.SelectedItems(0).Text
            Me.Close()
        End If
    End Sub

    Private Sub frmServiceSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
