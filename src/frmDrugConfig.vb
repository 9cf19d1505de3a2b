''' <summary>
''' Lists drug price records from l_drugprice, joined with unit, user and stock tables, in
''' ListView1. The list is filtered by a charge-item option, a status option and a drug-name prefix.
''' From the list the user can open add and edit dialogs, deactivate checked rows, set the default
''' dispense amount in place, print a report and pull a drug catalog from a second database. Load
''' builds one of two 24-column layouts chosen by dDrugStore, tests the second database through
''' contest, and leaves a single ShowData to Timer1. ShowData queries into ds2, and DisplayData
''' turns each row into a list item whose subitem order must match those columns, while appending a
''' DIDSTD/DNAME/HNAME table to ds3 for printing. Row selection copies ROWID into tmpROWID and the
''' shared dD_ID, which the edit handlers and the inline amount update then read.
''' </summary>
Public Class frmDrugConfig
    ''' <summary>
    ''' Result of the most recent ShowData query, passed to DisplayData and used for the row count
    ''' label.
    ''' </summary>
    Dim ds2 As DataSet
    ''' <summary>
    ''' Report data for cmdPrint. Each successful DisplayData appends one more DIDSTD/DNAME/HNAME
    ''' table, and cmdPrint reads Tables(0), which is the table from the first fill since the form
    ''' opened.
    ''' </summary>
    Dim ds3 As DataSet = New DataSet
    Dim tmpSelectItem As Integer = 0
    ''' <summary>
    ''' ROWID (position 0) of the last selected list row, set by ListView1Action. TextBox2_LostFocus
    ''' updates that row, and the double-click handler copies it into dD_ID.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpDIDSTD As String = ""
    ''' <summary>
    ''' Charge-item code for the single-code query in ShowData, set by optChk1..3 to "04", "03" or
    ''' "17". ShowData ignores it while optChk0 is checked, because that branch queries all three
    ''' codes.
    ''' </summary>
    Dim tmpCHARGEITEM As String = ""
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in cmdPrint are late-bound. The same
    ''' instance is added to each new report viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    'For the ITEMEDIT
    Dim bCancelEdit As Boolean
    ''' <summary>
    ''' Subitem that TextBox2_LostFocus overwrites with the saved amount, so the list shows the new
    ''' value without a reload.
    ''' </summary>
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    ''' <summary>
    ''' Builds the column layout, then calls contest before the deferred first query. Both layouts
    ''' have 24 columns in the order in which DisplayData adds subitems. Zero-width columns keep
    ''' values in the item without showing them, such as CHARGEITEM, ANTIBIOTIC and the codes at
    ''' positions 20 to 23.
    ''' </summary>
    Private Sub frmDrugConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Checking optChk0 first makes the first ShowData query all three charge items ('03',
        ' '04', '17').
        optChk0.Checked = True
        ' dDrugStore "1" picks the layout whose positions 13 and 14 hold the two warning
        ' thresholds. Otherwise they hold cost and selling price, matching the same test in
        ' DisplayData.
        If dDrugStore = "1" Then
            With ListView1
                .Columns.Add("", 20, HorizontalAlignment.Center)
                .Columns.Add("เบิกได้", 0, HorizontalAlignment.Center)
                .Columns.Add("รหัสยา", 180, HorizontalAlignment.Center)
                .Columns.Add("รหัสยา รพ.", 120, HorizontalAlignment.Center)
                .Columns.Add("Drug Catalog Code", 120, HorizontalAlignment.Center)
                .Columns.Add("รหัสยา TMT", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อยา", 350, HorizontalAlignment.Left)
                .Columns.Add("ชื่อยา (ไทย)", 0, HorizontalAlignment.Left)
                .Columns.Add("จำนวนจ่ายเริ่มต้น", 100, HorizontalAlignment.Right)
                .Columns.Add("UNIT", 0, HorizontalAlignment.Right)
                .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
                .Columns.Add("หน่วยบรรจุ", 80, HorizontalAlignment.Center)
                .Columns.Add("ราคาขาย", 100, HorizontalAlignment.Right)
                .Columns.Add("เตือนคลังยานอก", 120, HorizontalAlignment.Right)
                .Columns.Add("เตือนทั้งหมด", 120, HorizontalAlignment.Right)
                .Columns.Add("สรรพคุณ", 150, HorizontalAlignment.Left)
                .Columns.Add("ข้อควรระวัง", 150, HorizontalAlignment.Left)
                .Columns.Add("STATUS", 0, HorizontalAlignment.Right)
                .Columns.Add("บันทึกโดย", 150, HorizontalAlignment.Center)
                .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Center)
                .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
                .Columns.Add("ANTIBIOTIC", 0, HorizontalAlignment.Center)
                .Columns.Add("HOSPDRUGCODE", 0, HorizontalAlignment.Center)
                .Columns.Add("TMTCODE", 0, HorizontalAlignment.Center)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True

        Else
            ' In this layout position 12 receives DRUG_PRICE under a zero-width column, since
            ' DisplayData always adds the selling price there before the mode-specific pair.
            With ListView1
                .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
                .Columns.Add("เบิกได้", 60, HorizontalAlignment.Center)
                .Columns.Add("รหัสยา", 180, HorizontalAlignment.Center)
                .Columns.Add("DRUG_CODE", 0, HorizontalAlignment.Left)
                .Columns.Add("HOSPDRUGCODE", 0, HorizontalAlignment.Left)
                .Columns.Add("TMTCODE", 0, HorizontalAlignment.Left)
                .Columns.Add("ชื่อยา", 350, HorizontalAlignment.Left)
                .Columns.Add("ชื่อยา (ไทย)", 0, HorizontalAlignment.Left)
                .Columns.Add("จำนวนจ่ายเริ่มต้น", 100, HorizontalAlignment.Right)
                .Columns.Add("UNIT", 0, HorizontalAlignment.Right)
                .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
                .Columns.Add("หน่วยบรรจุ", 80, HorizontalAlignment.Center)
                .Columns.Add("จำนวนที่มี", 0, HorizontalAlignment.Right)
                .Columns.Add("ราคาทุน", 120, HorizontalAlignment.Right)
                .Columns.Add("ราคาขาย", 120, HorizontalAlignment.Right)
                .Columns.Add("สรรพคุณ", 150, HorizontalAlignment.Left)
                .Columns.Add("ข้อควรระวัง", 150, HorizontalAlignment.Left)
                .Columns.Add("STATUS", 0, HorizontalAlignment.Right)
                .Columns.Add("บันทึกโดย", 150, HorizontalAlignment.Center)
                .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Center)
                .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
                .Columns.Add("ANTIBIOTIC", 0, HorizontalAlignment.Center)
                .Columns.Add("HOSPDRUGCODE", 0, HorizontalAlignment.Center)
                .Columns.Add("TMTCODE", 0, HorizontalAlignment.Center)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        End If


        ' Timer1 defers the first ShowData to its first tick, so Load returns before the list
        ' query runs. contest may switch the timer off again when no connection config row exists.
        Timer1.Enabled = True
        Call contest()
    End Sub
    ''' <summary>
    ''' Fires once per enabling: it loads the list and switches itself off in the same tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call ShowData()
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Enables cmdOnline only when three checks pass: an internet ping succeeds, l_config_mypcu_pro
    ''' has a row with ROWID '01', and a connection to the database it names opens. The host, port,
    ''' user, password and database name are copied into ClsDataAccess3's shared settings before
    ''' getDB_Conn_db3 is tried.
    ''' </summary>
    Private Sub contest()
        Dim ds1 As DataSet
        Dim strHost As String
        Dim strUser As String
        Dim strPassword As String
        Dim strPort As String
        Dim strDB As String
        Cursor.Current = Cursors.WaitCursor
        Try
            ' If the ping returns False, nothing here changes cmdOnline. A ping that throws lands
            ' in the outer Catch, which disables the button.
            If My.Computer.Network.Ping("www.google.com") Then
                strHost = ""
                strUser = ""
                strPassword = ""
                strPort = ""
                strDB = ""

                ' Only the first row is used. Its five fields are assigned to strings without
                ' DBNull checks, so a null in any of them raises and the outer Catch disables
                ' cmdOnline.
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
                If ds1.Tables(0).Rows.Count > 0 Then
                    strHost = ds1.Tables(0).Rows(0)("HOST")
                    strUser = ds1.Tables(0).Rows(0)("USERNAME")
                    strPassword = ds1.Tables(0).Rows(0)("PASSWORD")
                    strPort = ds1.Tables(0).Rows(0)("PORT")
                    strDB = ds1.Tables(0).Rows(0)("DATABASENAME")

                    ClsDataAccess3.G_DBIPServer3 = strHost
                    ClsDataAccess3.G_DBPortServer3 = strPort
                    ClsDataAccess3.G_DBUserName3 = strUser
                    ClsDataAccess3.G_DBPassword3 = strPassword
                    ClsDataAccess3.G_DBName3 = strDB

                    ' A failed connection, whether returned as False or thrown, leaves cmdOnline
                    ' disabled.
                    Try
                        If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 Then
                            cmdOnline.Enabled = True
                        Else
                            cmdOnline.Enabled = False
                        End If
                    Catch ex As Exception
                        cmdOnline.Enabled = False
                    End Try
                Else
                    ' Without a config row the button is disabled and Timer1 is stopped, which
                    ' also cancels the pending first ShowData from Load.
                    cmdOnline.Enabled = False
                    Timer1.Enabled = False
                End If
            End If

        Catch ex As Exception
            cmdOnline.Enabled = False
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills a text box's suggestion list with the distinct non-empty UNIT_PACKING values of
    ''' strTable, with GROUP BY collapsing duplicates. The old list is cleared only when the query
    ''' returns rows, so an empty result keeps the previous suggestions.
    ''' </summary>
    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As TextBox)
        Dim ds1 As DataSet
        strTable = strTable
        'ตรวจสอบ ค่าซ้ำ
        ds1 = ClsBusiness.Lc_Business.SELECT_DATA(strTable, " WHERE IFNULL(UNIT_PACKING,'') <> '' GROUP BY UNIT_PACKING")
        If ds1.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(ds1.Tables(0).Rows(i)("UNIT_PACKING").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the list from l_drugprice joined to l_unit, l_user and d_drug_amount. The WHERE
    ''' text is assembled in this order: charge-item filter, status filter, name filter, then ORDER
    ''' BY DNAME. Example: optChk2 chosen, RadioButton2 checked and txtSearch "para" give WHERE
    ''' CHARGEITEM = '03' AND A.STATUS = '0' AND DNAME LIKE 'para%' ORDER BY DNAME.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim strReadItem As String = ""
        Dim strDNAME As String = ""
        ' RadioButton1 keeps STATUS '1' rows and RadioButton2 keeps '0' rows. RadioButton3, or no
        ' button checked, leaves strReadItem empty and applies no status filter.
        If RadioButton1.Checked = True Then
            strReadItem = " AND A.STATUS = '1' "
        ElseIf RadioButton2.Checked = True Then
            strReadItem = " AND A.STATUS = '0' "
        ElseIf RadioButton3.Checked = True Then
            strReadItem = ""
        End If

        If txtSearch.Text <> "" Then
            ' Prefix match on the drug name. Backslashes are doubled and single quotes doubled
            ' before the text goes into the LIKE literal, so it's becomes it''s. A % or _ typed by
            ' the user still acts as a wildcard.
            strDNAME = " AND DNAME LIKE '" & txtSearch.Text.Replace("\", "\\").Replace("'", "''") & "%'"
        End If
        If optChk0.Checked = True Then
            ' IFNULL wraps the price, cost, warning, CLAIM and USED columns. That lets DisplayData
            ' compare those values with strings and pass them to CDbl without DBNull checks.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,CHARGEITEM,DIDSTD,DRUG_CODE,DNAME,AMOUNT_DEFAULT,dd.UNIT,UNIT_DESC,UNIT_PACKING,dd.AMOUNT,IFNULL(DRUGCOST,0) AS DRUGCOST,IFNULL(DRUG_PRICE,0) AS DRUG_PRICE,INDICATION,USED,WARNING,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(AMOUNT_WARNING,0) AS AMOUNT_WARNING,IFNULL(WARNING_ALL,0) AS WARNING_ALL,ANTIBIOTIC,IFNULL(CLAIM,'') AS CLAIM,IFNULL(USED,'') AS USED,HOSPDRUGCODE,TMTCODE", " l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) LEFT JOIN l_user C ON(A.USER_REC = C.USER_ID) LEFT JOIN d_drug_amount dd ON(A.DIDSTD = dd.DRUG_ID) ", " WHERE CHARGEITEM IN('03','04','17') " & strReadItem & strDNAME & " ORDER BY DNAME ")
        Else
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,CHARGEITEM,DIDSTD,DRUG_CODE,DNAME,AMOUNT_DEFAULT,dd.UNIT,UNIT_DESC,UNIT_PACKING,dd.AMOUNT,IFNULL(DRUGCOST,0) AS DRUGCOST,IFNULL(DRUG_PRICE,0) AS DRUG_PRICE,INDICATION,USED,WARNING,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(AMOUNT_WARNING,0) AS AMOUNT_WARNING,IFNULL(WARNING_ALL,0) AS WARNING_ALL,ANTIBIOTIC,IFNULL(CLAIM,'') AS CLAIM,IFNULL(USED,'') AS USED,HOSPDRUGCODE,TMTCODE", " l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) LEFT JOIN l_user C ON(A.USER_REC = C.USER_ID) LEFT JOIN d_drug_amount dd ON(A.DIDSTD = dd.DRUG_ID) ", " WHERE CHARGEITEM = '" & tmpCHARGEITEM & "'" & strReadItem & strDNAME & " ORDER BY DNAME ")
        End If

        ' On an empty result DisplayData is skipped, so the list is cleared here and ds3 gets no
        ' new table. The count uses a thousands separator, so 1234 rows show as 1,234.
        If ds2.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds2)
            Label30.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns each row of ds.Tables(0) into a ListView1 item with 24 texts in the column order built
    ''' by Load. In parallel it builds a DIDSTD/DNAME/HNAME table that is appended to ds3 for the
    ''' report. Other handlers read position 0 as ROWID and position 2 as DIDSTD, so the order of
    ''' the Add calls has to stay aligned with those readers and with Load.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim InnerBox As String() = Nothing
        Dim MyRowH As DataRow
        Dim MyRowM As DataRow
        Dim MyTableM As DataTable
        Dim MyColumnM1 As DataColumn
        Dim MyColumnM2 As DataColumn
        Dim MyColumnM3 As DataColumn
        Dim lvi As ListViewItem
        Dim tmp3 As String = ""
        Dim tmpUnit As String = ""
        Dim strPName As String = ""
        Dim strDNAME As String = ""
        Dim strDIDSTD As String = ""
        Dim tmpId As String = ""
        MyTableM = New DataTable()
        MyColumnM1 = New DataColumn("DIDSTD", Type.GetType("System.String"))
        MyColumnM2 = New DataColumn("DNAME", Type.GetType("System.String"))
        MyColumnM3 = New DataColumn("HNAME", Type.GetType("System.String"))
        MyTableM.Columns.Add(MyColumnM1)
        MyTableM.Columns.Add(MyColumnM2)
        MyTableM.Columns.Add(MyColumnM3)

        strDIDSTD = ""
        strDNAME = ""
        tmpUnit = ""
        Try
            ' BeginUpdate suspends repainting of the list until EndUpdate after the loop.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                MyRowH = ds.Tables(0).Rows(i)

                ' The item text at position 0 is ROWID. tmpId keeps a copy for the error message
                ' in case a later field of this row fails.
                lvi = ListView1.Items.Add(MyRowH("ROWID"))
                tmpId = CType(MyRowH("ROWID"), String)

                ' The query turns a null CLAIM into '', so only '1' shows as Y.
                If MyRowH("CLAIM") = "1" Then
                    lvi.SubItems.Add("Y")
                Else
                    lvi.SubItems.Add("")
                End If


                ' DIDSTD is compared without a DBNull check, so a null here raises and ends the
                ' fill at this row through the Catch. strDIDSTD keeps the value for this row's
                ' report entry.
                If MyRowH("DIDSTD") <> "" Then
                    lvi.SubItems.Add(MyRowH("DIDSTD"))
                    strDIDSTD = MyRowH("DIDSTD")
                Else
                    lvi.SubItems.Add("")
                    strDIDSTD = ""
                End If

                If Not IsDBNull(MyRowH("DRUG_CODE")) Then
                    lvi.SubItems.Add(MyRowH("DRUG_CODE"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(MyRowH("HOSPDRUGCODE")) Then
                    lvi.SubItems.Add(MyRowH("HOSPDRUGCODE"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(MyRowH("TMTCODE")) Then
                    lvi.SubItems.Add(MyRowH("TMTCODE"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(MyRowH("DNAME")) Then
                    lvi.SubItems.Add(MyRowH("DNAME"))
                    strDNAME = MyRowH("DNAME")
                Else
                    lvi.SubItems.Add("")
                    strDNAME = ""
                End If

                'วิธีใช้ยา
                If Not IsDBNull(MyRowH("USED")) Then
                    lvi.SubItems.Add(MyRowH("USED"))
                    tmp3 = MyRowH("USED")
                Else
                    lvi.SubItems.Add("")
                    tmp3 = ""
                End If

                'จำนวนจ่าย       
                If Not IsDBNull(MyRowH("AMOUNT_DEFAULT")) Then
                    lvi.SubItems.Add(MyRowH("AMOUNT_DEFAULT"))
                Else
                    lvi.SubItems.Add("0")
                End If


                'หน่วย     
                If Not IsDBNull(MyRowH("UNIT")) Then
                    lvi.SubItems.Add(MyRowH("UNIT"))
                Else
                    lvi.SubItems.Add("")
                End If


                'จำนวน
                If Not IsDBNull(MyRowH("UNIT_DESC")) Then
                    lvi.SubItems.Add(MyRowH("UNIT_DESC"))
                Else
                    lvi.SubItems.Add("")
                End If

                'จำนวน
                If Not IsDBNull(MyRowH("UNIT_PACKING")) Then
                    lvi.SubItems.Add(MyRowH("UNIT_PACKING"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' DRUG_PRICE goes to position 12 in both layouts, with two decimals and thousands
                ' separators, so 1234.5 shows as 1,234.50.
                If MyRowH("DRUG_PRICE") <> "" Then
                    lvi.SubItems.Add(CDbl(MyRowH("DRUG_PRICE")).ToString("#,##0.00"))
                Else
                    lvi.SubItems.Add("0")
                End If

                ' Positions 13 and 14 depend on the same dDrugStore test as Load. Drug-store mode
                ' shows AMOUNT_WARNING and WARNING_ALL as whole numbers, so 12.6 shows as 13; the
                ' other mode shows DRUGCOST and then DRUG_PRICE again, both with two decimals.
                If dDrugStore = "1" Then
                    If MyRowH("AMOUNT_WARNING") <> "" Then
                        lvi.SubItems.Add(CDbl(MyRowH("AMOUNT_WARNING")).ToString("#,##0"))
                    Else
                        lvi.SubItems.Add("0")
                    End If
                    If MyRowH("WARNING_ALL") <> "" Then
                        lvi.SubItems.Add(CDbl(MyRowH("WARNING_ALL")).ToString("#,##0"))
                    Else
                        lvi.SubItems.Add("0")
                    End If
                Else
                    'ราคาทุน
                    If MyRowH("DRUGCOST") <> "" Then
                        lvi.SubItems.Add(CDbl(MyRowH("DRUGCOST")).ToString("#,##0.00"))
                    Else
                        lvi.SubItems.Add("0")
                    End If

                    'ราคาขาย
                    If MyRowH("DRUG_PRICE") <> "" Then
                        lvi.SubItems.Add(CDbl(MyRowH("DRUG_PRICE")).ToString("#,##0.00"))
                    Else
                        lvi.SubItems.Add("0")
                    End If

                End If

                'สรรพคุณ        
                If Not IsDBNull(MyRowH("INDICATION")) Then
                    lvi.SubItems.Add(MyRowH("INDICATION"))
                Else
                    lvi.SubItems.Add("")
                End If

                'ข้อควรระวัง  
                If Not IsDBNull(MyRowH("WARNING")) Then
                    lvi.SubItems.Add(MyRowH("WARNING"))
                Else
                    lvi.SubItems.Add("")
                End If

                'STATUS  
                If MyRowH("STATUS") <> "" Then
                    lvi.SubItems.Add(MyRowH("STATUS"))
                Else
                    lvi.SubItems.Add("")
                End If

                'บันทึกโดย    
                strPName = ""
                ' The name prefix is looked up only when PRENAME is present. It is then joined to
                ' FNAME with no space between them, with one space before LNAME.
                If Not IsDBNull(MyRowH("PRENAME")) Then
                    strPName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(MyRowH("PRENAME"))
                End If
                ' The name text goes to position 18. The next Add builds position 19 from
                ' D_UPDATE: it reads the first four characters as a number, adds 543, appends the
                ' remaining ten characters and parses the 14-character result as yyyyMMddHHmmss in
                ' the current culture. It then formats the date as d MMM yyyy HH:mm:ss, and a
                ' shorter or unparsable D_UPDATE ends the fill through the Catch.
                lvi.SubItems.Add(strPName & MyRowH("FNAME") & " " & MyRowH("LNAME"))
                'ปรับปรุงเมื่อ    
                lvi.SubItems.Add(Date.ParseExact(((MyRowH("D_UPDATE").ToString.Substring(0, 4) + 543) & MyRowH("D_UPDATE").ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                'CHARGEITEM
                If MyRowH("CHARGEITEM") <> "" Then
                    lvi.SubItems.Add(MyRowH("CHARGEITEM"))
                Else
                    lvi.SubItems.Add("")
                End If
                'ยาปฏิชีวนะ
                If Not IsDBNull(MyRowH("ANTIBIOTIC")) Then
                    lvi.SubItems.Add(MyRowH("ANTIBIOTIC"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(MyRowH("HOSPDRUGCODE")) Then
                    lvi.SubItems.Add(MyRowH("HOSPDRUGCODE"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(MyRowH("TMTCODE")) Then
                    lvi.SubItems.Add(MyRowH("TMTCODE"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' Colours are applied in order and the last match wins: even rows get MintCream,
                ' any row with a non-empty DRUG_CODE gets PaleGreen, and STATUS '0' gets
                ' LightPink. Row index 4 with a drug code and STATUS '0' therefore ends up pink.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
                If Not IsDBNull(MyRowH("DRUG_CODE")) Then
                    If MyRowH("DRUG_CODE") <> "" Then
                        lvi.BackColor = Color.PaleGreen
                    End If
                End If

                If MyRowH("STATUS") = "0" Then
                    lvi.BackColor = Color.LightPink
                End If
                ' One report row per list item, holding the DIDSTD and DNAME captured above (blank
                ' when missing) plus the shared vHname.
                MyRowM = MyTableM.NewRow()
                MyRowM.Item("DIDSTD") = strDIDSTD
                MyRowM.Item("DNAME") = strDNAME
                MyRowM.Item("HNAME") = vHname
                MyTableM.Rows.Add(MyRowM)
            Next
            ' Reached only when every row was added without an exception.
            ds3.Tables.Add(MyTableM)
            ListView1.EndUpdate()
        Catch ex As Exception
            ' The message appends the ROWID of the row that was being read when the error
            ' happened.
            MessageBox.Show(ex.Message() & tmpId, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the ROWID of the selected row into tmpROWID and dD_ID. With several rows selected the
    ''' last one wins, and with none both keep their previous values. It runs on Click, on
    ''' MouseClick and on each ItemSelectionChanged.
    ''' </summary>
    Private Sub ListView1Action()
        Dim lvi As ListViewItem
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            lvi = ListView1.SelectedItems.Item(i)
            tmpROWID = lvi.SubItems.Item(0).Text
            dD_ID = tmpROWID
        Next
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub
    ''' <summary>
    ''' dD_ID holds the picked ROWID while the modal frmDrugConfig2 is open and is cleared after it
    ''' closes. The list then reloads to show any changes.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        dD_ID = tmpROWID
        Dim frm As New frmDrugConfig2
        frm.ShowDialog()
        dD_ID = ""
        Call ShowData()
        cmdAdd.Enabled = True
    End Sub
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub
    ''' <summary>
    ''' Shows Report2.rdlc from the Reports folder beside the executable, bound to ds3's first
    ''' table. The data source name DataSet1 has to match the dataset name inside the report
    ''' definition, or the local report finds no rows. When ClsLicense.strForTest is "1", the report
    ''' is prepared but not shown.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim rptH As New frmReportView
        Dim RateParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        rptH.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\Report2.rdlc"
        Dim PaperWidth = rptH.ReportViewer1.LocalReport.GetDefaultPageSettings.PaperSize.Width.ToString(100)  ''ขนาดกระดาษ
        Dim PaperHeight = rptH.ReportViewer1.LocalReport.GetDefaultPageSettings.PaperSize.Height.ToString(100)  '' ความยาวกระดาษ
        rptH.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet1"
        CurrentReportDataSource.value = ds3.Tables(0)
        rptH.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            rptH.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' optChk0 leaves tmpCHARGEITEM untouched, since ShowData ignores it while this option is
    ''' checked.
    ''' </summary>
    Private Sub optChk0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk0.Click
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Each of optChk1..3 sets a single charge-item code before reloading. optChk0's combined view
    ''' covers these same three codes.
    ''' </summary>
    Private Sub optChk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk1.Click
        tmpCHARGEITEM = "04"
        Call ShowData()
    End Sub
    Private Sub optChk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk2.Click
        tmpCHARGEITEM = "03"
        Call ShowData()
    End Sub

    Private Sub optChk3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk3.Click
        tmpCHARGEITEM = "17"
        Call ShowData()
    End Sub
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Call ListView1Action()
    End Sub
    ''' <summary>
    ''' In-place number editor. Enter turns the text into a whole number (CDbl, then format "0", so
    ''' 12.6 becomes 13) and hides the box. Non-numeric input shows an error and keeps the box open
    ''' with its text selected. Escape marks the edit as cancelled before hiding.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return)
                Try
                    TextBox2.Text = CDbl(TextBox2.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    TextBox2.SelectAll()
                    Exit Sub
                End Try
                ' bCancelEdit has to be set before Hide, because hiding the focused box raises
                ' LostFocus, and LostFocus reads the flag.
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
    ''' Saves when the edit was not cancelled: the subitem shows the new text, and the l_drugprice
    ''' row tmpROWID gets AMOUNT_DEFAULT, the current user and a timestamp. After Escape it only
    ''' resets the flag, so the next edit saves again. Losing focus any other way also saves, since
    ''' the flag is True only right after Escape.
    ''' </summary>
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Dim tmpD_UPDATE As String
        If Not bCancelEdit Then
            CurrentSB.Text = TextBox2.Text
            ' The timestamp takes MySQL_Sysdate's text, subtracts 543 from its four-digit year and
            ' keeps the next ten characters. This is the inverse of the +543 that DisplayData
            ' applies when it shows D_UPDATE.
            tmpD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ' Quotes and backslashes in the typed text are escaped the same way as in ShowData's
            ' search filter.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "AMOUNT_DEFAULT = '" & TextBox2.Text.Replace("\", "\\").Replace("'", "''") & "',USER_REC = '" & vUSERID & "', D_UPDATE = '" & tmpD_UPDATE & "'", "ROWID = '" & tmpROWID & "'")

        Else
            bCancelEdit = False
        End If
        ListView1.Focus()
    End Sub

    Private Sub cmdAmount_Click(sender As Object, e As EventArgs) Handles cmdAmount.Click
        Dim frm As New frmCheckDrug
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmDrug24Edit modally; the list is not reloaded afterwards.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmDrug24Edit
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each status radio button just reloads, because ShowData reads which button is checked.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        Call ShowData()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim frm As New frmDrugInteraction
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, sets STATUS '0', the current user and one shared timestamp on
    ''' every checked row, then reloads. It uses checkboxes rather than the selection, and position
    ''' 0 as ROWID. No returns before anything changes; with no rows checked, only the reload
    ''' happens.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim CurrentItem As ListViewItem
        Dim tmpD_UPDATE As String
        Dim tmpREQRECEIVE_ID As String
        If MessageBox.Show("ต้องการยกเลิกรายการการใช้ยาใช่หรือไม่? " & vbCrLf & "กด YES หากต้องการ กด No หากไม่ต้องการ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Same year conversion as in TextBox2_LostFocus, computed once so all checked rows get the
        ' same D_UPDATE.
        tmpD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        For Each CurrentItem In ListView1.Items
            If CurrentItem.Checked = True Then
                tmpREQRECEIVE_ID = ""
                tmpREQRECEIVE_ID = CurrentItem.SubItems.Item(0).Text
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmpD_UPDATE & "',STATUS = '0'", "ROWID = '" & tmpREQRECEIVE_ID & "'")
            End If
        Next
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Enter in the search box runs the same reload as cmdSearch, and any exception from it is
    ''' swallowed here.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ShowData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' dD_ID is cleared before frmDrugConfig2 opens, unlike the edit paths that set it to a ROWID.
    ''' The list reloads after the dialog closes.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        dD_ID = ""
        Dim frm As New frmDrugConfig2
        frm.ShowDialog()
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Edits the row last picked in the list. When dD_ID is empty, because nothing was picked since
    ''' the last dialog closed, it does nothing.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If dD_ID = "" Then
            Exit Sub
        End If
        Dim frm As New frmDrugConfig2
        frm.ShowDialog()
        dD_ID = ""
        Call ShowData()
    End Sub
    ''' <summary>
    ''' Replaces the local my_drug_item table with every row of c_drug_item from the second
    ''' database. The local table is truncated only when the remote query returns rows; each row is
    ''' then inserted one by one with MYDATA '0'. An empty remote result leaves my_drug_item as it
    ''' was.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        Dim ds5 As DataSet
        Dim tStr As String
        Cursor.Current = Cursors.WaitCursor
        ds5 = ClsBusiness3.Lc_Business3.SELECT_TABLE(" * ", " c_drug_item", "")
        If ds5.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" my_drug_item")
            For i As Integer = 0 To ds5.Tables(0).Rows.Count - 1
                ' The 31 values line up by position with the column list in the insert below. Most
                ' pass through SqlText. DNAME, UNIT_PACKING, INDICATION, WARNING and GENERICNAME
                ' instead turn backslashes into slashes and put a backslash before quotes, so a\b
                ' is stored as a/b.
                tStr = "'" & SqlText(ds5.Tables(0).Rows(i)("CHARGEITEM")) & "','" & SqlText(ds5.Tables(0).Rows(i)("CHARGELIST")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("DRUG_GROUP")) & "','" & SqlText(ds5.Tables(0).Rows(i)("DRUG_CODE")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("DIDSTD")) & "','" & ds5.Tables(0).Rows(i)("DNAME").Replace("\", "/").Replace("'", "\'") & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("DNAME_THAI")) & "','" & SqlText(ds5.Tables(0).Rows(i)("DRUGPRICE")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("DRUGCOST")) & "','" & SqlText(ds5.Tables(0).Rows(i)("AMOUNT")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("AMOUNT_DEFAULT")) & "','" & SqlText(ds5.Tables(0).Rows(i)("UNIT")) & "'" _
                        & ",'" & ds5.Tables(0).Rows(i)("UNIT_PACKING").Replace("\", "/").Replace("'", "\'") & "','" & ds5.Tables(0).Rows(i)("INDICATION").Replace("\", "/").Replace("'", "\'") & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("USED")) & "','" & ds5.Tables(0).Rows(i)("WARNING").Replace("\", "/").Replace("'", "\'") & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("USER_REC")) & "','" & SqlText(ds5.Tables(0).Rows(i)("D_UPDATE")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("STATUS")) & "','" & SqlText(ds5.Tables(0).Rows(i)("AMOUNT_WARNING")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("WARNING_ALL")) & "','" & SqlText(ds5.Tables(0).Rows(i)("DRUG_TYPE")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("CLAIM")) & "','" & SqlText(ds5.Tables(0).Rows(i)("DOCTOR")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("PREGNANCY")) & "','" & SqlText(ds5.Tables(0).Rows(i)("DRUG_USAGE")) & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("ANTIBIOTIC")) & "','" & ds5.Tables(0).Rows(i)("GENERICNAME").Replace("\", "/").Replace("'", "\'") & "'" _
                        & ",'" & SqlText(ds5.Tables(0).Rows(i)("UNITNAME")) & "','" & SqlText(ds5.Tables(0).Rows(i)("TMT_CODE")) & "','0'"

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drug_item (CHARGEITEM,CHARGELIST,DRUG_GROUP,DRUG_CODE,DIDSTD,DNAME,DNAME_THAI,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,UNIT,UNIT_PACKING,INDICATION,USED,WARNING,USER_REC,D_UPDATE,STATUS,AMOUNT_WARNING,WARNING_ALL,DRUG_TYPE,CLAIM,DOCTOR,PREGNANCY,DRUG_USAGE,ANTIBIOTIC,GENERICNAME,UNITNAME,TMT_CODE,MYDATA)", tStr)
            Next
            MessageBox.Show("นำเข้าข้อมูลจาก MyData เรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Cursor.Current = Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal. Nothing or DBNull gives "". Otherwise
    ''' backslashes are doubled first and each quote gets a backslash, so a'b\c becomes a\'b\\c;
    ''' doubling first keeps the backslash added before a quote from being doubled again.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("\", "\\").Replace("'", "\'")
    End Function

    ''' <summary>
    ''' Sets CHARGEITEM through a join of l_drugs and l_drugprice on STD_CODE = DIDSTD: rows with
    ''' GRPCODE 'dr01' get '03', and rows with 'dr02' get '17'. The two updates touch different
    ''' groups, so their order does not matter, and the list is not reloaded afterwards.
    ''' </summary>
    Private Sub cmdNED_Click(sender As Object, e As EventArgs) Handles cmdNED.Click
        Cursor.Current = Cursors.WaitCursor
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugs a JOIN  l_drugprice b ON(a.STD_CODE = b.DIDSTD) ", " CHARGEITEM = '03' ", " GRPCODE = 'dr01' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugs a JOIN  l_drugprice b ON(a.STD_CODE = b.DIDSTD) ", " CHARGEITEM = '17' ", " GRPCODE = 'dr02' ")
        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Opens the dosage instructions (frmDrugDose) on the drug picked in the list, as frmDrugConfig2's
    ''' button does; dD_ID holds its 24-digit code meanwhile.
    ''' </summary>
    Private Sub cmdUSED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUSED.Click
        dD_ID = ""
        For Each lvi As ListViewItem In ListView1.SelectedItems
            ' The last selected row wins, and position 2 holds DIDSTD as filled by DisplayData.
            ' With nothing selected, dD_ID stays empty and the dialog still opens.
            dD_ID = lvi.SubItems(2).Text
        Next
        Dim f As New frmDrugDose
        f.ShowDialog()
        ' Cleared so that dD_ID does not keep this code for Button2, which acts whenever dD_ID is
        ' non-empty.
        dD_ID = ""
    End Sub

End Class
