''' <summary>
''' Lists drug dose entries from the local d_drug_dose table, filtered by the search box, and lets
''' the user open a chosen entry in frmDrugDoseCode. On load the grid columns are built and a timer
''' defers contest, which reads connection settings from l_config_mypcu_pro and enables cmdOnline
''' only if the second database connection opens. cmdOnline then replaces the contents of the local
''' my_drug_usage table with every c_drug_usage row read through that connection. The selected row
''' is held in the shared dDose, dDose_prefix, dDose_print and dDose_ID variables: a click fills
''' them, and the edit handlers need dDose to be non-empty, show the dialog and then clear them.
''' </summary>
Public Class frmDrugDoseGroup

    Dim tmpDose As String = ""


    Private Sub frmDrugDoseGroup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        With ListView1
            ' Column order must match the sub-item order written in DisplayDataRx and read back in
            ' ListView1_Click: code, dose text, prefix, print abbreviation.
            .Columns.Add("รหัสเครือข่าย", 120, HorizontalAlignment.Left)
            .Columns.Add("รายการ", 500, HorizontalAlignment.Left)
            .Columns.Add("คำย่อ/รหัสที่ใช้บันทึก", 400, HorizontalAlignment.Left)
            .Columns.Add("คำย่อที่ใช้พิมพ์", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The connection check runs from the timer rather than here, so the form is shown before
        ' the wait cursor and database work begin.
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        contest()
        ' Disabling after the first tick makes contest run once per form load.
        Timer1.Enabled = False

    End Sub

    Private Sub contest()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim dsC As DataSet

        Dim strHost As String = ""
        Dim strUsername As String = ""
        Dim strPassword As String = ""
        Dim strDatabaseName As String = ""
        Dim strPort As String = ""

        '  ..1 หาค่าการเชื่อมต่อที่เป็น default -------------------------------
        dsC = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        ' With no row '01', the connection settings are left untouched and cmdOnline keeps
        ' whatever state it already had.
        If dsC.Tables(0).Rows.Count > 0 Then
            strHost = dsC.Tables(0).Rows(0).Item("HOST")
            strUsername = dsC.Tables(0).Rows(0).Item("USERNAME")
            strPassword = dsC.Tables(0).Rows(0).Item("PASSWORD")
            strPort = dsC.Tables(0).Rows(0).Item("PORT")
            strDatabaseName = dsC.Tables(0).Rows(0).Item("DATABASENAME")

            '..2 เชื่อมต่อฐานข้อมูลออนไลน์ ------------------------------------------------

            ClsDataAccess3.G_DBIPServer3 = strHost
            ' These shared settings are what ClsBusiness3 uses in cmdOnline_Click, so they must be
            ' set before the connection test and before any import.
            ClsDataAccess3.G_DBPortServer3 = strPort
            ClsDataAccess3.G_DBUserName3 = strUsername
            ClsDataAccess3.G_DBPassword3 = strPassword
            ClsDataAccess3.G_DBName3 = strDatabaseName
            Try
                ' Only a successful test enables the import button; a false result or an exception
                ' both leave it disabled.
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
        Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

    Private Sub ShowData()

        Dim ds As DataSet

        ' Backslashes are doubled before quotes are escaped, so an escaped quote's own backslash
        ' is not doubled again. An empty search gives LIKE '%%', which matches every row. GROUP BY
        ' DRUG_DOSE yields one row per distinct dose text.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_DOSE AS DATA_DETAIL,DOSE_PREFIX,IFNULL(NEW_CODE,'') AS NEW_CODE,IFNULL(DOSE_PRINT,'') AS DOSE_PRINT", _
                                                  " d_drug_dose", _
                                                  " WHERE  DRUG_DOSE LIKE '%" & txtSearch.Text.Replace("\", "\\").Replace("'", "\'") & "%' GROUP BY DRUG_DOSE ORDER BY DRUG_DOSE")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataRx(ds)
            ' The count label uses the grouped row count, so it equals the number of grid rows.
            Label3.Text = "จำนวน " & CStr(ds.Tables(0).Rows.Count) & " รายการ"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim drv As DataRow
        Dim lvItem As ListViewItem
        Dim itemArray() As String = Nothing
        Dim i As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            ListView1.Items.Clear()
            ' BeginUpdate stops the grid from repainting for each added row until EndUpdate.
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                drv = ds.Tables(0).Rows(i)
                ' Each null column becomes a placeholder so every row has exactly four cells,
                ' which ListView1_Click relies on when reading SubItems(1) to (3).
                If Not IsDBNull(drv("NEW_CODE")) Then
                    lvItem = ListView1.Items.Add(drv("NEW_CODE"))

                Else
                    lvItem = ListView1.Items.Add("-")
                End If

                If Not IsDBNull(drv("DATA_DETAIL")) Then
                    lvItem.SubItems.Add(drv("DATA_DETAIL"))
                Else
                    lvItem.SubItems.Add("")

                End If
                If Not IsDBNull(drv("DOSE_PREFIX")) Then
                    lvItem.SubItems.Add(drv("DOSE_PREFIX"))

                Else
                    lvItem.SubItems.Add("")

                End If

                If Not IsDBNull(drv("DOSE_PRINT")) Then
                    lvItem.SubItems.Add(drv("DOSE_PRINT"))

                Else
                    lvItem.SubItems.Add("")

                End If

                ' Rows with even index (0, 2, 4, ...) are tinted, which gives alternate shading.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = System.Drawing.Color.Ivory
                End If
            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Each radio button handler only reruns the same search.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowData()

    End Sub


    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowData()

    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowData()

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer
        Dim valA As ListViewItem

        'generate multiple selected item values 
        For i = 0 To ListView1.SelectedItems.Count - 1

            valA = ListView1.SelectedItems(i)
            dDose = valA.SubItems(1).Text
            dDose_prefix = valA.SubItems(2).Text
            dDose_print = valA.SubItems(3).Text
            dDose_ID = valA.SubItems(0).Text
        Next

    End Sub


    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        ShowData()
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try

            ' Enter gives the same search as cmdSearch; any exception from the search is discarded
            ' here.
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                ShowData()


            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ds As DataSet
        Dim i As Integer
        Dim strTime As String
        ' Reads through the connection configured in contest, so this relies on that test having
        ' passed, which is also when the button is enabled.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE(" * ", _
                                              " c_drug_usage", _
                                              "")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The local table is emptied only when the source returned rows, so an empty result
            ' leaves existing data in place.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" my_drug_usage")
            ' Takes the first four characters of the local database time as a number and subtracts
            ' 543, then appends the next ten characters; e.g. a value starting "2567-03-15
            ' 10:20:30" becomes "2024-03-15 10:20".
            strTime = CStr(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            For i = 0 To ds.Tables(0).Rows.Count - 1

                ' Code fields have their backslashes doubled, while backslashes in the two name
                ' fields are turned into "/". Every row records the current user and the same
                ' timestamp, with MYDATA set to '0'.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drug_usage(USAGE_CODE,DRUG_USAGE_NAME,DRUG_USAGE_CODE,USER_REC,D_UPDATE,STATUS_AF,MYDATA)", _
                                                                  "'" & ds.Tables(0).Rows(i).Item("USAGE_CODE").ToString.Replace("\", "\\").Replace("'", "\'") & "','" & _
                                                                  ds.Tables(0).Rows(i).Item("DRUG_USAGE_NAME").ToString.Replace("\", "/").Replace("'", "\'") & "'," & _
                                                                  "'" & ds.Tables(0).Rows(i).Item("DRUG_USAGE_CODE").ToString.Replace("\", "/").Replace("'", "\'") & "'," & _
                                                                  "'" & vUSERID & "','" & strTime & "'," & _
                                                                  "'" & ds.Tables(0).Rows(i).Item("STATUS_AF").ToString.Replace("\", "\\").Replace("'", "\'") & "','0'")

            Next
            MessageBox.Show("นำเข้าข้อมูลจาก MyData เรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)


        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdDoseEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDoseEdit.Click
        ' Without a prior click on a row, dDose is empty and no dialog opens, but the list is
        ' still refreshed.
        If dDose <> "" Then

            Dim ff As New frmDrugDoseCode

            ff.ShowDialog()
            ' Clearing after the modal dialog closes means the next edit needs a fresh selection.
            dDose = ""
            dDose_prefix = ""
            dDose_print = ""
            dDose_ID = ""

        End If
        ' Refreshing reruns the current search so edits made in the dialog are shown.
        ShowData()

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Same flow as cmdDoseEdit_Click; the Click event before the double-click has already
        ' filled the shared variables.
        If dDose <> "" Then

            Dim ff As New frmDrugDoseCode

            ff.ShowDialog()
            dDose = ""
            dDose_prefix = ""
            dDose_print = ""
            dDose_ID = ""

        End If
        ShowData()

    End Sub
End Class
