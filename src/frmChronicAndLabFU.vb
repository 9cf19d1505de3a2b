''' <summary>
''' Shows one person's chronic-care follow-up visits as a table and as a chart. On load, the form
''' defines the list columns, then fills the list and the chart with two separate queries on
''' m_chronicfu. Both queries filter by the shared pPID and leave out rows whose STATUS_AF is '8'.
''' The list gets every visit, newest first, with coded fields turned into labels. The chart plots
''' blood pressure and weight for up to twelve visits in date order.
''' </summary>
Public Class frmChronicAndLabFU
    Private Sub frmChronicAndLabFU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With ListView1
            ' ROWID and DATE_SERV have zero width, so they are hidden but still held in each item.
            ' Each row in DisplayData must add its sub-items in exactly this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ติดตาม", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("SBP", 80, HorizontalAlignment.Center)
            .Columns.Add("ตรวจเท้า", 120, HorizontalAlignment.Center)
            .Columns.Add("ตรวจตา", 120, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Showdata()
        ShowGraph()

    End Sub
    Private Sub Showdata()

        ' A null pPID is replaced with an empty string and escaped before being joined into the
        ' WHERE clause. The DESC order puts the latest visit at the top of the list.
        Dim SQLSearch As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "  m_chronicfu ", " WHERE PID = '" & Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(pPID, "")) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If SQLSearch.Tables(0).Rows.Count > 0 Then
            DisplayData(SQLSearch)
        Else
            ListView1.Items.Clear()
        End If

    End Sub
    Private Sub ShowGraph()

        ' Ascending order with LIMIT 12 picks the twelve earliest qualifying visits, not the
        ' latest ones, and plots them oldest first.
        Dim SQLSearch As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "  m_chronicfu ", " WHERE PID = '" & Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(pPID, "")) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV LIMIT 12")

        If SQLSearch.Tables(0).Rows.Count > 0 Then
            DisplayData2(SQLSearch)
        End If

    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim Result() As String = Nothing
        Dim QueueTime As String = ""
        Dim QueueTime2 As String = ""

        Try
            Dim DateIn As DateTime
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dtrow = ds.Tables(0).Rows(i)
                Dim Item As ListViewItem = ListView1.Items.Add(dtrow("ROWID"))
                ' A null DATE_SERV still adds two blank cells so the later values stay under their
                ' own columns.
                If Not IsDBNull(dtrow("DATE_SERV")) Then
                    Item.SubItems.Add(dtrow("DATE_SERV"))
                    ' DATE_SERV is read as yyyyMMdd. Its year text is added to 543 as a number, so
                    ' "20240315" becomes "25670315". That text is then parsed with the current
                    ' culture, so its calendar decides which date the year means.
                    DateIn = DateTime.ParseExact((dtrow("DATE_SERV").ToString.Substring(0, 4) + 543) & dtrow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Item.SubItems.Add(DateIn.ToString("d MMM yyyy"))
                    DateIn = DateTime.ParseExact((dtrow("DATE_SERV").ToString.Substring(0, 4) + 543) & dtrow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    QueueTime2 = DateIn.ToString("d MMM yy")
                Else
                    Item.SubItems.Add("")
                    Item.SubItems.Add("")

                End If
                If Not IsDBNull(dtrow("WEIGHT")) Then
                    Item.SubItems.Add(dtrow("WEIGHT"))
                Else
                    ' Any null measurement shows the same placeholder label instead of leaving an
                    ' empty cell.
                    Item.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtrow("HEIGHT")) Then
                    Item.SubItems.Add(dtrow("HEIGHT"))
                Else
                    Item.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtrow("WAIST_CM")) Then
                    Item.SubItems.Add(dtrow("WAIST_CM"))
                Else
                    Item.SubItems.Add("ไม่บันทึก")
                End If

                ' Both SBP and DBP must be present. They are then shown together as "SBP/DBP" in
                ' the single SBP column.
                If Not IsDBNull(dtrow("SBP")) And Not IsDBNull(dtrow("DBP")) Then
                    Item.SubItems.Add(dtrow("SBP") & "/" & dtrow("DBP"))
                Else
                    Item.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtrow("FOOT")) Then
                    ' FOOT codes 1, 2, 3 and 9 map to fixed labels. Any other non-null code gives
                    ' an empty cell.
                    If dtrow("FOOT") = "1" Then
                        Item.SubItems.Add("ปกติ")
                    ElseIf dtrow("FOOT") = "2" Then
                        Item.SubItems.Add("ไม่ตรวจ")
                    ElseIf dtrow("FOOT") = "3" Then
                        Item.SubItems.Add("ไม่ปกติ")
                    ElseIf dtrow("FOOT") = "9" Then
                        Item.SubItems.Add("ไม่ทราบ")
                    Else
                        Item.SubItems.Add("")
                    End If
                Else
                    Item.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtrow("RETINA")) Then
                    ' RETINA codes 1 to 4 combine a normal or abnormal result with how the eye was
                    ' examined. Codes 8 and 9 have their own labels, and other codes give an empty
                    ' cell.
                    If dtrow("RETINA") = "1" Then
                        Item.SubItems.Add("ปกติ (Scope)")
                    ElseIf dtrow("RETINA") = "2" Then
                        Item.SubItems.Add("ปกติ (Camera)")
                    ElseIf dtrow("RETINA") = "3" Then
                        Item.SubItems.Add("ผิดปกติ (Scope)")
                    ElseIf dtrow("RETINA") = "4" Then
                        Item.SubItems.Add("ผิดปกติ (Camera)")
                    ElseIf dtrow("RETINA") = "8" Then
                        Item.SubItems.Add("ไม่ตรวจ")
                    ElseIf dtrow("RETINA") = "9" Then
                        Item.SubItems.Add("ไม่ทราบ")
                    Else
                        Item.SubItems.Add("")
                    End If
                Else
                    Item.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtrow("PROVIDER")) Then
                    ' The provider's display name is fetched with a separate lookup for each row.
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dtrow("PROVIDER")))
                Else
                    Item.SubItems.Add("ไม่บันทึก")
                End If

                ' Rows at even indexes get a light background to form stripes.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If

                ' This check runs after the striping, so a row with STATUS_AF 0 is always orange,
                ' even on a striped row.
                If dtrow("STATUS_AF") = 0 Then
                    Item.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim Result() As String = Nothing
        Dim QueueTime As String = ""
        Dim QueueTime2 As String = ""

        Try

            ' All three series are emptied before the points are added, so the chart only shows
            ' this result set.
            Chart1.Series("SBP").Points.Clear()
            Chart1.Series("DBP").Points.Clear()
            Chart1.Series("WEIGHT").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dtrow = ds.Tables(0).Rows(i)

                ' Each value goes through CInt and "#,##0" before it is added. If any conversion
                ' fails, the loop stops at that row, keeps the points added so far, and reports
                ' the error in a message box.
                Chart1.Series("SBP").Points.AddXY(QueueTime2, CInt(dtrow("SBP")).ToString("#,##0"))
                Chart1.Series("DBP").Points.AddXY(QueueTime2, CInt(dtrow("DBP")).ToString("#,##0"))
                Chart1.Series("WEIGHT").Points.AddXY(QueueTime2, CInt(dtrow("WEIGHT")).ToString("#,##0"))

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
