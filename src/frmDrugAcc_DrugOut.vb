''' <summary>
''' Shows a running issue ledger for one drug, lists the withdrawn lots that still hold stock, and
''' lists the patients served on a chosen day. Loading fills the drug and store combos and sets up
''' the three ListView layouts. Picking a drug copies its DIDSTD into lblDRUG_ID, which every later
''' query reads. cmdProcess_Click fills ListView1 with an opening-balance row and one row per
''' service date, then refills ListView2 through DisplayData3. Selecting a ListView1 row stores its
''' hidden DATE_SERV in tmpDateServ, and ShowData then fills ListView3 through DisplayData.
''' cmdPrint_Click copies ListView1 into dsRpt and shows it in a local report.
''' </summary>
Public Class frmDrugAcc_DrugOut
    Dim tmpUnit As String = ""
    Dim tmpROWID_IN As String = ""
    Dim tmpROWID_OUT As String = ""
    ''' <summary>
    ''' Holds the one table handed to the report viewer in cmdPrint_Click. Its tables are cleared on
    ''' each print, so only the latest ListView1 contents are reported.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Raw DATE_SERV text of the last selected ListView1 row. ListViewAction sets it and ShowData
    ''' matches it exactly as a quoted literal.
    ''' </summary>
    Dim tmpDateServ As String = ""
    Dim tmpDIDSTD As String = ""
    ''' <summary>
    ''' Typed as Object, so cmdPrint_Click sets Name and value late-bound. The same instance is
    ''' re-added to a fresh viewer on every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Prepares a value for a quoted SQL literal. Nothing and DBNull become "", backslashes are
    ''' doubled and single quotes are doubled. For example, O'Neil\x becomes O''Neil\\x. Only quoted
    ''' text goes through here; the yyyyMMdd date numbers are concatenated unquoted.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return value.ToString().Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmDrugAcc_DrugOut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' GROUP BY DIDSTD gives one combo entry per 24-character drug code among rows with STATUS
        ' '1', sorted by name.
        Dim dsDrug As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME", "l_drugprice ", " WHERE STATUS = '1' AND LENGTH(DIDSTD) = 24   GROUP BY DIDSTD ORDER BY DNAME")
        If dsDrug.Tables(0).Rows.Count > 0 Then
            With cboDrug
                .DataSource = dsDrug.Tables(0)
                .DisplayMember = "DNAME"
                .ValueMember = "DIDSTD"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted.
                ' lblDRUG_ID therefore keeps its designer text until the user picks a drug.
                .SelectedIndex = 0

            End With
        End If


        cmdPrint.Enabled = False
        ListView1.Items.Clear()
        With ListView1
            ' A width of 0 hides a column but keeps its text readable. ListViewAction reads the
            ' hidden DATE_SERV column at sub-item index 5.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปี", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Center)
            .Columns.Add("จ่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' dDNAME is appended to the caption as it stands when the form loads.
        Me.Text = Me.Text & " : " & dDNAME

        With ListView3
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 150, HorizontalAlignment.Right)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        With ListView2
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
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Lists the stores with STATUS_AF '1' in ROWID order. The selected ROWID is compared with
        ' STORE_TYPE in cmdProcess_Click.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If DS.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = DS.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' A disabled, unbound combo leaves SelectedValue as Nothing, which sends
            ' cmdProcess_Click down its no-store branches.
            cboCUP.Enabled = False
        End If
    End Sub


    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Dim dsAllStock As New DataSet
        Dim dsOUT As New DataSet
        Dim dsOUT_DT As New DataSet
        Dim dsIN As New DataSet
        Dim dsStock As New DataSet

        Dim tmpDate As String = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ' The wait cursor stays until it is reset at the end of this handler.
        Cursor.Current = Cursors.WaitCursor



        ' In VB, Nothing = vbNullString is True, so an empty or disabled store combo takes this
        ' branch. This branch drops the STORE_TYPE filter.
        If cboCUP.SelectedValue = vbNullString Then
            dsAllStock = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL-EXPIRED_AMOUNT) AS AMOUNT_ALL", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE  DRUG_ID = '" & SqlText(lblDRUG_ID.Text) & "'  AND TYPE_OUT = '1' GROUP BY DRUG_ID  ")
            ' The date bounds are built from the pickers by taking yyyyMMdd and subtracting 543
            ' from the year text. For example, a picker giving 25670115 yields 2024 & 0115 =
            ' 20240115. That number is compared unquoted with DATE_SERV, and both pickers bound
            ' the range here.
            dsOUT_DT = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS AMOUNT_ALL", "m_drug_opd A JOIN d_drug_withdraw B ON(A.DIDSTD = B.DRUG_ID AND A.WITHDRAW_NO = B.WITHDRAW_NO AND A.LOT_NO = B.LOT_NO)", " WHERE A.STATUS_AF <> '8' AND  DIDSTD = '" & SqlText(lblDRUG_ID.Text) & "' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")   GROUP BY DIDSTD  ")
        Else
            dsAllStock = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT_ALL-EXPIRED_AMOUNT) AS AMOUNT_ALL", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE STORE_TYPE = '" & SqlText(cboCUP.SelectedValue) & "'  AND DRUG_ID = '" & SqlText(lblDRUG_ID.Text) & "'  AND TYPE_OUT = '1' GROUP BY DRUG_ID  ")
            ' With a store selected, the sum covers only dispensing dated before the first
            ' picker's date. It excludes rows whose STATUS_AF is '8' and rows from other stores.
            dsOUT_DT = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS AMOUNT_ALL", "m_drug_opd A JOIN d_drug_withdraw B ON(A.DIDSTD = B.DRUG_ID AND A.WITHDRAW_NO = B.WITHDRAW_NO AND A.LOT_NO = B.LOT_NO)", " WHERE A.STATUS_AF <> '8' AND STORE_TYPE = '" & SqlText(cboCUP.SelectedValue) & "'  AND DIDSTD = '" & SqlText(lblDRUG_ID.Text) & "' AND (DATE_SERV < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  GROUP BY DIDSTD ")
        End If

        Dim tmpALL_STOCK As Integer = 0
        Dim AMOUNT As Integer = 0
        Dim tmpSTOCK_RECOUNT As Integer = 0
        Dim tmpIN_OUT As Integer = 0
        ' GROUP BY DRUG_ID returns no row, not a NULL sum, when nothing matches, so Rows.Count is
        ' the empty test. The same holds for dsOUT_DT below.
        If dsAllStock.Tables(0).Rows.Count > 0 Then
            tmpALL_STOCK = dsAllStock.Tables(0).Rows(0)("AMOUNT_ALL")
        Else
            tmpALL_STOCK = 0
        End If
        If dsOUT_DT.Tables(0).Rows.Count > 0 Then
            AMOUNT = dsOUT_DT.Tables(0).Rows(0)("AMOUNT_ALL")
        Else
            AMOUNT = 0
        End If
        ' The running balance starts from the dsOUT_DT sum. Each per-day row below subtracts from
        ' it.
        tmpSTOCK_RECOUNT = AMOUNT

        'ใส่ยาดงเหลือ ครั้งแรก
        Dim ITM4 As ListViewItem
        ' Opening row ("ยอดยกมา", brought forward): the label goes in the on-hand column and the
        ' starting figure in the balance column. Its hidden date is left empty, so selecting it
        ' makes ShowData look for DATE_SERV = ''.
        ITM4 = New ListViewItem
        ITM4.UseItemStyleForSubItems = False
        ITM4.Text = ""
        ITM4.SubItems.Add("")
        ITM4.SubItems.Add("ยอดยกมา")
        ITM4.SubItems.Add("")
        ITM4.SubItems.Add(tmpSTOCK_RECOUNT.ToString("#,##0"))
        ITM4.SubItems.Add("")

        ListView1.Items.Add(ITM4)
        ' Shades the new row Honeydew when its index is even, giving alternate banding. Only the
        ' first five cells are coloured; the hidden date cell is not.
        For i As Integer = 0 To ListView1.Items.Count - 1
            If ITM4.Index Mod 2 = 0 Then
                ITM4.BackColor = Color.Honeydew
                ITM4.SubItems(0).BackColor = Color.Honeydew
                ITM4.SubItems(1).BackColor = Color.Honeydew
                ITM4.SubItems(2).BackColor = Color.Honeydew
                ITM4.SubItems(3).BackColor = Color.Honeydew
                ITM4.SubItems(4).BackColor = Color.Honeydew
            End If
        Next
        ListView1.Refresh()

        If cboCUP.SelectedValue = vbNullString Then
            ' Per-day dispensing totals from the start date onward, with no upper bound from
            ' DateTimePicker2. ORDER BY DATE_SERV makes the running balance follow time order.
            dsOUT = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,SUM(AMOUNT) AS AMOUNT_ALL", "m_drug_opd A JOIN d_drug_withdraw B ON(A.DIDSTD = B.DRUG_ID AND A.WITHDRAW_NO = B.WITHDRAW_NO AND A.LOT_NO = B.LOT_NO)", " WHERE A.STATUS_AF <> '8' AND  DIDSTD = '" & SqlText(lblDRUG_ID.Text) & "' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY DIDSTD,DATE_SERV ORDER BY DATE_SERV ")
        Else
            dsOUT = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,SUM(AMOUNT) AS AMOUNT_ALL", "m_drug_opd A JOIN d_drug_withdraw B ON(A.DIDSTD = B.DRUG_ID AND A.WITHDRAW_NO = B.WITHDRAW_NO AND A.LOT_NO = B.LOT_NO)", " WHERE A.STATUS_AF <> '8' AND STORE_TYPE = '" & SqlText(cboCUP.SelectedValue) & "'  AND DIDSTD = '" & SqlText(lblDRUG_ID.Text) & "' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY DIDSTD,DATE_SERV ORDER BY DATE_SERV ")
        End If
        If dsOUT.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsOUT.Tables(0).Rows.Count - 1
                Dim DATE_OUT As String = CInt(dsOUT.Tables(0).Rows(i)("DATE_SERV"))
                ' Each row shows the balance before the day, that day's dispensing, and the
                ' balance after it. From 100, days of 20 then 30 give the rows 100/20/80 and
                ' 80/30/50.
                Dim tmpStock As Integer = tmpSTOCK_RECOUNT
                tmpIN_OUT = dsOUT.Tables(0).Rows(i)("AMOUNT_ALL")
                tmpSTOCK_RECOUNT = tmpSTOCK_RECOUNT - tmpIN_OUT
                Dim ITM3 As New ListViewItem

                ITM3.UseItemStyleForSubItems = False
                ITM3.Text = ""
                ' Adds 543 to the stored year before parsing with the current culture, reversing
                ' the shift used for the query bounds. For example, 20240115 becomes 25670115 and
                ' is shown as "d MMM yyyy".
                ITM3.SubItems.Add(Date.ParseExact(dsOUT.Tables(0).Rows(i)("DATE_SERV").ToString().Substring(0, 4) + 543 & dsOUT.Tables(0).Rows(i)("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                ITM3.SubItems.Add(tmpStock.ToString("#,##0")) 'จำนวนที่มี
                ITM3.SubItems.Add(tmpIN_OUT.ToString("#,##0")) 'จ่าย
                ITM3.SubItems.Add(tmpSTOCK_RECOUNT.ToString("#,##0")) 'คงเหลือ
                ' Keeps the stored date unconverted in the hidden column, ready for the ShowData
                ' lookup.
                ITM3.SubItems.Add(dsOUT.Tables(0).Rows(i)("DATE_SERV"))
                ListView1.Items.Add(ITM3)
                For t As Integer = 0 To ListView1.Items.Count - 1
                    If ITM3.Index Mod 2 = 0 Then
                        ITM3.BackColor = Color.Honeydew
                        ITM3.SubItems(0).BackColor = Color.Honeydew
                        ITM3.SubItems(1).BackColor = Color.Honeydew
                        ITM3.SubItems(2).BackColor = Color.Honeydew
                        ITM3.SubItems(3).BackColor = Color.Honeydew
                        ITM3.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            Next
            ' Printing is enabled only when at least one dispensing day was listed.
            cmdPrint.Enabled = True
        Else
            cmdPrint.Enabled = False
        End If

        ' Lots withdrawn with TYPE_OUT '1' and header STATUS_AF '2' where AMOUNT_ALL exceeds USED,
        ' newest first. The +0 forces a numeric comparison. This query is not filtered by the
        ' selected store.
        Dim DS2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.WITHDRAW_NO,LOT_NO,DATE_OUT,TYPE_OUT,AMOUNT_ALL,USED,A.ROWID,SUB_UNIT ", "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO)", " WHERE DRUG_ID = '" & SqlText(lblDRUG_ID.Text) & "'  AND TYPE_OUT = '1'  AND B.STATUS_AF = '2' AND AMOUNT_ALL+0 > USED+0 ORDER BY DATE_OUT DESC")
        If DS2.Tables(0).Rows.Count > 0 Then
            DisplayData3(DS2)
        Else
            ListView3.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per lot and shows withdrawn, recorded-used and remaining
    ''' amounts, each followed by its unit name. It also shows the amount actually dispensed, summed
    ''' from m_drug_opd for the same drug, lot and withdrawal number. A totals row is appended at
    ''' the end. Any exception is shown in a message box, leaving whatever rows were added.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim str() As String = Nothing
        Dim tmpWITHDRAW_NO As String = ""
        Dim TOTAL1 As Integer = 0
        Dim TOTAL2 As Integer = 0
        Dim TOTAL3 As Integer = 0
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            Dim dr As DataRow
            Dim lvi As ListViewItem
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                tmpWITHDRAW_NO = (i + 1).ToString
                ' The lot's ROWID becomes the item text in the zero-width first column.
                lvi = ListView2.Items.Add(dr("ROWID"))
                lvi.SubItems.Add(dr("WITHDRAW_NO"))
                lvi.SubItems.Add(Date.ParseExact(dr("DATE_OUT").ToString().Substring(0, 4) + 543 & dr("DATE_OUT").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                ' Maps TYPE_OUT codes 1 to 4 to their labels. The caller's query only passes code
                ' '1'.
                If Not IsDBNull(dr("TYPE_OUT")) Then
                    If dr("TYPE_OUT") = "1" Then
                        lvi.SubItems.Add("เข้าคลังยาภายนอก")
                    ElseIf dr("TYPE_OUT") = "2" Then
                        lvi.SubItems.Add("เบิกใช้สาธารณะ")
                    ElseIf dr("TYPE_OUT") = "3" Then
                        lvi.SubItems.Add("ให้ยืม")
                    ElseIf dr("TYPE_OUT") = "4" Then
                        lvi.SubItems.Add("เบิกคืน")
                    End If
                Else
                    lvi.SubItems.Add("")
                End If
                ' Each amount is passed through CInt before it is formatted with thousands
                ' separators.
                lvi.SubItems.Add(CInt(dr("AMOUNT_ALL")).ToString("#,##0"))
                If Not IsDBNull(dr("SUB_UNIT")) Then
                    ' SELECT_NAME_UNIT is called again for each of the four unit columns in the
                    ' row.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                Else
                    lvi.SubItems.Add("")
                End If
                'USED
                lvi.SubItems.Add(CInt(dr("USED")).ToString("#,##0"))
                If Not IsDBNull(dr("SUB_UNIT")) Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                Else
                    lvi.SubItems.Add("")
                End If
                'AMOUNT_ALL - USED
                lvi.SubItems.Add(CInt(CInt(dr("AMOUNT_ALL") - CInt(dr("USED"))).ToString("#,##0")))
                If Not IsDBNull(dr("SUB_UNIT")) Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                Else
                    lvi.SubItems.Add("")
                End If
                ' GROUP BY LOT_NO returns no row when the lot has no dispensing. In that case "0"
                ' is shown and TOTAL3 is left unchanged.
                Dim DS3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(AMOUNT) AS USED", "m_drug_opd", " WHERE DIDSTD = '" & SqlText(lblDRUG_ID.Text) & "' AND LOT_NO = '" & SqlText(dr("LOT_NO")) & "' AND WITHDRAW_NO = '" & SqlText(dr("WITHDRAW_NO")) & "' AND STATUS_AF <> '8' GROUP BY LOT_NO")
                If DS3.Tables(0).Rows.Count > 0 Then
                    lvi.SubItems.Add(CInt(DS3.Tables(0).Rows(0)("USED")).ToString("#,##0"))
                Else
                    lvi.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("SUB_UNIT")) Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                Else
                    lvi.SubItems.Add("")
                End If
                TOTAL1 = TOTAL1 + CInt(dr("AMOUNT_ALL"))
                TOTAL2 = TOTAL2 + CInt(dr("USED"))
                ' Green marks a lot with stock left and yellow marks one that is used up.
                If CInt(dr("AMOUNT_ALL")) > CInt(dr("USED")) Then
                    lvi.BackColor = Color.LightGreen
                Else
                    lvi.BackColor = Color.LightYellow
                End If

                If DS3.Tables(0).Rows.Count > 0 Then
                    ' Pink overrides either colour when the dispensed sum differs from the lot's
                    ' recorded USED. For example, USED 120 against 130 actually dispensed turns
                    ' the row pink.
                    If CInt(DS3.Tables(0).Rows(0)("USED")) <> CInt(dr("USED")) Then
                        lvi.BackColor = Color.LightPink
                    End If
                    TOTAL3 = TOTAL3 + CInt(DS3.Tables(0).Rows(0)("USED"))
                End If

            Next
            ' The totals row is added after EndUpdate. Its remaining total is TOTAL1 − TOTAL2,
            ' matching the per-row formula.
            ListView2.EndUpdate()
            lvi = ListView2.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(TOTAL1.ToString("#,##0"))
            lvi.SubItems.Add("")
            lvi.SubItems.Add(TOTAL2.ToString("#,##0"))
            lvi.SubItems.Add("")
            lvi.SubItems.Add((TOTAL1 - TOTAL2).ToString("#,##0"))
            lvi.SubItems.Add("")
            lvi.SubItems.Add(TOTAL3.ToString("#,##0"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboDrug_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDrug.SelectionChangeCommitted
        ' lblDRUG_ID is the drug key that every query and the report read. It changes only when
        ' the user commits a choice.
        lblDRUG_ID.Text = cboDrug.SelectedValue
    End Sub

    ''' <summary>
    ''' Takes the hidden date from the selected ListView1 row; with several selected, the last one
    ''' wins. It then reloads the patient list. The row's first column, which ListView1 rows leave
    ''' empty, goes into sSEQ.
    ''' </summary>
    Private Sub ListViewAction()
        For ii As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim Itm As ListViewItem = ListView1.SelectedItems.Item(ii)
            sSEQ = Itm.SubItems(0).Text
            tmpDateServ = Itm.SubItems(5).Text
        Next
        ShowData()
    End Sub
    ''' <summary>
    ''' A click also raises ItemSelectionChanged, so ShowData can run more than once per click. Each
    ''' run clears and refills ListView3, so the repeated calls give the same list.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListViewAction()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListViewAction()
    End Sub

    ''' <summary>
    ''' Loads the patients served on tmpDateServ who received the selected drug, leaving out service
    ''' or drug rows whose STATUS_AF is '8'. An empty result clears ListView3 instead of calling
    ''' DisplayData.
    ''' </summary>
    Private Sub ShowData()
        ' AMOUNT+0 sorts by numeric amount, then by date and CID.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,A.DATE_SERV,A.SEQ,INSID,PDX,DESC_THAI,DIDSTD,DNAME,LOT_NO,AMOUNT", "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_drug_opd C ON(A.SEQ = C.SEQ) LEFT JOIN l_icd10 ON(PDX = CODE) ", "WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8') AND (A.DATE_SERV = '" & SqlText(tmpDateServ) & "')  AND DIDSTD = '" & SqlText(lblDRUG_ID.Text) & "'  ORDER BY AMOUNT+0,DATE_SERV,CID ")
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData(DS)
        Else
            ListView3.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView3 with one row per patient dispensing and appends a row with the summed
    ''' amount. CID and names are passed through ModEnCrypt.Decode. If decoding fails, the cell
    ''' shows "ข้อมูลผิดพลาด" instead of stopping the whole list. Any other exception is reported in
    ''' a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim str() As String = Nothing
        Dim tmpWITHDRAW_NO As String = ""
        Dim tmpCID As String = ""
        Dim tmpDATE_REQ As String = ""
        Dim tmpNAME As String = ""
        Dim tmpPRENAME As String = ""
        Dim tmpINSTYPE As String = ""
        Dim TOTAL As Integer = 0
        Dim dtStock As New DataTable
        dtStock.Clear()
        Dim tmpWITHDRAW_NO_CHK As String = ""
        Dim tmpPID As String = ""
        Dim tmpNAME_TOTAL As String = ""
        Dim tmpNAME_PER As String = ""
        Dim tmpDATE_SERV_TOTAL As String = ""
        Dim tmpDATE_SERV_PER As String = ""
        Dim tmpDRUG As String = ""

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            Dim dr As DataRow
            Dim lvi As ListViewItem
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr("ROWID")) Then
                    lvi = ListView3.Items.Add(dr("ROWID"))
                Else
                    lvi = ListView3.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    lvi.SubItems.Add(dr("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    lvi.SubItems.Add(dr("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' Decode runs twice per row: once for the cell and once for tmpCID.
                        lvi.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        tmpCID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    lvi.SubItems.Add(tmpPRENAME & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpNAME = tmpPRENAME & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpNAME = ""
                End Try
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ' The stored date goes into the hidden column and its year+543 formatted form
                    ' into the visible one, as in cmdProcess_Click.
                    lvi.SubItems.Add(dr("DATE_SERV"))
                    lvi.SubItems.Add(Date.ParseExact(dr("DATE_SERV").ToString().Substring(0, 4) + 543 & dr("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDATE_SERV_TOTAL = Date.ParseExact(dr("DATE_SERV").ToString().Substring(0, 4) + 543 & dr("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If
                lvi.SubItems.Add(dr("LOT_NO"))
                If Not IsDBNull(dr("AMOUNT")) Then
                    lvi.SubItems.Add(dr("AMOUNT"))
                Else
                    lvi.SubItems.Add("0")
                End If
                ' AMOUNT is added through CInt for the totals row. A non-numeric value raises an
                ' exception that ends in the outer Catch.
                TOTAL = TOTAL + CInt(dr("AMOUNT"))
            Next
            ListView3.EndUpdate()
            lvi = ListView3.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(TOTAL.ToString("#,##0"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the date, on-hand, dispensed and balance columns of every ListView1 row, including
    ''' the opening row, into a 12-column string table. The table feeds rpDrugACC2.rdlc. FIELD8 to
    ''' FIELD12 stay empty.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim dtReport As New DataTable
        dtReport.Clear()
        Dim column01, column02, column03, column04, column05, column06, column07 As DataColumn
        Dim column08, column09, column10 As DataColumn
        Dim column11, column12 As DataColumn
        Dim Row_Complate As DataRow
        column01 = New DataColumn("FIELD1", System.Type.[GetType]("System.String"))
        column02 = New DataColumn("FIELD2", System.Type.[GetType]("System.String"))
        column03 = New DataColumn("FIELD3", System.Type.[GetType]("System.String"))
        column04 = New DataColumn("FIELD4", System.Type.[GetType]("System.String"))
        column05 = New DataColumn("FIELD5", System.Type.[GetType]("System.String"))
        column06 = New DataColumn("FIELD6", System.Type.[GetType]("System.String"))
        column07 = New DataColumn("FIELD7", System.Type.[GetType]("System.String"))
        column08 = New DataColumn("FIELD8", System.Type.[GetType]("System.String"))
        column09 = New DataColumn("FIELD9", System.Type.[GetType]("System.String"))
        column10 = New DataColumn("FIELD10", System.Type.[GetType]("System.String"))
        column11 = New DataColumn("FIELD11", System.Type.[GetType]("System.String"))
        column12 = New DataColumn("FIELD12", System.Type.[GetType]("System.String"))
        dtReport.Columns.Add(column01)
        dtReport.Columns.Add(column02)
        dtReport.Columns.Add(column03)
        dtReport.Columns.Add(column04)
        dtReport.Columns.Add(column05)
        dtReport.Columns.Add(column06)
        dtReport.Columns.Add(column07)
        dtReport.Columns.Add(column08)
        dtReport.Columns.Add(column09)
        dtReport.Columns.Add(column10)
        dtReport.Columns.Add(column11)
        dtReport.Columns.Add(column12)
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' Clearing inside the loop empties dsRpt before dtReport is added once after the loop.
            dsRpt.Tables.Clear()
            Row_Complate = dtReport.NewRow
            ' The title, date range and drug header are repeated on every row. The facility name
            ' comes from vHcode, with the short form "รพ.สต." replaced by its full phrase.
            Row_Complate("FIELD1") = "บัญชี ควบคุมการรับ - จ่าย เวชภัณฑ์ คลังยาภายนอก : " & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' These dates are formatted straight from the pickers, without the 543-year shift used
            ' for the queries.
            Row_Complate("FIELD3") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & "   ถึงวันที่   " & DateTimePicker2.Value.ToString("d MMM yyyy")
            Row_Complate("FIELD2") = "ชื่อเวชภัณฑ์ : " & cboDrug.Text & "         หน่วยเวชภัณฑ์ : " & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_UNIT(lblDRUG_ID.Text)
            Row_Complate("FIELD4") = ListView1.Items(i).SubItems(1).Text
            Row_Complate("FIELD5") = ListView1.Items(i).SubItems(2).Text
            Row_Complate("FIELD6") = ListView1.Items(i).SubItems(3).Text
            Row_Complate("FIELD7") = ListView1.Items(i).SubItems(4).Text
            dtReport.Rows.Add(Row_Complate)
        Next
        dsRpt.Tables.Add(dtReport)
        Dim report As New frmReportView
        Dim RateById As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        report.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugACC2.rdlc"
        report.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name defined in the rdlc file, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        report.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            report.ShowDialog()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub
End Class
