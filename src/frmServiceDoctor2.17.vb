' Handles procedure and lab-code entry on the service form, building a grid of procedure rows in
' ListView3 and keeping txtSumPrice equal to the sum of each row's unit-price column (sub-item 3)
' after every add or delete. Procedures arrive three ways: from the frmProcedSelect and
' frmProcedWound dialogs through the comma-separated global gICD2 or the single code sPROCED_CODE,
' or typed into the entry boxes and added with cmdAddPx. Data passes to and from modal dialogs
' through module-level globals (gICD2, sPROCED_CODE, sPROCEDURE, pPID, sDATE_SERV, sName), so each
' one is set before ShowDialog and cleared afterwards. A row whose charge item is "13" opens
' frmDental for that procedure. Typing in txtLABCODE runs a prefix search over active lab prices
' and shows the results in ListView11.
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A multi-code pick returned in gICD2 is added to the grid straight away. A single pick
    ''' returned in sPROCED_CODE only fills the entry boxes, so the user can adjust the price before
    ''' pressing cmdAddPx.
    ''' </summary>
    Private Sub cmdProcSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcSearch.Click
        Dim frm As New frmProcedSelect
        frm.ShowDialog()
        If gICD2 <> "" Then
            LoadValidateResult2(gICD2)
            Dim i As Integer
            Dim sum As Double
            sum = 0
            ' Each price text is converted to Double implicitly, so every row's column 3 must hold
            ' numeric text. For example, rows priced 150 and 1200.5 give "1,350.50".
            For i = 0 To ListView3.Items.Count - 1
                sum = sum + ListView3.Items(i).SubItems(3).Text
            Next
            txtSumPrice.Text = sum.ToString("#,##0.00")
            txtPROCEDCODE.Text = ""
            txtProcedDesc.Text = ""
            txtSERVICEPRICE.Text = "0.00"
            txtSERVICECOST.Text = "0.00"
            txtCHARGEITEM.Text = ""
            txtPROCEDCODE.Select()
            txtDENTAL.Text = ""
            ' Clearing these globals stops a later dialog close from re-adding the same codes.
            gICD2 = ""
            sPROCEDURE_DENTAL = ""
        Else
            If sPROCED_CODE <> "" Then
                txtPROCEDCODE.Text = (sPROCED_CODE)
                txtProcedDesc.Text = (LC_Business.SELECT_NAME_ICD9(sPROCED_CODE, vICD9TH))
                txtSERVICEPRICE.Text = (LC_Business.SELECT_NAME_ICD9_PRICE(sPROCED_CODE))
                ' The price-list join supplies the charge item, cost and dental flag. If the code
                ' has no active price row, those three boxes keep whatever values they held
                ' before.
                Dim ds As DataSet = LC_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & Replace(Trim(sPROCED_CODE), "'", "''") & "' AND A.STATUS = '1' ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    txtCHARGEITEM.Text = (ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString)
                    txtSERVICECOST.Text = (ds.Tables(0).Rows(0).Item("SERVICECOST").ToString)
                    txtDENTAL.Text = (ds.Tables(0).Rows(0).Item("DENTAL").ToString)
                End If
                ds = LC_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", "l_icd9 ", " WHERE VALIDCODE = 'T' AND CODE = '" & Replace(Trim(sPROCED_CODE), "'", "''") & "' AND STATUS = '1' ORDER BY CODE")
                txtSERVICEPRICE.Select()
                ' Cleared so the next dialog that returns without a pick does not refill the boxes
                ' with this code.
                sPROCED_CODE = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds one grid row per code in strVal, each priced from the catalog with quantity 1 and the
    ''' global provider gProvider, and opens frmDental for any code whose charge item is "13".
    ''' Columns are 0 code, 1 description, 2 quantity, 3 unit price, 4 sum placeholder, 5 cost, 6
    ''' provider code, 7 provider name, 8 charge item and 9 dental flag.
    ''' </summary>
    Private Sub LoadValidateResult2(ByVal strVal As String)

        ' These globals are set before the empty check so the modal frmDental opened below sees
        ' the current patient and visit date.
        pPID = (txtPID.Text)
        sDATE_SERV = (txtDATE_SERV.Text)
        sName = (txtName.Text & " " & txtLName.Text)
        ' The empty Catch means any failure silently stops the remaining codes. Rows already added
        ' stay in the grid.
        Try
            If strVal = "" Then
                Exit Sub
            End If

            ' For example, "A,B" is processed as "A" then "B". Because the grid is no longer empty
            ' after "A", "B" takes the duplicate-checking branch.
            Dim iCode() As String = strVal.Split(",")
            Dim sCode As String
            Dim Item As System.Windows.Forms.ListViewItem
            Dim ic As Integer
            For Each ic1 As String In iCode
                sCode = ic1
                ' With an empty grid the first code is added even when the price query finds no
                ' row. Its cost, charge item and dental columns then come from whatever the text
                ' boxes already held.
                If ListView3.Items.Count = 0 Then
                    Item = New System.Windows.Forms.ListViewItem
                    Dim ds As DataSet = LC_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & Replace(Trim(sCode), "'", "''") & "' AND A.STATUS = '1' ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        txtCHARGEITEM.Text = (ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString)
                        txtSERVICECOST.Text = (ds.Tables(0).Rows(0).Item("SERVICECOST").ToString)
                        txtDENTAL.Text = (ds.Tables(0).Rows(0).Item("DENTAL").ToString)
                    End If
                    Item.UseItemStyleForSubItems = False
                    Item.Text = sCode
                    Item.SubItems.Add(LC_Business.SELECT_NAME_ICD9(sCode, vICD9TH))
                    Item.SubItems.Add("1")
                    Item.SubItems.Add(LC_Business.SELECT_NAME_ICD9_PRICE(sCode))
                    Item.SubItems.Add("0.00") 'SumPrice on List
                    Item.SubItems.Add(txtSERVICECOST.Text)
                    Item.SubItems.Add(gProvider)
                    Item.SubItems.Add(LC_Business.SELECT_NAME_PROVIDER(gProvider))
                    Item.SubItems.Add(txtCHARGEITEM.Text)
                    Item.SubItems.Add(txtDENTAL.Text)
                    ListView3.Items.Add(Item)
                    Dim i As Integer
                    ' Only the new item is recoloured, so striping depends on its own index: rows
                    ' 0, 2, 4 get Honeydew on cells 0–8, and the dental column 9 keeps the default
                    ' colour.
                    For i = 0 To ListView3.Items.Count - 1 Step +1
                        If Item.Index Mod 2 = 0 Then
                            Item.BackColor = Color.Honeydew
                            Item.SubItems(0).BackColor = Color.Honeydew
                            Item.SubItems(1).BackColor = Color.Honeydew
                            Item.SubItems(2).BackColor = Color.Honeydew
                            Item.SubItems(3).BackColor = Color.Honeydew
                            Item.SubItems(4).BackColor = Color.Honeydew
                            Item.SubItems(5).BackColor = Color.Honeydew
                            Item.SubItems(6).BackColor = Color.Honeydew
                            Item.SubItems(7).BackColor = Color.Honeydew
                            Item.SubItems(8).BackColor = Color.Honeydew
                        End If
                    Next
                    ' frmDental reads the procedure code from sPROCEDURE. It is blanked after the
                    ' modal dialog closes so the code does not leak into later dialog opens.
                    sPROCEDURE = sCode
                    If txtCHARGEITEM.Text = "13" Then
                        Dim Frm As New frmDental
                        Frm.ShowDialog()
                    End If
                    sPROCEDURE = ""
                Else
                    Dim a As Integer
                    ' A code already in the grid is blanked. The lookup below then searches for an
                    ' empty code, and a row is only added if that query returns a row.
                    For a = 0 To ListView3.Items.Count - 1
                        If (ListView3.Items(a).Text = sCode) Then
                            sCode = ""
                        End If
                    Next
                    Item = New System.Windows.Forms.ListViewItem
                    Dim ds As DataSet = LC_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & Replace(Trim(sCode), "'", "''") & "' AND A.STATUS = '1' ORDER BY CODE")
                    ' Unlike the empty-grid branch, a row here is added only when the code has an
                    ' active price entry.
                    If ds.Tables(0).Rows.Count > 0 Then
                        txtCHARGEITEM.Text = (ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString)
                        txtSERVICECOST.Text = (ds.Tables(0).Rows(0).Item("SERVICECOST").ToString)
                        txtDENTAL.Text = (ds.Tables(0).Rows(0).Item("DENTAL").ToString)
                        Item.UseItemStyleForSubItems = False
                        Item.Text = sCode
                        Item.SubItems.Add(LC_Business.SELECT_NAME_ICD9(sCode, vICD9TH))
                        Item.SubItems.Add("1")
                        Item.SubItems.Add(LC_Business.SELECT_NAME_ICD9_PRICE(sCode))
                        Item.SubItems.Add("0.00") 'SumPrice on List
                        Item.SubItems.Add(txtSERVICECOST.Text)
                        Item.SubItems.Add(gProvider)
                        Item.SubItems.Add(LC_Business.SELECT_NAME_PROVIDER(gProvider))
                        Item.SubItems.Add(txtCHARGEITEM.Text)
                        Item.SubItems.Add(txtDENTAL.Text)
                        ListView3.Items.Add(Item)
                        For ic = 0 To ListView3.Items.Count - 1 Step +1
                            If Item.Index Mod 2 = 0 Then
                                Item.BackColor = Color.Honeydew
                                Item.SubItems(0).BackColor = Color.Honeydew
                                Item.SubItems(1).BackColor = Color.Honeydew
                                Item.SubItems(2).BackColor = Color.Honeydew
                                Item.SubItems(3).BackColor = Color.Honeydew
                                Item.SubItems(4).BackColor = Color.Honeydew
                                Item.SubItems(5).BackColor = Color.Honeydew
                                Item.SubItems(6).BackColor = Color.Honeydew
                                Item.SubItems(7).BackColor = Color.Honeydew
                                Item.SubItems(8).BackColor = Color.Honeydew
                            End If
                        Next
                    End If
                    sPROCEDURE = sCode
                    If txtCHARGEITEM.Text = "13" Then
                        Dim Frm As New frmDental
                        Frm.ShowDialog()
                    End If
                    sPROCEDURE = ""
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike cmdProcSearch, this clears gICD2, recomputes the total and resets the entry boxes
    ''' even when the dialog returns nothing.
    ''' </summary>
    Private Sub cmdWound_Click(sender As System.Object, e As System.EventArgs) Handles cmdWound.Click
        Dim frm As New frmProcedWound
        frm.ShowDialog()
        If gICD2 <> "" Then
            LoadValidateResult2(gICD2)
        End If
        gICD2 = ""
        Dim i As Integer
        Dim sum As Double
        sum = 0
        For i = 0 To ListView3.Items.Count - 1
            sum = sum + ListView3.Items(i).SubItems(3).Text
        Next
        txtSumPrice.Text = sum.ToString("#,##0.00")
        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""
        txtSERVICEPRICE.Text = "0.00"
        txtSERVICECOST.Text = "0.00"
        txtCHARGEITEM.Text = ""
        txtPROCEDCODE.Select()
        txtDENTAL.Text = ""
    End Sub

    ''' <summary>
    ''' Adds the typed procedure using the provider in txtPROVIDER2 rather than gProvider. The
    ''' checks run in order: code, price, provider, duplicates, then the count limit.
    ''' </summary>
    Private Sub cmdAddPx_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddPx.Click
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
            Dim c As Integer
            For c = 0 To ListView3.Items.Count - 1
                ' A repeated code is refused unless the entry's dental flag is "Y", so dental
                ' procedures may appear more than once.
                If (ListView3.Items(c).Text = txtPROCEDCODE.Text) And (txtDENTAL.Text <> "Y") Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPROCEDCODE.Select()
                    txtPROCEDCODE.SelectAll()
                    Exit Sub
                End If
                ' Because this check sits inside the row loop, it only runs when the grid already
                ' has rows. When it runs, txtDtx must hold integer text or CInt throws, and no Try
                ' surrounds this handler.
                If CInt(txtDtx.Text) > 6 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว 6 ครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPROCEDCODE.Select()
                    txtPROCEDCODE.SelectAll()
                    Exit Sub
                End If
            Next
            CountProced = 1
            Dim Item As System.Windows.Forms.ListViewItem
            Item = New System.Windows.Forms.ListViewItem
            Item.UseItemStyleForSubItems = False
            Item.Text = (txtPROCEDCODE.Text)
            Item.SubItems.Add((txtProcedDesc.Text))
            Item.SubItems.Add("1")
            Item.SubItems.Add((txtSERVICEPRICE.Text))
            Item.SubItems.Add("0.00") 'SumPrice on List
            ' The catalog cost is scaled by the ratio of the entered price to the catalog price.
            ' For example, cost 40, entered price 150 and catalog price 100 give 40*150/100 =
            ' 60.00. A catalog price of 0 yields Infinity or NaN rather than an exception, because
            ' this is Double division.
            Dim SumList As Double = (CDbl(txtSERVICECOST.Text) * CDbl(txtSERVICEPRICE.Text)) / CDbl(LC_Business.SELECT_NAME_ICD9_PRICE(txtPROCEDCODE.Text))
            Item.SubItems.Add(SumList.ToString("##0.00"))

            Item.SubItems.Add((txtPROVIDER2.Text))
            Item.SubItems.Add(LC_Business.SELECT_NAME_PROVIDER(txtPROVIDER2.Text))

            Item.SubItems.Add(txtCHARGEITEM.Text)
            Item.SubItems.Add(txtDENTAL.Text)
            ListView3.Items.Add(Item)
            Dim i As Integer
            For i = 0 To ListView3.Items.Count - 1 Step +1
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.Honeydew
                    Item.SubItems(0).BackColor = Color.Honeydew
                    Item.SubItems(1).BackColor = Color.Honeydew
                    Item.SubItems(2).BackColor = Color.Honeydew
                    Item.SubItems(3).BackColor = Color.Honeydew
                    Item.SubItems(4).BackColor = Color.Honeydew
                    Item.SubItems(5).BackColor = Color.Honeydew
                    Item.SubItems(6).BackColor = Color.Honeydew
                    Item.SubItems(7).BackColor = Color.Honeydew
                    Item.SubItems(8).BackColor = Color.Honeydew
                End If
            Next
            Dim a As Integer
            Dim sum As Double
            sum = 0
            For a = 0 To ListView3.Items.Count - 1
                sum = sum + ListView3.Items(a).SubItems(3).Text
            Next
            txtSumPrice.Text = sum.ToString("#,##0.00")
            ' The patient globals are set here because this path does not go through
            ' LoadValidateResult2 before opening frmDental.
            If txtCHARGEITEM.Text = "13" Then
                pPID = (txtPID.Text)
                sDATE_SERV = (txtDATE_SERV.Text)
                sName = (txtName.Text & " " & txtLName.Text)
                sPROCEDURE = (txtPROCEDCODE.Text)
                Dim Frm As New frmDental
                Frm.ShowDialog()
            End If
            ' Resetting the entry boxes also clears txtCHARGEITEM, so the next add cannot inherit
            ' a "13" charge item from this one.
            txtPROCEDCODE.Text = ""
            txtProcedDesc.Text = ""
            txtSERVICEPRICE.Text = "0.00"
            txtSERVICECOST.Text = "0.00"
            txtCHARGEITEM.Text = ""
            txtPROCEDCODE.Select()
            txtDENTAL.Text = ""
        End If

    End Sub

    Private Sub cmdDelPx_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelPx.Click
        Dim i As Integer
        ' Iterating from the end means RemoveAt does not shift the indexes of rows not yet
        ' visited. Several selected rows can then be removed in one pass.
        For i = ListView3.Items.Count - 1 To 0 Step -1
            If ListView3.Items.Item(i).Selected Then
                ListView3.Items.RemoveAt(i)
            End If
        Next
        Dim a As Integer
        Dim sum As Double
        sum = 0
        For a = 0 To ListView3.Items.Count - 1
            sum = sum + ListView3.Items(a).SubItems(3).Text
        Next
        txtSumPrice.Text = sum.ToString("#,##0.00")
    End Sub
    ''' <summary>
    ''' Opens frmDental for the current patient without a specific procedure. The button is disabled
    ''' once the dialog closes, so this form instance allows only one such open through it.
    ''' </summary>
    Private Sub cmdDental_Click(sender As System.Object, e As System.EventArgs) Handles cmdDental.Click
        pPID = (txtPID.Text)
        sDATE_SERV = (txtDATE_SERV.Text)
        sName = (txtName.Text & " " & txtLName.Text)

        Dim Frm As New frmDental
        Frm.ShowDialog()
        cmdDental.Enabled = False
        ' Cleared after the modal dialog closes so later code does not reuse this patient ID
        ' unintentionally.
        pPID = ""

    End Sub
    ''' <summary>
    ''' Enter runs the lab search for any non-empty text, or moves focus to txtLAB when the box is
    ''' empty. Down arrow hands focus to the result list.
    ''' </summary>
    Private Sub txtLABCODE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyDown
        Try
            Dim ds As DataSet
            If e.KeyCode = Keys.Enter Then
                If txtLABCODE.Text.Length > 0 Then

                    ListView11.Visible = True
                    ' Quotes are doubled so a typed apostrophe stays inside the SQL literal. The
                    ' trailing % makes this a prefix match, so "CB" matches every active lab code
                    ' starting with "CB".
                    ds = Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE LIKE '" & Replace(txtLABCODE.Text, "'", "''") & "%' AND STATUS = '1' ORDER BY LAB_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataLAB(ds)
                    Else
                        ListView11.Items.Clear()
                    End If
                Else
                    txtLAB.Select()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                ListView11.Focus()
                ' With no results, Items(0) throws. The empty Catch swallows it and focus simply
                ' stays on the empty list.
                ListView11.Items(0).Selected = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLABCODE_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyUp
        Dim ds As DataSet
        ' Live search on each key release starts at two characters. A single character is searched
        ' only when Enter is pressed in KeyDown.
        If txtLABCODE.Text.Length > 1 Then

            ListView11.Visible = True
            ds = Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE LIKE '" & Replace(txtLABCODE.Text, "'", "''") & "%' AND STATUS = '1' ORDER BY LAB_CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataLAB(ds)
            Else
                ListView11.Items.Clear()
            End If
        End If
    End Sub
End Class
