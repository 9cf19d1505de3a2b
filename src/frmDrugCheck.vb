''' <summary>
''' Lets a user inspect and rewrite the receipt, withdrawal, expiry and dispensing records of one
''' drug or supply item at a time. Choosing a category option fills ListView1 with the distinct
''' items received, optionally limited to the store in cboCUP. Picking an item fills ListView2 with
''' its receipts, and picking a receipt fills ListView3 with that lot's withdrawals and ListView4
''' with its expiry rows; double-clicking a withdrawal opens frmDrugUsedDetail. Selections pass
''' between handlers through form fields: tmpDIDSTD and tmpDNAME from ListView1, tmpLot and
''' tmpROWID2 from ListView2, dWithdrawNo, tmpAmountWithdraw and tmpUSED3 from ListView3, and
''' tmpUSED from the last DisplayData3 run. Buttons 1, 2, 3, 5, 6 and 7 start disabled and are
''' enabled by those selection steps, so each acts on whatever was selected last, and most writes
''' are followed by reloading the affected lists.
''' </summary>
Public Class frmDrugCheck
    Dim tmpROWID2 As String = ""
    Dim tmpROWID1 As String = ""

    ''' <summary>
    ''' Clears the selection labels and disables the buttons that need a selection, leaving Button4
    ''' enabled; the column lists built here fix the SubItems indexes that the selection handlers
    ''' read later.
    ''' </summary>
    Private Sub frmDrugCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Label1.Text = ""
        Label4.Text = ""
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Label16.Text = ""

        Dim dt As DataSet

        With ListView1
            .Columns.Add("รหัสยา", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 300, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' The zero-width ROWID column keeps the database row id in SubItems(0) without showing
            ' it; ListView2Action copies it into tmpROWID2 for Button3's delete.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่รับ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับ", 120, HorizontalAlignment.Center)
            ' Counting the hidden ROWID as index 0, this lot column is index 3, the cell
            ' ListView2Action reads as tmpLot; the order here must match the SubItems.Add order in
            ' DisplayData2.
            .Columns.Add("LOT No.", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยนับ", 60, HorizontalAlignment.Left)
            .Columns.Add("จำนวนต่อหน่วยนับ", 120, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("จำนวนทั้งหมด", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("เบิกจ่ายแล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("เบิกจ่ายจริง", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            ' ListView3Action reads index 1 as the withdrawal number, index 4 as the amount and
            ' index 6 as the used value, so inserting a column before these shifts those reads.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่เบิก", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เบิก", 120, HorizontalAlignment.Center)
            .Columns.Add("ประเภทการเบิก", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยนับ", 60, HorizontalAlignment.Left)
            .Columns.Add("ใช้แล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("จ่ายจริง", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        With ListView4
            ' ListView4_DoubleClick deletes the expiry row whose id sits in this hidden first
            ' column.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่จำหน่าย", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
        End With
        ListView4.View = View.Details
        ListView4.GridLines = True


        ' Only stores with STATUS_AF '1' are offered; their ROWID becomes SelectedValue, which
        ' ShowData compares against A.STORE_TYPE.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = dt.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no store rows the combo has no value to filter by, so both filter controls are
            ' disabled.
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each category option reloads the item list through ShowData, which reads the choice from the
    ''' Checked states rather than from the sender.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ShowData()
    End Sub
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ShowData()
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        ShowData()
    End Sub
    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Lists the items for the checked category from a join of receipts to the price table, grouped
    ''' by DRUG_ID so an item received many times appears once, ordered by DNAME, with the row count
    ''' written to Label14.
    ''' </summary>
    Private Sub ShowData()
        Dim dt As DataSet

        Dim StoreType As String = ""


        ' The store clause is placed inside the WHERE, before GROUP BY, so it limits which
        ' receipts are counted rather than filtering the grouped rows.
        If CheckBox1.Checked = True Then
            StoreType = " AND A.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
        Else
            StoreType = ""
        End If


        Cursor.Current = Cursors.WaitCursor
        ' The branches differ only in the CHARGEITEM code set, and the last one also requires
        ' DIDSTD to start with '0504'.
        If RadioButton1.Checked = True Then
            'ทั้งหมด
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME ", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE CHARGEITEM IN('04','03','17','02','05','10')  " & StoreType & " GROUP BY DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton2.Checked = True Then
            'ยา
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME ", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE  CHARGEITEM IN('04','03','17') " & StoreType & " GROUP BY DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton3.Checked = True Then
            'เวชภัณฑ์
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME ", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE  CHARGEITEM IN('02','05','10') " & StoreType & " GROUP BY DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton4.Checked = True Then
            'เวชภัณฑ์ทันตกรรม
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME  ", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE CHARGEITEM IN('05') AND SUBSTR(DIDSTD,1,4) = '0504'  " & StoreType & " GROUP BY DRUG_ID ORDER BY DNAME")

        End If

        ' On an empty result DisplayData is not called, so the old ListView1 rows are cleared
        ' here.
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData(dt)
            Label14.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Rewrites ListView1 with one row per item: DRUG_ID as the item text, read back as SubItems(0)
    ''' in ListView1Action, and DNAME as the second cell, empty when null.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr1 As String()
        arr1 = Nothing

        Dim drow As DataRow, dtable As DataTable
        Dim lvw As ListViewItem
        Dim rowno As String = ""


        Try
            ListView1.Items.Clear()
            ' BeginUpdate and EndUpdate hold off repainting while the rows are added.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)

                rowno = (i + 1).ToString

                lvw = ListView1.Items.Add(drow("DRUG_ID"))

                If IsDBNull(drow("DNAME")) = False Then
                    lvw.SubItems.Add(drow("DNAME"))
                Else
                    lvw.SubItems.Add("")
                End If

                ' Rows at even indexes (the first, third and so on) get the tint, which gives
                ' alternating shading.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Drawing.Color.MintCream
                End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The item picked in ListView1, set by ListView1Action and used by every later query and by
    ''' the confirmation texts of Button6 and Button7.
    ''' </summary>
    Dim tmpDIDSTD As String = ""
    Dim tmpDNAME As String = ""
    ''' <summary>
    ''' Records the selected item, clears ListView2 and ListView3, blanks Labels 1, 4 and 16,
    ''' disables Buttons 1, 2, 5 and 7 (which need a lot or withdrawal) and reloads the item's
    ''' receipts. Button6 is enabled here because it works on the whole item rather than on one lot.
    ''' </summary>
    Private Sub ListView1Action()

        ListView2.Items.Clear()
        ListView3.Items.Clear()

        Button1.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = True
        Button7.Enabled = False
        Label1.Text = ""
        Label4.Text = ""
        Label16.Text = ""
        Button2.Enabled = False

        Dim dt As DataSet
        Dim lvi As ListViewItem
        Dim order As String


        ' If several items are selected, the last one's values are kept; with none selected the
        ' loop is skipped and the previous item's receipts are reloaded.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            lvi = ListView1.SelectedItems(i)
            tmpDIDSTD = lvi.SubItems(0).Text
            tmpDNAME = lvi.SubItems(1).Text
        Next
        Label1.Text = tmpDNAME

        order = ""
        ' RadioButton6 sorts receipts newest first and otherwise they sort by lot number; the
        ' reloads in Button5, Button6 and Button7 repeat this choice.
        If RadioButton6.Checked = True Then
            order = "ORDER BY DATE_IN DESC"
        Else
            order = "ORDER BY LOT_NO"
        End If
        ' Receipts are inner-joined to d_input_no on REGIS_NO, so a receipt row without a matching
        ' header row is not listed.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.REGIS_NO,LOT_NO,DATE_IN,AMOUNT,UNIT,AMOUNT_UNIT,SUB_UNIT,WITHDRAWAL,A.ROWID ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' " & order & "")
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData2(dt)
            Label2.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If


    End Sub
    ''' <summary>
    ''' Click and ItemSelectionChanged both run ListView1Action, so one mouse selection can reload
    ''' the receipts more than once, each run querying afresh.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        'ยาและเวชภัณฑ์ ที่รับเข้า

        ListView1Action()

    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Rewrites ListView2 with one row per receipt of the current item. Beside the stored counts it
    ''' shows the total in base units, the withdrawn count, and the base units recorded as withdrawn
    ''' for the lot, looked up per row by one extra query. Each row is coloured by whether those
    ''' figures agree, and unit codes are shown as names via SELECT_NAME_UNIT.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arr1 As String()
        arr1 = Nothing

        Dim drow As DataRow, dtable As DataTable
        Dim lvw As ListViewItem
        Dim rowno As String = ""


        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)

                rowno = (i + 1).ToString

                lvw = ListView2.Items.Add(drow("ROWID"))

                lvw.SubItems.Add(drow("REGIS_NO"))
                ' DATE_IN must be text starting yyyyMMdd; 543 is added to the first four digits
                ' and joined to the month and day, so "20240115" becomes "25670115" before it is
                ' parsed and formatted with the current culture. Text shorter than eight
                ' characters makes Substring throw, and the Catch reports it.
                lvw.SubItems.Add(Date.ParseExact(CDbl(drow("DATE_IN").ToString.Substring(0, 4)) + 543 & drow("DATE_IN").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                If IsDBNull(drow("LOT_NO")) = False Then
                    lvw.SubItems.Add(drow("LOT_NO"))
                Else
                    ' A null lot is shown as "-", and ListView2Action then uses that text as
                    ' tmpLot in its queries.
                    lvw.SubItems.Add("-")
                End If

                lvw.SubItems.Add(CInt(drow("AMOUNT")).ToString("#,##0"))
                If IsDBNull(drow("UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                lvw.SubItems.Add(CInt(drow("AMOUNT_UNIT")).ToString("#,##0"))
                If IsDBNull(drow("SUB_UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                ' Total in base units is AMOUNT × AMOUNT_UNIT, for example 10 × 100 = 1000, shown
                ' with the SUB_UNIT name.
                lvw.SubItems.Add(CInt(CInt(drow("AMOUNT") * CInt(drow("AMOUNT_UNIT"))).ToString("#,##0")))
                If IsDBNull(drow("SUB_UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                ' WITHDRAWAL is shown with the UNIT name, as AMOUNT is, while the total and used
                ' columns use SUB_UNIT.
                lvw.SubItems.Add(CInt(drow("WITHDRAWAL")).ToString("#,##0"))
                If IsDBNull(drow("UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                Dim dt As DataSet
                ' Sums AMOUNT_ALL of this item's withdrawals in the same lot whose own STATUS_AF
                ' is '2'. GROUP BY LOT_NO returns no row when nothing matches, which the Else
                ' shows as "0"; dt is reused below for the colour test.
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL) AS USED", "d_drug_withdraw", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & drow("LOT_NO") & "' AND STATUS_AF = '2' GROUP BY LOT_NO")
                If dt.Tables(0).Rows.Count > 0 Then

                    lvw.SubItems.Add(CInt(dt.Tables(0).Rows(0)("USED")).ToString("#,##0"))

                Else
                    lvw.SubItems.Add("0")
                End If
                If IsDBNull(drow("SUB_UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If
                ' Green while AMOUNT exceeds WITHDRAWAL and yellow otherwise; the pink tests below
                ' override both. Example: AMOUNT 10, AMOUNT_UNIT 100, WITHDRAWAL 4 expects 400
                ' withdrawn, so a sum of 400 stays green and a sum of 350 turns pink.
                If CInt(drow("AMOUNT")) > CInt(drow("WITHDRAWAL")) Then
                    lvw.BackColor = Drawing.Color.LightGreen
                Else
                    lvw.BackColor = Drawing.Color.LightYellow
                End If
                If dt.Tables(0).Rows.Count > 0 Then
                    If CInt(dt.Tables(0).Rows(0)("USED")) <> CInt(drow("WITHDRAWAL") * CInt(drow("AMOUNT_UNIT"))) Then
                        lvw.BackColor = Drawing.Color.LightPink
                    End If
                Else
                    ' With no matching withdrawal rows, any positive WITHDRAWAL × AMOUNT_UNIT also
                    ' counts as a mismatch.
                    If CInt(drow("WITHDRAWAL") * CInt(drow("AMOUNT_UNIT"))) > 0 Then
                        lvw.BackColor = Drawing.Color.LightPink
                    End If
                End If

            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the selected receipt's lot and row id, then loads that lot's withdrawals into
    ''' ListView3 and its STATUS_AF '1' expiry rows into ListView4. Button5 is enabled at once,
    ''' Button3 only when no withdrawals are listed and Button1 only when an expiry row exists.
    ''' Buttons 2 and 7 are reset because they wait for a ListView3 selection.
    ''' </summary>
    Private Sub ListView2Action()
        Button2.Enabled = False
        Button7.Enabled = False

        Dim lvi As ListViewItem
        Dim dt, dta As DataSet

        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            lvi = ListView2.SelectedItems(i)
            tmpLot = lvi.SubItems(3).Text
            tmpROWID2 = lvi.SubItems(0).Text
        Next
        Label4.Text = tmpLot

        ' Label16 keeps the lot text for Button7, which builds its WHERE clause from Label16.Text
        ' rather than from tmpLot.
        Label16.Text = tmpLot
        Button5.Enabled = True

        ' Here status '2' is taken from the d_withdraw_no header, whereas DisplayData2 filters on
        ' d_drug_withdraw's own STATUS_AF, so the two lists can count different rows. Newest
        ' withdrawal first.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND B.STATUS_AF = '2' ORDER BY DATE_OUT DESC")
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData3(dt)
            Label6.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ' Button3 deletes the receipt row, so it is offered only while the lot has no listed
            ' withdrawals.
            Button3.Enabled = False
        Else
            ListView3.Items.Clear()
            Label6.Text = "จำนวน 0 รายการ"
            Button3.Enabled = True
        End If


        dta = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,AMOUNT,UNIT,D_UPDATE ", "d_drug_expire", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND STATUS_AF = '1' ORDER BY D_UPDATE DESC")
        If dta.Tables(0).Rows.Count > 0 Then
            DisplayData4(dta)
            Button1.Enabled = True
        Else
            ListView4.Items.Clear()
            Button1.Enabled = False
        End If
    End Sub
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        'การรับยาและเวชภัณฑ์
        ListView2Action()

    End Sub

    Private Sub ListView2_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged
        ListView2Action()

    End Sub
    ''' <summary>
    ''' Lot of the selected receipt, shared by every lot-level query and update below.
    ''' </summary>
    Dim tmpLot As String = ""
    ''' <summary>
    ''' Remainder of the current lot in base units (total withdrawn minus total used), set at the
    ''' end of DisplayData3 and read by Button1; it keeps its old value when the lot has no listed
    ''' withdrawals.
    ''' </summary>
    Dim tmpUSED As Integer = 0
    ''' <summary>
    ''' Used value and amount of the selected ListView3 row, set by ListView3Action; Button7 is
    ''' enabled only while the amount is larger, and Button2 only when either is zero.
    ''' </summary>
    Dim tmpUSED3 As Integer = 0
    Dim tmpAmountWithdraw As Integer = 0
    Dim dsRpt As New DataSet
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Rewrites ListView3 with one row per withdrawal of the current lot: the amount withdrawn,
    ''' USED, the remainder and the dispensing total counted from m_drug_opd, each followed by its
    ''' SUB_UNIT name. A totals row is appended last, and the lot's remainder is stored in tmpUSED
    ''' for Button1.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim arr1 As String()
        arr1 = Nothing

        Dim drow As DataRow
        Dim lvw As ListViewItem
        Dim rowno As String = ""

        Dim iAmount As Integer = 0
        Dim iWithdraw As Integer = 0
        Dim iUSED As Integer = 0

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)

                rowno = (i + 1).ToString

                lvw = ListView3.Items.Add(drow("ROWID"))

                lvw.SubItems.Add(drow("WITHDRAW_NO"))
                ' DATE_OUT gets the same conversion as DATE_IN in DisplayData2: 543 is added to
                ' the year digits before parsing.
                lvw.SubItems.Add(Date.ParseExact(CDbl(drow("DATE_OUT").ToString.Substring(0, 4)) + 543 & drow("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                ' Only codes "1" to "4" get a label; another non-null code adds no cell for this
                ' column.
                If IsDBNull(drow("TYPE_OUT")) = False Then
                    If drow("TYPE_OUT") = "1" Then
                        lvw.SubItems.Add("เข้าคลังยาภายนอก")
                    ElseIf drow("TYPE_OUT") = "2" Then
                        lvw.SubItems.Add("เบิกใช้สาธารณะ")
                    ElseIf drow("TYPE_OUT") = "3" Then
                        lvw.SubItems.Add("ให้ยืม")
                    ElseIf drow("TYPE_OUT") = "4" Then
                        lvw.SubItems.Add("เบิกคืน")
                    End If

                Else
                    lvw.SubItems.Add("")
                End If

                lvw.SubItems.Add(CInt(drow("AMOUNT_ALL")).ToString("#,##0"))
                If IsDBNull(drow("SUB_UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                lvw.SubItems.Add(CInt(drow("USED")).ToString("#,##0"))
                If IsDBNull(drow("SUB_UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                ' Remainder is AMOUNT_ALL − USED, for example 500 − 320 = 180.
                lvw.SubItems.Add(CInt(CInt(drow("AMOUNT_ALL") - CInt(drow("USED"))).ToString("#,##0")))
                If IsDBNull(drow("SUB_UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                Dim dt2 As DataSet
                ' Dispensing total is the sum of m_drug_opd AMOUNT for this item, lot and
                ' withdrawal number, skipping rows with STATUS_AF '8'; it is compared with USED
                ' below.
                dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED", "m_drug_opd", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND LOT_NO = '" & drow("LOT_NO") & "' AND WITHDRAW_NO = '" & drow("WITHDRAW_NO") & "' AND STATUS_AF <> '8' GROUP BY LOT_NO")
                If dt2.Tables(0).Rows.Count > 0 Then

                    lvw.SubItems.Add(CInt(dt2.Tables(0).Rows(0)("USED")).ToString("#,##0"))

                Else
                    lvw.SubItems.Add("0")
                End If
                If IsDBNull(drow("SUB_UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("SUB_UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                ' iAmount and iWithdraw add up AMOUNT_ALL and USED over every listed withdrawal,
                ' and iUSED adds up the dispensing totals where a total exists.
                iAmount += CInt(drow("AMOUNT_ALL"))
                iWithdraw += CInt(drow("USED"))

                If CInt(drow("AMOUNT_ALL")) > CInt(drow("USED")) Then
                    lvw.BackColor = Drawing.Color.LightGreen
                Else
                    lvw.BackColor = Drawing.Color.LightYellow
                End If

                If dt2.Tables(0).Rows.Count > 0 Then
                    ' Pink when the counted dispensing differs from the stored USED; with no
                    ' dispensing rows at all, the row keeps its green or yellow.
                    If CInt(dt2.Tables(0).Rows(0)("USED")) <> CInt(drow("USED")) Then
                        lvw.BackColor = Drawing.Color.LightPink
                    End If
                    iUSED += CInt(dt2.Tables(0).Rows(0)("USED"))
                End If
            Next
            ListView3.EndUpdate()

            ' The totals row is added after EndUpdate with an empty first cell. Its values sit in
            ' the same column positions as the withdrawal rows, with the label in the type column.
            lvw = ListView3.Items.Add("")
            lvw.SubItems.Add("")
            lvw.SubItems.Add("")
            lvw.SubItems.Add("รวม")
            lvw.SubItems.Add(iAmount.ToString("#,##0"))
            lvw.SubItems.Add("")
            lvw.SubItems.Add(iWithdraw.ToString("#,##0"))
            lvw.SubItems.Add("")
            lvw.SubItems.Add(CInt(iAmount - iWithdraw).ToString("#,##0"))
            lvw.SubItems.Add("")
            lvw.SubItems.Add(iUSED.ToString("#,##0"))


            ' Example: withdrawals of 500 and 300 with USED 500 and 100 leave tmpUSED = 800 − 600
            ' = 200.
            tmpUSED = iAmount - iWithdraw


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites ListView4 with the lot's expiry rows: the hidden ROWID, the D_UPDATE date converted
    ''' like the other dates, AMOUNT and the UNIT name.
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)
        Dim arr1 As String()
        arr1 = Nothing

        Dim drow As DataRow
        Dim lvw As ListViewItem
        Dim rowno As String = ""

        Dim iAmount As Integer = 0
        Dim iWithdraw As Integer = 0
        Dim iUSED As Integer = 0

        Try
            ListView4.Items.Clear()
            ListView4.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)

                rowno = (i + 1).ToString

                lvw = ListView4.Items.Add(drow("ROWID"))


                lvw.SubItems.Add(Date.ParseExact(CDbl(drow("D_UPDATE").ToString.Substring(0, 4)) + 543 & drow("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                lvw.SubItems.Add(CInt(CInt(drow("AMOUNT")).ToString("#,##0")))
                If IsDBNull(drow("UNIT")) = False Then
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If


            Next
            ListView4.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the double-clicked expiry row by its ROWID after a Yes and reloads ListView4 with
    ''' the same query that ListView2Action uses. Button1 keeps its earlier state even if the list
    ''' becomes empty.
    ''' </summary>
    Private Sub ListView4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView4.DoubleClick
        Dim drow As DataSet
        Dim tmpROWID As String = ""
        For i As Integer = 0 To ListView4.SelectedItems.Count - 1
            Dim lvi As ListViewItem
            lvi = ListView4.SelectedItems(i)
            tmpROWID = lvi.SubItems(0).Text
        Next

        If MessageBox.Show("ยืนยันการลบข้อมูล!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_expire", " WHERE ROWID = '" & tmpROWID & "'")

            drow = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,AMOUNT,UNIT,D_UPDATE ", "d_drug_expire", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND STATUS_AF = '1' ORDER BY D_UPDATE DESC")
            If drow.Tables(0).Rows.Count > 0 Then
                DisplayData4(drow)
            Else
                ListView4.Items.Clear()
            End If

        Else

            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' Copies the selected withdrawal's number into the shared dWithdrawNo and its amount and used
    ''' cells into tmpAmountWithdraw and tmpUSED3. It then offers Button7 only while part of the
    ''' withdrawal is unused, for example 500 withdrawn and 320 used.
    ''' </summary>
    Private Sub ListView3Action()


        For i As Integer = 0 To ListView3.SelectedItems.Count - 1
            Dim lvi As ListViewItem
            lvi = ListView3.SelectedItems(i)
            dWithdrawNo = lvi.SubItems(1).Text
            tmpAmountWithdraw = CInt(lvi.SubItems(4).Text)
            tmpUSED3 = CInt(lvi.SubItems(6).Text)
        Next

        If tmpAmountWithdraw > tmpUSED3 Then
            Button7.Enabled = True
        Else
            Button7.Enabled = False
        End If
    End Sub
    Private Sub ListView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.Click
        ListView3Action()
        ' Button2 deletes the withdrawal, so it is offered only when the selected row's amount or
        ' used value is zero.
        If tmpAmountWithdraw = 0 Or tmpUSED3 = 0 Then

            Button2.Enabled = True
        Else
            Button2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Passes the lot, item and withdrawal number through the shared dLotNo, dD_ID and dWithdrawNo
    ''' to frmDrugUsedDetail. The form is shown modally, so the values stay set until it closes and
    ''' are cleared afterwards.
    ''' </summary>
    Private Sub ListView3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.DoubleClick
        ListView3Action()

        dLotNo = tmpLot
        dD_ID = tmpDIDSTD

        Dim drow As DataSet
        Dim dt As DataSet
        Dim frmDrugUsedDetail As frmDrugUsedDetail = New frmDrugUsedDetail
        frmDrugUsedDetail.ShowDialog()

        dWithdrawNo = ""
        dLotNo = ""
        dD_ID = ""

        ' After the dialog closes, receipts and withdrawals are reloaded; this receipt reload
        ' sorts by DATE_IN DESC whatever RadioButton6 says.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.REGIS_NO,LOT_NO,DATE_IN,AMOUNT,UNIT,AMOUNT_UNIT,SUB_UNIT,WITHDRAWAL,A.ROWID ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' ORDER BY DATE_IN DESC")
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData2(dt)
            Label2.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

        drow = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND B.STATUS_AF = '2' ORDER BY DATE_OUT DESC")
        If drow.Tables(0).Rows.Count > 0 Then
            DisplayData3(drow)
            Label6.Text = "จำนวน " & drow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView3.Items.Clear()
            Label6.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    'ปรับปรุงจำนวน
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Moves the lot's unused remainder into its expiry record. Using tmpUSED from the last
        ' DisplayData3 run (for example 800 − 600 = 200), every withdrawal of the lot gets USED =
        ' AMOUNT_ALL and the lot's expiry AMOUNT becomes 200. The lists are then reloaded, and
        ' when withdrawals are listed the new DisplayData3 run recomputes tmpUSED after the
        ' update.
        Dim dt, dt2, dta As DataSet

        ' A negative remainder means more was used than withdrawn, and the update is refused.
        If tmpUSED < 0 Then
            MessageBox.Show("ไม่สามารถปรับปรุงได้ เนื่องจากยาและเวชภัณฑ์หมดแล้ว!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The two updates run only while the lot has a STATUS_AF '1' expiry row, but the updates
        ' themselves do not filter on STATUS_AF.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID ", "d_drug_expire", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND STATUS_AF = '1' ")
        If dt.Tables(0).Rows.Count > 0 Then
            ' This runs after tmpUSED was captured, so the expiry amount gets the remainder from
            ' before the withdrawals were marked fully used.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = AMOUNT_ALL", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_expire", "AMOUNT = '" & tmpUSED & "'", " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "'")
        End If

        dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND B.STATUS_AF = '2' ORDER BY DATE_OUT DESC")
        If dt2.Tables(0).Rows.Count > 0 Then
            DisplayData3(dt2)
            Label6.Text = "จำนวน " & dt2.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView3.Items.Clear()
            Label6.Text = "จำนวน 0 รายการ"
        End If

        dta = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,AMOUNT,UNIT,D_UPDATE ", "d_drug_expire", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND STATUS_AF = '1' ORDER BY D_UPDATE DESC")
        If dta.Tables(0).Rows.Count > 0 Then
            DisplayData4(dta)
        Else
            ListView4.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' After a Yes, deletes every d_drug_withdraw row of the current item, lot and dWithdrawNo,
    ''' then reloads ListView3 only; ListView2's used figures change on its next reload.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dt As DataSet
        If MessageBox.Show("ยืนยันการยกเลิกการเบิก!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_withdraw", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND WITHDRAW_NO = '" & dWithdrawNo & "'")
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND B.STATUS_AF = '2' ORDER BY DATE_OUT DESC")
            If dt.Tables(0).Rows.Count > 0 Then
                DisplayData3(dt)
                Label6.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView3.Items.Clear()
                Label6.Text = "จำนวน 0 รายการ"
            End If
            Button2.Enabled = False
        Else
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' After a Yes, deletes the d_drug_in row whose ROWID was captured as tmpROWID2 and reloads the
    ''' receipts newest first.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dt As DataSet
        If MessageBox.Show("ยืนยันการยกเลิกการรับ!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_in", " WHERE ROWID = '" & tmpROWID2 & "'")
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.REGIS_NO,LOT_NO,DATE_IN,AMOUNT,UNIT,AMOUNT_UNIT,SUB_UNIT,WITHDRAWAL,A.ROWID ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' ORDER BY DATE_IN DESC")
            If dt.Tables(0).Rows.Count > 0 Then
                DisplayData2(dt)
                Label2.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView2.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
            End If
            Button3.Enabled = False
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Works across all items, not just the selected one. For each item, lot and withdrawal group
    ''' whose dispensing total (rows not '8') differs from the stored USED, the total is written
    ''' into USED, for example rows of 30 and 20 against USED 40 make USED 50. No list is reloaded
    ''' afterwards.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dt As DataSet

        Dim iAmountUsed As Integer = 0
        Dim srID As String = ""
        Dim sLot As String = ""
        Dim sDrugID As String = ""
        Dim sAmount As String = ""

        Cursor.Current = Cursors.WaitCursor
        If MessageBox.Show("คุณต้องการปรับปรุงข้อมูลจำนวนการใช้ยาใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim dta, dtw As DataSet

        ' The inner join needs a withdrawal row with the same item, lot and withdrawal number, so
        ' dispensing rows without one are never counted, and HAVING keeps only the groups that
        ' disagree.
        dta = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,A.LOT_NO,A.WITHDRAW_NO,SUM(AMOUNT) AS S_AMOUNT,USED", "m_drug_opd A JOIN d_drug_withdraw B ON(A.DIDSTD = B.DRUG_ID AND A.LOT_NO = B.LOT_NO AND A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE A.STATUS_AF <> '8' GROUP BY DIDSTD,A.LOT_NO,A.WITHDRAW_NO HAVING SUM(AMOUNT) <> USED")
        If dta.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dta.Tables(0).Rows.Count - 1
                sDrugID = dta.Tables(0).Rows(i)("DIDSTD")
                sLot = dta.Tables(0).Rows(i)("LOT_NO")
                srID = dta.Tables(0).Rows(i)("WITHDRAW_NO")
                sAmount = dta.Tables(0).Rows(i)("S_AMOUNT")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '" & sAmount & "'", " DRUG_ID = '" & sDrugID & "' AND LOT_NO = '" & sLot & "' AND WITHDRAW_NO = '" & srID & "'")
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID ", "d_drug_expire", " WHERE DRUG_ID = '" & sDrugID & "' AND LOT_NO = '" & sLot & "' AND STATUS_AF = '1' ")

                ' This runs after the USED write, so for a lot with a STATUS_AF '1' expiry row the
                ' dispensing total is replaced by AMOUNT_ALL on all of that lot's withdrawals.
                If dt.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = AMOUNT_ALL", " DRUG_ID = '" & sDrugID & "' AND LOT_NO = '" & sLot & "'")

                End If

            Next
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Recomputes the lot's withdrawal quantities from the receipt's AMOUNT_UNIT: each withdrawal
    ''' gets that value and AMOUNT_ALL = WITHDRAW × AMOUNT_UNIT, for example 3 × 100 = 300. Receipts
    ''' and withdrawals are then reloaded.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim dta, dt As DataSet
        ' Returns a row only when the lot's total USED is below its total AMOUNT_ALL, so a lot
        ' with no withdrawals, or one already fully used, is refused. The +0 terms make the sums
        ' compare as numbers.
        dta = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,SUM(AMOUNT_ALL),SUM(USED) ", "d_drug_withdraw", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' GROUP BY DRUG_ID HAVING SUM(USED)+0 < SUM(AMOUNT_ALL)+0 ")
        If dta.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("ไม่สามารถแก้ไขได้เนื่องจากจำนวนใช้มากกว่าหรือเท่ากับจำนวนที่เบิก!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in A JOIN d_drug_withdraw B ON(A.DRUG_ID = B.DRUG_ID AND A.LOT_NO = B.LOT_NO)", "B.AMOUNT_UNIT = A.AMOUNT_UNIT,B.AMOUNT_ALL = B.WITHDRAW*A.AMOUNT_UNIT", " A.DRUG_ID = '" & tmpDIDSTD & "' AND A.LOT_NO = '" & tmpLot & "'")

        Dim order As String = ""

        order = ""
        If RadioButton6.Checked = True Then
            order = "ORDER BY DATE_IN DESC"
        Else
            order = "ORDER BY LOT_NO"
        End If
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.REGIS_NO,LOT_NO,DATE_IN,AMOUNT,UNIT,AMOUNT_UNIT,SUB_UNIT,WITHDRAWAL,A.ROWID ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' " & order & "")
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData2(dt)
            Label2.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

        Dim dt2 As DataSet
        dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND B.STATUS_AF = '2' ORDER BY DATE_OUT DESC")
        If dt2.Tables(0).Rows.Count > 0 Then
            DisplayData3(dt2)
            Label6.Text = "จำนวน " & dt2.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ' Repeats ListView2Action's rule: receipt deletion is offered only while the lot has
            ' no listed withdrawals.
            Button3.Enabled = False
        Else
            ListView3.Items.Clear()
            Label6.Text = "จำนวน 0 รายการ"
            Button3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds how the selected item's dispensing rows are assigned to withdrawals. First it
    ''' unassigns the item's m_drug_opd rows, refreshes withdrawal pack sizes and resets AMOUNT_ALL
    ''' and USED. It then stops at the first failed check: a lot withdrawn beyond what it received,
    ''' a lot in more than one receipt row, or more dispensed than withdrawn. If all checks pass, it
    ''' deletes the item's expiry rows and walks the unassigned rows by service date, assigning each
    ''' to the earliest withdrawal with enough left.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim dt As DataSet
        Dim dt2 As DataSet
        Dim dt_lot As DataSet
        Dim dta As DataSet
        Dim drow As DataSet

        Dim LotDrugCheck As String = ""
        Dim AmtLot As Integer = 0
        Dim AmtLotW As Integer = 0
        Dim dPID As String = "", dSEQ As String = "", dlot As String = "", dPDATE As String = "", dAMT As String = ""
        Dim dPDATE2 As String = "", dDID As String = "", dRID As String = "", dCID As String = ""
        Dim UNIT_COST As String = ""
        Dim UNIT_PRICE As String = ""
        Dim lot As String = ""
        Dim AmountUsed As Integer = 0
        Dim withtraw As String = ""
        Dim sub_total As Integer = 0
        Dim sunit As String = ""
        Dim sunit_name As String = ""

        Dim sum_amount As Integer = 0
        Dim sum_used As Integer = 0

        Dim order As String
        If MessageBox.Show("คุณต้องการปรับปรุงข้อมูลการจ่ายยา " & tmpDNAME & " ทั้งหมดใหม่ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการปรุงปรุงการจ่าย " & tmpDNAME & " หลังจากดำเนินการแล้วคุณจะไม่สามารถแก้ไขข้อมูลกลับมาได้อีก!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Cursor.Current = Cursors.WaitCursor

            ' ListView3 is emptied because its figures are about to be reset; this handler does
            ' not refill it.
            ListView3.Items.Clear()
            ' Clears lot and withdrawal number on the item's dispensing rows whose SEQ is longer
            ' than 10 characters. This and the next two updates run before any check below, so a
            ' check that aborts leaves those rows unassigned and USED at 0.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "LOT_NO = '',WITHDRAW_NO = '' ", " DIDSTD = '" & tmpDIDSTD & "' AND LENGTH(SEQ) > 10")
            ' Copies each receipt's AMOUNT_UNIT to the withdrawals with the same item and lot, so
            ' the next update multiplies by the receipt's pack size.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in A JOIN d_drug_withdraw B ON(A.DRUG_ID = B.DRUG_ID AND A.LOT_NO = B.LOT_NO)", "B.AMOUNT_UNIT = A.AMOUNT_UNIT ", " A.DRUG_ID = '" & tmpDIDSTD & "' ")
            ' AMOUNT_ALL becomes AMOUNT_UNIT × WITHDRAW (for example 100 × 4 = 400) and USED
            ' restarts at 0, ready to be rebuilt by the loop below.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw ", "AMOUNT_ALL = AMOUNT_UNIT*WITHDRAW,USED = '0' ", "DRUG_ID = '" & tmpDIDSTD & "' ")

            order = ""
            If RadioButton6.Checked = True Then
                order = "ORDER BY DATE_IN DESC"
            Else
                order = "ORDER BY LOT_NO"
            End If
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.REGIS_NO,LOT_NO,DATE_IN,AMOUNT,UNIT,AMOUNT_UNIT,SUB_UNIT,WITHDRAWAL,A.ROWID ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' " & order & "")
            If dt.Tables(0).Rows.Count > 0 Then
                DisplayData2(dt)
                Label2.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView2.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
            End If

            ' For each lot the amount received is SUM(AMOUNT × AMOUNT_UNIT). The inner query stops
            ' the run when the lot's SUM(WITHDRAW × AMOUNT_UNIT) is larger, for example 1000
            ' received against 6 × 100 + 5 × 100 = 1100 withdrawn.
            dt_lot = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO,SUM(AMOUNT*AMOUNT_UNIT) AS iAMOUNT", "d_drug_in ", " WHERE DRUG_ID = '" & tmpDIDSTD & "' GROUP BY LOT_NO")
            If dt_lot.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To dt_lot.Tables(0).Rows.Count - 1
                    lot = dt_lot.Tables(0).Rows(i)("LOT_NO")
                    AmountUsed = dt_lot.Tables(0).Rows(i)("iAMOUNT")

                    dta = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO,SUM(WITHDRAW*AMOUNT_UNIT)", "d_drug_withdraw ", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & lot & "' GROUP BY LOT_NO HAVING SUM(WITHDRAW*AMOUNT_UNIT)+0 > " & AmountUsed & "")
                    If dta.Tables(0).Rows.Count > 0 Then
                        MessageBox.Show("ไม่สามารถดำเนินการต่อได้ เนื่องจากมีการเบิกยามากกว่าที่รับเข้ามา", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If


                Next
            End If
            'เช็ค LOT ยา
            dt_lot = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO, COUNT(*)", "d_drug_in ", " WHERE DRUG_ID = '" & tmpDIDSTD & "' GROUP BY LOT_NO HAVING COUNT(*) > 1")
            ' Stops when a lot appears in more than one receipt row of this item; the pack-size
            ' copy above joins receipts to withdrawals on item and lot, so such a lot has several
            ' candidate sizes.
            If dt_lot.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถดำเนินการต่อได้ เนื่องจากมี LOT ยาซ้ำกัน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            'จำนวน drug_opd
            sum_amount = 0
            sum_used = 0
            Dim dtO As DataSet
            Dim dtW As DataSet
            Dim minD As Date
            ' Compares the total dispensed (m_drug_opd AMOUNT with SEQ longer than 10) with the
            ' just-recomputed total AMOUNT_ALL; a query that returns no group leaves its total at
            ' 0. Example: 1200 dispensed against 1000 withdrawn reports a shortfall of 200 from
            ' the earliest DATE_SERV.
            dtO = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS iAMOUNT,MIN(DATE_SERV) AS MIN_DATE", "m_drug_opd ", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND LENGTH(SEQ) > 10 GROUP BY DIDSTD")
            If dtO.Tables(0).Rows.Count > 0 Then
                sum_amount = CInt(dtO.Tables(0).Rows(0)("iAMOUNT"))
            End If
            dtW = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL) AS iAMOUNT", "d_drug_withdraw ", " WHERE DRUG_ID = '" & tmpDIDSTD & "'  GROUP BY DRUG_ID")
            If dtW.Tables(0).Rows.Count > 0 Then
                sum_used = CInt(dtW.Tables(0).Rows(0)("iAMOUNT"))

            End If
            If sum_amount > sum_used Then
                ' MIN_DATE gets the same year conversion as the list dates and is used only in the
                ' message text.
                minD = Date.ParseExact(CDbl(dtO.Tables(0).Rows(0)("MIN_DATE").ToString.Substring(0, 4)) + 543 & dtO.Tables(0).Rows(0)("MIN_DATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                MessageBox.Show("ไม่สามารถดำเนินการต่อได้ เนื่องจากยาที่เบิกไว้ไม่เพียงพอ " & vbCrLf & "ยาที่จ่ายจริงทั้งหมด = " & sum_amount.ToString("#,##0") & vbCrLf & "ยาที่มีทั้งหมด = " & sum_used.ToString("#,##0") & vbCrLf & "ยังขาดอีก = " & (sum_amount - sum_used).ToString("#,##0") & vbCrLf & "ตั้งแต่วันที่ " & minD.ToString("d MMM yyyy") & ")", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Every expiry row of the item, in every lot, is removed before the reassignment.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_expire", " WHERE DRUG_ID = '" & tmpDIDSTD & "'")


            ' Groups the item's unassigned, priced dispensing rows that are not '8' by PID and
            ' SEQ, oldest DATE_SERV first, so earlier dispensing draws on withdrawals first.
            dt_lot = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SEQ", " m_drug_opd", " WHERE STATUS_AF <> '8' AND LENGTH(SEQ) >= 11  AND DIDSTD = '" & tmpDIDSTD & "' AND LOT_NO = '' AND DRUGPRICE <> '' GROUP BY PID,SEQ ORDER BY DATE_SERV ")
            If dt_lot.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To dt_lot.Tables(0).Rows.Count - 1
                    dSEQ = ""
                    dPDATE2 = ""
                    dPID = ""
                    dPID = dt_lot.Tables(0).Rows(i)("PID")
                    dSEQ = dt_lot.Tables(0).Rows(i)("SEQ")


                    ' Fetches every row of that PID and SEQ for the item that is not '8'; IFNULL
                    ' turns a null lot into "", so the test below treats both the same.
                    drow = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DATE_SERV,AMOUNT,DIDSTD,IFNULL(LOT_NO,'') AS LOT_NO", " m_drug_opd ", " WHERE SEQ = '" & dt_lot.Tables(0).Rows(i)("SEQ") & "' AND PID = '" & dt_lot.Tables(0).Rows(i)("PID") & "' AND DIDSTD = '" & tmpDIDSTD & "' AND STATUS_AF <> '8'")
                    If drow.Tables(0).Rows.Count > 0 Then
                        For k As Integer = 0 To drow.Tables(0).Rows.Count - 1
                            If IsDBNull(drow.Tables(0).Rows(k)("LOT_NO")) = True Or drow.Tables(0).Rows(k)("LOT_NO") = "" Then
                                dPDATE = drow.Tables(0).Rows(k)("DATE_SERV")
                                dAMT = drow.Tables(0).Rows(k)("AMOUNT")
                                dDID = drow.Tables(0).Rows(k)("DIDSTD")
                                dRID = drow.Tables(0).Rows(k)("ROWID")

                                ' Picks the withdrawal with the lowest numeric WITHDRAW_NO whose
                                ' DATE_OUT is not after DATE_SERV and whose remainder AMOUNT_ALL −
                                ' USED is not negative. The row may come from any lot and may have
                                ' 0 left, and the dates are compared as text.
                                dta = ClsBusiness.Lc_Business.SELECT_TABLE(" LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,((AMOUNT_ALL+0) - (A.USED+0)) AS m_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE DATE_OUT <= '" & dPDATE & "' AND DRUG_ID  = '" & dDID & "' AND ((AMOUNT_ALL+0) - (A.USED+0)) >= 0 ORDER BY A.WITHDRAW_NO+0  LIMIT 1")
                                If dta.Tables(0).Rows.Count > 0 Then
                                    withtraw = dta.Tables(0).Rows(0)("WITHDRAW_NO")
                                    sub_total = dta.Tables(0).Rows(0)("m_USED")
                                    lot = dta.Tables(0).Rows(0)("LOT_NO")


                                    ' Assigns the row only when the remainder is strictly greater
                                    ' than its amount, so an exact fit goes to the Else. Example:
                                    ' remainder 50 and amount 30 gives the row this lot and
                                    ' withdrawal number, and USED rises by 30, leaving 20.
                                    If CInt(dta.Tables(0).Rows(0)("m_USED")) > dAMT Then
                                        UNIT_PRICE = dta.Tables(0).Rows(0)("UNIT_PRICE")
                                        UNIT_COST = dta.Tables(0).Rows(0)("UNIT_COST")
                                        sunit = dta.Tables(0).Rows(0)("SUB_UNIT")
                                        sunit_name = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dta.Tables(0).Rows(0)("SUB_UNIT"))
                                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '" & lot & "',WITHDRAW_NO = '" & withtraw & "'", " ROWID = '" & dRID & "'")
                                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED +  " & CInt(dAMT) & "", " DRUG_ID = '" & dDID & "' AND LOT_NO = '" & lot & "' AND WITHDRAW_NO = '" & withtraw & "'")
                                    Else
                                        ' Otherwise it looks for the next withdrawal with a higher
                                        ' number under the same date and remainder rules.
                                        dta = ClsBusiness.Lc_Business.SELECT_TABLE(" LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,((AMOUNT_ALL+0) - (A.USED+0)) AS m_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE DATE_OUT <= '" & dPDATE & "' AND DRUG_ID  = '" & dDID & "' AND ((AMOUNT_ALL+0) - (A.USED+0)) >= 0 AND A.WITHDRAW_NO+0 > " & withtraw & "  ORDER BY A.WITHDRAW_NO+0  LIMIT 1")
                                        If dta.Tables(0).Rows.Count > 0 Then

                                            ' Closes the current withdrawal at what it has used
                                            ' and moves its remainder to the next one. With
                                            ' remainder 20 and amount 30, the current AMOUNT_ALL
                                            ' drops to its USED and the next withdrawal's
                                            ' AMOUNT_ALL grows by 20. The dispensing row stays
                                            ' unassigned in this pass, and nothing changes if no
                                            ' later withdrawal exists.
                                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "AMOUNT_ALL = USED", " DRUG_ID = '" & dDID & "' AND LOT_NO = '" & lot & "' AND WITHDRAW_NO = '" & withtraw & "'")
                                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "AMOUNT_ALL = AMOUNT_ALL +  " & sub_total & "", " DRUG_ID = '" & dDID & "' AND LOT_NO = '" & dta.Tables(0).Rows(0)("LOT_NO") & "' AND WITHDRAW_NO = '" & dta.Tables(0).Rows(0)("WITHDRAW_NO") & "'")
                                        End If
                                    End If
                                End If

                            End If

                        Next
                    End If


                Next
            End If

            Cursor.Current = Cursors.Default
        Else

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Shrinks the selected withdrawal to exactly what it has used, then rewrites the lot's receipt
    ''' from the sums of its withdrawals. Example: USED 250 makes WITHDRAW 1, AMOUNT_UNIT 250 and
    ''' AMOUNT_ALL 250; with another withdrawal of 2 × 100 in the lot, the receipt becomes AMOUNT 3,
    ''' WITHDRAWAL 3 and AMOUNT_ALL 450.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim dt As DataSet
        Dim tmpOrder As String

        If MessageBox.Show("คุณต้องการปรับปรุงข้อมูลการเบิกจ่ายและใช้ยา " & tmpDNAME & " ทั้งหมดใหม่ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการปรุงปรุงการจ่าย " & tmpDNAME & " หลังจากดำเนินการแล้วคุณจะไม่สามารถแก้ไขข้อมูลกลับมาได้อีก!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Cursor.Current = Cursors.WaitCursor

            ' The lot comes from Label16.Text, set in ListView2Action, and the withdrawal from
            ' dWithdrawNo, set in ListView3Action.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw ", "WITHDRAW = '1',UNIT = '1' ,AMOUNT_UNIT = USED,AMOUNT_ALL = USED ", "DRUG_ID = '" & tmpDIDSTD & "' AND WITHDRAW_NO = '" & dWithdrawNo & "' AND LOT_NO = '" & Label16.Text & "' ")

            ' An aggregate without GROUP BY returns one row even when nothing matches, so this
            ' check passes whenever the query returns.
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(WITHDRAW) AS S_WITHDRAW,SUM(AMOUNT_UNIT) AS S_AMOUNT_UNIT,SUM(AMOUNT_ALL) AS S_AMOUNT_ALL", " d_drug_withdraw ", " WHERE DRUG_ID = '" & tmpDIDSTD & "'  AND LOT_NO = '" & Label16.Text & "' ")
            If dt.Tables(0).Rows.Count > 0 Then

                ' The receipt's AMOUNT and WITHDRAWAL both become the summed WITHDRAW, and its
                ' AMOUNT_ALL the summed AMOUNT_ALL, written as a whole number.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "AMOUNT = '" & dt.Tables(0).Rows(0)("S_WITHDRAW") & "'" _
                                                                  & ",WITHDRAWAL = '" & dt.Tables(0).Rows(0)("S_WITHDRAW") & "'" _
                                                                  & ",UNIT = '003'" _
                                                                  & ",AMOUNT_ALL = '" & CInt(dt.Tables(0).Rows(0)("S_AMOUNT_ALL")).ToString("0") & "' ",
                                                                  " DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & Label16.Text & "'  ")

            End If

            Cursor.Current = Cursors.Default
            MessageBox.Show("ดำเนินการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Exit Sub
        End If


        ' Only ListView2 is refreshed, so ListView3 keeps showing the values from before the
        ' update.
        tmpOrder = ""
        If RadioButton6.Checked = True Then
            tmpOrder = "ORDER BY DATE_IN DESC"
        Else
            tmpOrder = "ORDER BY LOT_NO"
        End If
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.REGIS_NO,LOT_NO,DATE_IN,AMOUNT,UNIT,AMOUNT_UNIT,SUB_UNIT,WITHDRAWAL,A.ROWID ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' " & tmpOrder & "")
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData2(dt)
            Label2.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
End Class
