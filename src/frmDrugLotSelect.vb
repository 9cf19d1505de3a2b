' Shows the withdrawal lots of one drug whose remaining quantity exceeds a requested amount, and
' lets the user pick a lot. Load builds the column layout, ShowData queries the lots and
' DisplayData fills the list. ListView1Action copies the chosen row's lot number and withdraw
' number into dLotNo and dWithdrawNo, which this class does not declare. It runs on each selection
' change and on double-click, and double-click or Enter closes the form. Inputs come from dDIDSTD,
' dDrugAmount, dDNAME and dDrugStore, which are also not declared here.
Imports System.Data
Imports System.Drawing.Printing
Imports System.Globalization

Public Class frmDrugLotSelect
    Private Sub frmDrugLotSelect_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' Column order fixes the SubItems indexes that ListView1Action reads: LOT_NO is index
            ' 9 and WITHDRAW_NO is index 12. Width-0 columns are hidden from view but still hold
            ' their values.
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 300, HorizontalAlignment.Left)
            .Columns.Add("UNIT_PACKAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 80, HorizontalAlignment.Center)
            .Columns.Add("หมดอายุ", 90, HorizontalAlignment.Center)
            .Columns.Add("คงเหลือ", 90, HorizontalAlignment.Center)
            .Columns.Add("WITHDRAW_NO", 0, HorizontalAlignment.Center)
        End With
        With ListView1
            .View = View.Details
            .GridLines = True
        End With

        ' The drug name passed in by the caller is shown above the list.
        txtIndication.Text = dDNAME

        ShowData()
    End Sub
    Private Sub ShowData()
        Dim StrSql As String
        Dim ds As DataSet


        StrSql = "DIDSTD,DNAME,CHARGEITEM,UNIT_PRICE,UNIT_COST,AMOUNT_DEFAULT,AMOUNT_ALL,UNIT_PACKING,A.UNIT,SUB_UNIT,STATUS,LOT_NO,DATE_EXPIRED,IFNULL(A.USED,'0') AS DRUGUSED,WITHDRAW_NO"
        ' Backslashes and single quotes in the drug code are doubled before it is put into the SQL
        ' text. Val with the invariant culture writes the amount with a dot decimal separator. A
        ' lot is listed only when remaining stock is strictly greater than the requested amount:
        ' AMOUNT_ALL 100, USED 30 and a request of 50 gives 70 > 50, so it is listed; a request of
        ' 70 is not.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(StrSql, "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD)", " WHERE DRUG_ID = '" & Replace(Replace(dDIDSTD, "\", "\\"), "'", "''") & "' AND (AMOUNT_ALL - A.USED) > " & Val(dDrugAmount).ToString(CultureInfo.InvariantCulture) & " GROUP BY LOT_NO,WITHDRAW_NO,DIDSTD ORDER BY DNAME")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ' When nothing matches, rows from an earlier fill are removed so that no stale lots
            ' stay selectable.
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dRow As DataRow
        Dim item As ListViewItem
        Dim drug_code As String = ""

        Dim i As Integer

        Try
            With ListView1
                .Items.Clear()
                ' BeginUpdate stops repainting while rows are added, and EndUpdate below repaints
                ' once at the end.
                .BeginUpdate()

                For i = 0 To ds.Tables(0).Rows.Count - 1

                    dRow = ds.Tables(0).Rows(i)

                    ' กำหนดรหัสยาเป็น .SubItems(0)   (เริ่มจาก 0)
                    If dRow("DIDSTD") <> "" Then
                        item = .Items.Add(dRow("DIDSTD"))
                    Else
                        item = .Items.Add("")
                    End If

                    ' กำหนดชื่อยาเป็น .SubItems(1)   (เริ่มจาก 0)
                    If IsDBNull(dRow("DNAME")) = False Then
                        item.SubItems.Add(dRow("DNAME"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' กำหนดจำนวนบรรจุ (ภาชนะ)
                    If IsDBNull(dRow("UNIT_PACKING")) = False Then
                        item.SubItems.Add(dRow("UNIT_PACKING"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' กำหนดPackage
                    If IsDBNull(dRow("AMOUNT_DEFAULT")) = False Then
                        item.SubItems.Add(dRow("AMOUNT_DEFAULT"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' With dDrugStore "1", the hidden price and cost columns take the withdrawal's
                    ' purchase price and cost. Any other value takes the sale price and cost
                    ' instead.
                    If dDrugStore = "1" Then
                        'Drug Stock,Drug Store
                        ' กำหนดราคาซื้อยา 
                        If IsDBNull(dRow("UNIT_PRICE")) = False Then
                            item.SubItems.Add(dRow("UNIT_PRICE"))
                        Else
                            item.SubItems.Add("-")
                        End If

                        ' กำหนดราคาทุนซื้อยา  
                        If IsDBNull(dRow("UNIT_COST")) = False Then
                            item.SubItems.Add(dRow("UNIT_COST"))
                        Else
                            item.SubItems.Add("-")
                        End If
                    Else
                        'Drug Direct Drug
                        ' กำหนดราคาขายยา 
                        If IsDBNull(dRow("DRUGPRICE")) = False Then
                            item.SubItems.Add(dRow("DRUGPRICE"))
                        Else
                            item.SubItems.Add("-")
                        End If

                        ' กำหนดราคาทุนขายยา  
                        If IsDBNull(dRow("DRUGCOST")) = False Then
                            item.SubItems.Add(dRow("DRUGCOST"))
                        Else
                            item.SubItems.Add("-")
                        End If
                    End If
                    ' กำหนดรหัสมาตรฐานยา  
                    If IsDBNull(dRow("DIDSTD")) = False Then
                        item.SubItems.Add(dRow("DIDSTD"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' กำหนดรหัสตั้งเบิก  
                    If IsDBNull(dRow("CHARGEITEM")) = False Then
                        item.SubItems.Add(dRow("CHARGEITEM"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' กำหนดหน่วย  
                    If IsDBNull(dRow("UNIT")) = False Then
                        item.SubItems.Add(dRow("UNIT"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' Lot, expiry, remaining stock and withdraw number are added only in the "1"
                    ' case, so the visible lot columns are filled only then.
                    If dDrugStore = "1" Then
                        'Drug Stock,Drug Store
                        ' กำหนดLot NO 
                        If IsDBNull(dRow("LOT_NO")) = False Then
                            item.SubItems.Add(dRow("LOT_NO"))
                        Else
                            item.SubItems.Add("-")
                        End If

                        ' กำหนดวันหมดอายุ
                        If dRow("DATE_EXPIRED") <> "" Then
                            ' DATE_EXPIRED is read as yyyyMMdd. Its four-digit year is raised by
                            ' 543 and then parsed with the current culture, which fits a calendar
                            ' that counts Buddhist-era years. For example, year Y with month and
                            ' day MMdd is parsed as (Y+543)MMdd and shown as day, short month name
                            ' and year.
                            item.SubItems.Add(Date.ParseExact((CDbl(dRow("DATE_EXPIRED").ToString.Substring(0, 4)) + 543) & dRow("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            item.SubItems.Add("")
                        End If

                        ' กำหนดAmount คงเหลือ
                        If IsDBNull(dRow("AMOUNT_ALL")) = False Then
                            ' Remaining stock is AMOUNT_ALL minus the used amount, formatted with
                            ' thousands separators and followed by the unit name looked up from
                            ' SUB_UNIT. For example, 1250 − 250 gives "1,000" plus the unit name.
                            item.SubItems.Add((CInt(dRow("AMOUNT_ALL")) - CInt(dRow("DRUGUSED"))).ToString("#,##0") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(CStr(dRow("SUB_UNIT"))))
                        Else
                            item.SubItems.Add("-")
                        End If

                        ' กำหนดWITHDRAW_NO
                        If IsDBNull(dRow("WITHDRAW_NO")) = False Then
                            item.SubItems.Add(dRow("WITHDRAW_NO"))
                        Else
                            item.SubItems.Add("-")
                        End If
                    End If

                    ' กำหนดสีของพื้น จะได้ลายๆ
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.Ivory
                    End If

                    ' กำหนดสีให้แสดง ยาที่สถานะ "ยกเลิกใช้"
                    If dRow("STATUS") = "0" Then
                        ' Rows with STATUS "0" are tinted pink to mark them.
                        item.BackColor = Color.LightPink
                    End If

                    ' กำหนดสีของพื้น จะได้ลายๆ
                    If item.Index Mod 2 = 0 Then
                        ' This runs last, so even-index rows end up MintCream whatever the two
                        ' settings above chose. Only odd-index rows keep the pink status tint.
                        item.BackColor = Color.MintCream
                    End If
                Next

                .EndUpdate()
            End With
        Catch ex As Exception
            ' Any failure while filling the list is shown in a message box, and the form stays
            ' open.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ' กดdoubleclick แล้ว กำหนดค่า ให้ตัวแปร drug
    Private Sub ListView1Action()
        Dim i As Integer

        With ListView1
            Dim object_listview As ListViewItem

            ' If several rows are selected, each one overwrites the values in turn, so the last
            ' item in SelectedItems wins. If none is selected, the previous dLotNo and dWithdrawNo
            ' stay unchanged.
            For i = 0 To .SelectedItems.Count - 1

                object_listview = .SelectedItems(i)

                ' Index 9 is the LOT_NO column and index 12 is WITHDRAW_NO, as set up in Load.
                dLotNo = object_listview.SubItems(9).Text
                dWithdrawNo = object_listview.SubItems(12).Text
            Next
        End With
    End Sub
    Private Sub ListView1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()

        ' The selection is stored before closing, so the caller can read dLotNo and dWithdrawNo
        ' after the form is gone.
        Me.Close()
    End Sub
    Private Sub ListView1_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ' This fires on both select and deselect, so the stored lot follows the current selection
        ' as it moves. That is what lets Enter close the form without calling ListView1Action
        ' again.
        ListView1Action()
    End Sub

    Private Sub Listview1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter only closes the form. It relies on the selection handler having already
                ' stored the chosen lot.
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
