' Fills ListView8 with drug rows from a query and, when a row is picked, copies its name, default
' amount, price, cost, drug id, charge code and unit into the entry controls and the fields below.
' Picking by click or Enter first checks the patient's allergy records when the allergy label is
' visible, then hides the list and loads that drug's doses into cboDrugDose. Enter in the amount
' box, or leaving it, rounds the amount to a whole number, checks stock for new entries and shows
' amount times unit price; Enter in the payment box formats it and moves on to the add button.
' Lookups go through ClsBusiness.Lc_Business.SELECT_TABLE, with WHERE text built from values
' passed through SqlEscape.
Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Charge-item code of the selected row, read from subitem 6 by Listview8Action.
    ''' </summary>
    Dim tmpCHARGEITEM As String
    ''' <summary>
    ''' Unit price of the selected row; multiplied by the whole-number amount to give the total in
    ''' lblDrugPrice.
    ''' </summary>
    Dim tmpDRUGPRICE As Double
    Dim tmpUNIT As String
    ''' <summary>
    ''' Read right after CheckDrugStock; False blocks the price calculation and keeps focus on the
    ''' amount.
    ''' </summary>
    Dim chkDrugAmount As Boolean
    ''' <summary>
    ''' Taken from subitem 7 of the selected row.
    ''' </summary>
    Dim tmpDrugAmountTotal As Int32

    ''' <summary>
    ''' Shows the unit name that SELECT_NAME_UNIT returns for the selected row's unit code.
    ''' </summary>
    Friend WithEvents lblUnit As System.Windows.Forms.Label

    ''' <summary>
    ''' Doubles each backslash and single quote so the value can sit inside a single-quoted SQL
    ''' literal, e.g. O'Neil becomes O''Neil; Nothing gives "".
    ''' </summary>
    Private Shared Function SqlEscape(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds ListView8 from the first table of ds. Listview8Action reads subitems by position,
    ''' so the column order here must match: 0 label, 1 name, 2 default amount, 3 price, 4 cost, 5
    ''' drug id, 6 charge code, then store-dependent columns.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim dr1 As DataRow
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Try

            ListView8.Items.Clear()
            ListView8.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr1 = ds.Tables(0).Rows(i)
                ' Codes other than 04, 05, 08, 03 and 17 leave the label empty, so such rows show
                ' a blank first column.
                Dim TItemData As String = ""
                If dr1("CHARGEITEM") = "04" Then
                    TItemData = "ยากลับบ้าน"
                ElseIf dr1("CHARGEITEM") = "05" Then
                    TItemData = "เวชภัณฑ์"
                ElseIf dr1("CHARGEITEM") = "08" Then
                    TItemData = "อุปกรณ์"
                ElseIf dr1("CHARGEITEM") = "03" Then
                    TItemData = "ยาในบัญชี"
                ElseIf dr1("CHARGEITEM") = "17" Then
                    TItemData = "ยานอกบัญชี"
                End If

                If Not IsDBNull(dr1("CHARGEITEM")) Then
                    item = ListView8.Items.Add(TItemData)
                Else
                    item = ListView8.Items.Add("-")
                End If
                If Not IsDBNull(dr1("DNAME")) Then
                    item.SubItems.Add(dr1("DNAME"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr1("AMOUNT_DEFAULT")) Then
                    item.SubItems.Add(dr1("AMOUNT_DEFAULT"))
                Else
                    item.SubItems.Add("0")
                End If
                ' dDrugStore "1" reads DRUG_PRICE, DRUG_COST, AMOUNT and UNIT plus a looked-up
                ' unit name (subitems 7 to 9); any other value reads DRUGPRICE and DRUGCOST,
                ' treats empty text like a null, and puts UNIT at subitem 7.
                If dDrugStore = "1" Then
                    If Not IsDBNull(dr1("DRUG_PRICE")) Then
                        item.SubItems.Add(dr1("DRUG_PRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr1("DRUG_COST")) Then
                        item.SubItems.Add(dr1("DRUG_COST"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr1("DIDSTD")) Then
                        item.SubItems.Add(dr1("DIDSTD"))
                    Else
                        item.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr1("CHARGEITEM")) Then
                        item.SubItems.Add(dr1("CHARGEITEM"))
                    Else
                        item.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr1("AMOUNT")) Then
                        Dim tmpitem As Integer = dr1("AMOUNT")
                        ' AMOUNT is shown with thousands separators, e.g. 1234 becomes "1,234".
                        item.SubItems.Add(tmpitem.ToString("#,##0"))
                    Else
                        item.SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr1("UNIT")) Then
                        item.SubItems.Add(dr1("UNIT"))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(CStr(dr1("UNIT"))))
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                Else
                    If Not IsDBNull(dr1("DRUGPRICE")) Then
                        If dr1("DRUGPRICE") <> "" Then
                            item.SubItems.Add(dr1("DRUGPRICE"))
                        Else
                            item.SubItems.Add("0.00")
                        End If
                    Else
                        item.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr1("DRUGCOST")) Then
                        If dr1("DRUGCOST") <> "" Then
                            item.SubItems.Add(dr1("DRUGCOST"))
                        Else
                            item.SubItems.Add("0.00")
                        End If
                    Else
                        item.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr1("DIDSTD")) Then
                        item.SubItems.Add(dr1("DIDSTD"))
                    Else
                        item.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr1("CHARGEITEM")) Then
                        item.SubItems.Add(dr1("CHARGEITEM"))
                    Else
                        item.SubItems.Add("")
                    End If


                    If Not IsDBNull(dr1("UNIT")) Then
                        item.SubItems.Add(dr1("UNIT"))
                    Else
                        item.SubItems.Add("")
                    End If
                End If

                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.Ivory
                End If
                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.Ivory
                End If
                ' Pink is applied after the alternating ivory, so rows with STATUS "0" are pink
                ' whatever their position.
                If dr1("STATUS") = "0" Then
                    item.BackColor = Color.LightPink
                End If
            Next
            ListView8.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected row into the text boxes and fields; with single selection the loop runs
    ''' once, and with none it changes nothing.
    ''' </summary>
    Private Sub Listview8Action()
        Dim item2 As ListViewItem
        For count As Integer = 0 To ListView8.SelectedItems.Count - 1 Step 1
            item2 = ListView8.SelectedItems.Item(count)
            tmpCHARGEITEM = item2.SubItems(6).Text
            txtDNAME.Text = item2.SubItems(1).Text
            txtDrugAMOUNT.Text = item2.SubItems(2).Text
            lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(item2.SubItems(8).Text)
            tmpDRUGPRICE = item2.SubItems(3).Text
            tmpDRUGCOST = item2.SubItems(4).Text
            tmpDIDSTD = item2.SubItems(5).Text
            tmpUNIT = item2.SubItems(8).Text
            tmpDrugAmountTotal = item2.SubItems(7).Text

        Next
    End Sub

    ''' <summary>
    ''' Listview8Action runs first so tmpDIDSTD holds the clicked drug before the allergy lookup
    ''' uses it.
    ''' </summary>
    Private Sub Listview8_Click(sender As Object, e As System.EventArgs) Handles ListView8.Click
        Listview8Action()
        If lblDrugAllergy.Visible = True Then
            ' Finds allergy records for this drug and patient (txtPID) whose STATUS_AF is not '8'.
            Dim dsAllergy As DataSet =
         ClsBusiness.Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & SqlEscape(tmpDIDSTD) & "' AND STATUS_AF <> '8' AND PID = '" & SqlEscape(txtPID.Text) & "' ")
            If dsAllergy.Tables(0).Rows.Count > 0 Then
                ' Yes cancels the pick: the list hides, focus returns to the name box and no doses
                ' are loaded; No continues as for any drug.
                If MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    ListView8.Visible = False
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Return
                End If
            End If
        End If


        ListView8.Visible = False

        SearchDrugDose()
    End Sub

    ''' <summary>
    ''' Keeps the fields in step with keyboard selection, which the Enter handler relies on because
    ''' it runs its allergy check before calling Listview8Action.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Listview8Action()
    End Sub
    ''' <summary>
    ''' Binds the active doses (STATUS_AF '1') of tmpDIDSTD, sorted by dose text, showing DRUG_DOSE
    ''' and keyed by ROWID, and selects the first; with no rows the combo is unbound.
    ''' </summary>
    Private Sub SearchDrugDose()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_ID,DRUG_DOSE", "d_drug_dose", " WHERE DRUG_ID = '" & SqlEscape(tmpDIDSTD) & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboDrugDose
                .DataSource = ds.Tables(0)
                .DisplayMember = "DRUG_DOSE"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboDrugDose.DataSource = Nothing
        End If
        ' A non-empty tmpDrugDose replaces the default selection by matching it against ROWID.
        If tmpDrugDose <> "" Then
            cboDrugDose.SelectedValue = tmpDrugDose

        End If
    End Sub

    ''' <summary>
    ''' Enter does what a click does, then also focuses and opens the dose list so the dose can be
    ''' picked from the keyboard.
    ''' </summary>
    Private Sub Listview8_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If lblDrugAllergy.Visible = True Then
                    Dim dsAllergy As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & SqlEscape(tmpDIDSTD) & "' AND STATUS_AF <> '8' AND PID = '" & SqlEscape(txtPID.Text) & "' ")
                    If dsAllergy.Tables(0).Rows.Count > 0 Then
                        If MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                            ListView8.Visible = False
                            txtDNAME.Select()
                            txtDNAME.SelectAll()
                            Return
                        End If
                    End If
                End If

                Listview8Action()
                ListView8.Visible = False

                SearchDrugDose()
                cboDrugDose.Focus()
                cboDrugDose.DroppedDown = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdDrugDoseEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugDoseEdit.Click
        ' dDIDSTD and dDNAME are set before the modal dialog opens; after it closes the doses are
        ' reloaded so its changes show.
        dDIDSTD = tmpDIDSTD
        dDNAME = txtDNAME.Text
        Dim frm As New frmDrugSelectDose
        frm.ShowDialog()
        SearchDrugDose()
    End Sub

    ''' <summary>
    ''' Once a dose is committed, focus moves on to the amount box.
    ''' </summary>
    Private Sub cboDrugDose_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboDrugDose.SelectionChangeCommitted
        txtDrugAMOUNT.Select()
    End Sub

    Private Sub txtDrugAMOUNT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDrugAMOUNT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Rounds the entered amount to a whole number, e.g. "2.6" becomes "3"; text
                    ' that is not a number shows an error and keeps focus here.
                    txtDrugAMOUNT.Text = CDbl(txtDrugAMOUNT.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugAMOUNT.SelectAll()
                    Exit Sub
                End Try

                ' An empty tmpDROWID leads to a stock check before pricing; otherwise the price is
                ' computed without checking stock.
                If tmpDROWID = "" Then
                    Call CheckDrugStock(tmpDIDSTD, CInt(txtDrugAMOUNT.Text))
                    If chkDrugAmount = False Then
                        MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDrugAMOUNT.SelectAll()
                    Else
                        ' Total is amount times unit price, e.g. 3 × 12.5 gives "37.50"; focus
                        ' then moves to the payment box.
                        lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                        txtDrugPAY.Select()
                    End If
                Else
                    lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                    txtDrugPAY.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter logic when focus leaves the box, so an amount typed without pressing Enter
    ''' is still rounded, stock-checked and priced.
    ''' </summary>
    Private Sub txtDrugAMOUNT_Leave(sender As Object, e As System.EventArgs) Handles txtDrugAMOUNT.Leave
        Try
            txtDrugAMOUNT.Text = CDbl(txtDrugAMOUNT.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDrugAMOUNT.SelectAll()
            Exit Sub
        End Try
        If tmpDROWID = "" Then
            Call CheckDrugStock(tmpDIDSTD, CInt(txtDrugAMOUNT.Text))

            If chkDrugAmount = False Then
                MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDrugAMOUNT.SelectAll()
            Else
                lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                txtDrugPAY.Select()
            End If
        Else
            lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00")
            txtDrugPAY.Select()
        End If
    End Sub

    Private Sub txtDRUGPAY_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDrugPAY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Formats the payment with two decimals and separators, e.g. "1234.5" becomes
                    ' "1,234.50", then moves focus to cmdDrugAdd.
                    txtDrugPAY.Text = CDbl(txtDrugPAY.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugPAY.SelectAll()
                    Exit Sub
                End Try
                cmdDrugAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
