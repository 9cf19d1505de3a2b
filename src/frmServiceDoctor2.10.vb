' Looks up drugs as the user types a name, lists them in ListView8, and copies the picked row into
' the prescription entry fields. txtDNAME_KeyUp runs the prefix search and hands the DataSet to
' DisplayDataRx, which builds one row per drug with a fixed column order. Listview8Action reads
' those columns back by index into the text boxes and the shared tmp fields. A click then uses
' that tmpDIDSTD to check for allergy, for interaction with the drugs in ListView4 and with drugs
' recently given, before focus moves to dose entry.
Imports System.Data
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form


    Private Sub txtDNAME_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyUp
        ' Subtracts 543 from the four-digit year of the service date and keeps the MMdd part,
        ' turning a Buddhist-era year into a Gregorian one for database queries; the same
        ' conversion is repeated in the click handler.
        Dim datesearch As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        datesearch = CDbl(datesearch.ToString.Substring(0, 4)) - 543 & datesearch.ToString.Substring(4, 4)

        ' Both branches run the same query, but only the non-stock branch moves focus into the
        ' list when the Down arrow is pressed.
        If chkDrugStock.Checked = True Then
            Try
                Dim ds As DataSet
                ' An empty box skips the query and leaves whatever the list showed before.
                If txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True
                    If dDrugStore = "1" Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A" & " JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & EscapeSqlValue(txtDNAME.Text) & "%' AND B.STATUS = '1' " & " ORDER BY DNAME")
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A" & " JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & EscapeSqlValue(txtDNAME.Text) & "%' AND B.STATUS = '1' " & " ORDER BY DNAME")
                    End If
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataRx(ds)
                    Else
                        ListView8.Items.Clear()
                    End If
                End If
            Catch ex As Exception
            End Try
        Else
            Try
                Dim ds As DataSet
                If txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS,UNIT_PACKING", "d_drug_amount A" & " JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE DNAME LIKE '" & EscapeSqlValue(txtDNAME.Text) & "%' AND B.STATUS = '1' " & " ORDER BY DNAME")

                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataRx(ds)
                    Else
                        ListView8.Items.Clear()
                    End If
                End If
                ' Gives keyboard users a way from the text box into the results; with an empty
                ' list, Items(0) throws and the empty Catch absorbs it.
                If e.KeyCode = Keys.Down Then
                    ListView8.Focus()
                    ListView8.Items.Item(0).Selected = True
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView8 so that each row holds: charge label, then sub-items 1 DNAME, 2
    ''' UNIT_PACKING, 3 AMOUNT_DEFAULT, 4 DRUG_PRICE, 5 DRUG_COST, 6 DIDSTD, 7 CHARGEITEM, 8 UNIT, 9
    ''' formatted AMOUNT, 10 unit name. Listview8Action depends on these positions, so any reorder
    ''' here must be matched there.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim DRname() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView8.Items.Clear()
            ' BeginUpdate stops the list from repainting for every added row until EndUpdate.
            ListView8.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim row As DataRow = ds.Tables(0).Rows(i)
                Dim tmpCHARGEITEM As String = ""
                ' Maps the charge code to a Thai category label (take-home drug, medical supply,
                ' equipment, on-list drug, off-list drug); any other code leaves the label empty.
                If row("CHARGEITEM") = "04" Then
                    tmpCHARGEITEM = "ยากลับบ้าน"
                ElseIf row("CHARGEITEM") = "05" Then
                    tmpCHARGEITEM = "เวชภัณฑ์"
                ElseIf row("CHARGEITEM") = "08" Then
                    tmpCHARGEITEM = "อุปกรณ์"
                ElseIf row("CHARGEITEM") = "03" Then
                    tmpCHARGEITEM = "ยาในบัญชี"
                ElseIf row("CHARGEITEM") = "17" Then
                    tmpCHARGEITEM = "ยานอกบัญชี"
                End If

                Dim itmx As ListViewItem
                If Not IsDBNull(row("CHARGEITEM")) Then
                    itmx = ListView8.Items.Add(tmpCHARGEITEM)
                Else
                    itmx = ListView8.Items.Add("-")
                End If

                If Not IsDBNull(row("DNAME")) Then
                    itmx.SubItems.Add(row("DNAME"))
                Else
                    itmx.SubItems.Add("-")
                End If

                If Not IsDBNull(row("UNIT_PACKING")) Then
                    itmx.SubItems.Add(row("UNIT_PACKING"))
                Else
                    itmx.SubItems.Add("0")
                End If


                If Not IsDBNull(row("AMOUNT_DEFAULT")) Then
                    itmx.SubItems.Add(row("AMOUNT_DEFAULT"))
                Else
                    itmx.SubItems.Add("0")
                End If

                ' Price and cost fall back to "0.00" both for a null and for an empty string.
                If Not IsDBNull(row("DRUG_PRICE")) Then
                    If row("DRUG_PRICE") <> "" Then
                        itmx.SubItems.Add(row("DRUG_PRICE"))
                    Else
                        itmx.SubItems.Add("0.00")
                    End If

                Else
                    itmx.SubItems.Add("0.00")
                End If
                If Not IsDBNull(row("DRUG_COST")) Then
                    If row("DRUG_COST") <> "" Then
                        itmx.SubItems.Add(row("DRUG_COST"))
                    Else
                        itmx.SubItems.Add("0.00")
                    End If
                Else
                    itmx.SubItems.Add("0.00")
                End If

                If Not IsDBNull(row("DIDSTD")) Then
                    itmx.SubItems.Add(row("DIDSTD"))
                Else
                    itmx.SubItems.Add("")
                End If

                If Not IsDBNull(row("CHARGEITEM")) Then
                    itmx.SubItems.Add(row("CHARGEITEM"))
                Else
                    itmx.SubItems.Add("")
                End If

                If Not IsDBNull(row("UNIT")) Then
                    itmx.SubItems.Add(row("UNIT"))
                Else
                    itmx.SubItems.Add("")
                End If

                If Not IsDBNull(row("AMOUNT")) Then
                    ' Shows stock with thousands separators, so 1234 becomes "1,234".
                    itmx.SubItems.Add(CInt(row("AMOUNT")).ToString("#,##0"))
                Else
                    itmx.SubItems.Add("")
                End If
                If Not IsDBNull(row("UNIT")) Then
                    itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT((row("UNIT"))))
                Else
                    itmx.SubItems.Add("")
                End If

                ' Stripes even-indexed rows (0, 2, 4…) in ivory.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.Ivory
                End If

                ' Applied after the striping, so a drug with zero or negative stock is pink even
                ' on an ivory row.
                If CInt(row("AMOUNT")) <= 0 Then
                    itmx.BackColor = Color.LightPink
                End If
            Next
            ListView8.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Copies each selected row into the entry fields and the shared tmp fields that later queries
    ''' and saving read. The two branches read different column positions, and only the stock branch
    ''' sets tmpDrugAmountTotal.
    ''' </summary>
    Private Sub Listview8Action()
        For i As Integer = 0 To ListView8.SelectedItems.Count - 1
            Dim itm As ListViewItem = ListView8.SelectedItems.Item(i)

            If chkDrugStock.Checked = True Then

                tmpCHARGEITEM = itm.SubItems(6).Text
                txtDNAME.Text = itm.SubItems(1).Text
                txtDrugAMOUNT.Text = itm.SubItems(2).Text
                lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(itm.SubItems(8).Text)
                tmpDRUGPRICE = itm.SubItems(3).Text
                tmpDRUGCOST = itm.SubItems(4).Text
                tmpDIDSTD = itm.SubItems(5).Text
                tmpUNIT = itm.SubItems(8).Text
                tmpDrugAmountTotal = itm.SubItems(7).Text
            Else
                tmpCHARGEITEM = itm.SubItems(7).Text
                txtDNAME.Text = itm.SubItems(1).Text
                txtDrugAMOUNT.Text = itm.SubItems(3).Text
                lblUnit.Text = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(itm.SubItems(8).Text)
                tmpDRUGPRICE = itm.SubItems(4).Text
                tmpDRUGCOST = itm.SubItems(5).Text
                tmpDIDSTD = itm.SubItems(6).Text
            End If
            ' Sets tmpUNIT from column 8 whichever branch ran.
            tmpUNIT = itm.SubItems(8).Text

        Next
        ' Clears both dose boxes so a new pick starts with empty dose entry.
        txtDose1.Text = ""
        txtDose2.Text = ""
    End Sub

    ''' <summary>
    ''' Runs the safety checks in order: allergy, interaction with drugs in ListView4, then
    ''' interaction with drugs given in the recent past. At each warning, Yes rejects the drug,
    ''' hides the list and returns focus to the name box; No lets the next check run.
    ''' </summary>
    Private Sub Listview8_Click(sender As Object, e As EventArgs) Handles ListView8.Click

        ' Must run first because tmpDIDSTD, used by every query below, is set by Listview8Action.
        Listview8Action()
        ' The allergy lookup happens only when tmpDrugAllergy is set; a match is a row in
        ' m_drugallergy for this patient and drug whose STATUS_AF is not '8'.
        If tmpDrugAllergy = True Then
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & EscapeSqlValue(tmpDIDSTD) & "' AND STATUS_AF <> '8' AND PID = '" & EscapeSqlValue(txtPID.Text) & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then

                If MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    ListView8.Visible = False
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Exit Sub
                End If
            End If
        End If
        ' Each item's Text in ListView4 is treated as a drug ID and paired with the chosen drug in
        ' d_drug_inter; one query runs per listed drug, and the first rejected warning ends the
        ' handler.
        For i As Integer = 0 To ListView4.Items.Count - 1

            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,A.WARNNING", "d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD)", " WHERE DRUG_ID = '" & EscapeSqlValue(tmpDIDSTD) & "' AND DRUG_INTER = '" & EscapeSqlValue(ListView4.Items(i).Text) & "' AND A.STATUS_AF = '1' ")

            If ds2.Tables(0).Rows.Count > 0 Then

                If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds2.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds2.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    ListView8.Visible = False
                    txtDNAME.Select()
                    txtDNAME.SelectAll()
                    Exit Sub
                End If
            End If
        Next
        Dim DateSearch As String
        DateSearch = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        DateSearch = CDbl(DateSearch.ToString.Substring(0, 4)) - 543 & DateSearch.ToString.Substring(4, 4)

        Dim ds As New DataSet
        ' Finds earlier prescriptions for this patient (STATUS_AF not '8') of any drug listed as
        ' interacting with the chosen one. Each match must fall within DAY_CHECK days before the
        ' service date, with DAY_CHECK taken from the interaction row.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,DNAME,WARNNING", "m_drug_opd A JOIN d_drug_inter B ON(A.DIDSTD = B.DRUG_ID) ", " WHERE PID = '" & EscapeSqlValue(txtPID.Text) & "' AND A.STATUS_AF <> '8' AND DIDSTD IN(SELECT DRUG_INTER FROM d_drug_inter WHERE DRUG_ID = '" & EscapeSqlValue(tmpDIDSTD) & "') AND DATE_SERV >= DATE_FORMAT(ADDDATE(DATE(" & DateSearch & "),- DAY_CHECK),'%Y%m%d')")

        If ds.Tables(0).Rows.Count > 0 Then
            Dim dateRx As Date
            ' Adds 543 back to the stored Gregorian year for display; only the first matching row
            ' is reported.
            dateRx = Date.ParseExact((ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "จ่ายเเมื่อ " & dateRx.ToString("d MMM yyyy") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                ListView8.Visible = False
                txtDNAME.Select()
                txtDNAME.SelectAll()
                Exit Sub
            End If
        End If


        ' Only reached when every warning was answered No or none applied; the list is hidden and
        ' focus moves to the first dose box.
        Listview8Action()
        ListView8.Visible = False
        txtDose1.Select()
        SearchDrugDose()
    End Sub


    ''' <summary>
    ''' Keyboard or mouse selection fills the fields right away, but the allergy and interaction
    ''' checks run only in the Click handler. With nothing selected, only the dose boxes are
    ''' cleared.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Listview8Action()
    End Sub

End Class
