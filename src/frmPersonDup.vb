''' <summary>
''' Lists person records flagged with STATUS_AF '0' whose CODE_ID contains PE99999, and lets the
''' user merge duplicates that share one CID into a single chosen PID. Clicking a row in the first
''' list stores its re-encoded CID in tmpCID and fills the second list with every person row having
''' that CID. Clicking a row in the second list puts its PID into lblPID. cmdUpdate then uses tmpCID
''' and lblPID together, so both lists must be clicked in that order first. After a merge it
''' rewrites PID values across every table that has a PID column, updates STATUS_AF flags and
''' reloads the first list.
''' </summary>
Public Class frmPersonDup
    ''' <summary>
    ''' Encoded CID of the row last selected in ListView1. It is compared with the stored CID
    ''' column, so it only matches if Encode of the displayed text gives back the stored form.
    ''' </summary>
    Private tmpCID As String = ""

    ''' <summary>
    ''' Escapes a value with the MySQL client helper so it can be placed inside the single-quoted
    ''' literals of the WHERE strings built below.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function

    Private Sub frmPersonDup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Both lists use the same column layout, so SubItems index 1 is PID and 3 is CID. ROWID
        ' has width 0, which keeps it as the item text without showing it.
        With (ListView1)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 120, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With (ListView2)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 120, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loading is deferred to the timer, so the first query runs after Load returns instead of
        ' inside it.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' The timer disables itself after one tick, so this interval only matters if the timer is
        ' enabled again.
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor

        ShowData()

        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()
        ' Candidates are rows with STATUS_AF '0' whose CODE_ID contains PE99999. The "#,##0"
        ' format shows a count of 1234 as "1,234".
        Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PID,HN,CID,PRENAME,NAME,LNAME", " m_person", " WHERE STATUS_AF = '0' AND CODE_ID LIKE '%PE99999%' ")
        If Ds.Tables(0).Rows.Count > 0 Then
            DisplayData(Ds)
            Label17.Text = "จำนวน " & Ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Data() As String = Nothing
        Dim _row As DataRow
        Dim lvitem As ListViewItem
        Dim PRE_NAME As String = "", PRENAME As String = "", tmpROWID As String = ""
        Dim RESULT_BP As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For ic As Integer = 0 To ds.Tables(0).Rows.Count - 1
                _row = ds.Tables(0).Rows(ic)

                ' The ROWID becomes the item text, so later SubItems indices start at 1.
                lvitem = ListView1.Items.Add(_row.Item("ROWID"))

                If Not (IsDBNull(_row.Item("PID"))) Then
                    lvitem.SubItems.Add(_row.Item("PID"))
                Else
                    lvitem.SubItems.Add("-")
                End If

                If Not (IsDBNull(_row.Item("HN"))) Then
                    lvitem.SubItems.Add(_row.Item("HN"))
                Else
                    lvitem.SubItems.Add("-")
                End If

                If Not (IsDBNull(_row.Item("CID"))) Then
                    Try
                        ' CID, NAME and LNAME are stored encoded and decoded only for display. A
                        ' decode failure shows the error text for that cell and does not stop the
                        ' loop.
                        lvitem.SubItems.Add(ModEnCrypt.Decode(_row.Item("CID")))
                    Catch ex As Exception
                        lvitem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvitem.SubItems.Add("-")
                End If

                If Not (IsDBNull(_row.Item("PRENAME"))) Then
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(_row.Item("PRENAME"))
                End If

                Try
                    lvitem.SubItems.Add(PRENAME & ModEnCrypt.Decode(_row.Item("NAME")) & " " & ModEnCrypt.Decode(_row.Item("LNAME")))
                Catch ex As Exception
                    lvitem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                ' Items at even indexes (0, 2, 4…) are tinted, which gives alternating row
                ' shading.
                If ((lvitem.Index Mod 2) = 0) Then
                    lvitem.BackColor = Color.MintCream
                End If

                ' Set only after a row is fully added, so the error message reports the ROWID of
                ' the last successful row, or is empty if the first row fails.
                tmpROWID = _row.Item("ROWID")
            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & " " & tmpROWID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1Action()
        ' If several items are selected, the last one wins. The displayed CID is re-encoded to
        ' match the stored form.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(i)
                tmpCID = ModEnCrypt.Encode(.SubItems(3).Text)
            End With
        Next

        ' Any status except '8' is listed, so rows already marked '8' drop out of the duplicate
        ' view.
        Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PID,HN,CID,PRENAME,NAME,LNAME", " m_person", " WHERE STATUS_AF <> '8' AND CID = '" & SqlText(tmpCID) & "'")
        If Ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(Ds)
            Label2.Text = "จำนวน " & Ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Mirrors DisplayData, but fills ListView2 from the CID query.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Data() As String = Nothing
        Dim _row As DataRow
        Dim lvitem As ListViewItem
        Dim PRE_NAME As String = "", PRENAME As String = "", tmpROWID As String = ""
        Dim RESULT_BP As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For ic As Integer = 0 To ds.Tables(0).Rows.Count - 1
                _row = ds.Tables(0).Rows(ic)

                lvitem = ListView2.Items.Add(_row.Item("ROWID"))

                If Not (IsDBNull(_row.Item("PID"))) Then
                    lvitem.SubItems.Add(_row.Item("PID"))
                Else
                    lvitem.SubItems.Add("-")
                End If

                If Not (IsDBNull(_row.Item("HN"))) Then
                    lvitem.SubItems.Add(_row.Item("HN"))
                Else
                    lvitem.SubItems.Add("-")
                End If

                If Not (IsDBNull(_row.Item("CID"))) Then
                    Try
                        lvitem.SubItems.Add(ModEnCrypt.Decode(_row.Item("CID")))
                    Catch ex As Exception
                        lvitem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvitem.SubItems.Add("-")
                End If

                If Not (IsDBNull(_row.Item("PRENAME"))) Then
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(_row.Item("PRENAME"))
                End If

                Try
                    lvitem.SubItems.Add(PRENAME & ModEnCrypt.Decode(_row.Item("NAME")) & " " & ModEnCrypt.Decode(_row.Item("LNAME")))
                Catch ex As Exception
                    lvitem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If ((lvitem.Index Mod 2) = 0) Then
                    lvitem.BackColor = Color.MintCream
                End If

                tmpROWID = _row.Item("ROWID")
            Next

            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & " " & tmpROWID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub ListView2Action()
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems(i)
                ' Index 1 is the PID column. The last selected item decides the PID that cmdUpdate
                ' keeps.
                lblPID.Text = .SubItems(1).Text 'PID
            End With
        Next
    End Sub

    Private Sub ListView2_Click(sender As Object, e As System.EventArgs) Handles ListView2.Click
        ListView2Action()
    End Sub

    Private Sub cmdUpdate_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdate.Click
        Dim ds As DataSet
        Dim ds2 As DataSet
        Dim tmpPID As String = ""
        Dim strT As String

        If lblPID.Text = "" Then
            MessageBox.Show("กำหนด PID ที่ต้องการก่อน?", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            If MessageBox.Show("คุณต้องการปรับมาใช้ PID นี้ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Cursor.Current = Cursors.WaitCursor

                ' Finds the other PIDs that share tmpCID, excluding the one being kept.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_person", " WHERE STATUS_AF <> '8' AND CID = '" & SqlText(tmpCID) & "' AND PID <> '" & SqlText(lblPID.Text) & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpPID = ""
                    For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        tmpPID = ds.Tables(0).Rows(j).Item("PID")
                        ' Lists every table in the current database so each one can be checked for
                        ' a PID column.
                        ds2 = ClsBusiness.Lc_Business.SELECT_SQL("SHOW tables")

                        If ds2.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                                ' A table counts as having a PID column when this column filter
                                ' returns exactly one row.
                                Dim rs As DataSet = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN(ds2.Tables(0).Rows(i)(0).ToString.ToLower & " WHERE FIELD = 'PID' ")
                                strT = ds2.Tables(0).Rows(i)(0).ToString.ToLower

                                If rs.Tables(0).Rows.Count = 1 Then
                                    Try
                                        ' Repoints that table's rows from the duplicate PID to the
                                        ' chosen PID. Errors are swallowed, so one failing table
                                        ' does not stop the rest.
                                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strT, " PID =  '" & SqlText(lblPID.Text) & "'", " PID = '" & SqlText(tmpPID) & "'")
                                    Catch ex As Exception

                                    End Try
                                End If
                            Next
                        End If
                    Next j
                    ' After the loop, tmpPID holds the last duplicate PID read, and that m_person
                    ' row is marked '8'.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " STATUS_AF =  '8'", " PID = '" & SqlText(tmpPID) & "'")
                End If

                ' The kept PID is marked '2' whether or not any duplicates were found.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " STATUS_AF =  '2'", " PID = '" & SqlText(lblPID.Text) & "'")
            End If

            ' This step sits outside the Yes branch, so it also runs when the user answers No. It
            ' sets the kept PID to '8' only if its CODE_ID contains PE99999.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " STATUS_AF =  '8'", " PID = '" & SqlText(lblPID.Text) & "' AND CODE_ID LIKE '%PE99999%' ")

            ' The second list and the chosen PID are reset, and the first list is re-queried so
            ' rows whose status is no longer '0' disappear.
            ListView2.Items.Clear()
            lblPID.Text = ""

            ShowData()
            Cursor.Current = Cursors.Default
        End If
    End Sub

End Class
