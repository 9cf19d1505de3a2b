''' <summary>
''' Lists active drug and supply items whose remaining stock is at or below their warning level,
''' lets the user build a purchase list from them, and prints that list as a local report. Loading
''' sets up both grids and starts a timer whose single tick runs the first query. The two radio
''' buttons rerun the same query with or without a charge-item filter. Double-clicking a stock row
''' copies it into the second grid, where the quantity cell is edited through a textbox floated over
''' the clicked cell. The click, keypress and lost-focus handlers pass the edit between them through
''' CurrentSB and bCancelEdit, and printing copies the second grid into dsRpt for the report viewer.
''' </summary>
Public Class frmDrugEmpty
    ''' <summary>
    ''' These three fields hold the id, name and unit of the last stock row that was double-clicked,
    ''' and they are copied into the new purchase row.
    ''' </summary>
    Dim tmpDIDSTD As String = ""
    Dim tmpDNAME As String = ""
    Dim tmpUNIT As String = ""
    ''' <summary>
    ''' Escape sets this to True so that TextBox2_LostFocus discards the edit; that handler resets
    ''' it to False, so the next edit commits by default.
    ''' </summary>
    Dim bCancelEdit As Boolean
    ''' <summary>
    ''' This is the purchase-grid cell under the last click, and TextBox2_LostFocus writes the
    ''' edited text back into it.
    ''' </summary>
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    ''' <summary>
    ''' The same data source is reused on every print; its Name is set in cmdPrint_Click.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim dsRpt As New DataSet

    ''' <summary>
    ''' Each grid's id column has width 0, so it stays hidden but can still be read as SubItems(0)
    ''' or SubItems(1).
    ''' </summary>
    Private Sub frmDrugEmpty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 250, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่เหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Left)
        End With
        
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Purchase grid columns by index are sequence 0, id 1, name 2, quantity 3 and unit 4;
            ' only index 3 opens the editor.
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 250, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่จัดซื้อ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' The timer delays the first query until after Load returns, and Timer1_Tick turns it off
        ' again.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer at the end means ShowData runs once for each time the timer is
        ' enabled.
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        ' The LEFT JOIN with IFNULL gives an item with no withdraw rows an AMOUNT_IN of 0, so it
        ' passes HAVING whenever its warning level is 0 or more. For example, warning 10 with rows
        ' totalling 15 is left out, while warning 10 and 8 remaining is listed. RadioButton1 also
        ' limits the items to three CHARGEITEM codes.
        If RadioButton1.Checked = True Then
            ds = Lc_Business.SELECT_TABLE("DIDSTD,DNAME,IFNULL(SUM(C.AMOUNT_ALL - C.USED),0) AS AMOUNT_IN,C.SUB_UNIT,A.AMOUNT_WARNING,A.UNIT", " l_drugprice A LEFT JOIN d_drug_withdraw C ON(A.DIDSTD = C.DRUG_ID) ", " WHERE A.STATUS = '1'  AND A.CHARGEITEM IN('04','03','17') GROUP BY DIDSTD  HAVING AMOUNT_IN <= A.AMOUNT_WARNING ORDER BY DNAME")
        Else
            ds = Lc_Business.SELECT_TABLE("DIDSTD,DNAME,IFNULL(SUM(C.AMOUNT_ALL - C.USED),0) AS AMOUNT_IN,C.SUB_UNIT,A.AMOUNT_WARNING,A.UNIT", " l_drugprice A LEFT JOIN d_drug_withdraw C ON(A.DIDSTD = C.DRUG_ID) ", " WHERE A.STATUS = '1' GROUP BY DIDSTD  HAVING AMOUNT_IN <= A.AMOUNT_WARNING ORDER BY DNAME")
        End If
        ' The count is shown with thousands separators, so 1234 rows appear as "1,234".
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' An empty result still clears the grid, so rows left from the previous filter do not
            ' remain on screen.
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"

        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SubItem As String() = Nothing
        Dim drow As DataRow
        Dim lvItem As ListViewItem
        Dim SQL2 As String = ""
        Dim SUM_FEE As Double = 0
        Dim ResultQuery As DataSet
        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()

            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1

                drow = ds.Tables(0).Rows(r)
                With drow
                    ' The item text, which is SubItems(0), is the id; ListView1_DoubleClick reads
                    ' it from that position.
                    lvItem = ListView1.Items.Add(drow("DIDSTD"))

                    If Not IsDBNull(drow("DNAME")) Then
                        lvItem.SubItems.Add(drow("DNAME"))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    ' The remaining amount is shown with no decimals, so 12.6 appears as "13".
                    If Not IsDBNull(drow("AMOUNT_IN")) Then
                        lvItem.SubItems.Add(CDbl(drow("AMOUNT_IN")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    ' The unit cell prefers SUB_UNIT from the joined withdraw data, then the
                    ' item's own UNIT, and is blank if both are null; each code is turned into a
                    ' name through SELECT_NAME_UNIT.
                    If Not IsDBNull(drow("SUB_UNIT")) Then
                        lvItem.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                    Else
                        If Not IsDBNull(drow("UNIT")) Then
                            lvItem.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(drow("UNIT")))
                        Else
                            lvItem.SubItems.Add("")
                        End If

                    End If


                    ' Rows with an even index get a light background, which gives alternate
                    ' shading.
                    If lvItem.Index Mod 2 = 0 Then
                        lvItem.BackColor = Color.MintCream
                    End If

                End With
            Next

            Me.ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' If several rows are selected, the loop leaves the values of the last selected row. Nothing
    ''' checks for an item that is already listed, so double-clicking it again adds a second
    ''' purchase row.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim ii As ListViewItem
        Dim CNT As String = "1"
        For z As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(z)
                tmpDIDSTD = .SubItems(0).Text
                tmpDNAME = .SubItems(1).Text
                tmpUNIT = .SubItems(3).Text
            End With
        Next
        ' CNT ends as the current row count plus one; with 3 rows the loop ends at y = 2, giving
        ' "4", and an empty grid keeps "1".
        For y As Integer = 0 To ListView2.Items.Count - 1
            CNT = y + 2
        Next
        ii = New ListViewItem
        With ii
            ' This must be False, or the per-cell BackColor values set below would be ignored.
            .UseItemStyleForSubItems = False

            .Text = CNT
            .SubItems.Add(tmpDIDSTD)
            .SubItems.Add(tmpDNAME)
            ' A new purchase row starts with a quantity of "0" until it is edited.
            .SubItems.Add("0")
            .SubItems.Add(tmpUNIT)
        End With
        ListView2.Items.Add(ii)
        ' Shading depends only on the new row's index: it becomes Honeydew when that index is
        ' even.
        For y As Integer = 0 To ListView2.Items.Count - 1
            If ii.Index Mod 2 = 0 Then
                With ii
                    .BackColor = Color.Honeydew
                    .SubItems(0).BackColor = Color.Honeydew
                    .SubItems(1).BackColor = Color.Honeydew
                    .SubItems(2).BackColor = Color.Honeydew
                    .SubItems(3).BackColor = Color.Honeydew
                    .SubItems(4).BackColor = Color.Honeydew

                End With
            End If
        Next

    End Sub

    Private Sub ListView2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        ' Removing from the end backwards keeps the indexes of the rows not yet visited valid. The
        ' sequence numbers in column 0 are not renumbered afterwards.
        For z As Integer = ListView2.Items.Count - 1 To 0 Step -1
            With ListView2
                If .Items(z).Selected Then
                    .Items.RemoveAt(z)
                End If
            End With
        Next
    End Sub

    Private Sub ListView2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseClick
        ' A click that lands outside any row leaves the method before a cell is looked up.
        CurrentItem = ListView2.GetItemAt(e.X, e.Y)
        If CurrentItem Is Nothing Then Exit Sub
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
        Dim iColumn As Integer = CurrentItem.SubItems.IndexOf(CurrentSB)

        Select Case iColumn
            Case 3
                Dim itmX As Integer = CurrentSB.Bounds.Left + 2,
                    itmWidth As Integer = CurrentSB.Bounds.Width
                TextBox2.Visible = True
                TextBox2.Text = CurrentSB.Text
                ' Cell bounds are relative to the list view, so ListView2's Left and Top are added
                ' to place TextBox2 in the coordinates of its container.
                TextBox2.SetBounds(itmX + ListView2.Left, CurrentSB.Bounds.Top + ListView2.Top, itmWidth, CurrentSB.Bounds.Height)
                TextBox2.Focus()
                TextBox2.SelectAll()
        End Select
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            ' Enter stores the text as a whole number, so "12.6" becomes "13". Text that cannot be
            ' parsed shows a message and keeps the editor open. Hiding the box makes it lose
            ' focus, and that handler commits the value.
            Case ChrW(13)
                Try
                    TextBox2.Text = CDbl(TextBox2.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TextBox2.SelectAll()
                    Exit Sub
                End Try
                bCancelEdit = False
                e.Handled = True
                TextBox2.Hide()
            ' Escape hides the editor with the cancel flag set, so the lost-focus handler writes
            ' nothing back.
            Case ChrW(27)
                bCancelEdit = True
                e.Handled = True
                TextBox2.Hide()
        End Select
    End Sub

    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Dim datenow, dateexpire As String
        ' A commit copies the edited text into the cell captured by the last mouse click.
        If bCancelEdit = False Then
            CurrentSB.Text = TextBox2.Text
            datenow = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Else
            bCancelEdit = False
        End If
        ' Focus goes back to the grid so keyboard use continues there.
        ListView2.Focus()
    End Sub

    ''' <summary>
    ''' The report table has ten string columns, but only FIELD1, FIELD2, FIELD4, FIELD5 and FIELD6
    ''' are filled.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim TB As New DataTable
        TB.Clear()
        ' First Column
        Dim Col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Col5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Col6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))


        TB.Columns.Add(Col1)
        TB.Columns.Add(Col2)
        TB.Columns.Add(Col3)
        TB.Columns.Add(Col4)
        TB.Columns.Add(Col5)
        TB.Columns.Add(Col6)
        TB.Columns.Add(Col7)
        TB.Columns.Add(Col8)
        TB.Columns.Add(Col9)
        TB.Columns.Add(Col10)


        For y As Integer = 0 To ListView2.Items.Count - 1
            With ListView2.Items(y)

                ' Load Data Row In Table
                dsRpt.Tables.Clear()
                ' Each purchase row becomes one report row: FIELD2 is the sequence, FIELD4 the
                ' name, FIELD5 the quantity and FIELD6 the unit. FIELD1 repeats the service-unit
                ' heading from vHname, with one substring replaced by a longer one.
                Dim NewRow = TB.NewRow()
                NewRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                NewRow("FIELD2") = .SubItems(0).Text
                NewRow("FIELD4") = .SubItems(2).Text
                NewRow("FIELD5") = .SubItems(3).Text
                NewRow("FIELD6") = .SubItems(4).Text

                TB.Rows.Add(NewRow)
            End With
        Next
        dsRpt.Tables.Add(TB)
        Dim frmPrint = New frmReportView
        Dim rptParam1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frmPrint.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugEmpty.rdlc"
        frmPrint.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name that rptDrugEmpty.rdlc expects, or the report
        ' cannot bind its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frmPrint.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the report is fully set up but the viewer is never shown.
        If strForTest = "1" Then Exit Sub
        frmPrint.ShowDialog()
    End Sub

    ''' <summary>
    ''' Both radio buttons simply rerun ShowData, which reads RadioButton1.Checked to choose between
    ''' the two queries.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
End Class
