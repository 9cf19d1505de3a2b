Imports System.Globalization
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    Private Sub cmdRxHx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRxHx.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        TabControl1.SelectedIndex = 3
        Dim ec As CultureInfo = New CultureInfo("EN-US")
        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(ec)
        txtDNAME.Select()

        '---------------------------------------------------------------------------
        Dim dateServ As Date = CDate(txtDATE_SERV.Text)
        Dim strDateServ = dateServ.ToString("yyyyMMdd")
        strDateServ = strDateServ.ToString.Substring(0, 4) - 543 & strDateServ.ToString.Substring(4, 4)
        Dim dateS = strDateServ
        pPID = txtPID.Text
        '---------------------------------------------------------------------------
        Dim frm As New frmDrugHx
        frm.ShowDialog()
        If chkDrugStock.Checked = True Then
            If gICD2 <> "" Then
                Dim sp As String() = gICD2.Split(",")
                Dim i As String
                For Each i In sp
                    '////////////////////////////////////////////////////////////////////////////
                    Dim ds1 As DataSet
                    ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & dSEQ & "' AND PID = '" & txtPID.Text & "' AND DIDSTD = '" & i & "' AND STATUS_AF <> '8'")
                    Dim ICODE As String = "", AMOUNT As String = "", DRUGID As String = ""
                    ICODE = ds1.Tables(0).Rows(0).Item("DIDSTD").ToString
                    AMOUNT = ds1.Tables(0).Rows(0).Item("AMOUNT").ToString
                    dDNAME = ds1.Tables(0).Rows(0).Item("DNAME").ToString 'ประกาศตัวแปรเป็น public ใน module
                    If Not IsDBNull(ds1.Tables(0).Rows(0).Item("DRUG_DOSE")) Then
                        dDrugDoseID = ds1.Tables(0).Rows(0).Item("DRUG_DOSE")
                    Else
                        dDrugDoseID = ""
                    End If
                    dDIDSTD = ICODE
                    '=============================================================================================================
                    DRUGID = ""
                    If IsDBNull(ds1.Tables(0).Rows(0).Item("DRUGID")) = False Then
                        If ds1.Tables(0).Rows(0).Item("DRUGID") = "" Then
                            DRUGID = "0"
                        Else
                            DRUGID = ds1.Tables(0).Rows(0).Item("DRUGID")
                        End If
                    Else
                        DRUGID = "0"
                    End If
                    '////////////////////////////////////////////////////////////////////////////
                    Dim COST As String, PRICE As String, UNIT As String, LOT_NO As String, DRUG_TYPE As String, WITHDRAW_NO As String
                    LOT_NO = ""
                    COST = ""
                    PRICE = ""
                    UNIT = ""
                    DRUG_TYPE = ""
                    WITHDRAW_NO = ""
                    Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,UNIT_PRICE,UNIT_COST,AMOUNT_DEFAULT,AMOUNT_ALL,UNIT_PACKING,A.UNIT,SUB_UNIT,STATUS,LOT_NO,DATE_EXPIRED,IFNULL(A.USED,'0') AS DRUGUSED,A.WITHDRAW_NO", _
                                                        "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", _
                                                        " WHERE " & _
                                                        " DATE_OUT <= '" & dateS & "' AND DRUG_ID  = '" & ICODE & "' AND ((AMOUNT_ALL+0) - (A.USED+0)) > " & AMOUNT & " GROUP BY LOT_NO,A.WITHDRAW_NO,DIDSTD ORDER BY DNAME")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        Dim newOPDcode As Object = ds2.Tables(0).Rows(0).Item("AMOUNT_ALL")
                        Dim drugused As Object = ds2.Tables(0).Rows(0).Item("DRUGUSED")

                        LOT_NO = ds2.Tables(0).Rows(0).Item("LOT_NO")
                        COST = ds2.Tables(0).Rows(0).Item("UNIT_COST")
                        PRICE = ds2.Tables(0).Rows(0).Item("UNIT_PRICE")
                        UNIT = ds2.Tables(0).Rows(0).Item("SUB_UNIT")
                        WITHDRAW_NO = ds2.Tables(0).Rows(0).Item("WITHDRAW_NO")
                        UNIT = ds2.Tables(0).Rows(0).Item("SUB_UNIT")
                        DRUG_TYPE = ds2.Tables(0).Rows(0).Item("CHARGEITEM")
                        Dim item = New ListViewItem()
                        item.UseItemStyleForSubItems = False
                        item.Text = ICODE
                        item.SubItems.Add(ListView4.Items.Count + 1 & ". " & dDNAME)
                        item.SubItems.Add(AMOUNT)
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(UNIT))
                        item.SubItems.Add((CDbl(PRICE) * CDbl(AMOUNT)).ToString("0.00")) 'เบิก
                        item.SubItems.Add("0.00") 'TOTAL_C
                        item.SubItems.Add((CDbl(COST) * CDbl(AMOUNT)).ToString("0.00")) 'เบิก
                        item.SubItems.Add(txtPROVIDER.Text)
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                        item.SubItems.Add(DRUG_TYPE)
                        item.SubItems.Add(UNIT)
                        item.SubItems.Add(CDbl(PRICE).ToString("0.00"))
                        item.SubItems.Add(CDbl(COST).ToString("0.00"))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(dDrugDoseID))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dDrugDoseID))
                        item.SubItems.Add(LOT_NO)
                        item.SubItems.Add(WITHDRAW_NO)
                        item.SubItems.Add(ListView4.Items.Count)
                        item.SubItems.Add(dDNAME)
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_LOT_DATE_OUT(LOT_NO, WITHDRAW_NO))
                        item.SubItems.Add(dDrugDoseID)
                        item.SubItems.Add(DRUGID)
                        ListView4.Items.Add(item)
                        For i1 As Integer = 0 To ListView4.Items.Count - 1
                            If item.Index Mod 2 = 0 Then
                                item.BackColor = Color.Honeydew
                                item.SubItems(0).BackColor = Color.Honeydew
                                item.SubItems(1).BackColor = Color.Honeydew
                                item.SubItems(2).BackColor = Color.Honeydew
                                item.SubItems(3).BackColor = Color.Honeydew
                                item.SubItems(4).BackColor = Color.Honeydew
                                item.SubItems(5).BackColor = Color.Honeydew
                                item.SubItems(6).BackColor = Color.Honeydew
                                item.SubItems(7).BackColor = Color.Honeydew
                                item.SubItems(8).BackColor = Color.Honeydew
                                item.SubItems(9).BackColor = Color.Honeydew
                                item.SubItems(10).BackColor = Color.Honeydew
                                item.SubItems(11).BackColor = Color.Honeydew
                                item.SubItems(12).BackColor = Color.Honeydew
                                item.SubItems(13).BackColor = Color.Honeydew
                                item.SubItems(14).BackColor = Color.Honeydew
                                item.SubItems(15).BackColor = Color.Honeydew
                                item.SubItems(16).BackColor = Color.Honeydew
                                item.SubItems(17).BackColor = Color.Honeydew
                                item.SubItems(18).BackColor = Color.Honeydew
                                item.SubItems(19).BackColor = Color.Honeydew
                                item.SubItems(20).BackColor = Color.Honeydew
                                item.SubItems(21).BackColor = Color.Honeydew
                            End If
                            dDrugDoseID = ""
                        Next
                    ElseIf ds2.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("จำนวนยา " & dDNAME & " ไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next
            End If
            gICD2 = ""
            Dim sum As Double = 0
            For i As Integer = 0 To ListView4.Items.Count - 1
                sum += ListView4.Items(i).SubItems(4).Text
            Next
            txtSunDrugPrice.Text = sum.ToString("#,##0.00")
            dSEQ = ""
        Else
            If gICD2 <> "" Then
                Dim sp As String() = gICD2.Split(",")
                Dim i As String
                For Each i In sp
                    '////////////////////////////////////////////////////////////////////////////
                    Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & dSEQ & "' AND PID = '" & pPID & "' AND DIDSTD = '" & i & "' AND STATUS_AF <> '8'")
                    Dim ICODE As String = "", AMOUNT As String = "", DRUGID As String = ""
                    ICODE = ds1.Tables(0).Rows(0).Item("DIDSTD").ToString
                    AMOUNT = ds1.Tables(0).Rows(0).Item("AMOUNT").ToString
                    dDNAME = ds1.Tables(0).Rows(0).Item("DNAME").ToString 'ประกาศตัวแปรเป็น public ใน module
                    If Not IsDBNull(ds1.Tables(0).Rows(0).Item("DRUG_DOSE")) Then
                        dDrugDoseID = ds1.Tables(0).Rows(0).Item("DRUG_DOSE")
                    Else
                        dDrugDoseID = ""
                    End If
                    dDIDSTD = ICODE
                    '=============================================================================================================
                    DRUGID = ""
                    If IsDBNull(ds1.Tables(0).Rows(0).Item("DRUGID")) = False Then
                        If ds1.Tables(0).Rows(0).Item("DRUGID") = "" Then
                            DRUGID = "0"
                        Else
                            DRUGID = ds1.Tables(0).Rows(0).Item("DRUGID")
                        End If
                    Else
                        DRUGID = "0"
                    End If
                    '////////////////////////////////////////////////////////////////////////////
                    Dim COST As String, PRICE As String, UNIT As String, LOT_NO As String, DRUG_TYPE As String, WITHDRAW_NO As String
                    LOT_NO = ""
                    COST = ""
                    PRICE = ""
                    UNIT = ""
                    DRUG_TYPE = ""
                    WITHDRAW_NO = ""
                    Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DIDSTD = '" & ICODE & "' AND STATUS = '1' ORDER BY DNAME")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        COST = CDbl(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_COST(ICODE)).ToString("0.00")
                        PRICE = CDbl(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_PRICE(ICODE)).ToString("0.00")
                        UNIT = ds2.Tables(0).Rows(0).Item("UNIT")
                        DRUG_TYPE = ds2.Tables(0).Rows(0).Item("CHARGEITEM")
                        Dim bCHK, bAdd As Boolean
                        bCHK = True
                        bAdd = True
                        For aa As Integer = 0 To ListView4.Items.Count - 1
                            If Not ListView4.Items(aa).Text = ICODE Then
                                bCHK = True
                            Else
                                bCHK = False
                            End If
                            If Not bCHK Then
                                bAdd = False
                            End If
                        Next
                        If bAdd Then
                            Dim item = New ListViewItem()
                            item.UseItemStyleForSubItems = False
                            item.Text = ICODE
                            item.SubItems.Add(ListView4.Items.Count + 1 & ". " & dDNAME)
                            item.SubItems.Add(AMOUNT)
                            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(UNIT))
                            item.SubItems.Add((CDbl(PRICE) * CDbl(AMOUNT)).ToString("0.00")) 'เบิก
                            item.SubItems.Add("0.00") 'TOTAL_C
                            item.SubItems.Add((CDbl(COST) * CDbl(AMOUNT)).ToString("0.00")) 'เบิก
                            item.SubItems.Add(txtPROVIDER.Text)
                            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                            item.SubItems.Add(DRUG_TYPE)
                            item.SubItems.Add(UNIT)
                            item.SubItems.Add("0.00")
                            item.SubItems.Add("0.00")
                            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(dDrugDoseID))
                            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dDrugDoseID))
                            item.SubItems.Add(LOT_NO)
                            item.SubItems.Add(WITHDRAW_NO)
                            item.SubItems.Add(ListView4.Items.Count)
                            item.SubItems.Add(dDNAME)
                            item.SubItems.Add("")
                            item.SubItems.Add(dDrugDoseID)
                            item.SubItems.Add(DRUGID)
                            ListView4.Items.Add(item)
                            For i1 As Integer = 0 To ListView4.Items.Count - 1
                                If item.Index Mod 2 = 0 Then
                                    item.BackColor = Color.Honeydew
                                    item.SubItems(0).BackColor = Color.Honeydew
                                    item.SubItems(1).BackColor = Color.Honeydew
                                    item.SubItems(2).BackColor = Color.Honeydew
                                    item.SubItems(3).BackColor = Color.Honeydew
                                    item.SubItems(4).BackColor = Color.Honeydew
                                    item.SubItems(5).BackColor = Color.Honeydew
                                    item.SubItems(6).BackColor = Color.Honeydew
                                    item.SubItems(7).BackColor = Color.Honeydew
                                    item.SubItems(8).BackColor = Color.Honeydew
                                    item.SubItems(9).BackColor = Color.Honeydew
                                    item.SubItems(10).BackColor = Color.Honeydew
                                    item.SubItems(11).BackColor = Color.Honeydew
                                    item.SubItems(12).BackColor = Color.Honeydew
                                    item.SubItems(13).BackColor = Color.Honeydew
                                    item.SubItems(14).BackColor = Color.Honeydew
                                    item.SubItems(15).BackColor = Color.Honeydew
                                    item.SubItems(16).BackColor = Color.Honeydew
                                    item.SubItems(17).BackColor = Color.Honeydew
                                    item.SubItems(18).BackColor = Color.Honeydew
                                    item.SubItems(19).BackColor = Color.Honeydew
                                    item.SubItems(20).BackColor = Color.Honeydew
                                    item.SubItems(21).BackColor = Color.Honeydew
                                End If
                                dDrugDoseID = ""
                            Next
                            '---------------------------
                            If tmpUpdate Then
                                Dim newDateS As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                                For xx As Integer = 0 To ListView4.Items.Count - 1
                                    If ListView4.Items(xx).SubItems(15).Text = "" And ListView4.Items(xx).Text = ICODE Then
                                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO)", _
                                            "'" & vHcode & "','" & txtPID.Text & "','" & sSEQ & "','" & strDateServ & "','" & txtCLINIC.Text & "','" & ListView4.Items(xx).SubItems(0).Text & _
                                            "','" & ListView4.Items(xx).SubItems(18).Text & "','" & ListView4.Items(xx).SubItems(2).Text & _
                                            "','" & ListView4.Items(xx).SubItems(10).Text & "','" & ListView4.Items(xx).SubItems(3).Text & _
                                            "','" & CDbl(ListView4.Items(xx).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(xx).SubItems(12).Text).ToString("0.00") & "','" & vPROVIDER_ID & _
                                            "','" & newDateS & "','" & vUSERID & "','" & CDbl(ListView4.Items(xx).SubItems(5).Text).ToString("0.00") & "','" & ListView4.Items(xx).SubItems(9).Text & "','2','" & ListView4.Items(xx).SubItems(20).Text & _
                                            "','" & ListView4.Items(xx).SubItems(15).Text & "','" & ListView4.Items(xx).SubItems(16).Text & "'")
                                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" & ListView4.Items(xx).SubItems(0).Text & "' AND SEQ = '" & sSEQ & "' AND IFNULL(b.LOT_NO,'') <> '' ")
                                    End If
                                Next
                                Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                                If ds3.Tables(0).Rows.Count > 0 Then
                                    DisplayDataView4(ds3)
                                Else
                                    ListView4.Items.Clear() 'เปิดให้เห็นภาพ
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            gICD2 = ""
            Dim sum As Double = 0
            For i As Integer = 0 To ListView4.Items.Count - 1
                sum += ListView4.Items(i).SubItems(4).Text
            Next
            txtSunDrugPrice.Text = sum.ToString("#,##0.00")
            dSEQ = ""
        End If
        pPID = ""
    End Sub
End Class
