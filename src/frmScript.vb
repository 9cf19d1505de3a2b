' Manages saved SQL scripts grouped by table, backed by the l_script table. Load fills cboFiles
' with table names from l_table43, and ShowData lists the selected table's scripts in ListView1.
' Clicking a row loads it into the editors. Button2 saves the editors as a new row or over the
' loaded one, cmdAdd runs the editor's SQL, and cmdDel removes the loaded row. tmpUpdate and
' tmpRowID are shared between these handlers and decide whether a save inserts or updates, and
' which row is updated or deleted.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ModVariable
Imports System.IO
Imports FenvaTro.ClsBusinessEntity
Public Class frmScript
    Dim objReader As StreamReader
    Dim SqlText As String = ""
    ''' <summary>
    ''' When False, Button2 inserts a new row. It is set True after an insert or a row click, and
    ''' reset to False by a table change or Button3.
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' ROWID of the last clicked list row. Button2 uses it for updates and cmdDel uses it for
    ''' deletes; Button3 and cmdDel leave it unchanged.
    ''' </summary>
    Dim tmpRowID As String = ""

    Private Sub frmScript_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TmpDs As DataSet

        ' If no rows come back, cboFiles stays unbound and its SelectedValue is Nothing in every
        ' later query.
        TmpDs = Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", "ORDER BY m_TABLE")

        If TmpDs.Tables(0).Rows.Count > 0 Then
            With cboFiles
                .DataSource = TmpDs.Tables(0)
                .DisplayMember = "M_TABLE"
                .ValueMember = "M_TABLE"
                .SelectedIndex = 0
            End With
        End If


        With ListView1
            ' This zero-width column holds the row key. ListView1_Click reads it back as
            ' SubItems(0).
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("แฟ้ม", 150, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ Script", 150, HorizontalAlignment.Left)
            .Columns.Add("คำอธิบาย", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim sD As String
        ' The first four characters of the server date are taken as a number and reduced by 543.
        ' Characters 4 through 13 are then appended unchanged.
        sD = CStr(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Try
            ' Every " SET " (with spaces) gains a D_UPDATE assignment as its first column. Text
            ' without that spaced keyword runs unstamped, and Button3's template does contain it.
            Lc_BusinessEntity.UpdateSQL(TextBox2.Text.Replace(" SET ", " SET D_UPDATE = '" & sD & "',"))
            MessageBox.Show("ดำเนินการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            ' The exception is rethrown after the message, so it still reaches the caller.
            Throw ex
        End Try



    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sD, xSql, xName, xDesc As String
        If txtName.Text = "" Then
            MessageBox.Show("กรุณากำหนดชื่อ Script ก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtName.Select()
            Exit Sub
        End If
        sD = CStr(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' Backslashes are doubled before quotes are escaped, so the added backslashes are not
        ' doubled again. For example, it's becomes it\'s. Carriage returns become spaces, while
        ' line feeds are kept.
        xSql = TextBox2.Text.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, " ")
        xName = txtName.Text.Replace("\", "\\").Replace("'", "\'")
        xDesc = txtDesc.Text.Replace("\", "\\").Replace("'", "\'")
        If Not tmpUpdate Then


            Lc_BusinessEntity.Insertm_table("l_script (M_TABLE,SCRIPT_NAME,SCRIPT_DESC,SQL_STM,USER_REC,D_UPDATE)",
                                            "'" & cboFiles.SelectedValue & "','" & xName & "','" & xDesc & "','" & xSql & "','" & vUSERID & "','" & sD & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Later saves from this screen take the update branch.
            tmpUpdate = True
        Else
            ' The row keyed by tmpRowID is overwritten, including its M_TABLE, so the row moves to
            ' whichever table is selected now.
            Lc_BusinessEntity.Updatem_table("l_script", "SCRIPT_NAME = '" & xName & "',SCRIPT_DESC = '" & xDesc & "',SQL_STM = '" & xSql & "',M_TABLE = '" & cboFiles.SelectedValue & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sD & "'", " ROWID = '" & tmpRowID & "'")
        End If

        ShowData()


    End Sub
    Private Sub ShowData()
        Dim TmpDs As DataSet
        ' Rows are ordered by D_UPDATE with the newest first.
        TmpDs = Lc_Business.SELECT_DATA("l_script", " WHERE M_TABLE = '" & cboFiles.SelectedValue & "'  ORDER BY D_UPDATE DESC")
        If TmpDs.Tables(0).Rows.Count > 0 Then
            DisplayData(TmpDs)
            ' The "#,##0" format adds a thousands separator, so 1234 displays as 1,234.
            Label18.Text = "จำนวน " & TmpDs.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label18.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim DoubleLine(), strLine As String, TmpAdLine As ListViewItem
        Dim II As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For II = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(II)
                    ' ROWID becomes the item text, which is SubItems(0).
                    TmpAdLine = ListView1.Items.Add(.Item("ROWID"))
                    TmpAdLine.SubItems.Add(.Item("M_TABLE"))

                    If Not IsDBNull(.Item("SCRIPT_NAME")) Then
                        TmpAdLine.SubItems.Add(.Item("SCRIPT_NAME"))
                    Else
                        TmpAdLine.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("SCRIPT_DESC")) Then
                        TmpAdLine.SubItems.Add(.Item("SCRIPT_DESC"))
                    Else
                        TmpAdLine.SubItems.Add("-")
                    End If


                    ' Rows with even index (0, 2, 4…) are tinted to make alternating bands.
                    If TmpAdLine.Index() Mod 2 = 0 Then
                        TmpAdLine.BackColor = Color.MintCream
                    End If

                End With
            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub cboFiles_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFiles.SelectionChangeCommitted

        ' After switching tables, the next save inserts instead of updating.
        tmpUpdate = False
        ShowData()
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim II As Integer
        Dim TMpRS As DataSet
        ' With several items selected, the last one wins. With none selected, tmpRowID keeps its
        ' previous value.
        For II = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(II)
                tmpRowID = .SubItems(0).Text
            End With
        Next
        tmpUpdate = True
        ' The row is re-read from the database because SQL_STM is not shown in the list.
        TMpRS = Lc_Business.SELECT_TABLE("*", "l_script", " WHERE ROWID = '" & tmpRowID & "'")
        If TMpRS.Tables(0).Rows.Count > 0 Then
            TextBox2.Text = TMpRS.Tables(0).Rows(0).Item("SQL_STM")
            txtDesc.Text = TMpRS.Tables(0).Rows(0).Item("SCRIPT_DESC")
            txtName.Text = TMpRS.Tables(0).Rows(0).Item("SCRIPT_NAME")
            tmpUpdate = True
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        tmpUpdate = False
        txtName.Text = ""
        txtDesc.Text = ""
        ' Puts in an UPDATE template for the m_ table matching the selected name, with an empty
        ' SET and WHERE for the user to fill in.
        TextBox2.Text = " UPDATE m_" & cboFiles.SelectedValue & " SET  WHERE"
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then

            Exit Sub
        Else

            ' Deletes by tmpRowID, which is the last clicked row even after the editors are
            ' cleared.
            Lc_BusinessEntity.Delete_table("l_script", " WHERE ROWID = '" & tmpRowID & "'")
            txtName.Text = ""
            txtDesc.Text = ""
            TextBox2.Text = ""
            ShowData()
        End If
    End Sub
End Class
