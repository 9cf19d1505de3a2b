Partial Public Class frmNCDScreenService
    Inherits System.Windows.Forms.Form

#Region "CVD"
    Private Sub optCVD_Family1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Family1.Click
        lblCVD_Family.Text = "1"
        CheckCVD()
    End Sub
    Private Sub optCVD_FamilyY2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Family2.Click
        lblCVD_Family.Text = "2"
        CheckCVD()
    End Sub
    Private Sub lblCVD_Self_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblCVD_Self.KeyDown
        ' This Try swallows exceptions from CheckCVD, such as blank numeric fields. The click
        ' handlers have no such guard.
        Try
            If e.KeyCode = Keys.Return Then
                Dim tmpArr(1) As String
                tmpArr(0) = "1"
                tmpArr(1) = "2"
                If Array.IndexOf(tmpArr, lblCVD_Self.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติโรคหัวใจในครอบครัวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                CheckCVD()
                lblCVD_Self.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lblCVD_Self_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCVD_Self.Leave
        ' A mask showing only prompt underscores counts as empty and is not validated.
        If lblCVD_Self.Text.Replace("_", "") = "" Then Return
        Dim tmpArr(1) As String
        tmpArr(0) = "1"
        tmpArr(1) = "2"
        If Array.IndexOf(tmpArr, lblCVD_Self.Text) = -1 Then
            MessageBox.Show("บันทึกประวัติโรคหัวใจในครอบครัวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Sub optCVD_Self1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Self1.Click
        lblCVD_Self.Text = "1"
        CheckCVD()
    End Sub
    Private Sub optCVD_SelfY2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Self2.Click
        lblCVD_Self.Text = "2"
        CheckCVD()
    End Sub
    ''' <summary>
    ''' Recomputes the score from scratch on every call, in the range 0 to 7 with one point per
    ''' factor, and sets the risk label and panel colour. Every field except blood sugar goes
    ''' through CInt, which throws InvalidCastException on blank or non-numeric text. So those boxes
    ''' must already hold numbers.
    ''' </summary>
    Private Sub CheckCVD()
        tmpScore = 0
        If (txtSMOKE.Text = "2" Or txtSMOKE.Text = "3" Or txtSMOKE.Text = "4") Then
            tmpScore += 1
        End If
        ' "/" gives a Double, so the readings are not rounded. Systolic 128 and 129 average 128.5,
        ' which adds no point. 128 and 134 average 131, which adds one.
        If (CInt(txtSBP_1.Text) + CInt(txtSBP_2.Text)) / 2 >= 130 Or (CInt(txtDBP_1.Text) + CInt(txtDBP_2.Text)) / 2 >= 85 Then
            tmpScore += 1
        End If
        ' Blood sugar is the only factor skipped when it is left blank.
        If txtBSLEVEL.Text <> "" Then
            If CInt(txtBSLEVEL.Text) >= 100 Then
                tmpScore += 1
            End If
        End If
        ' Any single abnormal lipid gives one point, not one per lipid. The limits are strict, so
        ' a TC of exactly 280 does not count.
        If CInt(lblTC.Text) > 280 Or CInt(lblTG.Text) > 150 Or CInt(lblLDL.Text) > 100 Or CInt(lblHDL.Text) < 40 Then
            tmpScore += 1
        End If
        ' For a height of 170 the limit is 85.0. A waist of 86 scores and a waist of 85 does not.
        If CInt(txtWAIST_CM.Text) > (CInt(txtHEIGHT.Text) / 2) Then
            tmpScore += 1
        End If
        If lblCVD_Family.Text = "1" Then
            tmpScore += 1
        End If
        If lblCVD_Self.Text = "1" Then
            tmpScore += 1
        End If
        ' Score bands are 0–2 yellow, 3–4 orange and 5 or more IndianRed.
        If tmpScore <= 2 Then
            Me.Label36.Text = "เสี่ยง"
            Me.Panel8.BackColor = Color.Yellow
        ElseIf tmpScore >= 3 And tmpScore <= 4 Then
            Me.Label36.Text = "เสี่ยงสูง"
            Me.Panel8.BackColor = Color.Orange
        ElseIf tmpScore >= 5 Then
            Me.Label36.Text = "เสี่ยงสูงมาก"
            Me.Panel8.BackColor = Color.IndianRed
        End If
    End Sub
#End Region
#Region "Smoke"
    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's pick, not on programmatic changes. Choosing
    ''' another code does not clear optSMOKE1.
    ''' </summary>
    Private Sub cboSMOKE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSMOKE.SelectionChangeCommitted
        lblSMOKE.Text = CStr(cboSMOKE.SelectedValue)
        If lblSMOKE.Text = "1B52" Then
            optSMOKE1.Checked = True
        End If

    End Sub
    Private Sub cboAlcohol_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlcohol.SelectionChangeCommitted
        lblAlcohol.Text = CStr(cboAlcohol.SelectedValue)
        If lblAlcohol.Text = "1B600" Then
            optALCOHOL1.Checked = True
            lblAlcohol2.Text = ""
            cboAlcohol2.Enabled = False
        Else
            cboAlcohol2.Enabled = True
        End If
    End Sub
    Private Sub cboAlcohol2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlcohol2.SelectionChangeCommitted
        lblAlcohol2.Text = CStr(cboAlcohol2.SelectedValue)
    End Sub
    Private Sub cboSmoke2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSmoke2.SelectionChangeCommitted
        lblSMOKE2.Text = CStr(cboSmoke2.SelectedValue)
    End Sub
#End Region
End Class
