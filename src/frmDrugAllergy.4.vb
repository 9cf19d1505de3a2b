' Runs the drug-allergy entry panel of the form. Field handlers check a Buddhist-era date, look up
' drug names by code or name prefix, copy combo picks into their paired text boxes, move focus
' along a fixed entry order and call checkDrug after each change. SaveData turns the fields into
' escaped SQL text and either inserts a new m_drugallergy row or updates the row whose id is held
' in tmpROWID, then calls ClearDataDrug and ShowData. ListView1Action loads a chosen row back into
' the fields and sets tmpROWID, so the next save or delete acts on that row. The delete button
' only sets STATUS_AF to 8.
Imports System.Globalization

Partial Class frmDrugAllergy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each backslash, then each single quote, so the text can sit inside a quoted SQL
    ''' literal. For example, O'Neil\A becomes O''Neil\\A. Nothing gives an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' A mask holding only slashes and underscores counts as empty and skips all checks. A typed
    ''' year is treated as Buddhist era, and 543 is subtracted before the future-date test. For
    ''' example, 15/03/2567 is checked as 20240315. On an invalid or future date the field is
    ''' cleared, turned pink and refocused, and the sub exits before checkDrug runs.
    ''' </summary>
    Private Sub txtDATERECORD_Leave(sender As Object, e As System.EventArgs) Handles txtDATERECORD.Leave
        Dim yy As DateTime
        Dim y_ As DateTime
        If txtDATERECORD.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATERECORD.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATERECORD.Clear()
                txtDATERECORD.BackColor = Color.LightPink
                txtDATERECORD.Select()
                Exit Sub
            Else
                yy = CDate(txtDATERECORD.Text)
                y_ = yy.AddYears(-543)
                If CheckDateToday(y_.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATERECORD.Clear()
                    txtDATERECORD.BackColor = Color.LightPink
                    txtDATERECORD.Select()
                    Exit Sub
                End If
            End If
        End If
        checkDrug()
        txtDRUGALLERGY.Select()
    End Sub

    ''' <summary>
    ''' Only shows the picker. Its choice reaches txtDATERECORD through the ValueChanged and
    ''' LostFocus handlers below.
    ''' </summary>
    Private Sub cmdCLD2_Click(sender As Object, e As System.EventArgs)
        DateTimePicker4.Visible = True
    End Sub

    Private Sub DateTimePicker4_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker4.LostFocus
        ' Writes the picker value as dd/MM/yyyy and does no year conversion, unlike the typed-date
        ' path.
        txtDATERECORD.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker4_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker4.ValueChanged
        txtDATERECORD.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' On Enter, the typed standard code is looked up in l_drugs. On a match the drug name fills
    ''' txtDNAME and focus skips to the type field. With no match, focus goes to txtDNAME so a name
    ''' can be typed or searched. Any exception is swallowed silently.
    ''' </summary>
    Private Sub txtDRUGALLERGY_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDRUGALLERGY.KeyDown
        Dim ds1 As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGNAME", "l_drugs", " WHERE STD_CODE = '" & SqlText(txtDRUGALLERGY.Text) & "'")
                If ds1.Tables(0).Rows.Count > 0 Then
                    txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DRUGNAME").ToString
                    txtTYPEDX.Select()
                Else
                    txtDNAME.Select()
                End If
                checkDrug()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the code only while txtDNAME is empty, so a name already filled by Enter or the
    ''' search dialog is not overwritten. Unlike the KeyDown handler, a failed query here is not
    ''' caught.
    ''' </summary>
    Private Sub txtDRUGALLERGY_Leave(sender As Object, e As System.EventArgs) Handles txtDRUGALLERGY.Leave
        Dim ds1 As DataSet
        If txtDNAME.Text = "" Then
            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGNAME", "l_drugs", " WHERE STD_CODE = '" & SqlText(txtDRUGALLERGY.Text) & "'")
            If ds1.Tables(0).Rows.Count > 0 Then
                txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DRUGNAME").ToString
                txtTYPEDX.Select()
            Else
                txtDNAME.Select()
            End If
        End If
        checkDrug()
    End Sub

    Private Sub txtDNAME_Leave(sender As Object, e As System.EventArgs) Handles txtDNAME.Leave
        checkDrug()
    End Sub

    Private Sub txtTYPEDX_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEDX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtALEVEL.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtTYPEDX_Leave(sender As Object, e As System.EventArgs) Handles txtTYPEDX.Leave
        checkDrug()
    End Sub

    ''' <summary>
    ''' Stores the combo's SelectedValue as the code in the text box, so the two controls stay
    ''' paired.
    ''' </summary>
    Private Sub cboTYPEDX_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboTYPEDX.SelectionChangeCommitted
        txtTYPEDX.Text = cboTYPEDX.SelectedValue.ToString
        checkDrug()
    End Sub

    Private Sub txtALEVEL_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtALEVEL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtSYMPTOM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtALEVEL_Leave(sender As Object, e As System.EventArgs) Handles txtALEVEL.Leave
        checkDrug()
    End Sub

    Private Sub cboALEVEL_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboALEVEL.SelectionChangeCommitted
        txtALEVEL.Text = cboALEVEL.SelectedValue.ToString
        checkDrug()
    End Sub

    Private Sub txtSYMPTOm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSYMPTOM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtINFORMANT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSYMPTOm_Leave(sender As Object, e As System.EventArgs) Handles txtSYMPTOM.Leave
        checkDrug()
    End Sub

    Private Sub cboSYMPTOm_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboSYMPTOM.SelectionChangeCommitted
        txtSYMPTOM.Text = cboSYMPTOM.SelectedValue.ToString
        checkDrug()
    End Sub

    Private Sub txtINFORMANT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtINFORMANT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                ' Informant codes 1 and 4 fill the reporting hospital with vHcode and jump to the
                ' add button. Any other code sends focus to txtINFORMHOSP for manual entry. The
                ' Leave and combo handlers repeat this same rule.
                If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
                    txtINFORMHOSP.Text = vHcode
                    cmdAddDrug.Focus()
                Else
                    txtINFORMHOSP.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtINFORMANT_Leave(sender As Object, e As System.EventArgs) Handles txtINFORMANT.Leave
        If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
            txtINFORMHOSP.Text = vHcode
            cmdAddDrug.Focus()
        Else
            txtINFORMHOSP.Select()
        End If
        checkDrug()
    End Sub

    Private Sub cboINFORMANT_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboINFORMANT.SelectionChangeCommitted
        ' Unlike the other combos, this one uses SelectedIndex, so the code is the item's
        ' position: choosing the third item gives "2".
        txtINFORMANT.Text = cboINFORMANT.SelectedIndex.ToString
        If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
            txtINFORMHOSP.Text = vHcode
            cmdAddDrug.Focus()
        Else
            txtINFORMHOSP.Select()
        End If
        checkDrug()
    End Sub

    Private Sub txtINFORMHOSP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtINFORMHOSP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                cmdAddDrug.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINFORMHOSP_Leave(sender As Object, e As System.EventArgs) Handles txtINFORMHOSP.Leave
        checkDrug()
        cmdAddDrug.Focus()
    End Sub

    ''' <summary>
    ''' The dialog is modal, so vTmpHcode is read only after it closes. Clearing it afterwards means
    ''' the next search starts from an empty value.
    ''' </summary>
    Private Sub cmdSearchInform_Click(sender As Object, e As System.EventArgs) Handles cmdSearchInform.Click
        Dim FRM As New frmHospSearch
        FRM.ShowDialog()
        txtINFORMHOSP.Text = vTmpHcode
        vTmpHcode = ""
        checkDrug()
    End Sub

    ''' <summary>
    ''' Clearing tmpROWID makes the next SaveData insert rather than update. Setting SelectedIndex
    ''' to 0 needs each of these combos to hold at least one item.
    ''' </summary>
    Private Sub ClearDataDrug()
        txtDATERECORD.Text = ""
        txtDRUGALLERGY.Text = ""
        txtDNAME.Text = ""
        txtTYPEDX.Text = ""
        cboTYPEDX.SelectedIndex = 0
        txtALEVEL.Text = ""
        cboALEVEL.SelectedIndex = 0
        txtSYMPTOM.Text = ""
        txtINFORMANT.Text = ""
        cboINFORMANT.SelectedIndex = 0
        txtINFORMHOSP.Text = ""
        lblINFORMHOSP.Text = ""
        tmpROWID = ""
        cboSYMPTOM.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saving needs a chosen person (pPID) and a true chkDataDrug. Otherwise a message is shown and
    ''' nothing is written.
    ''' </summary>
    Private Sub SaveData()
        Dim ALEVEL As String
        Dim DNAME As String
        Dim SYMPTOM As String
        Dim INFORMANT As String
        Dim INFORMHOSP As String
        Dim DRUGDRUGALLERGY As String
        Dim STSYMPTOM As String
        Dim TYPEDX As String

        Dim yy As DateTime
        Dim y_ As DateTime
        If pPID = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf chkDataDrug = False Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วนหรือถูกต้องก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            ' Restores the normal background, which the date check may have turned pink.
            txtDATERECORD.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
            txtDRUGALLERGY.Select()

            STSYMPTOM = ""
            ' STSYMPTOM holds the record date, not a symptom. A blank mask is stored as an empty
            ' string. Otherwise the Buddhist-era date becomes a Gregorian yyyyMMdd string, e.g.
            ' 01/02/2566 gives 20230201.
            If Trim(txtDATERECORD.Text.Replace("_", "")).Replace("/", "") = "" Then
                STSYMPTOM = ""
            Else
                yy = CDate(txtDATERECORD.Text)
                y_ = yy.AddYears(-543)
                STSYMPTOM = y_.ToString("yyyyMMdd")
            End If

            ' Removes the mask placeholder underscores so unfilled positions are not saved.
            DRUGDRUGALLERGY = txtDRUGALLERGY.Text.Replace("_", "")
            DNAME = Trim(txtDNAME.Text)
            TYPEDX = txtTYPEDX.Text.Replace("_", "")
            ALEVEL = txtALEVEL.Text.Replace("_", "")
            SYMPTOM = txtSYMPTOM.Text.Replace("_", "")
            INFORMANT = txtINFORMANT.Text.Replace("_", "")
            INFORMHOSP = txtINFORMHOSP.Text.Replace("_", "")

            ' Takes the first four characters of the database time as a Buddhist year, converts
            ' them implicitly to a number and subtracts 543, then appends the next ten characters.
            ' For a 14-digit value such as 25670315102030 the result is 20240315102030. A string
            ' shorter than 14 characters throws here.
            Dim DT As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ' Inserts only when no row is loaded and a drug name is present. With both empty,
            ' nothing is written and the fields stay filled. Both branches set STATUS_AF to 2.
            ' Only the free-text fields pass through SqlText.
            If tmpROWID = "" And DNAME <> "" Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF,PROVIDER)", "'" & vHcode & "','" & pPID & "','" & STSYMPTOM & "','" & SqlText(DRUGDRUGALLERGY) & "','" & SqlText(DNAME) & "','" & SqlText(TYPEDX) & "','" & SqlText(ALEVEL) & "','" & SqlText(SYMPTOM) & "','" & SqlText(INFORMANT) & "','" & SqlText(INFORMHOSP) & "','" & DT & "','" & vUSERID & "','2','" & SqlText(txtPROVIDER.Text) & "'")
                ClearDataDrug()
                ShowData()
            ElseIf tmpROWID <> "" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drugallergy", "STATUS_AF = '2', DATERECORD = '" & STSYMPTOM & "',DRUGALLERGY = '" & SqlText(DRUGDRUGALLERGY) & "', DNAME = '" & SqlText(DNAME) & "', TYPEDX = '" & SqlText(TYPEDX) & "',ALEVEL = '" & SqlText(ALEVEL) & "',SYMPTOM = '" & SqlText(SYMPTOM) & "',INFORMANT = '" & SqlText(INFORMANT) & "',INFORMHOSP = '" & SqlText(INFORMHOSP) & "',D_UPDATE = '" & DT & "',USER_REC = '" & vUSERID & "',PROVIDER = '" & SqlText(txtPROVIDER.Text) & "'", "ROWID = '" & tmpROWID & "'")
                ClearDataDrug()
                ShowData()
            End If
        End If
    End Sub

    Private Sub cmdAddDrug_Click(sender As Object, e As System.EventArgs) Handles cmdAddDrug.Click
        SaveData()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As System.EventArgs) Handles cmdSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' If several items are selected, tmpROWID ends as the last one's first column. With none
    ''' selected, it keeps its previous value and that row is reloaded.
    ''' </summary>
    Private Sub ListView1Action()
        Dim ds1 As DataSet

        Dim i As Integer
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim lstItem As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = lstItem.SubItems(0).Text
        Next

        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drugallergy", " WHERE ROWID = '" & tmpROWID & "'")

        If ds1.Tables(0).Rows.Count > 0 Then
            If IsDBNull(ds1.Tables(0).Rows(0).Item("DATERECORD")) = False Then
                If ds1.Tables(0).Rows(0).Item("DATERECORD") <> "" Then
                    ' Turns a stored Gregorian yyyyMMdd into a Buddhist-era display date. For
                    ' example, 20240315 gives year 2567 plus 0315, which is parsed and shown as
                    ' 15/03/2567.
                    txtDATERECORD.Text = DateTime.ParseExact((CDbl(ds1.Tables(0).Rows(0).Item("DATERECORD").ToString.Substring(0, 4)) + 543) & ds1.Tables(0).Rows(0).Item("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATERECORD.Text = ""
                End If
            Else
                txtDATERECORD.Text = ""
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("DRUGALLERGY")) = False Then
                txtDRUGALLERGY.Text = ds1.Tables(0).Rows(0).Item("DRUGALLERGY").ToString
            Else
                txtDRUGALLERGY.Text = ""
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("DNAME")) = False Then
                txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DNAME").ToString
            Else
                txtDNAME.Text = ""
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("TYPEDX")) = False Then
                txtTYPEDX.Text = ds1.Tables(0).Rows(0).Item("TYPEDX").ToString
            Else
                txtTYPEDX.Text = ""
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("ALEVEL")) = False Then
                txtALEVEL.Text = ds1.Tables(0).Rows(0).Item("ALEVEL").ToString
            Else
                txtALEVEL.Text = ""
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("SYMPTOM")) = False Then
                txtSYMPTOM.Text = ds1.Tables(0).Rows(0).Item("SYMPTOM").ToString
            Else
                txtSYMPTOM.Text = ""
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("INFORMANT")) = False Then
                txtINFORMANT.Text = ds1.Tables(0).Rows(0).Item("INFORMANT").ToString
            Else
                txtINFORMANT.Text = ""
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("INFORMHOSP")) = False Then
                txtINFORMHOSP.Text = ds1.Tables(0).Rows(0).Item("INFORMHOSP").ToString
            Else
                txtINFORMHOSP.Text = ""
            End If
            ' CODE_ID holds comma-separated check codes. They are shown in the label and expanded
            ' into the tooltip. When CODE_ID is null, the label keeps its earlier text.
            If IsDBNull(ds1.Tables(0).Rows(0).Item("CODE_ID")) = False Then
                lblErrorCODE.Text = ds1.Tables(0).Rows(0).Item("CODE_ID")
                LoadValidateResult(lblErrorCODE.Text)
            End If
            If IsDBNull(ds1.Tables(0).Rows(0).Item("PROVIDER")) = False Then
                txtPROVIDER.Text = ds1.Tables(0).Rows(0).Item("PROVIDER").ToString
                ' Keeps the provider combo on the same code as the text box.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                txtPROVIDER.Text = ""
            End If
            checkDrug()
        End If
    End Sub

    ''' <summary>
    ''' Looks up ERROR_DESC in l_configcheck for each comma-separated code and joins the
    ''' descriptions with commas into tmpErrorDesc2. An empty input returns before the tooltip line,
    ''' so the old tooltip stays. A failed lookup is swallowed, and the tooltip gets whatever was
    ''' joined so far.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)

        Dim valMsg As String = ""
        tmpErrorDesc2 = ""

        Try
            If (strVal = "") Then
                Exit Sub
            End If

            Dim strArray() As String = strVal.Split(",")
            Dim strKey As String
            For Each strKey In strArray
                Dim ds_ErrorList As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & strKey & "'")
                If ds_ErrorList.Tables(0).Rows.Count > 0 Then
                    valMsg = ds_ErrorList.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If

                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = valMsg
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & valMsg
                End If

            Next
        Catch ex As Exception

        End Try

        ToolTip1.SetToolTip(lblErrorCODE, tmpErrorDesc2.ToString)

    End Sub

    ''' <summary>
    ''' The modal search returns its choice through dDIDSTD and dDNAME. Both are cleared after
    ''' copying, so a later search starts empty.
    ''' </summary>
    Private Sub cmdSearchDrugs_Click(sender As Object, e As System.EventArgs) Handles cmdSearchDrugs.Click
        Dim FRM As New frmDrugSearch
        FRM.ShowDialog()
        txtDRUGALLERGY.Text = dDIDSTD
        txtDNAME.Text = dDNAME
        dDIDSTD = ""
        dDNAME = ""
        checkDrug()
        txtTYPEDX.Select()
    End Sub

    Private Sub cmdDelDrug_Click(sender As Object, e As System.EventArgs) Handles cmdDelDrug.Click
        ' Yes falls through to the status update, and No leaves without changes.
        Select Case MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case Windows.Forms.DialogResult.Yes

            Case Windows.Forms.DialogResult.No
                Exit Sub
        End Select

        Dim DT As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Marks the loaded row with STATUS_AF 8 and stamps the time and user, in the same way as
        ' SaveData.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drugallergy", " STATUS_AF = '8', D_UPDATE = '" & DT & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")

        ' After the row is removed from editing, only adding stays enabled.
        cmdSave.Enabled = False
        cmdDelDrug.Enabled = False
        cmdAddDrug.Enabled = True

        ClearDataDrug()
        ShowData()
    End Sub

    ''' <summary>
    ''' On Enter with text, drug names starting with the typed text are listed from l_drugprice. The
    ''' list is limited to charge items 04, 03 and 17 with STATUS 1, sorted by name, and shown
    ''' through DisplayDataRx. Enter on an empty box moves on to the type field. Down arrow focuses
    ''' the list and selects its first item; with no items, Items(0) throws and the exception is
    ''' swallowed.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Dim ds1 As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True
                    ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%' AND CHARGEITEM IN('04','03','17') AND STATUS = '1' ORDER BY DNAME")
                    If ds1.Tables(0).Rows.Count > 0 Then
                        DisplayDataRx(ds1)
                    Else
                        ListView8.Items.Clear()
                    End If
                Else
                    txtTYPEDX.Select()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                ListView8.Focus()
                ListView8.Items(0).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
