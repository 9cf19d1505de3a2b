''' <summary>
''' Maintains the clinic list in table l_clinic_hosp. On load it fills the clinic combo box from
''' l_clinic and shows every l_clinic_hosp row in ListView1, and each add, delete or refresh calls
''' SearchData again to redraw that list. Adding builds a five-digit code from the selected clinic
''' code: the clinic itself gets the suffix "00", and a sub-clinic gets the next number above the
''' highest existing code, with codes already present refused. Refresh empties l_clinic_hosp and
''' l_clinic_hosp_ipd, rebuilds them from codes used in diagnoses and admissions, then copies
''' descriptions from l_clinic. Every SQL value is built into strings through SqlText.
''' </summary>
Public Class frmClinicConfig
    ''' <summary>
    ''' Code of the row last clicked in ListView1; empty means nothing has been chosen, which
    ''' cmdDelDrug_Click checks before deleting.
    ''' </summary>
    Dim tmpRowID As String = ""
    ''' <summary>
    ''' Set to the combo's clinic code by SelectionChangeCommitted, overwritten by cmdAddDrug_Click
    ''' with the full code to insert, then set back to the combo value after the insert.
    ''' </summary>
    Dim tmpClinicCode As String = ""

    Private Sub frmClinicConfig_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The sub-clinic text box stays disabled until chkSUBCLINIC is clicked into the checked
        ' state.
        txtSUBCLINIC.Enabled = False

        With ListView1
            .Columns.Add("รหัสแผนก", 100, HorizontalAlignment.Center)
            .Columns.Add("แผนก", 150, HorizontalAlignment.Left)
            .Columns.Add("แผนกย่อย", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' With ValueMember set to CLINIC_CODE, SelectedValue is the code that new codes are built
        ' from; the combo is bound only when l_clinic returns rows.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLINIC_DESC,CLINIC_CODE", "l_clinic", "ORDER BY CLINIC_CODE")
        If ds1.Tables(0).Rows.Count > 0 Then
            With cboClinic
                .DataSource = ds1.Tables(0)
                .DisplayMember = "CLINIC_DESC"
                .ValueMember = "CLINIC_CODE"
                .SelectedIndex = 0
            End With
        End If
        SearchData()
    End Sub

    Private Sub SearchData()
        ' An empty result clears the list instead of calling DisplayData, so deleting the last row
        ' still empties the view.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_clinic_hosp", "ORDER BY CLINIC_DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ctrlItem As ListViewItem

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim ds1 As DataRow = ds.Tables(0).Rows(i)
                ctrlItem = ListView1.Items.Add(ds1.Item("CLINIC_CODE"))
                ' Rows added by refresh carry only CLINIC_CODE and STATUS, so null descriptions
                ' become empty sub-items and every row keeps three columns.
                If Not IsDBNull(ds1.Item("CLINIC_DESC")) Then
                    ctrlItem.SubItems.Add(ds1.Item("CLINIC_DESC"))
                Else
                    ctrlItem.SubItems.Add("")
                End If
                If Not IsDBNull(ds1.Item("CLINIC_SUB_DESC")) Then
                    ctrlItem.SubItems.Add(ds1.Item("CLINIC_SUB_DESC"))
                Else
                    ctrlItem.SubItems.Add("")
                End If
                ' Rows at even indexes 0, 2, 4 and so on are shaded to stripe the list.
                If (ctrlItem.Index Mod 2) = 0 Then
                    ctrlItem.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboClinic_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboClinic.SelectionChangeCommitted
        ' For codes "000" and "015" the check box is cleared and disabled, so Add always takes the
        ' "00" path; both branches store the code in tmpClinicCode.
        If cboClinic.SelectedValue = "000" Or cboClinic.SelectedValue = "015" Then
            chkSUBCLINIC.Enabled = False
            chkSUBCLINIC.Checked = False
            txtSUBCLINIC.Enabled = False
            tmpClinicCode = cboClinic.SelectedValue
        Else
            chkSUBCLINIC.Enabled = True
            tmpClinicCode = cboClinic.SelectedValue
        End If
    End Sub

    Private Sub cmdAddDrug_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddDrug.Click
        Dim tmpSubClinic As String = txtSUBCLINIC.Text
        Dim tmkClinic As String = cboClinic.Text
        Dim newCode As Integer

        ' Unchecked means the clinic itself: "012" becomes "01200", and the combo text serves as
        ' both description and sub-description.
        If Not chkSUBCLINIC.Checked Then
            tmpClinicCode = cboClinic.SelectedValue & "00"
            tmpSubClinic = tmkClinic
        Else
            If txtSUBCLINIC.Text = "" Then
                MessageBox.Show("กำหนดรายละเอียดแผนกย่อยก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSUBCLINIC.Select()
                Exit Sub
            End If
            ' Finds the highest stored code whose first three characters equal the selected clinic
            ' code.
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(CLINIC_CODE) AS CLINIC_CODE", "l_clinic_hosp", "WHERE SUBSTR(CLINIC_CODE,1,3) = '" & SqlText(CStr(cboClinic.SelectedValue)) & "' GROUP BY SUBSTR(CLINIC_CODE,1,3)")
            If ds2.Tables(0).Rows.Count > 0 Then
                ' The numeric increment is padded back to five digits: a highest code of "01203"
                ' gives 1203 + 1 = 1204, formatted as "01204".
                newCode = CInt(ds2.Tables(0).Rows(0).Item("CLINIC_CODE")) + 1
                tmpClinicCode = newCode.ToString("00000")
            Else
                ' With no stored code for this clinic, "01" is appended to the code that the combo
                ' selection put in tmpClinicCode.
                tmpClinicCode = tmpClinicCode & "01"
            End If
        End If

        ' Rejects a code that already exists, for example a second "01200" for the same clinic,
        ' before anything is inserted.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLINIC_CODE", "l_clinic_hosp", "WHERE CLINIC_CODE = '" & SqlText(tmpClinicCode) & "'")
        If ds1.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการกำหนดไว้แล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_clinic_hosp (CLINIC_SUB_DESC,CLINIC_DESC,CLINIC_CODE,STATUS)", "'" & SqlText(tmpSubClinic) & "','" & SqlText(tmkClinic) & "','" & SqlText(tmpClinicCode) & "','1'")
        tmpClinicCode = cboClinic.SelectedValue
        txtSUBCLINIC.Text = ""
        SearchData()

    End Sub

    Private Sub chkSUBCLINIC_Click(sender As System.Object, e As System.EventArgs) Handles chkSUBCLINIC.Click
        If chkSUBCLINIC.Checked Then
            txtSUBCLINIC.Enabled = True
        End If
    End Sub

    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim index As Integer
        ' When several rows are selected, the code of the last one is kept.
        For index = 0 To ListView1.SelectedItems.Count - 1
            Dim selrow As ListViewItem = ListView1.SelectedItems.Item(index)
            tmpRowID = selrow.SubItems(0).Text
        Next index
    End Sub

    Private Sub cmdDelDrug_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelDrug.Click
        If tmpRowID = "" Then
            MessageBox.Show("กรุณาเลือกรายการที่ต้องการลบก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If MessageBox.Show("ต้องการลบข้อมูลนี้ใช่หรือไม่ กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            ' Deletes by code and then reloads the list.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_clinic_hosp", " WHERE CLINIC_CODE = '" & SqlText(tmpRowID) & "'")
            SearchData()
        End If

    End Sub

    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        Cursor.Current = Cursors.WaitCursor
        ' Both tables are emptied first, so manual additions are lost and the NOT IN checks below
        ' compare only against rows inserted during this refresh.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_clinic_hosp")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_clinic_hosp_ipd")
        ' An exception in the diagnosis step is caught and ignored, so the ward steps still run.
        Try
            ' GROUP BY yields each clinic code once, and null or blank codes are filtered out.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLINIC", "m_diagnosis_opd", " WHERE IFNULL(CLINIC,'') <> '' AND CLINIC NOT IN(SELECT CLINIC_CODE FROM l_clinic_hosp) GROUP BY CLINIC ")
            If ds.Tables(0).Rows.Count > 0 Then
                Dim strCode As String
                For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    strCode = ds.Tables(0).Rows(k).Item("CLINIC")
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_clinic_hosp (CLINIC_CODE,STATUS)", "'" & SqlText(strCode) & "','1'")
                Next
            End If
        Catch ex As Exception
        End Try

        ' Admission wards already inserted from diagnoses are skipped, so each code appears at
        ' most once in l_clinic_hosp.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WARDADMIT", "m_admission", " WHERE IFNULL(WARDADMIT,'') <> '' AND WARDADMIT NOT IN(SELECT CLINIC_CODE FROM l_clinic_hosp)  GROUP BY WARDADMIT ")
        If ds1.Tables(0).Rows.Count > 0 Then
            Dim strCode As String
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                strCode = ds1.Tables(0).Rows(i).Item("WARDADMIT")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_clinic_hosp (CLINIC_CODE,STATUS)", "'" & SqlText(strCode) & "','1'")
            Next
        End If

        ' Discharge wards go only to l_clinic_hosp_ipd, which nothing else fills here; GROUP BY
        ' alone keeps these codes unique.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WARDDISCH", "m_admission", " WHERE IFNULL(WARDDISCH,'') <> ''  GROUP BY WARDDISCH ")
        If ds2.Tables(0).Rows.Count > 0 Then
            Dim strCode As String
            For j As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                strCode = ds2.Tables(0).Rows(j).Item("WARDDISCH")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_clinic_hosp_ipd (CLINIC_CODE,STATUS)", "'" & SqlText(strCode) & "','1'")
            Next
        End If

        ' Runs after the inserts because the new rows hold only code and status.
        UpdateClinic()

        SearchData()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub UpdateClinic()
        ' Codes are matched on their 2nd and 3rd characters, so "01203" and "012" both give "12";
        ' only l_clinic rows with STATUS '1' supply descriptions.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp A JOIN l_clinic B ON(SUBSTR(A.CLINIC_CODE,2,2) = SUBSTR(B.CLINIC_CODE,2,2))", "A.CLINIC_DESC = B.CLINIC_DESC", " B.STATUS = '1' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp_ipd A JOIN l_clinic B ON(SUBSTR(A.CLINIC_CODE,2,2) = SUBSTR(B.CLINIC_CODE,2,2))", "A.CLINIC_DESC = B.CLINIC_DESC", " B.STATUS = '1' ")
        ' Rows with no l_clinic code sharing those two characters, or whose match has a null
        ' STATUS, are set to STATUS '0'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp A LEFT JOIN l_clinic B ON(SUBSTR(A.CLINIC_CODE,2,2) = SUBSTR(B.CLINIC_CODE,2,2))", "A.STATUS = '0' ", " B.STATUS IS NULL ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp_ipd A LEFT JOIN l_clinic B ON(SUBSTR(A.CLINIC_CODE,2,2) = SUBSTR(B.CLINIC_CODE,2,2))", "A.STATUS = '0' ", " B.STATUS IS NULL ")
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Nothing becomes an empty string, so callers always get a string to concatenate.
        If value Is Nothing Then Return ""
        ' Doubling backslashes and single quotes keeps the value inside the quoted literal that
        ' callers wrap around it; a'b becomes a''b.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
