' Fills a drug pick list from a query result, copies the chosen row into the order fields, and
' checks that drug against the patient's allergies and drug interactions before showing dose
' choices. DisplayDataRx writes subitems in a fixed order, and Listview8Action reads them back by
' position, so the two must change together. The shared tmp fields set on selection (tmpDIDSTD,
' tmpUNIT, tmpDRUGPRICE and others) feed the queries in the click handler and in SearchDrugDose.
' The flag dDrugStore picks which price, cost and stock columns are read. A Yes to any warning
' hides the list and sends focus back to the drug name box.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Drawing.Imaging
Imports System.Data
Imports System.Globalization
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds ListView8 from the first table only, adding one item per row. BeginUpdate and
    ''' EndUpdate around the loop stop the list from repainting once per row. Any exception is shown
    ''' in a message box and ends the method.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim SubItems() As String = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dr As DataRow
        Dim lvt As ListViewItem
        Dim i As Integer
        Try
            ListView8.Items.Clear()
            ListView8.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1 ' แสดงทุกๆแถว
                dr = ds.Tables(0).Rows(i)

                Dim CHARGEITEM As String
                CHARGEITEM = ""

                ' Only codes 04, 05, 08, 03 and 17 get a label. Any other non-null code leaves the
                ' item text empty, while the raw code still goes into subitem 6.
                If dr("CHARGEITEM") = "04" Then CHARGEITEM = "ยากลับบ้าน"
                If dr("CHARGEITEM") = "05" Then CHARGEITEM = "เวชภัณฑ์"
                If dr("CHARGEITEM") = "08" Then CHARGEITEM = "อุปกรณ์"
                If dr("CHARGEITEM") = "03" Then CHARGEITEM = "ยาในบัญชี"
                If dr("CHARGEITEM") = "17" Then CHARGEITEM = "ยานอกบัญชี"

                If Not IsDBNull(dr("CHARGEITEM")) Then
                    lvt = ListView8.Items.Add(CHARGEITEM)
                Else
                    lvt = ListView8.Items.Add("-")
                End If

                If Not IsDBNull(dr("DNAME")) Then
                    lvt.SubItems.Add(dr("DNAME"))
                Else
                    lvt.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then
                    lvt.SubItems.Add(dr("AMOUNT_DEFAULT"))
                Else
                    lvt.SubItems.Add("0")
                End If

                ' In mode "1" the subitems are 1 name, 2 default amount, 3 DRUG_PRICE, 4
                ' DRUG_COST, 5 DIDSTD, 6 charge code, 7 stock amount and 8 unit code. Subitem 9,
                ' the unit name, exists only in this mode.
                If dDrugStore = "1" Then
                    If Not IsDBNull(dr("DRUG_PRICE")) Then
                        lvt.SubItems.Add(dr("DRUG_PRICE"))
                    Else
                        lvt.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(dr("DRUG_COST")) Then
                        lvt.SubItems.Add(dr("DRUG_COST"))
                    Else
                        lvt.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvt.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvt.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvt.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvt.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("AMOUNT")) Then
                        Dim code As Integer
                        ' AMOUNT is converted to Integer before it is formatted, so 1234 shows as
                        ' "1,234" under a culture that uses a comma. That formatted text is what
                        ' later reaches tmpDrugAmountTotal.
                        code = dr("AMOUNT")
                        lvt.SubItems.Add(code.ToString("#,##0"))
                    Else
                        lvt.SubItems.Add("0")
                    End If

                    If Not IsDBNull(dr("UNIT")) Then
                        lvt.SubItems.Add(dr("UNIT"))
                        lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                    Else
                        lvt.SubItems.Add("")
                        lvt.SubItems.Add("")
                    End If

                Else
                    ' The other mode reads the DRUGPRICE and DRUGCOST columns, which are compared
                    ' to "" as text. Both null and empty values become "0.00".
                    If Not IsDBNull(dr("DRUGPRICE")) Then
                        If dr("DRUGPRICE") <> "" Then
                            lvt.SubItems.Add(dr("DRUGPRICE"))
                        Else
                            lvt.SubItems.Add("0.00")
                        End If
                    Else
                        lvt.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(dr("DRUGCOST")) Then
                        If dr("DRUGCOST") <> "" Then
                            lvt.SubItems.Add(dr("DRUGCOST"))
                        Else
                            lvt.SubItems.Add("0.00")
                        End If
                    Else
                        lvt.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvt.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvt.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvt.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvt.SubItems.Add("")
                    End If

                    ' No stock is read in this mode: its column holds 0, so UNIT is subitem 8 here too.
                    lvt.SubItems.Add("0")
                    If Not IsDBNull(dr("UNIT")) Then
                        lvt.SubItems.Add(dr("UNIT"))
                    Else
                        lvt.SubItems.Add("")
                    End If

                End If
                ' Colours are applied in order and the last one wins. A row with stock of 0 or
                ' less turns pink, but an even-indexed row is then set to Ivory, and STATUS "0"
                ' sets pink again. For example, row index 2 with AMOUNT 0 and STATUS "1" ends up
                ' Ivory. AndAlso keeps AMOUNT from being read in the other mode.
                If dDrugStore = "1" AndAlso CInt(dr("AMOUNT")) <= 0 Then
                    lvt.BackColor = Color.LightPink
                End If

                ' lvt.Index counts from 0 after the Clear, so rows 0, 2 and 4 get the Ivory
                ' stripe.
                If (lvt.Index Mod 2 = 0) Then ' สร้าง record แบบมีสลับสี
                    lvt.BackColor = Color.Ivory
                End If
                If dr("STATUS") = "0" Then
                    lvt.BackColor = Color.LightPink
                End If
            Next
            ListView8.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error DRUG PRICE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected row into the order fields and shared tmp values. With more than one item
    ''' selected, each pass overwrites the last, so the final selected item wins. The dose boxes are
    ''' cleared afterwards because a new drug invalidates the old dose.
    ''' </summary>
    Private Sub Listview8Action()
        Dim i As Integer
        For i = 0 To ListView8.SelectedItems.Count - 1

            With ListView8.SelectedItems(i)

                ' These indexes follow the column order built in DisplayDataRx: 3 price, 4 cost,
                ' 5 DIDSTD, 6 charge code, 7 amount, 8 unit code.
                tmpCHARGEITEM = .SubItems(6).Text

                txtDNAME.Text = .SubItems(1).Text
                txtPayAmount.Text = .SubItems(2).Text
                ' The unit name is looked up again from the unit code in subitem 8, because
                ' subitem 9 holds the name only in mode "1".
                lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(.SubItems(8).Text)
                tmpDRUGPRICE = .SubItems(3).Text
                tmpDRUGCOST = .SubItems(4).Text
                tmpDIDSTD = .SubItems(5).Text
                tmpUNIT = .SubItems(8).Text
                tmpDrugAmountTotal = .SubItems(7).Text

                If dDrugStore = "1" Then
                End If

            End With
        Next
        txtDose1.Text = ""
        txtDose2.Text = ""
    End Sub

    ''' <summary>
    ''' A click first refreshes the tmp fields and then runs three checks in order. The allergy
    ''' check runs only when tmpDrugAllergy is set, followed by interactions with each drug in
    ''' ListView4, then interactions with drugs dispensed recently. Answering Yes rejects the drug
    ''' and stops. Answering No moves on to the next check and finally to dose selection.
    ''' </summary>
    Private Sub Listview8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView8.Click
        Listview8Action()
        Dim dSearch As String
        If tmpDrugAllergy = True Then
            Dim ds As DataSet
            ' Matches the selected drug's DIDSTD against the patient's recorded allergies,
            ' skipping rows whose STATUS_AF is '8'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND STATUS_AF <> '8' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' ")
            If ds.Tables(0).Rows.Count > 0 Then
                If MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    ListView8.Visible = False
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Return
                End If
            End If
        End If
        ' Runs one query per drug in ListView4 and shows only the first matching row's name and
        ' advice. The first Yes leaves the whole handler.
        For i As Integer = 0 To ListView4.Items.Count - 1                              ' ยาที่ผู้ป่วยใช้อยู่
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,A.WARNNING", "d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD)", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND DRUG_INTER = '" & MySqlHelper.EscapeString(ListView4.Items(i).Text) & "' AND A.STATUS_AF = '1' ")

            If ds.Tables(0).Rows.Count > 0 Then
                If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    ListView8.Visible = False
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Return
                End If
            End If

        Next

        ' The date text is parsed with the current culture, and the year is then moved back by
        ' 543. For example, "25670115" becomes 2567 - 543 = 2024, giving "20240115". Substring
        ' subtraction relies on implicit string-to-number conversion.
        Dim ConvertDate As DateTime = txtDATE_SERV.Text
        dSearch = ConvertDate.ToString("yyyyMMdd")
        dSearch = (dSearch.ToString.Substring(0, 4) - 543) & dSearch.ToString.Substring(4, 4)

        Dim ds2 = New DataSet
        ' Finds drugs this patient was dispensed (STATUS_AF not '8') that interact with the
        ' selected drug. A dispense counts when its DATE_SERV is no earlier than dSearch minus
        ' that interaction row's DAY_CHECK days. dSearch is placed unquoted inside DATE().
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,DNAME,WARNNING", "m_drug_opd A JOIN d_drug_inter B ON(A.DIDSTD = B.DRUG_ID) ", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND A.STATUS_AF <> '8' AND DIDSTD IN(SELECT DRUG_INTER FROM d_drug_inter WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "') AND DATE_SERV >= DATE_FORMAT(ADDDATE(DATE(" & dSearch & "),- DAY_CHECK),'%Y%m%d')")
        If ds2.Tables(0).Rows.Count > 0 Then
            ' Adds 543 back to the stored year so the warning shows the date in the same year
            ' scheme as the form. Only the first returned row is reported.
            Dim dDate = DateTime.ParseExact((ds2.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4) + 543) & ds2.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
            If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds2.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "จ่ายเเมื่อ " & dDate.ToString("d MMM yyyy") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds2.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                ListView8.Visible = False
                txtDNAME.Select()
                txtDNAME.SelectAll()
                Return
            End If
        End If

        ' Reached only when no warning was answered Yes. It hides the pick list, loads the dose
        ' choices and moves focus to the first dose box.
        ListView8.Visible = False
        Call SearchDrugDose()
        txtDose1.Select()
        Call SearchDrugDose()

    End Sub

    ''' <summary>
    ''' Runs the same interaction query as the click handler but only informs, with an OK button and
    ''' no way to cancel. Each interacting drug in ListView4 gets its own message.
    ''' </summary>
    Private Sub checkDrugInteraction()
        Dim ds As DataSet
        For i As Integer = 0 To ListView4.Items.Count - 1                              ' ยาที่ผู้ป่วยใช้อยู่
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME", "d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD)", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND DRUG_INTER = '" & MySqlHelper.EscapeString(ListView4.Items(i).Text) & "' AND A.STATUS_AF = '1' ")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds.Tables(0).Rows(0).Item("DNAME") & " !!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selection changes, including keyboard moves, update the fields and tmp values. The allergy
    ''' and interaction checks run only on click.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Listview8Action()
    End Sub

    Private Sub SearchDrugDose()
        ' Needs tmpDIDSTD to be set first, which Listview8Action does. Active doses are listed in
        ' DRUG_DOSE order through DisplayDataDose. With no rows, ListView15 is hidden and emptied
        ' so doses from an earlier drug cannot be picked.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & MySqlHelper.EscapeString(tmpDIDSTD) & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
        If ds.Tables(0).Rows.Count > 0 Then
            ListView15.Visible = True
            DisplayDataDose(ds)
        Else
            ListView15.Visible = False
            ListView15.Items.Clear()
        End If
    End Sub

End Class
