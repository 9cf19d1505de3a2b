' Code-behind for a service-recording form that fills drug, procedure and provider entry fields
' from database lookups run through ClsBusiness.Lc_Business. A drug picked in a dialog is loaded
' from withdrawn stock or from the general price list, depending on the stock checkbox. Procedure
' codes and descriptions are matched by prefix as the user types, and the matches fill ListView7
' through DisplayDataPx. Choosing a match, by click, arrow keys or Enter, runs Listview7Action,
' which copies the code, description and price data into the text boxes. Provider text boxes and
' combo boxes copy their values to each other so both show the same provider.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Globalization
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates
Imports System.Drawing.drawing2D
Imports System.Net.Security
Imports System.Drawing.Color
Imports WebCam_Capture
Imports MySql.Data.MySqlClient


Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "Drug"
    ''' <summary>
    ''' Opens the drug picker modally, then reads the shared value sDRUG_CODE once the dialog
    ''' closes. An empty code means nothing is loaded. The stock checkbox chooses which tables
    ''' supply the price, cost and unit, and the result goes into the tmp fields used later when the
    ''' drug is added.
    ''' </summary>
    Private Sub cmdDrugSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugSearch.Click
        Dim frmDrugSelect As New frmDrugSelect
        frmDrugSelect.ShowDialog()
        ' Stock mode joins the withdrawal table to the price list and matches drug, lot and
        ' withdrawal number, so one particular withdrawn lot is found, not just the drug.
        If chkDrugStock.Checked = True Then
            If sDRUG_CODE <> "" Then
                tmpDIDSTD = sDRUG_CODE
                Dim ds2 As DataSet
                Dim strField As String = "DIDSTD,DNAME,CHARGEITEM,UNIT_PRICE,UNIT_COST,AMOUNT_DEFAULT,AMOUNT_ALL,UNIT_PACKING,A.UNIT,SUB_UNIT,STATUS,LOT_NO,DATE_EXPIRED,IFNULL(A.USED,'0') AS DRUGUSED,IFNULL(WITHDRAW_NO,'') AS WITHDRAW_NO "
                Dim strTable As String = "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD)"
                ' If() turns a Nothing lot or withdrawal number into an empty string before
                ' escaping, so the query text is always well formed.
                Dim strWhere As String = " WHERE DIDSTD = '" & MySqlHelper.EscapeString(sDRUG_CODE) & "' AND LOT_NO = '" & MySqlHelper.EscapeString(If(dLotNo, "")) & "' AND WITHDRAW_NO = '" & MySqlHelper.EscapeString(If(dWithdrawNo, "")) & "'  ORDER BY DNAME"
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(strField, strTable, strWhere)
                Dim I As Integer
                If ds2.Tables(0).Rows.Count > 0 Then
                    tmpCHARGEITEM = ds2.Tables(0).Rows(I)("CHARGEITEM").ToString
                    txtDNAME.Text = ds2.Tables(0).Rows(I)("DNAME").ToString
                    txtDrugAMOUNT.Text = ds2.Tables(0).Rows(I)("AMOUNT_DEFAULT").ToString
                    ' In stock mode the unit label comes from SUB_UNIT, and the price and cost
                    ' come from UNIT_PRICE and UNIT_COST. The non-stock branch uses UNIT,
                    ' DRUGPRICE and DRUGCOST instead.
                    lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds2.Tables(0).Rows(I)("SUB_UNIT").ToString)
                    tmpDRUGPRICE = CDbl(ds2.Tables(0).Rows(I)("UNIT_PRICE").ToString)
                    tmpDRUGCOST = CDbl(ds2.Tables(0).Rows(I)("UNIT_COST").ToString)
                    tmpDIDSTD = ds2.Tables(0).Rows(I)("DIDSTD").ToString
                    tmpUNIT = ds2.Tables(0).Rows(I)("UNIT").ToString
                    ' Lot and withdrawal numbers are kept only in stock mode. The non-stock branch
                    ' leaves tmpLOT_NO and tmpWITHDRAW_NO as they were.
                    tmpLOT_NO = ds2.Tables(0).Rows(I)("LOT_NO").ToString
                    tmpWITHDRAW_NO = ds2.Tables(0).Rows(I)("WITHDRAW_NO").ToString
                End If
                ' Focus moves to the first dose box before SearchDrugDose runs, in both branches.
                txtDose1.Select()
                SearchDrugDose()
            End If
        Else
            If sDRUG_CODE <> "" Then
                tmpDIDSTD = sDRUG_CODE
                Dim ds2 As DataSet
                ' Non-stock mode reads the price list alone and accepts only rows with STATUS '1'.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DIDSTD = '" & MySqlHelper.EscapeString(sDRUG_CODE) & "' AND STATUS = '1' ORDER BY DNAME")
                Dim I As Integer
                If ds2.Tables(0).Rows.Count > 0 Then
                    tmpCHARGEITEM = ds2.Tables(0).Rows(I)("CHARGEITEM").ToString
                    txtDNAME.Text = ds2.Tables(0).Rows(I)("DNAME").ToString
                    txtDrugAMOUNT.Text = ds2.Tables(0).Rows(I)("AMOUNT_DEFAULT").ToString
                    lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds2.Tables(0).Rows(I)("UNIT").ToString)
                    tmpDRUGPRICE = CDbl(ds2.Tables(0).Rows(I)("DRUGPRICE").ToString)
                    tmpDRUGCOST = CDbl(ds2.Tables(0).Rows(I)("DRUGCOST").ToString)
                    tmpDIDSTD = ds2.Tables(0).Rows(I)("DIDSTD").ToString
                    tmpUNIT = ds2.Tables(0).Rows(I)("UNIT").ToString
                End If
                txtDose1.Select()
                SearchDrugDose()
            End If
        End If
    End Sub
#End Region

#Region "PROCED"
    ''' <summary>
    ''' Keyboard handling for the procedure code box. ESC clears it and hides the suggestion list,
    ''' Down moves into the list, and Enter either changes input language or loads the typed code.
    ''' Any exception, including the one raised by Down on an empty list, is ignored by the Catch.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyDown
        Try
            If e.KeyCode = 27 Then ' ESC
                txtPROCEDCODE.Text = ""
                ListView7.Visible = False
            End If
            '******เลือกด้วย ลูกศร ขึ้นลง
            If e.KeyCode = Keys.Down Then
                ListView7.Focus()
                ListView7.Items(0).Selected = True
            End If
            If e.KeyCode = 13 Then ' ENTER
                Dim dsPXcode As DataSet
                ' With no code typed, Enter switches the keyboard layout to match the description
                ' language chosen by vICD9TH ("1" gives Thai, anything else English), then moves
                ' to the description box for a text search.
                If txtPROCEDCODE.Text = "" Then
                    If vICD9TH = "1" Then
                        Dim objthai As New Globalization.CultureInfo("TH-TH")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objthai)
                    Else
                        Dim objthai As New Globalization.CultureInfo("EN-US")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objthai)
                    End If
                    txtProcedDesc.Select()
                Else
                    ListView7.Visible = False
                    Dim I As Integer
                    ' Description, price and cost come from separate helper lookups first. The
                    ' joined query below then overwrites the cost and adds the charge item and
                    ' dental flag, while the price from the helper stays.
                    txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)
                    txtSERVICEPRICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(txtPROCEDCODE.Text)
                    txtSERVICECOST.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_COST(txtPROCEDCODE.Text)
                    ' The code is trimmed and has every space removed before matching, so "12 34"
                    ' is looked up as "1234". The row must be a valid code ('T') with an active
                    ' price entry.
                    dsPXcode = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND A.STATUS = '1' ORDER BY CODE")
                    If dsPXcode.Tables(0).Rows.Count > 0 Then
                        txtCHARGEITEM.Text = dsPXcode.Tables(0).Rows(I)("CHARGEITEM").ToString
                        txtSERVICECOST.Text = dsPXcode.Tables(0).Rows(I)("SERVICECOST").ToString
                        txtDENTAL.Text = dsPXcode.Tables(0).Rows(I)("DENTAL").ToString
                    Else
                    End If
                    dsPXcode = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", "l_icd9 ", " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND STATUS = '1' ORDER BY CODE")
                    ' Focus goes to the price box so the loaded price can be checked or edited.
                    txtSERVICEPRICE.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs a live prefix search on each key release except Enter. After ESC clears the text, the
    ''' length check fails, so the list stays hidden.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyUp
        Try
            If e.KeyCode = 27 Then ' ESC
                txtPROCEDCODE.Text = ""
                ListView7.Visible = False
            End If
            If e.KeyCode <> Keys.Enter Then   ' Not ENTER
                If txtPROCEDCODE.Text.Length > 0 Then  '---เลือก
                    ListView7.Visible = True
                    Dim ds As DataSet
                    ' When the price checkbox is ticked, the search joins the price list, so only
                    ' codes that have an active price entry are offered. Otherwise l_icd9 is
                    ' searched alone.
                    If chkProPrice.Checked = True Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE LIKE '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text)) & "%' AND B.STATUS = '1' AND CHARGEITEM <> '' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", "l_icd9 ", " WHERE VALIDCODE = 'T' AND CODE LIKE '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text)) & "%' AND STATUS = '1' AND CHARGEITEM <> '' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' On leaving the code box, txtDtx is reset to "1" and then counts how many rows of ListView3
    ''' already hold this code, but only when the procedure is dental ("Y"). If CountProced is 1 on
    ''' entry and two rows match, txtDtx shows "2" and then "3". CountProced is set back to 1
    ''' afterwards, so the next count starts again from 1.
    ''' </summary>
    Private Sub txtPROCEDCODE_Leave(sender As Object, e As System.EventArgs) Handles txtPROCEDCODE.Leave
        txtDtx.Text = "1"
        For i As Integer = 0 To ListView3.Items.Count - 1
            If ListView3.Items(i).Text = txtPROCEDCODE.Text And txtDENTAL.Text = "Y" Then
                If ListView3.Items(i).Text = txtPROCEDCODE.Text Then
                    CountProced += 1
                    txtDtx.Text = CountProced.ToString
                End If
            End If
        Next
        CountProced = 1
    End Sub
    ''' <summary>
    ''' Fills ListView7 with one row per result, in the columns code, valid flag, Thai description
    ''' and English description. Any DBNull value is shown as "-". BeginUpdate and EndUpdate wrap
    ''' the loop so the list redraws once.
    ''' </summary>
    Private Sub DisplayDataPx(ByVal ds As DataSet)
        Dim ReadItem() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView7.Items.Clear()
            ListView7.BeginUpdate()
            Dim RS As DataRow
            For RowRs As Integer = 0 To ds.Tables(0).Rows.Count - 1
                RS = ds.Tables(0).Rows(RowRs)
                Dim lvItem As ListViewItem
                If Not IsDBNull(RS!CODE) Then
                    lvItem = ListView7.Items.Add(RS.Item("CODE"))
                Else
                    lvItem = ListView7.Items.Add("-")              ' ITEM 1
                End If
                If Not IsDBNull(RS!VALIDCODE) Then
                    lvItem.SubItems.Add(RS.Item("VALIDCODE"))  ' ITEM 2
                Else
                    lvItem.SubItems.Add("-")  ' ITEM 2
                End If
                If Not IsDBNull(RS!DESC_THA) Then
                    lvItem.SubItems.Add(RS.Item("DESC_THA"))  ' ITEM 3
                Else
                    lvItem.SubItems.Add("-")  ' ITEM 3
                End If
                If Not IsDBNull(RS!DESC_ENG) Then
                    lvItem.SubItems.Add(RS.Item("DESC_ENG"))  ' ITEM 4
                Else
                    lvItem.SubItems.Add("-")  ' ITEM 4
                End If
                ' Rows with an even index get an Ivory background. A STATUS of "0" then replaces
                ' that with LightPink, so the status colour wins over the stripe.
                If lvItem.Index Mod 2 = 0 Then     ' ITEM COLOR
                    lvItem.BackColor = Color.Ivory
                End If
                ''*****************CLOSE
                If RS!STATUS = "0" Then    ''PINK
                    lvItem.BackColor = Color.LightPink
                End If
            Next
            ListView7.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the selected suggestion into the entry fields. The loop keeps the last selected
    ''' item's code. If nothing is selected, tmpPROCEDCODE keeps its earlier value and that code is
    ''' loaded again.
    ''' </summary>
    Private Sub Listview7Action()
        For A As Integer = 0 To ListView7.SelectedItems.Count - 1
            Dim lvItem As ListViewItem = ListView7.SelectedItems(A)
            tmpPROCEDCODE = lvItem.SubItems(0).Text
        Next
        txtPROCEDCODE.Text = tmpPROCEDCODE
        txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)
        ' Charge item, cost, price and dental flag are filled only in price-list mode. Otherwise
        ' only the code and description change.
        If chkProPrice.Checked = True Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text)) & "' AND A.STATUS = '1' ORDER BY CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                Dim I As Integer
                txtCHARGEITEM.Text = ds.Tables(0).Rows(I)("CHARGEITEM").ToString
                txtSERVICECOST.Text = ds.Tables(0).Rows(I)("SERVICECOST").ToString
                txtSERVICEPRICE.Text = ds.Tables(0).Rows(I)("SERVICEPRICE").ToString
                txtDENTAL.Text = ds.Tables(0).Rows(I)("DENTAL").ToString
            End If
        End If
    End Sub
    Private Sub Listview7_Click(sender As Object, e As System.EventArgs) Handles ListView7.Click
        Listview7Action()
        ListView7.Visible = False
    End Sub
    ''' <summary>
    ''' ItemSelectionChanged fires for both selecting and deselecting, so arrow-key moves refresh
    ''' the fields each time. The list stays open until Click or Enter hides it.
    ''' </summary>
    Private Sub Listview7_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView7.ItemSelectionChanged
        Listview7Action()
    End Sub
    ''' <summary>
    ''' Enter confirms the highlighted suggestion, hides the list and moves on to the price.
    ''' </summary>
    Private Sub Listview7_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView7.KeyDown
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
    ''' Enter in the description box runs a description search only when no code has been typed.
    ''' Otherwise it moves to the price. The description is matched as a prefix against both the
    ''' Thai and the English text.
    ''' </summary>
    Private Sub txtProcedDesc_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then ' ENTER
                Dim ds As DataSet
                If txtPROCEDCODE.Text = "" Then
                    ListView7.Visible = True
                    If chkProPrice.Checked = True Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%')  AND B.STATUS = '1' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", "l_icd9 ", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%') AND STATUS = '1' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    End If
                Else
                    txtSERVICEPRICE.Select()
                End If
            End If
            '******เลือกด้วย ลูกศร ขึ้นลง
            If e.KeyCode = Keys.Down Then
                ListView7.Focus()
                ListView7.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Live description search on each key release. Unlike the code box, Enter is not excluded
    ''' here, so Enter also refreshes the list. ESC only hides the list and returns.
    ''' </summary>
    Private Sub txtProcedDesc_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyUp
        If e.KeyCode = 27 Then ' ESC
            ListView7.Visible = False
            Exit Sub
        End If
        If txtProcedDesc.Text.Length > 0 Then  '---เลือก
            ListView7.Visible = True
            Dim ds As DataSet
            ' These are the same two query forms as in the KeyDown handler. The checkbox limits
            ' matches to procedures that have an active price entry.
            If chkProPrice.Checked = True Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%') AND B.STATUS = '1' ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataPx(ds)
                Else
                    ListView7.Items.Clear()
                End If
            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", "l_icd9 ", " WHERE VALIDCODE = 'T' AND (DESC_THA LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%' OR DESC_ENG LIKE '" & MySqlHelper.EscapeString(txtProcedDesc.Text) & "%') AND STATUS = '1' ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataPx(ds)
                Else
                    ListView7.Items.Clear()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter rewrites the price with two decimals, for example "12.5" as "12.50" or ".5" as "0.50",
    ''' then moves to the add button. If CDbl cannot parse the text, an error is shown, the text is
    ''' selected and focus stays.
    ''' </summary>
    Private Sub txtSERVICEPRICE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSERVICEPRICE.KeyDown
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
    ''' Applies the same two-decimal formatting when focus leaves the box by any route. An invalid
    ''' number shows the error and selects the text, but focus still moves away.
    ''' </summary>
    Private Sub txtSERVICEPRICE_Leave(sender As Object, e As System.EventArgs) Handles txtSERVICEPRICE.Leave
        Try
            txtSERVICEPRICE.Text = CDbl(txtSERVICEPRICE.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSERVICEPRICE.SelectAll()
            Exit Sub
        End Try
    End Sub


#End Region

#Region "Provider"
    ''' <summary>
    ''' Enter checks the typed provider code with CheckPROVIDER. A valid code selects the matching
    ''' entry in cboPROVIDER and focus moves to the add button. An invalid code shows an error and
    ''' keeps focus here.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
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
    ''' On leaving, a valid code is copied to the combo box. An invalid one shows the error and
    ''' selects the text, but focus is not held. An empty code is checked too, because this first
    ''' provider box is validated every time.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen provider back into the text box, so typing a code and picking from the
    ''' list leave both controls showing the same value.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
    ''' <summary>
    ''' The second provider is optional. Empty text skips validation and Enter goes straight to the
    ''' add button.
    ''' </summary>
    Private Sub txtPROVIDER2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER2.KeyDown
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
    ''' Validates the second provider on leave only when something was typed. The error path matches
    ''' the first provider box.
    ''' </summary>
    Private Sub txtPROVIDER2_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER2.Leave
        If txtPROVIDER2.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER2.Text) = True Then
                cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER2.SelectAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the second combo box's choice into its text box.
    ''' </summary>
    Private Sub cboPROVIDER2_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER2.SelectionChangeCommitted
        txtPROVIDER2.Text = cboPROVIDER2.SelectedValue
    End Sub
#End Region

End Class
