' Handles the add-drug button of a patient service form. It checks the typed quantity against
' stock and places the drug as a 22-column row in ListView4. When the visit is already saved, it
' also writes rows into m_drug_opd and adjusts d_drug_withdraw and d_drug_amount. Control splits
' on form state shared with other handlers: tmpDRowID (a row picked for editing), tmpUpdate (the
' saved-visit path), tmpLOT_NO and tmpDAmount (the picked row's lot and previous quantity), and
' sSEQ (the visit key). CheckDrugStock must run before chkDrugAmount is read, and text values
' placed inside SQL literals pass through EscapeSql.
Imports DPUruNet
Imports DPUruNet.Constants.FidFormat
Imports DPUruNet.Constants.FidImageType
Imports DPUruNet.Constants
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports WebCam_Capture
Imports Gma.UserActivityMonitor
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports GemCard

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

#Region "Drug"
    ''' <summary>
    ''' Adds a drug line, or re-saves an edited one, for the visit on screen. It then clears the
    ''' entry fields so the next drug can be typed at once.
    ''' </summary>
    Private Sub cmdDrugAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugAdd.Click
        ' Without a patient id nothing is checked or written, and no message is shown.
        If txtPID.Text = "" Then Exit Sub

        ' A non-empty tmpDRowID means a listed row was picked for editing. An empty one means a
        ' brand-new drug is being added (the Else branch further down).
        If tmpDRowID <> "" Then

            ' The True path writes straight to the database for a visit that already exists. The
            ' False path only edits the on-screen list.
            If tmpUpdate = True Then

                Dim tmp_date As String

                ' Subtracts 543 from the first four characters of the server time string and
                ' appends the next ten characters unchanged. For example, a year of 2567 becomes
                ' 2024. The implicit string-to-number conversion needs Option Strict Off, and the
                ' string must hold at least 14 characters or Substring throws.
                tmp_date = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                ' Every m_drug_opd row is keyed by SEQ, so nothing may be written while the visit
                ' number is empty.
                If sSEQ = "" Then
                    MessageBox.Show("ไม่สามารถบันทึกได้โปรแกรมตรวจสอบ SEQ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' A non-empty tmpLOT_NO means the edited row was already taken from a specific lot
                ' and withdrawal. That earlier usage must be handed back before the new quantity
                ' is cut.
                If tmpLOT_NO <> "" Then '---------------------------------------------------------------ยาเดิม------------------
                    ' If the quantity grows, only the extra part needs fresh stock. For example,
                    ' with an old amount of 10 and a new one of 15, stock is checked for 5.
                    If CInt(txtPayAmount.Text) > tmpDAmount Then '---------------------ยกยอดใหม่---------------
                        'เพิ่มยา
                        CheckDrugStock(tmpDIDSTD, CInt(txtPayAmount.Text) - tmpDAmount)
                        ' The code relies on CheckDrugStock leaving its verdict in chkDrugAmount.
                        ' A shortage stops the save before anything is written.
                        If chkDrugAmount = False Then
                            MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtPayAmount.Select()
                            Exit Sub
                        End If

                        ' Gives the whole previous quantity back to the exact lot and withdrawal
                        ' the row came from. USED and REAL_USED are both reduced by tmpDAmount.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED -  " & CInt(tmpDAmount) & ",REAL_USED = REAL_USED - " & CInt(tmpDAmount) & "", " DRUG_ID = '" & EscapeSql(tmpDIDSTD) & "' AND LOT_NO = '" & EscapeSql(tmpLOT_NO) & "' AND WITHDRAW_NO = '" & EscapeSql(tmpWITHDRAW_NO) & "'")

                        ' Stores the new amount, dose and price on the existing row and empties
                        ' LOT_NO and WITHDRAW_NO. The row then no longer points at the lot just
                        ' released, and the following CutStock call cuts the full new quantity.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & EscapeSql(txtPayAmount.Text) & "', DRUG_DOSE = '" & EscapeSql(txtDoseCode.Text) & "', PAYPRICE = '" & CDbl(txtDrugPAY.Text).ToString("0.00") & "',LOT_NO = '',WITHDRAW_NO = ''", "ROWID = '" & EscapeSql(tmpDRowID) & "'")

                        ' Subtracts the old quantity from the drug's d_drug_amount total. A
                        ' further subtraction of tmpDAmount runs again after this whole block.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", "AMOUNT = AMOUNT -  " & CInt(tmpDAmount) & "", " DRUG_ID = '" & EscapeSql(tmpDIDSTD) & "'")
                        'ตัดยา
                        CutStock(tmpDIDSTD, CInt(txtPayAmount.Text), sSEQ)

                    ElseIf CInt(txtPayAmount.Text) <= tmpDAmount Then '-------------------คืนยอดเดิม------------------
                        ' With an equal or smaller quantity, no extra stock check is needed. The
                        ' old quantity is still returned to its lot in full before the new one is
                        ' cut.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED -  " & CInt(tmpDAmount) & ",REAL_USED = REAL_USED - " & CInt(tmpDAmount) & "", " DRUG_ID = '" & EscapeSql(tmpDIDSTD) & "' AND LOT_NO = '" & EscapeSql(tmpLOT_NO) & "' AND WITHDRAW_NO = '" & EscapeSql(tmpWITHDRAW_NO) & "'")

                        ' Unlike the growing case, this also sets STATUS_AF to '8' and stamps the
                        ' user and update time. The reload below filters out STATUS_AF '8', so
                        ' this row drops out of the list shown afterwards.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & EscapeSql(txtPayAmount.Text) & "', DRUG_DOSE = '" & EscapeSql(txtDoseCode.Text) & "', PAYPRICE = '" & CDbl(txtDrugPAY.Text).ToString("0.00") & "',LOT_NO = '',WITHDRAW_NO = '',STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmp_date & "'", "ROWID = '" & EscapeSql(tmpDRowID) & "'")

                        ' Same d_drug_amount reduction as in the other branch, followed by
                        ' CutStock for the full new quantity.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", "AMOUNT = AMOUNT -  " & CInt(tmpDAmount) & "", " DRUG_ID = '" & EscapeSql(tmpDIDSTD) & "'")
                        'ตัดยา
                        CutStock(tmpDIDSTD, CInt(txtPayAmount.Text), sSEQ)

                    End If

                    ' The yyyyMMdd text is built from the service date with the current culture's
                    ' calendar, so its year may need shifting.
                    Dim date_serv = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                    ' Subtracts 543 from the year part and keeps month and day. For example,
                    ' "25670115" becomes "20240115".
                    date_serv = (date_serv.ToString.Substring(0, 4) - 543) & date_serv.ToString.Substring(4, 4)

                    ' After the edited row is saved, any other rows the user added to the list but
                    ' never stored are inserted now.
                    For i As Integer = 0 To ListView4.Items.Count - 1

                        ' Column 15 holds the lot number. It is filled only for rows loaded from
                        ' the database, so an empty value marks a row that exists only on screen.
                        If ListView4.Items(i).SubItems(15).Text = "" Then ' ยาที่เพิ่ม
                            ' Column mapping: 0 drug id, 18 plain name, 2 amount, 10 unit, 3
                            ' packing, 11 price, 12 cost, 5 pay price, 9 charge item, 20 dose
                            ' code, 15 lot, 16 withdrawal. New rows get STATUS_AF '2'.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)", "'" & vHcode & "','" & EscapeSql(txtPID.Text) & "','" & EscapeSql(sSEQ) & "','" & date_serv & "','" & EscapeSql(txtCLINIC.Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(0).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(18).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(2).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(10).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(3).Text) & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & vPROVIDER_ID & "','" & tmp_date & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & EscapeSql(ListView4.Items(i).SubItems(9).Text) & "','2','" & EscapeSql(ListView4.Items(i).SubItems(20).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(15).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(16).Text) & "'")

                            ' Each newly inserted row has its own quantity cut from stock right
                            ' after the insert.
                            CutStock(ListView4.Items(i).SubItems(0).Text, CInt(ListView4.Items(i).SubItems(2).Text), sSEQ)

                            ' Copies the lot's UNIT_COST into DRUGCOST for this drug in this
                            ' visit. Only rows whose LOT_NO is not empty are touched, so an
                            ' inserted row with an empty lot is affected only once its LOT_NO has
                            ' been filled.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" & EscapeSql(ListView4.Items(i).SubItems(0).Text) & "' AND SEQ = '" & EscapeSql(sSEQ) & "' AND IFNULL(b.LOT_NO,'') <> '' ")

                        End If

                    Next

                    ' Reloads the visit's rows from the database so the list matches what was
                    ' saved. STATUS_AF '8' rows are left out, and the filter uses pPID rather than
                    ' the text box.
                    Dim x As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & EscapeSql(sSEQ) & "' AND PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8'")

                    If x.Tables(0).Rows.Count > 0 Then
                        ' DisplayDataView4 receives the reloaded rows. The flags below mark the
                        ' drug list as saved: printing is enabled and deleting is disabled.
                        DisplayDataView4(x)

                        cmdPrintDrug.Enabled = True
                        tmpDRUG_UPDAE = True
                        cmdDrugDel.Enabled = False

                    Else

                        ' With no rows left for the visit, the list is emptied rather than keeping
                        ' stale lines.
                        ListView4.Items.Clear()

                    End If

                    ' The reload may have rebuilt the items, so the select-all choice is applied
                    ' again to every row.
                    If chkAll.Checked = True Then
                        For i As Integer = 0 To ListView4.Items.Count - 1
                            ListView4.Items(i).Checked = True
                        Next
                    End If
                Else
                    ' The edited row has no lot, so no stock is returned or cut here. Unsaved rows
                    ' are still inserted.
                    Dim date_serv = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                    date_serv = (date_serv.ToString.Substring(0, 4) - 543) & date_serv.ToString.Substring(4, 4)

                    ' Unlike the first SEQ check, this one also empties the list, discarding the
                    ' unsaved lines.
                    If sSEQ = "" Then
                        MessageBox.Show("ไม่สามารถบันทึกได้โปรแกรมตรวจสอบ SEQ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ListView4.Items.Clear()
                        Exit Sub
                    End If

                    For i As Integer = 0 To ListView4.Items.Count - 1

                        ' The same empty-lot test picks out rows that exist only on screen.
                        If ListView4.Items(i).SubItems(15).Text = "" Then ' ยาตัวที่ถูกยกยอด
                            ' Same column mapping and STATUS_AF '2' as above. No CutStock call
                            ' follows on this path.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)", "'" & vHcode & "','" & EscapeSql(txtPID.Text) & "','" & EscapeSql(sSEQ) & "','" & date_serv & "','" & EscapeSql(txtCLINIC.Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(0).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(18).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(2).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(10).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(3).Text) & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & vPROVIDER_ID & "','" & tmp_date & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & EscapeSql(ListView4.Items(i).SubItems(9).Text) & "','2','" & EscapeSql(ListView4.Items(i).SubItems(20).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(15).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(16).Text) & "'")

                            ' Same cost copy from the lot's UNIT_COST, limited to rows that
                            ' already carry a lot number.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" & EscapeSql(ListView4.Items(i).SubItems(0).Text) & "' AND SEQ = '" & EscapeSql(sSEQ) & "' AND IFNULL(b.LOT_NO,'') <> '' ")
                        End If
                    Next

                End If
            Else

                ' Walks backwards so RemoveAt does not shift the indexes still to be visited.
                ' Removing the selected row first keeps the duplicate check below from matching
                ' the row being replaced.
                For i As Integer = ListView4.Items.Count - 1 To 0 Step -1

                    If ListView4.Items(i).Selected Then

                        ListView4.Items.RemoveAt(i)

                    End If
                Next

                ' Rejects a zero or negative quantity. If the text is not a number, the Catch only
                ' shows a message, and execution continues to the stock check, which converts the
                ' same text again.
                Try
                    If CInt(txtPayAmount.Text) <= 0 Then
                        MessageBox.Show("กรุณาใส่จำนวนยาที่จ่ายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPayAmount.Select()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("ERROR 0001!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


                ' In the list-only path the whole quantity is checked, because nothing from the
                ' old row was given back to stock.
                CheckDrugStock(tmpDIDSTD, CInt(txtPayAmount.Text))
                If chkDrugAmount = False Then
                    MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPayAmount.Select()
                    Exit Sub
                End If

                Dim vdid As String

                ' Each drug id may appear once in the list. A match stops the add and puts the
                ' cursor back on the drug name.
                For i As Integer = 0 To ListView4.Items.Count - 1
                    vdid = ListView4.Items(i).SubItems(15).Text

                    If ListView4.Items(i).Text = tmpDIDSTD Then
                        MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDNAME.Select()

                        txtDNAME.SelectAll()

                        Exit Sub
                    End If

                Next

                ' Row layout relied on elsewhere by index: 0 id, 1 numbered name, 2 quantity, 3
                ' unit label, 4 shown price, 5 pay, 6 cost × quantity, 7–8 provider, 9 charge
                ' item, 10 unit, 11 price, 12 cost, 13–14 dose names, 15 lot, 16 withdrawal, 17
                ' row id, 18 name, 19 withdraw date, 20 dose code, 21 pay price.
                Dim MyItem As New ListViewItem
                ' Without this, the item's own style would override the per-column BackColor set
                ' below.
                MyItem.UseItemStyleForSubItems = False
                MyItem.Text = tmpDIDSTD
                ' This number is provisional. The renumbering loop below rewrites column 1 for
                ' every row.
                MyItem.SubItems.Add(ListView4.Items.Count + 1 & ". " & txtDNAME.Text)
                MyItem.SubItems.Add(txtPayAmount.Text)
                MyItem.SubItems.Add(lblUnit.Text)
                MyItem.SubItems.Add(lblDrugPrice.Text)
                MyItem.SubItems.Add(txtDrugPAY.Text)

                Try
                    ' Line cost is unit cost times quantity. For example, 2.50 × 4 gives "10.00".
                    ' If this add fails, every later column index shifts down by one.
                    MyItem.SubItems.Add((tmpDRUGCOST * CDbl(txtPayAmount.Text)).ToString("0.00"))
                Catch ex As Exception
                    MessageBox.Show("ERROR 0003!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                MyItem.SubItems.Add(txtPROVIDER.Text)
                MyItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                MyItem.SubItems.Add(tmpCHARGEITEM)
                MyItem.SubItems.Add(tmpUNIT)
                MyItem.SubItems.Add(tmpDRUGPRICE.ToString("0.00"))
                MyItem.SubItems.Add(tmpDRUGCOST.ToString("0.00"))
                MyItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(txtDoseCode.Text))
                MyItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(txtDoseCode.Text))
                ' Empty lot and withdrawal columns mark this row as not yet stored. The save loops
                ' look for exactly that.
                MyItem.SubItems.Add("")
                MyItem.SubItems.Add("")
                ' Keeps the database row id of the line being replaced.
                MyItem.SubItems.Add(tmpDRowID)
                MyItem.SubItems.Add(txtDNAME.Text)
                MyItem.SubItems.Add(tmpDATEWITHDRAW)
                MyItem.SubItems.Add(txtDoseCode.Text)
                MyItem.SubItems.Add(txtDrugPayprice.Text)

                ListView4.Items.Add(MyItem)

                ' Applies the same colour to the new item once per row count. The second loop
                ' below recolours every row anyway.
                For i As Integer = 0 To ListView4.Items.Count - 1

                    If MyItem.Index Mod 2 = 0 Then
                        MyItem.BackColor = Color.Honeydew
                        MyItem.SubItems(0).BackColor = Color.Honeydew
                        MyItem.SubItems(1).BackColor = Color.Honeydew
                        MyItem.SubItems(2).BackColor = Color.Honeydew
                        MyItem.SubItems(3).BackColor = Color.Honeydew
                        MyItem.SubItems(4).BackColor = Color.Honeydew
                        MyItem.SubItems(5).BackColor = Color.Honeydew
                        MyItem.SubItems(6).BackColor = Color.Honeydew
                        MyItem.SubItems(7).BackColor = Color.Honeydew
                        MyItem.SubItems(8).BackColor = Color.Honeydew
                        MyItem.SubItems(9).BackColor = Color.Honeydew
                        MyItem.SubItems(10).BackColor = Color.Honeydew
                        MyItem.SubItems(11).BackColor = Color.Honeydew
                        MyItem.SubItems(12).BackColor = Color.Honeydew
                        MyItem.SubItems(13).BackColor = Color.Honeydew
                        MyItem.SubItems(14).BackColor = Color.Honeydew
                        MyItem.SubItems(15).BackColor = Color.Honeydew
                        MyItem.SubItems(16).BackColor = Color.Honeydew
                        MyItem.SubItems(17).BackColor = Color.Honeydew
                        MyItem.SubItems(18).BackColor = Color.Honeydew
                        MyItem.SubItems(19).BackColor = Color.Honeydew
                        MyItem.SubItems(20).BackColor = Color.Honeydew
                        MyItem.SubItems(21).BackColor = Color.Honeydew
                    End If
                Next

                ' The total is rebuilt from scratch on each add, so removed or replaced rows are
                ' not counted twice.
                Dim sum As Double = 0

                For i As Integer = 0 To ListView4.Items.Count - 1
                    ' Sums column 4, the shown price, not the cost column. CDbl throws if any row
                    ' holds non-numeric text there.
                    sum = sum + CDbl(ListView4.Items(i).SubItems(4).Text)
                    ' Renumbers from column 18, the plain name, so removals leave no gaps. For
                    ' example, after removing row 2 of 3, the old third row becomes "2. name".
                    ListView4.Items(i).SubItems(1).Text = (i + 1).ToString & ". " & ListView4.Items(i).SubItems(18).Text

                    ' Even indexes get Honeydew and odd ones White, so the stripes stay correct
                    ' after rows are removed.
                    If i Mod 2 = 0 Then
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

                ' Shown with grouping and two decimals. For example, 1234.5 becomes "1,234.50".
                txtSunDrugPrice.Text = sum.ToString("#,##0.00")
            End If

            ' Runs for every edit path, whether or not the database branch above ran, and
            ' subtracts the previous quantity once more from d_drug_amount.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", "AMOUNT = AMOUNT -  " & CInt(tmpDAmount) & "", " DRUG_ID = '" & EscapeSql(tmpDIDSTD) & "'")

            ' Clears the edit marker so the next click is treated as a brand-new drug.
            tmpDRowID = ""
        Else

            ' A new drug needs a chosen item before quantity and stock can be checked.
            If txtDNAME.Text = "" Then
                MessageBox.Show("กรุณากำหนดรายการยาและเวชภัณฑ์ก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDNAME.Select()
                Exit Sub
            End If

            ' Same quantity rule as the edit path. A conversion failure only shows a message and
            ' does not stop the method.
            Try
                If CInt(txtPayAmount.Text) <= 0 Then
                    MessageBox.Show("กรุณาใส่จำนวนยาที่จ่ายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPayAmount.Select()
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show("ERROR 0005!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' If CheckDrugStock throws, the message is shown and chkDrugAmount keeps whatever
            ' value it already had.
            Try  'เช็คที่นี่
                CheckDrugStock(tmpDIDSTD, CInt(txtPayAmount.Text))
            Catch ex As Exception
                MessageBox.Show("ERROR 0006!tmpDIDSTD", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' A shortage stops the add before the list or the database changes.
            If chkDrugAmount = False Then
                MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPayAmount.Select()
                Exit Sub
            End If


            Dim vdid As String
            ' Same one-row-per-drug rule as in the edit path.
            For i As Integer = 0 To ListView4.Items.Count - 1
                vdid = ListView4.Items(i).SubItems(15).Text

                If ListView4.Items(i).Text = tmpDIDSTD Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Exit Sub
                End If

            Next

            ' Same 22-column layout as the edited-row item.
            Dim MyItemx As New ListViewItem
            MyItemx.UseItemStyleForSubItems = False

            MyItemx.Text = tmpDIDSTD
            MyItemx.SubItems.Add(ListView4.Items.Count + 1 & ". " & txtDNAME.Text)
            MyItemx.SubItems.Add(txtPayAmount.Text)
            MyItemx.SubItems.Add(lblUnit.Text)
            MyItemx.SubItems.Add(lblDrugPrice.Text)
            MyItemx.SubItems.Add(txtDrugPAY.Text)
            ' When the shown price is exactly "0.00", the line cost is forced to zero instead of
            ' being computed from tmpDRUGCOST.
            If lblDrugPrice.Text = "0.00" Then
                MyItemx.SubItems.Add("0.00")
            Else
                Try
                    MyItemx.SubItems.Add((tmpDRUGCOST * CDbl(txtPayAmount.Text)).ToString("0.00"))
                Catch ex As Exception
                    MessageBox.Show("ERROR 0004!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            MyItemx.SubItems.Add(txtPROVIDER.Text)
            MyItemx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
            MyItemx.SubItems.Add(tmpCHARGEITEM)
            MyItemx.SubItems.Add(tmpUNIT)
            MyItemx.SubItems.Add(tmpDRUGPRICE.ToString("0.00"))
            MyItemx.SubItems.Add(tmpDRUGCOST.ToString("0.00"))
            MyItemx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(txtDoseCode.Text))
            MyItemx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(txtDoseCode.Text))
            MyItemx.SubItems.Add("")
            MyItemx.SubItems.Add("")
            ' Column 17 gets the count before the add, which equals the new row's zero-based
            ' index. For example, it is "2" when two rows already exist.
            MyItemx.SubItems.Add(CStr(ListView4.Items.Count()))
            MyItemx.SubItems.Add(txtDNAME.Text)
            ' No withdraw date exists yet for a drug that has never been saved.
            MyItemx.SubItems.Add("")
            MyItemx.SubItems.Add(txtDoseCode.Text)
            MyItemx.SubItems.Add(txtDrugPayprice.Text)

            ' The row is listed first. It reaches the database only through the tmpUpdate block
            ' below.
            ListView4.Items.Add(MyItemx)

            ' Same repeated single-item colouring as above. It is superseded by the full stripe
            ' loop.
            For i As Integer = 0 To ListView4.Items.Count - 1

                If MyItemx.Index Mod 2 = 0 Then
                    MyItemx.BackColor = Color.Honeydew
                    MyItemx.SubItems(0).BackColor = Color.Honeydew
                    MyItemx.SubItems(1).BackColor = Color.Honeydew
                    MyItemx.SubItems(2).BackColor = Color.Honeydew
                    MyItemx.SubItems(3).BackColor = Color.Honeydew
                    MyItemx.SubItems(4).BackColor = Color.Honeydew
                    MyItemx.SubItems(5).BackColor = Color.Honeydew
                    MyItemx.SubItems(6).BackColor = Color.Honeydew
                    MyItemx.SubItems(7).BackColor = Color.Honeydew
                    MyItemx.SubItems(8).BackColor = Color.Honeydew
                    MyItemx.SubItems(9).BackColor = Color.Honeydew
                    MyItemx.SubItems(10).BackColor = Color.Honeydew
                    MyItemx.SubItems(11).BackColor = Color.Honeydew
                    MyItemx.SubItems(12).BackColor = Color.Honeydew
                    MyItemx.SubItems(13).BackColor = Color.Honeydew
                    MyItemx.SubItems(14).BackColor = Color.Honeydew
                    MyItemx.SubItems(15).BackColor = Color.Honeydew
                    MyItemx.SubItems(16).BackColor = Color.Honeydew
                    MyItemx.SubItems(17).BackColor = Color.Honeydew
                    MyItemx.SubItems(18).BackColor = Color.Honeydew
                    MyItemx.SubItems(19).BackColor = Color.Honeydew
                    MyItemx.SubItems(20).BackColor = Color.Honeydew
                    MyItemx.SubItems(21).BackColor = Color.Honeydew
                End If
            Next

            Dim sum As Double = 0

            ' Same total, renumbering and striping as in the edit path.
            For i As Integer = 0 To ListView4.Items.Count - 1
                sum = sum + CDbl(ListView4.Items(i).SubItems(4).Text)
                ListView4.Items(i).SubItems(1).Text = (i + 1).ToString & ". " & ListView4.Items(i).SubItems(18).Text

                If i Mod 2 = 0 Then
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

            ' For a visit already in the database, the new drug is stored immediately. Otherwise
            ' it stays only in the list until saved elsewhere.
            If tmpUpdate = True Then
                Dim tmp_date As String

                ' Same year shift as before. For example, "25670115" becomes "20240115".
                Dim date_serv = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                date_serv = (date_serv.ToString.Substring(0, 4) - 543) & date_serv.ToString.Substring(4, 4)

                ' Same 543 shift applied to the server timestamp for D_UPDATE.
                tmp_date = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                ' With no visit number the new row cannot be keyed, so the whole list is dropped.
                If sSEQ = "" Then
                    MessageBox.Show("ไม่สามารถบันทึกได้โปรแกรมตรวจสอบ SEQ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ListView4.Items.Clear()
                    Exit Sub
                End If

                For i As Integer = 0 To ListView4.Items.Count - 1

                    ' Requires both an empty lot and the drug just added, so other unsaved rows
                    ' are not inserted by this click. A repeated click cannot add the same drug
                    ' twice because of the duplicate check above.
                    If ListView4.Items(i).SubItems(15).Text = "" And ListView4.Items(i).Text = tmpDIDSTD Then
                        ' Same column mapping with STATUS_AF '2'. Stock is not cut on this path.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)", "'" & vHcode & "','" & EscapeSql(txtPID.Text) & "','" & EscapeSql(sSEQ) & "','" & date_serv & "','" & EscapeSql(txtCLINIC.Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(0).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(18).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(2).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(10).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(3).Text) & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & vPROVIDER_ID & "','" & tmp_date & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & EscapeSql(ListView4.Items(i).SubItems(9).Text) & "','2','" & EscapeSql(ListView4.Items(i).SubItems(20).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(15).Text) & "','" & EscapeSql(ListView4.Items(i).SubItems(16).Text) & "'")

                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" & EscapeSql(ListView4.Items(i).SubItems(0).Text) & "' AND SEQ = '" & EscapeSql(sSEQ) & "' AND IFNULL(b.LOT_NO,'') <> '' ")
                    End If
                Next

                ' Reloads the saved rows, leaving out STATUS_AF '8', so the list reflects the
                ' database.
                Dim x As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & EscapeSql(sSEQ) & "' AND PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")

                If x.Tables(0).Rows.Count > 0 Then
                    DisplayDataView4(x)
                Else

                    ListView4.Items.Clear()
                End If
            End If

            ' The total is recomputed because the reload may have replaced the list contents.
            Dim sumx As Double = 0
            For i As Integer = 0 To ListView4.Items.Count - 1
                sumx = sumx + CDbl(ListView4.Items(i).SubItems(4).Text)
            Next
            txtSunDrugPrice.Text = sumx.ToString("#,##0.00")

            Try
                ' Reserves the new quantity by subtracting it from d_drug_amount. CInt fails on
                ' non-numeric text, and that is reported by the Catch.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", "AMOUNT = AMOUNT -  " & CInt(txtPayAmount.Text) & "", " DRUG_ID = '" & EscapeSql(tmpDIDSTD) & "'")
            Catch ex As Exception
                MessageBox.Show("จองการใช้ยา!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

        ' Resets the entry fields and clears tmpDRowID whichever path ran, leaving the form ready
        ' for the next drug.
        txtDNAME.Enabled = True
        txtDNAME.Text = ""
        txtPayAmount.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDNAME.Select()
        tmpDRUGPRICE = 0.0
        lblUnit.Text = ""
        txtDrugPAY.Text = "0.00"
        txtDoseCode.Text = ""
        tmpDRowID = ""
        txtDose1.Text = ""
        txtDose2.Text = ""
        txtDrugPayprice.Text = "0"
        ' txtDrugPAY was already reset above. Setting it again leaves the same "0.00".
        txtDrugPAY.Text = "0.00"


    End Sub

    ''' <summary>
    ''' Makes a value usable inside a single-quoted MySQL literal with MySqlHelper.EscapeString.
    ''' Nothing is treated as an empty string so the call never receives Nothing.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As String) As String
        Return MySqlHelper.EscapeString(If(value, String.Empty))
    End Function


#End Region


End Class
