' Renames a drug's 24-character standard code across several tables. The search button looks up
' the old code in l_drugprice and the new code is looked up in l_drugs on each key-up once it
' reaches 24 characters; each lookup sets its own flag. Save runs only when both flags are set and
' the new code has 24 characters, then asks twice before rewriting the code in every table.
' ClearData resets the boxes, labels and both flags on load, after a save and from Button1.
Imports MySql.Data.MySqlClient

Public Class frmDrug24Edit

    ''' <summary>
    ''' Set True only when the last search found the old code in l_drugprice; Save checks it first.
    ''' </summary>
    Dim tmpStatus As Boolean = False
    ''' <summary>
    ''' Set True only when a 24-character new code was found in l_drugs by the key-up lookup.
    ''' </summary>
    Dim tmpStatus2 As Boolean = False
    Private Sub frmDrug24Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ClearData()
    End Sub

    Private Sub cmdDrugSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugSearch.Click
        Dim ds_drug As DataSet
        ' SELECT_TABLE receives the column list, table name and a WHERE clause built here, so the
        ' text is quote-escaped before it is joined into the clause.
        ds_drug = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME", " l_drugprice ", " WHERE DIDSTD = '" & MySqlHelper.EscapeString(txtDIDSTD1.Text) & "'")
        If ds_drug.Tables(0).Rows.Count > 0 Then
            Label2.Text = ds_drug.Tables(0).Rows(0).Item("DNAME")
            tmpStatus = True
        Else
            ' A failed search also wipes the new code and its labels and clears tmpStatus2, so
            ' after a miss both codes must be entered again.
            Label2.Text = ""
            tmpStatus = False
            txtDIDSTD2.Text = ""
            Label6.Text = ""
            Label8.Text = ""
            Label10.Text = ""
            Label12.Text = ""

            tmpStatus = False
            tmpStatus2 = False
        End If


    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If tmpStatus = False Then
            MessageBox.Show("กำหนด 24 หลักเดิมไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If tmpStatus2 = False Then
            MessageBox.Show("กำหนด 24 หลักใหม่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Shortening the new code after a match only hides the picture in the key-up handler and
        ' leaves tmpStatus2 True, so this length check is what stops a code that is not 24
        ' characters.
        If txtDIDSTD2.Text.Length <> 24 Then
            MessageBox.Show("กรุณาใส่รหัสให้ครบ 24 หลัก!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDIDSTD2.Select()
            txtDIDSTD2.SelectAll()
            Return
        End If

        If MessageBox.Show("คุณต้องการแก้ไขรหัสยา 24 หลัก ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("ยืนยันการแก้ไขรหัสยา 24 หลัก ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                'YES-YES
                Cursor.Current = Cursors.WaitCursor

                ' Both codes are escaped once here and reused in every SET and WHERE clause below.
                Dim DIDSTD1 As String = MySqlHelper.EscapeString(txtDIDSTD1.Text)
                Dim DIDSTD2 As String = MySqlHelper.EscapeString(txtDIDSTD2.Text)

                ' Each call passes the table, then the SET clause, then the WHERE clause;
                ' l_drugprice and m_drug_opd hold the code in DIDSTD.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice ", " DIDSTD = '" & DIDSTD2 & "'", " DIDSTD = '" & DIDSTD1 & "'")
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " DIDSTD = '" & DIDSTD2 & "'", " DIDSTD = '" & DIDSTD1 & "'")
                ' The d_drug tables keep the same code in DRUG_ID instead of DIDSTD.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_in ", "  DRUG_ID = '" & DIDSTD2 & "'", "  DRUG_ID = '" & DIDSTD1 & "'")
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw ", "  DRUG_ID = '" & DIDSTD2 & "'", "  DRUG_ID = '" & DIDSTD1 & "'")
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_dose ", "  DRUG_ID = '" & DIDSTD2 & "'", "  DRUG_ID = '" & DIDSTD1 & "'")
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "  DRUG_ID = '" & DIDSTD2 & "'", "  DRUG_ID = '" & DIDSTD1 & "'")
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_inter ", "  DRUG_ID = '" & DIDSTD2 & "'", "  DRUG_ID = '" & DIDSTD1 & "'")
                ' d_drug_inter is updated a second time because the code can also sit in its
                ' DRUG_INTER column, so both sides of a pair follow the new code.
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_inter ", "  DRUG_INTER = '" & DIDSTD2 & "'", "  DRUG_INTER = '" & DIDSTD1 & "'")

                Cursor.Current = Cursors.Default
                MessageBox.Show("แก้ไขข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' Resetting clears both flags, so another save needs fresh lookups of both codes.
                Call ClearData()
            Else
                Return
            End If
            'YES
        Else
            'NO
            Return
        End If

    End Sub

    Private Sub txtDIDSTD2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDIDSTD2.KeyUp
        ' The lookup runs only at exactly 24 characters; for example, typing the 24th character
        ' triggers the query and a match fills the four name labels.
        If txtDIDSTD2.Text.Length = 24 Then
            Dim ds_drug As DataSet
            ds_drug = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_drugs ", " WHERE STD_CODE = '" & MySqlHelper.EscapeString(txtDIDSTD2.Text) & "'")
            If ds_drug.Tables(0).Rows.Count > 0 Then
                PictureBox1.Visible = True
                Label6.Text = ds_drug.Tables(0).Rows(0).Item("DRUGNAME")
                Label8.Text = ds_drug.Tables(0).Rows(0).Item("TRADENAME")
                Label10.Text = ds_drug.Tables(0).Rows(0).Item("STRENGTH")
                Label12.Text = ds_drug.Tables(0).Rows(0).Item("DGDSFNM")

                tmpStatus2 = True
            Else
                PictureBox1.Visible = False

                tmpStatus2 = False
            End If
        Else
            ' Any other length only hides the picture; the labels and tmpStatus2 keep their last
            ' values.
            PictureBox1.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Empties both code boxes and the result labels, clears both flags and hides the match
    ''' picture.
    ''' </summary>
    Private Sub ClearData()
        txtDIDSTD1.Text = ""
        txtDIDSTD2.Text = ""
        Label2.Text = ""
        Label6.Text = ""
        Label8.Text = ""
        Label10.Text = ""
        Label12.Text = ""

        tmpStatus = False
        tmpStatus2 = False
        PictureBox1.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call ClearData()
    End Sub
End Class
