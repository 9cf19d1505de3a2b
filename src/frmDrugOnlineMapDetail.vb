''' <summary>
''' Shows a drug item from my_drug_item beside a price-list entry from l_drugprice, and lets the
''' user copy chosen fields from the item onto the entry. On load it fills two unit combos, then
''' uses the shared dD_ID2 and dD_ID values to call ShowData1 for the left-hand item and ShowData2
''' for the right-hand entry. ShowData2 also reloads the left side from the entry's own DRUG_CODE
''' and colours each right-hand field by whether it matches. Saving writes the ticked fields to the
''' l_drugprice row keyed by dD_ID and can also rewrite the DIDSTD code across several drug tables,
''' logging corrections. Afterwards it reloads the right side so the colours reflect what was
''' stored.
''' </summary>
Public Class frmDrugOnlineMapDetail
    Dim tmpDIDSTD As String = ""
    Dim tmpDIDSTD2 As String = ""
    Dim tmpGenID As Boolean = False
    Dim tmpPicture As Boolean = False

    ''' <summary>
    ''' Escapes a value for a quoted SQL literal and returns an empty string for Nothing.
    ''' Backslashes are doubled before quotes are escaped, so the backslash added for a quote is not
    ''' doubled again: O'B\x becomes O\'B\\x.
    ''' </summary>
    Private Shared Function SqlStr(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    Private Sub frmDrugOnlineMapDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each combo shows "description = code" and stores the unit code as its value. A separate
        ' DataSet is loaded for each combo, so each is bound to its own table and selecting in one
        ' does not move the other. Sharing one table would link their positions.
        Dim data_sql As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If data_sql.Tables(0).Rows.Count > 0 Then
            With cboUNIT
                .DataSource = data_sql.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If

        Dim data_sql2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If data_sql2.Tables(0).Rows.Count > 0 Then
            With cboUNIT2
                .DataSource = data_sql2.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' ShowData1 runs only when a drug code is already set. ShowData2 runs only when a
        ' price-row id is set, and it reloads the left side itself, so the left side may be filled
        ' twice.
        If dD_ID2 <> "" Then
            Call ShowData1()
        End If


        If dD_ID <> "" Then
            Call ShowData2()
            txtDNAME2.Select()
        End If

    End Sub

    ''' <summary>
    ''' Fills the left-hand fields from the my_drug_item row whose DRUG_CODE equals dD_ID2. If no
    ''' row matches, the fields keep their previous text.
    ''' </summary>
    Private Sub ShowData1()
        Dim sDa As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " my_drug_item ", " WHERE DRUG_CODE = '" & SqlStr(dD_ID2) & "'")
        If sDa.Tables(0).Rows.Count > 0 Then
            lblDIDSTD.Text = sDa.Tables(0).Rows(0)("DRUG_CODE")
            tmpDIDSTD = lblDIDSTD.Text
            txtDNAME.Text = sDa.Tables(0).Rows(0)("DNAME")
            txtGENERIC.Text = sDa.Tables(0).Rows(0)("GENERICNAME")
            ' Only UNIT and DIDSTD are checked for DBNull. When either is null, its box keeps
            ' whatever text it held before.
            If Not IsDBNull(sDa.Tables(0).Rows(0)("UNIT")) Then
                txtUNIT.Text = sDa.Tables(0).Rows(0)("UNIT")
                cboUNIT.SelectedValue = sDa.Tables(0).Rows(0)("UNIT")
            End If

            txtUNIT_PACKING.Text = sDa.Tables(0).Rows(0)("UNIT_PACKING")
            txtIndication.Text = sDa.Tables(0).Rows(0)("INDICATION")
            txtWarning.Text = sDa.Tables(0).Rows(0)("WARNING")
            txtTMT.Text = sDa.Tables(0).Rows(0)("TMT_CODE")
            ' A STATUS of "0" ticks the cancelled box. Any other status leaves the box unchanged
            ' rather than clearing it.
            If sDa.Tables(0).Rows(0)("STATUS") = "0" Then
                chkCancle.Checked = True
            End If
            If Not IsDBNull(sDa.Tables(0).Rows(0)("DIDSTD")) Then
                txtDRUG24.Text = sDa.Tables(0).Rows(0)("DIDSTD")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the right-hand fields from the l_drugprice row whose ROWID equals dD_ID. Each field is
    ''' compared with its left-hand counterpart and turns pink when the two differ.
    ''' </summary>
    Private Sub ShowData2()
        Dim sDa As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_drugprice ", " WHERE ROWID = '" & SqlStr(dD_ID) & "'")
        If sDa.Tables(0).Rows.Count > 0 Then
            lblDIDSTD2.Text = sDa.Tables(0).Rows(0)("DRUG_CODE")
            ' A non-empty DRUG_CODE replaces dD_ID2 and reloads the left side, so the comparison
            ' is always against the item this price row is linked to.
            If lblDIDSTD2.Text <> "" Then
                dD_ID2 = lblDIDSTD2.Text
                Call ShowData1()
            End If
            If lblDIDSTD.Text <> lblDIDSTD2.Text Then
                lblDIDSTD2.BackColor = Color.LightPink
            Else
                lblDIDSTD2.BackColor = Color.LightBlue
            End If
            tmpDIDSTD2 = lblDIDSTD.Text
            txtDNAME2.Text = sDa.Tables(0).Rows(0)("DNAME")
            ' The comparison is an exact string test. For example, "PARA 500" and "PARA 500 "
            ' differ by one trailing space and still turn the box pink.
            If txtDNAME.Text <> txtDNAME2.Text Then
                txtDNAME2.BackColor = Color.LightPink
            Else
                txtDNAME2.BackColor = Color.White
            End If

            txtGENERIC2.Text = sDa.Tables(0).Rows(0)("GENERICNAME")
            If txtGENERIC.Text <> txtGENERIC2.Text Then
                txtGENERIC2.BackColor = Color.LightPink
            Else
                txtGENERIC2.BackColor = Color.White
            End If

            If Not IsDBNull(sDa.Tables(0).Rows(0)("UNIT")) Then
                txtUNIT2.Text = sDa.Tables(0).Rows(0)("UNIT")
                cboUNIT2.SelectedValue = sDa.Tables(0).Rows(0)("UNIT")
            End If
            If txtUNIT.Text <> txtUNIT2.Text Then
                txtUNIT2.BackColor = Color.LightPink
            Else
                txtUNIT2.BackColor = Color.LightBlue
            End If
            txtUNIT_PACKING2.Text = sDa.Tables(0).Rows(0)("UNIT_PACKING")
            If txtUNIT_PACKING.Text <> txtUNIT_PACKING2.Text Then
                txtUNIT_PACKING2.BackColor = Color.LightPink
            Else
                txtUNIT_PACKING2.BackColor = Color.White
            End If

            txtIndication2.Text = sDa.Tables(0).Rows(0)("INDICATION")
            If txtIndication.Text <> txtIndication2.Text Then
                txtIndication2.BackColor = Color.LightPink
            Else
                txtIndication2.BackColor = Color.White
            End If

            txtWarning2.Text = sDa.Tables(0).Rows(0)("WARNING")

            If txtWarning.Text <> txtWarning2.Text Then
                txtWarning2.BackColor = Color.LightPink
            Else
                txtWarning2.BackColor = Color.White
            End If

            ' This table stores the code in a column named TMTCODE, while my_drug_item uses
            ' TMT_CODE.
            If Not IsDBNull(sDa.Tables(0).Rows(0)("TMTCODE")) Then
                txtTMT2.Text = sDa.Tables(0).Rows(0)("TMTCODE")
            End If
            If txtTMT.Text <> txtTMT2.Text Then
                txtTMT2.BackColor = Color.LightPink
            Else
                txtTMT2.BackColor = Color.LightBlue
            End If

            If sDa.Tables(0).Rows(0)("STATUS") = "0" Then
                chkCancle2.Checked = True
            End If

            If Not IsDBNull(sDa.Tables(0).Rows(0)("DIDSTD")) Then
                txtDRUG242.Text = sDa.Tables(0).Rows(0)("DIDSTD")
            End If
            ' A matching 24-digit code shows light blue rather than white, as do the unit, code
            ' label and TMT fields.
            If txtDRUG24.Text <> txtDRUG242.Text Then
                txtDRUG242.BackColor = Color.LightPink
            Else
                txtDRUG242.BackColor = Color.LightBlue
            End If
        End If

    End Sub

    ''' <summary>
    ''' After the search dialog closes, a non-empty dD_ID2 reloads both sides. ShowData2 may then
    ''' replace dD_ID2 with the price row's own drug code. Clearing dD_ID2 afterwards stops a later
    ''' search that picks nothing from reloading stale data.
    ''' </summary>
    Private Sub cmdDrugSearch_Click(sender As Object, e As EventArgs) Handles cmdDrugSearch.Click
        Dim frm As New frmSearchDrugOnline
        frm.ShowDialog()
        If dD_ID2 <> "" Then
            Call ShowData1()
            Call ShowData2()
        End If
        dD_ID2 = ""
    End Sub

    ''' <summary>
    ''' Acts as a select-all for the nine field checkboxes, CheckBox2 to CheckBox10, setting each to
    ''' match this box's new state.
    ''' </summary>
    Private Sub CheckBox11_Click(sender As Object, e As EventArgs) Handles CheckBox11.Click
        If CheckBox11.Checked = True Then
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            CheckBox4.Checked = True
            CheckBox5.Checked = True
            CheckBox6.Checked = True
            CheckBox7.Checked = True
            CheckBox8.Checked = True
            CheckBox9.Checked = True
            CheckBox10.Checked = True
        Else
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
            CheckBox9.Checked = False
            CheckBox10.Checked = False
        End If
    End Sub

    Private Sub cmdSAVE_Click(sender As Object, e As EventArgs) Handles cmdSAVE.Click
        Cursor.Current = Cursors.WaitCursor
        ' Nothing is saved until a left-hand item has been loaded, because the drug-code copy and
        ' the code rewrite both depend on it.
        If lblDIDSTD.Text = "" Then
            MessageBox.Show("กำหนดรหัส รพ.แม่ข่ายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' CheckBox3 controls the 24-digit code change. Nothing happens when the two codes are
        ' equal.
        If CheckBox3.Checked = True Then

            Dim NEW_CODE As String = txtDRUG242.Text
            Dim OLD_CODE As String = txtDRUG24.Text

            'ตรวจสอบว่าเวชภัณฑ์นี้เคยเชื่อมรหัสไปแล้ว และมีการใช้งาน เราจะไม่สามารถนำรหัส 24 หลัก ไปก่อซ้ำได้
            If NEW_CODE <> OLD_CODE Then
                ' An active l_drugprice row (STATUS '1') with DIDSTD equal to the left-hand code
                ' blocks the change, and the first such row's DNAME is named in the warning.
                Dim sDa As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_drugprice ", "WHERE DIDSTD = '" & SqlStr(OLD_CODE) & "' AND STATUS = '1' ")
                If sDa.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถใช้รหัสนี้ได้ เนื่องจากมีการใช้ในเวชภัณฑ์ : " & sDa.Tables(0).Rows(0)("DNAME") & " แล้ว!!!", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            If NEW_CODE <> OLD_CODE Then
                ' An editor citizen id is required because it is written into every correction
                ' record below. An empty id stops the save before any table is changed.
                Dim C_ID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
                If C_ID = "" Then
                    MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                    Exit Sub
                End If


                'OLD_CODE มีการใช้อยู่ใน l_drugprice แต่จะถูก Update เป็น NEW_CODE
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice ", " DIDSTD = '" & SqlStr(OLD_CODE) & "'", " DIDSTD = '" & SqlStr(NEW_CODE) & "'")

                '====== ค้นลงตารางข้อมูล m_drug_opd เอา DIDSTD ไปค้น
                Dim sda2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", "WHERE DIDSTD = '" & SqlStr(NEW_CODE) & "' GROUP BY SEQ ")
                ' GROUP BY SEQ yields one row per service sequence. Each sequence gets one
                ' correction record and one status update.
                If sda2.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To sda2.Tables(0).Rows.Count - 1
                        Dim SEQ As String = sda2.Tables(0).Rows(i)("SEQ")
                        Dim PID As String = sda2.Tables(0).Rows(i)("PID")
                        Dim DATE_SERV As String = sda2.Tables(0).Rows(i)("DATE_SERV")

                        ' Takes the first four characters of the server time as the year and
                        ' subtracts 543, then appends the next ten characters. For example, a
                        ' value starting 2567 gets the year part 2024.
                        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                        ' Builds a brace-wrapped key/value string with # around each key and
                        ' value, holding hospital code, PID, SEQ, the new code and the editor id.
                        Dim SQL_COR_BA As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & PID & "#,#SEQ#:#" & SEQ & "#,#DIDSTD#:#" & NEW_CODE & "#,#EDITOR_CID#:#" & C_ID & "#}"
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlStr(vHcode) & "','DRUG_OPD','" & SqlStr(SQL_COR_BA) & "','" & SqlStr(D_UPDATE) & "','1'")

                        ' Marks the visit row with STATUS_AF '2', clears FILE_ID, and stamps it
                        ' with the same converted time and the current user.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " D_UPDATE = '" & SqlStr(D_UPDATE) & "',USER_REC = '" & SqlStr(vUSERID) & "',FILE_ID = '',STATUS_AF = '2' ", "SEQ = '" & SqlStr(SEQ) & "'")
                    Next i
                End If

                '============================================

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " DIDSTD = '" & SqlStr(OLD_CODE) & "'", " DIDSTD = '" & SqlStr(NEW_CODE) & "'")
                ' The same old/new code pair is applied to each drug table through DRUG_ID, and
                ' again to d_drug_inter through DRUG_INTER.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_in ", "  DRUG_ID = '" & SqlStr(OLD_CODE) & "'", "  DRUG_ID = '" & SqlStr(NEW_CODE) & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw ", "  DRUG_ID = '" & SqlStr(OLD_CODE) & "'", "  DRUG_ID = '" & SqlStr(NEW_CODE) & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_dose ", "  DRUG_ID = '" & SqlStr(OLD_CODE) & "'", "  DRUG_ID = '" & SqlStr(NEW_CODE) & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "  DRUG_ID = '" & SqlStr(OLD_CODE) & "'", "  DRUG_ID = '" & SqlStr(NEW_CODE) & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_inter ", "  DRUG_ID = '" & SqlStr(OLD_CODE) & "'", "  DRUG_ID = '" & SqlStr(NEW_CODE) & "'")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_inter ", "  DRUG_INTER = '" & SqlStr(OLD_CODE) & "'", "  DRUG_INTER = '" & SqlStr(NEW_CODE) & "'")
            End If

        End If

        If CheckBox2.Checked = True Then
            ' Each ticked box from here on copies one left-hand value into the l_drugprice row
            ' identified by dD_ID. Unticked fields are left as stored.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "DRUG_CODE = '" & SqlStr(lblDIDSTD.Text) & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        If CheckBox4.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "TMTCODE = '" & SqlStr(txtTMT.Text) & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        If CheckBox5.Checked = True Then
            ' Free-text fields turn backslashes into forward slashes instead of escaping them, and
            ' only quotes get a backslash. For example, A\B'C is stored as A/B'C.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "DNAME = '" & txtDNAME.Text.Replace("\", "/").Replace("'", "\'") & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        If CheckBox6.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "GENERICNAME = '" & txtGENERIC.Text.Replace("\", "/").Replace("'", "\'") & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        If CheckBox7.Checked = True Then
            ' Underscores are removed from the unit code before escaping, so TAB_ is stored as
            ' TAB.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "UNIT = '" & SqlStr(txtUNIT.Text.Replace("_", "")) & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        If CheckBox8.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "UNIT_PACKING = '" & txtUNIT_PACKING.Text.Replace("\", "/").Replace("'", "\'") & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        If CheckBox9.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "INDICATION = '" & txtIndication.Text.Replace("\", "/").Replace("'", "\'") & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        If CheckBox10.Checked = True Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "WARNING = '" & txtWarning.Text.Replace("\", "/").Replace("'", "\'") & "'", " ROWID = '" & SqlStr(dD_ID) & "'")
        End If

        ' Re-reading the price row refreshes the right-hand values and recolours every field
        ' against the left side.
        Call ShowData2()      'Select ใหม่
        Cursor.Current = Cursors.WaitCursor
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


End Class
