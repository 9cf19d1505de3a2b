' Shows a patient's past service visits and lets the user pick drugs from one visit to carry back
' to the caller. On load, ShowData queries visits for the global pPID, excluding STATUS_AF 8, and
' DisplayData fills ListView1 with them, newest first. Clicking a visit stores its SEQ in tmpSEQ
' and loads that visit's STATUS_AF 1 drug lines into ListView2 through DisplayDataView2. cmdRxHx
' then copies tmpSEQ to dSEQ, appends the checked drug IDs to gICD2 and closes the form, so a
' visit should be clicked before the button is used.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Public Class frmDrugHx
    ''' <summary>
    ''' Holds the SEQ of the last clicked visit row; ListView1_Click writes it and cmdRxHx_Click
    ''' reads it, and it stays empty until a visit is clicked.
    ''' </summary>
    Dim tmpSEQ As String = ""
    Private Sub frmDrugHx_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The button stays disabled until ShowData finds at least one visit.
        cmdRxHx.Enabled = False
        With Me.ListView1
            ' A width of 0 hides the SEQ column, but the value stays in the item text
            ' (SubItems(0)), which ListView1_Click reads.
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 600, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        With Me.ListView2
            ' Column order here must match the order of SubItems.Add calls in DisplayDataView2;
            ' the zero-width columns are hidden but still carry values, and column 0 holds the
            ' drug ID that cmdRxHx_Click collects.
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Right)
            .Columns.Add("ราคาค่าบริการ", 0, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 0, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Right)
            .Columns.Add("ผู้ให้บริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUG_DOSE", 0, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้", 300, HorizontalAlignment.Left)
            .Columns.Add("LOT_NO", 0, HorizontalAlignment.Center)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True
        ' Visits load only when a patient ID has been set.
        If pPID <> "" Then
            ShowData()
        End If
    End Sub
    ''' <summary>
    ''' Escapes the value so it can sit inside a quoted SQL literal; Nothing is treated as an empty
    ''' string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function
    'STATUS_AF <> 8
    Private Sub ShowData()
        ' The LEFT JOIN keeps visits whose PDX has no ICD10 match, and their description fields
        ' come back null; ordering by date then time puts the latest visit first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_service LEFT JOIN l_icd10 ON(PDX = CODE) ", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,TIME_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            cmdRxHx.Enabled = True
        Else
            Me.ListView1.Items.Clear()
            cmdRxHx.Enabled = False
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aData As String() = Nothing
        Try
            Dim dr As DataRow
            Dim li As ListViewItem
            Dim tmpSEQ As String = ""
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' SEQ becomes the item text, so it is read later as SubItems(0).
                If dr("SEQ") <> "" Then
                    li = Me.ListView1.Items.Add(dr("SEQ"))
                Else
                    li = Me.ListView1.Items.Add("")
                End If
                If dr("DATE_SERV") <> "" Then
                    ' DATE_SERV is split as yyyyMMdd and 543 is added to the year, e.g. "20240315"
                    ' becomes 2024+543=2567 and "25670315"; this is parsed with the current
                    ' culture, so the shown date depends on that culture's calendar.
                    li.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("PDX")) Then
                    ' A vICD10TH value of "1" shows the Thai description, and any other value
                    ' shows the English one.
                    If vICD10TH = "1" Then
                        li.SubItems.Add(dr("PDX") & " " & dr("DESC_THAI"))
                    Else
                        li.SubItems.Add(dr("PDX") & " " & dr("DESC_ENG"))
                    End If
                Else
                    li.SubItems.Add("")
                End If
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If
                ' This check runs after the alternate-row tint, so a STATUS_AF "0" visit is orange
                ' even on an even row.
                If dr("STATUS_AF") = "0" Then
                    li.BackColor = Color.Orange
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        ' When several items are selected, the last one wins; when none is selected, tmpSEQ keeps
        ' its earlier value.
        For j As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim litem As ListViewItem = Me.ListView1.SelectedItems(j)
            tmpSEQ = litem.SubItems(0).Text
        Next
        ' Only STATUS_AF '1' drug lines for this visit and patient are shown; if there are none,
        ' the drug list is cleared.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(tmpSEQ) & "' AND PID = '" & SqlText(pPID) & "' AND STATUS_AF = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataView2(ds)
        Else
            Me.ListView2.Items.Clear()
        End If
    End Sub
    Private Sub DisplayDataView2(ByVal ds As DataSet)
        Dim aData As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dr As DataRow
            Dim li As ListViewItem
            Me.ListView2.Items.Clear()
            Me.ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                Dim strDID As String = ""
                ' Each branch adds the same number of subitems, so every row stays aligned with
                ' the columns set in Load; PROVIDER and DRUG_DOSE add two each, a code and its
                ' looked-up name.
                If Not IsDBNull(dr("DIDSTD")) Then
                    li = Me.ListView2.Items.Add(dr("DIDSTD"))
                Else
                    li = Me.ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr("DNAME")) Then
                    ' Drug names are numbered from 1 in query order.
                    li.SubItems.Add(i + 1 & ". " & dr("DNAME"))
                Else
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("AMOUNT")) Then
                    li.SubItems.Add(dr("AMOUNT"))
                Else
                    li.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("UNIT")) Then
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                Else
                    li.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("DRUGPRICE")) Then
                    Dim value As Double
                    ' The price column shows the line total, e.g. DRUGPRICE 2.5 × AMOUNT 10 = 25,
                    ' shown as "25.00".
                    value = dr("DRUGPRICE") * dr("AMOUNT")
                    li.SubItems.Add(value.ToString("#,##0.00"))
                Else
                    li.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("PAYPRICE")) Then
                    li.SubItems.Add(dr("PAYPRICE"))
                Else
                    li.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("DRUGCOST")) Then
                    Dim value2 As Double
                    value2 = dr("DRUGCOST") * dr("AMOUNT")
                    li.SubItems.Add(value2.ToString("#,##0.00"))
                Else
                    li.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("PROVIDER")) Then
                    li.SubItems.Add(dr("PROVIDER"))
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("CHARGEITEM")) Then
                    li.SubItems.Add(dr("CHARGEITEM"))
                Else
                    ' When CHARGEITEM is missing, the category defaults to "04".
                    li.SubItems.Add("04")
                End If
                If Not IsDBNull(dr("UNIT")) Then
                    li.SubItems.Add(dr("UNIT"))
                Else
                    li.SubItems.Add("")
                End If
                ' These hidden columns keep the per-unit price and cost, while the earlier columns
                ' hold the totals.
                If Not IsDBNull(dr("DRUGPRICE")) Then
                    li.SubItems.Add(dr("DRUGPRICE"))
                Else
                    li.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("DRUGCOST")) Then
                    li.SubItems.Add(dr("DRUGCOST"))
                Else
                    li.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("DRUG_DOSE")) Then
                    li.SubItems.Add(dr("DRUG_DOSE"))
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dr("DRUG_DOSE")))
                Else
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                End If
                If Not IsDBNull(dr("LOT_NO")) Then
                    li.SubItems.Add(dr("LOT_NO"))
                Else
                    li.SubItems.Add("")
                End If
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.Ivory
                End If
            Next
            Me.ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ListView2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDoubleClick
        ' A double-click on empty space finds no item and does nothing.
        Dim item As ListViewItem = ListView2.GetItemAt(e.X, e.Y)
        If item Is Nothing Then Return
        Dim subitem As ListViewItem.ListViewSubItem = item.GetSubItemAt(e.X, e.Y)

        Dim columnIndex As Integer = item.SubItems.IndexOf(subitem)
        ' Only the amount (2) and unit (3) columns open the editor box.
        Select Case columnIndex
            Case 2, 3
                Exit Select
            Case Else
                Exit Sub
        End Select
        Dim left As Integer = subitem.Bounds.Left + 2
        Dim width As Integer = subitem.Bounds.Width
        TextBox2.Visible = True
        TextBox2.Text = subitem.Text
        ' Subitem bounds are relative to ListView2, so its Left and Top are added to place
        ' TextBox2 over the cell in the container's coordinates.
        TextBox2.SetBounds(left + ListView2.Left, subitem.Bounds.Top + ListView2.Top, width, subitem.Bounds.Height)

    End Sub
    Private Sub cmdRxHx_Click(sender As System.Object, e As System.EventArgs) Handles cmdRxHx.Click
        ' The IDs are appended to whatever gICD2 already holds; e.g. "A" plus checked "B" and "C"
        ' gives "A,B,C".
        dSEQ = tmpSEQ
        Dim tmpDID As String = ""
        For Each litem2 As ListViewItem In ListView2.Items
            If litem2.Checked = True Then
                tmpDID = litem2.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = tmpDID
                Else
                    gICD2 = gICD2 & "," & tmpDID
                End If
            End If
        Next
        Me.Close()
    End Sub

    Private Sub chkAll_Click(sender As System.Object, e As System.EventArgs) Handles chkAll.Click
        ' This sets every drug row's check box to match chkAll.
        If chkAll.Checked = True Then
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
        Else
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = False
            Next
        End If
    End Sub

End Class
