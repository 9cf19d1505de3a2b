' Lets the user copy the non-drug supply list from a second database into the local
' my_nondrug_item table, then browse, search and pick an entry from it. On load the form reads
' connection settings from the local config table and tests the remote link, which decides whether
' the download button is enabled. Downloading replaces the whole local table row by row and then
' refreshes the list. Searching filters the local table by name. A click or double-click on a row
' stores that row's code in dD_ID2, and a double-click also closes the form.
Imports FenvaTro.ClsBusiness3
Public Class frmSearchNonDrugOnline
    Private Sub frmSearchNonDrugOnline_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView2
            ' This zero-width first column is hidden; it holds the DRUG_CODE that ListView2Action
            ' reads back as SubItems(0).
            .Columns.Add("DRUG_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัสเวชภัณฑ์", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการเวชภัณฑ์", 300, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' The connection check runs once per load, so the download button reflects the remote link
        ' as it was when the form opened.
        contest()

    End Sub

    ''' <summary>
    ''' Copies the config row into the shared ClsDataAccess3 fields before testing the link, so the
    ''' test uses those settings. With no config row, nothing is assigned and cmdOnline keeps its
    ''' designer state.
    ''' </summary>
    Private Sub contest()

        Cursor.Current = Cursors.WaitCursor
        Dim dss3 As DataSet, host3 As String = "", user3 As String = "", pswd3 As String = "", port3 As String = "", dbname3 As String = ""

        dss3 = Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If dss3.Tables(0).Rows.Count > 0 Then
            host3 = dss3.Tables(0).Rows(0)("HOST")
            user3 = dss3.Tables(0).Rows(0)("USERNAME")
            pswd3 = dss3.Tables(0).Rows(0)("PASSWORD")
            port3 = dss3.Tables(0).Rows(0)("PORT")
            dbname3 = dss3.Tables(0).Rows(0)("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = host3
            ClsDataAccess3.G_DBPortServer3 = port3
            ClsDataAccess3.G_DBUserName3 = user3
            ClsDataAccess3.G_DBPassword3 = pswd3
            ClsDataAccess3.G_DBName3 = dbname3

            Try
                ' Both a False result and a thrown exception disable the button, so a bad host or
                ' password never leaves download enabled.
                If Lc_DataAcc3.getDB_Conn_db3() Then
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

        Dim dss3 As DataSet
        ' The local table is truncated only when the remote query returns rows, so an empty remote
        ' table leaves the local copy untouched.
        dss3 = Lc_Business3.SELECT_TABLE(" * ", " c_nondrug_item", "")
        If dss3.Tables(0).Rows.Count > 0 Then

            Lc_BusinessEntity.Turncate_table(" my_nondrug_item")

            ' Each remote row becomes one INSERT, and MYDATA is always written as '0' for the
            ' copied rows.
            For i3 = 0 To dss3.Tables(0).Rows.Count - 1

                Lc_BusinessEntity.Insertm_table("my_nondrug_item (CHARGEITEM,CHARGELIST,DRUG_GROUP,DRUG_CODE,DIDSTD,DNAME,DNAME_THAI,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,UNIT,UNIT_PACKING,INDICATION,USED,WARNING,USER_REC,D_UPDATE,STATUS,AMOUNT_WARNING,WARNING_ALL,DRUG_TYPE,CLAIM,DOCTOR,PREGNANCY,DRUG_USAGE,ANTIBIOTIC,GENERICNAME,UNITNAME,TMT_CODE,MYDATA)", "'" & EscapeText(dss3.Tables(0).Rows(i3)("CHARGEITEM")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("CHARGELIST")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("DRUG_GROUP")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("DRUG_CODE")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("DIDSTD")) & "','" & dss3.Tables(0).Rows(i3)("DNAME").ToString().Replace("\", "/").Replace("'", "\'") & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("DNAME_THAI")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("DRUGPRICE")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("DRUGCOST")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("AMOUNT")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("AMOUNT_DEFAULT")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("UNIT")) & "'" _
                                                 & ",'" & dss3.Tables(0).Rows(i3)("UNIT_PACKING").ToString().Replace("\", "/").Replace("'", "\'") & "','" & dss3.Tables(0).Rows(i3)("INDICATION").ToString().Replace("\", "/").Replace("'", "\'") & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("USED")) & "','" & dss3.Tables(0).Rows(i3)("WARNING").ToString().Replace("\", "/").Replace("'", "\'") & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("USER_REC")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("D_UPDATE")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("STATUS")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("AMOUNT_WARNING")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("WARNING_ALL")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("DRUG_TYPE")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("CLAIM")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("DOCTOR")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("PREGNANCY")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("DRUG_USAGE")) & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("ANTIBIOTIC")) & "','" & dss3.Tables(0).Rows(i3)("GENERICNAME").ToString().Replace("\", "/").Replace("'", "\'") & "'" _
                                                 & ",'" & EscapeText(dss3.Tables(0).Rows(i3)("UNITNAME")) & "','" & EscapeText(dss3.Tables(0).Rows(i3)("TMT_CODE")) & "','0'")

            Next


            MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Reloads the list from the freshly filled local table, ordered by name.
            Call ShowData2()

        Else

            Cursor.Current = Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If


    End Sub
    ''' <summary>
    ''' Returns "" for Nothing or DBNull, so missing remote values are stored as empty strings.
    ''' Otherwise it doubles each backslash and each single quote, turning O'Brien\x into
    ''' O''Brien\\x so the value can sit inside a quoted SQL literal.
    ''' </summary>
    Private Shared Function EscapeText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ShowData2()

        Dim ds As DataSet

        ds = Lc_Business.SELECT_TABLE("*", " my_nondrug_item ", " ORDER BY DNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' The "#,##0" format adds thousands separators, so 1234 rows show as 1,234.
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Clears and refills ListView2 from the first table of ds. Each row gives the hidden code
    ''' column, a visible code column and the name, with DBNull shown as empty text. BeginUpdate and
    ''' EndUpdate wrap the loop so the control redraws only once.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim arr() As String = Nothing, LvItmx As ListViewItem, i As Integer, vNo As String = ""

        Try

            Dim dRow As DataRow

            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                vNo = (i + 1).ToString

                LvItmx = ListView2.Items.Add(dRow("DRUG_CODE"))

                If Not IsDBNull(dRow("DRUG_CODE")) Then
                    LvItmx.SubItems.Add(dRow("DRUG_CODE"))
                Else
                    LvItmx.SubItems.Add("")
                End If

                If Not IsDBNull(dRow("DNAME")) Then
                    LvItmx.SubItems.Add(dRow("DNAME"))
                Else
                    LvItmx.SubItems.Add("")
                End If

                ' Items at even indexes (0, 2, 4, and so on) are shaded, which tints the first,
                ' third and fifth rows.
                If LvItmx.Index Mod 2 = 0 Then
                    LvItmx.BackColor = Color.AliceBlue
                End If

            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            ' An error part-way through stops the loop and skips EndUpdate, so rows added before
            ' the failure stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick

        Call ListView2Action()
        ' Double-click stores the selection first and then closes, so dD_ID2 is set before the
        ' form goes away.
        Me.Close()

    End Sub
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click

        Call ListView2Action()

    End Sub
    ''' <summary>
    ''' Reads the hidden code column of each selected row into dD_ID2. If several rows are selected,
    ''' the last one in SelectedItems is kept; with none selected, dD_ID2 keeps its earlier value.
    ''' </summary>
    Private Sub ListView2Action()

        Dim Lvi As ListViewItem
        For i = 0 To ListView2.SelectedItems.Count - 1
            Lvi = ListView2.SelectedItems(i)
            dD_ID2 = Lvi.SubItems(0).Text
        Next

    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown

        Try
            ' Only Enter starts a search, and any exception from the search is ignored, leaving
            ' the list as it was.
            If e.KeyCode = Keys.Enter Then
                SearchData()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub SearchData()

        Dim ds As DataSet
        ' Matches the typed text anywhere in DNAME, escaped the same way as EscapeText. Empty text
        ' becomes LIKE '%%', which matches every row, just as ShowData2 does.
        ds = Lc_Business.SELECT_TABLE("*", " my_nondrug_item ", " WHERE DNAME LIKE '%" & txtSearch.Text.Replace("\", "\\").Replace("'", "''") & "%' ORDER BY DNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Call SearchData()

    End Sub

    Private Sub cmdUSED_Click(sender As Object, e As EventArgs) Handles cmdUSED.Click
        ' Closes without reading the selection, so dD_ID2 holds whatever the last click or
        ' double-click stored.
        Me.Close()
    End Sub
End Class
