''' <summary>
''' Finds people in m_person (excluding STATUS_AF '8') who share a first and last name, and lets the
''' user drill into each duplicate group. Load sets up the columns of both lists and enables a
''' timer; the timer's tick loads the grouped counts into ListView1 and then turns itself off.
''' Clicking a group queries every matching person into ListView2, decoding the stored name and CID
''' fields and looking up each person's prefix and address. Clicking a person puts its PID in pPID,
''' shows frmPersonAdd modally, and clears pPID once the dialog closes.
''' </summary>
Public Class frmPersonNameDup

    Private Sub frmPersonNameDup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            ' These two zero-width columns keep the raw, undecoded NAME and LNAME as subitems 3
            ' and 4, so ListView1Action can query with the exact stored values.
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Left)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 300, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
        ' The query does not run inside Load; it runs on the timer's first tick, after Load has
        ' returned.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        ShowData()
        ' Disabling the timer after ShowData means each time it is enabled, the data loads exactly
        ' once.
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()

        ' HAVING COUNT(*) > 1 keeps only name pairs that occur more than once. For example, three
        ' active rows with the same NAME and LNAME come back as one row with C_COUNT 3.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("NAME,LNAME, COUNT(*) AS C_COUNT", " m_person", " WHERE STATUS_AF <> '8' GROUP BY CONCAT(NAME,LNAME)  HAVING COUNT(*) > 1 ORDER BY NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' In the empty case the list is cleared, so rows from an earlier load do not stay on
            ' screen.
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim lvItem As ListViewItem

        Dim DrugPID As String
        Dim DrugCode As String = ""
        DrugPID = ""
        Dim y As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For y = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(y)
                    ' The first column shows a 1-based running number, not a database key.
                    DrugPID = (y + 1).ToString
                    lvItem = ListView1.Items.Add(DrugPID) ' ADD INDEX
                    Try
                        ' If decoding fails, only this cell shows the error text; the rest of the
                        ' list still loads.
                        lvItem.SubItems.Add(Decode(CType(.Item("NAME"), String)) & " " & Decode(CType(.Item("LNAME"), String)))
                    Catch ex As Exception
                        lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                    lvItem.SubItems.Add(.Item("C_COUNT"))
                    Try
                        lvItem.SubItems.Add(.Item("NAME"))
                        lvItem.SubItems.Add(.Item("LNAME"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                        lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                    ' Rows with an even index (0, 2, 4…) are shaded, so the first row is tinted
                    ' and shading alternates.
                    If lvItem.Index Mod 2 = 0 Then
                        lvItem.BackColor = Color.MintCream
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & " " & DrugCode, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub
    Private Sub ListView1Action()
        Dim index As Integer
        Dim ds As DataSet
        Dim lvItem As ListViewItem
        Dim pDrugOrder As String = ""
        Dim pDrugDate As String = ""

        pDrugDate = ""
        pDrugOrder = ""

        ' With several rows selected, the last one wins. With none selected, both values stay
        ' empty and the query looks for empty names.
        For index = 0 To ListView1.SelectedItems.Count - 1
            lvItem = ListView1.SelectedItems(index)
            pDrugOrder = lvItem.SubItems(3).Text
            pDrugDate = lvItem.SubItems(4).Text
        Next

        ' Backslashes and single quotes are doubled so the raw values can sit inside the quoted
        ' SQL literals below.
        pDrugOrder = pDrugOrder.Replace("\", "\\").Replace("'", "''")
        pDrugDate = pDrugDate.Replace("\", "\\").Replace("'", "''")
        ' Matching on the raw stored NAME and LNAME from the hidden columns compares like with
        ' like, since the displayed text has been decoded.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PID,HN,CID,PRENAME,NAME,LNAME", " m_person", " WHERE STATUS_AF <> '8' AND NAME = '" & pDrugOrder & "' AND LNAME = '" & pDrugDate & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim dataRow As DataRow
        Dim lvItem As ListViewItem

        Dim ROWID As String = ""
        Dim PRENAME As String = ""
        Dim y As Integer
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For y = 0 To ds.Tables(0).Rows.Count - 1
                dataRow = ds.Tables(0).Rows(y)
                'ROWID
                lvItem = ListView2.Items.Add(dataRow("ROWID"))
                'PID
                If Not IsDBNull(dataRow("PID")) Then
                    lvItem.SubItems.Add(dataRow("PID"))
                Else
                    lvItem.SubItems.Add("-")
                End If
                'HN
                If Not IsDBNull(dataRow("HN")) Then
                    lvItem.SubItems.Add(dataRow("HN"))
                Else
                    lvItem.SubItems.Add("-")
                End If
                'CID
                If Not IsDBNull(dataRow("CID")) Then
                    Try
                        lvItem.SubItems.Add(Decode(CType(dataRow("CID"), String)))
                    Catch ex As Exception
                        lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                Else
                    lvItem.SubItems.Add("-")
                End If
                'NAME
                If Not IsDBNull(dataRow("PRENAME")) Then
                    ' The stored prefix code is turned into display text by a separate lookup for
                    ' each row.
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CType(dataRow("PRENAME"), String))
                End If
                Try
                    lvItem.SubItems.Add(PRENAME & Decode(CType(dataRow("NAME"), String)) & " " & Decode(CType(dataRow("LNAME"), String)))
                Catch ex As Exception
                    lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                'ADDRESS
                If Not IsDBNull(dataRow("PID")) Then
                    ' The address comes from a per-row lookup keyed by PID, so loading costs one
                    ' extra call for each person.
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(CType(dataRow("PID"), String)))

                Else
                    lvItem.SubItems.Add("-")
                End If

                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If
                ' ROWID is set only after a row is fully added, so an error message names the last
                ' completed row.
                ROWID = CStr(dataRow("ROWID"))
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & " " & ROWID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListView2.Click
        Dim i As Integer
        Dim lvItem As ListViewItem
        For i = 0 To ListView2.SelectedItems.Count - 1
            lvItem = ListView2.SelectedItems(i)
            ' Subitem 1 is the PID column. With several rows selected, the last one's PID is used.
            pPID = lvItem.SubItems(1).Text
        Next

        If pPID <> "" Then
            Dim f As New frmPersonAdd
            f.ShowDialog()
        End If
        ' pPID is reset after the dialog closes, so a later click with nothing selected does not
        ' reopen the form with an old PID.
        pPID = ""
    End Sub
End Class
