' Saves a person's risk-register entry to m_ncdscreen_regis from the form's screening, measurement
' and checkbox fields, and handles the discharge controls and helper dialogs that feed it.
' SaveData reads state set elsewhere (tmpUpdate, pPID, vHcode, vUSERID) to decide whether to
' insert a new row or update the person's active one. The discharge combo writes its index into
' lblDISCHARGE, and the picker handlers copy the chosen date into txtDDISCHARGE; SaveData checks
' both before writing. cmdSearchNCDSCREEN stores the ROWID of the latest active screening in
' pROWID and then calls SearchNcdscreen.
Partial Public Class frmNcdscreenRiskReister
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Validates, converts the dates, then inserts or updates and closes the form. Both guards exit
    ''' before any database call.
    ''' </summary>
    Private Sub SaveData()

        ' A blank masked box still holds its slashes and underscore prompts, so both are stripped
        ' before the emptiness test.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("ยังไม่เคยมีการคัดกรองฯ กรุณาคัดกรองฯ ก่อนขึ้นทะเบียน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A non-empty lblDISCHARGE means a combo entry other than index 0 was chosen, which makes
        ' a discharge date mandatory.
        If lblDISCHARGE.Text <> "" Then
            If txtDDISCHARGE.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("กรุณากำหนดวันที่จำหน่ายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        Dim d_SERV As Date = CDate(txtDATE_SERV.Text)
        Dim e_DATE_SERV As String = d_SERV.ToString("yyyyMMdd")
        ' Subtracts 543 from the four-digit year and keeps MMdd. For example, 25670315 becomes
        ' 2024 & 0315 = 20240315.
        e_DATE_SERV = CDbl(e_DATE_SERV.ToString.Substring(0, 4)) - 543 & e_DATE_SERV.ToString.Substring(4, 4)
        nDATE_SERV = txtDATE_SERV.Text

        Dim WEIGHT As String = SqlText(txtWEIGHT.Text.Replace("_", ""))
        Dim HEIGHT As String = SqlText(txtHEIGHT.Text.Replace("_", ""))
        Dim WAIST_CM As String = SqlText(txtWAIST_CM.Text.Replace("_", ""))
        Dim SBP_1 As String = SqlText(txtSBP_1.Text)
        Dim DBP_1 As String = SqlText(txtDBP_1.Text)
        Dim SBP_2 As String = SqlText(txtSBP_2.Text)
        Dim DBP_2 As String = SqlText(txtDBP_2.Text)
        Dim BSLEVEL As String = SqlText(txtBSLEVEL.Text)
        Dim BSTEST As String = SqlText(txtBSTEST.Text.Replace("_", ""))
        Dim PROVIDER As String = SqlText(txtPROVIDER.Text.Replace("_", ""))
        ' Applies the same 543 year shift to the server time text and keeps the ten characters
        ' after the year. MySQL_Sysdate is called once for each part.
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Dim STATUS_AF As String = ""
        Dim f_DATE_SERV As String = ""
        Dim DISCHARGE As String = lblDISCHARGE.Text
        ' STATUS_AF 0 marks the entry discharged. The update's WHERE clause matches only STATUS_AF
        ' = '1', so a row saved as 0 is not reached by later updates.
        If lblDISCHARGE.Text <> "" Then
            d_SERV = CDate(txtDDISCHARGE.Text)
            f_DATE_SERV = d_SERV.ToString("yyyyMMdd")
            f_DATE_SERV = CDbl(f_DATE_SERV.ToString.Substring(0, 4)) - 543 & f_DATE_SERV.ToString.Substring(4, 4)
            STATUS_AF = "0"
        Else
            STATUS_AF = "1"
        End If

        Dim SMOKE As String = SqlText(txtSMOKE.Text)
        Dim ALCOHOL As String = SqlText(txtALCOHOL.Text)
        Dim DM As String = ""
        Dim HT As String = ""
        Dim BMI As String = ""
        Dim FAMILY As String = ""
        Dim BEHAV As String = ""


        ' Each risk checkbox is stored as the text flag 1 or 0.
        If chkDM.Checked = True Then
            DM = "1"
        Else
            DM = "0"
        End If

        If chkHT.Checked = True Then
            HT = "1"
        Else
            HT = "0"
        End If

        If chkBMI.Checked = True Then
            BMI = "1"
        Else
            BMI = "0"
        End If

        If chkFamily.Checked = True Then
            FAMILY = "1"
        Else
            FAMILY = "0"
        End If

        If chkBEHAV.Checked = True Then
            BEHAV = "1"
        Else
            BEHAV = "0"
        End If

        ' The insert writes STATUS_AF as the literal 1, so a new registration is active whatever
        ' the discharge selection.
        If tmpUpdate = False Then

            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ncdscreen_regis " & _
                "(HOSPCODE,PID,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SMOKE,ALCOHOL,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,DM,HT,BMI,FAMILY,BEHAV)", _
                             "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & e_DATE_SERV & "','" & WEIGHT & "','" & HEIGHT & "','" & WAIST_CM & "','" & SBP_1 & "'," & _
                              "'" & DBP_1 & "','" & SBP_2 & "','" & DBP_2 & "','" & BSLEVEL & "','" & BSTEST & "','" & SMOKE & "','" & ALCOHOL & "','" & PROVIDER & "'," & _
                              "'" & D_UPDATE & "','" & SqlText(vUSERID) & "','1','" & DM & "','" & HT & "','" & BMI & "','" & FAMILY & "','" & BEHAV & "'")
        Else

            ' Touches only the person's rows with STATUS_AF = '1'. HOSPCODE, PID and USER_REC keep
            ' their stored values.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen_regis", "DATE_SERV = '" & e_DATE_SERV & "', WEIGHT = '" & WEIGHT & "'," & _
            "HEIGHT = '" & HEIGHT & "',WAIST_CM = '" & WAIST_CM & "',SBP_1  = '" & SBP_1 & "',DBP_1 = '" & DBP_1 & "',SBP_2 = '" & SBP_2 & "',DBP_2 = '" & DBP_2 & "'," & _
            "BSLEVEL = '" & BSLEVEL & "',SMOKE = '" & SMOKE & "',ALCOHOL = '" & ALCOHOL & "',BSTEST = '" & BSTEST & "'," & _
            "PROVIDER = '" & PROVIDER & "',D_UPDATE = '" & D_UPDATE & "',STATUS_AF = '" & STATUS_AF & "',DM = '" & DM & "',HT = '" & HT & "',BMI = '" & BMI & "'," & _
            "FAMILY = '" & FAMILY & "',BEHAV = '" & BEHAV & "' ", "PID = '" & SqlText(pPID) & "' AND STATUS_AF = '1' ")

        End If

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()

    End Sub


    ''' <summary>
    ''' Pressing Enter, losing focus and changing the value all copy the picker date into
    ''' txtDDISCHARGE as dd/MM/yyyy. SaveData later parses that text with CDate.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDDISCHARGE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtDDISCHARGE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDDISCHARGE.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Index 0 clears lblDISCHARGE, so SaveData treats it as no discharge. Any other choice stores
    ''' its index as text.
    ''' </summary>
    Private Sub cboDischarge_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDischarge.SelectionChangeCommitted
        lblDISCHARGE.Text = CStr(cboDischarge.SelectedIndex)
        If cboDischarge.SelectedIndex = 0 Then lblDISCHARGE.Text = ""
    End Sub

    ''' <summary>
    ''' pPID is overwritten only when a PID is shown. Otherwise the dialog opens with whatever pPID
    ''' already held.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtPID.Text <> "" Then pPID = txtPID.Text
        Dim n As New frmPersonAdd
        n.ShowDialog()
    End Sub

    ''' <summary>
    ''' ffPID is set only while the modal dialog is open and is reset to empty after it closes.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If txtPID.Text = "" Then
            MessageBox.Show("เลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ffPID = txtPID.Text
        Dim f As New frmFamilyFolder
        f.ShowDialog()
        ffPID = ""
    End Sub

    ''' <summary>
    ''' Picks the newest active screening for pPID by DATE_SERV. When none exists, pROWID keeps its
    ''' old value and SearchNcdscreen is not called.
    ''' </summary>
    Private Sub cmdSearchNCDSCREEN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchNCDSCREEN.Click

        Dim dsP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_ncdscreen ", " WHERE STATUS_AF = '1' AND PID = '" & SqlText(pPID) & "' ORDER BY DATE_SERV DESC LIMIT 1 ")

        If dsP.Tables(0).Rows.Count > 0 Then

            pROWID = CStr(dsP.Tables(0).Rows(0).Item("ROWID"))
            SearchNcdscreen()

        End If

    End Sub

End Class
