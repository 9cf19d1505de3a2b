' Handles procedure entry on the service form. The user picks a procedure code from a description
' search in ListView7 or from the search dialogs, which fills the code, price, cost, charge-item
' and dental fields; providers are chosen; cmdAddPx then appends a row to ListView3, and
' txtSumPrice is kept as the total of each row's fourth column. chkProPrice decides whether
' lookups join l_procedprice to l_icd9 (codes with a price entry) or search l_icd9 alone. Values
' pass to and from frmProcedSelect, frmProcedWound and frmDental through shared variables such as
' gICD2, sPROCED_CODE and pPID, which are cleared after use.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Commits the ListView7 choice: copies the code into txtPROCEDCODE, looks up its description
    ''' and validates it against the catalogue chosen by chkProPrice. If nothing is selected,
    ''' tmpPROCEDCODE keeps whatever value it held before.
    ''' </summary>
    Private Sub Listview7Action()
        For iRow As Integer = 0 To ListView7.SelectedItems.Count - 1
            Dim selection As ListViewItem = ListView7.SelectedItems(iRow)
            ' The loop overwrites tmpPROCEDCODE on each pass, so with several rows selected the
            ' last selected row's code wins.
            tmpPROCEDCODE = selection.SubItems(0).Text
        Next
        txtPROCEDCODE.Text = tmpPROCEDCODE
        txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)
        '=================ตรวจสอบราคา ที่เบิกได้ ไม่ได้
        If chkProPrice.Checked = True Then
            Dim dsSc As DataSet
            dsSc = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & SqlText(Trim(txtPROCEDCODE.Text)) & "' AND A.STATUS = '1' ORDER BY CODE")
            If dsSc.Tables(0).Rows.Count > 0 Then
                picPx.Visible = False
                txtCHARGEITEM.Text = dsSc.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                txtSERVICECOST.Text = dsSc.Tables(0).Rows(0).Item("SERVICECOST").ToString
                txtSERVICEPRICE.Text = dsSc.Tables(0).Rows(0).Item("SERVICEPRICE").ToString
                txtDENTAL.Text = dsSc.Tables(0).Rows(0).Item("DENTAL").ToString
            Else
                picPx.Visible = True
                ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
            End If
        Else '================ไม่ตรวจราคา
            ' Without the price check, only l_icd9 validity and status are tested and the price
            ' fields are left untouched. Spaces inside the code are stripped here but not in the
            ' priced branch.
            Dim dsSc As DataSet
            dsSc = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", "l_icd9 ", " WHERE VALIDCODE = 'T' AND CODE = '" & SqlText(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND STATUS = '1' ORDER BY CODE")
            If dsSc.Tables(0).Rows.Count > 0 Then
                picPx.Visible = False
            Else
                picPx.Visible = True
                ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
            End If
        End If
        ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH))
    End Sub
    ''' <summary>
    ''' A click commits the row and closes the list.
    ''' </summary>
    Private Sub Listview7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView7.Click
        Listview7Action()
        ListView7.Visible = False
    End Sub
    ''' <summary>
    ''' Fires as the selection moves, including arrow-key browsing, so the fields update live while
    ''' the list stays open.
    ''' </summary>
    Private Sub Listview7_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView7.ItemSelectionChanged
        Listview7Action()
    End Sub
    ''' <summary>
    ''' Enter commits the row, closes the list and moves on to the price; any exception from the
    ''' lookups is swallowed by the empty Catch.
    ''' </summary>
    Private Sub Listview7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView7.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview7Action()
                ListView7.Visible = False
                txtSERVICEPRICE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter with no code yet runs a description search and fills ListView7. Enter with a code
    ''' already set just moves on to the price. Down moves focus into the list and selects its first
    ''' row; on an empty list Items(0) throws and the empty Catch absorbs it.
    ''' </summary>
    Private Sub txtProcedDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                If txtPROCEDCODE.Text = "" Then '================= ถ้ายังไม่ระบุ ICD9 ให้ค้นหา
                    ListView7.Visible = True
                    If chkProPrice.Checked = True Then ' ตรวจสอบราคา ที่เบิกได้ ไม่ได้
                        Dim ds As DataSet
                        ' Prefix match on either language: typing "app" finds descriptions
                        ' starting with "app". This join filters on B.STATUS, the l_icd9 status,
                        ' whereas Listview7Action filters on A.STATUS.
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & SqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & SqlText(txtProcedDesc.Text) & "%') " & " AND B.STATUS = '1' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ' Clearing on no match stops results from an earlier search staying on
                            ' screen.
                            ListView7.Items.Clear()
                        End If
                    Else '================ไม่ตรวจราคา
                        Dim ds As DataSet
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", "l_icd9 ", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & SqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & SqlText(txtProcedDesc.Text) & "%')" & " AND STATUS = '1' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    End If
                Else '================= ถ้าระบุแล้วไปช่อง ค่าบริการ
                    txtSERVICEPRICE.Select()
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ListView7.Focus()
                ListView7.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Repeats the same search on every key release except Escape, so the list narrows as the user
    ''' types. Empty text leaves the list as it was, and Escape only hides it.
    ''' </summary>
    Private Sub txtProcedDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView7.Visible = False
        Else
            If txtProcedDesc.Text.Length > 0 Then
                ListView7.Visible = True
                If chkProPrice.Checked = True Then ' ตรวจสอบราคา ที่เบิกได้ ไม่ได้ 
                    Dim ds As DataSet
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & SqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & SqlText(txtProcedDesc.Text) & "%')" & " AND B.STATUS = '1' ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataPx(ds)
                    Else
                        ListView7.Items.Clear()
                    End If
                Else '================ไม่ตรวจราคา
                    Dim ds As DataSet
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", "l_icd9 ", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & SqlText(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & SqlText(txtProcedDesc.Text) & "%')" & " AND STATUS = '1' ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataPx(ds)
                    Else
                        ListView7.Items.Clear()
                    End If
                End If
            End If
        End If
        
    End Sub

    ''' <summary>
    ''' Enter normalises the price to two decimals, e.g. "150" becomes "150.00" and "1.5" becomes
    ''' "1.50". Text that CDbl cannot parse shows an error, selects the text and returns before
    ''' focus moves to cmdAddPx.
    ''' </summary>
    Private Sub txtSERVICEPRICE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSERVICEPRICE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSERVICEPRICE.Text = CDbl(txtSERVICEPRICE.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSERVICEPRICE.SelectAll()
                    Exit Sub
                End Try
                cmdAddPx.Focus()
            End If
        Catch ex As Exception

        End Try
       
    End Sub
    ''' <summary>
    ''' The same normalisation runs when focus leaves, so a price typed without pressing Enter is
    ''' formatted too.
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
    ''' A provider code is accepted only when CheckPROVIDER returns True; the combo is then moved to
    ''' that code so text box and combo agree. On failure the text is selected and focus stays.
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

        End Try
    End Sub

    ''' <summary>
    ''' The same check runs on leaving the box, but focus is not held back.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' The reverse direction: picking in the combo writes its SelectedValue back into the code box.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' An empty second provider skips the check and goes straight to cmdAddPx. The add step itself
    ''' still refuses an empty txtPROVIDER2.
    ''' </summary>
    Private Sub txtPROVIDER2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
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

        End Try
    End Sub

    ''' <summary>
    ''' An empty box is left alone; otherwise the code is checked and the combo synchronised as for
    ''' the first provider.
    ''' </summary>
    Private Sub txtPROVIDER2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER2.Leave
        If txtPROVIDER2.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER2.Text) = True Then
                cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER2.SelectAll()
                
            End If
        Else

        End If
    End Sub

    Private Sub cboPROVIDER2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER2.SelectionChangeCommitted
        txtPROVIDER2.Text = cboPROVIDER2.SelectedValue
    End Sub

    ''' <summary>
    ''' Opens frmProcedSelect modally and reads its result from shared variables. A non-empty gICD2
    ''' is passed to LoadValidateResult2, after which the total is recomputed and the entry fields
    ''' reset. Otherwise a non-empty sPROCED_CODE fills the entry fields for that single code.
    ''' </summary>
    Private Sub cmdProcSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProcSearch.Click
        Dim frmPx As New frmProcedSelect
        frmPx.ShowDialog()
        If gICD2 <> "" Then ' ถ้าเล ือกรหัสซ้ำ
            LoadValidateResult2(gICD2)
            Dim sumV As Double = 0
            Dim iRow As Integer
            ' Column 3 holds each row's price, e.g. rows of 100.00 and 1134.50 give "1,234.50".
            For iRow = 0 To ListView3.Items.Count - 1
                sumV += CDbl(ListView3.Items(iRow).SubItems(3).Text)
            Next
            txtSumPrice.Text = sumV.ToString("#,##0.00")
            txtPROCEDCODE.Text = ""
            txtProcedDesc.Text = ""
            txtSERVICEPRICE.Text = "0.00"
            txtSERVICECOST.Text = "0.00"
            txtCHARGEITEM.Text = ""
            txtPROCEDCODE.Select()
            txtDENTAL.Text = ""
            ' Both shared values are emptied so the next dialog run starts clean.
            gICD2 = ""
            sPROCEDURE_DENTAL = ""
        Else
            ''================================ ถ้าใช้ ADD Code แล้วโปรเกรมนี้ ก็เอามาใส่
            If sPROCED_CODE <> "" Then ' ถ้าเล ือกรหัสซ้ำ
                txtPROCEDCODE.Text = sPROCED_CODE
                txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(sPROCED_CODE, vICD9TH)
                ' The price comes from SELECT_NAME_ICD9_PRICE; the joined row supplies only charge
                ' item, cost and dental flag.
                txtSERVICEPRICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(sPROCED_CODE)
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & SqlText(Trim(sPROCED_CODE)) & "' AND A.STATUS = '1' ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    picPx.Visible = False
                    txtCHARGEITEM.Text = ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString
                    txtSERVICECOST.Text = ds.Tables(0).Rows(0).Item("SERVICECOST").ToString
                    txtDENTAL.Text = ds.Tables(0).Rows(0).Item("DENTAL").ToString
                Else
                    picPx.Visible = True
                    ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                End If
                ''====================================================================================================================
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", "l_icd9 ", " WHERE VALIDCODE = 'T' AND CODE = '" & SqlText(Trim(sPROCED_CODE)) & "' AND STATUS = '1' ORDER BY CODE")
                ' Both the description and code boxes get the detail text as their tooltip.
                ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                ToolTip1.SetToolTip(txtPROCEDCODE, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                txtSERVICEPRICE.Select()
                ' Emptied so that a later dialog closing with no choice does not refill the
                ' fields.
                sPROCED_CODE = ""
            End If
            ''=================================================
        End If

    End Sub

    ''' <summary>
    ''' Opens frmProcedWound modally. Unlike cmdProcSearch, the total is recomputed and the fields
    ''' are reset whether or not gICD2 came back set.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frmFx As New frmProcedWound
        frmFx.ShowDialog()
        If gICD2 <> "" Then LoadValidateResult2(gICD2) 'ถ้าเลือกรหัสซ้ำ
        gICD2 = ""
        Dim sumV As Double = 0
        Dim iRow As Integer
        For iRow = 0 To ListView3.Items.Count - 1
            sumV += CDbl(ListView3.Items(iRow).SubItems(3).Text)
        Next
        txtSumPrice.Text = sumV.ToString("#,##0.00")
        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""
        txtSERVICEPRICE.Text = "0.00"
        txtSERVICECOST.Text = "0.00"
        txtCHARGEITEM.Text = ""
        txtPROCEDCODE.Select()
        txtDENTAL.Text = ""
    End Sub

    ''' <summary>
    ''' Checks in order: code, then price, then second provider; the first empty one shows an error
    ''' and stops the add.
    ''' </summary>
    Private Sub cmdAddPx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddPx.Click
        If txtPROCEDCODE.Text = "" Then
            MessageBox.Show("กรุณากำหนดรหัสหัตถการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROCEDCODE.Select()
        ElseIf txtSERVICEPRICE.Text = "" Then
            MessageBox.Show("กรุณากำหนดค่าบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSERVICEPRICE.Select()
        ElseIf txtPROVIDER2.Text = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSDx.SelectAll()
        Else
            ' A code already in ListView3 is rejected unless txtDENTAL is "Y", so dental
            ' procedures may be entered more than once.
            For i = 0 To ListView3.Items.Count - 1
                If ListView3.Items(i).Text = txtPROCEDCODE.Text And txtDENTAL.Text <> "Y" Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPROCEDCODE.Select()
                    txtPROCEDCODE.SelectAll()
                    Exit Sub
                End If
                ' This limit sits inside the loop, so it is checked only when ListView3 already
                ' has rows; values up to 6 pass.
                If CInt(TextBox1.Text) > 6 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว 6 ครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPROCEDCODE.Select()
                    txtPROCEDCODE.SelectAll()
                    Exit Sub
                End If
            Next
            CountProced = 1
            Dim item As New ListViewItem
           
            ''======================================================================================================================
            item.UseItemStyleForSubItems = False
            item.Text = txtPROCEDCODE.Text
            item.SubItems.Add(txtProcedDesc.Text)
            item.SubItems.Add("1")
            item.SubItems.Add(txtSERVICEPRICE.Text)
            item.SubItems.Add("0.00")
            Dim fc As Double
            ' Cost is scaled by the ratio of the entered price to the list price: cost 40, entered
            ' price 150, list price 100 gives 60.00. A list price of zero makes the Double
            ' division give Infinity or NaN rather than throw.
            fc = (CDbl(txtSERVICECOST.Text) * CDbl(txtSERVICEPRICE.Text) / CDbl(ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(txtPROCEDCODE.Text)))
            item.SubItems.Add(fc.ToString("##0.00"))
            item.SubItems.Add(txtPROVIDER2.Text)
            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER2.Text))
            item.SubItems.Add(txtCHARGEITEM.Text)
            item.SubItems.Add(txtDENTAL.Text)

            ListView3.Items.Add(item)
            ' Rows at even Index (0, 2, 4…) get Honeydew across the first nine columns for
            ' alternate-row shading; odd rows keep the default colour.
            For i As Integer = 0 To ListView3.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(0).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(1).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(2).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(3).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(4).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(5).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(6).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(7).BackColor = System.Drawing.Color.Honeydew
                    item.SubItems(8).BackColor = System.Drawing.Color.Honeydew
                End If
            Next
            ''==============================================================
            Dim sumV As Double = 0
            ' The total is rebuilt over every row, not incremented, so it stays right after
            ' additions and deletions.
            For iRow = 0 To ListView3.Items.Count - 1
                sumV += CDbl(ListView3.Items(iRow).SubItems(3).Text)
            Next
            txtSumPrice.Text = sumV.ToString("#,##0.00")
            ' Charge item "13" opens frmDental. The patient and procedure are handed over
            ' through the shared pPID, sDATE_SERV, sName and sPROCEDURE, so this block must run
            ' before the entry fields are cleared below. pPID is emptied again once the dialog
            ' closes.
            If txtCHARGEITEM.Text = "13" Then
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                sName = txtName.Text & " " & txtLName.Text
                sPROCEDURE = txtPROCEDCODE.Text
                Dim fct As New frmDental
                fct.ShowDialog()
                pPID = ""
            End If

            ' Fields are reset and focus returns to the code box, ready for the next procedure.
            txtPROCEDCODE.Text = ""
            txtProcedDesc.Text = ""
            txtSERVICEPRICE.Text = "0.00"
            txtSERVICECOST.Text = "0.00"
            txtCHARGEITEM.Text = ""
            txtPROCEDCODE.Select()
            txtDENTAL.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Walks backwards so RemoveAt does not shift the rows still to be checked. Going forwards over
    ''' four rows with 1 and 2 selected, removing 1 would move 2 into index 1 and skip it.
    ''' </summary>
    Private Sub cmdDelPx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelPx.Click
        For i As Integer = ListView3.Items.Count - 1 To 0 Step -1
            If ListView3.Items(i).Selected Then
                ListView3.Items.RemoveAt(i)
            End If
        Next
        ' The total is recomputed after deleting; an empty list gives "0.00".
        Dim sumV As Double = 0
        Dim iRow As Integer
        For iRow = 0 To ListView3.Items.Count - 1
            sumV += CDbl(ListView3.Items(iRow).SubItems(3).Text)
        Next
        txtSumPrice.Text = sumV.ToString("#,##0.00")
    End Sub

    
End Class
