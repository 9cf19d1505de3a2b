' Event handlers for an edit form over one screening record. Numeric text boxes normalise their
' text to whole numbers on Leave or Enter, then call CheckData. Enter also moves focus along a
' fixed chain: SBP_1, DBP_1, SBP_2, DBP_2, BSLEVEL, BSTEST, PROVIDER and then the save button.
' SaveData writes all fields back to the m_ncdscreen row identified by nROWID, and cmdDel_Click
' marks that row with STATUS_AF '8' and logs a correction entry. Both handlers depend on shared
' form state set elsewhere: chkData, tmpUPDATE, tmpDATESERV, nROWID and pPID.
Partial Public Class frmNcdScreenPPEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares a value to be placed between single quotes in the SQL strings built below. A
    ''' Nothing input yields an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        ' Backslashes are doubled before quotes are doubled, so the quote step never sees an added
        ' backslash. For example, O'Ne\il becomes O''Ne\\il.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave

        Try
            ' CInt rounds and throws on empty or non-numeric text, so a blank box also raises the
            ' error. "##0" removes leading zeros, so " 007" becomes "7".
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' SelectAll plus Exit Sub leaves the bad text highlighted for retyping, and CheckData
            ' is skipped until the value parses.
            txtWAIST_CM.SelectAll()
            Exit Sub
        End Try
        CheckData()
    End Sub

    Private Sub txtSBP_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP_1.KeyDown
        Dim ErrorDesc As String
        Try
            ' Key code 13 is Enter. Other keys fall through untouched, so ordinary typing is not
            ' affected.
            If e.KeyCode = 13 Then
                Try
                    txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_1.SelectAll()
                    Exit Sub
                End Try
                ' CheckData runs only after the text has been normalised, so it always sees the
                ' formatted number.
                CheckData()
                ' Focus moves only after a valid value is entered; on error the earlier Exit Sub
                ' keeps focus on this box.
                txtDBP_1.Select()
            End If
        Catch ex As Exception
            ErrorDesc = ex.Message
        End Try

    End Sub

    Private Sub txtSBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_1.Leave

        Try
            txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_1.SelectAll()
            Exit Sub
        End Try
        CheckData()

    End Sub
    Private Sub txtDBP_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP_1.KeyDown
        Dim ErrorDesc As String
        Try
            If e.KeyCode = 13 Then
                Try
                    txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_1.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                ' Continues the Enter chain from the first diastolic reading to the second
                ' systolic reading.
                txtSBP_2.Select()
            End If
        Catch ex As Exception
            ErrorDesc = ex.Message
        End Try

    End Sub

    Private Sub txtDBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_1.Leave

        Try
            txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_1.SelectAll()
            Exit Sub
        End Try
        CheckData()

    End Sub
    Private Sub txtSBP_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP_2.KeyDown
        Dim ErrorDesc As String
        Try
            If e.KeyCode = 13 Then
                Try
                    txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_2.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                txtDBP_2.Select()
            End If
        Catch ex As Exception
            ErrorDesc = ex.Message
        End Try

    End Sub
    Private Sub txtSBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_2.Leave

        Try
            txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_2.SelectAll()
            Exit Sub
        End Try
        CheckData()

    End Sub

    Private Sub txtDBP_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP_2.KeyDown
        Dim ErrorDesc As String
        Try
            If e.KeyCode = 13 Then
                Try
                    txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_2.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                ' The last pressure box hands focus to the BSLEVEL box.
                txtBSLEVEL.Select()
            End If
        Catch ex As Exception
            ErrorDesc = ex.Message
        End Try

    End Sub

    Private Sub txtDBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_2.Leave

        Try
            txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_2.SelectAll()
            Exit Sub
        End Try
        CheckData()

    End Sub
    Private Sub txtBSLEVEL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSLEVEL.KeyDown
        Dim ErrorDesc As String
        Try
            If e.KeyCode = 13 Then
                Try
                    ' On Enter the value is formatted as a bare integer; the Leave handler below
                    ' formats the same box with two decimals.
                    txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBSLEVEL.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                txtBSTEST.Select()
            End If
        Catch ex As Exception
            ErrorDesc = ex.Message
        End Try
    End Sub

    Private Sub txtBSLEVEL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSLEVEL.Leave

        Try
            ' CInt rounds before formatting, so "5.6" becomes "6.00" and "5.4" becomes "5.00".
            txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBSLEVEL.SelectAll()
            Exit Sub
        End Try
        CheckData()

    End Sub
    Private Sub txtBSTEST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSTEST.KeyDown
        Dim ErrorDesc As String
        Try
            If e.KeyCode = 13 Then

                'ตรวจสอบรหัส txtBSTEST
                Dim chkBSTEST As String() = New String(3) {}
                chkBSTEST(0) = "1"
                chkBSTEST(1) = "2"
                chkBSTEST(2) = "3"
                chkBSTEST(3) = "4"

                ' Only the exact strings "1" to "4" are accepted. Surrounding spaces or "01" give
                ' -1 and show the error.
                If Array.IndexOf(chkBSTEST, txtBSTEST.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติความดันฯในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' CheckData still runs on a rejected code, but focus stays in this box.
                    CheckData()
                    Exit Sub
                End If
                ' Focus moves before CheckData here, which is the reverse of the numeric handlers.
                txtPROVIDER.Select()
                CheckData()
            End If
        Catch ex As Exception
            ErrorDesc = ex.Message
        End Try
    End Sub


    Private Sub cboBSTEST_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBSTEST.SelectionChangeCommitted
        ' Copies the chosen code into the text box so that the box and the combo hold the same
        ' value that SaveData reads.
        txtBSTEST.Text = CStr(cboBSTEST.SelectedValue)

        CheckData()
    End Sub

    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown

        Try
            If e.KeyCode = 13 Then
                Try

                    'ตรวจสอบรหัส txtPROVIDER
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then

                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        txtPROVIDER.SelectAll()
                        Exit Sub

                    End If

                Catch ex As Exception
                    Dim ErrorDesc As String = ex.Message

                End Try
                CheckData()
                ' The save button gets focus only after a provider code passes the check.
                cmdSave.Focus()
            End If
        Catch ex As Exception
            Dim ErrorDesc As String = ex.Message
        End Try
    End Sub
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = CStr(cboPROVIDER.SelectedValue)

        CheckData()
    End Sub
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave

        ' An empty provider box skips validation but still runs CheckData, unlike the numeric
        ' boxes, where empty text raises the error.
        If txtPROVIDER.Text = "" Then
        Else
            'ตรวจสอบรหัส txtPROVIDER
            If CheckPROVIDER(txtPROVIDER.Text) = True Then

                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtPROVIDER.SelectAll()
                Exit Sub

            End If
        End If
        CheckData()

    End Sub
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveData()
    End Sub
    Private Sub SaveData()

        Dim mSMOKE As String
        Dim mALCOHOL As String
        Dim mBSLEVEL As String
        Dim mSERVPLACE As String
        Dim mDMFAMILY As String
        Dim mHTFAMILY As String
        Dim mWEIGHT As String
        Dim mHEIGHT As String
        Dim mWAIST_CM As String
        Dim mSBP_1 As String
        Dim mDBP_1 As String
        Dim mSBP_2 As String
        Dim mDBP_2 As String
        Dim mBSTEST As String
        Dim mPROVIDER As String
        Dim mSCREENPLACE As String
        Dim mD_UPDATE As String
        Dim mSTATUS_AF As String

        ' The entry date is reformatted to eight digits yyyyMMdd before the year is adjusted.
        Dim Y As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' Subtracts 543 from the first four digits and keeps month and day. For example, 25670115
        ' becomes 2024 followed by 0115, giving 20240115.
        Y = CDbl(Y.ToString.Substring(0, 4)) - 543 & Y.ToString.Substring(4, 4)
        ' Stores the raw form values in shared fields for other code to read, separate from the
        ' converted Y.
        nDATE_SERV = txtDATE_SERV.Text

        mSERVPLACE = txtSERVPLACE.Text
        nPLACE = txtSERVPLACE.Text
        ' Underscores are removed from these boxes before saving; the pressure and blood sugar
        ' boxes are saved as typed.
        mSMOKE = txtSMOKE.Text.Replace("_", "")
        mALCOHOL = txtALCOHOL.Text.Replace("_", "")
        mDMFAMILY = txtDMFAMILY.Text.Replace("_", "")
        mHTFAMILY = txtHTFAMILY.Text.Replace("_", "")
        mWEIGHT = txtWEIGHT.Text.Replace("_", "")
        mHEIGHT = txtHEIGHT.Text.Replace("_", "")
        mWAIST_CM = txtWAIST_CM.Text.Replace("_", "")
        mSBP_1 = txtSBP_1.Text
        mDBP_1 = txtDBP_1.Text
        mSBP_2 = txtSBP_2.Text
        mDBP_2 = txtDBP_2.Text
        mBSLEVEL = txtBSLEVEL.Text
        mBSTEST = txtBSTEST.Text.Replace("_", "")
        mPROVIDER = txtPROVIDER.Text.Replace("_", "")
        mSCREENPLACE = txtSCREENPLACE.Text.Replace("_", "")

        ' Takes the server time string, subtracts 543 from its first four characters, and appends
        ' the next ten characters unchanged.
        mD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        mSTATUS_AF = ""
        ' STATUS_AF is "0" when chkData is False and "2" otherwise, so it follows the result of
        ' the last CheckData run.
        If chkData = False Then
            mSTATUS_AF = "0"
        Else
            mSTATUS_AF = "2"
        End If


        If chkData = False Then
            ' Incomplete data can still be saved, but only after the user confirms; Cancel leaves
            ' the record unchanged.
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Exit Sub
            End If
        End If

        ' tmpUPDATE acts as a gate: when it is False, nothing is written.
        If tmpUPDATE = False Then
            MessageBox.Show("ยังไม่สามารถใช้งานได้ขณะนี้ ให้ไปบันทึกหน้าบริการเท่านั้น!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' A duplicate check runs only when the date was changed from tmpDATESERV. It refuses the
        ' save if a row with the same PID and new date already exists.
        If Y <> tmpDATESERV Then
            Dim dsCHK As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_ncdscreen", " WHERE PID = '" & SqlText(pPID) & "' AND DATE_SERV = '" & Y & "'")
            If dsCHK.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If


        Try
            ' Every column is rewritten as a quoted literal for the row whose ROWID is nROWID;
            ' D_UPDATE and STATUS_AF come from the values computed above.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", "DATE_SERV = '" & Y & "',SERVPLACE = '" & SqlText(mSERVPLACE) & "', SMOKE = '" & SqlText(mSMOKE) & "',ALCOHOL = '" & SqlText(mALCOHOL) & "'," & _
                                            "DMFAMILY = '" & SqlText(mDMFAMILY) & "',HTFAMILY = '" & SqlText(mHTFAMILY) & "', WEIGHT = '" & SqlText(mWEIGHT) & "',HEIGHT = '" & SqlText(mHEIGHT) & "'," & _
                                            "WAIST_CM = '" & SqlText(mWAIST_CM) & "',SBP_1  = '" & SqlText(mSBP_1) & "'," & _
                                            "DBP_1 = '" & SqlText(mDBP_1) & "',SBP_2 = '" & SqlText(mSBP_2) & "'," & _
                                            "DBP_2 = '" & SqlText(mDBP_2) & "',BSLEVEL = '" & SqlText(mBSLEVEL) & "'," & _
                                            "BSTEST = '" & SqlText(mBSTEST) & "',PROVIDER = '" & SqlText(mPROVIDER) & "'," & _
                                            "SCREENPLACE = '" & SqlText(mSCREENPLACE) & "',D_UPDATE = '" & mD_UPDATE & "'," & _
                                            " STATUS_AF = '" & mSTATUS_AF & "' ", "ROWID = '" & nROWID & "'")

        Catch ex As Exception

        End Try

        ' The success message is shown after the try block, even when Updatem_table threw and the
        ' catch swallowed the exception.
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Turns a comma-separated list of error codes into their descriptions from l_configcheck and
    ''' shows them joined by commas as the tooltip of lblErrorCode.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim ErrorDesc1 As String = ""
        tmpErrorDesc2 = ""
        Try
            ' An empty input returns after tmpErrorDesc2 has been cleared but before the tooltip
            ' is set, so the old tooltip text remains.
            If strVal = "" Then
                Exit Sub
            End If

            Dim arrResult() As String = strVal.Split(",")

            For Each rText As String In arrResult

                ' Runs one query per code. For input "A1,B2" that means two lookups and a tooltip
                ' of the form "descA1,descB2".
                Dim dsE As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(rText) & "'")

                If dsE.Tables(0).Rows.Count > 0 Then

                    ' ErrorDesc1 is declared outside the loop, so a code with no matching row
                    ' reuses the text from the previous code, or "" if it is first.
                    ErrorDesc1 = dsE.Tables(0).Rows(0)("ERROR_DESC").ToString
                End If


                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = ErrorDesc1
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & ErrorDesc1
                End If


            Next

        Catch ex As Exception

        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim mDATE_SERV As String
        Dim mD_UPDATE As String
        Dim mDATA_CORRECT As String

        ' The editor's citizen ID is looked up for vPROVIDER_ID. When it is empty, the handler
        ' shows a message and does nothing else, whichever button is pressed.
        Dim mEditor_cid As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If mEditor_cid = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
        Else
            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                Exit Sub
            Else
                Dim d = CDate(txtDATE_SERV.Text)
                mDATE_SERV = d.ToString("yyyyMMdd")
                ' Applies the same 543 subtraction to the service date as SaveData, so the logged
                ' DATE_SERV matches the stored format.
                mDATE_SERV = CDbl(mDATE_SERV.ToString.Substring(0, 4)) - 543 & mDATE_SERV.ToString.Substring(4, 4)

                mD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' The row is not removed. It is flagged with STATUS_AF '8' and stamped with the
                ' update time and the current user.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", "STATUS_AF = '8', D_UPDATE = '" & mD_UPDATE & "'," & _
                                               "USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & nROWID & "'")

                'บันทึกข้อมูลออกรายงานการแก้ไขล่าสุด


                mDATA_CORRECT = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & pPID & "#,#DATE_SERV#:#" & mDATE_SERV & "#,#EDITOR_CID#:#" & mEditor_cid & "#}"
                ' The logged text is a JSON-shaped record that uses # in place of double quotes,
                ' such as {#HOSPCODE#:#…#,#PID#:#…#}, and is stored with TABLENAME NCDSCREEN and
                ' STATUS_AF '1'.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlText(vHcode) & "','NCDSCREEN','" & SqlText(mDATA_CORRECT) & "','" & mD_UPDATE & "','1'")

                ' The form closes only after both the status update and the log insert have been
                ' issued.
                Me.Close()
            End If
        End If
    End Sub
End Class
