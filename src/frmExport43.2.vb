' Lists the history of sent files from the r_files_send table and loads one configuration value
' from an XML file when the form opens. Load sets up two ListView grids and then calls ShowData.
' ShowData queries either every row or the 20 newest by DATE_SEND and hands the DataSet to
' DisplayData2, which fills ListView2 row by row. Button1_Click separately copies the column names
' of each m_-prefixed table listed in l_table43 into l_table43columns.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Security.Cryptography
Imports System.Xml

Partial Public Class frmExport43
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Send, save and the second panel start disabled. ListView1 gets a file-name column and a
    ''' count column, and ListView2 gets one column per field that DisplayData2 shows, in the same
    ''' order its sub-items are added.
    ''' </summary>
    Private Sub frmExport43_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAmount.Text = ""
        cmdSend.Enabled = False
        cmdSave.Enabled = False
        Panel2.Enabled = False
        Label4.Text = ""

        With ListView1
            .Columns.Add("ชื่อแฟ้ม", 180, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูล", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Zero width hides ROWID while keeping it as each item's main text.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ส่ง", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อไฟล์ที่ส่ง", 200, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูล", 100, HorizontalAlignment.Center)
            .Columns.Add("เงื่อนไขการส่ง", 200, HorizontalAlignment.Center)
            .Columns.Add("ตำแหน่งไฟล์", 200, HorizontalAlignment.Left)
            .Columns.Add("ผู้จัดทำ", 180, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ShowData()
        'แสดงค่าในXML
        Try
            Dim xmlDoc As New XmlDocument
            ' If the file has no DBMS node, or that node has fewer than ten children, the indexing
            ' below throws and the message box shows the error; the grid is already filled by
            ' then.
            xmlDoc.Load(ClsVariableShare.XmlConfigImport)
            Dim nodes As System.Xml.XmlNodeList
            nodes = xmlDoc.SelectNodes("/Configuration/Configurations/DBMS")
            TextBox1.Text = nodes(0).ChildNodes(9).InnerText.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim DS As DataSet
        ' Checked shows every sent-file row; unchecked limits the query to the 20 newest.
        If CheckBox1.Checked = True Then
            DS = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send ", " ORDER BY DATE_SEND DESC")
        Else
            'ล่าสุด 20 รายการ
            DS = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send ", " ORDER BY DATE_SEND DESC LIMIT 20 ")
        End If
        If DS.Tables(0).Rows.Count > 0 Then
            'จำนวน
            Call DisplayData2(DS)
            ' The count is grouped with commas, so 1234 rows show as "1,234".
            Label2.Text = "จำนวน " & (DS.Tables(0).Rows.Count).ToString("#,##0") & " รายการ"
        Else
            ' The empty case clears the grid here because DisplayData2 is not called.
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arrstrs() As String = Nothing
        Try
            ListView2.Items.Clear()
            ' Sub-items are added in the same order as ListView2's columns, and a null field
            ' becomes an empty string or "0".
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim objListItem As ListViewItem
                objListItem = ListView2.Items.Add(ds.Tables(0).Rows(i)("ROWID"))

                If Not IsDBNull(ds.Tables(0).Rows(i)("DATE_SEND")) Then
                    ' The first four characters are added numerically to 543 and rejoined with the
                    ' next ten, so "20230115083000" becomes "25660115083000". That string is
                    ' parsed in the current culture and shown as day, short month, year and time.
                    ' A DATE_SEND shorter than 14 characters throws, which stops the loop and
                    ' shows Error002, leaving only the rows added so far.
                    objListItem.SubItems.Add(DateTime.ParseExact((ds.Tables(0).Rows(i)("DATE_SEND").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(i)("DATE_SEND").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                Else
                    objListItem.SubItems.Add("")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("FILENAME")) Then
                    objListItem.SubItems.Add(ds.Tables(0).Rows(i)("FILENAME"))
                Else
                    objListItem.SubItems.Add("")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("AMOUNT")) Then
                    objListItem.SubItems.Add(CInt(ds.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0"))
                Else
                    objListItem.SubItems.Add("0")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("TYPE")) Then
                    objListItem.SubItems.Add(ds.Tables(0).Rows(i)("TYPE"))
                Else
                    objListItem.SubItems.Add("0")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("PATH")) Then
                    objListItem.SubItems.Add(ds.Tables(0).Rows(i)("PATH").ToString.Replace("/", "\"))
                Else
                    objListItem.SubItems.Add("0")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("USER_REC")) Then
                    ' Each non-null USER_REC costs one extra lookup to turn the id into a name.
                    objListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_USERID(CStr(ds.Tables(0).Rows(i)("USER_REC"))))
                Else
                    objListItem.SubItems.Add("")
                End If
                ' Even-indexed rows (0, 2, 4...) are shaded to stripe the grid.
                If (objListItem.Index Mod 2 = 0) Then objListItem.BackColor = Color.MintCream
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim DSTable As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " ORDER BY m_TABLE")
            If DSTable.Tables(0).Rows.Count > 0 Then
                For i1 As Integer = 0 To DSTable.Tables(0).Rows.Count - 1
                    ' The WHERE clause travels inside the table argument, so the column list
                    ' leaves out five bookkeeping fields.
                    Dim DSColumn As DataSet = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN("m_" & DSTable.Tables(0).Rows(i1)("M_TABLE").ToString & " WHERE FIELD <> 'USER_REC' AND FIELD <> 'ROWID' AND FIELD <> 'STATUS_AF' AND FIELD <> 'CODE_ID' AND FIELD <> 'FILE_ID' ")
                    Dim mtable As String = "m_" & DSTable.Tables(0).Rows(i1)("M_TABLE").ToString.ToLower
                    If DSColumn.Tables(0).Rows.Count > 0 Then
                        For i2 As Integer = 0 To DSColumn.Tables(0).Rows.Count - 1
                            ' ROWID is the column's 1-based position among the remaining fields,
                            ' so it restarts at 1 for every table.
                            Dim roww As String = (CInt(i2) + 1).ToString
                            ' Any exception from a query or insert ends the whole loop with no
                            ' message, so tables after the failing one get no rows.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_table43columns (ROWID,M_TABLE,CAPTION)", "'" & roww & "','" & (DSTable.Tables(0).Rows(i1)("M_TABLE") & "','" & DSColumn.Tables(0).Rows(i2)("FIELD")) & "'")
                        Next
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

End Class
