' Builds a stock card for one drug. It copies every receipt and withdrawal of the drug into the
' r_stock_card work table and gives each row a running balance per store. It then lists the rows
' inside the chosen date range in ListView1, under a brought-forward line, and passes that list to
' a local report. The drug is chosen either through the type-ahead list (txtDNAME feeding
' ListView8) or through cboDrug, and both paths write the drug code into lblDRUG_ID, which
' cmdProcess reads. Printing reads only what ListView1 shows, so cmdProcess must run first, and
' picking from the search list disables print again. Button1 rebuilds the work table for every
' drug code with the same steps.
Imports Microsoft.Reporting.WinForms

Public Class frmReportDrugACC
    ''' <summary>
    ''' Unit name of the drug last picked in ListView8, copied from that list's hidden third column
    ''' by Listview8Action.
    ''' </summary>
    Private tmpUnit As String = ""
    Private tmpROWID_IN As String = ""
    Private tmpROWID_OUT As String = ""
    ''' <summary>
    ''' Holds the single DataTable that cmdPrint_Click builds. Its tables are cleared inside the
    ''' print loop so that Tables(0) is the table of the current print.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource reused by every print: cmdPrint_Click renames it and points it at the
    ''' newest table before attaching it to the viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Turns a value into text for a single-quoted SQL literal. Nothing becomes empty text, each
    ''' backslash is doubled and each single quote is doubled, so O'Neil\x becomes O''Neil\\x.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return ("" & value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Escape closes the drop-down search list when it is open; other keys are ignored here.
    ''' </summary>
    Private Sub frmReportDrugACC_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fills the drug and store combos and sets up the column layouts of both list views, which
    ''' later code reads by position.
    ''' </summary>
    Private Sub frmReportDrugACC_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim objDs As DataSet = Nothing
        ' Only rows with STATUS '1' are used, and grouping by DIDSTD leaves one combo entry per
        ' drug code, sorted by name.
        objDs = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME", "l_drugprice ", " WHERE STATUS = '1' " & "  GROUP BY DIDSTD ORDER BY DNAME")

        If objDs.Tables(0).Rows.Count > 0 Then
            With cboDrug
                .DataSource = objDs.Tables(0)
                .DisplayMember = "DNAME"
                .ValueMember = "DIDSTD"
                .SelectedIndex = 0
            End With

        End If
        ' The search list stays hidden until the user types in txtDNAME.
        ListView8.Visible = False

        ' Print stays off until cmdProcess has filled ListView1 with rows.
        cmdPrint.Enabled = False
        ListView1.Items.Clear()
        With ListView1
            ' Column 0 has width 0 and holds the r_stock_card ROWID. Columns 1 to 9 are filled in
            ' cmdProcess_Click with date, REG_NO, movement text, unit cost, received, withdrawn,
            ' balance, expiry and lot, in that order, and cmdPrint_Click reads them back by the
            ' same indexes.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปี", 120, HorizontalAlignment.Center)
            .Columns.Add("เลขที่รับ-จ่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("รับจาก/จ่ายให้", 200, HorizontalAlignment.Left)
            .Columns.Add("ราคาต่อหน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("รับ", 100, HorizontalAlignment.Center)
            .Columns.Add("จ่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Center)
            .Columns.Add("หมดอายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ผลิต", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The drug code and unit columns are width 0, so only the name shows; Listview8Action
        ' reads them as SubItems(1) and SubItems(2).
        With ListView8
            .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
        End With
        ListView8.View = View.Details
        ListView8.GridLines = True

        Dim ds As DataSet = Nothing
        ' Only stores with STATUS_AF '1' are offered, in ROWID order. The selected ROWID is what
        ' later queries compare against STORE_TYPE.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")

        If ds.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = ds.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no store rows the combo is disabled, and the queries that check
            ' cboCUP.SelectedValue then take the branch that ignores the store.
            cboCUP.Enabled = False
        End If


        ' Focus goes to the search box so the user can start typing at once.
        txtDNAME.Select()
    End Sub

    ''' <summary>
    ''' Drives the type-ahead search: Escape hides the list, Down arrow moves into it, and any other
    ''' key requeries drugs whose name starts with the box text.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
            ElseIf e.KeyCode = Keys.Down Then
                ListView8.Focus()
                ' If the list is empty, Items(0) throws, and the empty Catch swallows it, so the
                ' key then does nothing.
                ListView8.Items(0).Selected = True
            Else

                If txtDNAME.Text.Length >= 0 Then
                    ' KeyDown fires before the pressed character reaches the text box. The query
                    ' therefore uses the text as it was before this keystroke.
                    ListView8.Visible = True
                    Dim ds As DataSet
                    ' With no store selected, the search covers receipts from every store;
                    ' otherwise only receipts whose STORE_TYPE equals the selected store.
                    If cboCUP.SelectedValue = Nothing Then
                        ' The LIKE pattern appends % to the escaped text, so typing par matches
                        ' every name starting with par. The join to d_drug_in limits results to
                        ' drugs that have at least one receipt, and GROUP BY DRUG_ID keeps one row
                        ' per drug.
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,A.SUB_UNIT", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE DNAME LIKE '" & txtDNAME.Text.Replace("\", "\\").Replace("'", "''") & "%' " & _
                                                                                                                                        "GROUP BY DRUG_ID " & _
                                                                                                                                        " ORDER BY DNAME")
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,A.SUB_UNIT", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE DNAME LIKE '" & txtDNAME.Text.Replace("\", "\\").Replace("'", "''") & "%' " & _
                                                                                                                                        " AND STORE_TYPE = '" & cboCUP.SelectedValue & "' " & _
                                                                                                                                        "GROUP BY DRUG_ID " & _
                                                                                                                                        " ORDER BY DNAME")
                    End If

                    If ds.Tables(0).Rows.Count > 0 Then
                        ' Rows found are shown by DisplayDataRx, which clears the list first.
                        DisplayDataRx(ds)

                    Else
                        ' With no match the list is emptied but stays visible.
                        ListView8.Items.Clear()
                    End If

                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refills ListView8 from the search result. Each item holds the name, with the drug code and
    ''' the unit name in the hidden columns, and a DBNull value shows as a dash.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim tmpDataGrid() As String
        Dim rsData As DataRow
        Dim RecordLine As ListViewItem

        Dim i As Integer

        ' The wait cursor covers the per-row unit lookups below, which can take a moment on long
        ' lists.
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView8.Items.Clear()
            ' BeginUpdate stops the list from repainting until EndUpdate, after every row has been
            ' added.
            ListView8.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                rsData = ds.Tables(0).Rows(i)

                If Not IsDBNull(rsData("DNAME")) Then

                    RecordLine = ListView8.Items.Add(rsData("DNAME"))

                Else
                    RecordLine = ListView8.Items.Add("-")

                End If

                If Not IsDBNull(rsData("DIDSTD")) Then
                    RecordLine.SubItems.Add(rsData("DIDSTD"))
                Else
                    RecordLine.SubItems.Add("-")
                End If

                If Not IsDBNull(rsData("SUB_UNIT")) Then
                    ' SUB_UNIT is a code; SELECT_NAME_UNIT turns it into the unit name, with one
                    ' lookup per row.
                    RecordLine.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(rsData("SUB_UNIT")))
                Else
                    RecordLine.SubItems.Add("-")
                End If
                ' Items at even positions (0, 2, 4, and so on) get an ivory background, which
                ' gives alternating row shading.
                If RecordLine.Index Mod 2 = 0 Then
                    RecordLine.BackColor = Color.Ivory
                End If

            Next i
            ListView8.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the picked drug's name, code and unit from ListView8 into the form. If several items
    ''' are selected, the last one wins. Any pick enables Process and disables Print, so a new drug
    ''' must be processed before printing.
    ''' </summary>
    Sub Listview8Action()
        For i As Integer = 0 To ListView8.SelectedItems.Count - 1
            With ListView8.SelectedItems(i)
                ' Setting txtDNAME.Text in code does not raise KeyDown, so this does not start a
                ' new search.
                txtDNAME.Text = .SubItems(0).Text
                lblDRUG_ID.Text = .SubItems(1).Text
                tmpUnit = .SubItems(2).Text
            End With
        Next
        cmdProcess.Enabled = True
        cmdPrint.Enabled = False
    End Sub
    ''' <summary>
    ''' A mouse click picks the item and closes the list.
    ''' </summary>
    Private Sub Listview8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView8.Click
        Listview8Action()
        ListView8.Visible = False
    End Sub
    ''' <summary>
    ''' Selection changes also fire while moving with the arrow keys, so the form fields follow the
    ''' highlighted row without closing the list. On a deselection with no selected items the loop
    ''' does nothing, but Process is still enabled.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Listview8Action()
    End Sub

    ''' <summary>
    ''' Enter picks the highlighted item and closes the list, the keyboard match to a click.
    ''' </summary>
    Private Sub Listview8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Listview8Action()
                ListView8.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the stock card for the drug in lblDRUG_ID and shows the rows in the date range.
    ''' First it clears r_stock_card and copies in this drug's receipts and withdrawals. Then it
    ''' writes a running balance and a sequence number (ROWID2) on each row. Finally it reads back
    ''' the range plus the balance brought forward.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click

        Dim ds1 As DataSet = New DataSet
        Dim ds3 As DataSet = New DataSet
        Dim ds2 As DataSet = New DataSet

        Cursor.Current = Cursors.WaitCursor
        'ชั้นที่1 ข้อมูลการรับยา

        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_stock_card")
        ' The work table was emptied just above, so from here on it holds only this drug's rows.
        Dim drug_id As String
        drug_id = lblDRUG_ID.Text
        ' C_COUNT turns pack quantities into base units, for example AMOUNT 3 with AMOUNT_UNIT 100
        ' gives 300. A null store becomes empty text, so those rows still group together as one
        ' store.
        Dim rs_in As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
            ("A.ROWID,DATE_IN,PAPER_NO,TYPE_IN," & _
             "UNIT_COST,LOT_NO,DATE_EXPIRED,AMOUNT * AMOUNT_UNIT AS C_COUNT," & _
             "IFNULL(A.STORE_TYPE,'') AS STORE_TYPE", _
             "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", _
             " WHERE DRUG_ID = '" & drug_id & "' ")

        If rs_in.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To rs_in.Tables(0).Rows.Count - 1

                ' A receipt row gets STROCK_TYPE '1', TYPE_IN as DRUG_TYPE and its quantity in
                ' RECIEVE, with WITHDRAW 0. AMOUNT is written as 0 here and replaced by the
                ' running balance further down.
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_stock_card(HOSPCODE,DRUG_ID,STROCK_TYPE,DRUG_TYPE,DATE_SERV,REG_NO," & _
                                                     "UNIT_COST,RECIEVE,WITHDRAW,AMOUNT,EXPIRED,LOT_NO,STORE_TYPE)", _
                                                     "'" & SqlText(vHcode) & "','" & SqlText(drug_id) & "','1','" & SqlText(rs_in.Tables(0).Rows(i)("TYPE_IN")) & "','" & SqlText(rs_in.Tables(0).Rows(i)("DATE_IN")) & "','" & _
                                                     SqlText(rs_in.Tables(0).Rows(i)("PAPER_NO")) & "','" & SqlText(rs_in.Tables(0).Rows(i)("UNIT_COST")) & "','" & _
                                                      SqlText(rs_in.Tables(0).Rows(i)("C_COUNT")) & "','0','0','" & SqlText(rs_in.Tables(0).Rows(i)("DATE_EXPIRED")) & "','" & _
                                                     SqlText(rs_in.Tables(0).Rows(i)("LOT_NO")) & "','" & SqlText(rs_in.Tables(0).Rows(i)("STORE_TYPE")) & "'")
            Next i
        End If
        'ชั้นที่2 ข้อมูลการจ่าย
        Dim rs_out As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
            ("A.ROWID,DATE_OUT,PAPER_NO,TYPE_OUT," & _
             "UNIT_COST,WITHDRAW * AMOUNT_UNIT AS C_COUNT,LOT_NO,DATE_EXPIRED," & _
             "IFNULL(A.STORE_TYPE,'') AS STORE_TYPE", _
             "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", _
             " WHERE DRUG_ID = '" & drug_id & "' ")
        If rs_out.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To rs_out.Tables(0).Rows.Count - 1
                ' A withdrawal row mirrors the receipt row, with STROCK_TYPE '2', TYPE_OUT as
                ' DRUG_TYPE and its quantity in WITHDRAW, with RECIEVE 0.
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_stock_card(HOSPCODE,DRUG_ID,STROCK_TYPE,DRUG_TYPE,DATE_SERV,REG_NO," & _
                                                     "UNIT_COST,RECIEVE,WITHDRAW,AMOUNT,EXPIRED,LOT_NO,STORE_TYPE)", _
                                                     "'" & SqlText(vHcode) & "','" & SqlText(drug_id) & "','2','" & SqlText(rs_out.Tables(0).Rows(i)("TYPE_OUT")) & "','" & SqlText(rs_out.Tables(0).Rows(i)("DATE_OUT")) & "','" & _
                                                     SqlText(rs_out.Tables(0).Rows(i)("PAPER_NO")) & "','" & SqlText(rs_out.Tables(0).Rows(i)("UNIT_COST")) & "','0','" & _
                                                      SqlText(rs_out.Tables(0).Rows(i)("C_COUNT")) & "','0','" & SqlText(rs_out.Tables(0).Rows(i)("DATE_EXPIRED")) & "','" & _
                                                     SqlText(rs_out.Tables(0).Rows(i)("LOT_NO")) & "','" & SqlText(rs_out.Tables(0).Rows(i)("STORE_TYPE")) & "'")

            Next i
        End If

        ' Lists the distinct stores this drug's rows belong to, which decides whether balances are
        ' kept per store or as one sequence.
        Dim rsStore As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("STORE_TYPE", "r_stock_card", " WHERE DRUG_ID = '" & drug_id & "' GROUP BY STORE_TYPE ORDER BY STORE_TYPE")
        Dim rs As DataSet
        Dim store As String
        Dim tmpROWID As String
        Dim tmpQTYI As Integer
        Dim tmpQTYO As Integer
        Dim tmpTotalNew As Integer
        ' With more than one store, each store gets its own running balance and its own ROWID2
        ' count starting at 0. With one store or none, a single pass covers every row of the drug.
        If rsStore.Tables(0).Rows.Count > 1 Then

            For store_count As Integer = 0 To rsStore.Tables(0).Rows.Count - 1
                store = CStr(rsStore.Tables(0).Rows(store_count)("STORE_TYPE"))
                'ชั้น3 จัด
                rs = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STROCK_TYPE,RECIEVE,WITHDRAW", "r_stock_card", " WHERE DRUG_ID = '" & SqlText(drug_id) & "' AND STORE_TYPE = '" & SqlText(store) & "' ORDER BY DATE_SERV,STROCK_TYPE ")

                ' The balance restarts at zero for each store.
                tmpTotalNew = 0
                If rs.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To rs.Tables(0).Rows.Count - 1
                        tmpROWID = CStr(rs.Tables(0).Rows(j)("ROWID"))
                        tmpQTYI = CInt(rs.Tables(0).Rows(j)("RECIEVE"))
                        tmpQTYO = CInt(rs.Tables(0).Rows(j)("WITHDRAW"))

                        ' A receipt adds its RECIEVE quantity and a withdrawal subtracts its
                        ' WITHDRAW quantity. The balance can go below zero if withdrawals come
                        ' first.
                        If rs.Tables(0).Rows(j)("STROCK_TYPE") = "1" Then
                            tmpTotalNew = tmpTotalNew + tmpQTYI
                        Else
                            tmpTotalNew = tmpTotalNew - tmpQTYO
                        End If

                        ' Stores the balance after this row and its position j in the sequence.
                        ' ROWID2 is written as quoted text, which is why the later queries add 0
                        ' to compare it as a number.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_stock_card", "AMOUNT = '" & tmpTotalNew & "', ROWID2 = '" & j.ToString & "' ", " ROWID  = '" & tmpROWID & "'")

                    Next j
                End If
            Next store_count
        Else
            ' The single-store case uses the same order and arithmetic over all of this drug's
            ' rows.
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STROCK_TYPE,RECIEVE,WITHDRAW", "r_stock_card", " WHERE DRUG_ID = '" & drug_id & "' ORDER BY DATE_SERV,STROCK_TYPE ")
            tmpTotalNew = 0
            If rs.Tables(0).Rows.Count > 0 Then
                For j As Integer = 0 To rs.Tables(0).Rows.Count - 1
                    tmpROWID = CStr(rs.Tables(0).Rows(j)("ROWID"))
                    tmpQTYI = CInt(rs.Tables(0).Rows(j)("RECIEVE"))
                    tmpQTYO = CInt(rs.Tables(0).Rows(j)("WITHDRAW"))

                    If rs.Tables(0).Rows(j)("STROCK_TYPE") = "1" Then
                        tmpTotalNew = tmpTotalNew + tmpQTYI
                    Else
                        tmpTotalNew = tmpTotalNew - tmpQTYO
                    End If

                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_stock_card", "AMOUNT = '" & tmpTotalNew & "', ROWID2 = '" & j.ToString & "'", " ROWID  = '" & tmpROWID & "'")


                Next j
            End If
        End If

        ' The view is rebuilt from scratch on every run.
        ListView1.Items.Clear()

        ' The date bounds are compared as bare numbers against DATE_SERV. The picker's yyyyMMdd
        ' text has 543 taken from its first four digits, so 25670115 becomes 2024 followed by
        ' 0115, giving 20240115.
        If cboCUP.SelectedValue = Nothing Then
            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_stock_card", " WHERE DRUG_ID = '" & lblDRUG_ID.Text & "'" & _
                                          " AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       ") ORDER BY DATE_SERV,STROCK_TYPE,ROWID2 ")
            ' The +0 makes the minimum numeric; as text, "10" would sort before "9". This gives
            ' the sequence number of the first row inside the range.
            ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("MIN(ROWID2+0) AS ROWID2", "r_stock_card", " WHERE DRUG_ID = '" & lblDRUG_ID.Text & "'" & _
                                          " AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       ") GROUP BY DRUG_ID ")

        Else
            ' Same two queries, limited to the selected store.
            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_stock_card", " WHERE STORE_TYPE = '" & cboCUP.SelectedValue & "' AND DRUG_ID = '" & lblDRUG_ID.Text & "'" & _
                                          " AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       ") ORDER BY DATE_SERV,STROCK_TYPE,ROWID2 ")
            ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("MIN(ROWID2+0) AS ROWID2", "r_stock_card", " WHERE STORE_TYPE = '" & cboCUP.SelectedValue & "' AND DRUG_ID = '" & lblDRUG_ID.Text & "'" & _
                                          " AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                       ") GROUP BY DRUG_ID ")
        End If

        ' With no rows in the range, there is neither a brought-forward line nor any data line.
        If ds3.Tables(0).Rows.Count > 0 Then
            'ยอดยกมา
            If cboCUP.SelectedValue = Nothing Then
                ' Fetches the row just before the first row in range (for example ROWID2 4 when
                ' the minimum is 5). Its AMOUNT is the balance at the start of the range.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_stock_card", " WHERE DRUG_ID = '" & lblDRUG_ID.Text & "' " & _
                                               " AND ROWID2 +0 = " & ds3.Tables(0).Rows(0)("ROWID2") & " -1 ")
            Else
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_stock_card", " WHERE STORE_TYPE = '" & cboCUP.SelectedValue & "' AND DRUG_ID = '" & lblDRUG_ID.Text & "' " & _
                                               " AND ROWID2 +0 = " & ds3.Tables(0).Rows(0)("ROWID2") & " -1 ")
            End If
            If ds2.Tables(0).Rows.Count > 0 Then
                Dim RecordLine As New ListViewItem
                ' Turning off UseItemStyleForSubItems lets each sub-item keep its own background
                ' colour, which the shading below relies on.
                RecordLine.UseItemStyleForSubItems = False
                RecordLine.Text = ""
                RecordLine.SubItems.Add("")
                RecordLine.SubItems.Add("ยอดยกมา")
                RecordLine.SubItems.Add("")
                RecordLine.SubItems.Add("")
                RecordLine.SubItems.Add("")
                RecordLine.SubItems.Add("")
                ' The brought-forward balance goes into column 7, the balance column, and column 2
                ' carries the label.
                RecordLine.SubItems.Add(CInt(ds2.Tables(0).Rows(0)("AMOUNT")).ToString("#,##0"))
                RecordLine.SubItems.Add("")
                RecordLine.SubItems.Add("")

                ListView1.Items.Add(RecordLine)
                ' The loop body does not use i; only the added item's own index decides whether it
                ' is shaded.
                For i As Integer = 0 To ListView1.Items.Count - 1

                    If RecordLine.Index Mod 2 = 0 Then
                        RecordLine.BackColor = Color.Honeydew
                        RecordLine.SubItems(0).BackColor = Color.Honeydew
                        RecordLine.SubItems(1).BackColor = Color.Honeydew
                        RecordLine.SubItems(2).BackColor = Color.Honeydew
                        RecordLine.SubItems(3).BackColor = Color.Honeydew
                        RecordLine.SubItems(4).BackColor = Color.Honeydew
                        RecordLine.SubItems(5).BackColor = Color.Honeydew
                        RecordLine.SubItems(6).BackColor = Color.Honeydew
                        RecordLine.SubItems(7).BackColor = Color.Honeydew
                        RecordLine.SubItems(8).BackColor = Color.Honeydew
                        RecordLine.SubItems(9).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            Else
                ' No earlier row exists when the range starts at the first row (minimum ROWID2 0),
                ' so the brought-forward balance is shown as 0.
                Dim RecordLine1 As New ListViewItem
                RecordLine1.UseItemStyleForSubItems = False
                RecordLine1.Text = ""
                RecordLine1.SubItems.Add("")
                RecordLine1.SubItems.Add("ยอดยกมา")
                RecordLine1.SubItems.Add("")
                RecordLine1.SubItems.Add("")
                RecordLine1.SubItems.Add("")
                RecordLine1.SubItems.Add("")
                RecordLine1.SubItems.Add("0")
                RecordLine1.SubItems.Add("")
                RecordLine1.SubItems.Add("")

                ListView1.Items.Add(RecordLine1)
                For i As Integer = 0 To ListView1.Items.Count - 1

                    If RecordLine1.Index Mod 2 = 0 Then
                        RecordLine1.BackColor = Color.Honeydew
                        RecordLine1.SubItems(0).BackColor = Color.Honeydew
                        RecordLine1.SubItems(1).BackColor = Color.Honeydew
                        RecordLine1.SubItems(2).BackColor = Color.Honeydew
                        RecordLine1.SubItems(3).BackColor = Color.Honeydew
                        RecordLine1.SubItems(4).BackColor = Color.Honeydew
                        RecordLine1.SubItems(5).BackColor = Color.Honeydew
                        RecordLine1.SubItems(6).BackColor = Color.Honeydew
                        RecordLine1.SubItems(7).BackColor = Color.Honeydew
                        RecordLine1.SubItems(8).BackColor = Color.Honeydew
                        RecordLine1.SubItems(9).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            End If
        Else
        End If

        ' Print is enabled only when at least one row falls inside the range.
        If ds1.Tables(0).Rows.Count > 0 Then
            cmdPrint.Enabled = True
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1

                Dim RecordLine As New ListViewItem
                RecordLine.UseItemStyleForSubItems = False
                ' The r_stock_card ROWID goes into hidden column 0 and is not printed.
                RecordLine.Text = ds1.Tables(0).Rows(i)("ROWID")
                ' Reverses the date shift: 543 is added back to the year digits of DATE_SERV, the
                ' result is parsed as yyyyMMdd with the current culture and shown as d MMM yyyy,
                ' so DATE_SERV must be an 8-digit value.
                RecordLine.SubItems.Add(Date.ParseExact(((ds1.Tables(0).Rows(i)("DATE_SERV").ToString.Substring(0, 4)) + 543) & ds1.Tables(0).Rows(i)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                RecordLine.SubItems.Add(ds1.Tables(0).Rows(i)("REG_NO"))


                ' The movement text depends on direction. Receipts map DRUG_TYPE 1 to 3 and
                ' withdrawals map 1 to 4 to fixed labels, and a null type gives an empty cell.
                If ds1.Tables(0).Rows(i)("STROCK_TYPE") = "1" Then
                    If Not IsDBNull(ds1.Tables(0).Rows(i)("DRUG_TYPE")) Then
                        If ds1.Tables(0).Rows(i)("DRUG_TYPE") = "1" Then
                            RecordLine.SubItems.Add("รับจาก CUP/ซื้อเอง")
                        ElseIf ds1.Tables(0).Rows(i)("DRUG_TYPE") = "2" Then
                            RecordLine.SubItems.Add("รับจากการยืม")
                        ElseIf ds1.Tables(0).Rows(i)("DRUG_TYPE") = "3" Then
                            RecordLine.SubItems.Add("รับจากการคืน")
                        End If
                    Else
                        RecordLine.SubItems.Add("")
                    End If
                Else
                    If Not IsDBNull(ds1.Tables(0).Rows(i)("DRUG_TYPE")) Then
                        If ds1.Tables(0).Rows(i)("DRUG_TYPE") = "1" Then
                            RecordLine.SubItems.Add("เข้าคลังยาภายนอก")
                        ElseIf ds1.Tables(0).Rows(i)("DRUG_TYPE") = "2" Then
                            RecordLine.SubItems.Add("เบิกใช้สาธารณะ")
                        ElseIf ds1.Tables(0).Rows(i)("DRUG_TYPE") = "3" Then
                            RecordLine.SubItems.Add("ให้ยืม")
                        ElseIf ds1.Tables(0).Rows(i)("DRUG_TYPE") = "4" Then
                            RecordLine.SubItems.Add("เบิกคืน")
                        End If
                    Else
                        RecordLine.SubItems.Add("")
                    End If
                End If
                ' Unit cost shows two decimals; quantities and the balance show whole numbers with
                ' thousands separators.
                RecordLine.SubItems.Add((CDbl(ds1.Tables(0).Rows(i)("UNIT_COST")).ToString("#,##0.00")))
                RecordLine.SubItems.Add(CInt(ds1.Tables(0).Rows(i)("RECIEVE")).ToString("#,##0"))
                RecordLine.SubItems.Add(CInt(ds1.Tables(0).Rows(i)("WITHDRAW")).ToString("#,##0"))
                RecordLine.SubItems.Add(CInt(ds1.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0"))
                ' EXPIRED goes through the same year shift and parse as DATE_SERV, so it too must
                ' hold yyyyMMdd digits.
                RecordLine.SubItems.Add(Date.ParseExact(((ds1.Tables(0).Rows(i)("EXPIRED").ToString.Substring(0, 4)) + 543) & ds1.Tables(0).Rows(i)("EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                RecordLine.SubItems.Add(ds1.Tables(0).Rows(i)("LOT_NO"))

                ListView1.Items.Add(RecordLine)
                For i2 As Integer = 0 To ListView1.Items.Count - 1

                    ' As above, shading depends only on this item's index; even positions get
                    ' Honeydew on every sub-item.
                    If RecordLine.Index Mod 2 = 0 Then
                        RecordLine.BackColor = Color.Honeydew
                        RecordLine.SubItems(0).BackColor = Color.Honeydew
                        RecordLine.SubItems(1).BackColor = Color.Honeydew
                        RecordLine.SubItems(2).BackColor = Color.Honeydew
                        RecordLine.SubItems(3).BackColor = Color.Honeydew
                        RecordLine.SubItems(4).BackColor = Color.Honeydew
                        RecordLine.SubItems(5).BackColor = Color.Honeydew
                        RecordLine.SubItems(6).BackColor = Color.Honeydew
                        RecordLine.SubItems(7).BackColor = Color.Honeydew
                        RecordLine.SubItems(8).BackColor = Color.Honeydew
                        RecordLine.SubItems(9).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            Next i
        Else
            ' An empty range clears the brought-forward line as well and keeps Print disabled.
            ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies every ListView1 row, the brought-forward line included, into a twelve-column string
    ''' table and shows it with the rpDrugACC local report.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click

        Dim myTable As New DataTable
        myTable.Clear()

        ' Every field is a string, because the values are taken from list view text that is
        ' already formatted.
        Dim col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim col4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim col10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim col11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))

        myTable.Columns.Add(col1)
        myTable.Columns.Add(col2)
        myTable.Columns.Add(col3)
        myTable.Columns.Add(col4)
        myTable.Columns.Add(col5)
        myTable.Columns.Add(col6)
        myTable.Columns.Add(col7)
        myTable.Columns.Add(col8)
        myTable.Columns.Add(col9)
        myTable.Columns.Add(col10)
        myTable.Columns.Add(col11)
        myTable.Columns.Add(col12)


        For i As Integer = 0 To ListView1.Items.Count - 1
            ' Clearing the tables here means the Add after the loop leaves the new table as
            ' dsRpt.Tables(0).
            dsRpt.Tables.Clear()
            Dim r As DataRow = myTable.NewRow
            ' FIELD1 to FIELD3 carry the same heading text on every row: title with the unit's
            ' name, drug name and unit, and the date range. The Replace expands the abbreviated
            ' form of the unit name into the full form.
            r("FIELD1") = "บัญชี ควบคุมการรับ - จ่าย เวชภัณฑ์ : " & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            r("FIELD3") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & "   ถึงวันที่   " & DateTimePicker2.Value.ToString("d MMM yyyy")
            ' The drug name comes from cboDrug.Text, and the unit is looked up from the code in
            ' lblDRUG_ID.
            r("FIELD2") = "ชื่อเวชภัณฑ์ : " & cboDrug.Text & "         หน่วยเวชภัณฑ์ : " & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_UNIT(lblDRUG_ID.Text)
            ' FIELD4 to FIELD12 take list columns 1 to 9 in order; column 0, the hidden ROWID, is
            ' left out.
            r("FIELD4") = ListView1.Items(i).SubItems(1).Text
            r("FIELD5") = ListView1.Items(i).SubItems(2).Text
            r("FIELD6") = ListView1.Items(i).SubItems(3).Text
            r("FIELD7") = ListView1.Items(i).SubItems(4).Text
            r("FIELD8") = ListView1.Items(i).SubItems(5).Text
            r("FIELD9") = ListView1.Items(i).SubItems(6).Text
            r("FIELD10") = ListView1.Items(i).SubItems(7).Text
            r("FIELD11") = ListView1.Items(i).SubItems(8).Text
            r("FIELD12") = ListView1.Items(i).SubItems(9).Text
            myTable.Rows.Add(r)
        Next

        dsRpt.Tables.Add(myTable)

        Dim f As New frmReportView

        Dim ReportParam As ReportParameter

        ReportParam = New ReportParameter("RateId")


        ' The report file is expected in a Reports folder under the program's start-up folder.
        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugACC.rdlc"
        f.ReportViewer1.LocalReport.DataSources.Clear()
        ' A LocalReport data source is bound by name, so this name has to match the dataset name
        ' defined in the report file.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' After a confirmation, rebuilds r_stock_card for every drug code in l_drugprice, running the
    ''' same copy and running-balance steps as cmdProcess_Click for each code. It does not touch
    ''' ListView1.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor

        ' The wait cursor is set before the question box; answering No returns without building
        ' anything.
        If MessageBox.Show("คุณต้องการปรับปรุงข้อมูล Strock Card ยาทั้งหมดใช่หรือไม่ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

            Exit Sub
        End If

        'ชั้นที่1 ข้อมูลการรับยา

        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_stock_card")
        ' No WHERE and no grouping here, so every DIDSTD row in l_drugprice is processed, whatever
        ' its STATUS.
        Dim Drug_list As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
                    ("DIDSTD", _
                     "l_drugprice ", _
                     " ")

        If Drug_list.Tables(0).Rows.Count > 0 Then

            For k As Integer = 0 To Drug_list.Tables(0).Rows.Count - 1

                Dim drug_id As String
                ' From here down, each drug's rows are built exactly as in cmdProcess_Click,
                ' except that the table is cleared once before the loop rather than per drug.
                drug_id = Drug_list.Tables(0).Rows(k)("DIDSTD")
                Dim rs_in As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
                    ("A.ROWID,DATE_IN,PAPER_NO,TYPE_IN," & _
                     "UNIT_COST,LOT_NO,DATE_EXPIRED,AMOUNT * AMOUNT_UNIT AS C_COUNT," & _
                     "IFNULL(A.STORE_TYPE,'') AS STORE_TYPE", _
                     "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO)", _
                     " WHERE DRUG_ID = '" & drug_id & "' ")

                ' Receipts become STROCK_TYPE '1' rows with their base-unit count in RECIEVE.
                If rs_in.Tables(0).Rows.Count > 0 Then

                    For i As Integer = 0 To rs_in.Tables(0).Rows.Count - 1

                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_stock_card(HOSPCODE,DRUG_ID,STROCK_TYPE,DRUG_TYPE,DATE_SERV,REG_NO," & _
                                                             "UNIT_COST,RECIEVE,WITHDRAW,AMOUNT,EXPIRED,LOT_NO,STORE_TYPE)", _
                                                             "'" & SqlText(vHcode) & "','" & SqlText(drug_id) & "','1','" & SqlText(rs_in.Tables(0).Rows(i)("TYPE_IN")) & "','" & SqlText(rs_in.Tables(0).Rows(i)("DATE_IN")) & "','" & _
                                                             SqlText(rs_in.Tables(0).Rows(i)("PAPER_NO")) & "','" & SqlText(rs_in.Tables(0).Rows(i)("UNIT_COST")) & "','" & _
                                                              SqlText(rs_in.Tables(0).Rows(i)("C_COUNT")) & "','0','0','" & SqlText(rs_in.Tables(0).Rows(i)("DATE_EXPIRED")) & "','" & _
                                                             SqlText(rs_in.Tables(0).Rows(i)("LOT_NO")) & "','" & SqlText(rs_in.Tables(0).Rows(i)("STORE_TYPE")) & "'")
                    Next i
                End If
                'ชั้นที่2 ข้อมูลการจ่าย
                Dim rs_out As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
                    ("A.ROWID,DATE_OUT,PAPER_NO,TYPE_OUT," & _
                     "UNIT_COST,WITHDRAW * AMOUNT_UNIT AS C_COUNT,LOT_NO,DATE_EXPIRED," & _
                     "IFNULL(A.STORE_TYPE,'') AS STORE_TYPE", _
                     "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", _
                     " WHERE DRUG_ID = '" & drug_id & "' ")
                ' Withdrawals become STROCK_TYPE '2' rows with their base-unit count in WITHDRAW.
                If rs_out.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To rs_out.Tables(0).Rows.Count - 1
                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_stock_card(HOSPCODE,DRUG_ID,STROCK_TYPE,DRUG_TYPE,DATE_SERV,REG_NO," & _
                                                             "UNIT_COST,RECIEVE,WITHDRAW,AMOUNT,EXPIRED,LOT_NO,STORE_TYPE)", _
                                                             "'" & SqlText(vHcode) & "','" & SqlText(drug_id) & "','2','" & SqlText(rs_out.Tables(0).Rows(i)("TYPE_OUT")) & "','" & SqlText(rs_out.Tables(0).Rows(i)("DATE_OUT")) & "','" & _
                                                             SqlText(rs_out.Tables(0).Rows(i)("PAPER_NO")) & "','" & SqlText(rs_out.Tables(0).Rows(i)("UNIT_COST")) & "','0','" & _
                                                              SqlText(rs_out.Tables(0).Rows(i)("C_COUNT")) & "','0','" & SqlText(rs_out.Tables(0).Rows(i)("DATE_EXPIRED")) & "','" & _
                                                             SqlText(rs_out.Tables(0).Rows(i)("LOT_NO")) & "','" & SqlText(rs_out.Tables(0).Rows(i)("STORE_TYPE")) & "'")

                    Next i
                End If

                ' The store grouping and the balance order follow the same rules as in
                ' cmdProcess_Click, so ROWID2 restarts at 0 for each store of each drug.
                Dim rsStore As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("STORE_TYPE", "r_stock_card", " WHERE DRUG_ID = '" & drug_id & "' GROUP BY STORE_TYPE ORDER BY STORE_TYPE")
                Dim rs As DataSet
                Dim store As String
                Dim tmpROWID As String
                Dim tmpQTYI As Integer
                Dim tmpQTYO As Integer
                Dim tmpTotalNew As Integer
                ' With more than one store, each gets its own balance and its own ROWID2 count;
                ' with one store or none, a single pass covers every row of the drug.
                If rsStore.Tables(0).Rows.Count > 1 Then

                    For store_count As Integer = 0 To rsStore.Tables(0).Rows.Count - 1
                        store = CStr(rsStore.Tables(0).Rows(store_count)("STORE_TYPE"))
                        'ชั้น3 จัด
                        rs = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STROCK_TYPE,RECIEVE,WITHDRAW", "r_stock_card", " WHERE DRUG_ID = '" & SqlText(drug_id) & "' AND STORE_TYPE = '" & SqlText(store) & "' ORDER BY DATE_SERV,STROCK_TYPE ")

                        tmpTotalNew = 0
                        If rs.Tables(0).Rows.Count > 0 Then
                            For j As Integer = 0 To rs.Tables(0).Rows.Count - 1
                                tmpROWID = CStr(rs.Tables(0).Rows(j)("ROWID"))
                                tmpQTYI = CInt(rs.Tables(0).Rows(j)("RECIEVE"))
                                tmpQTYO = CInt(rs.Tables(0).Rows(j)("WITHDRAW"))

                                If rs.Tables(0).Rows(j)("STROCK_TYPE") = "1" Then
                                    tmpTotalNew = tmpTotalNew + tmpQTYI
                                Else
                                    tmpTotalNew = tmpTotalNew - tmpQTYO
                                End If

                                ' Writes the balance after this row and its position j in this
                                ' store's sequence.
                                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_stock_card", "AMOUNT = '" & tmpTotalNew & "', ROWID2 = '" & j.ToString & "' ", " ROWID  = '" & tmpROWID & "'")

                            Next j
                        End If
                    Next store_count
                Else
                    rs = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STROCK_TYPE,RECIEVE,WITHDRAW", "r_stock_card", " WHERE DRUG_ID = '" & drug_id & "' ORDER BY DATE_SERV,STROCK_TYPE ")
                    tmpTotalNew = 0
                    If rs.Tables(0).Rows.Count > 0 Then
                        For j As Integer = 0 To rs.Tables(0).Rows.Count - 1
                            tmpROWID = CStr(rs.Tables(0).Rows(j)("ROWID"))
                            tmpQTYI = CInt(rs.Tables(0).Rows(j)("RECIEVE"))
                            tmpQTYO = CInt(rs.Tables(0).Rows(j)("WITHDRAW"))

                            If rs.Tables(0).Rows(j)("STROCK_TYPE") = "1" Then
                                tmpTotalNew = tmpTotalNew + tmpQTYI
                            Else
                                tmpTotalNew = tmpTotalNew - tmpQTYO
                            End If

                            ' The single-store pass writes the same two values over all of the
                            ' drug's rows.
                            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_stock_card", "AMOUNT = '" & tmpTotalNew & "', ROWID2 = '" & j.ToString & "'", " ROWID  = '" & tmpROWID & "'")


                        Next j
                    End If
                End If

            Next k

        End If

        ' The cursor is reset only on the path that finishes the rebuild.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, so the SelectedIndex set in Load does
    ''' not fill lblDRUG_ID. Choosing here also leaves the Process and Print buttons as they were.
    ''' </summary>
    Private Sub cboDrug_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboDrug.SelectionChangeCommitted

        lblDRUG_ID.Text = cboDrug.SelectedValue
    End Sub
End Class
