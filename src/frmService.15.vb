' Handles the procedure-entry part of a service form. Typing in the procedure description runs
' prefix searches against the ICD9 code table, or against that table joined to a price table.
' DisplayDataPx lists the hits in ListView7, and picking an item runs Listview7Action, which
' copies its code, description and price details into the entry boxes. Enter moves focus from code
' to service price, pay amount, second provider and the add button, formatting the amounts to two
' decimals and checking the provider boxes through CheckPROVIDER. The dialogs opened here pass
' values back through shared fields such as gICD2, sPROCED_CODE and pPID, and chkProPrice decides
' throughout whether lookups use the price join.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Turns a value into text for a single-quoted SQL literal by doubling backslashes and single
    ''' quotes, so "O'Neil" becomes "O''Neil" and "a\b" becomes "a\\b". Nothing returns an empty
    ''' string. Percent and underscore are left as they are, so in the LIKE searches below a typed %
    ''' still acts as a wildcard.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds ListView7 from the first table of ds, with columns for code, valid flag, Thai
    ''' description and English description. A missing value shows as "-".
    ''' </summary>
    Private Sub DisplayDataPx(ByVal ds As DataSet)
        Dim i As Integer
        Dim ProCedCode As String()
        Dim lstTmp As ListViewItem

        Dim row As DataRow

        Cursor.Current = Cursors.WaitCursor

        Try
            ListView7.Items.Clear()
            ' BeginUpdate holds back repainting until EndUpdate, so a long result list is drawn
            ' once rather than once per row.
            ListView7.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                If Not IsDBNull(row("CODE")) Then
                    lstTmp = ListView7.Items.Add(row("CODE")) '0
                Else
                    lstTmp = ListView7.Items.Add("-") '0 
                End If

                If Not IsDBNull(row("VALIDCODE")) Then
                    lstTmp.SubItems.Add(row("VALIDCODE")) '1
                Else
                    lstTmp.SubItems.Add("-") '1
                End If


                ' Plain ICD9 queries select no CSMBS column, so the Contains check keeps them from
                ' touching it. Price queries return CSMBS through IFNULL as an empty string when
                ' absent, and a non-empty value is appended to the Thai text, e.g. a description
                ' plus "(X)".
                If Not ds.Tables(0).Columns.Contains("CSMBS") OrElse row("CSMBS") = "" Then
                    If Not IsDBNull(row("DESC_THA")) Then
                        lstTmp.SubItems.Add(row("DESC_THA")) '2
                    Else
                        lstTmp.SubItems.Add("-") '2
                    End If
                Else
                    If Not IsDBNull(row("DESC_THA")) Then
                        lstTmp.SubItems.Add(row("DESC_THA") & " (" & row("CSMBS") & ")") '2
                    Else
                        lstTmp.SubItems.Add("-") '2
                    End If
                End If

                If Not IsDBNull(row("DESC_ENG")) Then
                    lstTmp.SubItems.Add(row("DESC_ENG")) '3
                Else
                    lstTmp.SubItems.Add("-") '3
                End If

                ' Even-indexed rows (0, 2, 4...) get an ivory background to stripe the list.
                If ((lstTmp.Index Mod 2) = 0) Then
                    lstTmp.BackColor = Color.Ivory
                End If

                ' Runs after the striping, so an inactive row is pink even on an even index. Row 2
                ' with STATUS "0" ends pink, not ivory.
                If row("STATUS") = "0" Then
                    lstTmp.BackColor = Color.LightPink
                End If

            Next
            ListView7.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error ICD9", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the chosen list entry into the entry boxes and looks up its details. With several
    ''' items selected, the loop leaves the last one's code in tmpPROCEDCODE. With none selected,
    ''' the previous value of tmpPROCEDCODE is used again.
    ''' </summary>
    Private Sub Listview7Action()
        Dim ds As DataSet

        For i = 0 To ListView7.SelectedItems.Count - 1
            Dim lstTmp As ListViewItem = ListView7.SelectedItems(i)
            tmpPROCEDCODE = lstTmp.SubItems(0).Text

        Next i

        txtPROCEDCODE.Text = tmpPROCEDCODE
        txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)

        ' When pricing is on, the lookup joins the price table and needs an active price row
        ' (A.STATUS = '1'). The first row supplies the charge item, cost, price and dental values.
        If chkProPrice.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST,IFNULL(CSMBS,'') AS CSMBS", _
                                    "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", _
                                    " WHERE VALIDCODE = 'T' AND CODE = '" & EscapeSqlText(Trim(txtPROCEDCODE.Text)) & "' AND A.STATUS = '1' ORDER BY CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                picPx.Visible = False
                txtCHARGEITEM.Text = ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                txtSERVICECOST.Text = ds.Tables(0).Rows(0).Item("SERVICECOST").ToString
                txtSERVICEPRICE.Text = ds.Tables(0).Rows(0).Item("SERVICEPRICE").ToString
                txtDENTAL.Text = ds.Tables(0).Rows(0).Item("DENTAL").ToString

            Else
                ' No active valid match shows picPx as a marker. Its tooltip carries the detail
                ' text for the code, so the user can see why.
                picPx.Visible = True
                ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
            End If
        Else
            ' Without pricing, spaces are stripped from the code before the query, so "12 34" is
            ' looked up as "1234".
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", _
                                    "l_icd9 ", _
                                    " WHERE VALIDCODE = 'T' AND CODE = '" & EscapeSqlText(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND STATUS = '1' ORDER BY CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                picPx.Visible = False
                Panel1.TabIndex = ds.Tables(0).Rows(0).Item("DENTAL").ToString

            Else
                picPx.Visible = True
                ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
            End If
        End If

        ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH))
    End Sub

    Private Sub Listview7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView7.Click
        ' A mouse click both fills the boxes and closes the list.
        Call Listview7Action()
        ListView7.Visible = False
    End Sub

    ''' <summary>
    ''' This event fires on both selection and deselection, so arrowing through the list keeps
    ''' refreshing the entry boxes as each item is highlighted.
    ''' </summary>
    Private Sub Listview7_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView7.ItemSelectionChanged
        Listview7Action()
    End Sub

    Private Sub Listview7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView7.KeyDown
        Try
            ' Enter in the list accepts the item, hides the list and jumps to the service price
            ' box.
            If e.KeyCode = Keys.Enter Then
                Call Listview7Action()
                ListView7.Visible = False

                txtSERVICEPRICE.Select()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Enter with the code box still empty runs a description search. Enter with a code already
    ''' present skips the search and moves to the service price.
    ''' </summary>
    Private Sub txtProcedDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPROCEDCODE.Text = "" Then
                    ListView7.Visible = True
                    If chkProPrice.Checked = True Then
                        ' Matches descriptions that start with the typed text in Thai or English,
                        ' e.g. "Ap" matches any description beginning "Ap". Here the status filter
                        ' is on the ICD9 row (B.STATUS), whereas Listview7Action filters on the
                        ' price row (A.STATUS).
                        Dim dsPD7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS,IFNULL(CSMBS,'') AS CSMBS", _
                                                                        "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", _
                                                                        " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & _
                                                                        EscapeSqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & _
                                                                        EscapeSqlText(txtProcedDesc.Text) & "%')  AND B.STATUS = '1' ORDER BY CODE")
                        If dsPD7.Tables(0).Rows.Count > 0 Then
                            Call DisplayDataPx(dsPD7)
                        Else
                            ' With no hits, the list is emptied so stale results from an earlier
                            ' search do not remain.
                            ListView7.Items.Clear()
                        End If
                    Else
                        Dim dsPD7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", _
                                                                        "l_icd9 ", _
                                                                        " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & _
                                                                        EscapeSqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & _
                                                                        EscapeSqlText(txtProcedDesc.Text) & "%') AND STATUS = '1' ORDER BY CODE")
                        If dsPD7.Tables(0).Rows.Count > 0 Then
                            Call DisplayDataPx(dsPD7)
                        Else
                            ListView7.Items.Clear()
                        End If
                    End If
                Else
                    txtSERVICEPRICE.Select()
                End If
            End If

            ' Down arrow moves into the list and selects the first item, which also fires
            ' ItemSelectionChanged. On an empty list, Items(0) throws and the Catch ends the
            ' handler quietly.
            If e.KeyCode = Keys.Down Then
                ListView7.Focus()
                ListView7.Items(0).Selected = True
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the prefix search on every key release except Escape, so the list narrows as the user
    ''' types. Escape only hides the list. Empty text leaves the list unchanged.
    ''' </summary>
    Private Sub txtProcedDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView7.Visible = False
        Else
            If txtProcedDesc.Text.Length > 0 Then
                ListView7.Visible = True
                If chkProPrice.Checked = True Then
                    Dim dsPD7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS,IFNULL(CSMBS,'') AS CSMBS", _
                                                                    "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", _
                                                                    " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & _
                                                                    EscapeSqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & _
                                                                    EscapeSqlText(txtProcedDesc.Text) & "%') AND B.STATUS = '1' ORDER BY CODE")
                    If dsPD7.Tables(0).Rows.Count > 0 Then
                        Call DisplayDataPx(dsPD7)
                    Else
                        ListView7.Items.Clear()
                    End If
                Else
                    Dim dsPD7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", _
                                                                    "l_icd9 ", _
                                                                    " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & _
                                                                    EscapeSqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & _
                                                                    EscapeSqlText(txtProcedDesc.Text) & "%') AND STATUS = '1' ORDER BY CODE")
                    If dsPD7.Tables(0).Rows.Count > 0 Then
                        Call DisplayDataPx(dsPD7)
                    Else
                        ListView7.Items.Clear()
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter parses the price with CDbl using the current culture and rewrites it with two
    ''' decimals, e.g. "12.5" becomes "12.50" and "1234.567" becomes "1234.57". Focus moves on only
    ''' when parsing succeeds.
    ''' </summary>
    Private Sub txtSERVICEPRICE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSERVICEPRICE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSERVICEPRICE.Text = CDbl(txtSERVICEPRICE.Text).ToString("#0.00")
                Catch ex As Exception
                    ' On a bad number, the text is selected so the user can type over it, and
                    ' focus stays in the box.
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSERVICEPRICE.SelectAll()
                    Exit Sub
                End Try

                txtProcedPAY.Select()

            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same formatting when focus leaves by mouse or Tab, so the box holds a
    ''' two-decimal value even when Enter was never pressed. An empty box fails CDbl and shows the
    ''' message.
    ''' </summary>
    Private Sub txtSERVICEPRICE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSERVICEPRICE.Leave
        Try
            txtSERVICEPRICE.Text = CDbl(txtSERVICEPRICE.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSERVICEPRICE.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same parsing and formatting as the service price, then moves on to the second provider box.
    ''' </summary>
    Private Sub txtProcedPay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcedPAY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtProcedPAY.Text = CDbl(txtProcedPAY.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtProcedPAY.SelectAll()
                    Exit Sub
                End Try

                txtPROVIDER2.Select()

            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Formats the pay amount on leaving, as txtSERVICEPRICE_Leave does.
    ''' </summary>
    Private Sub txtProcedPay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcedPAY.Leave
        Try
            txtProcedPAY.Text = CDbl(txtProcedPAY.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtProcedPAY.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' A provider code accepted by CheckPROVIDER is pushed into the combo box. A rejected one shows
    ''' an error and keeps focus. Exceptions from the check are swallowed and focus still goes to
    ''' the add button.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                cmdAddPx.Focus()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the provider check when focus leaves. An empty box is passed to CheckPROVIDER too,
    ''' unlike the second provider.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave

        If CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Copies the user's combo pick back into the text box. SelectionChangeCommitted fires only on
    ''' user changes, not when SelectedValue is set in code, so the text box and combo do not
    ''' trigger each other in a loop.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    Private Sub txtPROVIDER2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The second provider may be left empty. Validation and combo syncing happen only
                ' when text is present, and Enter then goes straight to the add button.
                If txtPROVIDER2.Text <> "" Then
                    Try
                        If CheckPROVIDER(txtPROVIDER2.Text) = True Then
                            cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
                        Else
                            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtPROVIDER2.SelectAll()
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
                cmdAddPx.Focus()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Checks the second provider on leaving, skipping empty text as the KeyDown handler does.
    ''' </summary>
    Private Sub txtPROVIDER2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER2.Leave

        If txtPROVIDER2.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER2.Text) = True Then
                cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER2.SelectAll()
                Exit Sub
            End If
        Else
        End If


    End Sub

    ''' <summary>
    ''' Mirrors cboPROVIDER_SelectionChangeCommitted for the second provider pair.
    ''' </summary>
    Private Sub cboPROVIDER2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER2.SelectionChangeCommitted
        txtPROVIDER2.Text = cboPROVIDER2.SelectedValue
    End Sub

    ''' <summary>
    ''' Records a typed value in an "at_" lookup table unless the same DATA_TEXT is already there. A
    ''' table name of "Drug" becomes "at_drug", and empty text is ignored. The lookup and insert are
    ''' separate steps, so duplicates are avoided only for calls made one after another.
    ''' </summary>
    Private Sub CheckAutoComplete(ByVal strTable As String, ByVal strTextBox As String)
        Dim dsAuto As DataSet

        strTable = "at_" & strTable.ToLower

        If strTextBox <> "" Then
            dsAuto = ClsBusiness.Lc_Business.SELECT_DATA(strTable, "WHERE DATA_TEXT = '" & EscapeSqlText(strTextBox) & "'")
            If dsAuto.Tables(0).Rows.Count = 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(strTable & "(DATA_TEXT)", "'" & EscapeSqlText(strTextBox) & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the person dialog for the current PID and refreshes the address label afterwards. A
    ''' PID is required first. pPID is how the dialog receives the person, and vAddPerson is reset
    ''' to empty after the dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดเลือกบุุคคลก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            If txtPID.Text <> "" Then
                pPID = txtPID.Text
            End If

            If pPID = "" Then
                vAddPerson = "1"
            End If
            Dim frm As New frmPersonAdd
            frm.ShowDialog()
            vAddPerson = ""
            ' The label joins the address and telephone number from two separate lookups, with a
            ' phone caption between them.
            lblAddress.Text = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text) _
                    & "      โทรศัพท์ : " _
                    & ClsBusiness.Lc_Business.SELECT_NAME_TEL(txtPID.Text)
        End If
    End Sub

    ''' <summary>
    ''' frmProcedSelect reports back through shared fields. gICD2 means procedures were added to
    ''' ListView3, while sPROCED_CODE means a single code was picked for the entry boxes. Each field
    ''' is cleared after use so the next dialog starts fresh.
    ''' </summary>
    Private Sub cmdProcSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcSearch.Click
        Dim frm As New frmProcedSelect
        frm.ShowDialog()
        If gICD2 <> "" Then
            LoadValidateResult2(gICD2)
            ' Totals the fourth column of ListView3, converting each cell's text to Double, e.g.
            ' 1500 and 250.5 give "1,750.50". A non-numeric cell would throw here.
            Dim sumPrice As Double = 0
            For i As Integer = 0 To Me.ListView3.Items.Count - 1
                sumPrice += Me.ListView3.Items.Item(i).SubItems(3).Text
            Next
            txtSumPrice.Text = sumPrice.ToString("#,##0.00")

            ' Resets the entry boxes for the next procedure, with amounts back to "0.00".
            txtPROCEDCODE.Text = ""
            txtProcedDesc.Text = ""
            txtSERVICEPRICE.Text = "0.00"
            txtSERVICECOST.Text = "0.00"
            txtProcedPAY.Text = "0.00"
            txtCHARGEITEM.Text = ""
            txtPROCEDCODE.Select()
            txtDENTAL.Text = ""
            gICD2 = ""
            sPROCEDURE_DENTAL = ""
        Else
            If sPROCED_CODE <> "" Then
                txtPROCEDCODE.Text = sPROCED_CODE
                txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(sPROCED_CODE, vICD9TH)
                ' The price comes from SELECT_NAME_ICD9_PRICE. The joined query below then fills
                ' the charge item, cost and dental values, or shows picPx when no active price row
                ' exists.
                txtSERVICEPRICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(sPROCED_CODE)
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", _
                                        "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", _
                                        " WHERE VALIDCODE = 'T' AND CODE = '" & EscapeSqlText(Trim(sPROCED_CODE)) & "' AND A.STATUS = '1' ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    picPx.Visible = False
                    txtCHARGEITEM.Text = ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                    txtSERVICECOST.Text = ds.Tables(0).Rows(0).Item("SERVICECOST").ToString
                    txtDENTAL.Text = ds.Tables(0).Rows(0).Item("DENTAL").ToString

                Else
                    picPx.Visible = True
                    ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                End If

                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", _
                                        "l_icd9 ", _
                                        " WHERE VALIDCODE = 'T' AND CODE = '" & EscapeSqlText(Trim(sPROCED_CODE)) & "' AND STATUS = '1' ORDER BY CODE")

                ' Both the description and code boxes get the code's detail text as a tooltip.
                ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                ToolTip1.SetToolTip(txtPROCEDCODE, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))

                ' Focus goes to the price so the user can confirm or edit it, and the shared code
                ' is cleared so a later dialog close does not reuse it.
                txtSERVICEPRICE.Select()
                sPROCED_CODE = ""
            End If
        End If
    End Sub
End Class
