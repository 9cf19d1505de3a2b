' Handles the add button for a visit's drug and supply list (ListView4). Each press validates the
' entry, adds a row to the list and, in update mode, writes stock and dispensing changes to MySQL
' tables through ClsBusinessEntity and reloads the list from m_drug_opd through ClsBusiness. The
' handler relies on form-level state filled in before the click: tmpDRowID selects between editing
' a loaded row and entering a new one, tmpUpdate decides whether anything is written, and
' tmpDIDSTD, tmpDRUGCOST, tmpDRUGPRICE, tmpUNIT and tmpCHARGEITEM describe the chosen drug.
' CheckDrugStock reports its result only through the shared flag chkDrugAmount, so that flag is
' read directly after each call.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Math
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares text for placement between the single quotes of the SQL strings built below:
    ''' Nothing becomes an empty string, and anything else goes through MySqlHelper.EscapeString,
    ''' which backslash-escapes quotes and similar characters. Numbers produced with CInt or
    ''' CDbl(...).ToString are concatenated without passing through here.
    ''' </summary>
    Private Function EscapeSqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Adds the current drug entry to ListView4, renumbers and recolours every row, and refreshes
    ''' the total in txtSunDrugPrice. Three paths are possible: a loaded row edited in update mode,
    ''' which writes to the database and reloads the list; a loaded row outside update mode, which
    ''' only adds a list row; and a new entry, which adds a row and, in update mode, inserts it into
    ''' m_drug_opd. Each early Exit Sub skips the field reset at the end, so the user's input stays
    ''' on screen for correction.
    ''' </summary>
    Private Sub cmdDrugAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugAdd.Click
        Dim n As Integer
        Dim SumDrugPrice As Double
        Dim SumDrugPrice2 As Double
        Dim i2 As Integer

        ' Without a patient id the click does nothing and no field is cleared.
        If txtPID.Text = "" Then Exit Sub
        If tmpDRowID <> "" Then 'กรณีดึงข้อมูลเดิมขึ้นมาเพื่อแก้ไข
            If tmpUpdate = True Then
                ' Only a row that carries a lot number gets database writes on this path; without
                ' one, the code falls straight through to reloading the list.
                If tmpLOT_NO <> "" Then 'เพิ่มการลบ แอดให้ดิม(ให้สต๊อก)
                    ' Subtracts the previously dispensed amount, tmpDAmount rounded by CInt, from
                    ' USED and REAL_USED of the matching drug, lot and withdrawal row, e.g. 5
                    ' produces USED = USED - 5.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED -  " & CInt(tmpDAmount) & ",REAL_USED = REAL_USED - " & CInt(tmpDAmount) & "", " DRUG_ID = '" & EscapeSqlValue(tmpDIDSTD) & "' AND LOT_NO = '" & EscapeSqlValue(tmpLOT_NO) & "' AND WITHDRAW_NO = '" & EscapeSqlValue(tmpWITHDRAW_NO) & "'") 'ลดจำนวน used
                    ' Stores the new amount, dose code and pay price on the edited row and blanks
                    ' LOT_NO and WITHDRAW_NO, so the row no longer points at the lot it came from.
                    ' PAYPRICE is formatted with two decimals, e.g. 12.5 becomes 12.50.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & EscapeSqlValue(txtDrugAMOUNT.Text) & "', DRUG_DOSE = '" & EscapeSqlValue(txtDoseCode.Text) & "', PAYPRICE = '" & CDbl(txtDrugPAY.Text).ToString("0.00") & "',LOT_NO = '',WITHDRAW_NO = ''", "ROWID = '" & EscapeSqlValue(tmpDRowID) & "'") 'เปลี่ยน amount ใน m_drug_opd
                    ' Subtracts the same previous amount from this drug's AMOUNT in d_drug_amount.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", "AMOUNT = AMOUNT -  " & CInt(tmpDAmount) & "", " DRUG_ID = '" & EscapeSqlValue(tmpDIDSTD) & "'")
                    ' The writes above have already been sent by the time this check runs; only
                    ' CutStock below depends on its outcome.
                    CheckDrugStock(tmpDIDSTD, txtDrugAMOUNT.Text)
                    If chkDrugAmount = False Then
                        MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDrugAMOUNT.Select()
                        Exit Sub
                    Else
                        ' Reached only when the stock check passes, and it is passed the current
                        ' visit number sSEQ.
                        CutStock(tmpDIDSTD, txtDrugAMOUNT.Text, sSEQ)
                    End If
                End If

                ' Rebuilds the list from the saved rows of this visit and patient; rows whose
                ' STATUS_AF is 8 are left out.
                Dim rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & EscapeSqlValue(sSEQ) & "' AND PID = '" & EscapeSqlValue(tmpPID) & "' AND STATUS_AF <> '8'")
                If rs.Tables(0).Rows.Count > 0 Then
                    DisplayDataView4(rs)
                    ' After a successful reload the edited-state flag is set and the delete button
                    ' is disabled.
                    tmpDRUG_UPDAE = True
                    cmdDrugDel.Enabled = False
                Else
                    ListView4.Items.Clear()
                End If
                tmpDRowID = ""
            Else
                If txtDNAME.Text = "" Then
                    MessageBox.Show("กรุณากำหนดรายการยาและเวชภัณฑ์ก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDNAME.Select()
                    Exit Sub
                End If
                ' CInt on text that is not numeric throws instead of showing the message; zero and
                ' negative amounts are stopped here.
                If CInt(txtDrugAMOUNT.Text) <= 0 Then
                    MessageBox.Show("กรุณาใส่จำนวนยาที่จ่ายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugAMOUNT.Select()
                    Exit Sub
                End If

                ' The stock check runs only while chkDrugStock is ticked.
                If chkDrugStock.Checked = True Then
                    CheckDrugStock(tmpDIDSTD, txtDrugAMOUNT.Text)
                    If chkDrugAmount = False Then
                        MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDrugAMOUNT.SelectAll()
                        Exit Sub
                    End If
                End If

                ' A drug can appear only once: column 0 of each row holds the drug id, and a match
                ' stops the add.
                For n = 0 To ListView4.Items.Count - 1
                    If ListView4.Items(n).Text = tmpDIDSTD Then
                        MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDNAME.Select()
                        txtDNAME.SelectAll()
                        Exit Sub
                    End If
                Next

                ' Each row has 21 columns, indexed 0 to 20, which the colouring loops below
                ' address one by one. Column 1 is the display number plus name, 2 the amount, 4
                ' the price label that is totalled, 5 the pay price, 11 and 12 price and cost, 15
                ' and 16 lot and withdrawal numbers, 17 a row key, 18 the plain name and 20 the
                ' dose code.
                Dim item As New ListViewItem
                item.UseItemStyleForSubItems = False
                item.Text = tmpDIDSTD
                item.SubItems.Add((ListView4.Items.Count + 1).ToString & ". " & txtDNAME.Text)
                item.SubItems.Add(txtDrugAMOUNT.Text)
                item.SubItems.Add(lblUnit.Text)
                item.SubItems.Add(lblDrugPrice.Text)
                item.SubItems.Add("0.00")
                ' The drug cost is multiplied by the amount text, rounded to a whole number by
                ' CInt using banker's rounding, and then shown with two decimals, e.g. cost 1.25
                ' times amount 2 gives 2.5, which becomes 2 and is shown as 2.00.
                item.SubItems.Add(CInt(tmpDRUGCOST * txtDrugAMOUNT.Text).ToString("0.00"))
                item.SubItems.Add(txtPROVIDER.Text)
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                item.SubItems.Add(tmpCHARGEITEM)
                item.SubItems.Add(tmpUNIT)
                item.SubItems.Add(tmpDRUGPRICE.ToString("0.00"))
                item.SubItems.Add(tmpDRUGCOST.ToString("0.00"))
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(txtDoseCode.Text))
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(txtDoseCode.Text))
                item.SubItems.Add("")
                item.SubItems.Add("")
                ' On this path the row key column takes the id of the row being edited.
                item.SubItems.Add(tmpDRowID)
                item.SubItems.Add(txtDNAME.Text)
                item.SubItems.Add("")
                item.SubItems.Add(txtDoseCode.Text)
                ListView4.Items.Add(item)

                ' Colours only the new item, and only when its index is even; the loop that
                ' follows repaints every row in any case.
                For n = 0 To ListView4.Items.Count - 1 'ใส่สีสลับแถว
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.Honeydew
                        item.SubItems.Item(0).BackColor = Color.Honeydew
                        item.SubItems.Item(1).BackColor = Color.Honeydew
                        item.SubItems.Item(2).BackColor = Color.Honeydew
                        item.SubItems.Item(3).BackColor = Color.Honeydew
                        item.SubItems.Item(4).BackColor = Color.Honeydew
                        item.SubItems.Item(5).BackColor = Color.Honeydew
                        item.SubItems.Item(6).BackColor = Color.Honeydew
                        item.SubItems.Item(7).BackColor = Color.Honeydew
                        item.SubItems.Item(8).BackColor = Color.Honeydew
                        item.SubItems.Item(9).BackColor = Color.Honeydew
                        item.SubItems.Item(10).BackColor = Color.Honeydew
                        item.SubItems.Item(11).BackColor = Color.Honeydew
                        item.SubItems.Item(12).BackColor = Color.Honeydew
                        item.SubItems.Item(13).BackColor = Color.Honeydew
                        item.SubItems.Item(14).BackColor = Color.Honeydew
                        item.SubItems.Item(15).BackColor = Color.Honeydew
                        item.SubItems.Item(16).BackColor = Color.Honeydew
                        item.SubItems.Item(17).BackColor = Color.Honeydew
                        item.SubItems.Item(18).BackColor = Color.Honeydew
                        item.SubItems.Item(19).BackColor = Color.Honeydew
                        item.SubItems.Item(20).BackColor = Color.Honeydew
                    End If
                Next
                SumDrugPrice = 0
                ' Totals column 4 through implicit string-to-Double conversion, so every row must
                ' hold numeric text there or the addition throws.
                For n = 0 To ListView4.Items.Count - 1 'ใส่สีสลับแถว
                    SumDrugPrice += ListView4.Items(n).SubItems(4).Text
                    ' Renumbers from the plain name in column 18, so the numbering stays 1, 2, 3
                    ' and so on even after rows have been removed or reloaded.
                    ListView4.Items(n).SubItems(1).Text = (n + 1).ToString & ". " & ListView4.Items(n).SubItems(18).Text
                    ' Even indexes get Honeydew and odd indexes White, e.g. rows 0 and 2 are green
                    ' and row 1 is white.
                    If n Mod 2 = 0 Then
                        ListView4.Items(n).SubItems(0).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(1).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(2).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(3).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(4).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(5).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(6).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(7).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(8).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(9).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(10).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(11).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(12).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(13).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(14).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(15).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(16).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(17).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(18).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(19).BackColor = Color.Honeydew
                        ListView4.Items(n).SubItems(20).BackColor = Color.Honeydew
                    Else
                        ListView4.Items(n).SubItems(0).BackColor = Color.White
                        ListView4.Items(n).SubItems(1).BackColor = Color.White
                        ListView4.Items(n).SubItems(2).BackColor = Color.White
                        ListView4.Items(n).SubItems(3).BackColor = Color.White
                        ListView4.Items(n).SubItems(4).BackColor = Color.White
                        ListView4.Items(n).SubItems(5).BackColor = Color.White
                        ListView4.Items(n).SubItems(6).BackColor = Color.White
                        ListView4.Items(n).SubItems(7).BackColor = Color.White
                        ListView4.Items(n).SubItems(8).BackColor = Color.White
                        ListView4.Items(n).SubItems(9).BackColor = Color.White
                        ListView4.Items(n).SubItems(10).BackColor = Color.White
                        ListView4.Items(n).SubItems(11).BackColor = Color.White
                        ListView4.Items(n).SubItems(12).BackColor = Color.White
                        ListView4.Items(n).SubItems(13).BackColor = Color.White
                        ListView4.Items(n).SubItems(14).BackColor = Color.White
                        ListView4.Items(n).SubItems(15).BackColor = Color.White
                        ListView4.Items(n).SubItems(16).BackColor = Color.White
                        ListView4.Items(n).SubItems(17).BackColor = Color.White
                        ListView4.Items(n).SubItems(18).BackColor = Color.White
                        ListView4.Items(n).SubItems(19).BackColor = Color.White
                        ListView4.Items(n).SubItems(20).BackColor = Color.White
                    End If
                Next
                ' Shown with thousands separators, e.g. 1234.5 becomes 1,234.50.
                txtSunDrugPrice.Text = SumDrugPrice.ToString("#,##0.00")
            End If
        Else
            ' New-entry path, which runs whenever no loaded row is being edited; it uses the same
            ' name, amount and duplicate checks as above.
            If txtDNAME.Text = "" Then
                MessageBox.Show("กรุณากำหนดรายการยาและเวชภัณฑ์ก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDNAME.Select()
                Exit Sub
            End If
            If CInt(txtDrugAMOUNT.Text) <= 0 Then
                MessageBox.Show("กรุณาใส่จำนวนยาที่จ่ายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDrugAMOUNT.Select()
                Exit Sub
            End If

            For n = 0 To ListView4.Items.Count - 1
                If ListView4.Items(n).Text = tmpDIDSTD Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Exit Sub
                End If
            Next

            Dim item2 As New ListViewItem
            item2.UseItemStyleForSubItems = False
            item2.Text = tmpDIDSTD
            item2.SubItems.Add((ListView4.Items.Count + 1).ToString & ". " & txtDNAME.Text)
            item2.SubItems.Add(txtDrugAMOUNT.Text)
            item2.SubItems.Add(lblUnit.Text)
            item2.SubItems.Add(lblDrugPrice.Text)
            item2.SubItems.Add("0.00")
            item2.SubItems.Add(CInt(tmpDRUGCOST * txtDrugAMOUNT.Text).ToString("0.00"))
            item2.SubItems.Add(txtPROVIDER.Text)
            item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
            item2.SubItems.Add(tmpCHARGEITEM)
            item2.SubItems.Add(tmpUNIT)
            item2.SubItems.Add(tmpDRUGPRICE.ToString("0.00"))
            item2.SubItems.Add(tmpDRUGCOST.ToString("0.00"))
            item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(txtDoseCode.Text))
            item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(txtDoseCode.Text))
            item2.SubItems.Add("")
            item2.SubItems.Add("")
            ' The row key is the list count before the add, which is the new row's zero-based
            ' index, e.g. with three rows already present it gets 3.
            item2.SubItems.Add(CStr(ListView4.Items.Count))
            item2.SubItems.Add(txtDNAME.Text)
            item2.SubItems.Add("")
            item2.SubItems.Add(txtDoseCode.Text)
            ListView4.Items.Add(item2)

            For n = 0 To ListView4.Items.Count - 1 'ใส่สีสลับแถว
                If item2.Index Mod 2 = 0 Then
                    item2.BackColor = Color.Honeydew
                    item2.SubItems.Item(0).BackColor = Color.Honeydew
                    item2.SubItems.Item(1).BackColor = Color.Honeydew
                    item2.SubItems.Item(2).BackColor = Color.Honeydew
                    item2.SubItems.Item(3).BackColor = Color.Honeydew
                    item2.SubItems.Item(4).BackColor = Color.Honeydew
                    item2.SubItems.Item(5).BackColor = Color.Honeydew
                    item2.SubItems.Item(6).BackColor = Color.Honeydew
                    item2.SubItems.Item(7).BackColor = Color.Honeydew
                    item2.SubItems.Item(8).BackColor = Color.Honeydew
                    item2.SubItems.Item(9).BackColor = Color.Honeydew
                    item2.SubItems.Item(10).BackColor = Color.Honeydew
                    item2.SubItems.Item(11).BackColor = Color.Honeydew
                    item2.SubItems.Item(12).BackColor = Color.Honeydew
                    item2.SubItems.Item(13).BackColor = Color.Honeydew
                    item2.SubItems.Item(14).BackColor = Color.Honeydew
                    item2.SubItems.Item(15).BackColor = Color.Honeydew
                    item2.SubItems.Item(16).BackColor = Color.Honeydew
                    item2.SubItems.Item(17).BackColor = Color.Honeydew
                    item2.SubItems.Item(18).BackColor = Color.Honeydew
                    item2.SubItems.Item(19).BackColor = Color.Honeydew
                    item2.SubItems.Item(20).BackColor = Color.Honeydew
                End If
            Next

            ' The total is accumulated after the optional reload below, so it reflects whatever
            ' the list holds at the end.
            SumDrugPrice2 = 0
            For n = 0 To ListView4.Items.Count - 1 'ใส่สีสลับแถว
                ListView4.Items(n).SubItems(1).Text = (n + 1).ToString & ". " & ListView4.Items(n).SubItems(18).Text
                If n Mod 2 = 0 Then
                    ListView4.Items(n).SubItems(0).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(1).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(2).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(3).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(4).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(5).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(6).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(7).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(8).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(9).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(10).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(11).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(12).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(13).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(14).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(15).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(16).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(17).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(18).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(19).BackColor = Color.Honeydew
                    ListView4.Items(n).SubItems(20).BackColor = Color.Honeydew
                Else
                    ListView4.Items(n).SubItems(0).BackColor = Color.White
                    ListView4.Items(n).SubItems(1).BackColor = Color.White
                    ListView4.Items(n).SubItems(2).BackColor = Color.White
                    ListView4.Items(n).SubItems(3).BackColor = Color.White
                    ListView4.Items(n).SubItems(4).BackColor = Color.White
                    ListView4.Items(n).SubItems(5).BackColor = Color.White
                    ListView4.Items(n).SubItems(6).BackColor = Color.White
                    ListView4.Items(n).SubItems(7).BackColor = Color.White
                    ListView4.Items(n).SubItems(8).BackColor = Color.White
                    ListView4.Items(n).SubItems(9).BackColor = Color.White
                    ListView4.Items(n).SubItems(10).BackColor = Color.White
                    ListView4.Items(n).SubItems(11).BackColor = Color.White
                    ListView4.Items(n).SubItems(12).BackColor = Color.White
                    ListView4.Items(n).SubItems(13).BackColor = Color.White
                    ListView4.Items(n).SubItems(14).BackColor = Color.White
                    ListView4.Items(n).SubItems(15).BackColor = Color.White
                    ListView4.Items(n).SubItems(16).BackColor = Color.White
                    ListView4.Items(n).SubItems(17).BackColor = Color.White
                    ListView4.Items(n).SubItems(18).BackColor = Color.White
                    ListView4.Items(n).SubItems(19).BackColor = Color.White
                    ListView4.Items(n).SubItems(20).BackColor = Color.White
                End If
            Next
            If tmpUpdate = True Then '1 ธค 66
                ' The service date is turned into yyyyMMdd digits, and the first four digits, read
                ' as a Buddhist-era year, lose 543, e.g. 2600 becomes 2057, while the MMdd part is
                ' kept.
                Dim sDTAX As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                sDTAX = CStr(CDbl(sDTAX.ToString.Substring(0, 4)) - 543) & sDTAX.ToString.Substring(4, 4) 'แปลง พ.ศ. เป็น ค.ศ.

                ' Uses the same year conversion on the server time: the first four characters lose
                ' 543 and the next ten characters are appended unchanged. The returned string
                ' needs at least 14 characters or Substring throws, and the two halves come from
                ' two separate calls.
                Dim sUpdate As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                For i2 = 0 To ListView4.Items.Count - 1
                    ' Only rows without a lot number that match the current drug are inserted, so
                    ' rows already saved or other unsaved rows are not written again.
                    If ListView4.Items(i2).SubItems(15).Text = "" And ListView4.Items(i2).Text = tmpDIDSTD Then 'เพิ่มเงื่อนไขไม่ให้ update ยาตัวอื่น
                        ' Maps list columns onto the table: DIDSTD from 0, DNAME from 18, AMOUNT
                        ' from 2, UNIT from 10, UNIT_PACKING from 3, DRUGPRICE and DRUGCOST from
                        ' 11 and 12, PAYPRICE from 5, CHARGEITEM from 9, DRUG_DOSE from 20, and
                        ' LOT_NO and WITHDRAW_NO from 15 and 16. STATUS_AF is fixed at 2, and
                        ' numeric columns are sent as two-decimal text.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)",
                            "'" & EscapeSqlValue(ModVariable.vHcode) & "','" & EscapeSqlValue(txtPID.Text) & "','" & EscapeSqlValue(ModVariable.sSEQ) & "','" & sDTAX & "','" & EscapeSqlValue(txtCLINIC.Text) & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(0).Text) & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(18).Text) & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(2).Text) & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(10).Text) & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(3).Text) & "','" & CDbl(ListView4.Items(i2).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i2).SubItems(12).Text).ToString("0.00") & "','" & EscapeSqlValue(ModVariable.vPROVIDER_ID) & "','" & sUpdate & "','" & EscapeSqlValue(ModVariable.vUSERID) & "','" & CDbl(ListView4.Items(i2).SubItems(5).Text).ToString("0.00") & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(9).Text) & "','2','" & EscapeSqlValue(ListView4.Items(i2).SubItems(20).Text) & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(15).Text) & "','" & EscapeSqlValue(ListView4.Items(i2).SubItems(16).Text) & "'") '*** บันทึกยา
                        ' Copies UNIT_COST from the withdrawal lot into DRUGCOST for this drug's
                        ' rows on this visit, matching on drug id and lot number. Rows with a null
                        ' or empty LOT_NO are not matched, so a row inserted just above with an
                        ' empty lot keeps the cost taken from the list.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" & EscapeSqlValue(ListView4.Items(i2).SubItems(0).Text) & "' AND SEQ = '" & EscapeSqlValue(sSEQ) & "' AND IFNULL(b.LOT_NO,'') <> '' ")
                    End If
                Next

                ' Reloads using ModVariable.pPID, whereas the edit path above filters by tmpPID.
                Dim rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & EscapeSqlValue(sSEQ) & "' AND PID = '" & EscapeSqlValue(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")
                If rs.Tables(0).Rows.Count > 0 Then
                    DisplayDataView4(rs)
                Else
                    ListView4.Items.Clear()
                End If
            End If
            ' Uses the same implicit numeric conversion of column 4 as the first total.
            For n = 0 To ListView4.Items.Count - 1
                SumDrugPrice2 += ListView4.Items(n).SubItems(4).Text
            Next
            txtSunDrugPrice.Text = SumDrugPrice2.ToString("#,##0.00")
        End If

        ' Clears the entry fields and price state for the next drug; only completed adds reach
        ' this point.
        txtDNAME.Enabled = True
        txtDNAME.Text = ""
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDNAME.Select()
        tmpDRUGPRICE = 0
        lblUnit.Text = ""
        txtDose1.Text = ""
        txtDose2.Text = ""
        txtDoseCode.Text = ""
        ' Blanking the row id sends the next click down the new-entry path.
        tmpDRowID = "" '02-12-64
    End Sub

End Class
