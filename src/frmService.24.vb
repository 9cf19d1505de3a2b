' Records the extra charges on a service visit, totals charges by category, and checks the
' discharge and referral codes typed into the form. "Other service" rows are added to and removed
' from ListView10, and txtSumOtherPrice is recalculated after each change. SumChargeItem reads the
' category codes from l_chargeitem and groups the rows of ListView3, ListView4, ListView9 and
' ListView10 into ListView13. It writes the grand totals into lblSumPriceAll and lblSumPayAll. The
' Enter key and the Leave event of each code box run the same validation, and txtACTUALPAY_Leave
' uses lblSumPriceAll to compute the claim, so SumChargeItem has to run before it for the claim to
' reflect the current rows.
Imports FenvaTro.ModVariable
Imports FenvaTro.ModFunctionForm
Imports FenvaTro.ClsBusiness
Imports System.Data
Imports MySql.Data.MySqlClient
Imports FenvaTro.ModEnCrypt
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pressing Enter in the lookup list applies the selected entry through Listview12Action, hides
    ''' the list and moves focus to the patient-pay box. Any exception is swallowed, so a failed
    ''' action leaves the list visible and gives no message.
    ''' </summary>
    Private Sub Listview12_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView12.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview12Action()
                ListView12.Visible = False
                txtOtherPay.Select()
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Removes every selected row from ListView10 and then recomputes the total of column 2 (the
    ''' service price) into txtSumOtherPrice.
    ''' </summary>
    Private Sub cmdOtherDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherDel.Click
        ' The loop runs from the last index down to 0 so that removing a row does not shift the
        ' indices of rows not yet visited.
        For i As Integer = ListView10.Items.Count - 1 To 0 Step -1
            If ListView10.Items(i).Selected Then
                ListView10.Items.RemoveAt(i)
            End If
        Next i

        Dim tmpSum As Double
        tmpSum = 0.0
        ' When every row has been removed, the total is shown as 0.00 and no rows are read.
        If ListView10.Items.Count = 0 Then
            tmpSum = 0
        Else
            Dim n As Integer
            For n = 0 To ListView10.Items.Count - 1
                ' Column 2 text is converted to Double implicitly, so a non-numeric price throws
                ' here; for prices 150.00 and 50.50 the label shows 200.50.
                tmpSum = tmpSum + ListView10.Items(n).SubItems(2).Text
            Next
        End If
        txtSumOtherPrice.Text = tmpSum.ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' Adds one "other service" row from the entry boxes after checking that both the code and the
    ''' examination name are filled and that the code is not already listed.
    ''' </summary>
    Private Sub cmdOtherAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherAdd.Click
        If txtOther.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtOther.Select()
            Exit Sub
        End If

        If txtOtherName.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการการตรวจก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtOtherName.Select()
            Exit Sub
        End If

        ' Duplicates are matched on column 0 (the service code) only, so the same examination name
        ' under a different code is accepted.
        For i As Integer = 0 To ListView10.Items.Count - 1
            If ListView10.Items(i).Text = txtOther.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtOther.Select()
                txtOther.SelectAll()
                Exit Sub
            End If
        Next

        ' tmpOtherCOST and tmpOtherCHARGEITEM are read here but set outside this code, and column
        ' 5 is the category that SumChargeItem matches on.
        Dim itmeZ As New ListViewItem()
        itmeZ.UseItemStyleForSubItems = False
        itmeZ.Text = txtOther.Text                                          '0 รหัสบริการอื่น ๆ
        itmeZ.SubItems.Add(txtOtherName.Text)                               '1 รายการการตรวจ
        itmeZ.SubItems.Add(lblOtherPrice.Text)                              '2 ค่าบริการ
        itmeZ.SubItems.Add(txtOtherPay.Text)                                '3 ผู้ป่วย จ่าย
        itmeZ.SubItems.Add(tmpOtherCOST.ToString("0.00"))                   '4 ต้นทุน
        itmeZ.SubItems.Add(tmpOtherCHARGEITEM)                              '5 หมวดยา

        ListView10.Items.Add(itmeZ)
        ' Rows at even indices get a Honeydew background on columns 0 to 4, which gives alternate
        ' shading; UseItemStyleForSubItems is False so that each sub-item keeps its own colour.
        For i As Integer = 0 To ListView10.Items.Count - 1
            If itmeZ.Index Mod 2 = 0 Then
                With itmeZ
                    .BackColor = Color.Honeydew
                    .SubItems(0).BackColor = Color.Honeydew
                    .SubItems(1).BackColor = Color.Honeydew
                    .SubItems(2).BackColor = Color.Honeydew
                    .SubItems(3).BackColor = Color.Honeydew
                    .SubItems(4).BackColor = Color.Honeydew
                End With
            End If
        Next
        Dim tmpSum As Double
        tmpSum = 0.0
        ' The total is rebuilt from all rows rather than adding only the new price, so it stays
        ' consistent with the list; the entry boxes are then cleared for the next item.
        For i As Integer = 0 To ListView10.Items.Count - 1
            tmpSum = tmpSum + ListView10.Items(i).SubItems(2).Text
        Next
        txtSumOtherPrice.Text = tmpSum.ToString("#,##0.00")
        txtOther.Text = ""
        txtOtherName.Text = ""
        lblOtherPrice.Text = "0.00"
        txtOther.Select()
    End Sub

    ''' <summary>
    ''' Rebuilds ListView13 as a summary by charge category and then totals its price, pay and cost
    ''' columns. Each source list keeps its category, price, pay and cost in different columns:
    ''' ListView3 uses 8/3/4/5, ListView4 uses 9/4/5/6, ListView9 uses 8/2/3/4 and ListView10 uses
    ''' 5/2/3/4.
    ''' </summary>
    Private Sub SumChargeItem()
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        tmpCOSTALL = "0.00"
        ' All three running totals are reset, and ListView13 is cleared, so repeated calls do not
        ' accumulate.
        tmpSumPriceAll = 0.0 : tmpSumPayAll = 0.0 : tmpCOSTALL = 0.0
        ListView13.Items.Clear()
        Dim DAtaX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM_CODE", "l_chargeitem", "ORDER BY CHARGEITEM_CODE")
        Dim XCODE As String
        ' If l_chargeitem returns no codes, ListView13 stays empty and both labels show 0.00.
        If DAtaX.Tables(0).Rows.Count > 0 Then
            XCODE = ""
            Dim SumPrice, SumPay, SumCOST As Double
            SumPrice = 0.0
            SumPay = 0.0
            SumCOST = 0.0
            Dim n As Integer = 0
            ' For each category code, the four source lists are scanned in turn, and each list
            ' that has matching rows adds its own row. The same code can therefore appear up to
            ' four times in ListView13.
            For i As Integer = 0 To DAtaX.Tables(0).Rows.Count - 1
                XCODE = DAtaX.Tables(0).Rows(i).Item("CHARGEITEM_CODE")
                n = 0
                For z As Integer = 0 To ListView3.Items.Count - 1
                    If ListView3.Items(z).SubItems(8).Text = XCODE Then                         'หมวดยา
                        'ถ้าพบ
                        SumPrice = SumPrice + ListView3.Items(z).SubItems(3).Text               'ค่าบริการ
                        SumPay = SumPay + ListView3.Items(z).SubItems(4).Text                   'ผู้ป่วยต้องจ่าย
                        SumCOST = SumCOST + ListView3.Items(z).SubItems(5).Text                 'ต้นทุน
                        n = n + 1
                    End If
                Next
                ' A summary row is added only when the summed price is above zero, so categories
                ' whose matching rows are all priced at 0 are left out even when they carry cost.
                ' For example, two ListView3 rows in one category priced 100 and 20 with patient
                ' pay 0 and 20 give a row with count 2, price 120.00 and pay 20.00.
                If SumPrice > 0 Then
                    Dim itmex As New ListViewItem()
                    itmex.UseItemStyleForSubItems = False
                    itmex.Text = XCODE
                    itmex.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(XCODE))
                    ' ListView13 columns are: 0 code, 1 category name, 2 fixed "000000", 3 row
                    ' count, 4 price, 5 patient pay and 6 cost. The final totals read columns 4 to
                    ' 6.
                    itmex.SubItems.Add("000000")                                                '5 LABCODE
                    itmex.SubItems.Add(n)                                                       '3 จำนวน
                    itmex.SubItems.Add(SumPrice.ToString("#,##0.00"))                           '3 ราคา
                    itmex.SubItems.Add(SumPay.ToString("#,##0.00"))                             '4 ของโรงพยาบาล
                    itmex.SubItems.Add(SumCOST.ToString("#,##0.00"))                            '5 ต้นทุน
                    ListView13.Items.Add(itmex)
                    For z As Integer = 0 To ListView13.Items.Count - 1
                        If itmex.Index Mod 2 = 0 Then
                            With itmex
                                .BackColor = Color.Honeydew
                                .SubItems(0).BackColor = Color.Honeydew
                                .SubItems(1).BackColor = Color.Honeydew
                                .SubItems(2).BackColor = Color.Honeydew
                                .SubItems(3).BackColor = Color.Honeydew
                                .SubItems(4).BackColor = Color.Honeydew
                                .SubItems(5).BackColor = Color.Honeydew
                                .SubItems(6).BackColor = Color.Honeydew
                            End With
                        End If
                    Next
                End If

                ' The sums and the count are reset before the next source list, so each list's row
                ' for this code carries only its own matches.
                SumPrice = 0.0 : SumPay = 0.0 : SumCOST = 0.0
                n = 0
                For x As Integer = 0 To ListView4.Items.Count - 1
                    If ListView4.Items(x).SubItems(9).Text = XCODE Then                         'หมวดยา
                        'ถ้าพบ
                        SumPrice = SumPrice + ListView4.Items(x).SubItems(4).Text               'ค่าบริการ
                        SumPay = SumPay + ListView4.Items(x).SubItems(5).Text                   'ผู้ป่วยต้องจ่าย
                        SumCOST = SumCOST + ListView4.Items(x).SubItems(6).Text                 'ต้นทุน
                        n = n + 1
                    End If
                Next
                If SumPrice > 0 Then
                    Dim itmex As New ListViewItem()
                    itmex.UseItemStyleForSubItems = False
                    itmex.Text = XCODE
                    itmex.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(XCODE))
                    itmex.SubItems.Add("000000")                                                '5 LABCODE
                    itmex.SubItems.Add(n)                                                       '3 จำนวน
                    itmex.SubItems.Add(SumPrice.ToString("#,##0.00"))                           '3 ราคา
                    itmex.SubItems.Add(SumPay.ToString("#,##0.00"))                             '4 ของโรงพยาบาล
                    itmex.SubItems.Add(SumCOST.ToString("#,##0.00"))                            '5 ต้นทุน
                    ListView13.Items.Add(itmex)
                    For x As Integer = 0 To ListView13.Items.Count - 1
                        If itmex.Index Mod 2 = 0 Then
                            With itmex
                                .BackColor = Color.Honeydew
                                .SubItems(0).BackColor = Color.Honeydew
                                .SubItems(1).BackColor = Color.Honeydew
                                .SubItems(2).BackColor = Color.Honeydew
                                .SubItems(3).BackColor = Color.Honeydew
                                .SubItems(4).BackColor = Color.Honeydew
                                .SubItems(5).BackColor = Color.Honeydew
                                .SubItems(6).BackColor = Color.Honeydew
                            End With
                        End If
                    Next
                End If

                ' Same grouping for ListView9, whose category is in column 8 and whose money
                ' values start at column 2.
                SumPrice = 0.0 : SumPay = 0.0 : SumCOST = 0.0
                n = 0
                For r As Integer = 0 To ListView9.Items.Count - 1
                    If ListView9.Items(r).SubItems(8).Text = XCODE Then                         'หมวดยา
                        'ถ้าพบ
                        SumPrice = SumPrice + ListView9.Items(r).SubItems(2).Text               'ค่าบริการ
                        SumPay = SumPay + ListView9.Items(r).SubItems(3).Text                   'ผู้ป่วยต้องจ่าย
                        SumCOST = SumCOST + ListView9.Items(r).SubItems(4).Text                 'ต้นทุน
                        n = n + 1
                    End If
                Next
                If SumPrice > 0 Then
                    Dim itmex As New ListViewItem()
                    itmex.UseItemStyleForSubItems = False
                    itmex.Text = XCODE
                    itmex.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(XCODE))
                    itmex.SubItems.Add("000000")                                                '5 LABCODE
                    itmex.SubItems.Add(n)                                                       '3 จำนวน
                    itmex.SubItems.Add(SumPrice.ToString("#,##0.00"))                           '3 ราคา
                    itmex.SubItems.Add(SumPay.ToString("#,##0.00"))                             '4 ของโรงพยาบาล
                    itmex.SubItems.Add(SumCOST.ToString("#,##0.00"))                            '5 ต้นทุน
                    ListView13.Items.Add(itmex)
                    For r As Integer = 0 To ListView13.Items.Count - 1
                        If itmex.Index Mod 2 = 0 Then
                            With itmex
                                .BackColor = Color.Honeydew
                                .SubItems(0).BackColor = Color.Honeydew
                                .SubItems(1).BackColor = Color.Honeydew
                                .SubItems(2).BackColor = Color.Honeydew
                                .SubItems(3).BackColor = Color.Honeydew
                                .SubItems(4).BackColor = Color.Honeydew
                                .SubItems(5).BackColor = Color.Honeydew
                                .SubItems(6).BackColor = Color.Honeydew
                            End With
                        End If
                    Next
                End If


                ' Same grouping for ListView10, the "other service" rows added by
                ' cmdOtherAdd_Click, whose category is in column 5.
                SumPrice = 0.0 : SumPay = 0.0 : SumCOST = 0.0 : SumCOST = 0.0
                n = 0
                For p As Integer = 0 To ListView10.Items.Count - 1
                    If ListView10.Items(p).SubItems(5).Text = XCODE Then                         'หมวดยา
                        'ถ้าพบ
                        SumPrice = SumPrice + ListView10.Items(p).SubItems(2).Text               'ค่าบริการ
                        SumPay = SumPay + ListView10.Items(p).SubItems(3).Text                   'ผู้ป่วยต้องจ่าย
                        SumCOST = SumCOST + ListView10.Items(p).SubItems(4).Text                 'ต้นทุน
                        n = n + 1
                    End If
                Next
                If SumPrice > 0 Then
                    Dim itmex As New ListViewItem()
                    itmex.UseItemStyleForSubItems = False
                    itmex.Text = XCODE
                    itmex.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(XCODE))
                    itmex.SubItems.Add("000000")                                                '5 LABCODE
                    itmex.SubItems.Add(n)                                                       '3 จำนวน
                    itmex.SubItems.Add(SumPrice.ToString("#,##0.00"))                           '3 ราคา
                    itmex.SubItems.Add(SumPay.ToString("#,##0.00"))                             '4 ของโรงพยาบาล
                    itmex.SubItems.Add(SumCOST.ToString("#,##0.00"))                            '5 ต้นทุน
                    ListView13.Items.Add(itmex)
                    For p As Integer = 0 To ListView13.Items.Count - 1
                        If itmex.Index Mod 2 = 0 Then
                            With itmex
                                .BackColor = Color.Honeydew
                                .SubItems(0).BackColor = Color.Honeydew
                                .SubItems(1).BackColor = Color.Honeydew
                                .SubItems(2).BackColor = Color.Honeydew
                                .SubItems(3).BackColor = Color.Honeydew
                                .SubItems(4).BackColor = Color.Honeydew
                                .SubItems(5).BackColor = Color.Honeydew
                                .SubItems(6).BackColor = Color.Honeydew
                            End With
                        End If
                    Next
                End If

                SumPrice = 0.0 : SumPay = 0.0 : SumCOST = 0.0 : SumCOST = 0.0
                n = 0
            Next
        End If
        ' The grand totals add the formatted text of columns 4, 5 and 6 back up. A category that
        ' appears from several source lists is counted once per row, which matches the source
        ' totals.
        For i As Integer = 0 To ListView13.Items.Count - 1
            tmpSumPriceAll = tmpSumPriceAll + ListView13.Items(i).SubItems(4).Text
            tmpSumPayAll = tmpSumPayAll + ListView13.Items(i).SubItems(5).Text
            tmpCOSTALL = tmpCOSTALL + ListView13.Items(i).SubItems(6).Text
        Next
        lblSumPriceAll.Text = tmpSumPriceAll.ToString("#,##0.00")
        lblSumPayAll.Text = tmpSumPayAll.ToString("#,##0.00")
        tmpCOSTALL = tmpCOSTALL.ToString("#,##0.00")
    End Sub
    ''' <summary>
    ''' On Enter, checks the discharge-type code and sets up the rest of the form from it. Code "3"
    ''' opens the referral panel, and any other valid code hides the referral controls and clears
    ''' the referral cause.
    ''' </summary>
    Private Sub txtTYPEOUT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEOUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Underscores are stripped before the emptiness test, so a box holding only
                ' underscores counts as blank and skips validation. VB's And evaluates both sides,
                ' so CheckTYPEOUT is still called when the box is blank.
                If txtTYPEOUT.Text.Replace("_", "") <> "" And CheckTYPEOUT(txtTYPEOUT.Text) = False Then
                    MessageBox.Show("บันทึกรหัสสรุปการให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPEOUT.Select()
                    txtTYPEOUT.SelectAll()
                    Exit Sub
                Else
                    cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
                    If txtTYPEOUT.Text = "3" Then
                        PanelReferOut.Visible = True
                        ' When vHmain is set, it pre-fills the referral hospital, the hospital
                        ' name is looked up, and focus skips to the cause box. Otherwise the user
                        ' has to type the hospital code.
                        If vHmain <> "" Then
                            txtREFEROUTHOSP.Text = vHmain
                            lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                            txtCAUSEOUT.Select()
                            Exit Sub
                        Else
                            txtREFEROUTHOSP.Select()
                            Exit Sub
                        End If
                    Else
                        ' For codes other than "3" the cause is cleared so that a stale referral
                        ' cause cannot stay with a non-referral discharge.
                        txtCAUSEOUT.Text = ""
                        PanelReferOut.Visible = False
                        cmdSave.Focus()
                        Me.cmdThaiRefer.Visible = False
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same checks as the Enter handler when focus leaves, but never moves focus to
    ''' cmdSave. An invalid code re-selects the box, showing the message each time focus tries to
    ''' leave.
    ''' </summary>
    Private Sub txtTYPEOUT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPEOUT.Leave
        If txtTYPEOUT.Text.Replace("_", "") <> "" And CheckTYPEOUT(txtTYPEOUT.Text) = False Then
            MessageBox.Show("บันทึกรหัสสรุปการให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTYPEOUT.Select()
            txtTYPEOUT.SelectAll()
            Exit Sub
        Else
            cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
            If txtTYPEOUT.Text = "3" Then
                PanelReferOut.Visible = True
                If vHmain <> "" Then
                    txtREFEROUTHOSP.Text = vHmain
                    lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                    txtCAUSEOUT.Select()
                    Exit Sub
                Else
                    txtREFEROUTHOSP.Select()
                    Exit Sub
                End If
            Else
                txtCAUSEOUT.Text = ""
                PanelReferOut.Visible = False
                Me.cmdThaiRefer.Visible = False
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the chosen combo value into txtTYPEOUT and applies the same "3"-versus-other panel
    ''' logic, so the text box and the combo stay in step whichever one the user edits.
    ''' </summary>
    Private Sub cboTYPEOUT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEOUT.SelectionChangeCommitted
        txtTYPEOUT.Text = cboTYPEOUT.SelectedValue
        If txtTYPEOUT.Text = "3" Then
            PanelReferOut.Visible = True
            If vHmain <> "" Then
                txtREFEROUTHOSP.Text = vHmain
                lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                txtCAUSEOUT.Select()
                Exit Sub
            Else
                txtREFEROUTHOSP.Select()
                Exit Sub
            End If
        Else
            txtCAUSEOUT.Text = ""
            PanelReferOut.Visible = False
            Me.cmdThaiRefer.Visible = False
            cmdSave.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' On Enter, validates the referral hospital code with CheckHOSP. An invalid code turns the box
    ''' pink and keeps focus; a valid or blank code restores the window colour, looks up the name
    ''' and moves on to the cause box.
    ''' </summary>
    Private Sub txtREFEROUTHOSP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREFEROUTHOSP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtREFEROUTHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtREFEROUTHOSP.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtREFEROUTHOSP.BackColor = Color.LightPink
                    txtREFEROUTHOSP.Select()
                    txtREFEROUTHOSP.SelectAll()
                    Exit Sub
                Else
                    txtREFEROUTHOSP.BackColor = SystemColors.Window
                    lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
                    txtCAUSEOUT.Select()
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same hospital check on leaving the box but does not move focus after a valid
    ''' entry. A blank box still triggers the name lookup with the empty text.
    ''' </summary>
    Private Sub txtREFEROUTHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtREFEROUTHOSP.Leave
        If txtREFEROUTHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtREFEROUTHOSP.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtREFEROUTHOSP.BackColor = Color.LightPink
            txtREFEROUTHOSP.Select()
            txtREFEROUTHOSP.SelectAll()
            Exit Sub
        Else
            txtREFEROUTHOSP.BackColor = SystemColors.Window
            lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' On Enter, the cause code is checked only while the discharge type is "3". With any other
    ''' type, any text passes and is pushed to cboCAUSEOUT before focus goes to cmdSave.
    ''' </summary>
    Private Sub txtCAUSEOUT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCAUSEOUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCAUSEOUT.Text.Replace("_", "") <> "" And CheckCAUSEOUT(txtCAUSEOUT.Text) = False And txtTYPEOUT.Text = "3" Then
                    MessageBox.Show("บันทึกรหัสสาเหตุการส่งต่อไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCAUSEOUT.Select()
                    txtCAUSEOUT.SelectAll()
                    Exit Sub
                Else
                    cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
                    cmdSave.Focus()
                    Exit Sub

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies the same conditional cause check on leaving the box. A valid or unchecked value is
    ''' mirrored into cboCAUSEOUT so that the combo shows the typed code.
    ''' </summary>
    Private Sub txtCAUSEOUT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAUSEOUT.Leave
        If txtCAUSEOUT.Text.Replace("_", "") <> "" And CheckCAUSEOUT(txtCAUSEOUT.Text) = False And txtTYPEOUT.Text = "3" Then
            MessageBox.Show("บันทึกรหัสสาเหตุการส่งต่อไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCAUSEOUT.Select()
            txtCAUSEOUT.SelectAll()
        Else
            cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
        End If
    End Sub

    ''' <summary>
    ''' On Enter, reformats the paid amount with thousands separators and two decimals, then moves
    ''' to the discharge-type box. Text that CDbl cannot convert shows an error and keeps the text
    ''' selected for correction.
    ''' </summary>
    Private Sub txtACTUALPAY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtACTUALPAY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtACTUALPAY.Text = CDbl(txtACTUALPAY.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtACTUALPAY.SelectAll()
                    Exit Sub
                End Try
                txtTYPEOUT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On leaving the box, reformats the paid amount, recomputes the claim, may switch the
    ''' insurance type, and may open the bill form.
    ''' </summary>
    Private Sub txtACTUALPAY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtACTUALPAY.Leave
        Try
            txtACTUALPAY.Text = CDbl(txtACTUALPAY.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtACTUALPAY.SelectAll()
            Exit Sub
        End Try
        ' Claim equals the grand price total minus the amount paid; with lblSumPriceAll at
        ' 1,200.00 and 200.00 paid, lblClaim shows 1,000.00.
        lblClaim.Text = (CDbl(lblSumPriceAll.Text) - CDbl(txtACTUALPAY.Text)).ToString("#,##0.00")

        ' An insurance type of "0100" is changed to "9100" only when a positive amount was paid,
        ' and the combo is updated to match the text box.
        If txtINSTYPE_NEW.Text = "0100" Then
            If CDbl(txtACTUALPAY.Text) > 0 Then
                txtINSTYPE_NEW.Text = "9100"
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            End If
        End If
        ' The bill form opens modally only when something was paid and sBILL is "1", so this
        ' handler does not return until that form closes.
        If CDbl(txtACTUALPAY.Text) > 0 And sBILL = "1" Then
            Dim bil As New frmBill
            bil.ShowDialog()
        End If

    End Sub

End Class
