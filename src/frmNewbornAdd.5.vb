' Handlers for the newborn-entry form's birth, vitamin K and TSH fields, plus the save logic that
' writes an m_newborn row. Each option button writes its code into the matching text box, and each
' text box re-runs checkNB when Enter is pressed or focus leaves it. Enter and option clicks also
' move focus forward, ending at cmdLABORSAVE. cmdLABORSAVE runs its guards and then SaveData,
' which inserts when tmpAdd is True and otherwise updates by PID. Search and detail buttons pass
' values to the dialogs they open through shared variables such as pPID, pROWID, proCID and
' NewbornPID, which are read back or cleared after ShowDialog returns.
Partial Public Class frmNewbornAdd
    Inherits System.Windows.Forms.Form

    '1 บคคล 1 ม/ย 1 รอบการคลอด 1 เหตการณ

    Private Sub optBTYPE5_Click(sender As Object, e As EventArgs) Handles optBTYPE5.Click
        ' The code is written only when the button ends up checked, but checkNB runs on every
        ' click so the form state is always re-evaluated.
        If optBTYPE5.Checked Then
            txtBTYPE.Text = "5"
        End If
        checkNB()
    End Sub
    Private Sub optBTYPE6_Click(sender As Object, e As EventArgs) Handles optBTYPE6.Click
        If optBTYPE6.Checked Then
            txtBTYPE.Text = "6"
        End If
        checkNB()
    End Sub
    Private Sub optBDOCTOR1_Click(sender As Object, e As EventArgs) Handles optBDOCTOR1.Click
        If optBDOCTOR1.Checked Then
            txtBDOCTOR.Text = "1"
        End If
        checkNB()
    End Sub
    Private Sub optBDOCTOR2_Click(sender As Object, e As EventArgs) Handles optBDOCTOR2.Click
        If optBDOCTOR2.Checked Then
            txtBDOCTOR.Text = "2"
        End If
        checkNB()
    End Sub
    Private Sub optBDOCTOR3_Click(sender As Object, e As EventArgs) Handles optBDOCTOR3.Click
        If optBDOCTOR3.Checked Then
            txtBDOCTOR.Text = "3"
        End If
        checkNB()
    End Sub
    Private Sub optBDOCTOR4_Click(sender As Object, e As EventArgs) Handles optBDOCTOR4.Click
        If optBDOCTOR4.Checked Then
            txtBDOCTOR.Text = "4"
        End If
        checkNB()
    End Sub
    Private Sub optBDOCTOR5_Click(sender As Object, e As EventArgs) Handles optBDOCTOR5.Click
        If optBDOCTOR5.Checked Then
            txtBDOCTOR.Text = "5"
        End If
        checkNB()
    End Sub
    Private Sub optBDOCTOR6_Click(sender As Object, e As EventArgs) Handles optBDOCTOR6.Click
        If optBDOCTOR6.Checked Then
            txtBDOCTOR.Text = "6"
        End If
        checkNB()
    End Sub

    ''' <summary>
    ''' Only the exact single-character codes "1" through "6" pass; empty text, spaces or "01" all
    ''' raise the message.
    ''' </summary>
    Private Sub txtBDOCTOR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBDOCTOR.KeyDown
        ' Any exception thrown inside, including one from checkNB, is caught and ignored, so a
        ' keypress never surfaces an error dialog.
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBDOCTOR.Text <> "1" And txtBDOCTOR.Text <> "2" And txtBDOCTOR.Text <> "3" And txtBDOCTOR.Text <> "4" And txtBDOCTOR.Text <> "5" And txtBDOCTOR.Text <> "6" Then
                    MessageBox.Show("กำหนดผู้ทำคลอดคลอดให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBDOCTOR.Select()
                End If
                ' Both checkNB and the move to txtBIRTHNO run whether or not the code passed the
                ' check above.
                checkNB()
                txtBIRTHNO.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtBIRTHNO_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBIRTHNO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtGA.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the field re-evaluates the form, so a value typed without pressing Enter still gets
    ''' checked.
    ''' </summary>
    Private Sub txtBIRTHNO_Leave(sender As Object, e As EventArgs) Handles txtBIRTHNO.Leave
        checkNB()
    End Sub
    Private Sub optBIRTHNO1_Click(sender As Object, e As EventArgs) Handles optBIRTHNO1.Click
        If optBIRTHNO1.Checked Then
            txtBIRTHNO.Text = "1"
        End If
        checkNB()
        ' Choosing a birth-order option moves focus to txtBWEIGHT, so these clicks take a
        ' different next step from pressing Enter in txtBIRTHNO, which goes to txtGA.
        txtBWEIGHT.Select()
    End Sub
    Private Sub optBIRTHNO2_Click(sender As Object, e As EventArgs) Handles optBIRTHNO2.Click
        If optBIRTHNO2.Checked Then
            txtBIRTHNO.Text = "2"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub
    Private Sub optBIRTHNO3_Click(sender As Object, e As EventArgs) Handles optBIRTHNO3.Click
        If optBIRTHNO3.Checked Then
            txtBIRTHNO.Text = "3"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub
    Private Sub optBIRTHNO4_Click(sender As Object, e As EventArgs) Handles optBIRTHNO4.Click
        If optBIRTHNO4.Checked Then
            txtBIRTHNO.Text = "4"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub
    Private Sub optBIRTHNO5_Click(sender As Object, e As EventArgs) Handles optBIRTHNO5.Click
        If optBIRTHNO5.Checked Then
            txtBIRTHNO.Text = "5"
        End If
        checkNB()
        txtBWEIGHT.Select()
    End Sub
    Private Sub optASPHYXIA1_Click(sender As Object, e As EventArgs) Handles optASPHYXIA1.Click
        If optASPHYXIA1.Checked Then
            txtGA.Text = "1"
        End If
        checkNB()
        txtVITK.Select()
    End Sub
    Private Sub optASPHYXIA2_Click(sender As Object, e As EventArgs) Handles optASPHYXIA2.Click
        If optASPHYXIA2.Checked Then
            txtGA.Text = "2"
        End If
        checkNB()
        txtVITK.Select()
    End Sub
    Private Sub optASPHYXIA9_Click(sender As Object, e As EventArgs) Handles optASPHYXIA9.Click
        If optASPHYXIA9.Checked Then
            txtGA.Text = "9"
        End If
        checkNB()
        txtVITK.Select()
    End Sub
    Private Sub txtVITK_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVITK.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtTSH.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtVITK_Leave(sender As Object, e As EventArgs) Handles txtVITK.Leave
        checkNB()
    End Sub
    ''' <summary>
    ''' Every vitamin K option moves focus on to the TSH field, matching the Enter path in
    ''' txtVITK_KeyDown.
    ''' </summary>
    Private Sub optVITK1_Click(sender As Object, e As EventArgs) Handles optVITK1.Click
        If optVITK1.Checked Then
            txtVITK.Text = "1"
        End If
        checkNB()
        txtTSH.Select()
    End Sub
    Private Sub optVITK2_Click(sender As Object, e As EventArgs) Handles optVITK2.Click
        If optVITK2.Checked Then
            txtVITK.Text = "2"
        End If
        checkNB()
        txtTSH.Select()
    End Sub
    Private Sub optVITK9_Click(sender As Object, e As EventArgs) Handles optVITK9.Click
        If optVITK9.Checked Then
            txtVITK.Text = "9"
        End If
        checkNB()
        txtTSH.Select()
    End Sub
    Private Sub txtTSH_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTSH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtTSHRESULT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtTSH_Leave(sender As Object, e As EventArgs) Handles txtTSH.Leave
        checkNB()
    End Sub
    Private Sub optTSH1_Click(sender As Object, e As EventArgs) Handles optTSH1.Click
        If optTSH1.Checked Then
            txtTSH.Text = "1"
        End If
        checkNB()
        ' Only code 1 goes on to the TSH result box; codes 2 and 9 jump straight to the save
        ' button, skipping the result entry.
        txtTSHRESULT.Select()
    End Sub
    Private Sub optTSH2_Click(sender As Object, e As EventArgs) Handles optTSH2.Click
        If optTSH2.Checked Then
            txtTSH.Text = "2"
        End If
        checkNB()
        cmdLABORSAVE.Focus()
    End Sub
    Private Sub optTSH9_Click(sender As Object, e As EventArgs) Handles optTSH9.Click
        If optTSH9.Checked Then
            txtTSH.Text = "9"
        End If
        checkNB()
        cmdLABORSAVE.Focus()
    End Sub
    Private Sub txtTSHRESULT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTSHRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' An empty box is allowed and skips parsing; otherwise CDbl parses the text using
                ' the current culture and ToString("0.0") rewrites it with one decimal, e.g. "7"
                ' becomes "7.0" and "12.34" becomes "12.3".
                If txtTSHRESULT.Text <> "" Then
                    Try
                        txtTSHRESULT.Text = CDbl(txtTSHRESULT.Text).ToString("0.0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtTSHRESULT.SelectAll()
                        ' On a parse failure this returns before checkNB and before focus moves,
                        ' leaving the bad text selected for retyping.
                        Exit Sub
                    End Try
                End If
                checkNB()
                cmdLABORSAVE.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtTSHRESULT_Leave(sender As Object, e As EventArgs) Handles txtTSHRESULT.Leave
        If txtTSHRESULT.Text <> "" Then
            Try
                ' Same normalisation as on Enter, so a value left by mouse or Tab is stored in the
                ' same one-decimal form.
                txtTSHRESULT.Text = CDbl(txtTSHRESULT.Text).ToString("0.0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTSHRESULT.SelectAll()
                Exit Sub
            End Try
        End If
        checkNB()
    End Sub
    Private Sub cmdLABORSAVE_Click(sender As Object, e As EventArgs) Handles cmdLABORSAVE.Click
        ' An empty mother PID is tested first and blocks saving; a newborn PID that CheckPERSON
        ' rejects is tested only after that.
        If txtMPID.Text = "" Then
            MessageBox.Show("เกิดความผิดพลาดในการบันทึก!!! ออกจากหน้าจอบันทึกลูก แล้วกดปุ่ม + ในหน้าจอคลอดใหม่", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            SaveData()
        End If
    End Sub
    Private Sub SaveData()
        ' The date text is parsed and reformatted as eight digits; the year part is then lowered
        ' by 543 and the MMdd digits are kept unchanged.
        Dim BDATE_save As String = CDate(txtBDATE.Text).ToString("yyyyMMdd")
        BDATE_save = CStr(CDbl(BDATE_save.ToString.Substring(0, 4)) - 543) + BDATE_save.ToString.Substring(4, 4)
        Dim GA As String = txtGA.Text
        Dim BPLACE As String = txtBPLACE.Text
        Dim BHOSP As String = txtBHOSP.Text
        Dim BTYPE As String = txtBTYPE.Text
        Dim BDOCTOR As String = txtBDOCTOR.Text
        ' Replace strips the "_" placeholder characters the input boxes can leave behind, and Trim
        ' removes padding, so an unfilled field is stored as an empty string.
        Dim BIRTHNO As String = Trim(txtBIRTHNO.Text.Replace("_", ""))
        Dim ASPHYXIA As String = Trim(txtASPHYXIA.Text.Replace("_", ""))
        Dim VITK As String = Trim(txtVITK.Text.Replace("_", ""))
        Dim TSH As String = Trim(txtTSH.Text.Replace("_", ""))
        Dim BWEIGHT As String = Trim(txtBWEIGHT.Text.Replace("_", ""))
        Dim TSHRESULT As String = Trim(txtTSHRESULT.Text.Replace("_", ""))
        ' The colon is removed as well, so "08:30" is stored as "0830".
        Dim BTIME As String = Trim(txtBTIME.Text.Replace(":", "").Replace("_", ""))
        ' The server time string must be at least 14 characters long: its first four are shifted
        ' by 543 and the next ten are appended as they stand, so a shorter value throws.
        Dim D_UPDATE As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) + ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' tmpAdd picks insert or update; the insert path does not check txtPID for an empty value,
        ' while the update path does.
        If tmpAdd = True Then
            If chkDataNB = False Then
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลเด็กแรกเกิดได้เนื่องจากมีข้อมูลไม่ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Every value goes through SqlText before it is placed between single quotes; new rows
            ' always get STATUS_AF '2'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,USER_REC,STATUS_AF)",
                                                         "'" + SqlText(vHcode) + "','" + SqlText(txtPID.Text) + "','" + SqlText(txtMPID.Text) + "','" + SqlText(txtGRAVIDA.Text) + "','" + SqlText(GA) + "','" + SqlText(BDATE_save) + "','" + SqlText(BTIME) +
                                                         "','" + SqlText(BPLACE) + "','" + SqlText(BHOSP) + "','" + SqlText(BIRTHNO) + "','" + SqlText(BTYPE) + "','" + SqlText(BDOCTOR) +
                                                         "','" + SqlText(BWEIGHT) + "','" + SqlText(ASPHYXIA) + "','" + SqlText(VITK) + "','" + SqlText(TSH) + "','" + SqlText(TSHRESULT) + "','" + SqlText(D_UPDATE) + "','" + SqlText(vUSERID) + "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Clearing tmpAdd makes the next save on this form update the row just inserted
            ' instead of inserting a second row.
            tmpAdd = False
        Else
            If txtPID.Text = "" Then
                MessageBox.Show("ไม่สามารถบันทึกได้ กรุณาบันทึกข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPID.Select()
                Exit Sub
            End If
            If chkDataNB = False Then
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลเด็กแรกเกิดได้เนื่องจากมีข้อมูลไม่ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim STATUS_AF As String = "2"
            ' CheckBox1 switches the update to status '8', but only after a correction record has
            ' been logged for the provider doing it.
            If CheckBox1.Checked = True Then
                Dim U_CID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
                If U_CID = "" Then
                    ' Which button is pressed is not read; the save stops either way when the
                    ' provider has no CID.
                    MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    ' The record uses '#' in place of double quotes and is built from the shared
                    ' pPID rather than txtPID; the whole string is escaped once when inserted.
                    Dim DATA_CORRECT1 As String = "{#HOSPCODE#:#" + vHcode + "#,#PID#:#" + pPID + "#,#EDITOR_CID#:#" + U_CID + "#}"
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)",
                                                                                           "'" + SqlText(vHcode) + "','NEWBORN','" + SqlText(DATA_CORRECT1) + "','" + SqlText(D_UPDATE) + "','1'")
                End If
                STATUS_AF = "8"
            End If
            ' The WHERE clause matches on PID alone, so every m_newborn row with that PID receives
            ' the same values.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborn", "STATUS_AF = '" + STATUS_AF + "', MPID = '" + SqlText(txtMPID.Text) + "',GRAVIDA = '" + SqlText(txtGRAVIDA.Text) + "',GA = '" + SqlText(GA) + "',BDATE = '" + SqlText(BDATE_save) + "',BTIME = '" + SqlText(BTIME) + "', BPLACE = '" + SqlText(BPLACE) + "',BHOSP = '" + SqlText(BHOSP) + "',BIRTHNO = '" + SqlText(BIRTHNO) + "',BTYPE = '" + SqlText(BTYPE) + "',BDOCTOR = '" + SqlText(BDOCTOR) + "',BWEIGHT = '" + SqlText(BWEIGHT) +
                                                "',ASPHYXIA = '" + SqlText(ASPHYXIA) + "',VITK = '" + SqlText(VITK) + "',TSH = '" + SqlText(TSH) + "',TSHRESULT = '" + SqlText(TSHRESULT) + "',D_UPDATE = '" + SqlText(D_UPDATE) + "'", "PID = '" + SqlText(txtPID.Text) + "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Turns Nothing into an empty string, then uses MySqlHelper.EscapeString to escape characters
    ''' such as quotes and backslashes so the value can sit inside a single-quoted SQL literal.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim f As New frmSearchPersonFromHome
        f.ShowDialog()
        ' The search dialog reports its choice through the shared pPID; an empty value means
        ' nothing was picked and the handler ends.
        If pPID <> "" Then
            ' Rows with STATUS_AF '8' are excluded, so only people without that status can be
            ' loaded.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" + SqlText(pPID) + "' AND STATUS_AF <> '8' ")
            ' Exactly one match is needed; it sets tmpCID before SearchData runs, and zero or
            ' several matches only show a message.
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows.Item(0)("CID").ToString()
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            Exit Sub
        End If

    End Sub
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        ' pPID is overwritten only when a newborn PID is present; otherwise frmPersonAdd sees
        ' whatever pPID already held.
        If txtPID.Text <> "" Then
            pPID = txtPID.Text
        End If
        Dim f As New frmPersonAdd
        f.ShowDialog()
    End Sub
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        ' These first two checks only warn and move focus; they do not stop the handler. Only the
        ' CID check below decides whether the dialog opens.
        If txtMPID.Text = "" Then
            MessageBox.Show("กรุณากำหนด PID ของแม่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtMPID.Select()
        End If
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPID.Select()
        End If
        If txtCID.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดหมายเลขประชาชน 13 หลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCID.Select()
        Else
            ' The shared values are set just before the modal dialog and cleared right after it
            ' closes, then SearchNB reloads the data the dialog may have changed.
            proCID = Encode(txtCID.Text)
            NewbornPID = txtPID.Text
            Dim f As New frmNewbornOther()
            f.ShowDialog()
            proCID = ""
            NewbornPID = ""
            SearchNB()
        End If

    End Sub
    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            ' Checking the box fills ASPHYXIA with "99" and unchecking it empties the field, and
            ' checkNB runs after either change.
            txtASPHYXIA.Text = "99"
        Else
            txtASPHYXIA.Text = ""

        End If
        checkNB()
    End Sub
    Private Sub txtASPHYXIA_KeyDown(sender As Object, e As KeyEventArgs) Handles txtASPHYXIA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkNB()
                txtVITK.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtASPHYXIA_Leave(sender As Object, e As EventArgs) Handles txtASPHYXIA.Leave
        checkNB()
    End Sub
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim f As New frmSearchPerson
        f.ShowDialog()
        ' The search dialog returns the mother's CID through pROWID; the matching PID is looked up
        ' from it, and pROWID is reset so a later cancelled search does not reuse the old value.
        If pROWID <> "" Then
            txtMCID.Text = pROWID
            txtMPID.Text = ClsBusiness.Lc_Business.SELECT_NAME_PID_CID(txtMCID.Text)
            pROWID = ""
        End If
    End Sub
End Class
