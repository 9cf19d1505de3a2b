''' <summary>
''' Shows two lists of drug items so that an entry in the left list can be linked to one in the
''' right list. Load sets up the columns and starts Timer1. Its single tick reads connection
''' settings into ClsDataAccess3, tests that connection to decide whether cmdOnline is usable, then
''' fills both lists. ListView1 holds local price rows and flags those with no matching DIDSTD in
''' my_drug_item. ListView2 holds my_drug_item, which cmdOnline_Click rebuilds from the remote
''' c_drug_item table. Picking a ListView1 row and then a ListView2 row enables cmdSave, which hands
''' the left DIDSTD to a detail dialog through the shared dDIDSTD value.
''' </summary>
Public Class frmDrugOnlineDIDSTD

    Private Sub frmDrugOnlineDIDSTD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Save stays disabled until a row in ListView2 is clicked, because only ListView2Action
        ' turns it on.
        cmdSave.Enabled = False
        With ListView1
            .Columns.Add("DIDSTD", 200, HorizontalAlignment.Center)
            .Columns.Add("รายการยาและเวชภัณฑ์", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("DIDSTD", 200, HorizontalAlignment.Center)
            .Columns.Add("รายการยาและเวชภัณฑ์", 250, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา Generic", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Data loading runs on the first Timer1 tick, after Load has returned, instead of inside
        ' Load.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads config row ROWID '01' and copies its five connection values into the shared
    ''' ClsDataAccess3 fields. It then enables cmdOnline only when getDB_Conn_db3 returns True. If
    ''' that row is missing, the settings and cmdOnline are left as they were, and the tick handler
    ''' still stops the timer.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim v_host As String = ""
        Dim v_usernam As String = ""
        Dim v_password As String = ""
        Dim v_port As String = ""
        Dim v_databasename As String = ""

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If (ds.Tables(0).Rows.Count > 0) Then
            v_host = ds.Tables(0).Rows(0)("HOST")
            v_usernam = ds.Tables(0).Rows(0)("USERNAME")
            v_password = ds.Tables(0).Rows(0)("PASSWORD")
            v_port = ds.Tables(0).Rows(0)("PORT")
            v_databasename = ds.Tables(0).Rows(0)("DATABASENAME")

            ' All five shared fields are set before getDB_Conn_db3 is called, so the test uses the
            ' values just read.
            ClsDataAccess3.G_DBIPServer3 = v_host
            ClsDataAccess3.G_DBPortServer3 = v_port
            ClsDataAccess3.G_DBUserName3 = v_usernam
            ClsDataAccess3.G_DBPassword3 = v_password
            ClsDataAccess3.G_DBName3 = v_databasename
            Try
                If (ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3()) Then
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


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The handler effectively runs once, because its last line disables the timer, so the
        ' interval set here never produces another tick.
        Timer1.Interval = 100
        contest()
        ShowData()
        ShowData2()
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()

        Dim strSql As String
        Dim ds As DataSet
        ' m_DIDSTD becomes '' when the LEFT JOIN finds no my_drug_item row with the same DIDSTD,
        ' and DisplayData colours such rows. GROUP BY A.DIDSTD yields one row per DIDSTD.
        strSql = "A.DIDSTD,A.DNAME,IFNULL(B.DIDSTD,'') AS m_DIDSTD"

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strSql, " l_drugprice A LEFT JOIN my_drug_item B ON(A.DIDSTD = B.DIDSTD) ", " WHERE A.CHARGEITEM IN('04','03','17') AND A.STATUS = '1' GROUP BY A.DIDSTD ORDER BY  A.DNAME ")

        If (ds.Tables(0).Rows.Count > 0) Then

            DisplayData(ds)

            ' The count is shown with thousands separators, so 1234 rows display as 1,234.
            Label18.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else

            ' Clearing the list on an empty result stops rows from an earlier load from staying on
            ' screen.
            ListView1.Items.Clear()

            Label18.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, with DIDSTD in the first column and DNAME, or
    ''' "" when it is null, in the second. BeginUpdate and EndUpdate bracket the loop so the control
    ''' is not redrawn for each added row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim arr() As String = Nothing
        Dim drow As DataRow
        Dim lvItem As ListViewItem
        Dim vv_no As String = ""
        Dim X As Integer

        Try
            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            For X = 0 To ds.Tables(0).Rows.Count - 1


                drow = ds.Tables(0).Rows(X)

                vv_no = (X + 1).ToString

                lvItem = ListView1.Items.Add(drow("DIDSTD"))

                If Not IsDBNull(drow("DNAME")) Then
                    lvItem.SubItems.Add(drow("DNAME"))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Rows at even indexes (0, 2, 4, …) get a MintCream stripe.
                If (lvItem.Index Mod 2 = 0) Then
                    lvItem.BackColor = Color.MintCream
                End If

                ' This check runs after the stripe, so a row without a my_drug_item match is
                ' orange whatever its position.
                If (drow("m_DIDSTD") = "") Then
                    lvItem.BackColor = Color.Orange
                End If

            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            ' Errors are reported in a message box rather than passed up to the timer handler.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a cell into text for a single-quoted SQL literal, returning "" for Nothing or DBNull.
    ''' Backslashes are doubled before quotes are escaped, so O'B\x becomes O\'B\\x. Reversing that
    ''' order would double the backslash just added before each quote.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "\'")
    End Function

    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim i As Integer

        ' Reads every row of the remote c_drug_item table through ClsBusiness3.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE(" * ", " c_drug_item", "")

        If (ds.Tables(0).Rows.Count > 0) Then

            ' my_drug_item is emptied only after the remote read returned rows, so an empty remote
            ' result leaves the local copy intact.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" my_drug_item")

            For i = 0 To ds.Tables(0).Rows.Count - 1

                ' Values follow the column list in order, and MYDATA is always '0'. DNAME,
                ' UNIT_PACKING, INDICATION, WARNING and GENERICNAME are escaped inline rather than
                ' with SqlText: a backslash becomes '/' instead of being doubled.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drug_item (CHARGEITEM,CHARGELIST,DRUG_GROUP,DRUG_CODE,DIDSTD,DNAME,DNAME_THAI,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,UNIT,UNIT_PACKING,INDICATION,USED,WARNING,USER_REC,D_UPDATE,STATUS,AMOUNT_WARNING,WARNING_ALL,DRUG_TYPE,CLAIM,DOCTOR,PREGNANCY,DRUG_USAGE,ANTIBIOTIC,GENERICNAME,UNITNAME,TMT_CODE,MYDATA)", "'" & SqlText(ds.Tables(0).Rows(i)("CHARGEITEM")) & "','" & SqlText(ds.Tables(0).Rows(i)("CHARGELIST")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("DRUG_GROUP")) & "','" & SqlText(ds.Tables(0).Rows(i)("DRUG_CODE")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("DIDSTD")) & "','" & ds.Tables(0).Rows(i)("DNAME").Replace("\", "/").Replace("'", "\'") & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("DNAME_THAI")) & "','" & SqlText(ds.Tables(0).Rows(i)("DRUGPRICE")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("DRUGCOST")) & "','" & SqlText(ds.Tables(0).Rows(i)("AMOUNT")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("AMOUNT_DEFAULT")) & "','" & SqlText(ds.Tables(0).Rows(i)("UNIT")) & "'" & ",'" & ds.Tables(0).Rows(i)("UNIT_PACKING").Replace("\", "/").Replace("'", "\'") & "','" & ds.Tables(0).Rows(i)("INDICATION").Replace("\", "/").Replace("'", "\'") & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("USED")) & "','" & ds.Tables(0).Rows(i)("WARNING").Replace("\", "/").Replace("'", "\'") & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("USER_REC")) & "','" & SqlText(ds.Tables(0).Rows(i)("D_UPDATE")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("STATUS")) & "','" & SqlText(ds.Tables(0).Rows(i)("AMOUNT_WARNING")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("WARNING_ALL")) & "','" & SqlText(ds.Tables(0).Rows(i)("DRUG_TYPE")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("CLAIM")) & "','" & SqlText(ds.Tables(0).Rows(i)("DOCTOR")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("PREGNANCY")) & "','" & SqlText(ds.Tables(0).Rows(i)("DRUG_USAGE")) & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("ANTIBIOTIC")) & "','" & ds.Tables(0).Rows(i)("GENERICNAME").Replace("\", "/").Replace("'", "\'") & "'" & ",'" & SqlText(ds.Tables(0).Rows(i)("UNITNAME")) & "','" & SqlText(ds.Tables(0).Rows(i)("TMT_CODE")) & "','0'")

            Next
            MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' ShowData runs after the import, so its orange marks reflect the rebuilt my_drug_item
            ' table.
            ShowData2()
            ShowData()
        Else
            Cursor.Current = Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


    End Sub

    ''' <summary>
    ''' Fills ListView2 with all my_drug_item rows sorted by DNAME and updates Label2. SearchData
    ''' follows the same path with a DNAME filter.
    ''' </summary>
    Private Sub ShowData2()

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " my_drug_item ", " ORDER BY DNAME ")

        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData2(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else

            ListView2.Items.Clear()

            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Works like DisplayData but adds a third GENERICNAME column, with "" for null, and does no
    ''' orange marking.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim arr() As String = Nothing
        Dim drow As DataRow
        Dim lvItem As ListViewItem
        Dim vv_no As String = ""
        Dim X As Integer

        Try
            ListView2.Items.Clear()

            ListView2.BeginUpdate()
            For X = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(X)

                vv_no = (X + 1).ToString

                lvItem = ListView2.Items.Add(drow("DIDSTD"))

                If Not IsDBNull(drow("DNAME")) Then
                    lvItem.SubItems.Add(drow("DNAME"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(drow("GENERICNAME")) Then
                    lvItem.SubItems.Add(drow("GENERICNAME"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If (lvItem.Index Mod 2 = 0) Then
                    lvItem.BackColor = Color.MintCream
                End If

            Next

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Clears the right-side fields and CheckBox1, then copies DIDSTD and name from the selected
    ''' ListView1 row. If several rows are selected, the last one wins. Save is disabled so that a
    ''' fresh ListView2 pick is needed before saving.
    ''' </summary>
    Private Sub ListView1Action()
        txtDNAME2.Text = ""
        txtDIDSTD2.Text = ""
        CheckBox1.Checked = False

        Dim X As Integer
        Dim lv As ListViewItem

        For X = 0 To ListView1.SelectedItems.Count - 1

            lv = ListView1.SelectedItems(X)

            txtDIDSTD.Text = lv.SubItems(0).Text

            txtDNAME.Text = lv.SubItems(1).Text

        Next
        cmdSave.Enabled = False
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Copies the selected ListView2 row into txtDIDSTD2 and txtDNAME2 and enables cmdSave. The
    ''' button is enabled even when nothing is selected.
    ''' </summary>
    Private Sub ListView2Action()

        Dim X As Integer
        Dim lv As ListViewItem

        For X = 0 To ListView2.SelectedItems.Count - 1

            lv = ListView2.SelectedItems(X)

            txtDIDSTD2.Text = lv.SubItems(0).Text

            txtDNAME2.Text = lv.SubItems(1).Text

        Next

        cmdSave.Enabled = True
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ListView2Action()
    End Sub

    ''' <summary>
    ''' Requires a ListView1 pick, then opens frmDrugOnlineMapDetail modally with the code passed
    ''' through the shared dDIDSTD.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        If (txtDIDSTD.Text = "") Then
            Exit Sub
        End If

        dDIDSTD = txtDIDSTD.Text

        Dim ff As New frmDrugOnlineMapDetail

        ff.ShowDialog()

        ' The code is cleared only after the modal dialog closes, so a later opening does not see
        ' a stale value.
        dDIDSTD = ""

    End Sub

    '================ค้นหา====================
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        ' Any exception from the search is silently ignored.
        Try

            If (e.KeyCode = Keys.Enter) Then
                SearchData()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub SearchData()
        Dim ds As DataSet
        ' The search text is escaped the same way as in SqlText and wrapped in % signs, so "para"
        ' matches any DNAME that contains it.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " my_drug_item ", " WHERE DNAME LIKE '%" & txtSearch.Text.Replace("\", "\\").Replace("'", "\'") & "%' ORDER BY DNAME ")

        If (ds.Tables(0).Rows.Count > 0) Then

            DisplayData2(ds)

            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else

            ListView2.Items.Clear()

            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub


    ''' <summary>
    ''' The button and the Enter key in txtSearch both run the same search.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        SearchData()
    End Sub

End Class
