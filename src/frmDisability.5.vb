' Handles the disability entry screen's diagnosis lookup, date checks, list loading and error-list
' jump. Typing two or more characters in txtDIAGCODE, or pressing Enter in txtDIAG_DESC with no
' code, queries l_icd10 and fills ListView5 through DisplayDataPdx; picking a row there goes
' through ListView5Action, which writes the code and its description back. Each date box is
' checked on Enter and on Leave by CheckDate, then moved back 543 years before CheckDateToday, and
' CheckData runs after the Enter path. ShowData rebuilds ListView1 from m_disability, and
' cmdDataError reads the pPID that the frmErrorList dialog leaves in shared state.
Imports System.Data
Imports System.Windows.Forms

Partial Public Class frmDisability
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each cause option writes its own digit into txtDISABCAUSE and sends focus on to the
    ''' diagnosis code, so the text box, not the option buttons, holds the value.
    ''' </summary>
    Private Sub optDISABCAUSE2_Click(sender As Object, e As EventArgs) Handles optDISABCAUSE2.Click
        txtDISABCAUSE.Text = "2"
        txtDIAGCODE.Select()
    End Sub

    Private Sub optDISABCAUSE3_Click(sender As Object, e As EventArgs) Handles optDISABCAUSE3.Click
        txtDISABCAUSE.Text = "3"
        txtDIAGCODE.Select()
    End Sub

    Private Sub txtDIAGCODE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDIAGCODE.KeyDown
        Dim dsT As DataSet
        Try
            ' Escape (27) only hides the suggestion list; the typed code stays.
            If e.KeyCode = 27 Then
                ListView5.Visible = False
            End If
            If e.KeyCode = 40 Then 'Down
                ' Down moves into the list and selects its first row; if the list is empty,
                ' Items(0) throws and the empty Catch ignores it.
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            End If
            If e.KeyCode = 13 Then
                ' Enter on an empty code skips the lookup and hands over to the description box,
                ' where a text search can be run instead.
                If txtDIAGCODE.Text = "" Then
                    txtDIAG_DESC.Select()
                    Exit Sub
                End If

                ListView5.Visible = False

                txtDIAG_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtDIAGCODE.Text, icdTHAI)

                ' Prefix match: a typed "A0" finds every code starting with "A0". The query only
                ' decides whether picPdx is shown (no match) or hidden; the list itself is not
                ' refilled here.
                dsT = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE CODE LIKE '" & EscapeSql(txtDIAGCODE.Text) & "%'  ORDER BY CODE")
                If dsT.Tables(0).Rows.Count > 0 Then
                    picPdx.Visible = False
                Else
                    ListView5.Visible = False
                    picPdx.Visible = True
                End If

                ' The tooltip shows the name fetched with icdTHAI2, while the box text above uses
                ' icdTHAI.
                ToolTip1.SetToolTip(txtDIAG_DESC, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtDIAGCODE.Text, icdTHAI2))

                txtDIAGCODE.Text = txtDIAGCODE.Text.ToUpper
                txtDATE_DETECT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDIAGCODE_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDIAGCODE.KeyUp
        Dim dsT As DataSet
        Try
            ' The search starts at the second character and reruns on every key release, so the
            ' list follows each keystroke; a prefix with no match hides and empties it.
            If txtDIAGCODE.Text.Length > 1 Then
                ListView5.Visible = True

                dsT = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE CODE LIKE '" & EscapeSql(txtDIAGCODE.Text) & "%'  ORDER BY CODE")
                If dsT.Tables(0).Rows.Count > 0 Then
                    Call DisplayDataPdx(dsT)
                Else
                    ListView5.Visible = False
                    ListView5.Items.Clear()
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDIAGCODE_Leave(sender As Object, e As EventArgs) Handles txtDIAGCODE.Leave
        txtDIAGCODE.Text = txtDIAGCODE.Text.ToUpper
    End Sub

    ''' <summary>
    ''' Fills ListView5 with three columns (code, Thai description, English description) and puts
    ''' "-" in place of any DBNull value.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Dim loopc As Integer
        Dim dr As DataRow
        Dim toAdd As ListViewItem
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ListView5.Items.Clear()

            ' BeginUpdate/EndUpdate hold back repainting until every row is added.
            ListView5.BeginUpdate()

            For loopc = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(loopc)

                If IsDBNull(dr.Item("CODE")) = False Then
                    toAdd = ListView5.Items.Add(dr.Item("CODE"))
                Else
                    toAdd = ListView5.Items.Add("-")
                End If

                If IsDBNull(dr.Item("DESC_THAI")) = False Then
                    toAdd.SubItems.Add(dr.Item("DESC_THAI"))
                Else
                    toAdd.SubItems.Add("-")
                End If

                If IsDBNull(dr.Item("DESC_ENG")) = False Then
                    toAdd.SubItems.Add(dr.Item("DESC_ENG"))
                Else
                    toAdd.SubItems.Add("-")
                End If

                ' Rows whose STATUS is "0" are tinted light pink.
                If dr.Item("STATUS") = "0" Then
                    toAdd.BackColor = Color.LightPink
                End If
            Next

            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' If several rows are selected, the last one wins, because tmpDiagCode is overwritten on each
    ''' pass; with none selected, tmpDiagCode keeps whatever it held before.
    ''' </summary>
    Private Sub ListView5Action()
        Dim I As Integer

        For I = 0 To ListView5.SelectedItems.Count - 1
            Dim oItem As ListViewItem
            oItem = ListView5.SelectedItems(I)
            tmpDiagCode = oItem.SubItems(0).Text
        Next

        txtDIAGCODE.Text = tmpDiagCode

        ' Description and tooltip are looked up again from the code, not taken from the list
        ' columns, so they match what Enter in txtDIAGCODE would give.
        txtDIAG_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtDIAGCODE.Text, icdTHAI)
        ToolTip1.SetToolTip(txtDIAG_DESC, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtDIAGCODE.Text, icdTHAI2))
    End Sub

    Private Sub ListView5_Click(sender As Object, e As EventArgs) Handles ListView5.Click
        Call ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on every selection change, including arrow-key moves and deselection, so the code box
    ''' follows the highlight while the list stays open; only a click or Enter hides the list.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        Call ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ListView5Action()
                ListView5.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDIAG_DESC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDIAG_DESC.KeyDown
        Dim dsT As DataSet
        Try
            If e.KeyCode = 13 Then ' Press Enter
                ' A text search runs only when no code has been entered yet; the input is matched
                ' anywhere inside either the English or the Thai description. In all other cases
                ' Enter moves on to the detection date.
                If txtDIAGCODE.Text = "" And Trim(txtDIAG_DESC.Text) <> "" Then
                    ListView5.Visible = True
                    dsT = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10", " WHERE (DESC_ENG LIKE '%" & EscapeSql(txtDIAG_DESC.Text) & "%' OR DESC_THAI LIKE '%" & EscapeSql(txtDIAG_DESC.Text) & "%' )  ORDER BY CODE")
                    If dsT.Tables(0).Rows.Count > 0 Then
                        Call DisplayDataPdx(dsT)
                    Else
                        ListView5.Visible = False
                        ListView5.Items.Clear()
                    End If
                Else
                    txtDATE_DETECT.Select()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = 13 Then
                ' Stripping "/" and "_" reduces an untouched masked box to "", and a blank date
                ' skips validation yet still reaches CheckData.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then

                Else
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If

                    ' The entered year is moved back 543 years before the future-date check, for
                    ' example a typed year of 2600 becomes 2057; the box text itself is not
                    ' changed.
                    Dim d2 = CDate(txtDATE_SERV.Text)
                    Dim d3 = d2.AddYears(-543)

                    ' Either failure clears the box, tints it pink, returns focus and exits before
                    ' CheckData.
                    If CheckDateToday(d3.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If

                    txtDATE_DISAB.Select()

                End If

                Call CheckData()

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDATE_DETECT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_DETECT.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtDATE_DETECT.Text.Replace("/", "").Replace("_", "") = "" Then

                Else
                    If CheckDate(txtDATE_DETECT.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DETECT.Clear()
                        txtDATE_DETECT.BackColor = Color.LightPink
                        txtDATE_DETECT.Select()
                        Exit Sub
                    End If

                    Dim d2 = CDate(txtDATE_DETECT.Text)
                    Dim d3 = d2.AddYears(-543)

                    If CheckDateToday(d3.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DETECT.Clear()
                        txtDATE_DETECT.BackColor = Color.LightPink
                        txtDATE_DETECT.Select()
                        Exit Sub
                    End If

                    txtDATE_DISAB.Select()

                End If

                Call CheckData()

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same two checks as the Enter path, but does not take focus back, so the user still
    ''' moves on to the next control after the message.
    ''' </summary>
    Private Sub txtDATE_DETECT_Leave(sender As Object, e As EventArgs) Handles txtDATE_DETECT.Leave
        If txtDATE_DETECT.Text.Replace("/", "").Replace("_", "") = "" Then

        Else
            If CheckDate(txtDATE_DETECT.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DETECT.Clear()
                txtDATE_DETECT.BackColor = Color.LightPink
                Exit Sub
            End If

            Dim d2 = CDate(txtDATE_DETECT.Text)
            Dim d3 = d2.AddYears(-543)

            If CheckDateToday(d3.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DETECT.Clear()
                txtDATE_DETECT.BackColor = Color.LightPink
            Else

            End If
        End If
    End Sub

    Private Sub DateTimePicker3_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = 13 Then
                ' The picker value goes into the text box as dd/MM/yyyy without passing through
                ' CheckDate or the future-date check.
                txtDATE_DETECT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
                Call CheckData()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDATE_DETECT_Click(sender As Object, e As EventArgs) Handles cmdDATE_DETECT.Click
        DateTimePicker3.Visible = True
    End Sub

    Private Sub txtDATE_DISAB_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_DISAB.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtDATE_DISAB.Text.Replace("/", "").Replace("_", "") = "" Then

                Else
                    If CheckDate(txtDATE_DISAB.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DISAB.Clear()
                        txtDATE_DISAB.BackColor = Color.LightPink
                        txtDATE_DISAB.Select()
                        Exit Sub
                    End If

                    Dim d2 = CDate(txtDATE_DISAB.Text)
                    Dim d3 = d2.AddYears(-543)

                    If CheckDateToday(d3.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_DISAB.Clear()
                        txtDATE_DISAB.BackColor = Color.LightPink
                        txtDATE_DISAB.Select()
                        Exit Sub
                    End If
                End If

                Call CheckData()

                ' After the last date, focus goes to cmdSave when tmpUpdate is False and to cmdAdd
                ' when it is True.
                If tmpUpdate = False Then
                    cmdSave.Focus()
                Else
                    cmdAdd.Focus()
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDATE_DISAB_Leave(sender As Object, e As EventArgs) Handles txtDATE_DISAB.Leave
        If txtDATE_DISAB.Text.Replace("/", "").Replace("_", "") = "" Then

        Else
            If CheckDate(txtDATE_DISAB.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DISAB.Clear()
                txtDATE_DISAB.BackColor = Color.LightPink
                Exit Sub
            End If

            Dim d2 = CDate(txtDATE_DISAB.Text)
            Dim d3 = d2.AddYears(-543)

            If CheckDateToday(d3.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_DISAB.Clear()
                txtDATE_DISAB.BackColor = Color.LightPink
            Else

            End If
        End If
    End Sub

    Private Sub DateTimePicker2_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = 13 Then
                ' Unlike DateTimePicker3, this copy does not call CheckData.
                txtDATE_DISAB.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDATE_DISAB_Click(sender As Object, e As EventArgs) Handles cmdDATE_DISAB.Click
        DateTimePicker2.Visible = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ' Only the date-filtered mode (RadioButton2) needs a service date; RadioButton1 lists all
        ' records.
        If RadioButton2.Checked = True Then
            If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
                MessageBox.Show("กำหนดวันที่ที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        Call ShowData()
        ' tmpShowData is set only after ShowData returns; cmdDataError sets it back to False.
        tmpShowData = True
    End Sub

    Private Sub ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Both clear routines run first, and ClearDataDISABILITY also empties ListView1, so stale
        ' rows never stay on screen if the query returns nothing.
        Call ClearData()

        Call ClearDataDISABILITY()

        cmdPrintReport2.Enabled = False

        Dim dsT As DataSet = Nothing
        Dim d2 = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim wV_Vill As String = ""
        Dim wV_Vill2 As String = ""
        Dim d9 As String
        ' The village filter compares TAMBON and VILLAGE joined together with the combo's
        ' SelectedValue.
        If chkVill.Checked = True Then
            wV_Vill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & EscapeSql(cboVillage.SelectedValue) & "'"
            wV_Vill2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & EscapeSql(cboVillage.SelectedValue) & "'"
        End If
        If RadioButton1.Checked = True Then
            ' Because m_home is inner-joined on B.HID, disability rows whose person or home is not
            ' found drop out even though m_person is left-joined. Records with STATUS_AF '8' are
            ' excluded and only DISCHARGE '9' is kept.
            dsT = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DISABID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,IFNULL(CARE_GIVER,'') AS CARE_GIVER", "m_disability A LEFT JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", "WHERE A.STATUS_AF <> '8' " & wV_Vill & "  AND DISCHARGE = '9' ORDER BY DATE_DETECT DESC,NAME,LNAME ")
        ElseIf RadioButton2.Checked = True Then
            Dim d1 As Date
            d1 = CDate(txtDATE_SERV.Text)
            d9 = d1.ToString("yyyyMMdd")
            ' The year part of the yyyyMMdd string is reduced by 543 and the month and day are
            ' appended again, so a leading "2600" becomes "2057"; DATE_DETECT is then compared
            ' with this string as text.
            d9 = d9.ToString.Substring(0, 4) - 543 & d9.ToString.Substring(4, 4)
            dsT = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,IFNULL(CARE_GIVER,'') AS CARE_GIVER", "m_disability A LEFT JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", "WHERE A.STATUS_AF <> '8'  AND DISCHARGE = '9' AND DATE_DETECT >= '" & d9 & "' " & wV_Vill & " ORDER BY DATE_DETECT DESC,NAME,LNAME ")
        End If

        If dsT.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsT)
            ' The row count is formatted with grouping, so 1234 shows as "1,234".
            Label17.Text = "จำนวน " & dsT.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDataDISABILITY()
        txtDISABID.Text = ""
        txtDISABTYPE.Text = ""
        ' Index 0 needs the combo to already hold at least one item, or this line throws.
        cboDISABTYPE.SelectedIndex = 0
        txtDISABCAUSE.Text = ""
        optDISABCAUSE1.Checked = False
        optDISABCAUSE2.Checked = False
        optDISABCAUSE3.Checked = False
        txtDIAGCODE.Text = ""
        txtDIAG_DESC.Text = ""
        picPdx.Visible = False
        txtDATE_DETECT.Text = ""
        txtDATE_DISAB.Text = ""
        ListView5.Visible = False
        txtCareGiver.Text = ""
        lblCareGiver.Text = ""
        ListView1.Items.Clear()
    End Sub

    Private Sub cmdDataError_Click(sender As Object, e As EventArgs) Handles cmdDataError.Click
        Dim dsT As DataSet
        ' ckFile is set before the dialog opens; pPID is read after it closes, and a non-empty
        ' value is taken as the person picked there.
        ckFile = "DISABILITY"
        Dim frmErrorList = New frmErrorList
        frmErrorList.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID

            Try
                dsT = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                ' Exactly one live person row loads the record through SearchData, with tmpCID
                ' taken from that row. Duplicates only warn, and no match clears the form and
                ' exits before tmpShowData is reset.
                If dsT.Tables(0).Rows.Count = 1 Then
                    tmpCID = dsT.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf dsT.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        tmpShowData = False
    End Sub

    Private Function EscapeSql(ByVal value As Object) As String
        ' Concatenating with "" turns Nothing or DBNull into an empty string. Backslashes and
        ' single quotes are then doubled, so input text stays inside the quoted SQL literal it is
        ' placed in.
        Return (value & "").Replace("\", "\\").Replace("'", "''")
    End Function

End Class
