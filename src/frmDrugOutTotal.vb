' Reviews and recalculates the stock of drugs withdrawn for dispensing. It shows per-drug balances
' from d_drug_amount, then for a chosen drug its withdrawal rows (ListView2), and for a chosen lot
' both the matching receipts (ListView3) and the active write-offs (ListView4). Selection flows
' downward through module-level fields: ListView1 sets tmpDIDSTD and ListView2 sets tmpROWID2,
' tmpLot and tmpWithdrawNO, and the buttons act on those fields, so a drug, and for most actions a
' row, must be picked first. Process rebuilds d_drug_amount for every drug and Process2 does it
' for tmpDIDSTD only. cmdStockNew_Click reassigns m_drug_opd rows to withdrawal lots, while
' Button2 and cmdCancleExpired_Click move quantities between USED and EXPIRED_AMOUNT; all reads go
' through SELECT_TABLE and all writes through ClsBusinessEntity.Lc_BusinessEntity.
Imports System
Imports System.Data
Imports Microsoft
Public Class frmDrugOutTotal
    ''' <summary>
    ''' ROWID of the ListView2 row picked last (SubItems(0)). TextBox2_LostFocus and Button2 update
    ''' the d_drug_withdraw row it names. The totals row that DisplayData3 appends has an empty
    ''' first cell, so picking that row leaves this field empty.
    ''' </summary>
    Dim tmpROWID2 As String = ""
    Dim tmpROWID1 As String = ""
    ''' <summary>
    ''' Drug id of the ListView1 row picked last. Every per-drug query and update filters on it, and
    ''' it stays empty until the first pick, which Button1_Click checks for.
    ''' </summary>
    Dim tmpDIDSTD As String = ""
    ''' <summary>
    ''' Holds Label1's drug name across cmdStockNew_Click so it can be put back after Process2 and
    ''' the ListView refreshes.
    ''' </summary>
    Dim tmpDNAME As String = ""
    ''' <summary>
    ''' Lot number and withdrawal number read from columns 3 and 1 of the picked ListView2 row. They
    ''' key the receipt and write-off lookups and the expiry cancellation.
    ''' </summary>
    Dim tmpLot As String = ""
    Dim tmpWithdrawNO As String = ""
    ''' <summary>
    ''' Set by DisplayData3 to the drug's total remaining quantity, the sum of AMOUNT_ALL minus the
    ''' sum of USED over the rows it listed.
    ''' </summary>
    Dim tmpUSED As Integer = 0
    Dim tmpUSED3 As Integer = 0
    Dim tmpAmountWithdraw As Integer = 0
    ''' <summary>
    ''' ROWID of the write-off picked in ListView4. It is cleared whenever the drug or lot selection
    ''' changes, so cmdCancleExpired_Click refuses to run until a write-off is picked again. It is
    ''' placed in the WHERE clause without quotes.
    ''' </summary>
    Dim tmpROWIDexpire As String = ""
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Set by Escape in TextBox2 so that TextBox2_LostFocus discards the edit. It is reset to False
    ''' on that path so the next edit saves normally.
    ''' </summary>
    Dim bCancelEdit As Boolean
    ''' <summary>
    ''' The ListView2 cell and row under the TextBox2 editor, captured in ListView2_MouseClick.
    ''' TextBox2_LostFocus writes the edited text back into CurrentSB.
    ''' </summary>
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    Dim CurrentReportDataSource As New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Clears the detail labels and hides the progress panel. It keeps cmdStockNew disabled until
    ''' ListView1Action enables it after a drug is picked, then builds the columns of all four lists
    ''' in the order later code reads them by index.
    ''' </summary>
    Private Sub frmDrugOutTotal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = ""
        Label2.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Panel1.Visible = False
        cmdStockNew.Enabled = False
        With ListView1
            ' Width 0 hides the drug id but keeps it as SubItems(0), which ListView1Action copies
            ' into tmpDIDSTD.
            .Columns.Add("รหัสยา", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 240, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        With ListView2
            ' Column 0 holds the withdrawal ROWID, which ListView2Action and Button3_Click read
            ' from SubItems(0). Column 1 is the withdrawal number, column 3 the lot, and column 8
            ' the remaining quantity, the only cell ListView2_MouseClick allows editing.
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("เลขที่เบิก", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เบิก", 120, HorizontalAlignment.Center)
            .Columns.Add("LOT", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยนับ", 60, HorizontalAlignment.Left)
            .Columns.Add("ใช้แล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("จ่ายจริง", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("จำหน่าย", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


        With ListView3
            ' ROWID and drug id columns have width 0 so the keys travel with each row without
            ' being shown. ListView4_Click reads column 0 as the write-off ROWID.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่รับ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับ", 120, HorizontalAlignment.Center)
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
        ListView3.View = View.Details
        ListView3.GridLines = True


        With ListView4
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัสยา", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่จำหน่าย", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Left)
            .Columns.Add("จำหน่ายโดย", 120, HorizontalAlignment.Left)
        End With
        ListView4.View = View.Details
        ListView4.GridLines = True

    End Sub
    ''' <summary>
    ''' Reloads ListView1 from d_drug_amount joined to l_drugprice, with the CHARGEITEM set chosen
    ''' by the checked radio button, and always adds the B.STATUS = '1' condition. GROUP BY DRUG_ID
    ''' yields one row per drug, ordered by name. The count goes to Label14, and an empty result
    ''' clears the list.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim strSQLAdd As String
        strSQLAdd = " AND B.STATUS = '1' "

        Cursor.Current = Cursors.WaitCursor
        ' If no radio button is checked, the Else branch runs the same CHARGEITEM list as
        ' RadioButton1.
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME,A.AMOUNT,A.UNIT ", " d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE CHARGEITEM IN('04','03','17','02','05','10')  " & strSQLAdd & " GROUP BY DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME,A.AMOUNT,A.UNIT ", " d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE  CHARGEITEM IN('04','03','17') " & strSQLAdd & " GROUP BY DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton3.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME,A.AMOUNT,A.UNIT ", " d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE  CHARGEITEM IN('02','05','10') " & strSQLAdd & " GROUP BY DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton4.Checked = True Then
            ' RadioButton4 keeps only CHARGEITEM '05' rows whose DIDSTD starts with the four
            ' characters '0504'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME ,A.AMOUNT,A.UNIT ", " d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE CHARGEITEM IN('05') AND SUBSTR(DIDSTD,1,4) = '0504'  " & strSQLAdd & " GROUP BY DRUG_ID ORDER BY DNAME")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME,A.AMOUNT,A.UNIT ", " d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE CHARGEITEM IN('04','03','17','02','05','10')  " & strSQLAdd & " GROUP BY DRUG_ID ORDER BY DNAME")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView1 from a ShowData result: drug id, name, amount with thousands separators, and
    ''' unit name looked up through SELECT_NAME_UNIT. DBNull fields become empty cells. Any
    ''' exception is reported in a message box instead of being raised.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Row As DataRow = Nothing
        Dim str() As String = Nothing
        Dim RowCount As String = ""
        Dim View As ListViewItem
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)
                RowCount = (i + 1).ToString
                View = ListView1.Items.Add(Row("DRUG_ID"))
                If Not IsDBNull(Row("DNAME")) Then View.SubItems.Add(Row("DNAME")) Else View.SubItems.Add("")
                If Not IsDBNull(Row("AMOUNT")) Then View.SubItems.Add(CInt(Row("AMOUNT")).ToString("#,##0")) Else View.SubItems.Add("")
                If Not IsDBNull(Row("UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("UNIT"))) Else View.SubItems.Add("")
                ' Even-indexed rows get a MintCream stripe. The negative-amount check runs after
                ' it, so Orange wins; an AMOUNT of -3 shows as an orange row regardless of
                ' position.
                If (View.Index Mod 2) = 0 Then
                    View.BackColor = Color.MintCream
                End If
                If Not IsDBNull(Row("AMOUNT")) Then
                    If CInt(Row("AMOUNT")) < 0 Then
                        View.BackColor = Color.Orange
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each radio button reruns ShowData on click. Setting Checked from code does not raise Click,
    ''' which is why Process and Process2 call ShowData themselves.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        Call ShowData()
    End Sub
    ''' <summary>
    ''' Handles a drug pick in ListView1. It clears the lot-level labels, ListView3 and ListView4,
    ''' and the picked write-off, enables cmdStockNew, copies the picked drug into tmpDIDSTD and
    ''' Label1, and loads that drug's withdrawals into ListView2 through DisplayData3. When several
    ''' items are selected the last one wins. With none selected, tmpDIDSTD keeps its previous value
    ''' and ListView2 is reloaded for that drug.
    ''' </summary>
    Private Sub ListView1Action()
        Dim ds As DataSet
        Label1.Text = ""
        Label2.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        ListView3.Items.Clear()
        ListView4.Items.Clear()
        tmpROWIDexpire = ""
        cmdStockNew.Enabled = True
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim objListView1 As ListViewItem = ListView1.SelectedItems.Item(i)
            tmpDIDSTD = objListView1.SubItems(0).Text
            Label1.Text = objListView1.SubItems(1).Text
        Next

        ' Only TYPE_OUT '1' withdrawals are listed, newest DATE_OUT first. IFNULL(...,0)+0 turns
        ' NULL into 0 and forces a number, so DisplayData3's CInt calls on USED, REAL_USED and
        ' EXPIRED_AMOUNT get numbers rather than DBNull.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,IFNULL(USED,0)+0 AS USED,A.ROWID,SUB_UNIT,IFNULL(REAL_USED,0)+0 AS REAL_USED,IFNULL(EXPIRED_AMOUNT,0)+0 AS EXPIRED_AMOUNT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND TYPE_OUT = '1' ORDER BY DATE_OUT DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per withdrawal: amount, used, remaining (AMOUNT_ALL minus
    ''' USED), real used and written-off, each followed by a unit name from SUB_UNIT. A totals row
    ''' is then appended. Colours mark rows to check: Orange when the remaining quantity is
    ''' negative, and LightPink when REAL_USED is positive but REAL_USED plus EXPIRED_AMOUNT differs
    ''' from USED. Callers must supply the columns queried in ListView1Action.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim Row As DataRow = Nothing
        Dim str() As String = Nothing
        Dim ItmX As String = ""
        Dim View As ListViewItem
        Dim SumAmount As Integer = 0
        Dim SumUsed As Integer = 0
        Dim SumRealUsed As Integer = 0
        Dim SumExpiredAmount As Integer = 0
        Dim SumReal As Integer = 0
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)
                ItmX = (i + 1).ToString
                View = ListView2.Items.Add(Row("ROWID"))
                View.SubItems.Add(Row("WITHDRAW_NO"))
                ' The first four characters of DATE_OUT are read as a year and 543 is added. The
                ' next four characters, month and day, are appended, and the result is parsed as
                ' yyyyMMdd with the current culture and shown as "d MMM yyyy". DATE_OUT must
                ' therefore begin with eight digits.
                View.SubItems.Add(Date.ParseExact(CDbl(Row("DATE_OUT").ToString.Substring(0, 4)) + 543 & Row("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", Nothing).ToString("d MMM yyyy"))
                If Not IsDBNull(Row("LOT_NO")) Then View.SubItems.Add(Row("LOT_NO")) Else View.SubItems.Add("")
                View.SubItems.Add(CInt(Row("AMOUNT_ALL")).ToString("#,##0"))
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                View.SubItems.Add(CInt(Row("USED")).ToString("#,##0"))
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                ' Remaining = AMOUNT_ALL - USED. For example, AMOUNT_ALL 100 and USED 60 show 40,
                ' and the same difference drives the Orange check below.
                View.SubItems.Add(CInt(CInt(Row("AMOUNT_ALL") - CInt(Row("USED"))).ToString("#,##0")))
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                If Not IsDBNull(Row("REAL_USED")) Then View.SubItems.Add(CInt(Row("REAL_USED")).ToString("#,##0")) Else View.SubItems.Add("")
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                If Not IsDBNull(Row("EXPIRED_AMOUNT")) Then View.SubItems.Add(CInt(Row("EXPIRED_AMOUNT")).ToString("#,##0")) Else View.SubItems.Add("")
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                SumAmount = SumAmount + CInt(Row("AMOUNT_ALL"))
                SumUsed = SumUsed + CInt(Row("USED"))
                If (View.Index Mod 2) = 0 Then
                    View.BackColor = Color.MintCream
                End If
                If CInt(Row("AMOUNT_ALL") - CInt(Row("USED"))) < 0 Then
                    View.BackColor = Color.Orange
                End If
                ' Example: USED 60, REAL_USED 50 and EXPIRED_AMOUNT 5 give 55, which is not 60, so
                ' the row turns LightPink. With REAL_USED 0 the check and the SumReal addition are
                ' skipped.
                If CInt(Row("REAL_USED")) > 0 Then
                    If CInt(Row("REAL_USED")) + CInt(Row("EXPIRED_AMOUNT")) <> CInt(Row("USED")) Then
                        View.BackColor = Color.LightPink
                    End If
                    SumReal = SumReal + CInt(Row("REAL_USED"))
                End If
                If CInt(Row("EXPIRED_AMOUNT")) > 0 Then
                    SumExpiredAmount = SumExpiredAmount + CInt(Row("EXPIRED_AMOUNT"))
                End If
            Next
            ListView2.EndUpdate()
            ' The totals row is added after EndUpdate. Its first cell is empty and its lot column
            ' holds the label text, so picking it through ListView2Action sets tmpROWID2 to "" and
            ' tmpLot to that label.
            View = ListView2.Items.Add("")
            View.SubItems.Add("")
            View.SubItems.Add("")
            View.SubItems.Add("รวม")
            View.SubItems.Add(SumAmount.ToString("#,##0"))
            View.SubItems.Add("")
            View.SubItems.Add(SumUsed.ToString("#,##0"))
            View.SubItems.Add("")
            View.SubItems.Add((SumAmount - SumUsed).ToString("#,##0"))
            View.SubItems.Add("")
            View.SubItems.Add(SumReal.ToString("#,##0"))
            View.SubItems.Add("")
            View.SubItems.Add(SumExpiredAmount.ToString("#,##0"))

            ' The remaining total equals the "remaining" cell of the totals row. For example, sums
            ' of 150 and 110 give 40.
            tmpUSED = CInt(SumAmount - SumUsed)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ItemSelectionChanged also calls ListView1Action, so one click can load the drug's
    ''' withdrawals twice.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click

        Call ListView1Action()

    End Sub
    ''' <summary>
    ''' Copies the ROWID, lot and withdrawal number of the picked ListView2 row into the module
    ''' fields. It shows "drug name LOT : lot" in Label5 and Label6, hides the progress panel and
    ''' drops any picked write-off. The fields keep their old values when nothing is selected.
    ''' </summary>
    Private Sub ListView2Action()
        Dim View As ListViewItem
        tmpROWIDexpire = ""
        Panel1.Visible = False

        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            View = ListView2.SelectedItems.Item(i)
            tmpROWID2 = View.SubItems(0).Text
            tmpLot = View.SubItems(3).Text
            tmpWithdrawNO = View.SubItems(1).Text
            Label6.Text = Label1.Text & " LOT : " & tmpLot
            Label5.Text = Label1.Text & " LOT : " & tmpLot
        Next
    End Sub

    ''' <summary>
    ''' After reading the picked row, this loads the receipts (d_drug_in) of the same drug and lot
    ''' into ListView3, then the active write-offs (STATUS_AF '1') for that drug and lot into
    ''' ListView4. An empty result clears the list.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Dim ds As DataSet
        Call ListView2Action()
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.REGIS_NO,LOT_NO,DATE_IN,AMOUNT,UNIT,AMOUNT_UNIT,SUB_UNIT,WITHDRAWAL,A.ROWID ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "'")


        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView3.Items.Clear()
        End If
        Dim ds2 As DataSet
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,A.DRUG_ID,B.DNAME,A.AMOUNT,A.UNIT,A.USER_REC,A.D_UPDATE ", "d_drug_expire A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND A.STATUS_AF = '1'")
        If ds2.Tables(0).Rows.Count > 0 Then
            DisplayData4(ds2)
        Else
            ListView4.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView3 with one row per receipt of the picked lot. The total quantity is AMOUNT
    ''' times AMOUNT_UNIT. A further query per receipt sums AMOUNT_ALL of the drug's STATUS_AF '2'
    ''' withdrawals for that lot and shows the sum as "withdrawn actual". The colours compare the
    ''' receipt's WITHDRAWAL count with that sum.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Row As DataRow = Nothing
        Dim str() As String = Nothing
        Dim ItmX As String = ""
        Dim View As ListViewItem
        Dim ds2 As DataSet
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)
                ItmX = (i + 1).ToString
                View = ListView3.Items.Add(Row("ROWID"))
                View.SubItems.Add(Row("REGIS_NO"))
                View.SubItems.Add(Date.ParseExact(CDbl(Row("DATE_IN").ToString.Substring(0, 4)) + 543 & Row("DATE_IN").ToString.Substring(4, 4), "yyyyMMdd", Nothing).ToString("d MMM yyyy"))
                If Not IsDBNull(Row("LOT_NO")) Then View.SubItems.Add(Row("LOT_NO")) Else View.SubItems.Add("-")
                View.SubItems.Add(CInt(Row("AMOUNT")).ToString("#,##0"))
                If Not IsDBNull(Row("UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("UNIT"))) Else View.SubItems.Add("")
                View.SubItems.Add(CInt(Row("AMOUNT_UNIT")).ToString("#,##0"))
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                ' Example: AMOUNT 10 packs of AMOUNT_UNIT 20 gives 200 in sub-units.
                View.SubItems.Add(CInt(CInt(Row("AMOUNT") * CInt(Row("AMOUNT_UNIT"))).ToString("#,##0")))
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                View.SubItems.Add(CInt(Row("WITHDRAWAL")).ToString("#,##0"))
                If Not IsDBNull(Row("UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("UNIT"))) Else View.SubItems.Add("")

                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL) AS USED", "d_drug_withdraw", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & Row("LOT_NO") & "' AND STATUS_AF = '2' GROUP BY LOT_NO")
                If ds2.Tables(0).Rows.Count > 0 Then
                    View.SubItems.Add(CInt(ds2.Tables(0).Rows(0)("USED")).ToString("#,##0"))
                Else
                    View.SubItems.Add("0")
                End If
                If Not IsDBNull(Row("SUB_UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("SUB_UNIT"))) Else View.SubItems.Add("")
                ' LightGreen means fewer packs were withdrawn than received, and LightYellow means
                ' all or more were. Either colour is then replaced by LightPink when the withdrawn
                ' sum differs from WITHDRAWAL times AMOUNT_UNIT. For example, WITHDRAWAL 3 with
                ' AMOUNT_UNIT 20 expects 60, so a sum of 40 turns the row LightPink.
                If CInt(Row("AMOUNT")) > CInt(Row("WITHDRAWAL")) Then
                    View.BackColor = Color.LightGreen
                Else
                    View.BackColor = Color.LightYellow
                End If
                If ds2.Tables(0).Rows.Count > 0 Then
                    If CInt(ds2.Tables(0).Rows(0)("USED")) <> CInt(Row("WITHDRAWAL") * CInt(Row("AMOUNT_UNIT"))) Then
                        View.BackColor = Color.LightPink
                    End If
                Else
                    ' With no matching withdrawals the sum counts as zero, so any positive
                    ' expected amount turns the row LightPink.
                    If CInt(Row("WITHDRAWAL") * CInt(Row("AMOUNT_UNIT"))) > 0 Then
                        View.BackColor = Color.LightPink
                    End If
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills ListView4 with the write-offs of the picked lot. D_UPDATE is converted the same way as
    ''' the dates in DisplayData3 (year plus 543, parsed as yyyyMMdd), and USER_REC is shown as a
    ''' user name through SELECT_NAME_USERID.
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)
        Dim Row As DataRow = Nothing
        Dim str() As String = Nothing
        Dim ItmX As String = ""
        Dim View As ListViewItem
        Try
            ListView4.Items.Clear()
            ListView4.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)
                ItmX = (i + 1).ToString
                View = ListView4.Items.Add(Row("ROWID"))
                View.SubItems.Add(Row("DRUG_ID"))
                View.SubItems.Add(Date.ParseExact(CDbl(Row("D_UPDATE").ToString.Substring(0, 4)) + 543 & Row("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", Nothing).ToString("d MMM yyyy"))
                View.SubItems.Add(CInt(Row("AMOUNT")).ToString("#,##0"))
                If Not IsDBNull(Row("UNIT")) Then View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Row("UNIT"))) Else View.SubItems.Add("")
                View.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_USERID(Row("USER_REC")))
            Next
            ListView4.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, this clears all drug- and lot-level labels and lists and disables
    ''' cmdStockNew before the full rebuild. tmpDIDSTD itself is not cleared.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        If MessageBox.Show("คุณต้องการประมวลผลใหม่ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
            Panel1.Visible = False
            Label1.Text = ""
            Label2.Text = ""
            Label5.Text = ""
            Label6.Text = ""
            ListView3.Items.Clear()
            ListView4.Items.Clear()
            tmpROWIDexpire = ""
            cmdStockNew.Enabled = False
            Process()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds stock figures for every drug. First it caps each receipt's WITHDRAWAL at its
    ''' AMOUNT. Then it recomputes REAL_USED of each withdrawal row from its dispensing rows, and
    ''' then refills d_drug_amount from scratch. Finally it turns NULL EXPIRED_AMOUNT into '' and
    ''' reloads ListView1 with RadioButton1's filter.
    ''' </summary>
    Private Sub Process()
        Dim ds As DataSet
        Dim ds2 As DataSet
        Dim ds3 As DataSet
        Dim ds4 As DataSet
        Dim ds5 As DataSet
        Dim DIDSTD1 As String
        Dim LOT As String
        Dim WithdrawNO As String

        Cursor.Current = Cursors.WaitCursor

        ' The +0 forces a numeric comparison of the two columns. The select only decides whether
        ' the capping update is run at all.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" DRUG_ID ", " d_drug_in ", " WHERE WITHDRAWAL+0 > AMOUNT+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_in ", " WITHDRAWAL = AMOUNT", "  WITHDRAWAL+0 > AMOUNT+0")
        End If

        ' An empty WHERE text selects every withdrawal row, so the loop below issues one query,
        ' plus updates, per withdrawal.
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,LOT_NO,WITHDRAW_NO ", " d_drug_withdraw ", " ")
        If ds4.Tables(0).Rows.Count > 0 Then
            For k As Integer = 0 To ds4.Tables(0).Rows.Count - 1
                DIDSTD1 = ds4.Tables(0).Rows(k)("DRUG_ID")
                LOT = ds4.Tables(0).Rows(k)("LOT_NO")
                WithdrawNO = ds4.Tables(0).Rows(k)("WITHDRAW_NO")
                'ds5_2 ตรวจ  m_drug_opd ที่ยังไม่ถูกตัด stock จริง
                ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED", "m_drug_opd", " WHERE DIDSTD = '" & DIDSTD1 & "' AND LOT_NO = '" & LOT & "' AND WITHDRAW_NO = '" & WithdrawNO & "' AND STATUS_AF <> '8' GROUP BY DIDSTD")
                '--- update ใน DRUG_WITHDRAW จำนวนถูกใช้ที่ตัดเสร็จแล้ว
                If ds5.Tables(0).Rows.Count > 0 Then
                    ' REAL_USED becomes the sum of m_drug_opd AMOUNT with the same drug, lot and
                    ' withdrawal number, leaving out STATUS_AF '8' rows that CheckDup retired. If
                    ' no dispensing row matches, REAL_USED keeps its old value.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = '" & ds5.Tables(0).Rows(0)("USED") & "'", " DRUG_ID = '" & DIDSTD1 & "' AND LOT_NO = '" & LOT & "' AND WITHDRAW_NO = '" & WithdrawNO & "'")
                    ' For every row of this drug that has a write-off, USED is reset to REAL_USED
                    ' plus EXPIRED_AMOUNT, using the REAL_USED just written. The update repeats
                    ' once for each of the drug's withdrawal rows.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " USED = REAL_USED + EXPIRED_AMOUNT ", " DRUG_ID = '" & DIDSTD1 & "' AND IFNULL(EXPIRED_AMOUNT,0)+0 > 0")
                End If
            Next

        End If


        ' d_drug_amount is emptied before being refilled, so for the rest of this method ListView1
        ' shows only what is inserted below.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_amount")
        ' Balance per drug = sum over TYPE_OUT '1' rows of AMOUNT_ALL - (REAL_USED +
        ' EXPIRED_AMOUNT). For example, rows of 100/70/10 and 50/0/0 give 20 + 50 = 70.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" DRUG_ID,SUM(AMOUNT_ALL - (IFNULL(REAL_USED,0)+0  + IFNULL(EXPIRED_AMOUNT,0)+0)) AS SUm_AMOUNT,MAX(UNIT_PRICE) AS PRICE,MAX(UNIT_COST) AS COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' GROUP BY DRUG_ID")
        If ds2.Tables(0).Rows.Count > 0 Then
            For j As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                ' Price, cost and unit come from the drug's most recent TYPE_OUT '1' withdrawal
                ' (highest DATE_OUT), not from the MAX values selected above.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE(" UNIT_PRICE,UNIT_COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' AND DRUG_ID = '" & ds2.Tables(0).Rows(j)("DRUG_ID") & "' ORDER BY DATE_OUT DESC LIMIT 1 ")
                Dim Unit_Price As String = ""
                Dim Unit_COST As String = ""
                Dim SUB_UNIT As String = ""
                If ds3.Tables(0).Rows.Count > 0 Then
                    Unit_COST = ds3.Tables(0).Rows(0)("UNIT_COST")
                    Unit_Price = ds3.Tables(0).Rows(0)("UNIT_PRICE")
                    SUB_UNIT = ds3.Tables(0).Rows(0)("SUB_UNIT")
                End If
                ' DataRow column lookup ignores case when there is no exact match, so "sum_AMOUNT"
                ' finds the SUm_AMOUNT column.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" d_drug_amount (DRUG_ID,AMOUNT,DRUG_PRICE,DRUG_COST,UNIT)", "'" & ds2.Tables(0).Rows(j)("DRUG_ID") & "'," & "'" & ds2.Tables(0).Rows(j)("sum_AMOUNT") & "'," & "'" & Unit_Price & "'," & "'" & Unit_COST & "'," & "'" & SUB_UNIT & "'")
            Next
        End If
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw  ", " EXPIRED_AMOUNT = '' ", "  EXPIRED_AMOUNT IS NULL ")
        RadioButton1.Checked = True
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Does for the drug in tmpDIDSTD what Process does for all drugs. It recomputes REAL_USED per
    ''' withdrawal row from m_drug_opd, resets USED to REAL_USED + EXPIRED_AMOUNT on rows with a
    ''' write-off, and replaces only this drug's d_drug_amount row. It does not cap receipts or
    ''' touch NULL EXPIRED_AMOUNT. It ends by reloading ListView1 with RadioButton1's filter.
    ''' </summary>
    Private Sub Process2()
        Dim ds2 As DataSet
        Dim ds3 As DataSet
        Dim ds4 As DataSet
        Dim ds5 As DataSet
        Dim DIDSTD1 As String
        Dim LOT As String
        Dim WithdrawNO As String

        Cursor.Current = Cursors.WaitCursor


        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,LOT_NO,WITHDRAW_NO ", " d_drug_withdraw ", " WHERE DRUG_ID = '" & tmpDIDSTD & "' ")
        If ds4.Tables(0).Rows.Count > 0 Then
            For k As Integer = 0 To ds4.Tables(0).Rows.Count - 1
                DIDSTD1 = ds4.Tables(0).Rows(k)("DRUG_ID")
                LOT = ds4.Tables(0).Rows(k)("LOT_NO")
                WithdrawNO = ds4.Tables(0).Rows(k)("WITHDRAW_NO")
                'ds5_2 ตรวจ  m_drug_opd ที่ยังไม่ถูกตัด stock จริง
                ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED", "m_drug_opd", " WHERE DIDSTD = '" & DIDSTD1 & "' AND LOT_NO = '" & LOT & "' AND WITHDRAW_NO = '" & WithdrawNO & "' AND STATUS_AF <> '8' GROUP BY DIDSTD")
                '--- update ใน DRUG_WITHDRAW จำนวนถูกใช้ที่ตัดเสร็จแล้ว
                If ds5.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = '" & ds5.Tables(0).Rows(0)("USED") & "'", " DRUG_ID = '" & DIDSTD1 & "' AND LOT_NO = '" & LOT & "' AND WITHDRAW_NO = '" & WithdrawNO & "'")
                End If
            Next
        End If
        ' Runs once after the loop, unlike in Process, so every REAL_USED of the drug is already
        ' refreshed when USED is rebuilt.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " USED = REAL_USED + EXPIRED_AMOUNT ", " DRUG_ID = '" & tmpDIDSTD & "' AND IFNULL(EXPIRED_AMOUNT,0)+0 > 0")

        ' Deleting first and inserting below keeps a single d_drug_amount row for the drug. If the
        ' drug has no TYPE_OUT '1' withdrawals, the row is removed and none is inserted.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_drug_amount", " WHERE DRUG_ID = '" & tmpDIDSTD & "'")
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" DRUG_ID,SUM(AMOUNT_ALL - (IFNULL(REAL_USED,0)+0  + IFNULL(EXPIRED_AMOUNT,0)+0)) AS SUm_AMOUNT,MAX(UNIT_PRICE) AS PRICE,MAX(UNIT_COST) AS COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' AND DRUG_ID = '" & tmpDIDSTD & "' GROUP BY DRUG_ID")

        If ds2.Tables(0).Rows.Count > 0 Then
            For j As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE(" UNIT_PRICE,UNIT_COST,SUB_UNIT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE TYPE_OUT = '1' AND DRUG_ID = '" & ds2.Tables(0).Rows(j)("DRUG_ID") & "' ORDER BY DATE_OUT DESC LIMIT 1 ")
                Dim Unit_Price As String = ""
                Dim Unit_COST As String = ""
                Dim SUB_UNIT As String = ""
                If ds3.Tables(0).Rows.Count > 0 Then
                    Unit_COST = ds3.Tables(0).Rows(0)("UNIT_COST")
                    Unit_Price = ds3.Tables(0).Rows(0)("UNIT_PRICE")
                    SUB_UNIT = ds3.Tables(0).Rows(0)("SUB_UNIT")
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" d_drug_amount (DRUG_ID,AMOUNT,DRUG_PRICE,DRUG_COST,UNIT)", "'" & ds2.Tables(0).Rows(j)("DRUG_ID") & "'," & "'" & ds2.Tables(0).Rows(j)("SUm_AMOUNT") & "'," & "'" & Unit_Price & "'," & "'" & Unit_COST & "'," & "'" & SUB_UNIT & "'")
            Next
        End If
        RadioButton1.Checked = True
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fires for both selection and deselection, so moving the selection from one drug to another
    ''' runs ListView1Action twice.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub

    ''' <summary>
    ''' Remembers the ROWID of the last selected write-off for cmdCancleExpired_Click.
    ''' </summary>
    Private Sub ListView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView4.Click
        For i As Integer = 0 To ListView4.SelectedItems.Count - 1
            Dim objListView1 As ListViewItem = ListView4.SelectedItems.Item(i)
            tmpROWIDexpire = objListView1.SubItems(0).Text
        Next
    End Sub
    ''' <summary>
    ''' Cancels the picked write-off. It marks the d_drug_expire row STATUS_AF '0' with the current
    ''' user and date. It then gives back to USED the written-off quantity on every withdrawal row
    ''' of the picked drug and lot that has one, sets EXPIRED_AMOUNT to 0 and clears DATA_LOCK so
    ''' cmdStockNew can reallocate those rows.
    ''' </summary>
    Private Sub cmdCancleExpired_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancleExpired.Click
        Dim datenow As String
        If tmpROWIDexpire = "" Then
            MessageBox.Show("กรุณาเลือกรายการที่ต้องการยกเลิกกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("คุณต้องการยกเลิกการจำหน่ายยาใช่หรือไม่!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
            ' Takes the server timestamp string, subtracts 543 from its first four characters read
            ' as a year, and appends the ten characters that follow. The result is used as
            ' D_UPDATE.
            datenow = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_expire", "STATUS_AF = '0',USER_REC = '" & vUSERID & "',D_UPDATE = '" & datenow & "'", " ROWID = " & tmpROWIDexpire & "")
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw", " USED = USED - EXPIRED_AMOUNT,EXPIRED_AMOUNT = '0',DATA_LOCK = ''", " IFNULL(EXPIRED_AMOUNT,0) > 0 AND DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "'")

            ' ListView1Action clears ListView4 and tmpROWIDexpire, so ListView4 is reloaded right
            ' after. This reload additionally filters on the withdrawal number of the picked
            ' ListView2 row.
            Call ListView1Action()

            Dim ds2 As DataSet
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,A.DRUG_ID,B.DNAME,A.AMOUNT,A.UNIT,A.USER_REC,A.D_UPDATE ", "d_drug_expire A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND LOT_NO = '" & tmpLot & "' AND A.STATUS_AF = '1' AND WITHDRAW_NO = '" & tmpWithdrawNO & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then
                DisplayData4(ds2)
            Else
                ListView4.Items.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens an in-place editor over the "remaining" cell (column 8) of the clicked ListView2 row.
    ''' Clicks elsewhere only update the selection fields. Cell bounds are relative to ListView2, so
    ''' its Left and Top are added to place TextBox2, which works only while both controls share the
    ''' same parent.
    ''' </summary>
    Private Sub ListView2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseClick
        Dim ColIndex As Integer
        Dim tmpLeft As Integer
        Dim tmpWidth As Integer

        Call ListView2Action()

        CurrentItem = ListView2.GetItemAt(e.X, e.Y)
        If CurrentItem Is Nothing Then Exit Sub
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)

        ColIndex = CurrentItem.SubItems.IndexOf(CurrentSB)
        Select Case ColIndex
            Case 8
            Case Else
                Exit Sub
        End Select
        tmpLeft = CurrentSB.Bounds.Left + 2
        tmpWidth = CurrentSB.Bounds.Width

        TextBox2.Visible = True
        TextBox2.Text = CurrentSB.Text
        TextBox2.SetBounds(tmpLeft + ListView2.Left, CurrentSB.Bounds.Top + ListView2.Top, tmpWidth, CurrentSB.Bounds.Height)
        TextBox2.Focus()
        TextBox2.SelectAll()


    End Sub

    ''' <summary>
    ''' Enter checks that the text converts to an integer. Bad input shows an error and keeps the
    ''' editor open. Good input is reformatted with thousands separators; for example, typing 1200
    ''' becomes "1,200", which CInt still reads back as 1200. Hiding the focused box makes it lose
    ''' focus, which runs TextBox2_LostFocus to save. Escape sets bCancelEdit first so the save is
    ''' skipped.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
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
            Case ChrW(Keys.Escape)
                bCancelEdit = True
                e.Handled = True
                TextBox2.Hide()
        End Select
    End Sub

    ''' <summary>
    ''' Runs on every loss of focus, so leaving the editor by clicking elsewhere saves as well,
    ''' unless Escape set bCancelEdit. The entered figure is stored as remaining, with USED =
    ''' AMOUNT_ALL minus it. For example, AMOUNT_ALL 1500 with 1,200 entered gives USED 300. The row
    ''' updated is tmpROWID2, and the lists are then reloaded.
    ''' </summary>
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Dim DateNow As String
        If bCancelEdit = False Then
            CurrentSB.Text = TextBox2.Text
            DateNow = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            If bCancelEdit = False Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw", " USED =  (AMOUNT_ALL) - " & CInt(TextBox2.Text) & "", " ROWID = '" & tmpROWID2 & "'")
                Call ListView1Action()
            Else
                bCancelEdit = False
            End If
        Else
            bCancelEdit = False
        End If
        ListView2.Focus()
    End Sub

    ''' <summary>
    ''' Re-cuts stock for the selected drug after two confirmations. It marks non-TYPE_OUT '1'
    ''' withdrawals fully used and merges duplicate dispensing rows. It then detaches every
    ''' dispensing row not tied to a locked withdrawal and reassigns those rows, newest first, to
    ''' withdrawals that still have room. Process2, cleanup updates and locking of fully used rows
    ''' follow. Panel1's labels show progress: remaining total, unassigned dispensing total, current
    ''' dispensing ROWID and current lot.
    ''' </summary>
    Private Sub cmdStockNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStockNew.Click
        Dim ds, ds2, ds6, ds7 As DataSet

        tmpDNAME = Label1.Text
        Cursor.Current = Cursors.WaitCursor

        If MessageBox.Show("คุณต้องการให้ระบบมีการตัด Stock ใหม่ ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = vbYes Then
        Panel1.Visible = True
        Label9.Text = ""
        Label11.Text = ""
        Label13.Text = ""
        Label16.Text = ""
        If MessageBox.Show("ยืนยันให้ระบบมีการตัด Stock ใหม่ ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = vbYes Then
        ' Withdrawals of other TYPE_OUT values for this drug are set fully used, so REAL_USED =
        ' USED = AMOUNT_ALL, and no longer show a difference.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("UPDATE  d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) SET REAL_USED = AMOUNT_ALL,USED = AMOUNT_ALL WHERE TYPE_OUT <> '1' AND DRUG_ID = '" & tmpDIDSTD & "' AND (A.AMOUNT_ALL <> A.USED) ")
        ''--- meddrug
        Call CheckDup(tmpDIDSTD)

        ' The quantity to distribute is the sum of USED minus EXPIRED_AMOUNT over the drug's
        ' unlocked TYPE_OUT '1' withdrawals.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" SUM(USED+0 - IFNULL(EXPIRED_AMOUNT,0)+0) AS SUm_AMOUNT ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND TYPE_OUT = '1' AND IFNULL(DATA_LOCK,'') <> '1'  GROUP BY DRUG_ID")

        If ds.Tables(0).Rows.Count > 0 Then
            ' Both resets happen before the loop. Dispensing rows lose their lot and withdrawal
            ' number unless that pair belongs to a locked withdrawal, and unlocked withdrawals
            ' restart at REAL_USED 0, so the loop can fill them from scratch.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '', WITHDRAW_NO = ''", " DIDSTD = '" & tmpDIDSTD & "' AND (LOT_NO,WITHDRAW_NO) NOT IN(SELECT LOT_NO,WITHDRAW_NO FROM d_drug_withdraw WHERE IFNULL(DATA_LOCK,'') = '1' AND DRUG_ID = '" & tmpDIDSTD & "')")
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = '0' ", " DRUG_ID = '" & tmpDIDSTD & "'  AND IFNULL(DATA_LOCK,'') <> '1' ")

            Dim SumUsedTotal As Integer = CInt(ds.Tables(0).Rows(0)("SUm_AMOUNT"))
            Label9.Text = SumUsedTotal
            Label9.Refresh()

            ' Label11 is left unchanged when no unassigned dispensing rows exist. From the first
            ' confirmation it is "", which Val reads as 0, so the warning below then shows
            ' whenever there is anything to distribute.
            ds7 = ClsBusiness.Lc_Business.SELECT_TABLE(" SUM(AMOUNT) AS S_AMOUNT ", " m_drug_opd ", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND STATUS_AF <> '8' AND IFNULL(LOT_NO,'') ='' GROUP BY DIDSTD")

            If ds7.Tables(0).Rows.Count > 0 Then
                Label11.Text = ds7.Tables(0).Rows(0)("S_AMOUNT")
                Label11.Refresh()
            End If


            If SumUsedTotal > Val(Label11.Text) Then
                MessageBox.Show("มีการกำหนดจำนวนที่ใช้มีมากกว่า จำนวนยาที่บันทึกการให้บริการไว้ การตัด Stock ยา อาจไม่สมบูรณ์", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ' Each pass takes the newest unassigned dispensing row (DATE_SERV then SEQ descending)
            ' and the first withdrawal that still has room. Room is USED - REAL_USED -
            ' EXPIRED_AMOUNT, and withdrawals are ordered by newest DATE_OUT, then DATE_EXPIRED,
            ' then ROWID. The loop ends when the total reaches zero or below, or when no
            ' unassigned dispensing row is left.
            Do While SumUsedTotal > 0
                ds6 = ClsBusiness.Lc_Business.SELECT_TABLE(" ROWID,AMOUNT,SEQ ", " m_drug_opd ", " WHERE DIDSTD = '" & tmpDIDSTD & "' AND STATUS_AF <> '8' AND IFNULL(LOT_NO,'') ='' ORDER BY DATE_SERV DESC,SEQ DESC LIMIT 1")
                Dim CurrentAmount As Integer = 0
                Dim CurrentROWID As String
                If ds6.Tables(0).Rows.Count > 0 Then
                    CurrentAmount = ds6.Tables(0).Rows(0)("AMOUNT")
                    CurrentROWID = ds6.Tables(0).Rows(0)("ROWID")
                    Label16.Text = CurrentROWID
                    Label16.Refresh()
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,((USED+0) - (REAL_USED+0) - (IFNULL(EXPIRED_AMOUNT,0)+0))  AS USEDTOTAL,IFNULL(REAL_USED,0)+0 AS REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & tmpDIDSTD & "' AND  REAL_USED+0 < ((USED+0) - (IFNULL(EXPIRED_AMOUNT,0)+0)) AND TYPE_OUT = '1' AND IFNULL(DATA_LOCK,'') <> '1'  ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        Dim CurrentLOT As String = ds2.Tables(0).Rows(0)("LOT_NO")
                        Dim vAmount As Integer = ds2.Tables(0).Rows(0)("USEDTOTAL")
                        Dim CurrentWITHDRAW_NO As String = ds2.Tables(0).Rows(0)("WITHDRAW_NO")
                        Dim vUsed As Integer = ds2.Tables(0).Rows(0)("REAL_USED")
                        Dim WithDrawROWID As Integer = ds2.Tables(0).Rows(0)("ROWID")
                        Label13.Text = CurrentLOT
                        Label13.Refresh()
                        ' The whole row fits. For example, room 30 and a row AMOUNT of 20 give the
                        ' row this lot and withdrawal number, and the withdrawal's REAL_USED grows
                        ' by 20.
                        If vAmount >= CurrentAmount Then
                            vUsed = vUsed + CurrentAmount
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = '" & ds2.Tables(0).Rows(0)("LOT_NO") & "', WITHDRAW_NO = '" & ds2.Tables(0).Rows(0)("WITHDRAW_NO") & "'", " ROWID = '" & CurrentROWID & "'")
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = " & vUsed & "", " ROWID = '" & WithDrawROWID & "'")
                        Else
                            ' The row is split. For example, room 5 and a row AMOUNT of 12 cut the
                            ' row to 5 on this lot, so this withdrawal is now full. The other 7 go
                            ' to the first withdrawal with at least 7 free, as a copy of the
                            ' dispensing row with AMOUNT 7. If none has that much room, no copy is
                            ' inserted.
                            Dim cAmount As Integer = CurrentAmount - vAmount
                            vUsed = vUsed + vAmount
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & vAmount & "', LOT_NO = '" & ds2.Tables(0).Rows(0)("LOT_NO") & "', WITHDRAW_NO = '" & ds2.Tables(0).Rows(0)("WITHDRAW_NO") & "'", " ROWID = '" & CurrentROWID & "'")
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = " & vUsed & "", " ROWID = '" & WithDrawROWID & "'")

                            Dim ds2_1 As DataSet
                            ds2_1 = ClsBusiness.Lc_Business.SELECT_TABLE(" A.ROWID,LOT_NO,UNIT_COST,UNIT_PRICE,A.WITHDRAW_NO,SUB_UNIT,((USED+0) - (REAL_USED+0) - (IFNULL(EXPIRED_AMOUNT,0)+0))  AS USEDTOTAL,IFNULL(REAL_USED,0)+0 AS REAL_USED ", " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE  DRUG_ID  = '" & tmpDIDSTD & "' AND  REAL_USED+0 < ((USED+0) - (IFNULL(EXPIRED_AMOUNT,0)+0)) AND TYPE_OUT = '1' AND ((USED+0) - (REAL_USED+0) - (IFNULL(EXPIRED_AMOUNT,0)+0)) >= " & cAmount & " AND IFNULL(DATA_LOCK,'') <> '1'  ORDER BY B.DATE_OUT DESC,DATE_EXPIRED,A.ROWID")
                            If ds2_1.Tables(0).Rows.Count > 0 Then
                                Dim vAmount_tmp As Integer = ds2_1.Tables(0).Rows(0)("USEDTOTAL")
                                Dim CurrentLOT_tmp As String = ds2_1.Tables(0).Rows(0)("LOT_NO")
                                Dim CurrentWITHDRAW_NO_tmp As String = ds2_1.Tables(0).Rows(0)("WITHDRAW_NO")
                                Dim vUsed_tmp As Integer = ds2_1.Tables(0).Rows(0)("REAL_USED")
                                Dim WithDrawROWID_tmp As Integer = ds2_1.Tables(0).Rows(0)("ROWID")
                                Label13.Text = CurrentLOT_tmp
                                Label13.Refresh()

                                vUsed_tmp = vUsed_tmp + cAmount

                                ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL("INSERT INTO m_drug_opd(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,LOT_NO,WITHDRAW_NO) " & _
                                "SELECT HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,'" & cAmount & "',UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,PAYPRICE,CHARGEITEM,CODE_ID,DRUGID,FILE_ID,DRUG_DOSE,'" & CurrentLOT_tmp & "','" & CurrentWITHDRAW_NO_tmp & "' FROM m_drug_opd WHERE ROWID = '" & CurrentROWID & "' ")

                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " REAL_USED = " & vUsed_tmp & "", " ROWID = '" & WithDrawROWID_tmp & "'")
                            End If

                        End If
                        ' The full dispensing amount is subtracted even when only part of it could
                        ' be placed.
                        SumUsedTotal = SumUsedTotal - CurrentAmount
                        Label9.Text = SumUsedTotal
                        Label9.Refresh()
                    End If
                Else
                    SumUsedTotal = 0
                    Label9.Text = SumUsedTotal
                    Label9.Refresh()
                End If
            Loop
        End If

        ' Process2 recomputes REAL_USED from the reassigned m_drug_opd rows and rebuilds this
        ' drug's d_drug_amount row.
        Call Process2()
        Label1.Text = tmpDNAME
        ' Blank REAL_USED and EXPIRED_AMOUNT become '0' so the following arithmetic update has
        ' numbers to work with. These two updates and the USED update apply to every drug, not
        ' only tmpDIDSTD.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "REAL_USED = '0'", " IFNULL(REAL_USED,'') = ''")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "EXPIRED_AMOUNT = '0'", " IFNULL(EXPIRED_AMOUNT,'') = ''")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " USED = REAL_USED + EXPIRED_AMOUNT ", " USED <> (REAL_USED+EXPIRED_AMOUNT) ")

        ' This drug's still-unassigned STATUS_AF '1' dispensing rows whose SEQ is 11 characters
        ' long get LOT_NO 'tmp000'. They then no longer match the empty-lot filters used here and
        ' in Label11's query.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " LOT_NO = 'tmp000' ", " LENGTH(SEQ) = 11 AND IFNULL(LOT_NO,'') = '' AND STATUS_AF = '1' AND DIDSTD = '" & tmpDIDSTD & "' ")

        ' Fully used withdrawals of the drug are locked. Later runs skip them and keep the
        ' dispensing rows that point to them.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "DATA_LOCK = '1'", " USED = AMOUNT_ALL AND DRUG_ID = '" & tmpDIDSTD & "' ")

        Dim ds1 As DataSet
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT,IFNULL(REAL_USED,0) AS REAL_USED,IFNULL(EXPIRED_AMOUNT,0) AS EXPIRED_AMOUNT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND TYPE_OUT = '1' ORDER BY DATE_OUT DESC")
        If ds1.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds1)
            Label2.Text = "จำนวน " & ds1.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.WaitCursor

        MessageBox.Show("ดำเนินการเรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Panel1.Visible = False
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Merges repeated dispensing rows of one drug. Rows with the same PID, DATE_SERV and SEQ, not
    ''' retired (STATUS_AF '8') and not tied to a locked withdrawal, are grouped. The smallest ROWID
    ''' receives the group's total AMOUNT and every other row with that SEQ is set to STATUS_AF '8',
    ''' which the stock queries exclude. For example, three rows of 2, 3 and 5 leave one row of 10.
    ''' </summary>
    Private Sub CheckDup(ByVal Str As String)
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" PID,DATE_SERV,COUNT(*),SUM(AMOUNT) AS SUm_AMOUNT,MIN(ROWID) AS MIN_ROWID,SEQ ", " m_drug_opd ", " WHERE DIDSTD = '" & Str & "' AND STATUS_AF <> '8' AND (LOT_NO,WITHDRAW_NO) NOT IN(SELECT LOT_NO,WITHDRAW_NO FROM d_drug_withdraw WHERE IFNULL(DATA_LOCK,'') = '1') GROUP BY PID,DATE_SERV,SEQ,DIDSTD HAVING COUNT(*) > 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim CurrentPID As String = ds.Tables(0).Rows(j)("PID")
                Dim CurrentDATESERV As String = ds.Tables(0).Rows(j)("DATE_SERV")
                Dim SUMAmount As String = ds.Tables(0).Rows(j)("SUm_AMOUNT")
                Dim MinRowID As String = ds.Tables(0).Rows(j)("MIN_ROWID")
                Dim SEQQ As String = ds.Tables(0).Rows(j)("SEQ")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "AMOUNT = '" & SUMAmount & "'", " ROWID = '" & MinRowID & "' AND DIDSTD = '" & Str & "'")
                ' The retiring update matches on SEQ and drug only, not on PID or DATE_SERV.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "STATUS_AF = '8' ", " SEQ = '" & SEQQ & "' AND ROWID <> '" & MinRowID & "' AND DIDSTD = '" & Str & "'")
            Next
        End If

    End Sub
    ''' <summary>
    ''' Recalculates only the selected drug, and refuses when no drug has been picked yet.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If tmpDIDSTD = "" Then
            MessageBox.Show("กรุณาเลือกรายการที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Call Process2()
    End Sub

    ''' <summary>
    ''' Writes off what is left of the picked withdrawal row, and only when AMOUNT_ALL - USED is
    ''' positive. For example, AMOUNT_ALL 100 and USED 70 give EXPIRED_AMOUNT 30 and USED 100. A
    ''' d_drug_expire record of 30 with STATUS_AF '1' is added, and then Process2 and a ListView2
    ''' reload run.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ds As DataSet
        Dim datenow As String
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " d_drug_withdraw ", " WHERE ROWID = '" & tmpROWID2 & "' AND AMOUNT_ALL - USED > 0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            If MessageBox.Show("คุณต้องการจำหน่ายใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
                ' EXPIRED_AMOUNT must come before USED in the SET list. The database applies the
                ' assignments left to right, so the subtraction still sees the old USED.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " EXPIRED_AMOUNT = AMOUNT_ALL - USED,USED = AMOUNT_ALL ", " ROWID = '" & tmpROWID2 & "'")
                datenow = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                ' The quantity comes from the row read before the update, so it is the
                ' pre-write-off remainder (30 in the example above).
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_expire (DRUG_ID,LOT_NO,DATE_EXPIRED,AMOUNT,UNIT,UNIT_COST,UNIT_PRICE,D_UPDATE,USER_REC,STATUS_AF,STORE_TYPE,WITHDRAW_NO)", "'" & tmpDIDSTD & "','" & ds.Tables(0).Rows(0)("LOT_NO") & "','" & ds.Tables(0).Rows(0)("DATE_EXPIRED") & "','" & (CInt(ds.Tables(0).Rows(0)("AMOUNT_ALL")) - CInt(ds.Tables(0).Rows(0)("USED"))) & "','" & ds.Tables(0).Rows(0)("SUB_UNIT") & "','" & ds.Tables(0).Rows(0)("UNIT_COST") & "','" & ds.Tables(0).Rows(0)("UNIT_PRICE") & "','" & datenow & "','" & vUSERID & "','1','" & ds.Tables(0).Rows(0)("STORE_TYPE") & "','" & ds.Tables(0).Rows(0)("WITHDRAW_NO") & "'")

                Call Process2()
                Dim ds1 As DataSet
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT,IFNULL(REAL_USED,0) AS REAL_USED,IFNULL(EXPIRED_AMOUNT,0) AS EXPIRED_AMOUNT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND TYPE_OUT = '1' ORDER BY DATE_OUT DESC")
                If ds1.Tables(0).Rows.Count > 0 Then
                    Call DisplayData3(ds1)
                    Label2.Text = "จำนวน " & ds1.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
                Else
                    ListView2.Items.Clear()
                    Label2.Text = "จำนวน 0 รายการ"
                End If
            End If
        Else
            MessageBox.Show("ไม่สามารถจำหน่ายได้ เนื่องจากจ่ายไปหมดแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Runs whenever the picked row had something left, whether or not the write-off was
        ' confirmed. It locks every fully used withdrawal of the drug.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "DATA_LOCK = '1'", " USED = AMOUNT_ALL AND DRUG_ID = '" & tmpDIDSTD & "' ")
    End Sub

    ''' <summary>
    ''' Checks or unchecks every ListView2 row, the totals row included, to match chkAll.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        If chkAll.Checked Then
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
        Else
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets USED = AMOUNT_ALL on every checked withdrawal row, so their remaining quantity becomes
    ''' 0, then reloads ListView2. d_drug_amount is not recalculated here; Process2 or Process does
    ''' that.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        For Each item As ListViewItem In ListView2.Items
            If item.Checked = True Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw", " USED =  (AMOUNT_ALL) ", " ROWID = '" & item.SubItems(0).Text & "'")
            End If
        Next
        Dim ds3 As DataSet
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,IFNULL(USED,0)+0 AS USED,A.ROWID,SUB_UNIT,IFNULL(REAL_USED,0)+0 AS REAL_USED,IFNULL(EXPIRED_AMOUNT,0)+0 AS EXPIRED_AMOUNT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND TYPE_OUT = '1' ORDER BY DATE_OUT DESC")
        If ds3.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds3)
            Label2.Text = "จำนวน " & ds3.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
End Class
