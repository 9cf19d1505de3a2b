''' <summary>
''' A pick list of prenatal records that have no matching labor record yet. On load it builds the
''' columns and runs one query, and DisplayData turns each returned row into a striped ListView
''' line. Rows whose EDC is today or earlier are shown in orange. A double-click or the Enter key
''' copies the chosen row's PID into pPID and closes the form.
''' </summary>
Public Class frmPrenatalName

    Private Sub frmPrenatalName_Load(sender As Object, e As EventArgs) Handles Me.Load
        With ListView1
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 200, HorizontalAlignment.Left)
            .Columns.Add("ครรภ์ที่", 80, HorizontalAlignment.Center)
            .Columns.Add("LMP", 100, HorizontalAlignment.Center)
            .Columns.Add("EDC", 100, HorizontalAlignment.Center)

        End With
        ' Details view is needed for the columns added above to be shown.
        ListView1.View = View.Details
        ListView1.GridLines = True

        ShowDataLABOR()

    End Sub

    Private Sub ShowDataLABOR()
        ' The LEFT JOIN with B.PID IS NULL keeps only prenatal rows that have no m_labor row with
        ' the same PID and GRAVIDA. The joins also filter on STATUS_AF and DISCHARGE. Null LMP and
        ' EDC come back as empty strings, so DisplayData can test them with <> "".
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA,IFNULL(A.LMP,'') AS LMP,IFNULL(A.EDC,'') AS EDC", _
                                                            "m_prenatal A LEFT JOIN m_labor B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) JOIN m_person C ON(A.PID = C.PID) ", _
                                                            " WHERE B.PID IS NULL AND (A.STATUS_AF <> '8' AND A.STATUS_AF <> '0') AND C.DISCHARGE = '9' ORDER BY EDC   ")

        ' The first item is selected only when rows exist, because Items(0) would throw on an
        ' empty list.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ListView1.Focus()
            ListView1.Items(0).Selected = True
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim row_strings() As String = Nothing
        Dim row_DataRow As DataRow
        Dim row_ListViewItem As ListViewItem
        Dim pid As String
        Dim PRENAME As String = ""
        ' pid holds the last PID read, so the error caption on failure shows which row was being
        ' processed.
        pid = ""

        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds off repainting until EndUpdate, once every row has been added.
            ListView1.BeginUpdate()
            For row_i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                row_DataRow = ds.Tables(0).Rows(row_i)

                'PID Column
                If row_DataRow("PID") <> "" Then
                    row_ListViewItem = ListView1.Items.Add(row_DataRow("PID"))
                    pid = row_DataRow("PID")
                Else
                    row_ListViewItem = ListView1.Items.Add("")
                End If

                If Not IsDBNull(row_DataRow("HN")) Then
                    row_ListViewItem.SubItems.Add(row_DataRow("HN"))
                Else
                    row_ListViewItem.SubItems.Add("-")
                End If

                'CID column
                If Not IsDBNull(row_DataRow("CID")) Then
                    Try
                        ' If Decode throws, only this cell shows the error text and the rest of
                        ' the row is still built.
                        row_ListViewItem.SubItems.Add(Decode(row_DataRow("CID")))
                    Catch ex As Exception
                        row_ListViewItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    row_ListViewItem.SubItems.Add("-")
                End If

                If Not IsDBNull(row_DataRow("PRENAME")) Then
                    ' The PRENAME code is looked up separately and put in front of the decoded
                    ' first and last names.
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row_DataRow("PRENAME"))
                End If

                'NAME LNAME Column
                Try
                    row_ListViewItem.SubItems.Add(PRENAME & Decode(row_DataRow("NAME")) & " " & Decode(row_DataRow("LNAME")))
                Catch ex As Exception
                    row_ListViewItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If Not IsDBNull(row_DataRow("GRAVIDA")) Then
                    row_ListViewItem.SubItems.Add(row_DataRow("GRAVIDA"))
                Else
                    row_ListViewItem.SubItems.Add("-")
                End If

                If row_DataRow("LMP") <> "" Then
                    ' The stored value is taken as yyyyMMdd, and 543 is added to its first four
                    ' digits. For example, "20240115" becomes "25670115", which is then parsed
                    ' with the current culture and shown as d MMM yyyy.
                    row_ListViewItem.SubItems.Add(Date.ParseExact((CDbl(row_DataRow("LMP").ToString.Substring(0, 4)) + 543) & row_DataRow("LMP").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    row_ListViewItem.SubItems.Add("")
                End If

                If row_DataRow("EDC") <> "" Then
                    row_ListViewItem.SubItems.Add(Date.ParseExact((CDbl(row_DataRow("EDC").ToString.Substring(0, 4)) + 543) & row_DataRow("EDC").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    row_ListViewItem.SubItems.Add("")
                End If


                ' Rows at even positions (0, 2, …) get the mint background.
                If row_ListViewItem.Index Mod 2 = 0 Then row_ListViewItem.BackColor = Color.MintCream
                ' This runs after the stripe, so orange replaces mint. EDC and today's date, moved
                ' back 543 years and formatted as yyyyMMdd, are compared as whole numbers. For
                ' example, an EDC of 20240115 against 20240120 turns the row orange.
                If row_DataRow("EDC") <> "" AndAlso CInt(row_DataRow("EDC")) <= CInt(Date.Now.AddYears(-543).ToString("yyyyMMdd")) Then
                    row_ListViewItem.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 PID-" & pid, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub ListView1Action()
        ' Each selected item overwrites pPID, so with several selected the last one wins. With
        ' none selected, pPID is left as it was, and the form still closes.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim Selected As ListViewItem = ListView1.SelectedItems(i)
            pPID = Selected.SubItems(0).Text
        Next
        Me.Close()
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Enter behaves like a double-click, and any exception from the action is ignored.
    ''' </summary>
    Private Sub ListView1_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ListView1Action()
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
