' A Windows Forms dialog for searching a local dose-usage table and picking one entry from it,
' which can also reload that table from a remote source. On load it reads connection settings from
' the local config row and copies them into ClsDataAccess3's shared fields. It enables the import
' button only when the connection test succeeds. Searching by button or Enter runs ShowData, which
' queries my_drug_usage and passes the result to DisplayDataRx to fill the list. Clicking a row
' copies its first column into dDose_ID, and cmdUSED just closes the form.
Imports System.Data
Public Class frmSearchDoseOnline

    Private Sub frmSearchDoseOnline_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' The column order must match DisplayDataRx, which adds the code as item text and then
            ' the name and recording code as two subitems.
            .Columns.Add("รหัสเครือข่าย", 120, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 500, HorizontalAlignment.Left)
            .Columns.Add("คำย่อ/รหัสที่ใช้บันทึก", 400, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Call contest()
       
    End Sub

    ''' <summary>
    ''' Only config row '01' is read. If that row is absent, the ClsDataAccess3 fields keep their
    ''' previous values and cmdOnline's Enabled state is left unchanged.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim vHost As String = ""
        Dim vUser As String = ""
        Dim vPass As String = ""
        Dim vPort As String = ""
        Dim vDB As String = ""

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            vHost = ds.Tables(0).Rows(0).Item("HOST")
            vUser = ds.Tables(0).Rows(0).Item("USERNAME")
            vPass = ds.Tables(0).Rows(0).Item("PASSWORD")
            vPort = ds.Tables(0).Rows(0).Item("PORT")
            vDB = ds.Tables(0).Rows(0).Item("DATABASENAME")
            ClsDataAccess3.G_DBIPServer3 = vHost
            ClsDataAccess3.G_DBPortServer3 = vPort
            ClsDataAccess3.G_DBUserName3 = vUser
            ClsDataAccess3.G_DBPassword3 = vPass
            ClsDataAccess3.G_DBName3 = vDB
            ' An exception from the connection test is treated the same as a failed test, so the
            ' import button is disabled.
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    Me.cmdOnline.Enabled = True
                Else
                    Me.cmdOnline.Enabled = False
                End If
            Catch ex As Exception
                Me.cmdOnline.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim lc As ClsBusiness = ClsBusiness.Lc_Business
        Dim strFields As String = " USAGE_CODE,DRUG_USAGE_NAME,DRUG_USAGE_CODE "
        Dim strTable As String = " my_drug_usage"
        ' Backslashes and single quotes are doubled so the typed text stays inside the quoted LIKE
        ' pattern, so O'Neil becomes O''Neil. Typed % and _ are not escaped and still act as
        ' wildcards.
        Dim strSearch As String = txtSearch.Text.Replace("\", "\\").Replace("'", "''")
        Dim strWhere As String
        ' An empty search gives LIKE '%%', which lists every row whose name or code is not null.
        strWhere = " WHERE  DRUG_USAGE_NAME LIKE '%" & strSearch & "%' OR USAGE_CODE LIKE '%" & strSearch & "%' ORDER BY DRUG_USAGE_NAME"
        Dim ds As DataSet
        ds = lc.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataRx(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count & " รายการ"
        Else
            ' Clearing here is needed because DisplayDataRx, which normally clears the list, is
            ' not called when no rows match.
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim aData() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView1.Items.Clear()
            ' ### Add item to ListView
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow
                dr = ds.Tables(0).Rows(i)
                Dim litem As ListViewItem
                ' DBNull becomes "-" for the code and an empty string for the other two fields, so
                ' every item has all three columns.
                If IsDBNull(dr("USAGE_CODE")) <> True Then
                    litem = ListView1.Items.Add(dr("USAGE_CODE"))
                Else
                    litem = ListView1.Items.Add("-")
                End If
                If IsDBNull(dr("DRUG_USAGE_NAME")) <> True Then
                    litem.SubItems.Add(dr("DRUG_USAGE_NAME"))
                Else
                    litem.SubItems.Add("")
                End If
                If IsDBNull(dr("DRUG_USAGE_CODE")) <> True Then
                    litem.SubItems.Add(dr("DRUG_USAGE_CODE"))
                Else
                    litem.SubItems.Add("")
                End If

                ' Rows at even indexes (0, 2, 4 and so on) get a tinted background, which gives
                ' alternating row colours.
                If litem.Index Mod 2 = 0 Then litem.BackColor = Color.AliceBlue
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        ShowData()
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ShowData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListView1Action()
        Dim intI As Integer
        ' When several rows are selected, each one overwrites dDose_ID, so the last selected
        ' item's code is kept.
        For intI = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(intI)
                dDose_ID = (.SubItems(0).Text)
            End With
        Next
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub cmdUSED_Click(sender As Object, e As EventArgs) Handles cmdUSED.Click
        Me.Close()
    End Sub

    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strFields As String = " * "
        Dim strTable As String = " c_drug_usage"
        Dim strWhere As String = ""
        Dim thDate As String

        ' The empty where clause fetches every row of c_drug_usage through ClsBusiness3.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE(strFields, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ' The local table is truncated only after the remote query returned rows, so an empty
            ' remote result leaves local data intact.
            Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" my_drug_usage")
            ' The first four characters are converted to a number and 543 is subtracted, then ten
            ' characters from index 4 are appended. For example, a string beginning 2567 yields a
            ' year of 2024. The value is computed once, so every inserted row shares it.
            thDate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Quotes are backslash-escaped in all four copied fields. Backslashes are doubled
                ' in the usage code and status but turned into forward slashes in the name and
                ' recording code. MYDATA is always inserted as '0'.
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drug_usage(USAGE_CODE,DRUG_USAGE_NAME,DRUG_USAGE_CODE,USER_REC,D_UPDATE,STATUS_AF,MYDATA)", _
                    "'" & ds.Tables(0).Rows(i).Item("USAGE_CODE").ToString.Replace("\", "\\").Replace("'", "\'") & "'," & _
                    "'" & ds.Tables(0).Rows(i).Item("DRUG_USAGE_NAME").ToString.Replace("\", "/").Replace("'", "\'") & "'," & _
                    "'" & ds.Tables(0).Rows(i).Item("DRUG_USAGE_CODE").ToString.Replace("\", "/").Replace("'", "\'") & "'," & _
                    "'" & vUSERID & "'," & _
                    "'" & thDate & "'," & _
                    "'" & ds.Tables(0).Rows(i).Item("STATUS_AF").ToString.Replace("\", "\\").Replace("'", "\'") & "','0'")

            Next
            MessageBox.Show("นำเข้าข้อมูลจาก MyData เรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Cursor.Current = Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
