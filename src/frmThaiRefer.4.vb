' Event handlers for the referral form, all driven by the user's clicks and choices. Four
' coordinate check boxes act as one exclusive group. The specialty choice filters the level list,
' and the clinic choice loads sub-clinics through ClsBusiness4 lookups. The tube check box and its
' two fields build the memo text. Clicking a visit in ListView1 or ListView3 fills ListView2 or
' ListView4 with that visit's drugs or procedures through ClsBusiness lookups. The handlers share
' only the form's controls and keep no state of their own.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Data

Partial Public Class frmThaiRefer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler and the three below make the coordinate boxes act like radio buttons: ticking
    ''' one clears the other three, while unticking one leaves all of them clear, so no choice at
    ''' all is allowed. Checked has already toggled when Click fires, so the test sees the new
    ''' state.
    ''' </summary>
    Private Sub coordinate_doctor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coordinate_doctor.Click
        If coordinate_doctor.Checked = True Then
            coordinate_no.Checked = False
            coordinate_not.Checked = False
            coordinate_nurse.Checked = False

        End If
    End Sub

    Private Sub coordinate_no_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coordinate_no.Click
        If coordinate_no.Checked = True Then
            coordinate_doctor.Checked = False
            coordinate_not.Checked = False
            coordinate_nurse.Checked = False

        End If
    End Sub

    Private Sub coordinate_not_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coordinate_not.Click
        If coordinate_not.Checked = True Then
            coordinate_doctor.Checked = False
            coordinate_no.Checked = False
            coordinate_nurse.Checked = False

        End If
    End Sub

    Private Sub coordinate_nurse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coordinate_nurse.Click
        If coordinate_nurse.Checked = True Then
            coordinate_doctor.Checked = False
            coordinate_no.Checked = False
            coordinate_not.Checked = False

        End If
    End Sub


    Private Sub cboSpclty_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSpclty.SelectedValueChanged
        Dim ds As DataSet
        ' Only OPD and ER filter levels, by level_type equal to the specialty text, so choosing
        ' "ER" adds WHERE level_type = 'ER'. Any other specialty loads every level.
        If cboSpclty.Text = "OPD" Or cboSpclty.Text = "ER" Then
            ds = ClsBusiness4.Lc_Business4.SELECT_TABLE("level_id,level_name", "level", " WHERE level_type = '" & Me.cboSpclty.Text & "'")
        Else
            ds = ClsBusiness4.Lc_Business4.SELECT_TABLE("level_id,level_name", "level", " ")
        End If

        ' If the query finds no rows, cboLevel keeps whatever list it was bound to before.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLevel
                .DataSource = ds.Tables(0)
                .DisplayMember = "level_name"
                .ValueMember = "level_id"
                ' Blanking Text after binding shows no level as chosen, so the user has to pick
                ' one for the new list.
                .Text = ""
            End With
        End If

    End Sub

    Private Sub cboClinic_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClinic.SelectionChangeCommitted
        Dim ds As DataSet = ClsBusiness4.Lc_Business4.SELECT_TABLE("ClinicSub_id,ClinicSub_name", "clinicgroupsub", " WHERE ClinicGroup_Subid = '" & cboClinic.SelectedValue & "'")
        ' The sub-clinic combo and Label26 appear only when the chosen clinic has sub-clinic rows.
        ' Otherwise both are hidden, though the combo keeps its old binding.
        If ds.Tables(0).Rows.Count > 0 Then
            Me.cboClinicSub.Visible = True
            Me.Label26.Visible = True
            With cboClinicSub
                .DataSource = ds.Tables(0)
                .DisplayMember = "ClinicSub_name"
                .ValueMember = "ClinicSub_id"
                .Text = ""
            End With
        Else
            Me.cboClinicSub.Visible = False
            Me.Label26.Visible = False
        End If
    End Sub

    Private Sub eet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eet.Click
        ' Ticking writes the memo from the current tube number and mark, enables both fields,
        ' focuses the number and sets txtV. Unticking blanks the memo and txtV and disables the
        ' fields. The memo is replaced whole either way.
        If eet.Checked = True Then
            txtMemo.Text = "on Endotracheal tube No." & Me.eet_no.Text & " mark " & Me.eet_mask.Text
            eet_mask.Enabled = True
            eet_no.Enabled = True
            eet_no.Select()
            txtV.Text = "T"
        Else
            Me.txtMemo.Text = ""
            eet_mask.Enabled = False
            eet_no.Enabled = False
            txtV.Text = ""
        End If
    End Sub

    Private Sub cboLoads_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLoads.SelectionChangeCommitted
        ' Every load choice except "04" shows the date picker and time field and resets the time
        ' to "00:00". "04" hides them and blanks the time.
        If cboLoads.SelectedValue <> "04" Then
            Me.Label23.Visible = True
            Me.DateTimePicker1.Visible = True
            Me.load_time.Visible = True
            Me.load_time.Text = "00:00"
        Else
            Me.Label23.Visible = False
            Me.DateTimePicker1.Visible = False
            Me.load_time.Visible = False
            Me.load_time.Text = ""
        End If
    End Sub

    Private Sub eet_no_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles eet_no.KeyPress
        txtMemo.Text = ""
        ' The memo is rebuilt from both fields on each key press, so any other text typed into it
        ' is lost. The mark field's handler below does the same.
        txtMemo.Text = "on Endotracheal tube No." & Me.eet_no.Text & " mark " & Me.eet_mask.Text

    End Sub

    Private Sub eet_mask_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles eet_mask.KeyPress
        txtMemo.Text = ""
        txtMemo.Text = "on Endotracheal tube No." & Me.eet_no.Text & " mark " & Me.eet_mask.Text


    End Sub

    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        Dim i As Integer
        ' Each row's check is set to match CheckBox1 after the click. With an empty list the loops
        ' run zero times.
        If CheckBox1.Checked = True Then
            For i = 0 To Me.ListView1.Items.Count - 1
                ListView1.Items.Item(i).Checked = True
            Next
        Else
            For i = 0 To Me.ListView1.Items.Count - 1
                ListView1.Items.Item(i).Checked = False
            Next
        End If

    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' Shows the drugs of the visit clicked; its SEQ is in the first column.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' Drugs with STATUS_AF '8' are left out. IFNULL turns a missing dose into an empty string,
        ' so the dose lookup gets a string rather than a database null.
        Dim dsp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT,UNIT,IFNULL(DRUG_DOSE,'') AS DRUG_DOSE", "m_drug_opd", "WHERE SEQ = '" & ListView1.SelectedItems(0).SubItems(0).Text & "' AND STATUS_AF <> '8' ORDER BY DNAME")
        ' The list is cleared first so that it holds only the clicked visit's drugs.
        ListView2.Items.Clear()
        For i As Integer = 0 To dsp.Tables(0).Rows.Count - 1
            Dim lvi As ListViewItem = ListView2.Items.Add(dsp.Tables(0).Rows(i)("DNAME").ToString)
            ' The second column joins the raw AMOUNT, a space and the unit name looked up from the
            ' UNIT code.
            lvi.SubItems.Add(dsp.Tables(0).Rows(i)("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dsp.Tables(0).Rows(i)("UNIT")))
            lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dsp.Tables(0).Rows(i)("DRUG_DOSE")))
        Next
    End Sub

    Private Sub ListView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView3.Click
        ' Shows the procedures of the visit clicked; its SEQ is in the first column.
        If ListView3.SelectedItems.Count = 0 Then Exit Sub
        Dim dsp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE", "m_procedure_opd", "WHERE SEQ = '" & ListView3.SelectedItems(0).SubItems(0).Text & "' AND STATUS_AF <> '8' ORDER BY PROCEDCODE")
        ListView4.Items.Clear()
        For i As Integer = 0 To dsp.Tables(0).Rows.Count - 1
            ' Each procedure code is added as the name that SELECT_NAME_ICD9 returns for it, with
            ' "1" as the second argument. The rows come in PROCEDCODE order.
            ListView4.Items.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9(dsp.Tables(0).Rows(i)("PROCEDCODE"), "1"))
        Next
    End Sub

End Class
