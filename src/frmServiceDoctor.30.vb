' Implements part of a doctor's service form: removing a drug line from the drug list, entering an
' appointment date and opening lab appointment, dose selection and visit screens. When the visit
' is already saved (tmpUpdate), drug removal writes back to the MySQL tables: it restores stock,
' rolls back lot withdrawal usage and marks the prescription row deleted before refreshing
' ListView4. Otherwise it only edits the list in memory. Several handlers pass values to other
' forms through shared fields that are set before ShowDialog and cleared or reused after it
' returns.
Imports MySql.Data.MySqlClient
Imports ThaiIDCard
Imports System.Data.SqlClient
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relies on tmpDRowID, tmpS_LOT_NO, tmpS_AMOUNT and tmpS_DIDSTD, which must already describe
    ''' the selected drug row before the button is pressed. Whichever path runs, the list is
    ''' renumbered, re-striped and re-totalled afterwards, and the entry fields are reset for a new
    ''' drug.
    ''' </summary>
    Private Sub cmdDrugDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugDel.Click
        Dim i As Integer
        If tmpUpdate = True Then
            ' Replaces the first four characters of the server time string with that number minus
            ' 543 and appends the ten characters that start at index 4, so a string beginning
            ' "2567" yields a year of "2024". The string must have at least 14 characters or
            ' Substring throws.
            Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' Without a visit sequence, neither the database rows nor the reload query below can
            ' be matched, so the handler stops before changing anything.
            If sSEQ = "" Then
                MessageBox.Show("กรุณาเลือกการรับบริการใหม่อีกครั้งเนื่องจากเกิดความผิดพลาด!!!!", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Return
            End If
            If MessageBox.Show("ยืนยันการลบข้อมูลยา? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Return
            ' A row with no lot number only needs its quantity returned to the general stock
            ' table. A lotted row also has to undo its usage in the withdrawal table.
            If tmpS_LOT_NO = "" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount ", "AMOUNT = AMOUNT + '" & CInt(tmpS_AMOUNT) & "' ", " DRUG_ID = '" & MySqlHelper.EscapeString(tmpS_DIDSTD) & "'")
                ' Deletion is soft: STATUS_AF '8' marks the row, and its lot and withdrawal links
                ' are blanked so it no longer counts against a lot.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8',LOT_NO = '',WITHDRAW_NO = '', D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & MySqlHelper.EscapeString(tmpDRowID) & "'")
                ' Walks backwards so that RemoveAt does not shift the indexes of items still to be
                ' checked.
                For i = ListView4.Items.Count - 1 To 0 Step -1
                    If ListView4.Items(i).Selected = True Then ListView4.Items.RemoveAt(i)
                Next
            Else
                Dim s_LOTNO, s_DIDSTD, s_WITHDRAW, s_AMOUNT As String
                ' Reads lot, drug, withdrawal number and amount from the stored row instead of
                ' from the form, so the rollback matches what was actually saved.
                Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LOT_NO,DIDSTD,WITHDRAW_NO,AMOUNT ", " m_drug_opd ", " WHERE  ROWID = '" + MySqlHelper.EscapeString(tmpDRowID) + "'")
                If ds1.Tables(0).Rows.Count > 0 Then
                    s_LOTNO = ds1.Tables(0).Rows(0)("LOT_NO")
                    s_DIDSTD = ds1.Tables(0).Rows(0)("DIDSTD")
                    s_WITHDRAW = ds1.Tables(0).Rows(0)("WITHDRAW_NO")
                    s_AMOUNT = ds1.Tables(0).Rows(0)("AMOUNT")
                    ' Subtracts the saved amount from both usage counters of the exact drug, lot
                    ' and withdrawal combination. If no stored row was found, this rollback and
                    ' the stock restore are skipped, but the row is still marked deleted below.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED - " & s_AMOUNT & ",REAL_USED = REAL_USED - " & CInt(s_AMOUNT) & "", " DRUG_ID = '" & MySqlHelper.EscapeString(tmpS_DIDSTD) & "' AND LOT_NO = '" & MySqlHelper.EscapeString(s_LOTNO) & "' AND WITHDRAW_NO = '" & MySqlHelper.EscapeString(s_WITHDRAW) & "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT + " & s_AMOUNT & "", " DRUG_ID = '" & MySqlHelper.EscapeString(s_DIDSTD) & "'")
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8',LOT_NO = '',WITHDRAW_NO = '', D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & MySqlHelper.EscapeString(tmpDRowID) & "'")

                ' Reloads the visit's remaining drugs. The STATUS_AF <> '8' filter is what removes
                ' the just-deleted row from the display.
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & MySqlHelper.EscapeString(sSEQ) & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8' ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    DisplayDataView4(ds2)
                Else
                    ListView4.Items.Clear()
                End If
                ' Rebuilding the list loses check marks, so they are reapplied when "all" is
                ' ticked.
                If chkAll.Checked = True Then
                    For i = 0 To ListView4.Items.Count - 1
                        ListView4.Items(i).Checked = True
                    Next
                End If
            End If
        Else
            ' The visit is not saved yet, so only the in-memory list changes and no stock is
            ' touched.
            For i = ListView4.Items.Count - 1 To 0 Step -1
                If ListView4.Items(i).Selected = True Then ListView4.Items.RemoveAt(i)
            Next
        End If


        Dim SumPrice As Double = 0
        ' Recomputes the total from column 2 of every remaining row. It also rewrites column 1 as
        ' a running number plus the text of column 18, so after removing the second of three rows
        ' the former third row becomes "2. …". Each row must have at least 21 subitems.
        For z As Integer = 0 To ListView4.Items.Count - 1
            SumPrice += CDbl(ListView4.Items(z).SubItems(2).Text)
            ListView4.Items(z).SubItems(1).Text = (z + 1).ToString & ". " & ListView4.Items(z).SubItems(18).Text
            ' Even indexes (rows 1, 3, 5 as shown) get Honeydew and odd ones White, giving
            ' alternate stripes that stay correct after removals.
            If z Mod 2 = 0 Then
                ListView4.Items(z).SubItems(0).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(1).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(2).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(3).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(4).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(5).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(6).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(7).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(8).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(9).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(10).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(11).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(12).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(13).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(14).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(15).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(16).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(17).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(18).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(19).BackColor = Color.Honeydew
                ListView4.Items(z).SubItems(20).BackColor = Color.Honeydew
            Else
                ListView4.Items(z).SubItems(0).BackColor = Color.White
                ListView4.Items(z).SubItems(1).BackColor = Color.White
                ListView4.Items(z).SubItems(2).BackColor = Color.White
                ListView4.Items(z).SubItems(3).BackColor = Color.White
                ListView4.Items(z).SubItems(4).BackColor = Color.White
                ListView4.Items(z).SubItems(5).BackColor = Color.White
                ListView4.Items(z).SubItems(6).BackColor = Color.White
                ListView4.Items(z).SubItems(7).BackColor = Color.White
                ListView4.Items(z).SubItems(8).BackColor = Color.White
                ListView4.Items(z).SubItems(9).BackColor = Color.White
                ListView4.Items(z).SubItems(10).BackColor = Color.White
                ListView4.Items(z).SubItems(11).BackColor = Color.White
                ListView4.Items(z).SubItems(12).BackColor = Color.White
                ListView4.Items(z).SubItems(13).BackColor = Color.White
                ListView4.Items(z).SubItems(14).BackColor = Color.White
                ListView4.Items(z).SubItems(15).BackColor = Color.White
                ListView4.Items(z).SubItems(16).BackColor = Color.White
                ListView4.Items(z).SubItems(17).BackColor = Color.White
                ListView4.Items(z).SubItems(18).BackColor = Color.White
                ListView4.Items(z).SubItems(19).BackColor = Color.White
                ListView4.Items(z).SubItems(20).BackColor = Color.White
            End If
        Next
        txtSunDrugPrice.Text = SumPrice.ToString("#,##0.00")
        txtDNAME.Enabled = True
        txtDNAME.Text = ""
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDNAME.Select()
        tmpDRUGPRICE = 0
        lblUnit.Text = ""
        tmpDRowID = ""
        ' Delete is disabled until another drug row is selected, because tmpDRowID has just been
        ' cleared.
        cmdDrugDel.Enabled = False
        cmdDrugAdd.Enabled = True
        txtDoseCode.Text = ""
    End Sub

    ''' <summary>
    ''' Validation runs only on Enter and only when the masked text holds something other than
    ''' slashes and underscores, so an empty mask is accepted as no date.
    ''' </summary>
    Private Sub txtAPDATE_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAPDATE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtAPDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                    ' An invalid date is cleared and highlighted pink. Any exception during the
                    ' check is swallowed, leaving the field unchanged.
                    If CheckDate(txtAPDATE.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtAPDATE.Clear()
                        txtAPDATE.BackColor = Color.LightPink
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The picker handlers (lost focus, value change and Enter) all copy its date into txtAPDATE as
    ''' dd/MM/yyyy, keeping the text box in step with the picker.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtAPDATE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtAPDATE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtAPDATE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
        ' Runs after every key press in the picker, not only Enter, so focus returns to the text
        ' box on any key.
        txtAPDATE.Select()
    End Sub

    Private Sub cmdLABappoint_Click(sender As System.Object, e As System.EventArgs) Handles cmdLABappoint.Click
        ' The date is stored with its mask characters stripped, leaving digits only. Both shared
        ' values hold data only while the modal dialog is open, because ShowDialog blocks until it
        ' closes and they are cleared right after.
        sAPDATE = txtAPDATE.Text.Replace("_", "").Replace("/", "")
        pPID = txtPID.Text
        Dim objfrmLabAppoint As New frmLabAppoint
        objfrmLabAppoint.ShowDialog()
        sAPDATE = ""
        pPID = ""
    End Sub

    Private Sub cmdDrugDoseEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugDoseEdit.Click
        ' Shares the current drug's ID and name through shared fields before the modal dose dialog
        ' opens. SearchDrugDose then runs after the dialog closes, so the dose list reflects any
        ' change made there.
        dDIDSTD = tmpDIDSTD
        dDNAME = txtDNAME.Text
        Dim objfrmDrugSelectDose As New frmDrugSelectDose
        objfrmDrugSelectDose.ShowDialog()
        SearchDrugDose()
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick
        ' With several rows selected, the last one wins. Column 0 supplies the visit sequence and
        ' column 10 the row ID.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1

            With ListView1.SelectedItems(i)
                sSEQ = .SubItems(0).Text
                tmpRowID = .SubItems(10).Text
            End With
        Next
        ' Also runs when nothing is selected, in which case ShowData uses whatever sSEQ and
        ' tmpRowID already held.
        ShowData()
    End Sub
End Class
