' Holds the accounting settings form: it loads active providers into five combo boxes, shows the
' saved settings from acc_config, and writes them back to the row with ROWID 1. It can also reset
' the accounting data after a password check and a confirmation. The save handler and the reset
' handler both depend on that single ROWID 1 row: the reset creates it when it is missing, and the
' save updates it.
Imports DPUruNet
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Public Class frmAccConfig
    Private Sub frmAccConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each combo box gets its own query and DataTable. Combo boxes bound to one shared source
        ' would share a CurrencyManager, so picking a provider in one box would change all five.
        Dim DA_MTB As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' If there are no active providers, the box is left unbound but can still show and save
        ' free text.
        If DA_MTB.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = DA_MTB.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Binding selects the first provider by default, so the text is cleared to leave
                ' nothing chosen until the saved settings are applied.
                .Text = ""
            End With
        End If
        Dim DA_MTB2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If DA_MTB2.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER2
                .DataSource = DA_MTB2.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .Text = ""
            End With
        End If
        Dim DA_MTB3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If DA_MTB3.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER3
                .DataSource = DA_MTB3.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .Text = ""
            End With
        End If
        Dim DA_MTB4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If DA_MTB4.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER4
                .DataSource = DA_MTB4.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .Text = ""
            End With
        End If
        Dim DA_MTB5 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If DA_MTB5.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER5
                .DataSource = DA_MTB5.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .Text = ""
            End With
        End If
        Dim DA_ACC As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_config ", "")
        ' Only the first row returned is read, with no filter. The save handler writes to ROWID 1.
        If DA_ACC.Tables(0).Rows.Count > 0 Then
            Me.TextBox1.Text = DA_ACC.Tables(0).Rows(0)("CASH_BOOK")
            Me.TextBox2.Text = DA_ACC.Tables(0).Rows(0)("BOOK_NO")
            ' PERSON columns hold the displayed provider name, not the PROVIDER code. A saved name
            ' that is no longer listed still shows as plain text.
            Me.cboPROVIDER.Text = DA_ACC.Tables(0).Rows(0)("PERSON1")
            Me.cboPROVIDER2.Text = DA_ACC.Tables(0).Rows(0)("PERSON2")
            Me.cboPROVIDER3.Text = DA_ACC.Tables(0).Rows(0)("PERSON3")
            Me.cboPROVIDER4.Text = DA_ACC.Tables(0).Rows(0)("PERSON4")
            Me.cboPROVIDER5.Text = DA_ACC.Tables(0).Rows(0)("PERSON5")
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Builds one SET clause from the two text boxes and five combo texts. Each value is
        ' escaped with MySqlHelper.EscapeString and wrapped in quotes, and only the row with ROWID
        ' 1 is targeted.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_config", "CASH_BOOK = '" & MySqlHelper.EscapeString(Me.TextBox1.Text) & "',BOOK_NO = '" & MySqlHelper.EscapeString(Me.TextBox2.Text) & "',PERSON1 = '" & MySqlHelper.EscapeString(Me.cboPROVIDER.Text) & "',PERSON2 = '" & MySqlHelper.EscapeString(Me.cboPROVIDER2.Text) & "',PERSON3 = '" & MySqlHelper.EscapeString(Me.cboPROVIDER3.Text) & "',PERSON4 = '" & MySqlHelper.EscapeString(Me.cboPROVIDER4.Text) & "',PERSON5 = '" & MySqlHelper.EscapeString(Me.cboPROVIDER5.Text) & "'", " ROWID = '1' ")
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The entry must equal a fixed prefix joined with vHcode before anything is reset. A wrong
        ' entry shows a warning and stops.
        If TextBox3.Text <> "accmypcu" & vHcode Then
            MessageBox.Show("กรุณาใส่รหัสผ่านให้ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Answering No leaves every table untouched and skips the completion message.
        If MessageBox.Show("ยืนยันการเริ่มต้นใช้ระบบบัญชีใหม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Each accounting table is passed in turn to Turncate_table. acc_config is not among
            ' them, so the saved settings survive the reset.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_bank")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_bank_data")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_cash")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_cash_book")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_outcome")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_dialy")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_income")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_borrow")
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("acc_pro")
            ' Makes sure a ROWID 1 config row exists so a later save has a row to update. If it is
            ' missing, a row holding only ROWID is inserted.
            Dim DA_ACC As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_config ", " WHERE ROWID = '1' ")
            If DA_ACC.Tables(0).Rows.Count = 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_config (ROWID)", "'1'")
            End If
        Else
            Exit Sub
        End If
        MessageBox.Show("ดำเนินการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Class
