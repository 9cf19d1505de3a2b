''' <summary>
''' Maps a local non-drug item to a row of the online price list. The left-hand controls show the
''' my_nondrug_item record keyed by the shared dD_ID2. The right-hand controls show the l_drugprice
''' row keyed by dD_ID, and right-hand fields that differ from the left are tinted pink. ShowData2
''' also refills the left side through the price row's DRUG_CODE. Saving copies the ticked left-hand
''' fields onto that l_drugprice row, then reloads the right side so the tints reflect the new
''' values.
''' </summary>
Public Class frmNondrugOnlineMapDetail

    Dim tmpDIDSTD As String = ""
    Dim tmpDIDSTD2 As String = ""
    Dim tmpGenID As Boolean = False

    Private Sub frmNondrugOnlineMapDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each unit is listed as description then code, e.g. description "Box" with code "BOX"
        ' shows "Box = BOX", while SelectedValue stays "BOX", the raw code that ShowData1 and
        ' ShowData2 assign.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")

        If objDS.Tables(0).Rows.Count > 0 Then
            With cboUNIT
                .DataSource = objDS.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' A second query gives cboUNIT2 its own DataTable, so the two combos are not bound to the
        ' same list and can show different units.
        objDS = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If objDS.Tables(0).Rows.Count > 0 Then
            With Me.cboUNIT2
                .DataSource = objDS.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' The local item loads first; ShowData2 below may then replace it with the item linked to
        ' the price row.
        If dD_ID2 <> "" Then
            ShowData1()
        End If

        'เลือกจากรายการ Online
        If dD_ID <> "" Then
            ShowData2()

            'เวชภัณฑ์แม่ข่าย
            txtDNAME2.Select()
        End If

    End Sub

    Private Sub ShowData1()
        ' Only the first matching row is used; if none match, every left-hand control keeps its
        ' previous content.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " my_nondrug_item ", " WHERE DRUG_CODE = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(dD_ID2) & "'")

        If objDS.Tables(0).Rows.Count > 0 Then
            lblDIDSTD.Text = objDS.Tables(0).Rows(0)("DRUG_CODE")
            tmpDIDSTD = lblDIDSTD.Text
            txtDNAME.Text = objDS.Tables(0).Rows(0)("DNAME")

            ' When UNIT is null, the text box and the combo keep whatever they held before.
            If Not IsDBNull(objDS.Tables(0).Rows(0)("UNIT")) Then
                txtUNIT.Text = objDS.Tables(0).Rows(0)("UNIT")
                cboUNIT.SelectedValue = objDS.Tables(0).Rows(0)("UNIT")
            End If

            txtUNIT_PACKING.Text = objDS.Tables(0).Rows(0)("UNIT_PACKING")

            If objDS.Tables(0).Rows(0)("STATUS") = "0" Then
                chkCancle.Checked = True
            End If
        End If

    End Sub

    Private Sub ShowData2()
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_drugprice ", " WHERE ROWID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(dD_ID) & "'")

        If objDS.Tables(0).Rows.Count > 0 Then
            lblDIDSTD2.Text = objDS.Tables(0).Rows(0)("DRUG_CODE")
            If lblDIDSTD2.Text <> "" Then
                ' This overwrites the shared dD_ID2 with the price row's code and reloads the left
                ' side, so the comparisons below run against the item with that code. If no local
                ' item has it, the left side keeps what it showed before.
                dD_ID2 = lblDIDSTD2.Text
                ShowData1()
            End If

            If lblDIDSTD.Text <> lblDIDSTD2.Text Then
                lblDIDSTD2.BackColor = Color.LightPink
            Else
                lblDIDSTD2.BackColor = Color.LightBlue
            End If

            tmpDIDSTD2 = lblDIDSTD.Text
            txtDNAME2.Text = objDS.Tables(0).Rows(0)("DNAME")
            If txtDNAME.Text <> txtDNAME2.Text Then
                txtDNAME2.BackColor = Color.LightPink
            Else
                txtDNAME2.BackColor = Color.White
            End If

            If Not IsDBNull(objDS.Tables(0).Rows(0)("UNIT")) Then
                txtUNIT2.Text = objDS.Tables(0).Rows(0)("UNIT")
                cboUNIT2.SelectedValue = objDS.Tables(0).Rows(0)("UNIT")
            End If
            ' The comparison still runs when UNIT was null, so it then compares against the
            ' previous right-hand text.
            If txtUNIT.Text <> txtUNIT2.Text Then
                txtUNIT2.BackColor = Color.LightPink
            Else
                txtUNIT2.BackColor = Color.LightBlue
            End If

            txtUNIT_PACKING2.Text = objDS.Tables(0).Rows(0)("UNIT_PACKING")
            If txtUNIT_PACKING.Text <> txtUNIT_PACKING2.Text Then
                txtUNIT_PACKING2.BackColor = Color.LightPink
            Else
                txtUNIT_PACKING2.BackColor = Color.White
            End If

            If objDS.Tables(0).Rows(0)("STATUS") = "0" Then
                chkCancle2.Checked = True
            End If

        End If

    End Sub

    Private Sub cmdDrugSearch_Click(sender As Object, e As EventArgs) Handles cmdDrugSearch.Click
        Dim frm As New frmSearchNonDrugOnline
        frm.ShowDialog()

        'เลือกจากไม่ใช่ยา ผู้ให้บริการ
        If dD_ID2 <> "" Then
            ShowData1()
            ShowData2()
        End If

        dD_ID2 = ""
    End Sub

    Private Sub CheckBox11_Click(sender As Object, e As EventArgs) Handles CheckBox11.Click
        ' This box acts as select-all for the four field boxes that cmdSAVE_Click reads.
        If CheckBox11.Checked = True Then
            CheckBox2.Checked = True
            CheckBox5.Checked = True
            CheckBox7.Checked = True
            CheckBox8.Checked = True

        Else
            CheckBox2.Checked = False
            CheckBox5.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
        End If
    End Sub

    Private Sub cmdSAVE_Click(sender As Object, e As EventArgs) Handles cmdSAVE.Click

        'ข้อมูลปลอดภัย
        If lblDIDSTD.Text = "" Then
            MessageBox.Show("กำหนดรหัส รพ.แม่ข่ายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'แก้ไขข้อมูลช้อมูลพื้นฐาน
        If CheckBox2.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "DRUG_CODE = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(lblDIDSTD.Text) & "'", " ROWID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(dD_ID) & "'")
        End If
        If CheckBox5.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "DNAME = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtDNAME.Text) & "'", " ROWID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(dD_ID) & "'")
        End If
        If CheckBox7.Checked = True Then
            ' Underscores are stripped before saving, e.g. "BOX__" is stored as "BOX".
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "UNIT = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtUNIT.Text.Replace("_", "")) & "'", " ROWID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(dD_ID) & "'")
        End If
        If CheckBox8.Checked = True Then
            ' Backslashes become forward slashes and single quotes get a backslash, e.g. 10\1 is
            ' stored as 10/1 and box's as box\'s.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "UNIT_PACKING = '" & txtUNIT_PACKING.Text.Replace("\", "/").Replace("'", "\'") & "'", " ROWID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(dD_ID) & "'")
        End If

        ' Reloading the right side recolours it against the left, so fields that were saved turn
        ' back from pink.
        ShowData2()

        Cursor.Current = Cursors.WaitCursor

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
