' Lets the user choose a registration (REGIS_NO) whose drug entries still have stock left after
' withdrawals, then pick individual lines from it. Searching fills ListView1 with qualifying
' registrations, optionally limited to a date range. Clicking one stores its number in tmpRegisID
' and loads its lines with remaining quantity into ListView2. Confirming requires a withdrawal
' type, then adds the ROWIDs of the checked lines to the shared gICD2 string, sets vStockOutID and
' closes the form, so the caller reads those globals afterwards. The type code in txtTYPE_OUT and
' cboTYPE_OUT are kept in step by two handlers.
Imports VB = Microsoft.VisualBasic
Public Class frmWithdrawFromInput
    ''' <summary>
    ''' Registration number of the row last clicked in ListView1. SearchDetail reads it, and it
    ''' keeps its old value when a click selects nothing.
    ''' </summary>
    Dim tmpRegisID As String = ""

    Private Sub frmWithdrawFromInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' The zero-width first column holds REGIS_NO, which ListView1_Click reads back from
            ' SubItems(0).
            .Columns.Add("", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ใบส่งของ", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่ส่งของ", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 300, HorizontalAlignment.Left)
            .Columns.Add("Lot No.", 120, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่เหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            ' This hidden ROWID column is subitem index 8, the value cmdMyData_Click collects from
            ' checked rows.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Cursor.Current = Cursors.WaitCursor
        ListView1.Items.Clear()
        ' Both lists are cleared so that detail rows from an earlier registration do not stay
        ' beside new search results.
        ListView2.Items.Clear()
        SearchData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub SearchData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' The year part of the picker's yyyyMMdd text is reduced by 543 and the month and day are
        ' kept. For example, "25670315" becomes "2024" & "0315" = "20240315".
        Dim datestart As String = CType(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543, String) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim datestop As String = CType(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543, String) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim WHERE As String = ""
        Dim WHERE2 As String = ""
        If CheckBox1.Checked Then
            ' The filter is used only when CheckBox1 is ticked, and both bounds are inclusive.
            ' When it is unticked, every date is included.
            WHERE = " AND (DATE_IN >= '" & datestart & "' AND DATE_IN <= '" & datestop & "') "
        Else
            WHERE = ""
        End If
        ' The query keeps only rows whose STAFF is not null or empty. It groups by registration
        ' and keeps groups where total AMOUNT minus total WITHDRAWAL is above zero. REGIS_NO+0
        ' sorts the numbers as numbers, so "10" comes after "9".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("a.REGIS_NO,PAPER_NO,DATE_IN", " d_input_no a JOIN d_drug_in b ON(a.REGIS_NO = b.REGIS_NO)  ", " WHERE IFNULL(a.STAFF,'') <> '' " & WHERE & " GROUP BY a.REGIS_NO HAVING (SUM(AMOUNT) - SUM(WITHDRAWAL)) > 0 ORDER BY a.REGIS_NO+0   ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & CStr(ds.Tables(0).Rows.Count) & " รายการ"
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim rText As String() = Nothing
        Dim dr As DataRow
        Dim li As ListViewItem
        Try
            Dim i As Integer
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Null PAPER_NO or DATE_IN values become empty cells, so the column positions stay
                ' aligned.
                li = ListView1.Items.Add(dr("REGIS_NO"))
                If Not IsDBNull(dr("PAPER_NO")) Then
                    li.SubItems.Add(dr("PAPER_NO"))
                Else
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("DATE_IN")) Then
                    li.SubItems.Add(Thaidate(dr("DATE_IN")))
                Else
                    li.SubItems.Add("")
                End If
                'change background color
                Dim lvi As Color
                ' Rows at even indexes (0, 2, 4, and so on) are tinted to give striped rows.
                If (li.Index Mod 2) = 0 Then
                    lvi = Color.MintCream
                    li.BackColor = lvi
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim li As ListViewItem
        ' If several rows are selected, the last one wins.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            li = ListView1.SelectedItems(i)
            tmpRegisID = li.SubItems(0).Text
        Next
        ' This runs even when nothing is selected. In that case it re-queries the previous
        ' tmpRegisID, or REGIS_NO = '' before the first selection.
        SearchDetail()
    End Sub
    Private Sub SearchDetail()
        Dim ds As DataSet
        ' Backslashes and single quotes are doubled so the ID stays inside its quoted literal.
        ' AMOUNT is the remaining quantity and AMOUNT2 is that quantity times AMOUNT_UNIT. For
        ' example, 5 remaining with AMOUNT_UNIT 10 gives 50. Only lines with a positive remainder
        ' are returned.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,(a.AMOUNT - a.WITHDRAWAL) AS AMOUNT,(a.AMOUNT - a.WITHDRAWAL)*AMOUNT_UNIT AS AMOUNT2,a.UNIT,a.SUB_UNIT,a.ROWID", " d_drug_in a JOIN l_drugprice b ON(a.DRUG_ID = b.DIDSTD) ", " WHERE REGIS_NO = '" & tmpRegisID.Replace("\", "\\").Replace("'", "''") & "' AND (a.AMOUNT - a.WITHDRAWAL) > 0 ORDER BY DNAME  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label2.Text = "จำนวน " & CStr(ds.Tables(0).Rows.Count) & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim rText As String() = Nothing
        Dim dr As DataRow
        Dim li As ListViewItem
        Try
            Dim i As Integer
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The first column is a 1-based sequence number, not a database value.
                li = ListView2.Items.Add(i + 1)
                li.SubItems.Add(dr("DNAME"))
                li.SubItems.Add(dr("LOT_NO"))
                If Not IsDBNull(dr("DATE_EXPIRED")) Then
                    li.SubItems.Add(Thaidate(dr("DATE_EXPIRED")))
                Else
                    li.SubItems.Add("")
                End If
                ' CInt rounds to a whole number before it is formatted with thousands separators.
                li.SubItems.Add(CInt(dr("AMOUNT")).ToString("#,##0"))
                ' Each row makes two separate unit-name lookups, one for UNIT and one for
                ' SUB_UNIT.
                li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                li.SubItems.Add(CInt(dr("AMOUNT2")).ToString("#,##0"))
                li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                li.SubItems.Add(dr("ROWID"))
                'change background color
                Dim lvi As Color
                If (li.Index Mod 2) = 0 Then
                    lvi = Color.LightYellow
                    li.BackColor = lvi
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Dim i As Integer
        ' Each item's check state is set to match chkAll, so the box ticks or clears every line at
        ' once.
        If chkAll.Checked = True Then
            For i = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = False
            Next
        End If
    End Sub

    Private Sub cmdMyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMyData.Click
        ' Underscores are removed before the empty check, so text made only of underscores counts
        ' as no type.
        If txtTYPE_OUT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทการเบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTYPE_OUT.Select()
            Exit Sub
        End If

        Dim rID As String = ""
        For Each li As ListViewItem In ListView2.Items
            If li.Checked = True Then
                rID = li.SubItems(8).Text
                ' New IDs are appended to whatever gICD2 already holds. For example, with gICD2
                ' empty and ROWIDs 12 and 15 checked, the result is "12,15".
                If gICD2 = "" Then
                    gICD2 = rID
                Else
                    gICD2 = gICD2 & "," & rID
                End If
            End If
        Next

        ' The type code is published in vStockOutID just before the form closes, for the caller to
        ' read.
        vStockOutID = txtTYPE_OUT.Text
        Me.Close()
    End Sub

    Private Sub cboTYPE_OUT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPE_OUT.SelectionChangeCommitted
        ' Combo index 0 to 3 maps to codes "1" to "4".
        txtTYPE_OUT.Text = cboTYPE_OUT.SelectedIndex + 1
    End Sub

    Private Sub txtTYPE_OUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPE_OUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Only the codes "1" to "4" are accepted and mapped back to a combo index. Any
                ' other text shows a message and returns focus to the box.
                If txtTYPE_OUT.Text = "1" Or txtTYPE_OUT.Text = "2" Or txtTYPE_OUT.Text = "3" Or txtTYPE_OUT.Text = "4" Then
                    cboTYPE_OUT.SelectedIndex = CInt(txtTYPE_OUT.Text) - 1
                Else
                    MessageBox.Show("กำหนดประเภทการเบิกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK)
                    txtTYPE_OUT.Select()
                End If
            End If
        Catch ex As Exception

        End Try
        
    End Sub
End Class
