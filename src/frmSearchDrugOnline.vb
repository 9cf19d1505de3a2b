''' <summary>
''' A drug picker form that copies a remote drug list into a local table and lets the user search it
''' and pick one drug. On load it builds the list columns, reads connection settings from the local
''' config row with ROWID '01', puts them in ClsDataAccess3's shared fields and enables the online
''' button only if the connection test succeeds. The online button empties my_drug_item, copies in
''' every row of the remote c_drug_item with MYDATA set to '0', then redisplays the local table.
''' Loading and searching both fill the list through DisplayData2, and a click or double-click
''' writes the chosen drug code into ModVariable.dD_ID2.
''' </summary>
Public Class frmSearchDrugOnline

    Private Sub frmSearchDrugOnline_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView2

            ' A zero-width first column hides DRUG_CODE. DisplayData2 puts that code in the item
            ' text and ListView2Action reads it back.
            .Columns.Add("DRUG_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัสยา", 200, HorizontalAlignment.Center)
            .Columns.Add("รายการยาและเวชภัณฑ์", 300, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา Generic", 300, HorizontalAlignment.Left)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        contest()

    End Sub

    Private Sub contest()


        Cursor.Current = Cursors.WaitCursor

        Dim myds As New DataSet

        Dim mhost As String = ""
        Dim mUsername As String = ""
        Dim mPassword As String = ""
        Dim mPort As String = ""
        Dim mDatabase As String = ""

        ' If the config row is missing, neither branch below runs and cmdOnline keeps its designer
        ' state.
        myds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If myds.Tables(0).Rows.Count > 0 Then

            mhost = myds.Tables(0).Rows(0)("HOST")
            mUsername = myds.Tables(0).Rows(0)("USERNAME")
            mPassword = myds.Tables(0).Rows(0)("PASSWORD")
            mPort = myds.Tables(0).Rows(0)("PORT")
            mDatabase = myds.Tables(0).Rows(0)("DATABASENAME")

            ' These shared fields are filled before the connection test and before cmdOnline_Click
            ' runs its ClsBusiness3 query.
            ClsDataAccess3.G_DBIPServer3 = mhost
            ClsDataAccess3.G_DBPortServer3 = mPort
            ClsDataAccess3.G_DBUserName3 = mUsername
            ClsDataAccess3.G_DBPassword3 = mPassword
            ClsDataAccess3.G_DBName3 = mDatabase

            Try

                ' An exception from the connection attempt disables the button, the same as a
                ' False result.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then

                    cmdOnline.Enabled = True
                Else
                    cmdOnline.Enabled = False
                End If

            Catch ex As Exception
                cmdOnline.Enabled = False
            End Try


        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click

        Cursor.Current = Cursors.WaitCursor

        ' Queries the remote source whose settings were stored in contest.
        Dim ds As DataSet = FenvaTro.ClsBusiness3.Lc_Business3.SELECT_TABLE(" * ", " c_drug_item", "")
        If ds.Tables(0).Rows.Count > 0 Then

            ' The local table is emptied only when the remote query returned rows, so an empty
            ' result leaves the old local copy in place.
            FenvaTro.ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" my_drug_item")
            For ROWS = 0 To ds.Tables(0).Rows.Count - 1

                ' Builds one quoted value list per row. In the free-text fields DNAME,
                ' UNIT_PACKING, INDICATION, WARNING and GENERICNAME, backslashes become slashes
                ' and quotes become \', so O'Neil\x is stored as O\'Neil/x. Other fields go in as
                ' their plain string form, and the last value sets MYDATA to '0'.
                FenvaTro.ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drug_item (CHARGEITEM,CHARGELIST,DRUG_GROUP,DRUG_CODE,DIDSTD,DNAME,DNAME_THAI,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,UNIT,UNIT_PACKING,INDICATION,USED,WARNING,USER_REC,D_UPDATE,STATUS,AMOUNT_WARNING,WARNING_ALL,DRUG_TYPE,CLAIM,DOCTOR,PREGNANCY,DRUG_USAGE,ANTIBIOTIC,GENERICNAME,UNITNAME,TMT_CODE,MYDATA)", "'" & ds.Tables(0).Rows(ROWS)("CHARGEITEM") & "','" & ds.Tables(0).Rows(ROWS)("CHARGELIST") & "','" & ds.Tables(0).Rows(ROWS)("DRUG_GROUP") & "','" & ds.Tables(0).Rows(ROWS)("DRUG_CODE") & "','" & ds.Tables(0).Rows(ROWS)("DIDSTD") & "','" & ds.Tables(0).Rows(ROWS)("DNAME").ToString.Replace("\", "/").Replace("'", "\'") & "','" & ds.Tables(0).Rows(ROWS)("DNAME_THAI") & "','" & ds.Tables(0).Rows(ROWS)("DRUGPRICE") & "','" & ds.Tables(0).Rows(ROWS)("DRUGCOST") & "','" & ds.Tables(0).Rows(ROWS)("AMOUNT") & "','" & ds.Tables(0).Rows(ROWS)("AMOUNT_DEFAULT") & "','" & ds.Tables(0).Rows(ROWS)("UNIT") & "','" & ds.Tables(0).Rows(ROWS)("UNIT_PACKING").ToString.Replace("\", "/").Replace("'", "\'") & "','" & ds.Tables(0).Rows(ROWS)("INDICATION").ToString.Replace("\", "/").Replace("'", "\'") & "','" & ds.Tables(0).Rows(ROWS)("USED") & "','" & ds.Tables(0).Rows(ROWS)("WARNING").ToString.Replace("\", "/").Replace("'", "\'") & "','" & ds.Tables(0).Rows(ROWS)("USER_REC") & "','" & ds.Tables(0).Rows(ROWS)("D_UPDATE") & "','" & ds.Tables(0).Rows(ROWS)("STATUS") & "','" & ds.Tables(0).Rows(ROWS)("AMOUNT_WARNING") & "','" & ds.Tables(0).Rows(ROWS)("WARNING_ALL") & "','" & ds.Tables(0).Rows(ROWS)("DRUG_TYPE") & "','" & ds.Tables(0).Rows(ROWS)("CLAIM") & "','" & ds.Tables(0).Rows(ROWS)("DOCTOR") & "','" & ds.Tables(0).Rows(ROWS)("PREGNANCY") & "','" & ds.Tables(0).Rows(ROWS)("DRUG_USAGE") & "','" & ds.Tables(0).Rows(ROWS)("ANTIBIOTIC") & "','" & ds.Tables(0).Rows(ROWS)("GENERICNAME").ToString.Replace("\", "/").Replace("'", "\'") & "','" & ds.Tables(0).Rows(ROWS)("UNITNAME") & "','" & ds.Tables(0).Rows(ROWS)("TMT_CODE") & "','0'")

            Next
            MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว", FenvaTro.ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Reloads the list from the freshly filled local table.
            ShowData2()

        Else

            ' The cursor is reset before the warning so it is not left busy while the dialog is
            ' shown.
            Cursor.Current = Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", FenvaTro.ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub ShowData2()

        ' Shows the whole local table, sorted by DNAME.
        Dim myds As DataSet = FenvaTro.ClsBusiness.Lc_Business.SELECT_TABLE("*", " my_drug_item ", " ORDER BY DNAME ")
        If myds.Tables(0).Rows.Count > 0 Then

            DisplayData2(myds)
            ' The "#,##0" format adds thousands separators, so 1234 rows show as 1,234.
            Label2.Text = "จำนวน " & myds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else

            ' DisplayData2 is not called on an empty result, so the list is cleared here instead.
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub


    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim arr As String() = Nothing
        Dim dr As DataRow
        Dim Li As ListViewItem
        Dim mID As String = ""

        Try

            ListView2.Items.Clear()
            ' BeginUpdate holds repaints until EndUpdate, so the list does not redraw once per
            ' added row.
            ListView2.BeginUpdate()

            For ROWS = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(ROWS)

                mID = (ROWS + 1).ToString

                ' DRUG_CODE goes into the item text, in the hidden first column.
                Li = ListView2.Items.Add(dr("DRUG_CODE"))
                ' A DBNull field is shown as an empty string, so every item still gets four cells
                ' that line up with the columns.
                If IsDBNull(dr("DIDSTD")) = False Then
                    Li.SubItems.Add(dr("DIDSTD"))
                Else
                    Li.SubItems.Add("")
                End If
                If IsDBNull(dr("DNAME")) = False Then
                    Li.SubItems.Add(dr("DNAME"))
                Else
                    Li.SubItems.Add("")
                End If
                If IsDBNull(dr("GENERICNAME")) = False Then
                    Li.SubItems.Add(dr("GENERICNAME"))
                Else
                    Li.SubItems.Add("")
                End If

                ' Items at even indexes 0, 2, 4 and so on get an AliceBlue background, giving
                ' alternate row shading.
                If Li.Index Mod 2 = 0 Then
                    Li.BackColor = Color.AliceBlue
                End If

            Next

            ListView2.EndUpdate()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    Private Sub ListView2Action()

        ' If several items are selected, each one overwrites dD_ID2 in turn and the last one
        ' stays.
        For ROWS = 0 To ListView2.SelectedItems.Count - 1

            With ListView2.SelectedItems(ROWS)
                ' SubItems(0) is the item text, which holds the hidden DRUG_CODE.
                FenvaTro.ModVariable.dD_ID2 = .SubItems(0).Text()
            End With

        Next

    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click

        ListView2Action()

    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            ' Only the Enter key starts a search, and any exception from it is silently ignored.
            If e.KeyCode = Keys.Enter Then
                SearchData()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SearchData()

        ' The LIKE '%text%' pattern matches DNAME anywhere, so "para" finds every name containing
        ' it, and empty text matches all rows. The typed text is escaped the same way as the
        ' inserted values.
        Dim myds As DataSet = FenvaTro.ClsBusiness.Lc_Business.SELECT_TABLE("*", " my_drug_item ", " WHERE DNAME LIKE '%" & txtSearch.Text.Replace("\", "/").Replace("'", "\'") & "%' ORDER BY DNAME ")
        If myds.Tables(0).Rows.Count > 0 Then

            DisplayData2(myds)
            Label2.Text = "จำนวน " & myds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else

            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub


    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        SearchData()

    End Sub

    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick

        ' The selection is stored before the form closes, so the caller can read dD_ID2
        ' afterwards.
        ListView2Action()

        Me.Close()

    End Sub

    Private Sub cmdUSED_Click(sender As Object, e As EventArgs) Handles cmdUSED.Click

        ' Closes without touching dD_ID2, which keeps whatever the last click stored.
        Me.Close()

    End Sub

End Class
