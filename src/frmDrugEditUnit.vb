''' <summary>
''' Lets the user pick a drug that has withdrawal records, then one of that drug's withdrawn lots,
''' and rewrite the lot's unit code in three tables. Load builds both list views, binds the unit
''' combo and calls ShowData to fill ListView1. Selecting a drug stores its ID in tmpDIDSTD, and
''' ShowData2 fills ListView2 with that drug's withdrawal rows. Clicking a lot copies its lot number
''' and unit into the text boxes and enables Save. txtUNIT and cboUNIT1 mirror each other, and Save
''' writes the chosen code by drug ID and lot number, then reloads ListView2.
''' </summary>
Public Class frmDrugEditUnit
    ''' <summary>
    ''' tmpDIDSTD holds the drug ID of the last selected ListView1 row. It is the filter for both
    ''' ShowData2 and cmdSave_Click.
    ''' </summary>
    Dim tmpDIDSTD As String = "", tmpROWID As String = ""
    Private Sub frmDrugEditUnit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Save stays off until a lot row is clicked, because until then there is no drug and lot
        ' to update.
        cmdSave.Enabled = False
        'ListView1
        With ListView1
            ' The zero width hides the drug ID. It is the item text, which ListView1Action reads
            ' back as SubItems(0).
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 380, HorizontalAlignment.Left)
        End With
        With ListView1
            .View = View.Details
            .GridLines = True
        End With
        'ListView2
        With ListView2
            ' The hidden columns are ROWID at index 0 and UNIT at index 4. UNIT keeps the bare
            ' unit code that ListView2Action copies, while index 3 shows the name with the code.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ล๊อต (LOT_NO)", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่หมดอายุ", 120, HorizontalAlignment.Left)
            .Columns.Add("หน่วย", 120, HorizontalAlignment.Left)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Left)
            .Columns.Add("เบิกเมื่อ", 120, HorizontalAlignment.Left)
        End With
        With ListView2
            .View = View.Details
            .GridLines = True
        End With
        'Unit
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboUNIT1
                .DataSource = ds.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If
        Call ShowData()
    End Sub
    Private Sub ShowData()
        ' Grouping on DRUG_ID and DNAME lists each drug once, and only if it has a withdrawal row
        ' and a price row with STATUS '1'.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME", " d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE B.STATUS = '1' GROUP BY DRUG_ID,DNAME ORDER BY DNAME")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' The count gets thousands separators, so 1234 rows show as "1,234".
            Label14.Text = "จำนวน " & String.Format("{0:#,##0}", ds.Tables(0).Rows.Count) & " รายการ"
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim item As String() = Nothing
        Dim i As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(j)
                i = (j + 1).ToString
                Dim lvi As ListViewItem = ListView1.Items.Add(dr("DRUG_ID"))
                If Not IsDBNull(dr("DNAME")) Then
                    lvi.SubItems.Add(dr("DNAME"))
                Else
                    lvi.SubItems.Add("")
                End If
                ' Items at index 0, 2, 4 and so on are tinted, which stripes the list.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next j
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1Action()
        ' If several rows are selected, the last one's values remain. If none is selected,
        ' tmpDIDSTD keeps the previous drug and ShowData2 reloads that drug's lots.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(i)
                tmpDIDSTD = .SubItems(0).Text
                txtDNAME.Text = .SubItems(1).Text
            End With
        Next i
        ' Save is disabled again because txtLOT_NO may still hold a lot of the previously shown
        ' drug.
        cmdSave.Enabled = False
        Call ShowData2()
    End Sub
    Private Sub ShowData2()
        ' The inner join leaves out withdrawal rows that have no matching d_withdraw_no header.
        ' Ordering by ROWID descending puts the newest rows first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,DRUG_ID,LOT_NO,DATE_EXPIRED,SUB_UNIT,DATE_OUT", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE DRUG_ID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpDIDSTD) & "' ORDER BY ROWID DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label3.Text = "จำนวน " & String.Format("{0:#,##0}", ds.Tables(0).Rows.Count) & " รายการ"
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item As String() = Nothing
        Dim i As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(j)
                i = (j + 1).ToString
                Dim lvi As ListViewItem = ListView2.Items.Add(dr("ROWID"))
                If Not IsDBNull(dr("LOT_NO")) Then
                    lvi.SubItems.Add(dr("LOT_NO"))
                Else
                    lvi.SubItems.Add("-")
                End If
                ' The date is read as yyyyMMdd text, and 543 is added to its first four digits
                ' before parsing in the current culture. For example, "20240315" becomes
                ' "25670315". A value shorter than eight characters throws into the Catch, which
                ' shows the message and leaves the remaining rows out.
                If dr("DATE_EXPIRED") <> "" Then
                    lvi.SubItems.Add(DateTime.ParseExact(CDbl(dr("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & dr("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(dr("SUB_UNIT")) Then
                    ' A unit column and a hidden code column are added in both branches, so
                    ' DATE_OUT always lands at index 5 and the code stays at index 4.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")) & " (" & dr("SUB_UNIT") & ")")
                    lvi.SubItems.Add(dr("SUB_UNIT"))
                Else
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If
                ' DATE_OUT goes through the same year shift and format as DATE_EXPIRED.
                If dr("DATE_OUT") <> "" Then
                    lvi.SubItems.Add(DateTime.ParseExact(CDbl(dr("DATE_OUT").ToString.Substring(0, 4)) + 543 & dr("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next j
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView2Action()
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems(i)
                ' The lot number and bare unit code fill the text boxes. Setting the combo's
                ' SelectedValue to that code selects the matching unit when one exists.
                txtLOT_NO.Text = .SubItems(1).Text
                txtUNIT.Text = .SubItems(4).Text
                cboUNIT1.SelectedValue = txtUNIT.Text
            End With
        Next i
        ' Only here is Save enabled, so a lot must be chosen before any update.
        cmdSave.Enabled = True
    End Sub
    Private Sub txtUNIT_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtUNIT.KeyDown
        Try
            ' On Enter, a code that CheckUNIT accepts is pushed to the combo and focus moves to
            ' Save. A rejected code shows an error, is selected for retyping and keeps the focus.
            ' Both Catch blocks swallow errors silently.
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckUNIT(txtUNIT.Text) = True Then
                        cboUNIT1.SelectedValue = txtUNIT.Text
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtUNIT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUNIT.Leave
        ' Text that is blank or only underscores, such as "___", skips the check, so leaving an
        ' empty box shows no error.
        If txtUNIT.Text.Replace("_", "") <> "" Then
            If CheckUNIT(txtUNIT.Text) = True Then
                cboUNIT1.SelectedValue = txtUNIT.Text
            Else
                MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT.SelectAll()
            End If
        Else
        End If
    End Sub
    Private Sub cboUNIT1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUNIT1.SelectionChangeCommitted
        ' Copying the combo's code into txtUNIT matters because Save reads the unit from the text
        ' box, not the combo.
        txtUNIT.Text = cboUNIT1.SelectedValue
        cmdSave.Focus()
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Cursor.Current = Cursors.WaitCursor
        ' Every row matching the drug and lot is updated in d_drug_withdraw, d_drug_in and
        ' m_drug_opd, not only the clicked ROWID. m_drug_opd names these columns DIDSTD and UNIT.
        ' ShowData2 then reloads so the new unit shows before the boxes are cleared.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "SUB_UNIT = '" & txtUNIT.Text & "'", " DRUG_ID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpDIDSTD) & "' AND  LOT_NO = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtLOT_NO.Text) & "'")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "SUB_UNIT = '" & txtUNIT.Text & "'", " DRUG_ID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpDIDSTD) & "' AND  LOT_NO = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtLOT_NO.Text) & "'")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "UNIT = '" & txtUNIT.Text & "'", " DIDSTD = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpDIDSTD) & "' AND LOT_NO = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtLOT_NO.Text) & "'")
        Call ShowData2()
        txtLOT_NO.Text = ""
        txtUNIT.Text = ""
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lots load only on a mouse click, so moving the selection with the keyboard does not fill the
    ''' text boxes.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Call ListView2Action()
    End Sub

    ''' <summary>
    ''' Both this handler and the Click handler call ListView1Action, so one click can reload
    ''' ListView2 more than once.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub
End Class
