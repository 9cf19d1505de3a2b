' Adds a drug line to the visit's dispensing list in ListView4, or re-saves an edited line, and
' keeps the running drug total in txtSunDrugPrice. The branch depends on two form-level values set
' elsewhere: tmpDRowID (non-empty means a saved row was picked for editing) and tmpUpdate (true
' means the visit is already stored, so changes go straight to MySQL). Stock checks go through
' CheckDrugStock, which reports its result in the shared flag chkDrugAmount, so that flag is only
' read after the call. Each path ends by resetting the entry fields and tmpDRowID, so the next
' click starts a fresh line.
Imports Microsoft.VisualBasic
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports ZipForge
Imports System.Net.NetworkInformation


Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Three paths: an edited row on a saved visit updates the database and reloads the grid; an
    ''' edited row on an unsaved visit is appended locally like a new line; with no selected row a
    ''' new line is appended and, on a saved visit, inserted into m_drug_opd and reloaded.
    ''' </summary>
    Private Sub cmdDrugAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugAdd.Click
        Dim ds As DataSet
        Dim i As Integer
        Dim myItem As ListViewItem
        Dim tmpPrice As Double

        ' With no patient loaded nothing happens and no message is shown.
        If txtPID.Text = "" Then Exit Sub

        ' Defaults the pay price so the CDbl conversion in the update below does not fail on empty
        ' text.
        If txtDrugPAY.Text = "" Then txtDrugPAY.Text = "0.00"

        ' tmpDRowID holds the m_drug_opd ROWID of the line being edited; it is cleared at the end
        ' of every path that reaches the bottom.
        If tmpDRowID <> "" Then
            If tmpUpdate Then
                ' When the edited line has no lot number, no database write happens here and the
                ' method only reloads the grid below.
                If Not tmpLOT_NO = "" Then
                    ' Gives back the previously dispensed quantity tmpDAmount to the exact
                    ' withdraw lot (drug, lot and withdraw number) that the old line was taken
                    ' from, lowering both USED and REAL_USED.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", _
                        "USED = USED -  " & CInt(tmpDAmount) & ",REAL_USED = REAL_USED - " & CInt(tmpDAmount) & "", _
                        " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLOT_NO & "' AND WITHDRAW_NO = '" & tmpWITHDRAW_NO & "'")

                    ' Writes the new amount, dose and pay price to the edited row and blanks its
                    ' lot and withdraw numbers, so CutStock below can assign fresh lots for the
                    ' new quantity.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", _
                        "AMOUNT = '" & SqlText(txtDrugAMOUNT.Text) & "', DRUG_DOSE = '" & SqlText(txtDoseCode.Text) & "', PAYPRICE = '" & CDbl(txtDrugPAY.Text).ToString("0.00") & "',LOT_NO = '',WITHDRAW_NO = ''", _
                                                                                                     "ROWID = '" & tmpDRowID & "'")
                    ' Subtracts the old quantity tmpDAmount from the d_drug_amount total for this
                    ' drug, keyed only by DRUG_ID.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", _
                    "AMOUNT = AMOUNT -  " & CInt(tmpDAmount) & "", " DRUG_ID = '" & tmpDIDSTD & "'")

                    '**To check Drug Stock
                    Call CheckDrugStock(tmpDIDSTD, CType(txtDrugAMOUNT.Text, Integer))

                    ' chkDrugAmount was just set by CheckDrugStock for the new quantity; the three
                    ' updates above have already been sent by this point.
                    If chkDrugAmount = False Then
                        MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDrugAMOUNT.Select()
                        Exit Sub
                    End If
                    ' Takes the new quantity from stock for this visit sequence; the trailing
                    ' comment marks the cut as first-in, first-out.
                    Call CutStock(tmpDIDSTD, CType(txtDrugAMOUNT.Text, Integer), sSEQ) 'ตัที่ FIFO
                End If

                ' Reloads every line of the visit for this patient except those whose STATUS_AF is
                ' 8, so the grid reflects what is now stored rather than the local edit.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count > 0 Then
                    Call DisplayDataView4(ds)   ''แสดงข้อมูลในตาราง

                    ' Once the grid is reloaded from saved rows, printing is allowed,
                    ' tmpDRUG_UPDAE is raised and deleting is turned off until another selection
                    ' changes it.
                    cmdPrintDrug.Enabled = True
                    tmpDRUG_UPDAE = True
                    cmdDrugDel.Enabled = False
                Else
                    ListView4.Items.Clear()
                End If

                ' Clearing the row id here means a second click without a new selection takes the
                ' new-line path.
                tmpDRowID = ""

                ' Re-applies the check-all option because the reload replaced every item.
                If chkAll.Checked = True Then
                    For i = 0 To ListView4.Items.Count - 1
                        ListView4.Items(i).Checked = True
                    Next
                End If
            Else
                ' Edited row on a visit not yet saved: the line is only validated and appended to
                ' the list, with no database write.
                If (txtDNAME.Text = "") Then
                    MessageBox.Show("กรุณากำหนดรายการยาและเวชภัณฑ์ก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDNAME.Select()
                    Exit Sub
                End If

                ' CType to Integer throws on text that is not a whole number, so a blank or
                ' non-numeric amount raises an exception rather than this message.
                If CType(txtDrugAMOUNT.Text, Integer) <= 0 Then
                    MessageBox.Show("กรุณาใส่จำนวนยาที่จ่ายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugAMOUNT.Select()
                    Exit Sub
                End If

                ' Stock is verified only when the stock-check box is ticked; otherwise any
                ' quantity is accepted.
                If chkDrugStock.Checked = True Then
                    Call CheckDrugStock(tmpDIDSTD, CType(txtDrugAMOUNT.Text, Integer))
                    If chkDrugAmount = False Then
                        MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDrugAMOUNT.SelectAll()
                        Exit Sub
                    End If

                End If

                ' Duplicate guard: column 0 holds the drug id, so the same drug cannot appear
                ' twice in the list.
                For i = 0 To ListView4.Items.Count - 1
                    If ListView4.Items(i).Text = tmpDIDSTD Then
                        MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDNAME.Select()
                        txtDNAME.SelectAll()
                        Exit Sub
                    End If
                Next

                ' Per-cell colors are set below, so the item's own style must not override its
                ' sub-items.
                myItem = New ListViewItem
                myItem.UseItemStyleForSubItems = False

                ' Column layout shared with DisplayDataView4 and the insert below: 0 drug id, 1
                ' numbered name, 2 amount, 3 unit label, 4 price shown, 5 pay price, 6 total cost,
                ' 7 and 8 provider id and name, 9 charge item, 10 unit, 11 and 12 unit price and
                ' cost, 13 and 14 dose code name and dose text, 15 lot, 16 withdraw number, 17 row
                ' id, 18 plain name, 19 blank, 20 dose code, 21 zero.
                myItem.Text = tmpDIDSTD   '0
                ' The number prefix is provisional; the renumbering loop below rewrites it from
                ' column 18 for every row.
                myItem.SubItems.Add(CType(ListView4.Items.Count + 1, String) & ". " & txtDNAME.Text)     '1
                myItem.SubItems.Add(txtDrugAMOUNT.Text)    '2
                myItem.SubItems.Add(lblUnit.Text)                '3
                myItem.SubItems.Add(lblDrugPrice.Text)     '4
                myItem.SubItems.Add("0.00")                   '5
                ' The amount text is converted implicitly and the product is rounded by CInt,
                ' which rounds halves to even: a cost of 2.5 times 3 gives 7.5, shown as 8.00,
                ' while 2.5 times 5 gives 12.5, shown as 12.00.
                myItem.SubItems.Add(CInt(tmpDRUGCOST * txtDrugAMOUNT.Text).ToString("0.00"))            '6
                myItem.SubItems.Add(txtPROVIDER.Text)                                                                          '7
                myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))     '8
                myItem.SubItems.Add(tmpCHARGEITEM)                                                                   '9
                myItem.SubItems.Add(tmpUNIT)                                                                                     '10
                myItem.SubItems.Add(tmpDRUGPRICE.ToString("0.00"))                                                            '11
                myItem.SubItems.Add(tmpDRUGCOST.ToString("0.00"))                                                                '12


                myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(txtDoseCode.Text))        '13
                myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(txtDoseCode.Text))        '14

                ' Lot and withdraw number stay blank for a new line; the insert path later selects
                ' lines by this empty column 15.
                myItem.SubItems.Add("")                                                                                               '15
                myItem.SubItems.Add("")                                                                                               '16
                ' Keeps the row id of the line being edited, or blank when the line is new.
                myItem.SubItems.Add(tmpDRowID)                                                                                '17
                myItem.SubItems.Add(txtDNAME.Text)                                                                           '18
                myItem.SubItems.Add("")                                                                                               '19
                myItem.SubItems.Add(txtDoseCode.Text)                                                                                             '20
                myItem.SubItems.Add("0.00")                                                                                               '21

                ' Index is only valid once the item is in the list, so the striping below must
                ' follow this Add.
                ListView4.Items.Add(myItem)
                ' Each pass colors only the new item, so the result is the same as one pass; rows
                ' at even positions become light green.
                For i = 0 To ListView4.Items.Count - 1
                    If myItem.Index Mod 2 = 0 Then
                        'Green
                        myItem.BackColor = Color.Honeydew
                        myItem.SubItems(0).BackColor = Color.Honeydew
                        myItem.SubItems(1).BackColor = Color.Honeydew
                        myItem.SubItems(2).BackColor = Color.Honeydew
                        myItem.SubItems(3).BackColor = Color.Honeydew
                        myItem.SubItems(4).BackColor = Color.Honeydew
                        myItem.SubItems(5).BackColor = Color.Honeydew
                        myItem.SubItems(6).BackColor = Color.Honeydew
                        myItem.SubItems(7).BackColor = Color.Honeydew
                        myItem.SubItems(8).BackColor = Color.Honeydew
                        myItem.SubItems(9).BackColor = Color.Honeydew
                        myItem.SubItems(10).BackColor = Color.Honeydew
                        myItem.SubItems(11).BackColor = Color.Honeydew
                        myItem.SubItems(12).BackColor = Color.Honeydew
                        myItem.SubItems(13).BackColor = Color.Honeydew
                        myItem.SubItems(14).BackColor = Color.Honeydew
                        myItem.SubItems(15).BackColor = Color.Honeydew
                        myItem.SubItems(16).BackColor = Color.Honeydew
                        myItem.SubItems(17).BackColor = Color.Honeydew
                        myItem.SubItems(18).BackColor = Color.Honeydew
                        myItem.SubItems(19).BackColor = Color.Honeydew
                        myItem.SubItems(20).BackColor = Color.Honeydew
                        myItem.SubItems(21).BackColor = Color.Honeydew
                    End If
                Next

                ' Sums column 4 (the displayed price) over all rows to refresh the total shown.
                tmpPrice = 0.0#
                For i = 0 To ListView4.Items.Count - 1
                    tmpPrice = tmpPrice + CDbl(ListView4.Items(i).SubItems(4).Text)
                    ' Renumbers from 1 using the plain name in column 18, so numbering stays
                    ' gap-free after additions or removals.
                    ListView4.Items(i).SubItems.Item(1).Text = CType(i + 1, String).ToString & ". " & ListView4.Items(i).SubItems(18).Text  '1

                    ' Even positions are green and odd positions white, reapplied to all rows
                    ' because indices shift when the list changes.
                    If i Mod 2 = 0 Then
                        'Green
                        ListView4.Items(i).SubItems(0).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(1).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(2).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(3).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(4).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(5).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(6).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(7).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(8).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(9).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(10).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(11).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(12).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(13).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(14).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(15).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(16).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(17).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(18).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(19).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(20).BackColor = Color.Honeydew
                        ListView4.Items(i).SubItems(21).BackColor = Color.Honeydew
                    Else
                        'White
                        ListView4.Items(i).SubItems(0).BackColor = Color.White
                        ListView4.Items(i).SubItems(1).BackColor = Color.White
                        ListView4.Items(i).SubItems(2).BackColor = Color.White
                        ListView4.Items(i).SubItems(3).BackColor = Color.White
                        ListView4.Items(i).SubItems(4).BackColor = Color.White
                        ListView4.Items(i).SubItems(5).BackColor = Color.White
                        ListView4.Items(i).SubItems(6).BackColor = Color.White
                        ListView4.Items(i).SubItems(7).BackColor = Color.White
                        ListView4.Items(i).SubItems(8).BackColor = Color.White
                        ListView4.Items(i).SubItems(9).BackColor = Color.White
                        ListView4.Items(i).SubItems(10).BackColor = Color.White
                        ListView4.Items(i).SubItems(11).BackColor = Color.White
                        ListView4.Items(i).SubItems(12).BackColor = Color.White
                        ListView4.Items(i).SubItems(13).BackColor = Color.White
                        ListView4.Items(i).SubItems(14).BackColor = Color.White
                        ListView4.Items(i).SubItems(15).BackColor = Color.White
                        ListView4.Items(i).SubItems(16).BackColor = Color.White
                        ListView4.Items(i).SubItems(17).BackColor = Color.White
                        ListView4.Items(i).SubItems(18).BackColor = Color.White
                        ListView4.Items(i).SubItems(19).BackColor = Color.White
                        ListView4.Items(i).SubItems(20).BackColor = Color.White
                        ListView4.Items(i).SubItems(21).BackColor = Color.White
                    End If
                Next
                ' Total uses thousands separators with two decimals, for example 1234.5 shows as
                ' 1,234.50.
                txtSunDrugPrice.Text = tmpPrice.ToString("#,##0.00")
            End If
        Else
            ' New-line path: tmpDRowID is empty. Unlike the edit path, no stock check is made
            ' here.
            If txtDNAME.Text = "" Then
                MessageBox.Show("กรุณากำหนดรายการยาและเวชภัณฑ์ก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDNAME.Select()
                Exit Sub
            End If


            If CType(txtDrugAMOUNT.Text, Integer) <= 0 Then
                MessageBox.Show("กรุณาใส่จำนวนยาที่จ่ายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDrugAMOUNT.Select()
                Exit Sub
            End If


            ' Same duplicate guard as above: the drug id in column 0 must not already be listed.
            For i = 0 To ListView4.Items.Count - 1

                If ListView4.Items(i).Text = tmpDIDSTD Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Exit Sub
                End If
            Next

            ' Builds the item with the same 22 columns as the edit path so DisplayDataView4 and
            ' the insert below read the same positions.
            myItem = New ListViewItem
            myItem.UseItemStyleForSubItems = False

            myItem.Text = tmpDIDSTD
            myItem.SubItems.Add(CType(ListView4.Items.Count + 1, String) & ". " & txtDNAME.Text)     '1
            myItem.SubItems.Add(txtDrugAMOUNT.Text)    '2
            myItem.SubItems.Add(lblUnit.Text)                '3
            myItem.SubItems.Add(lblDrugPrice.Text)     '4
            myItem.SubItems.Add("0.00")                   '5
            ' Same half-to-even rounding of cost times amount as in the edit path.
            myItem.SubItems.Add(CInt(tmpDRUGCOST * txtDrugAMOUNT.Text).ToString("0.00"))            '6
            myItem.SubItems.Add(txtPROVIDER.Text)                                                '7
            myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))     '8
            myItem.SubItems.Add(tmpCHARGEITEM)                                                '9
            myItem.SubItems.Add(tmpUNIT)                                                                  '10


            myItem.SubItems.Add(tmpDRUGPRICE.ToString("0.00"))                                        '11
            myItem.SubItems.Add(tmpDRUGCOST.ToString("0.00"))                                                         '12

            myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(txtDoseCode.Text))      '13
            myItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(txtDoseCode.Text))      '14

            myItem.SubItems.Add("")                                                                                            '15
            myItem.SubItems.Add("")                                                                                            '16
            ' tmpDRowID is empty in this path, so column 17 is blank.
            myItem.SubItems.Add(tmpDRowID)                                                                                '17
            myItem.SubItems.Add(txtDNAME.Text)                                                                           '18
            myItem.SubItems.Add("")                                                                                               '19
            myItem.SubItems.Add(txtDoseCode.Text)                                                                                             '20

            myItem.SubItems.Add("0.00")                                                                                               '21

            ListView4.Items.Add(myItem)

            ' Paints only the new item green when its index is even; repeating it per row changes
            ' nothing further.
            For i = 0 To ListView4.Items.Count - 1
                If myItem.Index Mod 2 = 0 Then
                    'Green
                    myItem.BackColor = Color.Honeydew
                    myItem.SubItems(0).BackColor = Color.Honeydew
                    myItem.SubItems(1).BackColor = Color.Honeydew
                    myItem.SubItems(2).BackColor = Color.Honeydew
                    myItem.SubItems(3).BackColor = Color.Honeydew
                    myItem.SubItems(4).BackColor = Color.Honeydew
                    myItem.SubItems(5).BackColor = Color.Honeydew
                    myItem.SubItems(6).BackColor = Color.Honeydew
                    myItem.SubItems(7).BackColor = Color.Honeydew
                    myItem.SubItems(8).BackColor = Color.Honeydew
                    myItem.SubItems(9).BackColor = Color.Honeydew
                    myItem.SubItems(10).BackColor = Color.Honeydew
                    myItem.SubItems(11).BackColor = Color.Honeydew
                    myItem.SubItems(12).BackColor = Color.Honeydew
                    myItem.SubItems(13).BackColor = Color.Honeydew
                    myItem.SubItems(14).BackColor = Color.Honeydew
                    myItem.SubItems(15).BackColor = Color.Honeydew
                    myItem.SubItems(16).BackColor = Color.Honeydew
                    myItem.SubItems(17).BackColor = Color.Honeydew
                    myItem.SubItems(18).BackColor = Color.Honeydew
                    myItem.SubItems(19).BackColor = Color.Honeydew
                    myItem.SubItems(20).BackColor = Color.Honeydew
                    myItem.SubItems(21).BackColor = Color.Honeydew
                End If
            Next

            ' The total is accumulated after the optional save and reload below, so it reflects
            ' the final grid contents.
            tmpPrice = 0.0#
            For i = 0 To ListView4.Items.Count - 1
                ' Renumbers every row from column 18 and restripes them; no summing happens in
                ' this loop.
                ListView4.Items(i).SubItems.Item(1).Text = CType(i + 1, String).ToString & ". " & ListView4.Items(i).SubItems(18).Text  '1

                If i Mod 2 = 0 Then
                    'Green
                    ListView4.Items(i).SubItems(0).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(1).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(2).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(3).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(4).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(5).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(6).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(7).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(8).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(9).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(10).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(11).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(12).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(13).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(14).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(15).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(16).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(17).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(18).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(19).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(20).BackColor = Color.Honeydew
                    ListView4.Items(i).SubItems(21).BackColor = Color.Honeydew
                Else
                    'White
                    ListView4.Items(i).SubItems(0).BackColor = Color.White
                    ListView4.Items(i).SubItems(1).BackColor = Color.White
                    ListView4.Items(i).SubItems(2).BackColor = Color.White
                    ListView4.Items(i).SubItems(3).BackColor = Color.White
                    ListView4.Items(i).SubItems(4).BackColor = Color.White
                    ListView4.Items(i).SubItems(5).BackColor = Color.White
                    ListView4.Items(i).SubItems(6).BackColor = Color.White
                    ListView4.Items(i).SubItems(7).BackColor = Color.White
                    ListView4.Items(i).SubItems(8).BackColor = Color.White
                    ListView4.Items(i).SubItems(9).BackColor = Color.White
                    ListView4.Items(i).SubItems(10).BackColor = Color.White
                    ListView4.Items(i).SubItems(11).BackColor = Color.White
                    ListView4.Items(i).SubItems(12).BackColor = Color.White
                    ListView4.Items(i).SubItems(13).BackColor = Color.White
                    ListView4.Items(i).SubItems(14).BackColor = Color.White
                    ListView4.Items(i).SubItems(15).BackColor = Color.White
                    ListView4.Items(i).SubItems(16).BackColor = Color.White
                    ListView4.Items(i).SubItems(17).BackColor = Color.White
                    ListView4.Items(i).SubItems(18).BackColor = Color.White
                    ListView4.Items(i).SubItems(19).BackColor = Color.White
                    ListView4.Items(i).SubItems(20).BackColor = Color.White
                    ListView4.Items(i).SubItems(21).BackColor = Color.White
                End If
            Next

            ' For a visit already stored, the new line is written to m_drug_opd at once instead of
            ' waiting for a later save.
            If tmpUpdate = True Then
                ''*****################################ เพิมยาตัวใหม่
                Dim str_SERV_DATE As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                ' Subtracts 543 from the four-digit year and keeps month and day: 25670315 becomes
                ' 2024 followed by 0315, giving 20240315.
                str_SERV_DATE = (CDbl(str_SERV_DATE.ToString.Substring(0, 4)) - 543) & str_SERV_DATE.ToString.Substring(4, 4)

                ' Treats the first four characters of the server time as a year, lowers it by 543
                ' and appends the next ten characters; the value needs at least fourteen
                ' characters or Substring throws.
                Dim strD_UPDAE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                ' Only a row with an empty lot column and the current drug id is inserted, which
                ' is the line just appended.
                For i = 0 To ListView4.Items.Count - 1
                    If ListView4.Items(i).SubItems(15).Text = "" And ListView4.Items(i).Text = tmpDIDSTD Then
                        ' New rows are stored with STATUS_AF 2, with the pay price from column 5
                        ' and the dose code from column 20; the provider and user come from the
                        ' logged-in session values, not from the provider column.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table( _
                        "m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)", _
                        "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & sSEQ & "','" & str_SERV_DATE & "','" & SqlText(txtCLINIC.Text) & "','" & _
                        SqlText(ListView4.Items(i).SubItems(0).Text) & "','" & SqlText(ListView4.Items(i).SubItems(18).Text) & "','" & SqlText(ListView4.Items(i).SubItems(2).Text) & "','" & SqlText(ListView4.Items(i).SubItems(10).Text) & "','" & _
                        SqlText(ListView4.Items(i).SubItems(3).Text) & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & _
                        vPROVIDER_ID & "','" & strD_UPDAE & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & _
                        SqlText(ListView4.Items(i).SubItems(9).Text) & "','2','" & SqlText(ListView4.Items(i).SubItems(20).Text) & "','" & _
                        SqlText(ListView4.Items(i).SubItems(15).Text) & "','" & SqlText(ListView4.Items(i).SubItems(16).Text) & "'")

                        ' Joins the withdraw table on drug and lot to copy UNIT_COST into
                        ' DRUGCOST, affecting only rows of this drug and visit that already have a
                        ' lot number.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table( _
                            " d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", _
                            " b.DRUGCOST = a.UNIT_COST ", _
                            " b.DIDSTD = '" & SqlText(ListView4.Items(i).SubItems(0).Text) & "' AND SEQ = '" & sSEQ & "' AND IFNULL(b.LOT_NO,'') <> '' ")
                    End If
                Next
                ' Reloads the visit filtering by pPID rather than the PID text box, skipping rows
                ' with STATUS_AF 8.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count > 0 Then
                    Call DisplayDataView4(ds)   ''แสดงข้อมูลในตาราง
                Else
                    ListView4.Items.Clear()
                End If
            End If

            ' Totals column 4 of whatever the grid now holds, whether the local list or the
            ' reloaded rows.
            For i = 0 To ListView4.Items.Count - 1
                tmpPrice = tmpPrice + CDbl(ListView4.Items(i).SubItems(4).Text)
            Next
            txtSunDrugPrice.Text = tmpPrice.ToString("#,##0.00")
        End If

        ' Reached by both non-early-exit paths; ticks every row when the check-all option is on.
        If chkAll.Checked = True Then
            For i = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = True
            Next
        End If

        ' Resets the entry fields so the next drug can be typed; the amount goes back to 0, which
        ' the validation above rejects until changed.
        txtDNAME.Enabled = True
        txtDNAME.Text = ""
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDNAME.Select()

        ' Clears the cached unit price and, via tmpDRowID, any pending edit selection so the next
        ' click is treated as a new line.
        tmpDRUGPRICE = 0.0#
        lblUnit.Text = ""
        txtDose1.Text = ""
        txtDose2.Text = ""
        txtDNAME.Select()
        tmpDRowID = ""
        txtDoseCode.Text = ""


    End Sub



End Class
