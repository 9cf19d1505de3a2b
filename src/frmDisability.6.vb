' Manages one person's disability records. Selecting a list row loads the person and that record
' into the editing fields. Add, save and delete then write to m_disability and reset the form
' through ClearDataDISABILITY and ShowDataPID. Row and person keys pass between handlers in the
' shared fields tmpROWID, tmpPID and tmpCID. Keys pass to and from child dialogs in pPID and
' cvPID. Dates are shown with the year raised by 543 and stored with it lowered by 543.
Imports System.Data
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Partial Public Class frmDisability
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Loads the selected list row into the form and switches the buttons to edit mode. When
    ''' several rows are selected, the last one's ROWID and PID win. When none is selected, the
    ''' values from the previous call remain.
    ''' </summary>
    Private Sub ListView1Action()
        For j As Integer = 0 To (ListView1.SelectedItems.Count - 1)
            Dim lvi As ListViewItem = ListView1.SelectedItems(j)
            tmpROWID = lvi.SubItems.Item(0).Text
            tmpPID = lvi.SubItems.Item(1).Text

        Next

        ClearDataDISABILITY()
        If tmpPID <> "" Then
            txtPID.Text = tmpPID
            Dim dt As DataSet
            Try
                ' Deleted rows (STATUS_AF '8') are excluded, so exactly one active person is
                ' expected. Zero rows clears the form and stops before the disability row is read.
                ' Any exception here is caught and ignored, so loading continues below.
                dt = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text & "'  AND STATUS_AF <> '8' ")
                If dt.Tables(0).Rows.Count = 1 Then
                    tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf dt.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        ' Reads the disability row by ROWID. Each column is copied only when it is not DBNull, so
        ' fields cleared by ClearDataDISABILITY stay empty for null columns.
        If tmpROWID <> "" Then
            Dim tmp As String
            Dim dt As New DataSet
            dt = ClsBusiness.Lc_Business.SELECT_DATA("m_disability", "WHERE ROWID = '" & tmpROWID & "'")
            If dt.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("DISABID")) Then
                    txtDISABID.Text = dt.Tables(0).Rows(0).Item("DISABID")
                End If
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("DISABTYPE")) Then
                    txtDISABTYPE.Text = dt.Tables(0).Rows(0).Item("DISABTYPE")
                    cboDISABTYPE.SelectedValue = txtDISABTYPE.Text
                End If
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("DISABCAUSE")) Then
                    txtDISABCAUSE.Text = dt.Tables(0).Rows(0).Item("DISABCAUSE").ToString
                    tmp = txtDISABCAUSE.Text
                    ' Only the values 1, 2 and 3 tick a cause radio button. Any other value leaves
                    ' the buttons as they were.
                    Select Case tmp
                        Case "1"
                            optDISABCAUSE1.Checked = True
                        Case "2"
                            optDISABCAUSE2.Checked = True
                        Case "3"
                            optDISABCAUSE3.Checked = True
                    End Select
                End If
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("DIAGCODE")) Then
                    txtDIAGCODE.Text = dt.Tables(0).Rows(0).Item("DIAGCODE")
                    txtDIAG_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtDIAGCODE.Text, icdTHAI)
                End If
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("DATE_DETECT")) Then
                    If dt.Tables(0).Rows(0).Item("DATE_DETECT") <> "" Then
                        ' Adds 543 to the first four characters and appends the remaining four
                        ' before parsing as yyyyMMdd under the current culture. For example,
                        ' "20190315" becomes "2562" & "0315" = "25620315". A stored value shorter
                        ' than eight characters makes Substring throw.
                        txtDATE_DETECT.Text = DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_DETECT").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_DETECT").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If
                End If
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("DATE_DISAB")) Then
                    If dt.Tables(0).Rows(0).Item("DATE_DISAB") <> "" Then
                        txtDATE_DISAB.Text = DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_DISAB").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_DISAB").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If
                End If
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("CODE_ID")) Then
                    lblErrorCode.Text = dt.Tables(0).Rows(0).Item("CODE_ID")
                    ' CODE_ID holds a comma-separated list of check codes. LoadValidateResult
                    ' turns it into the label's tooltip.
                    LoadValidateResult(lblErrorCode.Text)
                End If
                If Not IsDBNull(dt.Tables(0).Rows(0).Item("CARE_GIVER")) Then
                    txtCareGiver.Text = dt.Tables(0).Rows(0).Item("CARE_GIVER")
                    lblCareGiver.Text = ClsBusiness.Lc_Business.SELECT_NAME_PID(txtCareGiver.Text)
                End If

            End If
        End If
        ' An existing row is now being edited, so Add is disabled and Save and Delete act on
        ' tmpROWID.
        CheckData()
        cmdAdd.Enabled = False
        cmdSave.Enabled = True
        cmdDel.Enabled = True

        txtDISABID.Select()
    End Sub
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The person key reaches frmPersonAdd through the shared pPID. It is reset once the dialog
        ' closes so later dialogs do not inherit it.
        pPID = txtPID.Text
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
        pPID = ""
    End Sub

    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click

        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()
        ' pPID is read after the search dialog closes. It is not cleared here. tmpShowData is
        ' reset only when no person was returned or exactly one was found.
        If pPID <> "" Then
            Dim dt As DataSet
            dt = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If dt.Tables(0).Rows.Count = 1 Then
                tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf dt.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If
        tmpShowData = False

    End Sub
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click

        Dim editorJSON As String
        ' The deleting user must have a provider CID. The OK/Cancel answer is not checked, so
        ' either button stops the delete.
        Dim strEditor As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If strEditor = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If txtDISABTYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ กำหนดประเภทความพิการก่อน?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        ' Takes the first four characters of the database time as a year and subtracts 543. The
        ' next ten characters are appended unchanged, so a leading "2562" becomes "2019". The time
        ' text must be at least 14 characters long.
        Dim tmpEXIT_DATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' The row is only marked with STATUS_AF '8', not removed. Every lookup in this form
        ' filters out '8', so the record disappears from them. The same timestamp is reused in the
        ' correction log below.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_disability", " STATUS_AF = '8', D_UPDATE = '" & tmpEXIT_DATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")


        '2.บันทึกการแก้ไขที่ผิดพลาด

        editorJSON = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#DISABTYPE#:#" & txtDISABTYPE.Text & "#,#EDITOR_CID#:#" & strEditor & "#}"
        ' Records the removal in m_data_correct with TABLENAME 'DISABILITY' and status '1'. The
        ' stored text carries '#' characters around each key and value exactly as built above.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','DISABILITY','" & editorJSON & "','" & tmpEXIT_DATE & "','1'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ' Clears the editor and reloads the person's list so the deleted row no longer shows.
        ClearDataDISABILITY()
        ShowDataPID()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' Nothing is written unless chkData is True.
        If Not chkData Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim tmpDISABID As String
        Dim tmpDISABTYPE As String
        Dim tmpDISABCAUSE As String
        Dim tmpDIAGCODE As String
        Dim tmpDATE_DETECT As String
        Dim tmpDATE_DISAB As String
        Dim D_UPDATE As String
        tmpDISABID = txtDISABID.Text
        tmpDISABTYPE = txtDISABTYPE.Text.Replace("_", "")
        tmpDISABCAUSE = txtDISABCAUSE.Text.Replace("_", "")
        tmpDIAGCODE = txtDIAGCODE.Text
        Dim mDate As Date
        ' CDate parses the displayed date under the current culture, then 543 years are removed.
        ' For example, "15/03/2562" gives 2019-03-15 and the stored value "20190315". The
        ' disability date is optional and is stored as an empty string when its mask holds no
        ' digits.
        mDate = CDate(txtDATE_DETECT.Text)
        Dim mDate1 As Date = mDate.AddYears(-543)
        tmpDATE_DETECT = mDate1.ToString("yyyyMMdd")

        tmpDATE_DISAB = ""
        If txtDATE_DISAB.Text.Replace("_", "").Replace("/", "") <> "" Then
            mDate1 = CDate(txtDATE_DISAB.Text)
            mDate = mDate1.AddYears(-543)
            tmpDATE_DISAB = mDate.ToString("yyyyMMdd")
        End If

        D_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Dim dt As DataSet
        ' Refuses a second active record with the same PID and disability type. Deleted rows do
        ' not count, so a type can be re-added after deletion.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_disability", " WHERE PID = '" & txtPID.Text & "' AND DISABTYPE = '" & tmpDISABTYPE & "' AND STATUS_AF <> '8'")
        If dt.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' New rows are written with STATUS_AF '2'. The caregiver PID is taken straight from its
        ' textbox and may be empty.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_disability (HOSPCODE,PID,DISABID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,USER_REC,STATUS_AF,CARE_GIVER)", "'" & vHcode & "','" & txtPID.Text & "','" & tmpDISABID & "','" & tmpDISABTYPE & "','" & tmpDISABCAUSE & "','" & tmpDIAGCODE & "','" & tmpDATE_DETECT & "','" & tmpDATE_DISAB & "','" & D_UPDATE & "','" & vUSERID & "','2','" & txtCareGiver.Text & "' ")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearDataDISABILITY()
        ShowDataPID()
    End Sub

    ''' <summary>
    ''' Applies the same validation and date conversions as Add, but updates the row in tmpROWID.
    ''' Unlike Add, no duplicate-type check runs here.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If Not chkData Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim tmpDISABID As String
        Dim tmpDISABTYPE As String
        Dim tmpDISABCAUSE As String
        Dim tmpDIAGCODE As String
        Dim tmpDATE_DETECT As String
        Dim tmpDATE_DISAB As String
        Dim D_UPDATE As String
        tmpDISABID = txtDISABID.Text
        tmpDISABTYPE = txtDISABTYPE.Text.Replace("_", "")
        tmpDISABCAUSE = txtDISABCAUSE.Text.Replace("_", "")
        tmpDIAGCODE = txtDIAGCODE.Text
        Dim mDate As Date
        mDate = CDate(txtDATE_DETECT.Text)
        Dim mDate1 As Date = mDate.AddYears(-543)
        tmpDATE_DETECT = mDate1.ToString("yyyyMMdd")

        tmpDATE_DISAB = ""
        If txtDATE_DISAB.Text.Replace("_", "").Replace("/", "") <> "" Then
            mDate1 = CDate(txtDATE_DISAB.Text)
            mDate = mDate1.AddYears(-543)
            tmpDATE_DISAB = mDate.ToString("yyyyMMdd")
        End If

        D_UPDATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Saving resets STATUS_AF to '2' and stamps the current user and time.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_disability", "DISABID = '" & tmpDISABID & "',DISABTYPE = '" & tmpDISABTYPE & "', DISABCAUSE = '" & tmpDISABCAUSE & "',DIAGCODE = '" & tmpDIAGCODE & "', DATE_DETECT = '" & tmpDATE_DETECT & "',DATE_DISAB = '" & tmpDATE_DISAB & "',D_UPDATE = '" & D_UPDATE & "', STATUS_AF = '2',USER_REC = '" & vUSERID & "',CARE_GIVER = '" & txtCareGiver.Text & "'", "ROWID = '" & tmpROWID & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearDataDISABILITY()
        ShowDataPID()

    End Sub

    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim rparam As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDisabilityName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' The data source name must match the dataset name defined in rptDisabilityName.rdlc, or
        ' the report finds no data. Rows come from the shared dsRpt, whose first table must
        ' already be filled.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' In test mode the report is prepared but its viewer is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the tooltip for lblErrorCode from a comma-separated list of codes. Each code's
    ''' ERROR_DESC in l_configcheck is looked up, and the results are joined with commas, so "A,B"
    ''' gives "descA,descB".
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim ArVal As String
        Dim tmpError As String = ""
        Dim dt As DataSet
        tmpErrorDesc2 = ""
        Try

            ' Exit Sub leaves the whole method, so an empty list clears tmpErrorDesc2 but leaves
            ' the tooltip's previous text in place.
            If strVal = "" Then Exit Sub
            Dim arrError As String() = strVal.Split(","c)

            For Each ArVal In arrError
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & ArVal & "'")
                ' A code with no match reuses the previous description, or an empty string for the
                ' first code. The joined text therefore always has one entry per code.
                If dt.Tables(0).Rows.Count > 0 Then
                    tmpError = dt.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpError
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpError
                End If
            Next
        Catch ex As Exception

        End Try

        ' Also runs after an exception is swallowed, showing whatever was joined so far.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)

    End Sub

    ''' <summary>
    ''' Validates the service date when focus leaves it. A mask holding only "/" and "_" counts as
    ''' empty and is skipped.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            Exit Sub
        End If
        Dim varDateConvert As Date, varDate As Date
        If Not CheckDate(txtDATE_SERV.Text) Then
            MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Clear()
            txtDATE_SERV.BackColor = Color.LightPink
            txtDATE_SERV.Select()
            Exit Sub
        Else
            varDateConvert = CDate(txtDATE_SERV.Text)
            varDate = varDateConvert.AddYears(-543)
            ' CheckDateToday receives the date with 543 years removed, as yyyyMMdd. A failure
            ' clears the box, tints it pink and keeps focus there.
            If Not CheckDateToday(varDate.ToString("yyyyMMdd")) Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                txtDATE_SERV.Select()
                Exit Sub
            Else
                txtDATE_DISAB.Select()
            End If
        End If
    End Sub

    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged
        Try
            txtDATE_DETECT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
            ' Re-runs CheckData so chkData reflects the new detection date before Add or Save is
            ' pressed.
            CheckData()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdProcSearch_Click(sender As Object, e As EventArgs) Handles cmdProcSearch.Click
        ' Passes the current person to frmPersonHomeData, which returns the chosen caregiver in
        ' cvPID. An empty cvPID clears both caregiver fields.
        pPID = txtPID.Text
        Dim frm As New frmPersonHomeData
        frm.ShowDialog()
        If cvPID <> "" Then
            txtCareGiver.Text = cvPID
            lblCareGiver.Text = ClsBusiness.Lc_Business.SELECT_NAME_PID(cvPID)
        Else
            txtCareGiver.Text = ""
            lblCareGiver.Text = ""
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        txtDATE_DISAB.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' The picker copies its value into txtDATE_SERV in dd/MM/yyyy form on Enter, on losing focus
    ''' and on every value change.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus


        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

End Class
