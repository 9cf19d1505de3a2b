' Records withdrawals of drug stock, lot by lot. A drug's lots that still hold stock are loaded
' into a combo box, and the chosen lot's remaining quantity, units and prices are cached in
' private fields. The typed quantity is then checked against that remaining amount. On the add
' button, a header row is written once per withdrawal number, one detail row is inserted for the
' drug and lot, and the lot's withdrawn total in d_drug_in is raised. The lot has to be loaded
' before the quantity is entered, and the quantity box's Leave handler fills the remaining-stock
' label that the save step stores.
Option Explicit On



Partial Public Class frmDrugWithdraw : Inherits System.Windows.Forms.Form

    Friend WithEvents txtWITHDRAW As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblLot_NO As System.Windows.Forms.Label
    Friend WithEvents cboLot_No As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Lot details cached by ShowLot_no or the lot-change handler, then read by the quantity
    ''' handlers and the add step; they stay set after ClearData until the next lot is loaded.
    ''' </summary>
    Private tmpAmount As String
    Private tmpAmount_unit As String
    Private tmpSub_unit As String
    Private tmpSub_unitCode As String
    Private tmpUnit As String
    Private tmpUnitCode As String
    Private tmpDate_Exp As String
    ''' <summary>
    ''' When True, the add button clears the entry fields instead of saving, then resets this flag.
    ''' </summary>
    Private tmpUpdate As Boolean
    Private tmpUnit_Cost, tmpUnit_Price As String

    ''' <summary>
    ''' Doubles backslashes and single quotes so the text can sit inside a quoted SQL literal, for
    ''' example a'b becomes a''b; Nothing becomes an empty string.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ShowLot_no()
        ' Lists only lots whose withdrawn total is below the received amount; adding 0 makes the
        ' comparison numeric rather than textual. DATE_EXPIRED is read as yyyyMMdd and shown as
        ' dd/MM with 543 added to the year, so lot A1 with 20250315 displays as "A1 (Exp.
        ' 15/03/2568)". Lots are sorted by expiry, earliest first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO,CONCAT(LOT_NO,' (Exp. ',SUBSTR(DATE_EXPIRED,7,2),'/',SUBSTR(DATE_EXPIRED,5,2),'/',SUBSTR(DATE_EXPIRED,1,4)+543,')') AS DATE_EXP,DATE_EXPIRED,AMOUNT,AMOUNT_UNIT,WITHDRAWAL,UNIT,SUB_UNIT,UNIT_COST,UNIT_PRICE", _
                                                  "d_drug_in", " WHERE DRUG_ID = '" & EscapeSql(lblDRUG_ID.Text) & "' AND (WITHDRAWAL+0) < (AMOUNT+0) ORDER BY DATE_EXPIRED")
        ' With no open lots the combo box and labels keep their previous contents.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLot_No
                .DataSource = ds.Tables(0)
                .DisplayMember = "DATE_EXP"
                .ValueMember = "LOT_NO"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' first lot's details are not loaded here.
                .SelectedIndex = 0
            End With
            ' A single lot is loaded straight away. With several lots the user must pick one,
            ' which runs the commit handler below.
            If ds.Tables(0).Rows.Count = 1 Then
                lblLot_NO.Text = ds.Tables(0).Rows(0)("LOT_NO")
                ' Remaining stock is AMOUNT minus WITHDRAWAL, for example 500 - 120 shown as
                ' "380". The label keeps the grouped form and tmpAmount keeps the plain digits.
                lblAMOUNT.Text = CInt(ds.Tables(0).Rows(0)("AMOUNT") - ds.Tables(0).Rows(0)("WITHDRAWAL")).ToString("#,##0")
                tmpAmount = CInt(ds.Tables(0).Rows(0)("AMOUNT") - ds.Tables(0).Rows(0)("WITHDRAWAL")).ToString
                tmpAmount_unit = ds.Tables(0).Rows(0)("AMOUNT_UNIT")
                tmpUnitCode = ds.Tables(0).Rows(0)("UNIT")
                tmpUnit = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(0)("UNIT"))
                Label11.Text = tmpUnit
                Label9.Text = tmpUnit
                Label13.Text = tmpUnit
                tmpDate_Exp = ds.Tables(0).Rows(0)("DATE_EXPIRED")
                ' Shows how many sub-units make up one unit, using the sub-unit's name.
                Label16.Text = "จำนวนต่อหน่วย = " & CInt(ds.Tables(0).Rows(0)("AMOUNT_UNIT")).ToString("#,##0") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(0)("SUB_UNIT"))
                tmpSub_unit = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(0)("SUB_UNIT"))
                tmpSub_unitCode = ds.Tables(0).Rows(0)("SUB_UNIT")
                tmpUnit_Cost = ds.Tables(0).Rows(0)("UNIT_COST")
                tmpUnit_Price = ds.Tables(0).Rows(0)("UNIT_PRICE")
                ' Puts the caret in the quantity box once a lot is ready.
                txtWITHDRAW.Select()
            Else
                cboLot_No.Focus()
            End If
        End If
    End Sub

    Private Sub cboLot_No_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLot_No.SelectionChangeCommitted
        ' Reloads the committed lot by drug and lot number and refreshes the same cached fields as
        ' the single-lot path in ShowLot_no.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO,DATE_EXPIRED,AMOUNT,AMOUNT_UNIT,WITHDRAWAL,UNIT,SUB_UNIT,UNIT_COST,UNIT_PRICE", _
                                                     "d_drug_in", " WHERE DRUG_ID = '" & EscapeSql(lblDRUG_ID.Text) & "' AND LOT_NO = '" & EscapeSql(cboLot_No.SelectedValue) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            lblLot_NO.Text = ds.Tables(0).Rows(0)("LOT_NO")
            lblAMOUNT.Text = CInt(ds.Tables(0).Rows(0)("AMOUNT") - ds.Tables(0).Rows(0)("WITHDRAWAL")).ToString("#,##0")
            tmpAmount = CInt(ds.Tables(0).Rows(0)("AMOUNT") - ds.Tables(0).Rows(0)("WITHDRAWAL")).ToString
            tmpAmount_unit = ds.Tables(0).Rows(0)("AMOUNT_UNIT")
            Label11.Text = tmpUnit
            Label9.Text = tmpUnit
            Label13.Text = tmpUnit
            tmpDate_Exp = ds.Tables(0).Rows(0)("DATE_EXPIRED")
            Label16.Text = "จำนวนต่อหน่วย = " & CInt(ds.Tables(0).Rows(0)("AMOUNT_UNIT")).ToString("#,##0") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(0)("SUB_UNIT"))
            tmpSub_unit = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(0)("SUB_UNIT"))
            tmpSub_unitCode = ds.Tables(0).Rows(0)("SUB_UNIT")
            tmpUnit_Cost = ds.Tables(0).Rows(0)("UNIT_COST")
            tmpUnit_Price = ds.Tables(0).Rows(0)("UNIT_PRICE")
            txtWITHDRAW.Select()
        End If
    End Sub

    Private Sub txtWITHDRAW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWITHDRAW.KeyDown
        Try
            ' Only Enter is handled. The outer Try discards any other error raised in this
            ' handler.
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt accepts the grouped text, so "1200" becomes "1,200" and still converts
                    ' back to 1200 in the comparison.
                    txtWITHDRAW.Text = CInt(txtWITHDRAW.Text).ToString("#,##0")
                    If CInt(txtWITHDRAW.Text) > CInt(lblAMOUNT.Text) Then
                        MessageBox.Show("เบิกมากว่าจำนวนที่มีไม่ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWITHDRAW.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWITHDRAW.SelectAll()
                    Exit Sub
                End Try
                ' Moving focus to the add button raises the quantity box's Leave event, which
                ' computes the remaining stock.
                cmdAdd2.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtWITHDRAW_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWITHDRAW.Leave
        ' An empty box is skipped; the add step reports it instead.
        If txtWITHDRAW.Text <> "" Then
            Try
                If CInt(txtWITHDRAW.Text) > CInt(lblAMOUNT.Text) Then
                    MessageBox.Show("เบิกมากว่าจำนวนที่มีไม่ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWITHDRAW.SelectAll()
                    Exit Sub
                Else
                    txtWITHDRAW.Text = CInt(txtWITHDRAW.Text).ToString("#,##0")
                    ' Remaining after withdrawal, for example tmpAmount 500 and quantity 120 gives
                    ' 380; this label text is saved as REMAIN and AMOUNT_AF.
                    lblREMAIN.Text = (CInt(tmpAmount) - CInt(txtWITHDRAW.Text)).ToString("#,##0")
                    ' Adds the sub-unit total to the unit label: 120 units at 10 per unit shows
                    ' "(1200 tablet)" when tmpSub_unit is "tablet".
                    Label9.Text = tmpUnit & " (" & (CInt(txtWITHDRAW.Text) * CInt(tmpAmount_unit)).ToString & " " & tmpSub_unit & ")"
                End If
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWITHDRAW.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub cmdAdd2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd2.Click

        ' Both range checks run before the update branch, so they also apply when the click only
        ' clears the form. A blank quantity passes them and is caught further down.
        If txtWITHDRAW.Text <> "" AndAlso CInt(txtWITHDRAW.Text) <= 0 Then
            MessageBox.Show("เบิกไม่ได้ ตรวจสอบจำนวนที่เบิก!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWITHDRAW.SelectAll()
            Exit Sub
        End If

        If txtWITHDRAW.Text <> "" AndAlso CInt(txtWITHDRAW.Text) > CInt(lblAMOUNT.Text) Then
            MessageBox.Show("เบิกมากว่าจำนวนที่มีไม่ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWITHDRAW.SelectAll()
            Exit Sub
        End If

        ' In update mode no row is written; the fields are reset and the delete button is
        ' disabled.
        If tmpUpdate = True Then
            tmpUpdate = False
            ClearData()
            txtDNAME.Select()
            cmdDel.Enabled = False
        Else

            If txtDNAME.Text = "" Then
                MessageBox.Show("กรุณากำหนดรายการยาและเวชภัณฑ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDNAME.Select()
                Exit Sub
            End If

            If lblLot_NO.Text = "" Then
                MessageBox.Show("กรุณากำหนด Lot ที่ต้องการเบิกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cboLot_No.Focus()
                Exit Sub
            End If

            If txtWITHDRAW.Text = "" Then
                MessageBox.Show("กรุณาจำนวนที่เบิก!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWITHDRAW.Select()
                Exit Sub
            End If
            ' Compares against the label as displayed, so it relies on lblAMOUNT matching the
            ' selected lot.
            If CInt(txtWITHDRAW.Text) > CInt(lblAMOUNT.Text) Then
                MessageBox.Show("จำนวนที่เบิกมากกว่าจำนวนที่มี!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWITHDRAW.Select()
                Exit Sub
            End If

            ' The withdrawal number is computed once and reused for every item added until
            ' tmpWithdral is reset.
            If tmpWithdral = False Then
                ' The numeric maximum of WITHDRAW_NO for each HOSPCODE is queried and the first
                ' row returned is used. A maximum of 41 gives "00042", and an empty table gives
                ' "00001".
                Dim ds_regis_no As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(WITHDRAW_NO + 0) AS REGISNO", " d_withdraw_no ", " GROUP BY HOSPCODE ")
                If ds_regis_no.Tables(0).Rows.Count > 0 Then
                    tmpRegis_no = CInt(ds_regis_no.Tables(0).Rows(0)("REGISNO") + 1).ToString("00000")
                Else
                    tmpRegis_no = "00001"
                End If
                lblRegNO.Text = tmpRegis_no
                tmpWithdral = True
            End If

            Dim CUP_CODE As String = cboCUP.SelectedValue

            ' The header row is inserted only if this withdrawal number has none yet, so adding
            ' more items does not duplicate it.
            Dim ds_withdraw_no As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WITHDRAW_NO", " d_withdraw_no ", " WHERE WITHDRAW_NO = '" & EscapeSql(lblRegNO.Text) & "'")
            If ds_withdraw_no.Tables(0).Rows.Count = 0 Then

                Dim DWITHDRAW_NO, DPAPER_NO, DDATE_OUT, DTYPE_OUT, DPROVIDER, DREMARK, DD_UPDATE As String
                DWITHDRAW_NO = EscapeSql(lblRegNO.Text)
                DPAPER_NO = EscapeSql(txtRegNo.Text)
                ' The date text is formatted as yyyyMMdd and 543 is then taken from its year, so
                ' "25680315" is stored as "20250315".
                DDATE_OUT = CDate(txtDATE_OUT.Text).ToString("yyyyMMdd")
                DDATE_OUT = (CDbl(DDATE_OUT.ToString.Substring(0, 4)) - 543).ToString & DDATE_OUT.ToString.Substring(4, 4)
                DTYPE_OUT = EscapeSql(txtTYPE_OUT.Text)
                DPROVIDER = EscapeSql(txtPROVIDER.Text)
                DREMARK = EscapeSql(txtREMARK.Text)
                ' Takes 543 from the first four characters of the server time and appends the next
                ' ten characters, so the string must hold at least 14 characters.
                DD_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_withdraw_no (HOSPCODE,WITHDRAW_NO,PAPER_NO,DATE_OUT,TYPE_OUT,PROVIDER,REMARK,D_UPDATE,USER_REC,STATUS_AF,STORE_TYPE,DRUG1,DRUG2,DRUG3,DRUG4)", "'" & EscapeSql(vHcode) & "','" & DWITHDRAW_NO & "','" & DPAPER_NO & "','" & DDATE_OUT & "','" & DTYPE_OUT & "','" & DPROVIDER & "','" & DREMARK & "','" & DD_UPDATE & "','" & EscapeSql(vUSERID) & "','1','" & EscapeSql(CUP_CODE) & "','" & EscapeSql(vUSERID) & "','" & EscapeSql(txtPROVIDER2.Text) & "','" & EscapeSql(txtPROVIDER3.Text) & "','" & EscapeSql(txtPROVIDER4.Text) & "'")
            End If

            ' One detail row per withdrawal number, drug and lot. A repeat is refused and the
            ' method exits before the final cost sync.
            Dim ds_face As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WITHDRAW_NO", " d_drug_withdraw ", " WHERE WITHDRAW_NO = '" & EscapeSql(lblRegNO.Text) & "' AND DRUG_ID = '" & EscapeSql(lblDRUG_ID.Text) & "' AND LOT_NO = '" & EscapeSql(cboLot_No.SelectedValue) & "'")
            If ds_face.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("บันทึกการเบิกยาและเวชภัณฑ์นี้แล้ว ไม่สามารถบันทึกซ้ำได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Dim DD_UPDATE, DWITHDRAW_NO, DREGIS_NO, DDRUG_ID, DLot_NO, DDATE_EXPIRED, DWITHDRAW, DREMAIN, DUNIT, DUNIT_COST, DUNIT_PRICE, DAMOUNT_BF, DAMOUNT_AF As String
                Dim DAMOUNT_UNIT, DAMOUNT_ALL, DSUB_UNIT As String
                DWITHDRAW_NO = EscapeSql(lblRegNO.Text)
                DDRUG_ID = EscapeSql(lblDRUG_ID.Text)
                DLot_NO = EscapeSql(cboLot_No.SelectedValue)
                DDATE_EXPIRED = EscapeSql(tmpDate_Exp)
                ' Grouping commas are removed before the quantity is stored, so "1,200" is saved
                ' as "1200".
                DWITHDRAW = txtWITHDRAW.Text.Replace(",", "")
                DREMAIN = lblREMAIN.Text.Replace(",", "")
                DUNIT = EscapeSql(tmpUnitCode)
                DAMOUNT_UNIT = tmpAmount_unit
                ' Total sub-units: 120 units × 10 per unit = 1200.
                DAMOUNT_ALL = CInt(DWITHDRAW) * CInt(tmpAmount_unit)
                DAMOUNT_UNIT = EscapeSql(DAMOUNT_UNIT)
                DWITHDRAW = EscapeSql(DWITHDRAW)
                DREMAIN = EscapeSql(DREMAIN)
                DSUB_UNIT = EscapeSql(tmpSub_unitCode)
                DD_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' AMOUNT_BF and AMOUNT_AF receive the label texts as displayed, grouping commas
                ' included.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_withdraw(WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,UNIT,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,D_UPDATE,USER_REC,DATE_EXPIRED,REMAIN,UNIT_COST,UNIT_PRICE,STATUS_AF,AMOUNT_BF,AMOUNT_AF,STORE_TYPE)", "'" & DWITHDRAW_NO & "','" & DDRUG_ID & "','" & DLot_NO & "','" & DWITHDRAW & "','" & DUNIT & "','" & DAMOUNT_UNIT & "','" & DAMOUNT_ALL & "','" & DSUB_UNIT & "','" & DD_UPDATE & "','" & EscapeSql(vUSERID) & "','" & DDATE_EXPIRED & "','" & DREMAIN & "','" & EscapeSql(tmpUnit_Cost) & "','" & EscapeSql(tmpUnit_Price) & "','1','" & EscapeSql(lblAMOUNT.Text) & "','" & EscapeSql(lblREMAIN.Text) & "','" & EscapeSql(CUP_CODE) & "'")
                ' Adds the withdrawn quantity to the lot's running WITHDRAWAL total, which takes
                ' the lot out of ShowLot_no's list once it reaches AMOUNT.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "WITHDRAWAL = WITHDRAWAL + '" & CInt(txtWITHDRAW.Text) & "'", " LOT_NO = '" & EscapeSql(lblLot_NO.Text) & "' AND DRUG_ID  = '" & EscapeSql(lblDRUG_ID.Text) & "'")
                cmdEdit.Enabled = True
                ' Clears the drug fields but keeps lblRegNO, so the refreshed list still shows
                ' this withdrawal's items.
                ClearData()
                txtDNAME.Select()
                ShowData()
            End If
        End If
        ' Copies UNIT, COST, UNIT_COST and UNIT_PRICE from each matching d_drug_in lot onto every
        ' d_drug_withdraw row, not only the one just saved. It runs after any click that gets this
        ' far, including update-mode clears.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(" d_drug_withdraw A JOIN d_drug_in B ON(A.LOT_NO = B.LOT_NO AND A.DRUG_ID = B.DRUG_ID) ", " A.UNIT = B.UNIT,A.COST = B.COST,A.UNIT_COST = B.UNIT_COST,A.UNIT_PRICE = B.UNIT_PRICE ")
    End Sub

    ''' <summary>
    ''' Resets the drug, lot and quantity controls and their unit labels to default text. Withdrawal
    ''' number and header fields are left as they are.
    ''' </summary>
    Private Sub ClearData()
        txtDNAME.Text = ""
        lblDRUG_ID.Text = ""
        lblAMOUNT.Text = ""
        Label11.Text = "หน่วย"
        Label16.Text = "จำนวนต่อหน่วย ="
        txtWITHDRAW.Text = ""
        Label9.Text = "หน่วย"
        lblREMAIN.Text = ""
        Label13.Text = "หน่วย"
        lblLot_NO.Text = ""
        ' Removing the data source empties the lot list, so a new drug must be loaded before
        ' another lot can be chosen.
        cboLot_No.DataSource = Nothing
    End Sub

    Private Sub ShowData()
        ' Loads every detail row of the current withdrawal number, joined to l_drugprice on DIDSTD
        ' for the drug name, in insertion order by ROWID.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,WITHDRAW_NO,DRUG_ID,LOT_NO,A.WITHDRAW,A.UNIT,A.AMOUNT_UNIT,AMOUNT_ALL,(A.WITHDRAW*A.AMOUNT_UNIT) AS  AMOUNT_ALL2,SUB_UNIT,DNAME,DATE_EXPIRED,REMAIN,STATUS_AF,AMOUNT_BF,AMOUNT_AF,UNIT_COST", " d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE WITHDRAW_NO = '" & EscapeSql(lblRegNO.Text) & "' ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' With no rows the list is emptied here, because DisplayData is called only when rows
            ' exist.
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub

End Class
