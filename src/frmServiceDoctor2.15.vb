' Handles the drug-history button on a Windows Forms service screen and adds drugs to the
' ListView4 drug list. The handler checks that a person is chosen and turns the service date into
' an eight-digit string. It then puts the person's id in pPID and opens frmDrugHx as a modal
' dialog. Afterwards it reads gICD2 as a comma-separated list of drug codes and looks each one up
' in m_drug_opd by dSEQ. It adds list rows priced either from withdrawn stock lots or from
' l_drugprice, recomputes the total price, and clears gICD2, dSEQ and pPID.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO.Path
Imports System.IO.Directory
Imports System.IO.File
Imports MySql.Data.MySqlClient
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes a value ready to sit inside a single-quoted SQL literal. Nothing becomes an empty
    ''' string; anything else goes through MySqlHelper.EscapeString, so an embedded quote is escaped
    ''' rather than ending the literal. Every query and insert built below wraps its text values in
    ''' this helper.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' The branch is chosen by chkDrugStock. When it is checked, each drug is priced from a stock
    ''' withdrawal lot. When it is clear, each drug is priced from l_drugprice and may be written
    ''' straight into m_drug_opd if tmpUpdate is set.
    ''' </summary>
    Private Sub cmdRxHx_Click(sender As System.Object, e As System.EventArgs) Handles cmdRxHx.Click
        Dim DATE_SERV As String
        Dim i, j As Integer
        Dim xi As Double

        ' Without a person id the handler warns and stops, so no tab switch, dialog or query
        ' happens.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End If
        TabControl1.SelectedIndex = 2

        Dim ciTha As New Globalization.CultureInfo("EN-US")
        ' Switches the keyboard input language to the EN-US culture before focus moves to
        ' txtDNAME.
        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(ciTha)

        txtDNAME.Select()
        ' CDate parses txtDATE_SERV using the current culture, so text that cannot be parsed
        ' throws here, before anything is changed.
        Dim bDate As Date = CDate(txtDATE_SERV.Text)
        DATE_SERV = bDate.ToString("yyyyMMdd")
        ' Subtracts 543 from the four-digit year and keeps the month and day. For example,
        ' "25670315" becomes 2567 - 543 = 2024 followed by "0315", giving "20240315". The result
        ' is used as the upper bound for withdrawal dates and as the stored DATE_SERV.
        DATE_SERV = (CDbl(DATE_SERV.ToString.Substring(0, 4)) - 543) & DATE_SERV.ToString.Substring(4, 4)
        Dim DATE_SERV_OUT As String = DATE_SERV

        ' pPID is set only while the dialog is open and during the work after it, and it is
        ' cleared at the end of the handler. Anything that reads it while frmDrugHx is showing
        ' sees this person's id.
        pPID = txtPID.Text

        Dim objRxHx As frmDrugHx
        objRxHx = New frmDrugHx
        ' ShowDialog blocks until frmDrugHx closes. The code after it reads gICD2 and dSEQ, which
        ' hold the chosen codes and the visit sequence.
        objRxHx.ShowDialog()
        If chkDrugStock.Checked = True Then
            If gICD2 <> "" Then
                For Each sICD As String In gICD2.Split(","c)
                    ' Finds the history row for this visit, person and drug, leaving out rows
                    ' whose STATUS_AF is '8'. Only the first returned row is read; its AMOUNT,
                    ' DNAME, DRUG_DOSE and DRUGID drive the new list row.
                    Dim sSqlDidMain As DataSet = Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(dSEQ) & "' AND PID = '" & SqlText(Me.txtPID.Text) & "' AND DIDSTD = '" & SqlText(sICD) & "' AND STATUS_AF <> '8'")
                    Dim DIDSTD As String = ""
                    Dim DNAME As String = ""
                    Dim AMOUNT As String = ""
                    DIDSTD = sSqlDidMain.Tables(0).Rows(0)("DIDSTD").ToString()
                    AMOUNT = sSqlDidMain.Tables(0).Rows(0)("AMOUNT").ToString()
                    dDNAME = sSqlDidMain.Tables(0).Rows(0)("DNAME").ToString()
                    ' A null DRUG_DOSE becomes an empty dose id, so the dose-name lookups below
                    ' get "" rather than DBNull.
                    If IsDBNull(sSqlDidMain.Tables(0).Rows(0)("DRUG_DOSE")) = False Then
                        dDrugDoseID = sSqlDidMain.Tables(0).Rows(0)("DRUG_DOSE")
                    Else
                        dDrugDoseID = ""
                    End If
                    dDIDSTD = DIDSTD
                    Dim DRUGID As String = ""
                    ' A null or empty DRUGID is stored as "0", so column 21 of the list row always
                    ' holds text.
                    If IsDBNull(sSqlDidMain.Tables(0).Rows(0)("DRUGID")) = False Then
                        If sSqlDidMain.Tables(0).Rows(0)("DRUGID") = "" Then
                            DRUGID = "0"
                        Else
                            DRUGID = sSqlDidMain.Tables(0).Rows(0)("DRUGID")
                        End If
                    Else
                        DRUGID = "0"
                    End If

                    Dim LOT_NO As String = ""
                    Dim UNIT_COST As String = ""
                    Dim UNIT_PRICE As String = ""
                    Dim SUB_UNIT As String = ""
                    Dim DrugInstruct As String = ""
                    Dim WITHDRAW_NO As String = ""
                    ' Looks for withdrawal lots of this drug that went out on or before the
                    ' service date and whose remaining quantity (AMOUNT_ALL - USED, with a null
                    ' USED read as '0') is larger than the requested AMOUNT. Results are grouped
                    ' per lot, withdrawal number and drug, and only the first row, ordered by
                    ' DNAME, is used.
                    Dim sSql As DataSet = Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,UNIT_PRICE,UNIT_COST,AMOUNT_DEFAULT,AMOUNT_ALL,UNIT_PACKING,A.UNIT,SUB_UNIT,STATUS,LOT_NO,DATE_EXPIRED,IFNULL(A.USED,'0') AS DRUGUSED,A.WITHDRAW_NO", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE  DATE_OUT <= '" & SqlText(DATE_SERV_OUT) & "' AND DRUG_ID  = '" & SqlText(DIDSTD) & "' AND ((AMOUNT_ALL+0) - (A.USED+0)) > " & AMOUNT & " GROUP BY LOT_NO,A.WITHDRAW_NO,DIDSTD ORDER BY DNAME")
                    ' When no lot has enough left, no row is added; the else branch only shows an
                    ' error naming the drug.
                    If sSql.Tables(0).Rows.Count > 0 Then
                        Dim AMOUNT_ALL, DRUGUSED As Object
                        AMOUNT_ALL = sSql.Tables(0).Rows(0)("AMOUNT_ALL")
                        DRUGUSED = sSql.Tables(0).Rows(0)("DRUGUSED")
                        LOT_NO = sSql.Tables(0).Rows(0)("LOT_NO")
                        UNIT_COST = sSql.Tables(0).Rows(0)("UNIT_COST")
                        UNIT_PRICE = sSql.Tables(0).Rows(0)("UNIT_PRICE")
                        SUB_UNIT = sSql.Tables(0).Rows(0)("SUB_UNIT")
                        WITHDRAW_NO = sSql.Tables(0).Rows(0)("WITHDRAW_NO")
                        SUB_UNIT = sSql.Tables(0).Rows(0)("SUB_UNIT")
                        DrugInstruct = sSql.Tables(0).Rows(0)("CHARGEITEM")
                        With ListView4
                            Dim Litem As ListViewItem

                            Litem = New ListViewItem

                            Litem.UseItemStyleForSubItems = False
                            Litem.Text = (DIDSTD)
                            ' Column 1 numbers the row from the count before it is added. With
                            ' three rows already listed it reads "4. " plus the drug name.
                            Litem.SubItems.Add((.Items.Count + 1).ToString & ". " & dDNAME)
                            Litem.SubItems.Add(AMOUNT)
                            Litem.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(SUB_UNIT))
                            ' The string fields are multiplied through implicit numeric
                            ' conversion. A unit price "12.50" with amount "4" gives 50, shown as
                            ' "50.00". Column 4 holds this line price and is what the total at the
                            ' end adds up; column 6 holds cost times amount in the same way.
                            Litem.SubItems.Add((UNIT_PRICE * AMOUNT).ToString("0.00"))
                            Litem.SubItems.Add(("0.00").ToString)
                            Litem.SubItems.Add((UNIT_COST * AMOUNT).ToString("0.00"))
                            Litem.SubItems.Add(txtPROVIDER.Text)
                            Litem.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                            Litem.SubItems.Add(DrugInstruct)
                            Litem.SubItems.Add((SUB_UNIT))
                            Litem.SubItems.Add(CDbl(UNIT_PRICE).ToString("0.00"))
                            Litem.SubItems.Add(CDbl(UNIT_COST).ToString("0.00"))
                            Litem.SubItems.Add(Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(dDrugDoseID))
                            Litem.SubItems.Add(Lc_Business.SELECT_NAME_DRUG_DOSE(dDrugDoseID))
                            ' Columns 15 and 16 carry the lot and withdrawal number chosen above,
                            ' and column 19 carries that lot's out date. In the other branch these
                            ' stay empty.
                            Litem.SubItems.Add(LOT_NO)
                            Litem.SubItems.Add(WITHDRAW_NO)
                            ' Column 17 stores the item count before the add, which is this row's
                            ' zero-based index once it is added.
                            Litem.SubItems.Add(.Items.Count)
                            Litem.SubItems.Add(dDNAME)
                            Litem.SubItems.Add(Lc_Business.SELECT_NAME_DRUG_LOT_DATE_OUT(LOT_NO, WITHDRAW_NO))
                            Litem.SubItems.Add(dDrugDoseID)
                            Litem.SubItems.Add(DRUGID)
                            .Items.Add(Litem)
                            ' The body does not use j: each pass shades the new row, and all 22 of
                            ' its cells, Honeydew when its index is even. It also clears
                            ' dDrugDoseID, so the dose id does not carry over to the next code. An
                            ' empty list gives the first row index 0, which is shaded.
                            For j = 0 To .Items.Count - 1
                                If Litem.Index Mod 2 = 0 Then
                                    Litem.BackColor = Color.Honeydew
                                    Litem.SubItems.Item(0).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(1).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(2).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(3).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(4).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(5).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(6).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(7).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(8).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(9).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(10).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(11).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(12).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(13).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(14).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(15).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(16).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(17).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(18).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(19).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(20).BackColor = Color.Honeydew
                                    Litem.SubItems.Item(21).BackColor = Color.Honeydew

                                End If
                                dDrugDoseID = ""
                            Next
                        End With
                    ElseIf sSql.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("จำนวนยา " & dDNAME & " ไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next
            End If
            ' The code list is cleared once it has been consumed, so a later click cannot add the
            ' same picks again.
            gICD2 = ""
            xi = 0
            ' Adds the column-4 line prices of every row in the list, not just the new ones. A
            ' total of 1234.5 is shown as "1,234.50".
            For i = 0 To ListView4.Items.Count - 1
                xi = xi + ListView4.Items.Item(i).SubItems(4).Text
            Next
            txtSunDrugPrice.Text = xi.ToString("#,##0.00")
            dSEQ = ""
        Else
            If gICD2 <> "" Then
                For Each sICD As String In gICD2.Split(","c)
                    ' Same history lookup as the stock branch, but filtered by pPID, which still
                    ' holds the person id at this point.
                    Dim sSqlDidMain As DataSet = Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(dSEQ) & "' AND PID = '" & SqlText(pPID) & "' AND DIDSTD = '" & SqlText(sICD) & "' AND STATUS_AF <> '8'")
                    Dim DIDSTD As String = ""
                    Dim DNAME As String = ""
                    Dim AMOUNT As String = ""
                    DIDSTD = sSqlDidMain.Tables(0).Rows(0)("DIDSTD").ToString()
                    AMOUNT = sSqlDidMain.Tables(0).Rows(0)("AMOUNT").ToString()
                    dDNAME = sSqlDidMain.Tables(0).Rows(0)("DNAME").ToString()
                    If IsDBNull(sSqlDidMain.Tables(0).Rows(0)("DRUG_DOSE")) = False Then
                        dDrugDoseID = sSqlDidMain.Tables(0).Rows(0)("DRUG_DOSE")
                    Else
                        dDrugDoseID = ""
                    End If
                    dDIDSTD = DIDSTD
                    Dim DRUGID As String = ""
                    If IsDBNull(sSqlDidMain.Tables(0).Rows(0)("DRUGID")) = False Then
                        If sSqlDidMain.Tables(0).Rows(0)("DRUGID") = "" Then
                            DRUGID = "0"
                        Else
                            DRUGID = sSqlDidMain.Tables(0).Rows(0)("DRUGID")
                        End If
                    Else
                        DRUGID = "0"
                    End If

                    Dim LOT_NO As String = ""
                    Dim UNIT_COST As String = ""
                    Dim UNIT_PRICE As String = ""
                    Dim SUB_UNIT As String = ""
                    Dim DrugInstruct As String = ""
                    Dim WITHDRAW_NO As String = ""
                    ' Only drugs whose l_drugprice STATUS is '1' are added. Unit cost and price
                    ' come from the business lookups, formatted to two decimals, and UNIT and
                    ' CHARGEITEM come from this row.
                    Dim sSql As DataSet = Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DIDSTD = '" & SqlText(DIDSTD) & "' AND STATUS = '1' ORDER BY DNAME")
                    If sSql.Tables(0).Rows.Count > 0 Then
                        UNIT_COST = CDbl(Lc_Business.SELECT_NAME_DRUG_COST(DIDSTD)).ToString("0.00")
                        UNIT_PRICE = CDbl(Lc_Business.SELECT_NAME_DRUG_PRICE(DIDSTD)).ToString("0.00")
                        SUB_UNIT = sSql.Tables(0).Rows(0)("UNIT")
                        DrugInstruct = sSql.Tables(0).Rows(0)("CHARGEITEM")
                        With ListView4
                            Dim Litem As ListViewItem
                            Dim Dulicate As Boolean = True
                            Dim AllDulicate As Boolean = True
                            Litem = New ListViewItem
                            ' AllDulicate stays True only when no existing row's Text equals this
                            ' drug code. A code already in the list is therefore skipped, without
                            ' any message.
                            For i = 0 To .Items.Count - 1
                                If .Items.Item(i).Text <> DIDSTD Then
                                    Dulicate = True
                                Else
                                    Dulicate = False
                                End If
                                If Dulicate = False Then
                                    AllDulicate = False
                                End If
                            Next
                            If AllDulicate = True Then

                                Litem.UseItemStyleForSubItems = False
                                Litem.Text = DIDSTD
                                Litem.SubItems.Add((.Items.Count + 1).ToString & ". " & dDNAME)
                                Litem.SubItems.Add(AMOUNT)
                                Litem.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(SUB_UNIT))
                                Litem.SubItems.Add((UNIT_PRICE * AMOUNT).ToString("0.00"))
                                Litem.SubItems.Add(("0.00").ToString)
                                Litem.SubItems.Add((UNIT_COST * AMOUNT).ToString("0.00"))
                                Litem.SubItems.Add(txtPROVIDER.Text)
                                Litem.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                                Litem.SubItems.Add(DrugInstruct)
                                Litem.SubItems.Add((SUB_UNIT))
                                ' Unlike the stock branch, columns 11 and 12 take the unit price
                                ' and cost strings already formatted above. Columns 15, 16 and 19
                                ' stay empty because no lot is chosen.
                                Litem.SubItems.Add((UNIT_PRICE))
                                Litem.SubItems.Add((UNIT_COST))
                                Litem.SubItems.Add(Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(dDrugDoseID))
                                Litem.SubItems.Add(Lc_Business.SELECT_NAME_DRUG_DOSE(dDrugDoseID))
                                Litem.SubItems.Add(LOT_NO)
                                Litem.SubItems.Add(WITHDRAW_NO)
                                Litem.SubItems.Add(.Items.Count)
                                Litem.SubItems.Add(dDNAME)
                                Litem.SubItems.Add("")
                                Litem.SubItems.Add(dDrugDoseID)
                                Litem.SubItems.Add(DRUGID)
                                .Items.Add(Litem)
                                For j = 0 To .Items.Count - 1
                                    If Litem.Index Mod 2 = 0 Then
                                        Litem.BackColor = Color.Honeydew
                                        Litem.SubItems.Item(0).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(1).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(2).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(3).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(4).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(5).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(6).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(7).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(8).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(9).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(10).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(11).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(12).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(13).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(14).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(15).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(16).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(17).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(18).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(19).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(20).BackColor = Color.Honeydew
                                        Litem.SubItems.Item(21).BackColor = Color.Honeydew

                                    End If
                                    dDrugDoseID = ""
                                Next
                                ' When tmpUpdate is set, the newly added rows are written to the
                                ' database at once instead of only being shown.
                                If tmpUpdate = True Then
                                    ' Builds the update time from MySQL_Sysdate: the first four
                                    ' characters are taken as a year and reduced by 543, then the
                                    ' next ten characters are appended unchanged.
                                    Dim DateDisplay As String = (CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                                    For j = 0 To .Items.Count - 1
                                        ' Inserts only rows that have no lot in column 15 and that
                                        ' carry the current drug code, so stock-priced rows and
                                        ' other drugs are not written again.
                                        If .Items(j).SubItems(15).Text = "" And .Items(j).Text = DIDSTD Then
                                            ' Values are read by column position, so the column
                                            ' order used when adding list rows must stay in step
                                            ' with this list. The mapping is: 0 code, 18 name, 2
                                            ' amount, 10 unit, 3 unit name as UNIT_PACKING, 11
                                            ' price, 12 cost, 5 PAYPRICE, 9 CHARGEITEM, 20 dose,
                                            ' 15 lot and 16 withdrawal number. STATUS_AF is set to
                                            ' '2'. The row is stored under sSEQ, not dSEQ.
                                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST," _
                                                            & "PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)", "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','" & SqlText(sSEQ) & "','" & SqlText(DATE_SERV) & "','" & SqlText(txtCLINIC.Text) & "','" & SqlText(.Items.Item(j).SubItems(0).Text) & "','" & SqlText(.Items.Item(j).SubItems(18).Text) & "','" _
                                                                             & SqlText(.Items.Item(j).SubItems(2).Text) & "','" & SqlText(.Items.Item(j).SubItems(10).Text) & "','" & SqlText(.Items.Item(j).SubItems(3).Text) & "','" & CDbl(.Items.Item(j).SubItems(11).Text).ToString("0.00") & "','" _
                                                                             & CDbl(.Items.Item(j).SubItems(12).Text).ToString("0.00") & "','" & SqlText(vPROVIDER_ID) & "','" & SqlText(DateDisplay) & "','" & SqlText(vUSERID) & "','" & CDbl(.Items.Item(j).SubItems(5).Text).ToString("0.00") & "','" & SqlText(.Items.Item(j).SubItems(9).Text) & "','2','" & SqlText(.Items.Item(j).SubItems(20).Text) & "','" _
                        & SqlText(.Items.Item(j).SubItems(15).Text) & "','" & SqlText(.Items.Item(j).SubItems(16).Text) & "'")
                                            ' Copies UNIT_COST from d_drug_withdraw into DRUGCOST
                                            ' for rows of this drug in sSEQ that have a matching,
                                            ' non-empty lot. Rows just inserted without a lot are
                                            ' left as they are.
                                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" & SqlText(.Items.Item(j).SubItems(0).Text) & "' AND SEQ = '" & SqlText(sSEQ) & "' AND IFNULL(b.LOT_NO,'') <> '' ")
                                        End If
                                    Next

                                    ' Reloads this visit's history (STATUS_AF not '8') under sSEQ
                                    ' and pPID, so the list can be rebuilt from stored rows
                                    ' through DisplayDataView4.
                                    Dim sSql_OPD As DataSet = Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(sSEQ) & "' AND PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                                    If sSql.Tables(0).Rows.Count > 0 Then
                                        DisplayDataView4(sSql_OPD)
                                    Else
                                        .Items.Clear()
                                    End If
                                End If
                            End If
                        End With
                    End If
                Next
            End If
            ' As in the stock branch, the code list is cleared and the total is recomputed from
            ' column 4 of every listed row. dSEQ is reset after that.
            gICD2 = ""
            xi = 0
            For i = 0 To ListView4.Items.Count - 1
                xi = xi + ListView4.Items.Item(i).SubItems(4).Text
            Next
            txtSunDrugPrice.Text = xi.ToString("#,##0.00")
            dSEQ = ""

        End If
        ' Cleared last, so pPID is set only for the length of this handler.
        pPID = ""
    End Sub
End Class
