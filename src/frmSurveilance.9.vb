' Backs the surveillance form's person, school, race, syndrome and death-date fields. chkNation
' looks up the person in pPID to set chkNationResult and a default race code. The school choice
' fills the class list, and the class choice sets lblClass. The race text box holds "1" to "3" and
' the race combo holds index 0 to 2, and each control updates the other. The syndrome search
' dialog hands back its choice through the shared SurveilSyndrome, which is reset after every use.
Imports ClsBusiness

Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    Private Sub chkNation()

        ' pPID is placed directly into the WHERE text, so it must be set before this runs. Rows
        ' whose STATUS_AF is '8' are not counted.
        Dim dsN As DataSet = Lc_Business.SELECT_TABLE("PID", "m_person", "WHERE PID  = '" & pPID & "' AND NATION = '099' AND STATUS_AF <> '8'  ")

        ' Any matching row gives False and a blank race box. No row, including when no person has
        ' that PID, gives True and "1".
        If dsN.Tables(0).Rows.Count > 0 Then 'ไม่ใช่คนไทย
            chkNationResult = False
            Me.txtRace1.Text = ""
        Else                                 'เป็นคนไทย
            chkNationResult = True
            Me.txtRace1.Text = "1"

        End If

    End Sub

    Private Sub cboSchool_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSchool.SelectionChangeCommitted

        ' The school combo's value is the school type joined to the HID, so it is matched with
        ' CONCAT. Classes are limited to those listed in n_school_type for that same pair and
        ' sorted by class code.
        Dim ds2 As DataSet = Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,CLASS_CODE,CLASS_DESC", _
                                                      " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_class C ON(A.HID = C.HID AND B.CLASS_CODE = C.CLASS AND A.SCHOOL_TYPE = C.SCHOOL_TYPE) ", _
                                                      " WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & Me.cboSchool.SelectedValue & "' AND CLASS_CODE IN(SELECT CLASS FROM n_school_type WHERE CONCAT(SCHOOL_TYPE,HID) = '" & Me.cboSchool.SelectedValue & "')  GROUP BY A.HID,C.SCHOOL_TYPE,CLASS_CODE ORDER BY CLASS_CODE ")

        ' If no class matches, cboClass keeps whatever list it had before.
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboClass
                .DataSource = ds2.Tables(0)
                .DisplayMember = "CLASS_DESC"
                .ValueMember = "CLASS_CODE"
                ' Setting the index in code does not raise SelectionChangeCommitted, so lblClass
                ' is not updated here.
                .SelectedIndex = 0
            End With
        End If
        lblSchool.Text = cboSchool.Text

    End Sub

    Private Sub chkStudent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStudent.Click
        If chkStudent.Checked Then
            Me.cboSchool.Enabled = True
            Me.cboClass.Enabled = True
        Else
            Me.cboSchool.Enabled = False
            Me.cboClass.Enabled = False
            lblClass.Text = ""
            lblSchool.Text = ""
        End If
    End Sub

    Private Sub txtRace1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRace1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Only "1", "2" or "3" is accepted. For example, "2" selects combo index 1, and
                ' any other text only shows the message.
                If txtRace1.Text <> "1" And txtRace1.Text <> "2" And txtRace1.Text <> "3" Then
                    MessageBox.Show("กำหนดประเภทคนต่างด้าวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK)
                Else
                    cboRace1.SelectedIndex = CInt(txtRace1.Text) - 1
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtRace1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRace1.Leave
        ' This runs the same check when focus leaves, so a box left blank by chkNation shows the
        ' message.
        If txtRace1.Text <> "1" And txtRace1.Text <> "2" And txtRace1.Text <> "3" Then
            MessageBox.Show("กำหนดประเภทคนต่างด้าวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK)
        Else
            cboRace1.SelectedIndex = CInt(txtRace1.Text) - 1
        End If
    End Sub

    Private Sub cboClass_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClass.SelectionChangeCommitted
        lblClass.Text = cboClass.SelectedValue
    End Sub

    Private Sub cboRace1_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRace1.SelectionChangeCommitted
        ' This is the reverse mapping: combo index 2 writes "3" back to the text box.
        txtRace1.Text = Int(cboRace1.SelectedIndex) + 1
    End Sub

    Private Sub cmdDrugAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDrugAdd.Click

        Dim Form As New frmSyndromeSearch
        Form.ShowDialog()
        ' If SurveilSyndrome is still empty when the dialog closes, the current syndrome labels
        ' are kept.
        If SurveilSyndrome <> "" Then
            lblSYNDROME.Text = SurveilSyndrome
            lblSYNDROME_DESC.Text = Lc_Business.SELECT_NAME_SYNDROME_NAME(lblSYNDROME.Text)
        End If
        ' Clearing the value here means the next use of the dialog cannot pick up a stale choice.
        SurveilSyndrome = ""

    End Sub

    Private Sub cmdDrugDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDrugDel.Click
        lblSYNDROME.Text = ""
        lblSYNDROME_DESC.Text = ""
    End Sub

    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Me.txtDATE_DEATH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        ' Each of the three picker handlers writes the date as dd/MM/yyyy. This one also moves
        ' focus to the complication field.
        Me.txtDATE_DEATH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtCOMPLICATION.Select()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        Me.txtDATE_DEATH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub


End Class
