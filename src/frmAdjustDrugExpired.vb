' Lets the user correct the expiry date and unit of a drug's stock lots. On load, the form sets up
' two list views and the unit combo. It then starts a timer whose tick fills the drug list.
' Picking a drug stores its ID in tmpDIDSTD and lists that drug's lots. Picking a lot copies its
' values into the edit boxes and enables Save. Save turns the shown date back into a yyyyMMdd
' string, writes it to the withdrawal and receipt tables for that drug and lot number, and then
' reloads the lots.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Public Class frmAdjustDrugExpired
    ''' <summary>
    ''' tmpDIDSTD holds the drug ID of the last drug picked in ListView1; ShowData2 and
    ''' cmdSave_Click use it as their filter.
    ''' </summary>
    Dim tmpDIDSTD As String = "", tmpROWID As String = ""
    Private Sub frmAdjustDrugExpired_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' The zero-width first column hides the drug ID in the item text, which
            ' ListView1Action reads back as SubItems(0).
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 380, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            ' ROWID, UNIT and DATE_EXPIRED are hidden columns that keep raw values;
            ' ListView2Action reads UNIT from subitem 4 and DATE_EXPIRED from subitem 5, while the
            ' visible columns show formatted text.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ล๊อต (LOT_NO)", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่หมดอายุ", 120, HorizontalAlignment.Left)
            .Columns.Add("หน่วย", 120, HorizontalAlignment.Left)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_EXPIRED", 0, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' The drug list is not loaded here; the first timer tick does it after the form has
        ' started.
        Timer1.Enabled = True
        ' The combo shows "description = code" but its value member is the bare code, so
        ' SelectedValue and txtUNIT exchange the same code string.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboUNIT1
                .DataSource = ds.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub ShowData()
        ' The join on l_drugprice with STATUS '1' keeps only drugs with an active price row, and
        ' GROUP BY folds each drug's many receipt rows into one list entry.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME", " d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE B.STATUS = '1' GROUP BY DRUG_ID,DNAME ORDER BY DNAME")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SubItems() As String = Nothing
        Dim dr As DataRow
        Dim strCannCode As String = ""
        Dim Item As ListViewItem
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                strCannCode = (i + 1).ToString
                Item = ListView1.Items.Add(dr("DRUG_ID"))
                If Not IsDBNull(dr("DNAME")) Then Item.SubItems.Add(dr("DNAME")) Else Item.SubItems.Add("")
                If Item.Index Mod 2 = 0 Then Item.BackColor = Color.MintCream
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Enabled is switched off at the end of the tick, so ShowData runs once each time the
        ' timer is enabled.
        Timer1.Interval = 100
        ShowData()
        Timer1.Enabled = False
    End Sub

    Private Sub ListView1Action()
        Dim item As ListViewItem
        Dim i As Integer
        ' This clears the previous lot's values and disables Save, so nothing can be saved for a
        ' new drug until one of its lots is picked.
        txtLOT_NO.Text = ""
        txtDATE_EXPIRED.Text = ""
        txtUNIT.Text = ""
        cboUNIT1.SelectedIndex = 0
        ' If several items are selected, the last one wins; if none are selected, the loop is
        ' skipped and tmpDIDSTD keeps the earlier drug.
        For i = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)
            tmpDIDSTD = item.SubItems(0).Text
            txtDNAME.Text = item.SubItems(1).Text
        Next
        cmdSave.Enabled = False
        ShowData2()
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub ShowData2()
        ' DATE_EXPIRED is kept as a yyyyMMdd string here, so the descending text sort puts the
        ' latest expiry first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_ID,LOT_NO,DATE_EXPIRED,UNIT", " d_drug_in  ", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' ORDER BY DATE_EXPIRED DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim SubItems() As String = Nothing
        Dim dr As DataRow
        Dim strCannCode As String = ""
        Dim Item As ListViewItem
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                strCannCode = (i + 1).ToString
                Item = ListView2.Items.Add(dr("ROWID"))
                If Not IsDBNull(dr("LOT_NO")) Then Item.SubItems.Add(dr("LOT_NO")) Else Item.SubItems.Add("-")
                ' The raw date is split into year and month-day parts, and the year gets 543 added
                ' by numeric addition; for example, "20240315" becomes "2567" & "0315" =
                ' "25670315". That string is parsed as yyyyMMdd with the current culture and shown
                ' as day, short month and year.
                If dr("DATE_EXPIRED") <> "" Then
                    Item.SubItems.Add(Date.ParseExact(dr("DATE_EXPIRED").ToString.Substring(0, 4) + 543 & dr("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("UNIT")) Then
                    ' The visible column shows the looked-up unit name with its code in brackets,
                    ' and the next hidden column keeps the bare code.
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")) & " (" & dr("UNIT") & ")")
                    Item.SubItems.Add(dr("UNIT"))
                Else
                    Item.SubItems.Add("") : Item.SubItems.Add("")
                End If
                ' The unconverted date string is kept so ListView2Action can redo the conversion
                ' in its own format.
                Item.SubItems.Add(dr("DATE_EXPIRED"))
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub ListView2Action()
        Dim item As ListViewItem
        Dim i As Integer
        For i = 0 To ListView2.SelectedItems.Count - 1
            item = ListView2.SelectedItems(i)
            txtLOT_NO.Text = item.SubItems(1).Text
            ' This uses the same plus-543 conversion as DisplayData2 but formats the date as
            ' dd/MM/yyyy; cmdSave_Click later reads this text back.
            txtDATE_EXPIRED.Text = Date.ParseExact(item.SubItems(5).Text.ToString.Substring(0, 4) + 543 & item.SubItems(5).Text.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtUNIT.Text = item.SubItems(4).Text
            cboUNIT1.SelectedValue = txtUNIT.Text
        Next
        cmdSave.Enabled = True
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Text made only of slashes and underscores counts as empty.
        If txtDATE_EXPIRED.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันหมดอายุก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf txtUNIT.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดหน่วยเวชภัณฑ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' CDate reads the text with the current culture, and AddYears(-543) undoes the 543
            ' added on display; so "15/03/2567" gives a year of 2024 and then "20240315".
            Dim dtp As DateTime = CDate(txtDATE_EXPIRED.Text), dt As DateTime, str_date As String
            dt = dtp.AddYears(-543)
            str_date = dt.ToString("yyyyMMdd")
            Cursor.Current = Cursors.WaitCursor
            ' Rows are matched by drug ID and lot number, not ROWID, so every row that shares the
            ' lot number gets the new date. The withdrawal table receives only the date, while the
            ' receipt table also gets the unit.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "DATE_EXPIRED = '" & str_date & "'", " DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND  LOT_NO = '" & MySqlHelper.EscapeString(txtLOT_NO.Text) & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "DATE_EXPIRED = '" & str_date & "',UNIT = '" & MySqlHelper.EscapeString(txtUNIT.Text) & "'", " DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND  LOT_NO = '" & MySqlHelper.EscapeString(txtLOT_NO.Text) & "'")
            ' The lots are reloaded so the list shows the stored values.
            ShowData2()
            txtLOT_NO.Text = "" : txtDATE_EXPIRED.Text = ""
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ListView2Action()
    End Sub

    Private Sub txtUNIT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A code that CheckUNIT accepts moves the combo to that unit. A rejected code
                    ' is selected for retyping, and focus stays in the box.
                    If CheckUNIT(txtUNIT.Text) = True Then
                        cboUNIT1.SelectedValue = txtUNIT.Text
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT.SelectAll() : Exit Sub
                    End If
                Catch ex As Exception
                End Try
                cmdSave.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUNIT.Leave
        ' A blank box, ignoring underscores, skips the check, so leaving without a unit raises no
        ' message here.
        If txtUNIT.Text.Replace("_", "") <> "" Then
            If CheckUNIT(txtUNIT.Text) = True Then
                cboUNIT1.SelectedValue = txtUNIT.Text
            Else
                MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT.SelectAll() : Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub cboUNIT1_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUNIT1.SelectionChangeCommitted
        ' Picking from the combo writes its code into txtUNIT, and that text box is what
        ' cmdSave_Click saves.
        txtUNIT.Text = cboUNIT1.SelectedValue
        cmdSave.Focus()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ' ListView1_Click also calls ListView1Action, so one click can reload the lots more than
        ' once.
        ListView1Action()
    End Sub

End Class
