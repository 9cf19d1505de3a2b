''' <summary>
''' Lists the rows of l_drugprice whose CHARGEITEM is 02, 05 or 10 in a 16-column ListView, filtered
''' by category option and by STATUS radio button. From this list the user can open frmMedicalEquip2
''' as a modal dialog, set checked rows to STATUS 0, copy c_nondrug_item from a second database into
''' my_nondrug_item, and print the list. Database work is put off until the first Timer1 tick:
''' contest points ClsDataAccess3 at the second database and enables cmdOnline if it connects, then
''' ShowDataAll fills the list. The selected row's ROWID is passed through the shared dD_ID
''' variable, which the selection handlers set and the dialog handlers clear. After the dialog
''' closes or rows are updated, the list is reloaded with ShowDataAll or ShowData.
''' </summary>
Public Class frmMedicalEquip
    Inherits System.Windows.Forms.Form

    Dim tmpSelectItem As Integer = 0
    ''' <summary>
    ''' Holds the ROWID of the most recently selected list row; ListView1Action writes it and copies
    ''' it into dD_ID.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpDNAME As String = ""

    Private Sub frmMedicalEquip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The column order set up below must match the order in which DisplayData adds subitems.
        ' Index 0 is ROWID, 3 is DIDSTD and 5 is DNAME, and cmdPrint_Click reads those indexes.
        ' Columns 2, 7 and 13 have width 0, so they hold data without being visible.
        cmdAdd.Enabled = True

        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("หมวดค่าบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("เบิกได้", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัสเวชภัณฑ์/อุปกรณ์", 180, HorizontalAlignment.Center)
            .Columns.Add("รหัส รพ. แม่ข่าย", 120, HorizontalAlignment.Center)
            .Columns.Add("เวชภัณฑ์/อุปกรณ์", 350, HorizontalAlignment.Left)
            .Columns.Add("จำนวนจ่ายเริ่มต้น", 100, HorizontalAlignment.Right)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบรรจุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ราคาขาย", 100, HorizontalAlignment.Right)
            .Columns.Add("เตือนคลังยานอก", 120, HorizontalAlignment.Right)
            .Columns.Add("เตือนทั้งหมด", 120, HorizontalAlignment.Right)
            .Columns.Add("STATUS", 0, HorizontalAlignment.Right)
            .Columns.Add("บันทึกโดย", 150, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Center)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The database load is not done here. It runs on the first timer tick, after Load has
        ' returned, and the tick handler turns the timer off again.
        Timer1.Enabled = True

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        contest()
        ShowDataAll()

        ' Turning the timer off makes the connection test and first load happen once. Without
        ' this, the list would be reloaded on every tick.
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Reads the connection settings for the second database from l_config_mypcu_pro row '01' and
    ''' copies them into the ClsDataAccess3 globals. It then tries a connection, and cmdOnline is
    ''' enabled only when getDB_Conn_db3 returns True. If the test returns False or throws,
    ''' cmdOnline is disabled. If no config row exists, none of these settings or buttons change.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strHost As String = "", strUsername As String = "", strPassword As String = "", strPost As String = "", strDatabasename As String = ""
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            strHost = ds.Tables(0).Rows(0).Item("HOST")
            strUsername = ds.Tables(0).Rows(0).Item("USERNAME")
            strPassword = ds.Tables(0).Rows(0).Item("PASSWORD")
            strPost = ds.Tables(0).Rows(0).Item("PORT")
            strDatabasename = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = strHost
            ClsDataAccess3.G_DBPortServer3 = strPost
            ClsDataAccess3.G_DBUserName3 = strUsername
            ClsDataAccess3.G_DBPassword3 = strPassword
            ClsDataAccess3.G_DBName3 = strDatabasename

            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    cmdOnline.Enabled = True
                    Timer1.Enabled = False
                Else
                    cmdOnline.Enabled = False
                    Timer1.Enabled = False
                End If
            Catch ex As Exception
                cmdOnline.Enabled = False
                Timer1.Enabled = False
            End Try

        End If
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Shows all three charge categories, sorted by CHARGEITEM and then DNAME. RadioButton1 limits
    ''' the list to STATUS '1' and RadioButton2 to STATUS '0'. RadioButton3, or no radio button
    ''' checked, adds no status filter. IFNULL turns a missing price or warning value into 0 and a
    ''' missing CLAIM into an empty string, which lets DisplayData compare them with "".
    ''' </summary>
    Private Sub ShowDataAll()
        Dim ds As DataSet
        Dim strChk = ""
        If RadioButton1.Checked = True Then
            strChk = " AND A.STATUS = '1' "
        ElseIf RadioButton2.Checked = True Then
            strChk = " AND A.STATUS = '0' "
        ElseIf RadioButton3.Checked = True Then
            strChk = ""
        End If

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,CHARGEITEM,DIDSTD,DRUG_CODE,DNAME,AMOUNT_DEFAULT,A.UNIT,UNIT_DESC,UNIT_PACKING,IFNULL(DRUG_PRICE,0) AS DRUG_PRICE,DRUGCOST,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(AMOUNT_WARNING,0) AS AMOUNT_WARNING,IFNULL(WARNING_ALL,0) AS WARNING_ALL,IFNULL(CLAIM,'') AS CLAIM", " l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) LEFT JOIN l_user C ON(A.USER_REC = C.USER_ID) LEFT JOIN d_drug_amount dd ON(A.DIDSTD = dd.DRUG_ID) ", " WHERE CHARGEITEM IN('02','05','10') " & strChk & " ORDER BY CHARGEITEM, DNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' When there are no rows, DisplayData is not called, so the list has to be cleared
            ' here. Otherwise rows from the previous filter would stay on screen.
            ListView1.Items.Clear()

            Label30.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Works the same way as ShowDataAll but shows a single category. optChk1 selects CHARGEITEM
    ''' '02', optChk2 selects '05' and optChk3 selects '10', and the rows are sorted by DNAME only.
    ''' The status filter is built from the same radio buttons.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim strChk = ""

        If RadioButton1.Checked = True Then
            strChk = " AND A.STATUS = '1' "
        ElseIf RadioButton2.Checked = True Then
            strChk = " AND A.STATUS = '0' "
        ElseIf RadioButton3.Checked = True Then
            strChk = ""
        End If
        If optChk1.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,CHARGEITEM,DIDSTD,DRUG_CODE,DNAME,A.AMOUNT_DEFAULT,A.UNIT,UNIT_DESC,UNIT_PACKING,IFNULL(DRUG_PRICE,0) AS DRUG_PRICE,DRUGCOST,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(AMOUNT_WARNING,0) AS AMOUNT_WARNING,IFNULL(WARNING_ALL,0) AS WARNING_ALL,IFNULL(CLAIM,'') AS CLAIM,AMOUNT", " l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) LEFT JOIN l_user C ON(A.USER_REC = C.USER_ID) LEFT JOIN d_drug_amount dd ON(A.DIDSTD = dd.DRUG_ID)", " WHERE CHARGEITEM = '02' " & strChk & " ORDER BY DNAME ")

        ElseIf optChk2.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,CHARGEITEM,DIDSTD,DRUG_CODE,DNAME,A.AMOUNT_DEFAULT,A.UNIT,UNIT_DESC,UNIT_PACKING,IFNULL(DRUG_PRICE,0) AS DRUG_PRICE,DRUGCOST,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,A.AMOUNT,IFNULL(AMOUNT_WARNING,0) AS AMOUNT_WARNING,IFNULL(WARNING_ALL,0) AS WARNING_ALL,IFNULL(CLAIM,'') AS CLAIM,AMOUNT", " l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) LEFT JOIN l_user C ON(A.USER_REC = C.USER_ID) LEFT JOIN d_drug_amount dd ON(A.DIDSTD = dd.DRUG_ID)", " WHERE CHARGEITEM = '05' " & strChk & " ORDER BY DNAME ")
        ElseIf optChk3.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,CHARGEITEM,DIDSTD,DRUG_CODE,DNAME,A.AMOUNT_DEFAULT,A.UNIT,UNIT_DESC,UNIT_PACKING,IFNULL(DRUG_PRICE,0) AS DRUG_PRICE,DRUGCOST,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,A.AMOUNT,IFNULL(AMOUNT_WARNING,0) AS AMOUNT_WARNING,IFNULL(WARNING_ALL,0) AS WARNING_ALL,IFNULL(CLAIM,'') AS CLAIM,AMOUNT", " l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) LEFT JOIN l_user C ON(A.USER_REC = C.USER_ID) LEFT JOIN d_drug_amount dd ON(A.DIDSTD = dd.DRUG_ID)", " WHERE CHARGEITEM = '10' " & strChk & " ORDER BY DNAME ")

        End If

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()

            Label30.Text = "จำนวน 0 รายการ"
        End If


    End Sub
    ''' <summary>
    ''' Rebuilds the ListView from the first table of ds. Each row adds 16 cells in column order,
    ''' and a null value becomes an empty string, "0" or "0.00" depending on the column. BeginUpdate
    ''' and EndUpdate around the loop stop the control from redrawing once per row. Any exception is
    ''' shown in a message box titled Error002.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim drpdt() As String = Nothing 'Declare array variable.
        Dim dr As DataRow
        Dim li As ListViewItem
        Dim strChk As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For j As Integer = 0 To (ds.Tables(0).Rows.Count - 1)
                dr = ds.Tables(0).Rows(j)

                ' The ROWID becomes the item text, which is subitem 0. ListView1Action,
                ' Button5_Click and the edit dialogs all read the row key from here.
                li = ListView1.Items.Add(dr("ROWID"))

                If dr("CHARGEITEM") <> "" Then
                    li.SubItems.Add(dr("CHARGEITEM"))
                Else
                    li.SubItems.Add("")
                End If
                ' The hidden column shows "Y" only when CLAIM is exactly "1". The query has
                ' already turned a null CLAIM into an empty string.
                If dr("CLAIM") = "1" Then
                    li.SubItems.Add("Y")
                Else
                    li.SubItems.Add("")
                End If
                If IsDBNull(dr("DIDSTD")) <> True Then
                    li.SubItems.Add(dr("DIDSTD"))
                Else
                    li.SubItems.Add("")
                End If
                If IsDBNull(dr("DRUG_CODE")) <> True Then
                    li.SubItems.Add(dr("DRUG_CODE"))
                Else
                    li.SubItems.Add("")
                End If

                If IsDBNull(dr("DNAME")) <> True Then
                    li.SubItems.Add(dr("DNAME"))
                Else
                    li.SubItems.Add("")
                End If

                If IsDBNull(dr("AMOUNT_DEFAULT")) <> True Then
                    li.SubItems.Add(dr("AMOUNT_DEFAULT"))
                Else
                    li.SubItems.Add("0")
                End If

                If IsDBNull(dr("UNIT")) <> True Then
                    li.SubItems.Add(dr("UNIT"))
                Else
                    li.SubItems.Add("")
                End If
                If IsDBNull(dr("UNIT_DESC")) <> True Then
                    li.SubItems.Add(dr("UNIT_DESC"))
                Else
                    li.SubItems.Add("")
                End If
                If IsDBNull(dr("UNIT_PACKING")) <> True Then
                    li.SubItems.Add(dr("UNIT_PACKING"))
                Else
                    li.SubItems.Add("")
                End If

                If dr("DRUG_PRICE") <> "" Then
                    ' The price is shown with thousands separators and two decimals. For example,
                    ' 1234.5 is shown as "1,234.50".
                    li.SubItems.Add(CDbl(dr("DRUG_PRICE")).ToString("#,##0.00"))
                Else
                    li.SubItems.Add("0.00")
                End If
                If dr("AMOUNT_WARNING") <> "" Then
                    li.SubItems.Add(CDbl(dr("AMOUNT_WARNING")).ToString("#,##0"))
                Else
                    li.SubItems.Add("0")
                End If
                If dr("WARNING_ALL") <> "" Then
                    li.SubItems.Add(CDbl(dr("WARNING_ALL")).ToString("#,##0"))
                Else
                    li.SubItems.Add("0")
                End If
                If dr("STATUS") <> "" Then
                    li.SubItems.Add(dr("STATUS"))
                Else
                    li.SubItems.Add("")
                End If
                ' strChk is reset on every row. Without this, a row with a null PRENAME would show
                ' the previous row's prefix in front of its name.
                strChk = ""
                If IsDBNull(dr("PRENAME")) <> True Then
                    strChk = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                li.SubItems.Add(strChk & dr("FNAME") & " " & dr("LNAME"))
                ' D_UPDATE is expected to be a 14-digit yyyyMMddHHmmss string. The code adds 543
                ' to its first four digits and keeps the next ten. For example, "20240115093000"
                ' becomes "25670115093000", which is parsed with CurrentCulture and shown as "15
                ' Jan 2567 09:30:00" in an English culture.
                li.SubItems.Add(DateTime.ParseExact(dr("D_UPDATE").ToString.Substring(0, 4) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                ' Row colours are applied in order, so a later rule overrides an earlier one. Even
                ' rows are MintCream, a row with a non-empty DRUG_CODE becomes PaleGreen, and a
                ' row with STATUS '0' becomes LightPink whatever else applies.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If
                If IsDBNull(dr("DRUG_CODE")) <> True Then
                    If dr("DRUG_CODE") <> "" Then
                        li.BackColor = Color.PaleGreen
                    End If
                End If
                If dr("STATUS") = "0" Then
                    li.BackColor = Color.LightPink
                End If

            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the ROWID of each selected item into tmpROWID and dD_ID, so with several rows
    ''' selected the last one wins. When nothing is selected the loop does not run, so deselecting a
    ''' row leaves the earlier ROWID in dD_ID.
    ''' </summary>
    Private Sub ListView1Action()
        Dim item1 As ListViewItem
        Dim strDID As String = ""
        Dim intTemp As Integer = 0

        For intTemp = 0 To ListView1.SelectedItems.Count - 1
            item1 = ListView1.SelectedItems(intTemp)
            tmpROWID = item1.SubItems(0).Text
            dD_ID = tmpROWID

        Next
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Only opens the dialog when a row has been selected since dD_ID was last cleared.
        If dD_ID = "" Then Exit Sub
        Dim FW As New frmMedicalEquip2
        FW.ShowDialog()
        ' dD_ID is cleared after the modal dialog closes. This way a later Add, or a double-click
        ' on empty space, does not reuse this row's ROWID.
        dD_ID = ""


        ' The list is reloaded in the current view so that changes made in the dialog appear.
        If optChk0.Checked = True Then
            ShowDataAll()
        Else
            ShowData()
        End If

    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    Private Sub optChk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk1.Click
        ShowData()
        cmdAdd.Enabled = True
    End Sub
    Private Sub optChk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk2.Click
        ShowData()
        cmdAdd.Enabled = True
    End Sub

    Private Sub optChk3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChk3.Click
        ShowData()
        cmdAdd.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears dD_ID before opening frmMedicalEquip2, so the dialog is entered with no row selected.
    ''' The list is reloaded after it closes.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        dD_ID = ""
        Dim FW As New frmMedicalEquip2
        FW.ShowDialog()

        If optChk0.Checked = True Then
            ShowDataAll()
        Else
            ShowData()
        End If

    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation, sets STATUS to '0' on every row whose checkbox is ticked, not
    ''' on the selected row. It also stamps each of those rows with vUSERID and the same timestamp.
    ''' The rows are updated in place, not deleted, and the list is reloaded afterwards.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If MessageBox.Show("ต้องการยกเลิกรายการการใช้ยาใช่หรือไม่? " & vbCrLf & "กด YES หากต้องการ กด No หากไม่ต้องการ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim strDateNew As String = ""
        ' The server time string has 543 subtracted from its first four digits. For example,
        ' "25670115093000" becomes "20240115093000", the form that DisplayData expects to read
        ' back.
        strDateNew = (ClsBusiness.Lc_Business.MySQL_Sysdate).ToString.Substring(0, 4) - 543 & (ClsBusiness.Lc_Business.MySQL_Sysdate).ToString.Substring(4, 10)

        For Each itm As ListViewItem In ListView1.Items
            If itm.Checked = True Then
                Dim strDID As String = ""
                strDID = itm.SubItems.Item(0).Text
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "USER_REC = '" & vUSERID & "',D_UPDATE = '" & strDateNew & "',STATUS = '0'", "ROWID = '" & strDID & "'")

            End If
        Next


        ' The reload checks optChk1 to optChk3, because ShowData only handles those three options.
        ' In any other case the full list is shown.
        If optChk1.Checked = False And optChk2.Checked = False And optChk3.Checked = False Then
            ShowDataAll()
        Else
            ShowData()
        End If

        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' When the status filter changes, the list is reloaded with the same category choice.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        If optChk1.Checked = False And optChk2.Checked = False And optChk3.Checked = False Then
            ShowDataAll()
        Else
            ShowData()
        End If
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        If optChk1.Checked = False And optChk2.Checked = False And optChk3.Checked = False Then
            ShowDataAll()
        Else
            ShowData()
        End If
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        If optChk1.Checked = False And optChk2.Checked = False And optChk3.Checked = False Then
            ShowDataAll()
        Else
            ShowData()
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        ' Works the same way as a double-click on a row. Nothing happens unless a row has been
        ' selected.
        If dD_ID = "" Then Exit Sub
        Dim FW As New frmMedicalEquip2
        FW.ShowDialog()
        dD_ID = ""

        If optChk0.Checked = True Then
            ShowDataAll()
        Else
            ShowData()
        End If

    End Sub

    ''' <summary>
    ''' Reads every row of c_nondrug_item through the ClsDataAccess3 connection and replaces the
    ''' contents of my_nondrug_item with them. The local table is truncated only when the source
    ''' returned at least one row, so an empty source leaves the local data as it was. Each inserted
    ''' row gets '0' in the last column, MYDATA.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE(" * ", " c_nondrug_item", "")
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" my_nondrug_item")
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Every value is inserted as a quoted string. Most values pass through SqlLiteral.
                ' DNAME, UNIT_PACKING, INDICATION, WARNING and GENERICNAME instead have
                ' backslashes turned into forward slashes and single quotes escaped as \', so a
                ' name such as A\B is stored as A/B.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_nondrug_item (CHARGEITEM,CHARGELIST,DRUG_GROUP,DRUG_CODE,DIDSTD,DNAME,DNAME_THAI,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,UNIT,UNIT_PACKING,INDICATION,USED,WARNING,USER_REC,D_UPDATE,STATUS,AMOUNT_WARNING,WARNING_ALL,DRUG_TYPE,CLAIM,DOCTOR,PREGNANCY,DRUG_USAGE,ANTIBIOTIC,GENERICNAME,UNITNAME,TMT_CODE,MYDATA)", _
                     "'" & SqlLiteral(ds.Tables(0).Rows(I).Item("CHARGEITEM")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("CHARGELIST")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("DRUG_GROUP")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("DRUG_CODE")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("DIDSTD")) & "','" & ds.Tables(0).Rows(I).Item("DNAME").ToString.Replace("\", "/").Replace("'", "\'") & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("DNAME_THAI")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("DRUGPRICE")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("DRUGCOST")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("AMOUNT")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("AMOUNT_DEFAULT")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("UNIT")) & "'" & _
                     ",'" & ds.Tables(0).Rows(I).Item("UNIT_PACKING").ToString.Replace("\", "/").Replace("'", "\'") & "','" & ds.Tables(0).Rows(I).Item("INDICATION").ToString.Replace("\", "/").Replace("'", "\'") & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("USED")) & "','" & ds.Tables(0).Rows(I).Item("WARNING").ToString.Replace("\", "/").Replace("'", "\'") & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("USER_REC")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("D_UPDATE")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("STATUS")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("AMOUNT_WARNING")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("WARNING_ALL")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("DRUG_TYPE")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("CLAIM")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("DOCTOR")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("PREGNANCY")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("DRUG_USAGE")) & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("ANTIBIOTIC")) & "','" & ds.Tables(0).Rows(I).Item("GENERICNAME").ToString.Replace("\", "/").Replace("'", "\'") & "'" & _
                     ",'" & SqlLiteral(ds.Tables(0).Rows(I).Item("UNITNAME")) & "','" & SqlLiteral(ds.Tables(0).Rows(I).Item("TMT_CODE")) & "','0'")

            Next
            MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Cursor.Current = Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If
    End Sub

    ''' <summary>
    ''' Turns a field into text for use in a quoted SQL value. Nothing and DBNull become an empty
    ''' string, so a null source field is stored as ''. Any other value is converted with ToString
    ''' and escaped with MySqlHelper.EscapeString.
    ''' </summary>
    Private Function SqlLiteral(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value.ToString)
    End Function

    ''' <summary>Prints the listed items with their codes, as frmDrugConfig prints its list (Report2.rdlc).</summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' The report's rows are built from what is currently listed, so the printout follows the
        ' active category and status filters. Subitems 3 and 5 are DIDSTD and DNAME, and every row
        ' gets the same vHname value.
        Dim dt As New DataTable
        For Each c As String In New String() {"DIDSTD", "DNAME", "HNAME"}
            dt.Columns.Add(c, GetType(String))
        Next
        For Each li As ListViewItem In ListView1.Items
            dt.Rows.Add(li.SubItems(3).Text, li.SubItems(5).Text, vHname)
        Next
        Dim rptH As New frmReportView
        rptH.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\Report2.rdlc"
        ' The name "DataSet1" has to match the dataset name defined in the report file, or the
        ' report will not find this data.
        rptH.ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", dt))
        ' With strForTest "1" the report is prepared but not shown.
        If ClsLicense.strForTest <> "1" Then rptH.ShowDialog()
    End Sub

End Class
