' Lets the user pick a drug usage entry from my_drug_usage for the current dose and write it into
' d_drug_dose. The form shares state with the rest of the program through dDose_ID, dDose,
' dDose_prefix, dDose_print, vUSERID and vProgram. The looked-up name and code appear beside the
' current dose and prefix, and any field that differs is shaded pink. The search dialog must leave
' its choice in dDose_ID before the lookup is repeated.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient

Public Class frmCUPdoseDetail
    Private Sub frmCUPdoseDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Only looks up a usage row when a code is already chosen; otherwise the lookup boxes stay
        ' as designed.
        If Not dDose_ID = "" Then
            Dim mySQL As String
            Dim Ds As DataSet

            mySQL = " USAGE_CODE,DRUG_USAGE_NAME,DRUG_USAGE_CODE "
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE(mySQL, " my_drug_usage", " WHERE  USAGE_CODE = '" & SqlText(dDose_ID) & "' ORDER BY DRUG_USAGE_NAME")

            ' With no matching row the boxes keep their earlier text; with several, the first by
            ' DRUG_USAGE_NAME wins.
            If Ds.Tables(0).Rows.Count > 0 Then
                txtDoseCode.Text = dDose_ID
                txtDOSE1.Text = Ds.Tables(0).Rows(0)("DRUG_USAGE_NAME")
                txtDOSE2.Text = Ds.Tables(0).Rows(0)("DRUG_USAGE_CODE")
            End If
        End If

        txtDose12.Text = dDose
        txtDose22.Text = dDose_prefix
        txtDOSE3.Text = dDose_print

        If txtDOSE1.Text <> txtDose12.Text Then
            txtDose12.BackColor = Color.LightPink
        Else
            txtDose12.BackColor = Color.White
        End If
        If txtDOSE2.Text <> txtDose22.Text Then
            txtDose22.BackColor = Color.LightPink
        Else
            txtDose22.BackColor = Color.White
        End If
    End Sub

    Private Sub cmdDrugSearch_Click(sender As Object, e As EventArgs) Handles cmdDrugSearch.Click

        Dim frmSearch As New frmSearchDoseOnline
        frmSearch.ShowDialog()

        ' dDose_ID is read again after the dialog closes, so an empty value leaves the form
        ' unchanged.
        If Not dDose_ID = "" Then
            Dim mySQL As String
            Dim Ds As DataSet

            mySQL = " USAGE_CODE,DRUG_USAGE_NAME,DRUG_USAGE_CODE "
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE(mySQL, " my_drug_usage", " WHERE  USAGE_CODE = '" & SqlText(dDose_ID) & "' ORDER BY DRUG_USAGE_NAME")

            If Ds.Tables(0).Rows.Count > 0 Then
                txtDoseCode.Text = dDose_ID
                txtDOSE1.Text = Ds.Tables(0).Rows(0)("DRUG_USAGE_NAME")
                txtDOSE2.Text = Ds.Tables(0).Rows(0)("DRUG_USAGE_CODE")
            End If

            If txtDOSE1.Text <> txtDose12.Text Then
                txtDose12.BackColor = Color.LightPink
            Else
                txtDose12.BackColor = Color.White
            End If
            If txtDOSE2.Text <> txtDose22.Text Then
                txtDose22.BackColor = Color.LightPink
            Else
                txtDose22.BackColor = Color.White
            End If
        End If

    End Sub

    Private Sub cmdSAVE_Click(sender As Object, e As EventArgs) Handles cmdSAVE.Click
        Dim str_date As String

        ' Without a chosen usage code there is nothing to save, so the user is warned and nothing
        ' is written.
        If txtDoseCode.Text = "" Then
            MessageBox.Show("กำหนดรหัส รพ.แม่ข่ายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' A date string starting "2567" becomes 2024 followed by characters 4 to 13 of the same
        ' string; a string shorter than 14 characters throws here.
        str_date = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Rows are matched on the dose text with all spaces removed, so "1 tab" and "1tab" are
        ' updated together.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", "DRUG_DOSE = '" & SqlText(txtDOSE1.Text) & "',DOSE_PREFIX = '" & SqlText(txtDOSE2.Text) & "',NEW_CODE = '" & SqlText(txtDoseCode.Text) & "',DOSE_PRINT = '" & SqlText(txtDOSE3.Text) & "',USER_REC = '" & SqlText(vUSERID) & "',D_UPDATE = '" & str_date & "'", " REPLACE(DRUG_DOSE,' ','') = '" & SqlText(dDose.ToString.Replace(" ", "")) & "'")

        ' After the copy both comparisons below are equal, so the boxes turn white.
        txtDose12.Text = txtDOSE1.Text
        txtDose22.Text = txtDOSE2.Text

        If txtDOSE1.Text <> txtDose12.Text Then
            txtDose12.BackColor = Color.LightPink
        Else
            txtDose12.BackColor = Color.White
        End If
        If txtDOSE2.Text <> txtDose22.Text Then
            txtDose22.BackColor = Color.LightPink
        Else
            txtDose22.BackColor = Color.White
        End If

        Cursor.Current = Cursors.WaitCursor
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Keeps the shared dose in step with the saved name so a second save still finds the row.
        dDose = txtDose12.Text
    End Sub

    Private Shared Function SqlText(ByVal value As String) As String
        ' Concatenating with "" turns Nothing into an empty string; backslashes and quotes are
        ' doubled, so O'a\ becomes O''a\\.
        Return ("" & value).Replace("\", "\\").Replace("'", "''")
    End Function
End Class
