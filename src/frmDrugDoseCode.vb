''' <summary>
''' Edits one drug dose record. The form opens showing shared dose values. A dialog lets the user
''' pick a dose code, and the matching d_drug_dose row is reloaded into the three text fields.
''' Saving updates the rows whose space-stripped DRUG_DOSE equals the shared dDose.
''' </summary>
Public Class frmDrugDoseCode

   

    Private Sub frmDrugDoseCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.txtDOSE1.Text = dDose
        Me.txtDOSE2.Text = dDose_prefix
        Me.txtDOSE3.Text = dDose_print
        Me.txtDoseCode.Text = dDose_ID
    End Sub

    Private Sub cmdDrugOnline_Click(sender As Object, e As EventArgs) Handles cmdDrugOnline.Click
        Dim dDepart As New frmCUPdoseDetail
        dDepart.ShowDialog()
        If Not dDose_ID = "" Then
            Me.txtDoseCode.Text = dDose_ID

            Dim sql As String
            Dim ds As DataSet
            sql = " DRUG_DOSE,DOSE_PREFIX,DOSE_PRINT "
            ' LIMIT 1 keeps only the first matching row; with no match the fields keep their
            ' earlier text.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE(sql, " d_drug_dose ", " WHERE  NEW_CODE = '" & EscapeSql(dDose_ID) & "' LIMIT 1")
            If ds.Tables(0).Rows.Count > 0 Then
                Me.txtDOSE1.Text = ds.Tables(0).Rows(0).Item("DRUG_DOSE")
                Me.txtDOSE2.Text = ds.Tables(0).Rows(0).Item("DOSE_PREFIX")
                Me.txtDOSE3.Text = ds.Tables(0).Rows(0).Item("DOSE_PRINT")
            End If

        End If


    End Sub

    

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click


        Cursor.Current = Cursors.WaitCursor
        ' Subtracting 543 turns a Buddhist-era year into a Gregorian one (2567 becomes 2024), then
        ' ten characters from offset 4 are appended.
        Dim D_Update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)


        ' Spaces are removed on both sides, so "1 x 3" matches "1x3", and every matching row is
        ' updated.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", "NEW_CODE = '" & EscapeSql(Me.txtDoseCode.Text) & "',DOSE_PRINT = '" & EscapeSql(Me.txtDOSE3.Text) & "',DRUG_DOSE = '" & EscapeSql(Me.txtDOSE1.Text) & "',DOSE_PREFIX = '" & EscapeSql(Me.txtDOSE2.Text) & "',USER_REC = '" & EscapeSql(ModVariable.vUSERID) & "',D_UPDATE = '" & D_Update & "'", " REPLACE(DRUG_DOSE,' ','') = '" & EscapeSql(dDose.ToString.Replace(" ", "")) & "'")

        Cursor.Current = Cursors.WaitCursor

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    Private Shared Function EscapeSql(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        ' Backslashes are doubled before quotes; Nothing becomes an empty string.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
