' Lets the user link each active row of l_labprice to a standard code in l_lab and save that link.
' On load, ListView1 lists every active price row with its current match, and selecting a row
' copies its code and description into the two labels. The user then types a code (a prefix
' search) or a description (a substring search) to fill the pop-up ListView2. Picking a pop-up row
' fills the two text boxes, and cmdSave writes LABFU_CODE for the selected row before reloading
' the whole list.
Imports MySql.Data.MySqlClient

Public Class frmMapLab
    Private Sub frmMapLab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape hides only the search pop-up and leaves the typed code and description in
                ' place.
                If ListView2.Visible = True Then
                    ListView2.Visible = False
                End If
        End Select
    End Sub

    Private Sub frmMapLab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The pop-up stays hidden until a search in txtPROCEDCODE or txtProcedDesc shows it.
        ListView2.Visible = False
        'ListView1
        With ListView1
            .Columns.Add("รหัสเดิม", 100, HorizontalAlignment.Center)
            .Columns.Add("LABFU", 100, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("รหัสมาตรฐาน", 100, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบายตามรหัสมาตรฐาน", 300, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        'ListView2 Search Lab
        With ListView2
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย (E)", 300, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย (T)", 300, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Columns are added first so that the subitems added in DisplayData land under these five
        ' headers.
        showData()
    End Sub

    Private Sub showData()
        ' The LEFT JOIN keeps price rows that have no match. IFNULL turns a missing l_lab row into
        ' '', so an empty NEW_CODE means LABFU_CODE is blank or not a LAB_CODE in l_lab.
        ' A.LAB_DESC is not wrapped, so it can still be NULL.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" IFNULL(A.LAB_CODE,'') AS OLD_CODE,IFNULL(A.LABFU_CODE,'') AS LABFU_CODE," & _
                           "IFNULL(B.LAB_CODE,'') AS NEW_CODE," & _
                           "A.LAB_DESC,IFNULL(B.LAB_DESC,'') AS NEW_LAB", _
                           "l_labprice A LEFT JOIN l_lab B ON(A.LABFU_CODE = B.LAB_CODE)", _
                           " WHERE A.STATUS = '1'  ORDER BY A.LAB_CODE")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count is shown with thousands separators, so 1234 rows display as "1,234".
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' Clearing here stops rows from an earlier load staying on screen when the query
            ' returns nothing.
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim i As Integer
        Dim dr As DataRow
        Dim l1 As ListViewItem
        Dim s() As String = Nothing
        Dim q As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' OLD_CODE comes through IFNULL and is always a string, so this compares with ""
                ' rather than testing for DBNull.
                If dr.Item("OLD_CODE") <> "" Then
                    l1 = ListView1.Items.Add(dr("OLD_CODE"))
                Else
                    l1 = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr.Item("LABFU_CODE")) Then
                    l1.SubItems.Add(dr("LABFU_CODE"))
                Else
                    l1.SubItems.Add("")
                End If

                ' LAB_DESC is the one column not defaulted in SQL, so this DBNull test is the one
                ' that actually decides its value.
                If Not IsDBNull(dr.Item("LAB_DESC")) Then
                    l1.SubItems.Add(dr("LAB_DESC"))
                Else
                    l1.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("NEW_CODE")) Then
                    l1.SubItems.Add(dr("NEW_CODE"))
                Else
                    l1.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("NEW_LAB")) Then
                    l1.SubItems.Add(dr("NEW_LAB"))
                Else
                    l1.SubItems.Add("")
                End If

                ' Rows with even index (0, 2, 4, and so on) get a light stripe.
                If l1.Index Mod 2 = 0 Then
                    l1.BackColor = Color.MintCream
                End If

                ' Mapped rows get GreenYellow, which overrides the stripe. For example, row 2 with
                ' NEW_CODE "X1" ends up GreenYellow, not MintCream.
                If Not IsDBNull(dr.Item("NEW_CODE")) Then
                    If dr.Item("NEW_CODE") <> "" Then
                        l1.BackColor = Color.GreenYellow
                    End If
                End If


            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ' Click and ItemSelectionChanged both call the same routine, so mouse and keyboard
        ' selection update the labels the same way.
        ListView1Action()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    Private Sub ListView1Action()
        Dim i As Integer
        Dim l As ListViewItem

        ' With several rows selected, the last one in SelectedItems wins. With none selected, the
        ' labels keep their old values.
        For i = 0 To ListView1.SelectedItems.Count - 1
            l = ListView1.SelectedItems.Item(i)
            'OLD
            lblold_code.Text = l.SubItems(0).Text
            lblold_DESC.Text = l.SubItems(2).Text
        Next

        ' The entry boxes are cleared every time, so a mapping typed for one row never carries
        ' over to the next.
        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""

    End Sub

    'Proced Code
    Private Sub txtPROCEDCODE_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                ListView2.Visible = False
            End If

            If e.KeyCode = Keys.Down Then
                ListView2.Focus()
                ' If the pop-up is empty, Items(0) throws and the empty Catch swallows the
                ' exception, leaving focus on ListView2.
                ListView2.Items.Item(0).Selected = True
            End If

            If e.KeyCode = Keys.Enter Then
                ' With no code entered, Enter moves to the description box for a text search. With
                ' a code, it hides the pop-up and fills the description from a direct lookup.
                If txtPROCEDCODE.Text = "" Then
                    txtProcedDesc.Select()
                Else
                    ListView2.Visible = False
                    txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(txtPROCEDCODE.Text)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPROCEDCODE_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyUp
        Try
            ' Searches start from the second character. They rerun on every key release, including
            ' arrow keys and Enter, so the pop-up can reappear just after Enter hid it.
            If txtPROCEDCODE.Text.Length > 1 Then
                ListView2.Visible = True
                ' LAB_CODE LIKE 'text%' matches codes that begin with the typed text, limited to
                ' active rows.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab", " WHERE  LAB_CODE LIKE '" & MySqlHelper.EscapeString(txtPROCEDCODE.Text) & "%' AND STATUS = '1' ORDER BY LAB_CODE")

                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataPx(ds)
                Else
                    ' With no matches the pop-up is emptied but stays visible.
                    ListView2.Items.Clear()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtProcedDesc_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProcedDesc.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The description search runs only when the code box is empty, and it matches the
                ' text anywhere in either the English or the Thai description.
                If txtPROCEDCODE.Text = "" And Trim(txtProcedDesc.Text) <> "" Then
                    ListView2.Visible = True
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab", " WHERE (LAB_DESC LIKE '%" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%' OR LAB_DESC_THAI LIKE '%" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%' ) AND STATUS = '1' " & _
                    " ORDER BY LAB_CODE")

                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataPx(ds)
                    Else
                        ListView2.Items.Clear()
                    End If
                End If
            End If

            'After Enter Down 
            If e.KeyCode = Keys.Down Then
                ListView2.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DisplayDataPx(ByVal ds As DataSet)
        Dim i As Integer
        Dim dr As DataRow
        Dim l1 As ListViewItem
        Dim s() As String = Nothing

        Cursor.Current = Cursors.WaitCursor

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' Missing values are shown as "-" here, while ListView1 shows them as empty
                ' strings.
                If Not IsDBNull(dr.Item("LAB_CODE")) Then
                    l1 = ListView2.Items.Add(dr("LAB_CODE"))
                Else
                    l1 = ListView2.Items.Add("-")
                End If

                If Not IsDBNull(dr.Item("LAB_DESC")) Then
                    l1.SubItems.Add(dr("LAB_DESC"))
                Else
                    l1.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("LAB_DESC_THAI")) Then
                    l1.SubItems.Add(dr("LAB_DESC_THAI"))
                Else
                    l1.SubItems.Add("-")
                End If

                ' Even-index rows are striped Ivory, the same pattern as ListView1 but in another
                ' color.
                If l1.Index Mod 2 = 0 Then
                    l1.BackColor = Color.Ivory
                End If

            Next

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Exit Sub
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView5Action()
        Dim i As Integer
        Dim l As ListViewItem

        For i = 0 To ListView2.SelectedItems.Count - 1
            l = ListView2.SelectedItems.Item(i)
            ' Setting Text from code raises no KeyUp event, so choosing an item does not start a
            ' new search.
            txtPROCEDCODE.Text = l.SubItems(0).Text
            ' The description box receives both descriptions joined as "English , Thai", which is
            ' display text only. Saving uses just txtPROCEDCODE.
            txtProcedDesc.Text = l.SubItems(1).Text & " , " & l.SubItems(2).Text
        Next
    End Sub

    Private Sub ListView5_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ListView5Action()

        ListView2.Visible = False
    End Sub

    Private Sub ListView5_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged
        ' Arrow keys inside the pop-up change the selection, so the text boxes follow the
        ' highlighted row while the pop-up stays open.
        ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView2.KeyDown
        'When press enter key >> select show data.
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()

                ' Enter confirms the choice, closes the pop-up and moves focus to Save, so a
                ' second Enter triggers the save.
                ListView2.Visible = False
                cmdSave.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim s() As String
        ' A row must be chosen in ListView1 and a code entered before anything is written.
        If lblold_code.Text = "" Then
            MessageBox.Show("เลือกรายการที่ต้องการจะปรับปรุงก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            If txtPROCEDCODE.Text = "" Then
                MessageBox.Show("เลือกรายการที่ต้องการจะปรับปรุงก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else

                ' A new code equal to the old code is treated as already mapped, and nothing is
                ' updated.
                If lblold_code.Text = txtPROCEDCODE.Text Then
                    MessageBox.Show("มีการ MAP เรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    Cursor.Current = Cursors.WaitCursor
                    'l_labprice
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "OLD_CODE = '" & MySqlHelper.EscapeString(lblold_code.Text) & "',LABFU_CODE = '" & MySqlHelper.EscapeString(txtPROCEDCODE.Text) & "'", " LAB_CODE = '" & MySqlHelper.EscapeString(lblold_code.Text) & "'")

                    Cursor.Current = Cursors.Default
                    MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' The selection state is reset, so another save needs a fresh row and code.
                    lblold_code.Text = ""
                    lblold_DESC.Text = ""
                    txtPROCEDCODE.Text = ""
                    txtProcedDesc.Text = ""

                    ' The full reload turns the saved row GreenYellow if its new LABFU_CODE exists
                    ' in l_lab.
                    showData()
                End If
            End If
        End If

    End Sub


End Class
