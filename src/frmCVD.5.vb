' Holds the handlers of the assessment form that check a second blood-pressure date and a provider
' code, look up a risk band in l_cvd, and save a new n_cvd record. CheckCVD reads the diabetes,
' smoking and cholesterol inputs, lblSBP and the form-level tmpAge and tmpSex. It keeps the
' matched band in tmpCVD and enables cmdAdd only while tmpROWID is empty. cmdAdd_Click then
' validates every required input and converts Buddhist-era dates to Gregorian yyyyMMdd strings. It
' refuses a second record for the same PID and service date, demotes earlier records to STATUS_AF
' '0', inserts the new one as '1', and reloads the list through ShowData.
Partial Public Class frmCVD
    Inherits System.Windows.Forms.Form

    Private Sub txtBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBP2.Leave

        ' A mask holding only "/" and "_" counts as empty, so the field may be left blank without
        ' any check and without recomputing the band.
        If txtBP2.Text.Replace("/", "").Replace("_", "") = "" Then
        Else
            ' When either check fails, the field is cleared, tinted pink and refocused, and Exit
            ' Sub skips CheckCVD so no band is computed from a rejected date.
            If Not CheckDate(txtBP2.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                txtBP2.Clear()
                txtBP2.BackColor = Color.LightPink
                txtBP2.Select()
                Exit Sub
            ElseIf Not CheckDateToday(CDate(txtBP2.Text).AddYears(-543).ToString("yyyyMMdd")) Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                txtBP2.Clear()
                txtBP2.BackColor = Color.LightPink
                txtBP2.Select()
                Exit Sub
            End If
            ' Reached only with a valid, non-future date. The band is recomputed here in case the
            ' other inputs are already complete.
            CheckCVD()
        End If
    End Sub


    ''' <summary>
    ''' On Enter, a valid code is pushed into the combo and focus jumps to cmdSave if enabled,
    ''' otherwise to cmdAdd. An invalid code shows an error and keeps focus with its text selected.
    ''' Any exception is swallowed by the empty Catch blocks.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        If cmdSave.Enabled = True Then
                            cmdSave.Focus()
                        ElseIf cmdAdd.Enabled = True Then
                            cmdAdd.Focus()
                        End If
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same code check on leaving the box, so the combo follows a code typed without
    ''' pressing Enter.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(txtPROVIDER.Text) Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtPROVIDER.SelectAll()
        End If
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the chosen value back so the text box and combo keep showing the same provider.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue

    End Sub

    ''' <summary>
    ''' Does nothing until all four inputs are filled, so an incomplete form leaves lblCVD, the
    ''' panel colour and tmpCVD as they were.
    ''' </summary>
    Private Sub CheckCVD()
        Dim ds As DataSet
        If txtDM.Text.Replace("_", "") <> "" And txtSmoke.Text.Replace("_", "") <> "" And txtCHOL.Text.Replace("_", "") <> "" And lblSBP.Text <> "" Then
            ' A cholesterol type of "0" leaves out the CHOL_MIN/CHOL_MAX range, so the lookup
            ' matches on age, sex, diabetes, smoking and SBP only. Other types must also fall
            ' within the cholesterol range of a row. SqlNumber turns non-numeric input into NULL,
            ' and under SQL rules a comparison with NULL is not true, so that case finds no row.
            If txtCHOL.Text = "0" Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CVD", "l_cvd", " WHERE (" & SqlNumber(tmpAge) & " >= AGE_MIN AND " & SqlNumber(tmpAge) & " <= AGE_MAX) AND " _
                                              & "CHOL_TYPE = '" & SqlText(txtCHOL.Text) & "' AND " _
                                              & "Dm_TYPE = '" & SqlText(txtDM.Text) & "' AND " _
                                              & "SEX = '" & SqlText(tmpSex) & "' AND " _
                                              & "(" & SqlNumber(lblSBP.Text) & " >= SBP_MIN AND  " & SqlNumber(lblSBP.Text) & " <= SBP_MAX) " _
                                              & " AND " _
                                              & "SMOKE = '" & SqlText(txtSmoke.Text) & "' ")
            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CVD", "l_cvd", " WHERE (" & SqlNumber(tmpAge) & " >= AGE_MIN AND " & SqlNumber(tmpAge) & " <= AGE_MAX) AND " _
                                               & "CHOL_TYPE = '" & SqlText(txtCHOL.Text) & "' AND " _
                                               & "Dm_TYPE = '" & SqlText(txtDM.Text) & "' AND " _
                                               & "SEX = '" & SqlText(tmpSex) & "' AND " _
                                               & "(" & SqlNumber(lblSBP.Text) & " >= SBP_MIN AND  " & SqlNumber(lblSBP.Text) & " <= SBP_MAX) " _
                                               & " AND (" & SqlNumber(txtCHOL_result.Text) & " >= CHOL_MIN AND  " & SqlNumber(txtCHOL_result.Text) & " <= CHOL_MAX)" _
                                               & " AND " _
                                               & "SMOKE = '" & SqlText(txtSmoke.Text) & "' ")
            End If


            ' Only the first matching row is used. With no match nothing changes and cmdAdd stays
            ' as it was.
            If ds.Tables(0).Rows.Count > 0 Then
                tmpCVD = ds.Tables(0).Rows(0).Item("CVD")
                ' Codes "1" to "5" each set a band label and panel colour. Any other value still
                ' lands in tmpCVD but leaves the label and colour untouched.
                Select Case ds.Tables(0).Rows(0).Item("CVD")
                    Case "1"
                        lblCVD.Text = "น้อยกว่า 10%"
                        Panel1.BackColor = Color.GreenYellow
                    Case "2"
                        lblCVD.Text = "10 - <20%"
                        Panel1.BackColor = Color.Yellow
                    Case "3"
                        lblCVD.Text = "20 - <30%"
                        Panel1.BackColor = Color.Orange
                    Case "4"
                        lblCVD.Text = "30 - <40%"
                        Panel1.BackColor = Color.Tomato
                    Case "5"
                        lblCVD.Text = "40% ขึ้นไป"
                        Panel1.BackColor = Color.IndianRed
                End Select
                If tmpROWID = "" Then
                    cmdAdd.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        ' Each check stops at the first missing field and moves focus there, so only one message
        ' appears per click.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันที่ประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        ElseIf txtDM.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการเป็นเบาหวานก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDM.Select()
            Exit Sub
        ElseIf txtSmoke.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการสูบบุหรี่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSmoke.Select()
            Exit Sub
        ElseIf txtCHOL.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ Cholesterol ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHOL.Select()
            Exit Sub
        ElseIf txtCHOL.Text = "1" Then
            If txtCHOL_result.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("ใส่ผลการตรวจ Cholesterol ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCHOL_result.Select()
                Exit Sub
            ElseIf txtDATE_CHOL.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("กำหนดวันที่ตรวจ Cholesterolก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_CHOL.Select()
                Exit Sub
            End If
        End If

        ' Both SBP/DBP pairs must be filled before the two measurement dates are checked.
        If txtSBP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ SBP ครั้งที่ 1 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.Select()
            Exit Sub
        ElseIf txtDBP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ DBP ครั้งที่ 1 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.Select()
            Exit Sub
        ElseIf txtSBP2.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ SBP ครั้งที่ 2 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.Select()
            Exit Sub
        ElseIf txtDBP2.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ DBP ครั้งที่ 2 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP2.Select()
            Exit Sub
        End If


        If txtBP1.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันที่ตรวความดันครั้งที่ 1 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBP1.Select()
            Exit Sub
        ElseIf txtBP2.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันที่ตรวความดันครั้งที่ 2 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBP2.Select()
            Exit Sub
        End If

        If txtPROVIDER.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดผู้ตรวจประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If

        Dim DATEs, DATEc, DATEb1, DATEb2, PROVIDERs, DATEv As String
        DATEs = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' Subtracts 543 from the first four characters through implicit string-to-number
        ' conversion. For example, "25670315" becomes "2024" & "0315", giving "20240315".
        DATEs = DATEs.ToString.Substring(0, 4) - 543 & DATEs.ToString.Substring(4, 4)

        '------------------------------------------------

        DATEc = ""
        ' With no cholesterol test, an empty DATE_CHOL is stored.
        If txtCHOL.Text = "1" Then
            DATEc = CDate(txtDATE_CHOL.Text).AddYears(-543).ToString("yyyyMMdd")
        Else
            DATEc = ""
        End If

        DATEb1 = CDate(txtBP1.Text).AddYears(-543).ToString("yyyyMMdd")
        DATEb2 = CDate(txtBP2.Text).AddYears(-543).ToString("yyyyMMdd")

        PROVIDERs = txtPROVIDER.Text
        ' The year part is the first four characters of the server date string minus 543, followed
        ' by the next ten characters. The string therefore needs at least fourteen characters, or
        ' Substring throws.
        DATEv = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' A record with the same PID and service date blocks the insert unless its STATUS_AF is
        ' '8'.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_cvd", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & SqlText(DATEs) & "' AND STATUS_AF <> '8' ")
        If ds2.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการบันทึกแล้ว ไม่สามารถบันทึกซ้ำได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' This must run before the insert. Otherwise the new row would also be reset to '0'
            ' and no record would carry '1'.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_cvd", " STATUS_AF = '0' ", " PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ")
            ' CHOL_RESULT is written from the text box even when no test was done. STATUS_AF is
            ' fixed at '1' and D_UPDATE takes DATEv.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_cvd (HOSPCODE,PID,DATE_SERV,AGE,DM,SMOKE,CHOL_TEST,CHOL_RESULT,DATE_CHOL,SBP1,DBP1,SBP2,DBP2,DATE_BP1,DATE_BP2,SBP,DBP,PROVIDER,CVD,STATUS_AF,D_UPDATE,USER_REC)", _
                                            "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','" & SqlText(DATEs) & "','" & SqlText(tmpAge) & "','" & SqlText(txtDM.Text) & "','" & SqlText(txtSmoke.Text) & "','" & SqlText(txtCHOL.Text) & "','" & SqlText(txtCHOL_result.Text) & "','" & SqlText(DATEc) & "','" & SqlText(txtSBP.Text) & "','" & SqlText(txtDBP.Text) & "','" & SqlText(txtSBP2.Text) & "','" & SqlText(txtDBP2.Text) & "','" & SqlText(DATEb1) & "','" & SqlText(DATEb2) & "','" & SqlText(lblSBP.Text) & "','" & SqlText(lblDBP.Text) & "','" & SqlText(PROVIDERs) & "','" & SqlText(tmpCVD) & "','" & "1" & "','" & SqlText(DATEv) & "','" & SqlText(vUSERID) & "'")
            ' ShowData disables cmdSave and cmdDel, and cmdAdd is disabled after it, so one click
            ' cannot insert twice.
            ShowData()
            cmdAdd.Enabled = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Lists the person's records whose STATUS_AF is not '8', newest DATE_SERV first. The count
    ''' uses "#,##0", so 1234 shows as "1,234".
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_cvd ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label16.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' With no rows the list is cleared here, because DisplayData is not called.
            ListView1.Items.Clear()
            Label16.Text = "จำนวน 0 รายการ"
        End If
        cmdSave.Enabled = False
        cmdDel.Enabled = False
    End Sub


    ''' <summary>
    ''' Parses with invariant culture and NumberStyles.Number and returns the canonical decimal
    ''' text. For example, " 1,200.5 " becomes "1200.5". Nothing or unparsable input yields the
    ''' literal NULL, so raw text never reaches the query.
    ''' </summary>
    Private Shared Function SqlNumber(ByVal value As String) As String
        Dim n As Decimal
        If value IsNot Nothing AndAlso Decimal.TryParse(value.Trim(), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, n) Then
            Return n.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

End Class
