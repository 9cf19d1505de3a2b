' Lists people whose screening rows in my_ncdscreen have no m_ncdscreen row with the same PID and
' service date, and lets the user pick one of them. Load builds the ListView columns and starts
' Timer1. The timer's first tick runs Showdata once and then stops the timer. Showdata fetches the
' rows and passes them to DisplayData2, which fills ListView2 and, alongside it, a string table
' kept in dsRpt for reporting. Clicking the list writes the selection into pPID and closes the
' form.
Imports ClsBusiness.Lc_Business
Public Class frmNCD_OUT
    ''' <summary>
    ''' Receives the table DisplayData2 builds. The loop clears its tables before adding, so it
    ''' holds that one table only.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpAll As Integer = 0
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()
    Private Sub frmNCD_OUT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่คัดกรอง", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' The timer defers the query so Load can return first. Timer1_Tick switches it off after
        ' one run.
        Timer1.Enabled = True
    End Sub
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor
        ' A row qualifies when DISCHARGE is '9' and TYPEAREA is 1, 3 or 5. The LEFT JOIN must also
        ' find no m_ncdscreen row with the same PID and DATE_SERV, which is what C.PID IS NULL
        ' checks. GROUP BY B.PID keeps one row per person.
        Dim ds As DataSet = SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.SCREENPLACE", "my_ncdscreen A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_ncdscreen C ON(B.PID = C.PID AND A.DATE_SERV = C.DATE_SERV ) ", " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count is grouped by thousands, so 1234 rows shows as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ' With no rows, DisplayData2 is skipped. The list is cleared here, and dsRpt keeps
            ' whatever it held before.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim row As DataRow
        Dim data As String() = Nothing
        Dim location As String = ""
        Dim HOSP_CODE As String = ""
        Dim hcodename As String = ""
        Dim TITLE As String = ""
        Dim PID As String = ""
        Dim CID As String = ""
        Dim NAME As String = ""
        Dim ADDRESS As String = ""
        Dim FNAME As String = ""
        Dim SCREENPLACE As String = ""
        ' Fifteen string columns are created, but only FIELD1 to FIELD8 are filled below. The
        ' others stay null in every row.
        Dim DT As DataTable = New DataTable
        DT.Clear()
        Dim FIELD1 As DataColumn = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim FIELD2 As DataColumn = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim FIELD3 As DataColumn = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim FIELD4 As DataColumn = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim FIELD5 As DataColumn = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim FIELD6 As DataColumn = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim FIELD7 As DataColumn = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim FIELD8 As DataColumn = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim FIELD9 As DataColumn = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim FIELD10 As DataColumn = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim FIELD11 As DataColumn = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim FIELD12 As DataColumn = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim FIELD13 As DataColumn = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim FIELD14 As DataColumn = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim FIELD15 As DataColumn = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        DT.Columns.Add(FIELD1)
        DT.Columns.Add(FIELD2)
        DT.Columns.Add(FIELD3)
        DT.Columns.Add(FIELD4)
        DT.Columns.Add(FIELD5)
        DT.Columns.Add(FIELD6)
        DT.Columns.Add(FIELD7)
        DT.Columns.Add(FIELD8)
        DT.Columns.Add(FIELD9)
        DT.Columns.Add(FIELD10)
        DT.Columns.Add(FIELD11)
        DT.Columns.Add(FIELD12)
        DT.Columns.Add(FIELD13)
        DT.Columns.Add(FIELD14)
        DT.Columns.Add(FIELD15)

        Try
            With ListView2
                .Items.Clear()
                ' BeginUpdate suspends repainting while items are added, and EndUpdate below
                ' redraws once at the end.
                .BeginUpdate()
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                    row = ds.Tables(0).Rows(i)
                    ' This runs on every pass, but DT is added only after the loop. The result is
                    ' that dsRpt ends up holding just this run's table.
                    dsRpt.Tables.Clear()
                    Dim R As DataRow = DT.NewRow
                    ' PID is the item text (column 0). HN, CID, name, address and screening place
                    ' then become SubItems 1 to 5, in the same order as the columns set up in
                    ' Load.
                    Dim ls As ListViewItem = .Items.Add(row("PID"))

                    If Not IsDBNull(row("HN")) Then
                        ls.SubItems.Add(row("HN"))
                    Else
                        ls.SubItems.Add("-")
                    End If
                    If Not IsDBNull(row("CID")) Then
                        ' If decoding fails, the cell shows an error text and the report row gets
                        ' an empty CID. The loop carries on instead of stopping.
                        Try
                            ls.SubItems.Add(Decode(row("CID")))
                            CID = Decode(row("CID"))
                        Catch ex As Exception
                            ls.SubItems.Add("ข้อมูลผิดพลาด")
                            CID = ""
                        End Try

                    Else
                        ls.SubItems.Add("-")
                    End If

                    ' TITLE is reset for each row so a missing PRENAME does not reuse the previous
                    ' person's title.
                    TITLE = ""
                    If Not IsDBNull(row("PRENAME")) Then
                        TITLE = SELECT_NAME_PRENAME(row("PRENAME"))
                    End If
                    Try
                        ls.SubItems.Add(TITLE & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                        FNAME = TITLE & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                    Catch ex As Exception
                        ls.SubItems.Add("ข้อมูลผิดพลาด")
                        FNAME = ""
                    End Try
                    Dim add As String = SELECT_NAME_ADDRESS_PID(row("PID"))
                    Dim SCREENPLACE_NAME As String = SELECT_NAME_HOSPITAL(row("SCREENPLACE"))
                    ls.SubItems.Add(add)
                    ls.SubItems.Add(SCREENPLACE_NAME)
                    ' Shades the even-indexed rows (0, 2, 4 and so on).
                    If ls.Index Mod 2 = 0 Then
                        ls.BackColor = Color.MintCream
                    End If

                    ' FIELD1 and FIELD2 repeat the report title and the unit name on every row.
                    ' FIELD2 also replaces the short form รพ.สต. in vHname with its full wording.
                    R("FIELD1") = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบที่ซ้ำซ้อนกับหน่วยบริการอื่น"
                    R("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    R("FIELD3") = row("PID")
                    R("FIELD4") = row("HN")
                    R("FIELD5") = CID
                    R("FIELD6") = FNAME
                    R("FIELD7") = add
                    R("FIELD8") = SCREENPLACE_NAME

                    DT.Rows.Add(R)
                Next
                dsRpt.Tables.Add(DT)


                .EndUpdate()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message & location & HOSP_CODE, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is disabled after Showdata returns, so it fires only once per form load.
        Timer1.Interval = 100
        Showdata()

        Timer1.Enabled = False
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim item As ListViewItem
            item = ListView2.SelectedItems(i)
            ' SubItems(1) is the HN column, not the PID item text. When several items are
            ' selected, the last one overwrites pPID.
            pPID = item.SubItems(1).Text
        Next
        ' The form closes even when nothing is selected, and in that case pPID keeps its previous
        ' value.
        Me.Close()
    End Sub
End Class
