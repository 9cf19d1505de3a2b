''' <summary>
''' Shows stock-out documents from a second database and the line items of whichever one the user
''' clicks. On load, the form reads connection settings from row '01' of a local config table into
''' ClsDataAccess3 and tests the connection. A search lists the document headers whose oldcode
''' equals vHcode, optionally limited to a date range. A click on a header stores its id in
''' tmpStockOutID and its document number in vStockID, then loads that document's detail rows.
''' Button1 closes the form only after a header has been chosen.
''' </summary>
Public Class frmDrugFromMyData

    ''' <summary>
    ''' Id of the most recently clicked header; SearchDetail uses it to filter the detail rows.
    ''' </summary>
    Dim tmpStockOutID As String = ""

    Private Sub frmDrugFromMyData_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' This zero-width column holds ds_stockout_id as the item text, so the id is hidden
            ' but can still be read back on click.
            .Columns.Add("", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ใบส่งของ", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่ส่งของ", 200, HorizontalAlignment.Left)
        End With
        ' Columns and grid lines appear only in Details view.
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวนจ่าย", 80, HorizontalAlignment.Right)
            .Columns.Add("Lot No.", 120, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาขาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคารวม", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim HOST As String = ""
        Dim UNAME As String = ""
        Dim PASS As String = ""
        Dim PORT As String = ""
        Dim DBNAME As String = ""

        ' If row '01' is missing, the ClsDataAccess3 settings are left as they were before the
        ' connection test.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            HOST = ds.Tables(0).Rows(0).Item("HOST")
            UNAME = ds.Tables(0).Rows(0).Item("USERNAME")
            PASS = ds.Tables(0).Rows(0).Item("PASSWORD")
            PORT = ds.Tables(0).Rows(0).Item("PORT")
            DBNAME = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ' These values must be set before getDB_Conn_db3 below, which tests the connection
            ' with them.
            ClsDataAccess3.G_DBIPServer3 = HOST
            ClsDataAccess3.G_DBPortServer3 = PORT
            ClsDataAccess3.G_DBUserName3 = UNAME
            ClsDataAccess3.G_DBPassword3 = PASS
            ClsDataAccess3.G_DBName3 = DBNAME

        End If

        ' If the connection fails, searching is blocked by disabling the button.
        If Not (ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3()) Then : cmdSearch.Enabled = False : End If

    End Sub

    Private Sub cmdHospDeath_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Cursor.Current = Cursors.WaitCursor

        ' Both lists are cleared so that detail rows from an earlier document are not left beside
        ' new headers.
        ListView1.Items.Clear()
        ListView2.Items.Clear()

        SearchData()

        Cursor.Current = Cursors.Default
    End Sub

    Private Function SqlText(value As String) As String
        ' Backslashes are doubled and single quotes are doubled, so a'b\c becomes a''b\\c inside a
        ' quoted SQL literal.
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    Private Sub SearchData()
        Cursor.Current = Cursors.WaitCursor

        ' The year from the yyyyMMdd text has 543 subtracted, and month and day are appended; a
        ' formatted year of 2567 on 15 March gives 20240315.
        Dim D1 As String = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim D2 As String = (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim str As String = ""
        Dim str2 As String = ""

        If CheckBox1.Checked Then
            ' The first eight characters of input_date are compared as text. Because both sides
            ' are fixed-width yyyyMMdd, text order matches date order, and both ends of the range
            ' are included.
            str = " AND (SUBSTR(input_date,1,8) >= '" & D1 & "' AND SUBSTR(input_date,1,8) <= '" & D2 & "') "
        Else
            str = ""
        End If


        ' The join brings in department columns. IFNULL makes a null oldcode compare as an empty
        ' string, so such rows match only when vHcode is empty.
        Dim ds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", " ds_stockout a JOIN ds_stock_department b ON(a.stock_department_id = b.department_id) ", " WHERE IFNULL(oldcode,'') = '" & SqlText(vHcode) & "' " & str2 & str & " ORDER BY ds_stockout_id  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count & " รายการ"
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ds As DataSet)
        Dim tmp() As String = Nothing

        Try
            With ListView1
                .Items.Clear()
                .BeginUpdate()

                Dim ds1 As DataRow
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    ds1 = ds.Tables(0).Rows(i)
                    ' The item text is ds_stockout_id, which is column 0. Document number and
                    ' formatted date follow as sub-items 1 and 2.
                    With CType(.Items.Add(ds1("ds_stockout_id")), ListViewItem)
                        If Not IsDBNull(ds1("ds_doc_no")) Then
                            .SubItems.Add(ds1("ds_doc_no"))
                        Else
                            .SubItems.Add("")
                        End If

                        If Not IsDBNull(ds1("input_date")) Then
                            .SubItems.Add(ModEnCrypt.Thaidate_D_UPDATE(ds1("input_date")))
                        Else
                            .SubItems.Add("")
                        End If

                        ' Even-indexed rows are striped first. A status_af of "1" then overrides
                        ' the stripe with green, because it is applied afterwards.
                        If .Index Mod 2 = 0 Then .BackColor = Color.MintCream

                        ' เช็คสถานะ
                        If Not IsDBNull(ds1("status_af")) Then
                            If ds1("status_af") = "1" Then
                                .BackColor = Color.LightGreen
                            End If
                        End If

                    End With

                Next
                .EndUpdate()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' When several items are selected, the last one wins. When none are, tmpStockOutID keeps its
    ''' previous value and that document's details are reloaded.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click

        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems(i)
            tmpStockOutID = lvi.SubItems(0).Text

            ' Sub-item 1 is the document number, not the id. Button1 checks this value before
            ' closing.
            vStockID = lvi.SubItems(1).Text

        Next

        SearchDetail()
    End Sub

    Private Sub SearchDetail()
        ' Detail rows are ordered by their own id, and that order becomes the running number shown
        ' in column one.
        Dim ds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", " ds_stockout_detail ", " WHERE ds_stockout_id = '" & SqlText(tmpStockOutID) & "' ORDER BY ds_stockout_detail_id  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData2(ds As DataSet)
        Dim tmp() As String = Nothing

        Try
            With ListView2
                .Items.Clear()
                .BeginUpdate()

                Dim ds1 As DataRow
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    ds1 = ds.Tables(0).Rows(i)
                    ' The first column shows a 1-based position within this document, not a
                    ' database key.
                    Dim lst As ListViewItem = ListView2.Items.Add((i + 1))

                    lst.SubItems.Add(ds1("product_name"))
                    ' The quantity is rounded to a whole number and shown with thousands
                    ' separators, so 1234 appears as 1,234.
                    lst.SubItems.Add(CInt(ds1("qty_out")).ToString("#,##0"))
                    lst.SubItems.Add(ds1("lot_no"))

                    If Not IsDBNull(ds1("expire_date")) Then
                        lst.SubItems.Add(ModEnCrypt.Thaidate(ds1("expire_date")))
                    Else
                        lst.SubItems.Add("")
                    End If

                    ' Each price field has its own Try, so a value that cannot convert shows 0.00
                    ' without abandoning the rest of the row.
                    Try
                        If Not IsDBNull(ds1("price")) Then
                            lst.SubItems.Add(CDbl(ds1("price")).ToString("#,##0.00"))
                        Else
                            lst.SubItems.Add("0.00")
                        End If

                    Catch ex As Exception
                        lst.SubItems.Add("0.00")
                    End Try

                    Try
                        If Not IsDBNull(ds1("sale_price")) Then
                            lst.SubItems.Add(CDbl(ds1("sale_price")).ToString("#,##0.00"))
                        Else
                            lst.SubItems.Add("0.00")
                        End If

                    Catch ex As Exception
                        lst.SubItems.Add("0.00")
                    End Try

                    Try
                        If Not IsDBNull(ds1("sum_price")) Then
                            lst.SubItems.Add(CDbl(ds1("sum_price")).ToString("#,##0.00"))
                        Else
                            lst.SubItems.Add("0.00")
                        End If

                    Catch ex As Exception
                        lst.SubItems.Add("0.00")
                    End Try


                    ' Even-indexed rows are tinted light yellow for striping.
                    If lst.Index Mod 2 = 0 Then lst.BackColor = Color.LightYellow

                Next
                .EndUpdate()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        ' The form stays open until a header click has set vStockID.
        If vStockID = "" Then
            Exit Sub
        Else
            Me.Close()
        End If
    End Sub
End Class
