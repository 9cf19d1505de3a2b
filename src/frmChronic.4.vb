' Drives the chronic-disease entry screen: a code or description typed by the user is matched
' against the l_chronic lookup table, and the matches are shown in ListView5 for picking. Hospital
' codes, the discharge date and the discharge type are each checked both on Enter and on Leave, so
' a value is checked whichever way the user exits a field. Enter walks focus from field to field
' in a fixed order: chronic code, hospital DX, hospital RX, discharge date, discharge type, then
' Save or Add. Dates on screen are in Buddhist Era years, and 543 is subtracted to get the
' Gregorian yyyyMMdd form used for checks and storage. cmdSave_Click writes the fields back to the
' m_chronic row held in tmpROWID.
Imports System.Globalization
Partial Public Class frmChronic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each backslash and each single quote so the text can sit inside a single-quoted SQL
    ''' literal; for example O'Brien\ becomes O''Brien\\. Nothing is returned unchanged.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub txtCHRONIC_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONIC.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            End If

            ' Down jumps into the suggestion list and selects its first row; if the list is empty,
            ' Items(0) throws and the empty Catch swallows it.
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items.Item(0).Selected = True
            End If

            ' Enter with an empty code sends the user to the description box to search by text.
            ' Otherwise it fills in the Thai name, flags an unknown code with picPdx, and moves on
            ' to the hospital field.
            If e.KeyCode = Keys.Enter Then
                If txtCHRONIC.Text = "" Then
                    txtCHRONICDESC.Select()
                Else
                    ListView5.Visible = False
                    txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
                    ' An exact-match lookup that decides only whether the warning picture shows;
                    ' the name lookups above and below are separate calls.
                    Dim dataPdx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_chronic", " WHERE CODE = '" & EscapeSql(txtCHRONIC.Text) & "'  ORDER BY CODE")
                    If dataPdx.Tables(0).Rows.Count > 0 Then
                        picPdx.Visible = False
                    Else
                        ListView5.Visible = False
                        picPdx.Visible = True
                    End If
                    ToolTip1.SetToolTip(txtCHRONICDESC, ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI2))
                    ' The code is upper-cased only after the lookups, so they use the text exactly
                    ' as typed.
                    txtCHRONIC.Text = txtCHRONIC.Text.ToUpper()
                    txtHOSP_DX.Select()
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the suggestions on every key release once two or more characters are typed. For
    ''' example, typing "E1" lists every code beginning with E1, in code order.
    ''' </summary>
    Private Sub txtCHRONIC_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONIC.KeyUp
        Try
            If txtCHRONIC.Text.Length > 1 Then
                ListView5.Visible = True
                Dim dataPdx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_chronic", " WHERE CODE LIKE '" & EscapeSql(txtCHRONIC.Text) & "%'  ORDER BY CODE")
                If dataPdx.Tables(0).Rows.Count > 0 Then
                    DisplayDataPdx(dataPdx)

                Else
                    ' No match hides and empties the list, so a stale list is never left showing.
                    ListView5.Visible = False
                    ListView5.Items.Clear()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCHRONIC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHRONIC.Leave
        txtCHRONIC.Text = txtCHRONIC.Text.ToUpper()
    End Sub


    ''' <summary>
    ''' Fills ListView5 with one row per record, with CODE as the item and DESC_T and DESC_E as
    ''' sub-items. A null column is shown as "-" so that every row keeps three columns.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As System.Data.DataSet)
        Dim BarCodeDetail As String() = Nothing
        Cursor.Current = Cursors.WaitCursor
        Dim li As ListViewItem
        Try

            ListView5.Items.Clear()
            ' BeginUpdate/EndUpdate stops the list from redrawing once for every added row.
            ListView5.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr.Item("CODE")) Then
                    li = ListView5.Items.Add(dr.Item("CODE"))
                Else
                    li = ListView5.Items.Add("-")
                End If
                If Not IsDBNull(dr.Item("DESC_T")) Then
                    li.SubItems.Add(dr.Item("DESC_T"))
                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("DESC_E")) Then
                    li.SubItems.Add(dr.Item("DESC_E"))
                Else
                    li.SubItems.Add("-")
                End If
                ' Rows whose STATUS is "0" are tinted pink so the user can tell them apart before
                ' picking.
                If dr.Item("STATUS") = "0" Then
                    li.BackColor = Color.LightPink
                End If

            Next
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected code into txtCHRONIC and reloads both the Thai name and the
    ''' second-language tooltip. With several rows selected, the last one wins. With none,
    ''' tmpDiagCode keeps its earlier value, and that value is written back.
    ''' </summary>
    Private Sub ListView5Action()
        For Each listitem As ListViewItem In ListView5.SelectedItems
            tmpDiagCode = listitem.SubItems(0).Text
        Next
        txtCHRONIC.Text = tmpDiagCode
        txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
        ToolTip1.SetToolTip(txtCHRONICDESC, ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI2))
    End Sub

    ''' <summary>
    ''' A click both takes the value and closes the list.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Fires on select and on deselect alike, so arrowing through the list updates the code field
    ''' live while the list stays open.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCHRONICDesc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHRONICDESC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A description search runs only when no code is entered and the description is
                ' not blank; otherwise Enter just moves on to the hospital field.
                If txtCHRONIC.Text = "" And Trim(txtCHRONICDESC.Text) <> "" Then
                    ListView5.Visible = True
                    ' A contains-match on either the English or the Thai description column; for
                    ' example, typing "diab" matches any row that has it anywhere in either
                    ' column.
                    Dim dataPdx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_chronic", " WHERE (DESC_ENG LIKE '%" & EscapeSql(txtCHRONICDESC.Text) & "%' OR DESC_THAI LIKE '%" & EscapeSql(txtCHRONICDESC.Text) & "%' )  ORDER BY CODE")
                    If dataPdx.Tables(0).Rows.Count > 0 Then
                        DisplayDataPdx(dataPdx)

                    Else
                        ListView5.Visible = False
                        ListView5.Items.Clear()
                    End If
                Else
                    txtHOSP_DX.Select()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items.Item(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub txtHOSP_DX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOSP_DX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A value made only of underscores counts as blank and is accepted. Because And
                ' evaluates both sides, CheckHOSP is still called on a blank value, but the blank
                ' test alone decides then.
                If (txtHOSP_DX.Text.Replace("_", "") <> "") And (CheckHOSP(txtHOSP_DX.Text) = False) Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHOSP_DX.BackColor = Color.LightPink
                    lblHOSP_DX.Text = ""
                    txtHOSP_DX.Select()
                    txtHOSP_DX.SelectAll()
                Else
                    ' This light yellow is the normal background; it also clears any pink set by
                    ' an earlier failed check.
                    txtHOSP_DX.BackColor = Color.FromArgb(255, 255, 128)
                    lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
                    txtHOSP_RX.Select()
                End If
                txtHOSP_RX.Select()
                ' CheckData runs after either branch, so it sees the new value even when that
                ' value was rejected.
                Call CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter check so that a value is still checked when the user clicks or tabs away
    ''' without pressing Enter.
    ''' </summary>
    Private Sub txtHOSP_DX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOSP_DX.Leave
        If (txtHOSP_DX.Text.Replace("_", "") <> "") And (CheckHOSP(txtHOSP_DX.Text) = False) Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHOSP_DX.BackColor = Color.LightPink
            lblHOSP_DX.Text = ""
        Else
            txtHOSP_DX.BackColor = Color.FromArgb(255, 255, 128)
            lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
        End If
        Call CheckData()
    End Sub

    ''' <summary>
    ''' frmHospSearch hands back its choice through the shared vTmpHcode. The field takes whatever
    ''' vTmpHcode holds after the dialog closes, and clearing it afterwards stops the next search
    ''' from reusing this result.
    ''' </summary>
    Private Sub cmdHospDx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDx.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtHOSP_DX.Text = vTmpHcode
        vTmpHcode = ""
        lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_DX.Text)
    End Sub

    Private Sub txtHOSP_RX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOSP_RX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Same rule as for the diagnosing hospital: a code made only of underscores is
                ' blank, and anything else must pass CheckHOSP.
                If (txtHOSP_RX.Text.Replace("_", "") <> "") And (CheckHOSP(txtHOSP_RX.Text) = False) Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHOSP_RX.BackColor = Color.LightPink
                    lblHOSP_RX.Text = ""
                    txtHOSP_RX.Select()
                    txtHOSP_RX.SelectAll()
                Else
                    txtHOSP_RX.BackColor = Color.FromArgb(255, 255, 128)
                    lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
                    txtHOSP_RX.Select()
                End If
                ' After either branch focus goes on to the discharge date, and CheckData runs.
                txtDATE_DISCH.Select()
                Call CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHOSP_RX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHOSP_RX.Leave
        If (txtHOSP_RX.Text.Replace("_", "") <> "") And (CheckHOSP(txtHOSP_RX.Text) = False) Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            lblHOSP_RX.Text = ""
            txtHOSP_RX.BackColor = Color.LightPink
        Else
            txtHOSP_RX.BackColor = Color.FromArgb(255, 255, 128)
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
        End If
        Call CheckData()
    End Sub

    Private Sub cmdHospRx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospRx.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtHOSP_RX.Text = vTmpHcode
        vTmpHcode = ""
        lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSP_RX.Text)
    End Sub


    Private Sub txtDATE_DISCH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_DISCH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' Slashes and underscores are stripped before the blank test, so an untouched date
                ' like "__/__/____" skips every check.
                If txtDATE_DISCH.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_DISCH.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DISCH.Clear()
                        txtDATE_DISCH.BackColor = Color.LightPink
                        txtDATE_DISCH.Select()

                        ' Leaving early here also skips CheckData and the move to the
                        ' discharge-type field.
                        Exit Sub
                    Else
                        ' The text is read as a Buddhist Era date and 543 years are taken off
                        ' before comparing with today. For example, 15/03/2567 becomes 20240315,
                        ' and CheckDateToday must accept it. CDate parses with the current
                        ' culture's date settings.
                        Dim dateThai As Date = CDate(txtDATE_DISCH.Text)
                        Dim dateEng As Date = dateThai.AddYears(-543)
                        If CheckDateToday(dateEng.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_DISCH.Clear()
                            txtDATE_DISCH.BackColor = Color.LightPink
                            txtDATE_DISCH.Select()

                            Exit Sub
                        End If
                    End If

                End If

                Call CheckData()
                txtTYPEDISCH.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The same two checks as on Enter, but focus is not forced back, and CheckData is not called
    ''' from here.
    ''' </summary>
    Private Sub txtDATE_DISCH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_DISCH.Leave

        If txtDATE_DISCH.Text.Replace("/", "").Replace("_", "") <> "" Then

            If CheckDate(txtDATE_DISCH.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DISCH.Clear()
                txtDATE_DISCH.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim dateThai As Date = CDate(txtDATE_DISCH.Text)
                Dim dateEng As Date = dateThai.AddYears(-543)
                If CheckDateToday(dateEng.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_DISCH.Clear()
                    txtDATE_DISCH.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub DateTimePicker3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The picker value is written in dd/MM/yyyy using the current culture's calendar.
                txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Losing focus both copies the picked date and moves on, so closing the picker by tabbing away
    ''' still fills the field.
    ''' </summary>
    Private Sub DateTimePicker3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.LostFocus
        txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        txtTYPEDISCH.Select()
    End Sub

    Private Sub DateTimePicker3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_DISCH.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub cmdLMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLMP.Click
        ' Shows DateTimePicker2, a different picker from the discharge-date one.
        DateTimePicker2.Visible = True
    End Sub

    Private Sub cndDateDisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cndDateDisch.Click
        DateTimePicker3.Visible = True
    End Sub

    Private Sub txtTYPEDISCH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEDISCH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' A blank type skips validation. A code that fails CheckTYPEDISCH only shows a
                ' message, and the handler still goes on to DateDisch and CheckData; only an
                ' exception from the check stops it.
                If txtTYPEDISCH.Text.Replace("_", "") <> "" Then
                    Try
                        If CheckTYPEDISCH(txtTYPEDISCH.Text) = False Then
                            MessageBox.Show("บันทึกประเภทสาเหตุการจำหน่ายหรือสถานะปัจจุบันไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Catch ex As Exception
                        txtTYPEDISCH.SelectAll()
                        Exit Sub
                    End Try
                End If
                ' DateDisch overwrites any discharge date typed earlier, so the date field follows
                ' the chosen type.
                Call DateDisch()
                Call CheckData()


                ' tmpUpdate chooses between editing an existing row (Save) and adding a new one
                ' (Add) as the next focus target.
                If tmpUpdate = True Then
                    cmdSave.Focus()
                Else
                    cmdAdd.Focus()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtTYPEDISCH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPEDISCH.Leave
        Try
            ' On Leave the type is always checked, even when blank. A failure exits before
            ' CheckData, while success keeps the combo box in step with the typed code.
            If CheckTYPEDISCH(txtTYPEDISCH.Text) = False Then
                MessageBox.Show("บันทึกประเภทสาเหตุการจำหน่ายหรือสถานะปัจจุบันไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text
                Call DateDisch()
            End If
        Catch ex As Exception
            txtTYPEDISCH.SelectAll()
            Exit Sub
        End Try
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Choosing from the combo box mirrors the value into the text box, then reapplies the date
    ''' rule and CheckData just as typing would.
    ''' </summary>
    Private Sub cboTYPEDISCH_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEDISCH.SelectionChangeCommitted
        txtTYPEDISCH.Text = cboTYPEDISCH.SelectedValue
        Call DateDisch()
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Sets the discharge date from the server's clock for every type except "03", which clears it.
    ''' The year is taken from the first four characters of MySQL_Sysdate, reduced by 543 and then
    ''' increased by 543 again, so it comes back unchanged. For example, "25670315…" gives TDate
    ''' "20240315" and the date 15/03/2567. ParseExact reads the year with the current culture's
    ''' calendar.
    ''' </summary>
    Private Sub DateDisch()
        Dim TDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        If txtTYPEDISCH.Text <> "03" Then
            txtDATE_DISCH.Text = Date.ParseExact(CDbl(TDate.ToString.Substring(0, 4)) + 543 & TDate.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Else
            txtDATE_DISCH.Text = ""
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' chkData must be True before anything is written; otherwise the user is told to complete
        ' the form.
        If chkData = False Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim TDATE_DIAG, TCHRONIC, THOSP_DX, THOSP_RX, TDATE_DISCH, TTYPEDISCH, TD_UPDATE As String

        ' The diagnosis date is converted from Buddhist Era to Gregorian yyyyMMdd in the same way
        ' as the discharge date. For example, 01/01/2567 is stored as 20240101.
        Dim dateThai1 As Date = CDate(txtDATE_DIAG.Text)
        Dim dateEng1 As Date = dateThai1.AddYears(-543)
        TDATE_DIAG = dateEng1.ToString("yyyyMMdd")

        TCHRONIC = txtCHRONIC.Text
        THOSP_DX = txtHOSP_DX.Text.Replace("_", "")
        THOSP_RX = txtHOSP_RX.Text.Replace("_", "")
        ' A blank discharge date is stored as an empty string rather than converted.
        TDATE_DISCH = ""
        If txtDATE_DISCH.Text.Replace("_", "").Replace("/", "") <> "" Then
            Dim dateThai2 As Date = CDate(txtDATE_DISCH.Text)
            Dim dateEng2 As Date = dateThai2.AddYears(-543)
            TDATE_DISCH = dateEng2.ToString("yyyyMMdd")
        End If

        TTYPEDISCH = txtTYPEDISCH.Text.Replace("_", "")
        ' The timestamp takes the server year minus 543, then ten more characters starting at
        ' position 4. For example, "25670315143022" gives "20240315143022".
        TD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Updates only the row whose ROWID matches tmpROWID. Text fields go through EscapeSql;
        ' STATUS_AF is set to '2' and USER_REC to the current user.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "DATE_DIAG = '" & TDATE_DIAG & "',CHRONIC = '" & _
                                  EscapeSql(TCHRONIC) & "', HOSP_DX = '" & EscapeSql(THOSP_DX) & "',HOSP_RX = '" & EscapeSql(THOSP_RX) & "', DATE_DISCH = '" & _
                                  TDATE_DISCH & "',TYPEDISCH = '" & EscapeSql(TTYPEDISCH) & "',D_UPDATE = '" & TD_UPDATE & "', STATUS_AF = '2',USER_REC = '" & vUSERID & "'", "ROWID = '" & tmpROWID & "'")

        ' After the save the form returns to add mode: Save and Delete are disabled, Add is
        ' enabled, and both views are reloaded from the database.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ShowDataPID()
        Call ShowData()

    End Sub

End Class
