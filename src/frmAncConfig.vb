''' <summary>
''' Keeps a table of ANC week ranges (l_ancno rows of ANCNO, WEEK_START, WEEK_END) and applies them
''' to m_anc. On load the list view gets three centred columns, then ShowData reloads l_ancno
''' ordered by ANCNO and fills the list through DisplayData. Add and delete each write to the table
''' and then call ShowData, so the list always matches the stored rows. Clicking a row stores its
''' ANCNO in tmprowid, which delete uses as its key. Run clears ANCNO on every m_anc row, then
''' stamps each range's ANCNO onto rows whose GA falls inside it.
''' </summary>
Public Class frmAncConfig

    ''' <summary>
    ''' Holds the ANCNO of the last clicked row; it is not reset after a delete.
    ''' </summary>
    Dim tmprowid As String = ""

    Private Sub frmAncConfig_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'ListView setup
        With ListView1
            .Columns.Add("ช่วงที่", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุครรภ์ตั้งแต่ (สัปดาห์)", 150, HorizontalAlignment.Center)
            .Columns.Add("อายุครรภ์ถึง (สัปดาห์)", 150, HorizontalAlignment.Center)
        End With

        Me.ListView1.View = View.Details
        ListView1.GridLines = True

        Call ShowData()

    End Sub

    Private Sub ShowData()
        ' With no rows DisplayData never runs, so the list is cleared here instead.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_ancno", " ORDER BY ANCNO ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim fieldno() As String = Nothing
        Dim dr As DataRow, lt As ListViewItem
        Dim vancno As String = "", week_start As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If dr("ANCNO") <> "" Then
                    lt = ListView1.Items.Add(dr("ANCNO"))
                Else
                    lt = ListView1.Items.Add("")
                End If

                If IsDBNull(dr("WEEK_START")) = False Then
                    lt.SubItems.Add(dr("WEEK_START"))
                Else
                    lt.SubItems.Add("")
                End If

                If IsDBNull(dr("WEEK_END")) = False Then
                    lt.SubItems.Add(dr("WEEK_END"))
                Else
                    lt.SubItems.Add("")
                End If

                ' Rows 0, 2, 4 and so on are tinted, giving alternating colours.
                If lt.Index Mod 2 = 0 Then lt.BackColor = Color.MintCream  'สลับสี
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        ' Each input control's value is wrapped in single quotes; the refresh that follows shows
        ' the new row.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_ancno (ANCNO,WEEK_START,WEEK_END)", "'" & ancno.Value.ToString & "','" & week_start.Value.ToString & "','" & week_end.Value.ToString & "'")
        Call ShowData()
    End Sub

    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Dim lt As ListViewItem
        For i = 0 To ListView1.SelectedItems.Count - 1
            lt = ListView1.SelectedItems(i)
            ' With several rows selected, the last selected item wins.
            tmprowid = lt.SubItems(0).Text
        Next
    End Sub

    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_ancno", " WHERE ANCNO = '" & tmprowid.Replace("\", "\\").Replace("'", "''") & "'")
        Call ShowData()
    End Sub

    Private Sub cmdRun_Click(sender As System.Object, e As System.EventArgs) Handles cmdRun.Click
        Dim ancno As String, week_start As String, week_end As String
        Cursor.Current = Cursors.WaitCursor

        ' The reset comes first so that rows whose GA fits no range end up with an empty ANCNO.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc", "ANCNO = ''")
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_ancno", " ORDER BY ANCNO ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ancno = CStr(ds.Tables(0).Rows(i)("ANCNO"))
                week_start = CStr(ds.Tables(0).Rows(i)("WEEK_START"))
                week_end = CStr(ds.Tables(0).Rows(i)("WEEK_END"))

                ' Adding 0 to GA makes the comparison numeric. Both bounds are inclusive, so
                ' WEEK_START 12 and WEEK_END 20 match GA 12 through 20. Rows are visited in ANCNO
                ' order, so where ranges overlap, the later ANCNO overwrites the earlier one.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "ANCNO = '" & ancno.Replace("\", "\\").Replace("'", "''") & "'", " GA+0 >= " & week_start & " AND GA+0 <= " & week_end & "")
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
