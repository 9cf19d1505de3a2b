' Partial form code with two click handlers that move data between the card reader, the database
' and the form through shared variables. cmdResult_Click reads a Thai national ID card and shows
' its number and photo. It then looks the number up in m_person and either offers to correct
' stored name, surname, birth date and sex, or opens frmPersonAdd to create the person.
' cmdRxHx_Click opens frmDrugHx, which hands back a comma-separated drug list in gICD2. Each
' listed drug is checked against stock, added to ListView4, deducted from d_drug_amount and, when
' tmpUpdate is set, inserted into m_drug_opd under sSEQ.
Imports com.idcard.card
Imports com.idcard.util
Imports com.idcard.data.ThaiCitizenData
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports DPUruNet

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Private Sub cmdResult_Click(sender As Object, e As EventArgs) Handles cmdResult.Click
        ' Runs the new-service handler before anything is read, so the card data lands on the form
        ' in whatever state that handler leaves.
        Call cmdNewService_Click(cmdNewService, New System.EventArgs())

        ' The sm* fields hold card values only while this handler runs. They are emptied here and
        ' again at the end, so one read's values never carry into the next.
        smFname = ""
        smLname = ""
        smTitle = ""
        smDOB = ""
        smSex = ""
        Try
            Dim sFormat As String
            Dim Citizen As com.idcard.data.ThaiCitizenData
            Dim dbSet As DataSet
            sFormat = "dd/MM/yyyy"

            ' With no card or reader, this call throws and control goes to the outer Catch, which
            ' only shows the message.
            Citizen = SmartCard.getThaiIDCardInfo(ThaiCardFactory.getCardDataReader)

            txtCID.Text = Citizen.CitizenIdNumber
            smFname = Citizen.CitizenNameThai.FirstName
            smLname = Citizen.CitizenNameThai.LastName
            smTitle = Citizen.CitizenNameThai.Title

            Try
                ' A failed birth-date conversion leaves smDOB empty instead of stopping the read.
                ' The empty string then differs from the stored date at the birth-date check.
                smDOB = Citizen.DateOfBirth.getThaiDate.ToString(sFormat)
            Catch ex As Exception
                smDOB = ""
            End Try
            ' Sex becomes code "1" only when the card's sex text is the Thai word for male. Every
            ' other value, including an unreadable one, becomes "2".
            If Citizen.Sex.getSexString = "ชาย" Then
                smSex = "1"
            Else
                smSex = "2"
            End If

            ' The photo is fetched in a second card call. The same byte array is both displayed
            ' and written to disk below.
            Dim Data As Byte() = SmartCard.getThaiIDCardPictureOnly(ThaiCardFactory.getCardDataReader)

            Dim ms As New System.IO.MemoryStream(Data)

            Dim img As Image = Image.FromStream(ms)
            Me.PictureBox1.Image = img
            ' vImage picks where the photo goes: "0" writes only <CID>.jpg under PicPer, "1" calls
            ' only SavePicture, and any other value does both.
            If vImage = "0" Then
                ' The old file is deleted first because the stream below opens in Append mode.
                ' Without the delete, new bytes would be added after the old image.
                If System.IO.File.Exists(PicPer & txtCID.Text & ".jpg") = True Then
                    Kill(PicPer & txtCID.Text & ".jpg")
                End If
                Dim writer As New IO.BinaryWriter(New IO.FileStream(PicPer & txtCID.Text & ".jpg", IO.FileMode.Append, IO.FileAccess.Write))
                writer.Write(Data)
                writer.Close()
                writer.Dispose()
            ElseIf vImage = "1" Then
                Call SavePicture()
            Else
                Call SavePicture()
                If System.IO.File.Exists(PicPer & txtCID.Text & ".jpg") = True Then
                    Kill(PicPer & txtCID.Text & ".jpg")
                End If
                Dim writer As New IO.BinaryWriter(New IO.FileStream(PicPer & txtCID.Text & ".jpg", IO.FileMode.Append, IO.FileAccess.Write))
                writer.Write(Data)
                writer.Close()
                writer.Dispose()
            End If
            ' An empty card number skips the database lookup, so only the photo and card fields
            ' are shown.
            If txtCID.Text <> "" Then

                ' Underscores and spaces are stripped from the number before matching. Rows with
                ' STATUS_AF '8' are ignored, so only active records count.
                dbSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(Me.txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")
                ' Exactly one active record: SearchData loads it, and the checks below compare
                ' tmpFName, tmpLNmae, tmpDOB and tmpSex with the card. Each mismatch gets its own
                ' Yes/No prompt and its own UPDATE.
                If dbSet.Tables(0).Rows.Count = 1 Then
                    tmpCID = dbSet.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                    If tmpFName <> smFname Then
                        If MessageBox.Show("ข้อมูลชื่อไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpd_update As String
                            ' The update timestamp takes the first four characters of the server
                            ' time, converts them to a number and subtracts 543, then appends the
                            ' next ten characters unchanged. For example, a leading 2500 becomes
                            ' 1957.
                            tmpd_update = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                            ' Besides the new name, each correction also sets STATUS_AF to '2' and
                            ' records the time and vUSERID for this CID.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " NAME = '" & Encode(smFname) & "', STATUS_AF = '2', D_UPDATE = '" & tmpd_update & "',USER_REC = '" & SqlText(vUSERID) & "'", " CID = '" & SqlText(tmpCID) & "'")

                        End If
                    End If
                    If tmpLNmae <> smLname Then
                        If MessageBox.Show("ข้อมูลนามสกุลไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpd_update As String
                            tmpd_update = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " LNAME = '" & Encode(smLname) & "', STATUS_AF = '2', D_UPDATE = '" & tmpd_update & "',USER_REC = '" & SqlText(vUSERID) & "'", " CID = '" & SqlText(tmpCID) & "'")
                        End If
                    End If

                    ' The stored birth date must be yyyyMMdd text. It is reformatted to dd/MM/yyyy
                    ' to compare with the card string. Text that does not parse throws, which
                    ' skips the sex check and the refresh.
                    If smDOB <> Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy") Then
                        If MessageBox.Show("ข้อมูลวันเดือนปีเกิดไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpd_update As String
                            tmpd_update = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                            ' The card date is parsed with CDate under the current culture. 543
                            ' years are taken off and the result is stored as yyyyMMdd.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " BIRTH = '" & CDate(smDOB).AddYears(-543).ToString("yyyyMMdd") & "', STATUS_AF = '2', D_UPDATE = '" & tmpd_update & "',USER_REC = '" & SqlText(vUSERID) & "'", " CID = '" & SqlText(tmpCID) & "'")
                        End If
                    End If
                    If tmpSex <> smSex Then
                        If MessageBox.Show("ข้อมูลเพศไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpd_update As String
                            tmpd_update = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " SEX = '" & smSex & "', STATUS_AF = '2', D_UPDATE = '" & tmpd_update & "',USER_REC = '" & SqlText(vUSERID) & "'", " CID = '" & SqlText(tmpCID) & "'")
                        End If
                    End If
                    ' Reloads the record so any fields just corrected appear on the form.
                    Call SearchData()
                ElseIf dbSet.Tables(0).Rows.Count > 1 Then
                    ' Duplicate active records for one number are reported, and nothing is loaded
                    ' or changed.
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else

                    ' No record found. Choosing Yes stores the card number in vCID and sets tmpAdd
                    ' and vAddPerson "1" before opening frmPersonAdd modally. Afterwards those
                    ' flags are reset and the number is put back into txtCID, because ClearData
                    ' runs before the dialog. SearchData then loads the new record.
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & _
                                   "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim oCID As String
                        oCID = ""
                        oCID = txtCID.Text
                        vCID = txtCID.Text
                        Call ClearData()
                        tmpAdd = True
                        vAddPerson = "1"
                        pPID = ""
                        Dim frm As New frmPersonAdd
                        frm.ShowDialog()
                        vCID = ""
                        txtCID.Text = oCID
                        vAddPerson = ""
                        tmpCID = txtCID.Text
                        SearchData()
                    Else
                        ' Choosing No leaves the handler immediately, so nothing after this point
                        ' runs.
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure in the read, lookup or updates is only shown as a message. The handler
            ' then clears the sm* fields and returns.
            MessageBox.Show(ex.Message)
        End Try
        smFname = ""
        smLname = ""
        smTitle = ""
        smDOB = ""
        smSex = ""
    End Sub

    ''' <summary>
    ''' Needs a person in txtPID and a parseable txtDATE_SERV. dSEQ names the service whose
    ''' m_drug_opd rows the chosen codes are looked up in. New rows are written under sSEQ.
    ''' </summary>
    Private Sub cmdRxHx_Click(sender As System.Object, e As System.EventArgs) Handles cmdRxHx.Click

        Dim DATE_SERV_STR As String
        Dim rx0 As frmDrugHx
        Dim tmpDate_serv As String
        Dim OLDtmpDateServ As String
        Dim tmpServDate As Date
        Dim y As Double
        Dim i3 As Integer
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The service date is parsed, formatted as yyyyMMdd, and its year reduced by 543. For
        ' example, a year of 2500 gives "1957" followed by the month and day digits.
        tmpServDate = CDate(txtDATE_SERV.Text)
        DATE_SERV_STR = tmpServDate.ToString("yyyyMMdd")
        DATE_SERV_STR = (DATE_SERV_STR.ToString.Substring(0, 4) - 543) & DATE_SERV_STR.ToString.Substring(4, 4)
        tmpDate_serv = DATE_SERV_STR
        pPID = txtPID.Text
        ' gICD2 is cleared before the dialog, so only what frmDrugHx puts there is processed
        ' afterwards.
        gICD2 = ""
        rx0 = New frmDrugHx
        rx0.ShowDialog()

        If gICD2 <> "" Then
            Dim arr As String
            Dim tmpArr1() As String
            Dim tmpDrug_Amount As String
            Dim ds1, ds2 As DataSet
            Dim tmpDrug_ID_CODE, tmpAmount0, tmpDrugPrice, tmpDrugID, tmpCost As String
            Dim tmpPROVIDER, tmpCharge As String
            Dim row As Boolean
            Dim row1 As Boolean
            Dim Lvt As ListViewItem
            Dim i As Integer
            Dim ds41 As DataSet
            Dim tmpCtrl_Unit As String
            Dim c As Integer
            Dim tmpDrug_Dose_Id As String
            arr = gICD2
            tmpArr1 = arr.Split(",")
            ' Each comma-separated entry is treated as a DIDSTD code from the dSEQ service.
            For Each item4 As String In tmpArr1
                tmpDrug_Amount = item4
                ' Only the first matching row is used. Its code, amount, name and dose become the
                ' values for the new line.
                ds41 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(dSEQ) & "' AND PID = '" & SqlText(txtPID.Text) & "' AND DIDSTD = '" & SqlText(tmpDrug_Amount) & "' AND STATUS_AF <> '8'")
                tmpDrug_ID_CODE = ""
                tmpAmount0 = ""
                tmpDrug_Dose_Id = ""
                tmpDrug_ID_CODE = ds41.Tables(0).Rows(0).Item("DIDSTD").ToString
                tmpAmount0 = ds41.Tables(0).Rows(0).Item("AMOUNT").ToString
                dDNAME = ds41.Tables(0).Rows(0).Item("DNAME").ToString
                ' A null DRUG_DOSE becomes an empty dose id, which is what the dose-name lookups
                ' below receive.
                If Not IsDBNull(ds41.Tables(0).Rows(0).Item("DRUG_DOSE")) Then
                    dDrugDoseID = ds41.Tables(0).Rows(0).Item("DRUG_DOSE")
                Else
                    dDrugDoseID = ""
                End If
                dDIDSTD = tmpDrug_ID_CODE
                tmpDrugID = ""
                ' A null or empty DRUGID is stored as "0", so column 21 always holds some text.
                If Not IsDBNull(ds41.Tables(0).Rows(0).Item("DRUGID")) Then
                    If ds41.Tables(0).Rows(0).Item("DRUGID") = "" Then
                        tmpDrugID = "0"
                    Else
                        tmpDrugID = ds41.Tables(0).Rows(0).Item("DRUGID")
                    End If
                Else
                    tmpDrugID = "0"
                End If
                tmpCost = ""
                tmpCharge = ""
                tmpDrugPrice = ""
                tmpCost = ""
                tmpPROVIDER = ""
                tmpCtrl_Unit = ""
                ' Stock check. The query returns a row only when d_drug_amount has AMOUNT at least
                ' the requested amount. That amount is inserted into the SQL without quotes, so it
                ' has to be numeric text.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUG_PRICE,DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,UNIT_PACKING,A.UNIT", _
                                   " d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DRUG_ID  = '" & SqlText(tmpDrug_ID_CODE) & "' AND A.AMOUNT >= " & tmpAmount0 & " GROUP BY DIDSTD ORDER BY DNAME")
                ' An empty result means there is not enough stock. The drug is skipped with the
                ' message in the Else branch.
                If ds2.Tables(0).Rows.Count > 0 Then
                    tmpCost = ds2.Tables(0).Rows(0).Item("DRUG_COST")

                    tmpDrugPrice = ds2.Tables(0).Rows(0).Item("DRUG_PRICE")
                    tmpCtrl_Unit = ds2.Tables(0).Rows(0).Item("UNIT")
                    tmpCharge = ds2.Tables(0).Rows(0).Item("CHARGEITEM")

                    row = True
                    row1 = True

                    ' Duplicate guard. row is recomputed for each list item, but row1 latches
                    ' False once any existing item has the same code. A drug already in ListView4
                    ' is therefore neither added nor deducted again.
                    For i = 0 To ListView4.Items.Count - 1
                        If ListView4.Items(i).Text <> tmpDrug_ID_CODE Then
                            row = True
                        Else
                            row = False
                        End If

                        If row = False Then
                            row1 = False
                        End If

                    Next

                    If row1 = True Then
                        ' Sub-item positions matter. Column 4 feeds the price total, the insert
                        ' below reads columns 0, 2, 3, 5, 9 to 12, 15, 16, 18 and 20 by index, and
                        ' columns 15 and 16 start empty. For example, a price of 12.50 with amount
                        ' 4 gives "50.00" in column 4.
                        Lvt = New ListViewItem
                        Lvt.UseItemStyleForSubItems = False
                        Lvt.Text = tmpDrug_ID_CODE
                        ' The displayed number is the count before adding plus one, so rows are
                        ' numbered from 1.
                        Lvt.SubItems.Add(CStr(ListView4.Items.Count + 1) & ". " & dDNAME)

                        Lvt.SubItems.Add(tmpAmount0)  '2
                        Lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(tmpCtrl_Unit)) '3
                        Lvt.SubItems.Add((tmpDrugPrice * tmpAmount0).ToString("0.00")) '4

                        Lvt.SubItems.Add("0.00") '5
                        Lvt.SubItems.Add((tmpCost * tmpAmount0).ToString("0.00")) '6

                        Lvt.SubItems.Add(txtPROVIDER.Text()) '7

                        Lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)) '8
                        Lvt.SubItems.Add(tmpCharge) '9
                        Lvt.SubItems.Add(tmpCtrl_Unit) '10
                        Lvt.SubItems.Add(CDbl(tmpDrugPrice).ToString("0.00")) '11
                        Lvt.SubItems.Add(CDbl(tmpCost).ToString("0.00")) '12
                        Lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(dDrugDoseID)) '13
                        Lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dDrugDoseID)) '14
                        Lvt.SubItems.Add("")
                        Lvt.SubItems.Add("")
                        ' The count before adding equals the zero-based index the new item will
                        ' get.
                        Lvt.SubItems.Add(CStr(ListView4.Items.Count)) '17
                        Lvt.SubItems.Add(dDNAME) '18
                        Lvt.SubItems.Add("")
                        Lvt.SubItems.Add(dDrugDoseID)
                        Lvt.SubItems.Add(tmpDrugID)
                        ListView4.Items.Add(Lvt)

                        ' Only the new item is coloured, with Honeydew on even indexes. The list
                        ' always holds at least the new row, so the loop runs at least once and
                        ' dDrugDoseID is always cleared after use.
                        For i = 0 To ListView4.Items.Count - 1


                            If Lvt.Index Mod 2 = 0 Then
                                Lvt.BackColor = Color.Honeydew
                                Lvt.SubItems.Item(0).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(1).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(2).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(3).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(4).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(5).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(6).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(7).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(8).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(9).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(10).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(11).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(12).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(13).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(14).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(15).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(16).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(17).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(18).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(19).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(20).BackColor = Color.Honeydew
                                Lvt.SubItems.Item(21).BackColor = Color.Honeydew
                            End If
                            dDrugDoseID = ""
                        Next

                        ' Stock is reduced for every d_drug_amount row of this DRUG_ID by the
                        ' dispensed amount. This happens whether or not tmpUpdate is set.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", " AMOUNT = AMOUNT - '" & SqlText(tmpAmount0) & "'", " DRUG_ID = '" & SqlText(tmpDrug_ID_CODE) & "'")
                        ' Only when tmpUpdate is True is the new line written to m_drug_opd. It is
                        ' stamped with the server time, year reduced by 543 as above.
                        If tmpUpdate = True Then
                            OLDtmpDateServ = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                            For c = 0 To ListView4.Items.Count - 1
                                ' Inserts only rows for this drug code that have no lot number in
                                ' column 15. They are stored under sSEQ with STATUS_AF '2' and the
                                ' service date computed at the top.
                                If ListView4.Items(c).SubItems(15).Text = "" And ListView4.Items(c).Text = tmpDrug_ID_CODE Then
                                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)", "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','" & SqlText(sSEQ) & "','" & DATE_SERV_STR & "','" & SqlText(txtCLINIC.Text) & "','" & SqlText(ListView4.Items(c).SubItems(0).Text) & "','" & SqlText(ListView4.Items(c).SubItems(18).Text) & "','" & SqlText(ListView4.Items(c).SubItems(2).Text) & "','" & SqlText(ListView4.Items(c).SubItems(10).Text) & "','" & SqlText(ListView4.Items(c).SubItems(3).Text) & "','" & CDbl(ListView4.Items(c).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(c).SubItems(12).Text).ToString("0.00") & "','" & SqlText(vPROVIDER_ID) & "','" & OLDtmpDateServ & "','" & SqlText(vUSERID) & "','" & CDbl(ListView4.Items(c).SubItems(5).Text).ToString("0.00") & "','" & SqlText(ListView4.Items(c).SubItems(9).Text) & "','2','" & SqlText(ListView4.Items(c).SubItems(20).Text) & "','" & SqlText(ListView4.Items(c).SubItems(15).Text) & "','" & SqlText(ListView4.Items(c).SubItems(16).Text) & "'")
                                    ' After the insert, rows of this drug and service that do have
                                    ' a lot number get DRUGCOST from the matching d_drug_withdraw
                                    ' UNIT_COST.
                                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" & SqlText(ListView4.Items(c).SubItems(0).Text) & "' AND SEQ = '" & SqlText(sSEQ) & "' AND IFNULL(b.LOT_NO,'') <> '' ")
                                End If
                            Next
                            ' The list is rebuilt from the database rows for sSEQ and pPID. If
                            ' none are found, the list is emptied.
                            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(sSEQ) & "' AND PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8'")
                            If ds1.Tables(0).Rows.Count > 0 Then
                                DisplayDataView4(ds1)
                                cmdPrintDrug.Enabled = True
                                tmpDRUG_UPDAE = True
                                cmdDrugDel.Enabled = False
                            Else
                                ListView4.Items.Clear()
                            End If

                        End If
                    End If
                Else
                    If ds2.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("จำนวนยา " & dDNAME & " ไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next

            gICD2 = ""
        End If

        ' With chkAll ticked, every row is checked, including rows that already existed.
        If chkAll.Checked = True Then
            For i3 = 0 To ListView4.Items.Count - 1
                ListView4.Items(i3).Checked() = True
            Next
        End If
        Dim s As Integer
        ' The price total is the sum of column 4 across all rows. For example, 50.00 and 1200.00
        ' show as "1,250.00".
        y = 0
        For s = 0 To ListView4.Items.Count - 1
            y = y + CDbl(ListView4.Items(s).SubItems(4).Text)
        Next
        txtSunDrugPrice.Text = y.ToString("#,##0.00")
        ' dSEQ is cleared, so the next history pick needs a fresh value.
        dSEQ = ""
    End Sub

End Class
