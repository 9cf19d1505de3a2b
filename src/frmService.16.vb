' Handles procedure and drug entry on a service form. cmdAddPx_Click checks a procedure code,
' price and provider against the database and against rows already in ListView3. It then appends a
' priced row, recalculates the running total, and for charge item "13" opens frmDental modally.
' The two txtDNAME key handlers search drug names by prefix, using a stock-joined query when
' ModVariable.dDrugStore is "1", and pass the matches to DisplayDataRx for ListView8. Every lookup
' goes through Lc_Business.SELECT_TABLE, with user text escaped by MySqlHelper.EscapeString.
Imports ClsBusiness
Imports MySql.Data.MySqlClient
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one procedure row to ListView3. Each failed check shows an error, refocuses a field and
    ''' exits without changing the list.
    ''' </summary>
    Private Sub cmdAddPx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPx.Click
        If txtPROCEDCODE.Text = "" Then
            MessageBox.Show("กรุณากำหนดรหัสหัตถการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROCEDCODE.Select()
            Exit Sub
        End If

        If txtSERVICEPRICE.Text = "" Then
            MessageBox.Show("กรุณากำหนดค่าบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSERVICEPRICE.Select()
            Exit Sub
        End If

        If txtPROVIDER2.Text = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSDx.SelectAll()
            Exit Sub
        End If

        If txtPROCEDCODE.Text <> "" Then
            Dim Ds As Data.DataSet

            ' A code is accepted only if it is marked valid, has status '1', and has both price
            ' and cost above zero. The "+0" forces a numeric comparison on those columns. Spaces
            ' are stripped from the typed code before it is escaped.
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST,IFNULL(CSMBS,'') AS CSMBS", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND A.STATUS = '1'  AND SERVICEPRICE+0 > 0 AND  SERVICECOST+0 > 0 ORDER BY CODE")
            If Ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("รหัสหัตถการไม่ถูกต้อง อาจเกิดจากการไม่ได้กำหนดไว้หรือกำหนดราคาไม่สมบูรณ์", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROCEDCODE.Select()
                txtPROCEDCODE.SelectAll()
                Exit Sub
            End If
        End If

        ' The duplicate check compares the raw text, not the space-stripped code, and only blocks
        ' a repeat when txtDENTAL is not "Y". The TextBox1 limit is checked inside the loop, so it
        ' applies only once the list already has rows, and CInt throws if that box is not numeric.
        For i As Integer = 0 To ListView3.Items.Count - 1
            If ListView3.Items(i).Text = txtPROCEDCODE.Text And txtDENTAL.Text <> "Y" Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROCEDCODE.Select()
                txtPROCEDCODE.SelectAll()
                Exit Sub
            End If
            If CInt(TextBox1.Text) > 6 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว 6 ครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROCEDCODE.Select()
                txtPROCEDCODE.SelectAll()
                Exit Sub
            End If
        Next

        Dim sumPrice As Double
        CountProced = 1
        ' The sub-item order must match the column indexes read later: 3 is the line total that
        ' feeds the sum, 5 is the cost, and 9 is the dental flag.
        Dim lvi As New ListViewItem
        lvi.UseItemStyleForSubItems = False
        lvi.Text = txtPROCEDCODE.Text
        lvi.SubItems.Add(txtProcedDesc.Text)
        lvi.SubItems.Add(txtProcedAmount.Value)
        lvi.SubItems.Add((CDbl(txtSERVICEPRICE.Text) * Convert.ToDouble(txtProcedAmount.Value)).ToString("##0.00"))
        lvi.SubItems.Add(txtProcedPAY.Text)
        ' Cost is SERVICECOST × SERVICEPRICE ÷ the looked-up ICD9 price × amount, using implicit
        ' string-to-number conversion. For example, 100 × 200 ÷ 200 × 2 gives "200.00".
        lvi.SubItems.Add(CDbl((txtSERVICECOST.Text * txtSERVICEPRICE.Text / ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(txtPROCEDCODE.Text)) * Convert.ToDouble(txtProcedAmount.Value)).ToString("##0.00"))
        lvi.SubItems.Add(txtPROVIDER2.Text)
        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER2.Text))
        lvi.SubItems.Add(txtCHARGEITEM.Text)
        lvi.SubItems.Add(txtDENTAL.Text)
        ListView3.Items.Add(lvi)
        ' Each pass recolours only the new item, so the loop count does not matter. Even-indexed
        ' rows get Honeydew on sub-items 0–8. Item style is turned off, so each sub-item needs its
        ' own colour.
        For W As Integer = 0 To ListView3.Items.Count - 1
            If (lvi.Index Mod 2 = 0) Then
                lvi.BackColor = Color.Honeydew
                lvi.SubItems(0).BackColor = Color.Honeydew
                lvi.SubItems(1).BackColor = Color.Honeydew
                lvi.SubItems(2).BackColor = Color.Honeydew
                lvi.SubItems(3).BackColor = Color.Honeydew
                lvi.SubItems(4).BackColor = Color.Honeydew
                lvi.SubItems(5).BackColor = Color.Honeydew
                lvi.SubItems(6).BackColor = Color.Honeydew
                lvi.SubItems(7).BackColor = Color.Honeydew
                lvi.SubItems(8).BackColor = Color.Honeydew
            End If
        Next
        sumPrice = 0.0
        ' The total is rebuilt from column 3 of every row, not added to incrementally. Rows of
        ' 150.00 and 1084.50 show "1,234.50".
        For x As Integer = 0 To ListView3.Items.Count - 1
            sumPrice += ListView3.Items(x).SubItems(3).Text
        Next
        txtSumPrice.Text = (sumPrice).ToString("#,##0.00")
        If txtCHARGEITEM.Text = "13" Then
            ' These module-level values are set before the modal frmDental opens, so they describe
            ' the procedure just added.
            pPID = txtPID.Text
            sDATE_SERV = txtDATE_SERV.Text
            sName = txtName.Text & " " & txtLName.Text
            sPROCEDURE = txtPROCEDCODE.Text
            Dim frmDentalAdd As New frmDental
            frmDentalAdd.ShowDialog()
        End If

        ' The entry fields are reset for the next procedure, with the amount set back to 1.
        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""
        txtSERVICEPRICE.Text = "0.00"
        txtSERVICECOST.Text = "0.00"
        txtProcedPAY.Text = "0.00"
        txtCHARGEITEM.Text = ""
        txtPROCEDCODE.Select()
        txtDENTAL.Text = ""
        txtProcedAmount.Value = 1
    End Sub

    ''' <summary>
    ''' On Enter with text, this runs the drug search. On Enter with an empty box, it moves to the
    ''' dose field and calls SearchDrugDose instead. Down arrow moves focus into the results and
    ''' selects the first one. Any exception, such as pressing Down on an empty list, is caught and
    ''' ignored.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDNAME.KeyDown
        Dim DateServ As String
        Dim Ds As Data.DataSet
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True
                    DateServ = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                    DateServ = (CDbl(DateServ.ToString.Substring(0, 4)) - 543) & DateServ.ToString.Substring(4, 4)
                    If ModVariable.dDrugStore = "1" Then
                        ' The store query joins d_drug_amount so that price, cost and quantity
                        ' come from the stock table. The other branch reads them from l_drugprice
                        ' alone. Both match names by prefix through LIKE 'text%'.
                        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & MySqlHelper.EscapeString(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
                    Else
                        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DNAME LIKE '" & MySqlHelper.EscapeString(txtDNAME.Text) & "%' AND STATUS = '1' ORDER BY DNAME")
                    End If
                    ' An empty result clears ListView8 so that old matches are not left showing.
                    If Ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataRx(Ds)
                    Else
                        ListView8.Items.Clear()
                    End If
                Else
                    txtDose1.Select()
                    SearchDrugDose()
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ListView8.Focus()
                ListView8.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Re-runs the same prefix search on every key release while the box has text. Because of this,
    ''' pressing Enter queries twice, once in KeyDown and once here. This handler has no Try block.
    ''' </summary>
    Private Sub txtDNAME_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDNAME.KeyUp
        Dim DateServ As String
        Dim Ds As Data.DataSet
        If txtDNAME.Text.Length > 0 Then
            ListView8.Visible = True
            DateServ = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
            DateServ = (CDbl(DateServ.ToString.Substring(0, 4)) - 543) & DateServ.ToString.Substring(4, 4)
            If ModVariable.dDrugStore = "1" Then
                Ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & MySqlHelper.EscapeString(txtDNAME.Text) & "%' AND B.STATUS = '1'  ORDER BY DNAME")
            Else
                Ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DNAME LIKE '" & MySqlHelper.EscapeString(txtDNAME.Text) & "%' AND STATUS = '1' ORDER BY DNAME")
            End If
            If Ds.Tables(0).Rows.Count > 0 Then
                DisplayDataRx(Ds)
            Else
                ListView8.Items.Clear()
            End If
        End If
    End Sub
End Class
