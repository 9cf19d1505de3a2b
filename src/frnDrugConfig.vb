' Configures the drug-store module for the hospital code in vHcode. Two checkboxes map to the
' DRUG_STORE and DRUG_LABEL flags in l_confighcode. A list shows the active store units from
' d_drug_store, which can be added, renamed or deactivated. A reset empties the stock tables once
' a fixed text is typed into TextBox3. Load builds the list columns, reads the flags and calls
' ShowData, and each add, rename and delete ends by calling ShowData again to reload the list. A
' list click stores the picked row's ROWID in tmpROWID, which rename and delete then use in their
' WHERE clause.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Color

Public Class frnDrugConfig
    ''' <summary>
    ''' ROWID of the last clicked list row. It is shared by the rename (Button1) and delete
    ''' handlers, so a row must be clicked before either acts on the intended record.
    ''' </summary>
    Dim tmpROWID As String = ""
    Private Sub frnDrugConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' Width 0 hides the ROWID column, but its text stays in SubItems(0), where the click
            ' handler reads it back.
            .Columns.Add("ROWID", CInt(0), HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", CInt(50), HorizontalAlignment.Center)
            .Columns.Add("หน่วยงาน", CInt(300), HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds_set As DataSet
        ' IFNULL turns a NULL flag into '0', so the comparisons below always see a string and a
        ' missing setting reads as unchecked.
        ds_set = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(DRUG_STORE,'0') AS DRUG_STORE,IFNULL(DRUG_LABEL,'0') AS DRUG_LABEL", "l_confighcode", " WHERE HOSPCODE = '" & vHcode & "'")
        ' If no l_confighcode row exists for vHcode, both checkboxes keep their designer defaults.
        If ds_set.Tables(0).Rows.Count > 0 Then
            If ds_set.Tables(0).Rows(0)("DRUG_STORE") = "1" Then
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
            End If
            If ds_set.Tables(0).Rows(0)("DRUG_LABEL") = "1" Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If
        End If
        ShowData()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim tmp1 As String = "0"
        Dim tmp2 As String = "0"
        If CheckBox1.Checked Then
            tmp1 = "1"
        End If
        If CheckBox2.Checked Then
            tmp2 = "1"
        End If
        ' Each flag is stored as the string '1' when checked and '0' otherwise, which matches what
        ' the Load handler compares against.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_confighcode", " DRUG_STORE = '" & tmp1 & "',DRUG_LABEL = '" & tmp2 & "'", " HOSPCODE = '" & vHcode & "'")
        MessageBox.Show("กำหนดการใช้ระบบคลังยารียบร้อยแล้ว โปรแกรมจะปิดเพื่อเข้าระบบใหม่ !!!", "FenvaTro", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' The End statement after Close terminates the whole application, which fits the message
        ' telling the user to log in again.
        Me.Close()
        End

    End Sub

    Private Sub ShowData()

        Dim ds123 As DataSet
        ' Only rows with STATUS_AF = '1' are listed. The delete handler sets the flag to '0'
        ' rather than removing the row, so deleted units simply drop out of this query.
        ds123 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_store ", " WHERE STATUS_AF = '1' ")
        If ds123.Tables(0).Rows.Count > 0 Then
            DisplayData(ds123)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim lvItem As ListViewItem = Nothing
        Dim strRunningOrginalNumber() As String = Nothing
        Dim dr As DataRow = Nothing
        Dim tmpseq As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The displayed sequence is the loop position plus one, not a stored value. A unit
                ' keeps no fixed number, so its number shifts whenever an earlier row is
                ' deactivated.
                tmpseq = (i + 1).ToString
                lvItem = ListView1.Items.Add(dr("ROWID"))
                lvItem.SubItems.Add(tmpseq)
                If Not IsDBNull(dr("STORE_NAME")) Then
                    lvItem.SubItems.Add(dr("STORE_NAME"))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Rows are striped by index: rows 0, 2, 4 (shown as 1, 3, 5) get MintCream, and
                ' odd rows keep the default background.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' These four updates set STORE_TYPE to '1' on every row where it is NULL or empty. They
        ' run on every click, even when the empty-name check below then stops the method.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_input_no", " STORE_TYPE = '1'", " IFNULL(STORE_TYPE,'') = '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " STORE_TYPE = '1'", " IFNULL(STORE_TYPE,'') = '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_withdraw_no", " STORE_TYPE = '1'", " IFNULL(STORE_TYPE,'') = '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " STORE_TYPE = '1'", " IFNULL(STORE_TYPE,'') = '' ")

        If txtIndication.Text = "" Then
            MessageBox.Show("กำหนดหน่วยงานก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtIndication.Select()
            Exit Sub
        End If
        Dim tmpDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Backslashes are doubled and single quotes are doubled so the typed name stays inside the
        ' quoted SQL literal. The new unit is inserted as active ('1').
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_store (STORE_NAME,STATUS_AF)", "'" & txtIndication.Text.Replace("\", "\\").Replace("'", "''") & "','1'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        txtIndication.Text = ""
        ShowData()
    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If
        Dim tmpDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Deactivates the row instead of deleting it, using the ROWID picked in ListView1_Click.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_store", " STATUS_AF = '0'", "ROWID = '" & tmpROWID & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        txtIndication.Text = ""
        ShowData()
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim i As Integer
        ' With several rows selected, the loop leaves tmpROWID and the text box holding the last
        ' selected item.
        For i = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                tmpROWID = .SubItems(0).Text
                txtIndication.Text = .SubItems(2).Text
            End With
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtIndication.Text = "" Then
            MessageBox.Show("กำหนดหน่วยงานก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtIndication.Select()
            Exit Sub
        End If
        Dim tmpDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Renames the clicked unit, using the same quote escaping as the insert in cmdAdd_Click.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_store", "STORE_NAME = '" & txtIndication.Text.Replace("\", "\\").Replace("'", "''") & "'", "ROWID = '" & tmpROWID & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        txtIndication.Text = ""
        ShowData()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The reset only continues when TextBox3 holds exactly this fixed text, and it then needs
        ' a Yes confirmation.
        If Not (TextBox3.Text = "<RESET_PASSWORD>") Then
            MessageBox.Show("กรุณาใส่รหัสผ่านให้ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการเริ่มต้นใช้ระบบบัญชีใหม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

            Cursor.Current = Cursors.WaitCursor
            ' These calls empty the expiry, receipt, purchase-order, remark and withdrawal tables.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_expire")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_in")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_po")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_po_no")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_remark")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_withdraw")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_input_no")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_withdraw_no")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_input_no")
            ' After the withdrawal tables are emptied, OPD rows that still hold a WITHDRAW_NO are
            ' blanked.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " WITHDRAW_NO = '' ", " IFNULL(WITHDRAW_NO,'') <> '' ")
            Cursor.Current = Cursors.Default
            MessageBox.Show("ดำเนินการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Exit Sub
        End If
    End Sub

End Class
