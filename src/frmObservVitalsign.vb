''' <summary>
''' Provides a Windows Forms dialog that records or edits one vital-signs observation (conscious
''' level, the E/V/M values, pupils, temperature, PR, RR and blood pressure) in the m_observ table.
''' On load it binds the provider and conscious-level lists, then fills the fields from the row
''' named by pROWID when that variable is set. Enter in each field validates it and moves focus to
''' the next one, ending on the save button, and Leave handlers repeat the checks for mouse or Tab
''' moves. Saving reads shared variables set outside the class: obVitalSign chooses insert or
''' update, obPID/obSEQ/sDATE_SERV key a new row, and pROWID keys an update.
''' </summary>
Public Class frmObservVitalsign
    ''' <summary>
    ''' Turns a value into text that can sit inside a single-quoted SQL literal: Nothing and DBNull
    ''' become an empty string, backslashes are doubled for databases that treat them as escapes,
    ''' and quotes are doubled, so O'Neil becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmObservVitalsign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tb As DataSet

        ' Only providers with STATUS '1' are listed, shown as "code : prename name lname". IFNULL
        ' keeps a provider with no matching prename from collapsing the whole CONCAT to NULL.
        tb = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' An empty result leaves the combo unbound, so the SelectedValue assignments further down
        ' have nothing to match.
        If tb.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = tb.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        tb = ClsBusiness.Lc_Business.SELECT_TABLE("conscious_id,conscious_name", "l_conscious", " ")
        If tb.Tables(0).Rows.Count > 0 Then
            With cboConscious
                .DataSource = tb.Tables(0)
                .DisplayMember = "conscious_name"
                .ValueMember = "conscious_id"
                ' Clearing Text after binding leaves no conscious level preselected, so an
                ' untouched combo's SelectedValue stays unset instead of silently defaulting to
                ' the first row.
                .Text = ""
            End With
        End If
        ' The default provider is applied after the combo is bound so SelectedValue can find it;
        ' an existing record's PROVIDER below runs later and overrides it.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If

        If pROWID <> "" Then
            ' Loads the row being edited; when pROWID is empty the form opens blank for a new
            ' observation.
            tb = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_observ", " WHERE ROWID = '" & SqlText(pROWID) & "'")
            If tb.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(tb.Tables(0).Rows(0)("TIME_SERV")) Then
                    ' The DBNull test comes first so this string comparison never sees a DBNull
                    ' value.
                    If tb.Tables(0).Rows(0)("TIME_SERV") <> "" Then
                        ' Builds yyyyMMddHHmmss from DATE_SERV (year plus 543, then MMdd) and
                        ' TIME_SERV (HHmm) plus "00" seconds, e.g. "20240115" and "0930" give
                        ' "25670115093000", which parses back to the stored moment only when the
                        ' current culture counts years 543 ahead; the result is then re-formatted
                        ' as text and converted again for the picker.
                        DateTimePicker1.Value = Date.ParseExact(CStr(CDbl(tb.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & tb.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4) & tb.Tables(0).Rows(0)("TIME_SERV") & "00", "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy HH:mm:ss")
                    End If
                End If

                If Not IsDBNull(tb.Tables(0).Rows(0)("CONSCIOUS")) Then
                    cboConscious.SelectedValue = tb.Tables(0).Rows(0)("CONSCIOUS")
                End If
                ' Each column is copied only when not NULL, so a NULL measurement leaves its box
                ' empty rather than failing the conversion to text.
                If Not IsDBNull(tb.Tables(0).Rows(0)("E")) Then
                    txtE.Text = tb.Tables(0).Rows(0)("E")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("V")) Then
                    txtV.Text = tb.Tables(0).Rows(0)("V")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("M")) Then
                    txtM.Text = tb.Tables(0).Rows(0)("M")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("PUPIL_RT")) Then
                    txtpupil_right.Text = tb.Tables(0).Rows(0)("PUPIL_RT")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("PUPIL_LT")) Then
                    txtpupil_left.Text = tb.Tables(0).Rows(0)("PUPIL_LT")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("SBP")) Then
                    txtSBP.Text = tb.Tables(0).Rows(0)("SBP")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("DBP")) Then
                    txtDBP.Text = tb.Tables(0).Rows(0)("DBP")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("TEMP")) Then
                    txtBTEMP.Text = tb.Tables(0).Rows(0)("TEMP")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("PR")) Then
                    txtPR.Text = tb.Tables(0).Rows(0)("PR")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("RR")) Then
                    txtRR.Text = tb.Tables(0).Rows(0)("RR")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("REMARK")) Then
                    txtRemark.Text = tb.Tables(0).Rows(0)("REMARK")
                End If
                If Not IsDBNull(tb.Tables(0).Rows(0)("PROVIDER")) Then
                    ' The text box holds the provider code that is actually saved; the combo is
                    ' only synchronised to it for display.
                    txtPROVIDER.Text = tb.Tables(0).Rows(0)("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                End If
            End If
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim D_UPDATE, TIME As String

        ' The provider code is the only required field; every other value may be saved blank.
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPROVIDER.Select()
            Exit Sub
        End If

        ' Subtracts 543 from the leading four-digit year of the database clock text and appends
        ' the next ten characters unchanged, so a value starting "2567" is stored with year 2024.
        D_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        ' obVitalSign = "1" inserts a new row; any other value updates the row keyed by pROWID.
        ' Only the insert writes DATE_SERV and TIME_SERV, so the picker time matters for new rows
        ' only, and STATUS_AF is always set to '1' there.
        If obVitalSign = "1" Then
            ' Only hours and minutes are kept from the picker, matching the HHmm form that Load
            ' expects when it reads TIME_SERV back.
            TIME = DateTimePicker1.Value.ToString("HHmm")
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_observ (PID,SEQ,DATE_SERV,TIME_SERV,CONSCIOUS,E,V,M,PUPIL_RT,PUPIL_LT,TEMP,PR,RR,SBP,DBP,REMARK,PROVIDER,D_UPDATE,STATUS_AF)", "'" & SqlText(obPID) & "','" & SqlText(obSEQ) & "','" & SqlText(sDATE_SERV) & "','" & TIME & "','" & SqlText(cboConscious.SelectedValue) & "','" & SqlText(txtE.Text) & "','" & SqlText(txtV.Text) & "','" & SqlText(txtM.Text) & "','" & SqlText(txtpupil_right.Text) & "','" & SqlText(txtpupil_left.Text) & "','" & SqlText(txtBTEMP.Text) & "','" & SqlText(txtPR.Text) & "','" & SqlText(txtRR.Text) & "','" & SqlText(txtSBP.Text) & "','" & SqlText(txtDBP.Text) & "','" & SqlText(txtRemark.Text) & "','" & SqlText(txtPROVIDER.Text) & "','" & D_UPDATE & "','" & "1" & "'")
        Else
            ' The WHERE text is passed separately and also uses pROWID, so the same row Load read
            ' is the one rewritten.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_observ", "CONSCIOUS = '" & SqlText(cboConscious.SelectedValue) & "', E = '" & SqlText(txtE.Text) & "',V = '" & SqlText(txtV.Text) & "',M = '" & SqlText(txtM.Text) & "',PUPIL_RT  = '" & SqlText(txtpupil_right.Text) & "',PUPIL_LT = '" & SqlText(txtpupil_left.Text) & "',TEMP = '" & SqlText(txtBTEMP.Text) & "',PR = '" & SqlText(txtPR.Text) & "',RR = '" & SqlText(txtRR.Text) & "',SBP = '" & SqlText(txtSBP.Text) & "',DBP = '" & SqlText(txtDBP.Text) & "',REMARK = '" & SqlText(txtRemark.Text) & "',PROVIDER = '" & SqlText(txtPROVIDER.Text) & "',D_UPDATE = '" & D_UPDATE & "' ", "ROWID = '" & SqlText(pROWID) & "'  ")
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the Enter-key chain: a committed choice here jumps to E.
    ''' </summary>
    Private Sub cboConscious_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConscious.SelectionChangeCommitted
        txtE.Select()
    End Sub

    ''' <summary>
    ''' Enter moves focus in a fixed order: E, V, M, right pupil, left pupil, temperature, PR, RR,
    ''' SBP, DBP, provider code, then the save button. Fields that validate stay put on bad input.
    ''' </summary>
    Private Sub txtE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtE.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtV.Select()
        End If
    End Sub

    Private Sub txtV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtV.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtM.Select()
        End If
    End Sub

    Private Sub txtM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtM.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtpupil_right.Select()
        End If
    End Sub

    Private Sub txtpupil_right_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpupil_right.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtpupil_left.Select()
        End If
    End Sub

    Private Sub txtpupil_left_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpupil_left.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBTEMP.Select()
        End If
    End Sub

    Private Sub txtBTEMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBTEMP.KeyDown
        Dim ex As Exception
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Normalises to one decimal place, so "37" becomes "37.0" and "36.66" becomes
                    ' "36.7"; non-numeric or empty text makes CDbl throw and shows the
                    ' invalid-number message below.
                    txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")
                    ' Values above 50 are rejected with a warning, and focus stays here instead of
                    ' moving on to PR.
                    If CDbl(txtBTEMP.Text) > 50 Then
                        MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBTEMP.SelectAll()
                        Exit Sub
                    End If
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTEMP.SelectAll()
                    Exit Sub
                End Try
                txtPR.Select()
            End If
        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter checks when focus leaves by mouse or Tab. Leave cannot cancel the move, so
    ''' SelectAll only highlights the text, and an empty box also shows the invalid-number message
    ''' because CDbl("") throws.
    ''' </summary>
    Private Sub txtBTEMP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBTEMP.Leave
        Dim ex As Exception
        Try
            txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")
            If CDbl(txtBTEMP.Text) > 50 Then
                MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBTEMP.SelectAll()
                Exit Sub
            End If
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTEMP.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtPR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPR.KeyDown
        Dim ex As Exception
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt rounds halves to even, so "72.5" gives 72 and "73.5" gives 74; "##0"
                    ' still prints a single 0 for zero.
                    txtPR.Text = CInt(txtPR.Text).ToString("##0")
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPR.SelectAll()
                    Exit Sub
                End Try
                txtRR.Select()
            End If
        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Same integer check as the Enter path, run when leaving the box; leaving it empty also
    ''' triggers the message.
    ''' </summary>
    Private Sub txtPR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPR.Leave
        Dim ex As Exception
        Try
            txtPR.Text = CInt(txtPR.Text).ToString("##0")
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtRR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRR.KeyDown
        Dim ex As Exception
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Same whole-number normalisation as PR; on success focus moves on to SBP.
                    txtRR.Text = CInt(txtRR.Text).ToString("##0")
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRR.SelectAll()
                    Exit Sub
                End Try
                txtSBP.Select()

            End If
        Catch ex
        End Try
    End Sub

    Private Sub txtRR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRR.Leave
        Dim ex As Exception
        Try
            txtRR.Text = CInt(txtRR.Text).ToString("##0")
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRR.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtSBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        Dim ex As Exception
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' SBP is only normalised here; the DBP handlers compare against it.
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex
        End Try
    End Sub

    Private Sub txtSBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP.Leave
        Dim ex As Exception
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtDBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        Dim ex As Exception
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
                    ' Rejects a diastolic value above the systolic one. If SBP is empty or
                    ' non-numeric, CInt throws and the invalid-number message appears even when
                    ' DBP itself is valid.
                    If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP.SelectAll()
                        Exit Sub
                    End If
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try
                txtPROVIDER.Select()
            End If
        Catch ex
        End Try
    End Sub

    Private Sub txtDBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP.Leave
        Dim ex As Exception
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
            ' Same DBP-over-SBP comparison as the Enter path, so a mouse move away also reports
            ' it.
            If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP.SelectAll()
                Exit Sub
            End If
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtPROVIDER_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Syncs the combo to a typed provider code before focusing Save; any exception is
                ' swallowed so the key press never raises an error.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user picks, not for the code that sets
    ''' SelectedValue, so copying the code back here cannot loop with the text-box handler.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
End Class
