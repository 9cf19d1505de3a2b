' Builds drug purchase orders. Active drug items and their remaining stock are listed on the left.
' Double-clicking one adds a line to a second list, which holds dispensing over a chosen number of
' months, current stock, optional outstanding withdrawals, a suggested extra quantity and its
' cost. The extra-quantity cell can be edited in place. Saving writes a header row to d_drug_po_no
' and detail rows to d_drug_po, and a saved order can be reloaded or printed through an RDLC
' report. Form-level fields carry the unit cost between click and edit, and tmpUpdate switches
' saving between insert and rewrite. ListView2's row layout gains one column when CheckBox1 is
' checked, shifting every later index.
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmDrugBuy

    ''' <summary>
    ''' Next PO number, computed in Button1_Click and written to the header row before being copied
    ''' into lblRegNO.
    ''' </summary>
    Dim tmpRegis_no As String = ""
    ''' <summary>
    ''' Text returned by ChangeToThaibathWord for the current total; set by SumAll and printed as
    ''' FIELD14.
    ''' </summary>
    Dim tmpthaiMoney As String = ""
    ''' <summary>
    ''' Scratch values taken from the ListView1 row being added. tmpUpdate is a String, so False is
    ''' stored as the text "False" and converted back when compared with a Boolean. It decides
    ''' whether Button1_Click inserts a new PO or rewrites the loaded one.
    ''' </summary>
    Dim tmpDIDSTD As String = "", tmpDNAME As String = "", tmpUNIT As String = "", tmpAmount As String = "", tmpAmount2 As String = "", tmpUpdate As String = False
    ''' <summary>
    ''' tmpCOST carries a row's unit cost from Listview2Action or the double-click query into the
    ''' quantity-times-cost calculation, and is reset to "0.00" after each use. tmpThaiCOST is
    ''' filled by CheckThaimed for printing.
    ''' </summary>
    Dim tmpCOST As String = "0.00", tmpThaiCOST As String = "0.00"
    ''' <summary>
    ''' Set by Escape in TextBox2_KeyPress and read by TextBox2_LostFocus to discard the edit.
    ''' </summary>
    Dim bCancelEdit As Boolean
    ''' <summary>
    ''' Cell under the in-place editor and its row, both captured in ListView2_MouseClick and
    ''' written back in TextBox2_LostFocus.
    ''' </summary>
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    ''' <summary>
    ''' Declared As Object, so its Name and value members are resolved late-bound when printing.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Reused across prints; its tables are cleared before each new report table is added, so
    ''' Tables(0) is always the current print.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet

    ''' <summary>
    ''' Escapes text for use inside the single-quoted SQL literals built throughout the form. Label,
    ''' textbox and list values pass through it, while dates, month counts and PO numbers built by
    ''' the form are concatenated directly.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Sets up the stock list and the provider picker, fills today's date, then defers the first
    ''' stock query to Timer1 so the form can appear before the query runs.
    ''' </summary>
    Private Sub frmDrugBuy_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False
        CheckBox2.Enabled = False
        With ListView1
            ' A zero-width first column keeps the drug code as the item text, which the
            ' double-click handler reads back as SubItems(0), without showing it.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 250, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่เหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The two substrings rejoin the first 14 characters of the server timestamp, parsed as
        ' yyyyMMddHHmmss and shown as dd/MM/yyyy; for example "20240115093000" becomes
        ' "15/01/2024". Unlike the other date reads in this form, the year is not reduced here.
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) + ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Dim DsProvider As DataSet
        ' Lists active providers as "code : prefix name surname", ordered by name. ValueMember is
        ' the code, so SelectedValue can be matched against txtPROVIDER.
        DsProvider = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' With no active providers the combo stays unbound and keeps its designer contents.
        If DsProvider.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = DsProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If
        ' A 100 ms one-shot delay; the tick handler turns the timer off after its first run.
        Timer1.Enabled = True
        Timer1.Interval = 100
    End Sub

    ''' <summary>
    ''' Runs ShowData once with a wait cursor, then disables itself so later ticks never repeat the
    ''' query.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Remaining stock per drug is SUM((AMOUNT - WITHDRAWAL) * AMOUNT_UNIT) over its receipts. For
    ''' example, receipts of 10 packs with 3 withdrawn and 5 packs with none, both 12 per pack, give
    ''' 7*12 + 5*12 = 144. The LEFT JOIN keeps drugs with no receipts, and IFNULL turns their total
    ''' into 0.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        If RadioButton2.Checked = True Then
            ' RadioButton2 keeps only drugs whose stock is at or below WARNING_ALL; "+0" forces
            ' both sides into a numeric comparison. A missing warning level counts as 0, so only
            ' drugs with no stock pass for it.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,IFNULL(SUM((C.AMOUNT - C.WITHDRAWAL) * AMOUNT_UNIT),0) AS AMOUNT_IN,C.SUB_UNIT,A.WARNING_ALL,A.UNIT", _
                                          " l_drugprice A LEFT JOIN d_drug_in C ON(A.DIDSTD = C.DRUG_ID) ", _
                                          " WHERE A.STATUS = '1' GROUP BY DIDSTD  HAVING IFNULL(SUM((C.AMOUNT - C.WITHDRAWAL) * AMOUNT_UNIT),0) +0 <= IFNULL(A.WARNING_ALL,0) +0 ORDER BY DNAME")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,IFNULL(SUM((C.AMOUNT - C.WITHDRAWAL) * AMOUNT_UNIT),0) AS AMOUNT_IN,C.SUB_UNIT,A.WARNING_ALL,A.UNIT", _
                                          " l_drugprice A LEFT JOIN d_drug_in C ON(A.DIDSTD = C.DRUG_ID) ", _
                                          " WHERE A.STATUS = '1' GROUP BY DIDSTD  ORDER BY DNAME")

        End If
        ' An empty result clears the list, so an old listing never stays on screen under a "0"
        ' count.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from a ShowData result: code as item text, then name, remaining amount
    ''' and unit name. Any exception is reported in a message box instead of propagating.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim rData() As String = Nothing
        Dim dr As DataRow
        Dim strDate As String = ""
        Dim lvItems As ListViewItem
        Dim i As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                lvItems = ListView1.Items.Add(dr.Item("DIDSTD"))
                If Not IsDBNull(dr.Item("DNAME")) Then
                    lvItems.SubItems.Add(dr.Item("DNAME"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("AMOUNT_IN")) Then
                    ' Formatted with thousands separators (1234 becomes "1,234"); the double-click
                    ' handler converts this text back with CInt.
                    lvItems.SubItems.Add(CDbl(dr.Item("AMOUNT_IN")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("0")
                End If
                If Not IsDBNull(dr.Item("SUB_UNIT")) Then
                    ' The unit name is looked up from SUB_UNIT first and falls back to UNIT; with
                    ' neither present the cell is blank.
                    lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr.Item("SUB_UNIT")))
                ElseIf Not IsDBNull(dr.Item("UNIT")) Then
                    lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr.Item("UNIT")))
                Else
                    lvItems.SubItems.Add("")
                End If

                ' Shades every even-indexed row (0, 2, 4…) to stripe the list.
                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If
            Next i
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1Action()

    End Sub
    ''' <summary>
    ''' Appends one order line for the double-clicked drug. Resulting subitems are 0 sequence, 1
    ''' code, 2 name, 3 unit, 4 cost, 5 usage, 6 stock, then outside stock when CheckBox1 is
    ''' checked, then extra quantity and total cost. So the extra quantity sits at 7 and the total
    ''' at 8, or at 8 and 9 with CheckBox1. The edit handler, SumAll, saving and printing all depend
    ''' on these positions.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick
        Dim ds As DataSet
        Dim item As ListViewItem
        Dim strDate As String = "", strday As String = ""
        Dim lvItems As ListViewItem
        Dim Num As String = "1"

        ' Both amounts start at 0 so that a drug with no outstanding withdrawals, or CheckBox1
        ' off, adds nothing to stock.
        tmpAmount = 0
        tmpAmount2 = 0
        ' With several rows selected, the last one visited is the one added.
        For Each item In ListView1.SelectedItems
            tmpDIDSTD = item.SubItems(0).Text
            tmpDNAME = item.SubItems(1).Text
            tmpUNIT = item.SubItems(3).Text
            tmpAmount = CInt(item.SubItems(2).Text).ToString("#,##0")
        Next
        ' Leaves Num at the current row count plus one, for example 4 when three rows exist, or
        ' "1" for an empty list.
        For i = 0 To ListView2.Items.Count - 1
            Num = i + 2
        Next
        ' Builds yyyyMMdd from the server date with 543 subtracted from the year, for example
        ' "25670315…" gives "20240315". This is the upper bound of the usage window.
        strDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim dtDate As Date
        dtDate = Date.ParseExact(strDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
        ' The lower bound is NumericUpDown1 months earlier; for example "20240315" with 2 months
        ' gives "20240115". The value round-trips through a string before being reformatted as
        ' yyyyMMdd, and both bounds are inclusive.
        strday = dtDate.AddMonths(Convert.ToInt32(-NumericUpDown1.Value))
        dtDate = strday
        strday = dtDate.ToString("yyyyMMdd")
        'ค่าเฉลี่ยการใช้
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIDSTD,IFNULL(A.DRUGCOST,0) AS DRUGCOST,IFNULL(A.DRUGPRICE,0) AS DRUGPRICE,SUM(B.AMOUNT+0) AS m_AMOUNT", _
                                       " l_drugprice A LEFT JOIN m_drug_opd B ON(A.DIDSTD = B.DIDSTD) ", _
                                       " WHERE A.DIDSTD = '" & SqlText(tmpDIDSTD) & "' AND (DATE_SERV >= '" & strday & "' AND DATE_SERV <= '" & strDate & "') GROUP BY A.DIDSTD")
        ' Because DATE_SERV is filtered in WHERE, a drug with no dispensing in the window returns
        ' no row, and the line keeps cost "0.00" and usage "0".
        Dim tmpDrugprice As String = ""
        Dim tmpAverage As String = "0"
        If ds.Tables(0).Rows.Count > 0 Then
            tmpCOST = CDbl(ds.Tables(0).Rows(0).Item("DRUGCOST")).ToString("0.00")
            tmpDrugprice = CDbl(ds.Tables(0).Rows(0).Item("DRUGPRICE")).ToString("0.00")
            If chkAV.Checked = False Then
                tmpAverage = CInt(ds.Tables(0).Rows(0).Item("m_AMOUNT")).ToString("#,##0")
            Else
                ' With averaging on, the total is divided by the month count and rounded by CInt;
                ' for example 50 over 3 months gives 16.67, which becomes 17.
                tmpAverage = CInt(CInt(ds.Tables(0).Rows(0).Item("m_AMOUNT")) / Convert.ToInt32(NumericUpDown1.Value)).ToString("#,##0")
            End If
        End If
        ' Outside stock is the drug's outstanding withdrawals, SUM(AMOUNT_ALL - USED); it is added
        ' to the line only when CheckBox1 is checked.
        If CheckBox1.Checked = True Then
            Dim DsDRUGOUT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL - USED) AS C_AMOUNT", " d_drug_withdraw ", " WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "' GROUP BY DRUG_ID")
            If DsDRUGOUT.Tables(0).Rows.Count > 0 Then
                tmpAmount2 = CInt(DsDRUGOUT.Tables(0).Rows(0).Item("C_AMOUNT"))
            End If
        End If


        ' Turning off UseItemStyleForSubItems lets the per-subitem BackColor calls below take
        ' effect.
        lvItems = New ListViewItem()
        lvItems.UseItemStyleForSubItems = False
        lvItems.Text = Num
        lvItems.SubItems.Add(tmpDIDSTD)
        lvItems.SubItems.Add(tmpDNAME)
        lvItems.SubItems.Add(tmpUNIT)
        lvItems.SubItems.Add(tmpCOST)
        lvItems.SubItems.Add(tmpAverage)
        lvItems.SubItems.Add(tmpAmount)
        If CheckBox1.Checked = True Then
            lvItems.SubItems.Add(tmpAmount2)
        End If
        ' The gate compares one average against stock plus outside stock, while the amount
        ' multiplies the average by NumericUpDown2. For example, average 30, stock 20, no outside
        ' stock and factor 2 give 30 - 20 = 10 > 0, so the amount is 60 - 20 = 40. With stock 40
        ' the gate fails and "0" is added.
        If CheckBox2.Checked = True Then
            If CInt(tmpAverage) - (CInt(tmpAmount) + CInt(tmpAmount2)) > 0 Then
                lvItems.SubItems.Add(Convert.ToInt32((CInt(tmpAverage) * NumericUpDown2.Value) - (CInt(tmpAmount) + CInt(tmpAmount2))).ToString("#,##0"))
            Else
                lvItems.SubItems.Add("0")
            End If
        Else
            lvItems.SubItems.Add("0")
        End If
        If CheckBox2.Checked = True Then
            If CInt(tmpAverage) - (CInt(tmpAmount) + CInt(tmpAmount2)) > 0 Then
                ' Cost of the suggested quantity, for example 2.50 * 40 = "100.00". It is computed
                ' the same way as the amount above, with the rounded multiplied average.
                lvItems.SubItems.Add(CDbl(tmpCOST * (CInt(CDbl(tmpAverage) * NumericUpDown2.Value) - (CInt(tmpAmount) + CInt(tmpAmount2)))).ToString("#,##0.00"))
            Else
                lvItems.SubItems.Add("0.00")
            End If
        Else
            lvItems.SubItems.Add("0.00")
        End If
        ListView2.Items.Add(lvItems)

        ' Only the newly added line is shaded here. Subitem 9 exists only when CheckBox1 added the
        ' outside-stock column.
        For i = 0 To ListView2.Items.Count - 1
            If lvItems.Index Mod 2 = 0 Then
                lvItems.BackColor = Color.Honeydew
                lvItems.SubItems(0).BackColor = Color.Honeydew
                lvItems.SubItems(1).BackColor = Color.Honeydew
                lvItems.SubItems(2).BackColor = Color.Honeydew
                lvItems.SubItems(3).BackColor = Color.Honeydew
                lvItems.SubItems(4).BackColor = Color.Honeydew
                lvItems.SubItems(5).BackColor = Color.Honeydew
                lvItems.SubItems(6).BackColor = Color.Honeydew
                lvItems.SubItems(7).BackColor = Color.Honeydew
                lvItems.SubItems(8).BackColor = Color.Honeydew
                If CheckBox1.Checked = True Then
                    lvItems.SubItems(9).BackColor = Color.Honeydew
                End If
            End If
        Next
        ' Resets the carried cost so a later edit does not reuse this drug's price.
        tmpCOST = "0.00"
    End Sub

    ''' <summary>
    ''' Removes every selected line. It walks backwards so removals do not shift rows not yet
    ''' checked; sequence numbers in column 0 are left as they were.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView2.DoubleClick
        For indx As Integer = ListView2.Items.Count - 1 To 0 Step -1
            If ListView2.Items(indx).Selected Then
                ListView2.Items.RemoveAt(indx)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the unit cost (subitem 4) of the selected line into tmpCOST, for use when the edited
    ''' quantity is committed in TextBox2_LostFocus.
    ''' </summary>
    Private Sub Listview2Action()
        Dim item As ListViewItem
        For i = 0 To ListView2.SelectedItems.Count - 1
            item = ListView2.SelectedItems(i)
            tmpCOST = item.SubItems(4).Text
        Next
    End Sub
    ''' <summary>
    ''' Opens TextBox2 over the extra-quantity cell only, index 7 normally or 8 when CheckBox1 adds
    ''' a column; clicks elsewhere exit. Subitem bounds are relative to the list, so ListView2's
    ''' Left and Top are added to place the box in the container's coordinates, with a 2-pixel
    ''' inset.
    ''' </summary>
    Private Sub ListView2_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseClick
        Listview2Action()
        CurrentItem = ListView2.GetItemAt(e.X, e.Y)
        If CurrentItem Is Nothing Then Exit Sub

        ' Get the subitem clicked.
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)

        ' Make sure the subitem is editable.
        Dim subitem_index As Integer = _
            CurrentItem.SubItems.IndexOf(CurrentSB)
        ' These index checks must match the row layout built in ListView1_DoubleClick and
        ' DisplayData2.
        If CheckBox1.Checked = False Then
            Select Case subitem_index
                Case 7
                Case Else : Exit Sub
            End Select
        Else
            Select Case subitem_index
                Case 8
                Case Else : Exit Sub
            End Select
        End If

        ' Calculate the textbox's bounds.
        Dim x As Integer = CurrentSB.Bounds.Left + 2
        Dim width As Integer = CurrentSB.Bounds.Width

        ' Make the textbox, position it, and display it.
        TextBox2.Visible = True
        TextBox2.Text = CurrentSB.Text
        TextBox2.SetBounds(x + ListView2.Left, _
                          CurrentSB.Bounds.Top + ListView2.Top, _
                          width, CurrentSB.Bounds.Height)
        TextBox2.Focus()

        'Select the text.
        TextBox2.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter accepts the value only if CInt can parse it, reformatting it as "#,##0"; otherwise a
    ''' message is shown and the text stays selected for correction. Escape marks the edit
    ''' cancelled. Either way, hiding the box moves focus, which triggers TextBox2_LostFocus where
    ''' the value is written or discarded.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr    ' RETURN key
                Try
                    TextBox2.Text = CInt(TextBox2.Text).ToString("#,##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TextBox2.SelectAll()
                    Exit Sub
                End Try
                bCancelEdit = False
                e.Handled = True
                TextBox2.Hide()
            Case Chr(27)    ' CANCEL key
                bCancelEdit = True
                e.Handled = True
                TextBox2.Hide()
        End Select
    End Sub

    ''' <summary>
    ''' Commits the edit: writes the text into the captured cell, then sets subitem 8 to quantity
    ''' times tmpCOST (for example 40 * 2.50 = "100.00") and recalculates the grand total. A
    ''' cancelled edit only clears the flag for next time.
    ''' </summary>
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        If Not bCancelEdit Then
            CurrentSB.Text = TextBox2.Text
            Dim strDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            If Not bCancelEdit Then
                CurrentItem.SubItems(8).Text = (CInt(TextBox2.Text) * tmpCOST).ToString("#,##0.00")
                tmpCOST = "0.00"
                SumAll()
            Else
                bCancelEdit = False
            End If
        Else
            bCancelEdit = False
        End If
        ' Returns focus to the list so the editor stays hidden until the next click.
        ListView2.Focus()
    End Sub

    ''' <summary>
    ''' Saves the order. A provider code is required. The first save creates a new PO header and its
    ''' lines; later saves of the same PO update the header, delete its lines and insert the list
    ''' again, so the list is always the full set of lines.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ds As DataSet
        Dim strDate As String = ""
        Dim MyDAY As Date
        Dim strMONTH As String
        Dim FROM_AUTO As String
        Dim FROM_AV As String
        Dim FROM_MORE As String
        Dim strUPDATE As String

        If txtPROVIDER.Text = "" Then
            MessageBox.Show("เลือกผู้เบิกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The next PO number is the PO of the first returned row plus one, for example 41 gives
        ' "42"; an empty table gives "1".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(PO+0) AS PO", " d_drug_po_no ", " GROUP BY PO ORDER BY PO DESC LIMIT 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpRegis_no = CInt(ds.Tables(0).Rows(0).Item("PO") + 1).ToString
        Else
            tmpRegis_no = "1"
        End If

        ' txtDATE_SERV is parsed with the current culture, formatted as yyyyMMdd and has 543
        ' subtracted from the year, for example "25670115" becomes "20240115".
        MyDAY = CDate(txtDATE_SERV.Text)
        strDate = MyDAY.ToString("yyyyMMdd")
        strDate = CDbl(strDate.ToString.Substring(0, 4)) - 543 & strDate.ToString.Substring(4, 4)
        strMONTH = NumericUpDown1.Value.ToString
        FROM_AV = ""
        FROM_MORE = ""
        FROM_AUTO = ""
        ' Each flag is stored as "1" or "", so ShowProvider can restore the checkboxes when the PO
        ' is reloaded.
        If chkAV.Checked = True Then
            FROM_AV = "1"
        End If
        If CheckBox1.Checked = True Then
            FROM_MORE = "1"
        End If
        If CheckBox2.Checked = True Then
            FROM_AUTO = "1"
        End If

        ' First save: inserts the header with a timestamp built the same way, shows the new
        ' number, then sets tmpUpdate so pressing save again rewrites this PO instead of creating
        ' another.
        If tmpUpdate = False Then
            strUPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_po_no (PO,DATE_PO,USER_REC,D_UPDATE,PROVIDER,NUm_MONTH,AV,DRUG_OUT,AMOUNTAUTO)", "'" & tmpRegis_no & "','" & strDate & "','" & SqlText(vUSERID) & "','" & strUPDATE & "','" & SqlText(txtPROVIDER.Text) & "','" & strMONTH & "','" & FROM_AV & "','" & FROM_MORE & "','" & FROM_AUTO & "'")
            lblRegNO.Text = tmpRegis_no
            tmpUpdate = True
            For i = 0 To ListView2.Items.Count - 1
                If CheckBox2.Checked = True Then
                    ' This branch reads ten subitems: WITHDRAW from 8, TOTAL_COST from 9 and
                    ' DRUG_OUT from 7, the layout produced when the outside-stock column is
                    ' present.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_po (PO_NO,DIDSTD,DNAME,UNIT,COST,USED,AMOUNT,WITHDRAW,TOTAL_COST,DRUG_OUT)", "'" & SqlText(lblRegNO.Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(1).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(2).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(3).Text) & "','" & CDbl(ListView2.Items(i).SubItems.Item(4).Text).ToString("0.00") & "','" & CInt(ListView2.Items(i).SubItems.Item(5).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(6).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(8).Text).ToString("0") & "','" & CDbl(ListView2.Items(i).SubItems.Item(9).Text).ToString("0.00") & "','" & CInt(ListView2.Items(i).SubItems.Item(7).Text).ToString("0") & "'")
                Else
                    ' Nine-subitem layout: WITHDRAW from 7 and TOTAL_COST from 8, with no DRUG_OUT
                    ' column.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_po (PO_NO,DIDSTD,DNAME,UNIT,COST,USED,AMOUNT,WITHDRAW,TOTAL_COST)", "'" & SqlText(lblRegNO.Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(1).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(2).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(3).Text) & "','" & CDbl(ListView2.Items(i).SubItems.Item(4).Text).ToString("0.00") & "','" & CInt(ListView2.Items(i).SubItems.Item(5).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(6).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(7).Text).ToString("0") & "','" & CDbl(ListView2.Items(i).SubItems.Item(8).Text).ToString("0.00") & "'")
                End If
            Next
        Else
            'แก้ไขหัว
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_po_no", " DATE_PO = '" & strDate & "',PROVIDER = '" & SqlText(txtPROVIDER.Text) & "'", " PO = '" & SqlText(lblRegNO.Text) & "'")
            'ลบย่อย
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_po", " WHERE PO_NO = '" & SqlText(lblRegNO.Text) & "'")
            ' Rewrite path: only DATE_PO and PROVIDER are updated in the header, and all existing
            ' lines for the PO have already been deleted before this loop reinserts them.
            For i = 0 To ListView2.Items.Count - 1
                If CheckBox2.Checked = True Then
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_po (PO_NO,DIDSTD,DNAME,UNIT,COST,USED,AMOUNT,WITHDRAW,TOTAL_COST,DRUG_OUT)", "'" & SqlText(lblRegNO.Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(1).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(2).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(3).Text) & "','" & CDbl(ListView2.Items(i).SubItems.Item(4).Text).ToString("0.00") & "','" & CInt(ListView2.Items(i).SubItems.Item(5).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(6).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(8).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(9).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(7).Text).ToString("0") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_po (PO_NO,DIDSTD,DNAME,UNIT,COST,USED,AMOUNT,WITHDRAW,TOTAL_COST)", "'" & SqlText(lblRegNO.Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(1).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(2).Text) & "','" & SqlText(ListView2.Items(i).SubItems.Item(3).Text) & "','" & CDbl(ListView2.Items(i).SubItems.Item(4).Text).ToString("0.00") & "','" & CInt(ListView2.Items(i).SubItems.Item(5).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(6).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(7).Text).ToString("0") & "','" & CInt(ListView2.Items(i).SubItems.Item(8).Text).ToString("0") & "'")
                End If
            Next
        End If
        ' Printing is enabled only after a save, because CheckThaimed reads the saved d_drug_po
        ' rows.
        cmdPrint.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts a new order: clears the PO number and lines and resets the date. tmpUpdate is cleared
    ''' so the next save inserts a new PO.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        tmpUpdate = False
        lblRegNO.Text = ""
        ListView2.Items.Clear()
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) + ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Reloads the stock list whenever the low-stock filter choice changes.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        ShowData()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Prints the saved PO. CheckThaimed runs first to fill tmpThaiCOST. The report table has 19
    ''' string columns, FIELD1 to FIELD19, bound by name; the variable names do not describe their
    ''' content. Each order line becomes one row, and the heading, signature and total fields are
    ''' repeated on every row.
    ''' </summary>
    Private Sub cmdPrint_Click_1(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Call CheckThaimed()

        Dim dt As New DataTable
        dt.Clear()
        Dim clDepartment As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim clDateservice As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim clRoad As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim clSNAME As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim clType As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim clMobile As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim clProvice As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim clAmphur As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim clTambon As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim clTName As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim clNAME As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim clSBP As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim clDBP As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim clPRICE As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim clPHONE As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim clID_A As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim clDATE_BIRTH As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim clDATE_IN_BP As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim clAGE As New DataColumn("FIELD19", Type.GetType("System.String"))
        dt.Columns.Add(clDepartment)
        dt.Columns.Add(clDateservice)
        dt.Columns.Add(clRoad)
        dt.Columns.Add(clSNAME)
        dt.Columns.Add(clType)
        dt.Columns.Add(clMobile)
        dt.Columns.Add(clProvice)
        dt.Columns.Add(clAmphur)
        dt.Columns.Add(clTambon)
        dt.Columns.Add(clTName)
        dt.Columns.Add(clNAME)
        dt.Columns.Add(clSBP)
        dt.Columns.Add(clDBP)
        dt.Columns.Add(clPRICE)
        dt.Columns.Add(clPHONE)
        dt.Columns.Add(clID_A)
        dt.Columns.Add(clDATE_BIRTH)
        dt.Columns.Add(clDATE_IN_BP)
        dt.Columns.Add(clAGE)

        Dim dr As DataRow
        For R = 0 To ListView2.Items.Count - 1
            ' Clears the previous print's table so the table added after the loop is Tables(0).
            dsRpt.Tables.Clear()
            dr = dt.NewRow()
            ' The unit name has one abbreviation replaced by its full wording.
            dr("FIELD1") = "หน่วยงานที่เบิก : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            dr("FIELD2") = ListView2.Items(R).SubItems(0).Text
            ' Both branches copy subitems 2 to 8 into FIELD4 to FIELD10; the CheckBox2 branch also
            ' copies subitem 9 into FIELD19.
            If CheckBox2.Checked = False Then
                dr("FIELD4") = ListView2.Items(R).SubItems(2).Text
                dr("FIELD5") = ListView2.Items(R).SubItems(3).Text
                dr("FIELD6") = ListView2.Items(R).SubItems(4).Text
                dr("FIELD7") = ListView2.Items(R).SubItems(5).Text
                dr("FIELD8") = ListView2.Items(R).SubItems(6).Text
                dr("FIELD9") = ListView2.Items(R).SubItems(7).Text
                dr("FIELD10") = ListView2.Items(R).SubItems(8).Text
            Else
                dr("FIELD4") = ListView2.Items(R).SubItems(2).Text
                dr("FIELD5") = ListView2.Items(R).SubItems(3).Text
                dr("FIELD6") = ListView2.Items(R).SubItems(4).Text
                dr("FIELD7") = ListView2.Items(R).SubItems(5).Text
                dr("FIELD8") = ListView2.Items(R).SubItems(6).Text
                dr("FIELD9") = ListView2.Items(R).SubItems(7).Text
                dr("FIELD10") = ListView2.Items(R).SubItems(8).Text
                dr("FIELD19") = ListView2.Items(R).SubItems(9).Text
            End If
            dr("FIELD11") = "เลขที่ PO : " & lblRegNO.Text
            ' Month name and year follow the current culture's calendar and language.
            dr("FIELD12") = "รอบเบิกประจำเดือน : " & CDate(txtDATE_SERV.Text).ToString("MMMM yyyy")
            dr("FIELD13") = "วันที่ : " & CDate(txtDATE_SERV.Text).ToString("d MMMM yy")
            dr("FIELD14") = tmpthaiMoney
            dr("FIELD15") = "ลงชื่อผู้เบิก............................................................................" & vbCrLf & "                  (" & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & ")" & vbCrLf & " ตำแหน่ง " & ClsBusiness.Lc_Business.SELECT_NAME_POSITION(txtPROVIDER.Text) & vbCrLf & "            วันที่ "
            dr("FIELD16") = tmpThaiCOST
            ' Share of the total, with both amounts rounded by CInt; for example 250.40 of 1000.00
            ' gives 250 * 100 / 1000, shown as "25.00".
            dr("FIELD17") = "คิดเป็นร้อยละ   " & CDbl((CInt(tmpThaiCOST) * 100) / CInt(lblSumPayAll.Text)).ToString("0.00") & " ของมูลค่าเวชภัณฑ์ที่เบิกทั้งหมด"
            If chkAV.Checked = False Then
                dr("FIELD18") = "การใช้ใน " & NumericUpDown1.Value.ToString & " เดือน"
            Else
                dr("FIELD18") = "การใช้เฉลี่ย " & NumericUpDown1.Value.ToString & " เดือน"
            End If

            dt.Rows.Add(dr)
        Next

        dsRpt.Tables.Add(dt)
        Dim Report As frmReportView = New frmReportView
        Dim ProductIDparam = New ReportParameter("RateId")
        ' CheckBox2 selects the second report layout, the one that receives FIELD19.
        If CheckBox2.Checked = False Then
            Report.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugBuy.rdlc"
        Else
            Report.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugBuy2.rdlc"
        End If

        ' add datasource and datasource name (DataSetX) here
        Report.ReportViewer1.LocalReport.DataSources.Clear()

        ' The name must match the dataset name the RDLC file expects, or the report finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        Report.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the report is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        Report.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmDrugPO modally; afterwards the PO number is read from dRegisNO. The header must
    ''' load before the lines, because ShowProvider sets CheckBox1, which DisplayData2 uses to
    ''' decide whether to add the outside-stock subitem. dRegisNO is cleared afterwards so a later
    ''' search starts empty.
    ''' </summary>
    Private Sub cmdSerachRegNo_Click(sender As Object, e As EventArgs) Handles cmdSerachRegNo.Click
        Dim frmSearch As New frmDrugPO
        frmSearch.ShowDialog()

        lblRegNO.Text = dRegisNO
        Call ShowProvider()
        Call ShowData2()
        dRegisNO = ""
    End Sub

    ''' <summary>
    ''' Restores the saved settings for lblRegNO's PO. Months default to 2 when none was stored, and
    ''' CheckBox2 is enabled only when averaging was on. Checked values set in code do not raise the
    ''' Click handlers that normally rebuild the columns, so the column set is rebuilt here. An
    ''' unknown PO clears the provider box.
    ''' </summary>
    Private Sub ShowProvider()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,IFNULL(NUm_MONTH,'') NUm_MONTH,IFNULL(AV,'') AS AV,IFNULL(DRUG_OUT,'') AS DRUG_OUT,IFNULL(AMOUNTAUTO,'') AS AMOUNTAUTO", " d_drug_po_no ", " WHERE PO = '" & SqlText(lblRegNO.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
            If ds.Tables(0).Rows(0).Item("NUm_MONTH") <> "" Then
                NumericUpDown1.Value = CInt(ds.Tables(0).Rows(0).Item("NUm_MONTH"))
            Else
                NumericUpDown1.Value = 2
            End If
            If ds.Tables(0).Rows(0).Item("AV") = "1" Then
                chkAV.Checked = True
                CheckBox2.Enabled = True
            Else
                chkAV.Checked = False
                CheckBox2.Enabled = False
                CheckBox2.Checked = False
            End If
            If ds.Tables(0).Rows(0).Item("DRUG_OUT") = "1" Then
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
            End If
            If ds.Tables(0).Rows(0).Item("AMOUNTAUTO") = "1" Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If

            'สร้างตาราง
            ListView2.Columns.Clear()
            With ListView2
                .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
                .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
                .Columns.Add("รายการยา/เวชภัณฑ์", 250, HorizontalAlignment.Left)
                .Columns.Add("หน่วยนับ", 100, HorizontalAlignment.Center)
                .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
                If chkAV.Checked = False Then
                    .Columns.Add("การใช้ " & NumericUpDown1.Value.ToString & " เดือน", 100, HorizontalAlignment.Right)
                Else
                    .Columns.Add("การใช้เฉลี่ย " & NumericUpDown1.Value.ToString & " เดือน", 120, HorizontalAlignment.Right)
                End If
                If CheckBox1.Checked = True Then
                    .Columns.Add("เหลือคลังใน", 100, HorizontalAlignment.Right)
                    .Columns.Add("เหลือคลังนอก", 100, HorizontalAlignment.Right)
                Else
                    .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
                End If

                .Columns.Add("เบิกเพิ่ม", 100, HorizontalAlignment.Right)
                .Columns.Add("ราคาทุนรวม", 100, HorizontalAlignment.Right)
            End With
            ListView2.View = View.Details
        Else
            txtPROVIDER.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Sums TOTAL_COST of the saved lines whose drug code starts with "4" and also exists in
    ''' l_drugprice. No matching rows, or a NULL sum, give "0.00".
    ''' </summary>
    Private Sub CheckThaimed()
        Dim dsMT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(TOTAL_COST) AS SUm_THAI", " d_drug_po A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD) ", " WHERE PO_NO = '" & SqlText(lblRegNO.Text) & "' AND A.DIDSTD LIKE '4%' GROUP BY PO_NO ")
        If dsMT.Tables(0).Rows.Count > 0 Then
            If IsDBNull(dsMT.Tables(0).Rows(0).Item("SUm_THAI")) Then
                tmpThaiCOST = "0.00"
            Else
                tmpThaiCOST = dsMT.Tables(0).Rows(0).Item("SUm_THAI")
            End If
        Else
            tmpThaiCOST = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Loads the saved lines of lblRegNO's PO. When lines are found it enables printing, totals
    ''' them and sets tmpUpdate so saving rewrites this PO; when none exist the list is cleared and
    ''' the next save inserts.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_po ", " WHERE PO_NO = '" & SqlText(lblRegNO.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            cmdPrint.Enabled = True
            Call SumAll()
            tmpUpdate = True
        Else
            cmdPrint.Enabled = False
            ListView2.Items.Clear()
            tmpUpdate = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView2 from saved lines in the same subitem order ListView1_DoubleClick uses,
    ''' numbering rows from 1. The DRUG_OUT subitem is added only when CheckBox1 is checked. NULL
    ''' fields become empty text, which later CInt or CDbl reads in saving and totalling cannot
    ''' convert.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim rData() As String = Nothing
        Dim dr As DataRow
        Dim strDate As String = ""
        Dim lvItems As ListViewItem
        Dim i As Integer
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                strDate = CStr(i + 1)
                lvItems = ListView2.Items.Add(strDate)

                If Not IsDBNull(dr.Item("DIDSTD")) Then
                    lvItems.SubItems.Add(dr.Item("DIDSTD"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DNAME")) Then
                    lvItems.SubItems.Add(dr.Item("DNAME"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("UNIT")) Then
                    lvItems.SubItems.Add(dr.Item("UNIT"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("COST")) Then
                    lvItems.SubItems.Add(CDbl(dr.Item("COST")).ToString("0.00"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("USED")) Then
                    lvItems.SubItems.Add(CInt(dr.Item("USED")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("AMOUNT")) Then
                    lvItems.SubItems.Add(CInt(dr.Item("AMOUNT")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If CheckBox1.Checked = True Then
                    If Not IsDBNull(dr.Item("DRUG_OUT")) Then
                        lvItems.SubItems.Add(CInt(dr.Item("DRUG_OUT")).ToString("#,##0"))
                    Else
                        lvItems.SubItems.Add("")
                    End If
                End If
                If Not IsDBNull(dr.Item("WITHDRAW")) Then
                    lvItems.SubItems.Add(CInt(dr.Item("WITHDRAW")).ToString("#,##0"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("TOTAL_COST")) Then
                    ' TOTAL_COST passes through CInt before formatting, so it is shown rounded to
                    ' whole units, for example 100.4 becomes "100.00".
                    lvItems.SubItems.Add(CInt(dr.Item("TOTAL_COST")).ToString("#,##0.00"))
                Else
                    lvItems.SubItems.Add("")
                End If

                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If
            Next i
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds subitem 8 of every line, for example "100.00" and "1,250.50" give 1350.5. The total is
    ''' shown without separators as "1350.50", and the text from ChangeToThaibathWord is kept for
    ''' the report.
    ''' </summary>
    Private Sub SumAll()
        Dim dSum As Double = 0
        For i = 0 To ListView2.Items.Count - 1
            dSum += CDbl(ListView2.Items(i).SubItems(8).Text)
        Next i
        lblSumPayAll.Text = dSum.ToString("0.00")
        tmpthaiMoney = ClsBusinessEntity.Lc_BusinessEntity.ChangeToThaibathWord(lblSumPayAll.Text)
    End Sub

    ''' <summary>
    ''' On Enter, a code accepted by CheckPROVIDER selects the matching provider in the combo;
    ''' otherwise an error is shown and the text selected. Exceptions are swallowed.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the same validation when focus leaves the box, so a typed code is checked even
    ''' without pressing Enter.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(txtPROVIDER.Text) Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on user selection, so setting SelectedValue from the
    ''' text box does not loop back into it.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Rebuilds the ListView2 headers so the usage column shows the new month count. Existing lines
    ''' are kept, along with values computed for the old count.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        'สร้างตาราง
        ListView2.Columns.Clear()
        With ListView2
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 250, HorizontalAlignment.Left)
            .Columns.Add("หน่วยนับ", 100, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            If chkAV.Checked = False Then
                .Columns.Add("การใช้ " & NumericUpDown1.Value.ToString & " เดือน", 100, HorizontalAlignment.Right)
            Else
                .Columns.Add("การใช้เฉลี่ย " & NumericUpDown1.Value.ToString & " เดือน", 120, HorizontalAlignment.Right)
            End If
            If CheckBox1.Checked = True Then
                .Columns.Add("เหลือคลังใน", 100, HorizontalAlignment.Right)
                .Columns.Add("เหลือคลังนอก", 100, HorizontalAlignment.Right)
            Else
                .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            End If

            .Columns.Add("เบิกเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุนรวม", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' Averaging and the automatic extra-quantity option go together: turning averaging off also
    ''' disables and unchecks CheckBox2. The headers are then rebuilt to match.
    ''' </summary>
    Private Sub chkAV_Click(sender As Object, e As EventArgs) Handles chkAV.Click
        'สร้างตาราง
        ListView2.Columns.Clear()
        With ListView2
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 250, HorizontalAlignment.Left)
            .Columns.Add("หน่วยนับ", 100, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            If chkAV.Checked = False Then
                CheckBox2.Enabled = False
                CheckBox2.Checked = False
                .Columns.Add("การใช้ " & NumericUpDown1.Value.ToString & " เดือน", 100, HorizontalAlignment.Right)
            Else
                CheckBox2.Enabled = True
                .Columns.Add("การใช้เฉลี่ย " & NumericUpDown1.Value.ToString & " เดือน", 120, HorizontalAlignment.Right)
            End If
            If CheckBox1.Checked = True Then
                .Columns.Add("เหลือคลังใน", 100, HorizontalAlignment.Right)
                .Columns.Add("เหลือคลังนอก", 100, HorizontalAlignment.Right)
            Else
                .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            End If

            .Columns.Add("เบิกเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุนรวม", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' Toggling the outside-stock column changes how many subitems each line has, so all lines are
    ''' cleared before the headers are rebuilt.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        'สร้างตาราง
        ListView2.Columns.Clear()
        ListView2.Items.Clear()
        TextBox2.Text = "0"
        TextBox2.Visible = True
        With ListView2
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 250, HorizontalAlignment.Left)
            .Columns.Add("หน่วยนับ", 100, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            If chkAV.Checked = False Then
                .Columns.Add("การใช้ " & NumericUpDown1.Value.ToString & " เดือน", 100, HorizontalAlignment.Right)
            Else
                .Columns.Add("การใช้เฉลี่ย " & NumericUpDown1.Value.ToString & " เดือน", 120, HorizontalAlignment.Right)
            End If
            If CheckBox1.Checked = True Then
                .Columns.Add("เหลือคลังใน", 100, HorizontalAlignment.Right)
                .Columns.Add("เหลือคลังนอก", 100, HorizontalAlignment.Right)
            Else
                .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            End If

            .Columns.Add("เบิกเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุนรวม", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' Copies the picker's date into txtDATE_SERV as dd/MM/yyyy on Enter; any exception is ignored.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also copies on focus loss, so a value typed without pressing Enter still reaches the text
    ''' box.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Keeps txtDATE_SERV in step with every change to the picker.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
End Class
