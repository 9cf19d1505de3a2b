' Handles the data-entry side of a women's record screen: family-planning type, the cause of not
' using it, and four birth-history counts, each kept in a text box and a matching radio button.
' Each key, click and leave handler pushes the value one way, calls CheckData, and moves focus to
' the next field in a fixed chain ending at cmdSave. Saving writes one m_women row per PID, and
' deleting only flags the row with STATUS_AF '8', so every lookup skips rows marked '8'. Other
' handlers fill the service date, check search options, copy outside records into my_fp, and open
' frmWomenAdd.
Imports System.Data
Imports System.Data.Odbc
Imports CLASSTABLE
Imports System.Math


Partial Public Class frmWomen
    Inherits System.Windows.Forms.Form

#Region "Local Variant"
#End Region

#Region "View Data"

#End Region

#Region "Process Data"
    ''' <summary>
    ''' On Enter, an empty code or "0" is rejected and the text is selected for retyping. Codes 1 to
    ''' 9 tick the matching radio button. Code 9 sends focus to the cause field; any other accepted
    ''' code skips it and goes to txtTOTALSON. CheckData runs whether or not the code was accepted.
    ''' </summary>
    Private Sub txtFPTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFPTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Underscores are removed first, so a box holding only underscores counts as
                ' empty.
                If txtFPTYPE.Text.Replace("_", "") = "" Or txtFPTYPE.Text = "0" Then
                    MessageBox.Show("บันทึกรหัสประเภทการคุมกำเนิดไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtFPTYPE.Select()
                    txtFPTYPE.SelectAll()
                Else
                    ' A value outside 1 to 9 matches no case, so no radio button changes, but
                    ' focus still moves on below.
                    Select Case txtFPTYPE.Text
                        Case "1"
                            optFPTYPE1.Checked = True
                        Case "2"
                            optFPTYPE2.Checked = True
                        Case "3"
                            optFPTYPE3.Checked = True
                        Case "4"
                            optFPTYPE4.Checked = True
                        Case "5"
                            optFPTYPE5.Checked = True
                        Case "6"
                            optFPTYPE6.Checked = True
                        Case "7"
                            optFPTYPE7.Checked = True
                        Case "8"
                            optFPTYPE8.Checked = True
                        Case "9"
                            optFPTYPE9.Checked = True
                    End Select

                    If txtFPTYPE.Text = "9" Then
                        txtNOFPCAUSE.Select()
                    Else
                        txtTOTALSON.Select()
                    End If
                End If

                CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leaving the box by mouse or Tab skips the Enter checks and only calls CheckData.
    ''' </summary>
    Private Sub txtFPTYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFPTYPE.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' Each radio handler below writes its digit into txtFPTYPE, so the text box stays the single
    ''' source read by cmdSave. Codes 1 to 8 jump to txtTOTALSON and code 9 jumps to txtNOFPCAUSE,
    ''' the same as the Enter path.
    ''' </summary>
    Private Sub optFPTYPE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE1.Click
        txtFPTYPE.Text = "1"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE2.Click
        txtFPTYPE.Text = "2"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE3.Click
        txtFPTYPE.Text = "3"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE4.Click
        txtFPTYPE.Text = "4"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE5.Click
        txtFPTYPE.Text = "5"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE6.Click
        txtFPTYPE.Text = "6"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE7.Click
        txtFPTYPE.Text = "7"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE8.Click
        txtFPTYPE.Text = "8"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optFPTYPE9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFPTYPE9.Click
        txtFPTYPE.Text = "9"
        CheckData()
        txtNOFPCAUSE.Select()
    End Sub
    ''' <summary>
    ''' The cause is checked only when txtFPTYPE is "9"; for any other type, Enter leaves focus
    ''' where it is and just calls CheckData. Only "1", "2" or "3" are accepted, and each ticks its
    ''' radio button.
    ''' </summary>
    Private Sub txtNOFPCAUSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNOFPCAUSE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtFPTYPE.Text = "9" Then
                    If txtNOFPCAUSE.Text <> "1" And txtNOFPCAUSE.Text <> "2" And txtNOFPCAUSE.Text <> "3" Then
                        MessageBox.Show("บันทึกสาเหตุการไม่คุมกำเนิดไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtNOFPCAUSE.Select()
                        txtNOFPCAUSE.SelectAll()
                    Else
                        Select Case txtNOFPCAUSE.Text
                            Case "1"
                                optNOFPCAUSE1.Checked = True
                            Case "2"
                                optNOFPCAUSE2.Checked = True
                            Case "3"
                                optNOFPCAUSE3.Checked = True
                        End Select

                        txtTOTALSON.Select()
                    End If
                End If
                CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtNOFPCAUSE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNOFPCAUSE.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' The same as typing the cause: the digit goes into txtNOFPCAUSE, then focus moves to the
    ''' first count field.
    ''' </summary>
    Private Sub optNOFPCAUSE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNOFPCAUSE1.Click
        txtNOFPCAUSE.Text = "1"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optNOFPCAUSE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNOFPCAUSE2.Click
        txtNOFPCAUSE.Text = "2"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    Private Sub optNOFPCAUSE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNOFPCAUSE3.Click
        txtNOFPCAUSE.Text = "3"
        CheckData()
        txtTOTALSON.Select()
    End Sub
    ''' <summary>
    ''' The four count fields form a chain: TOTALSON, NUMBERSON, ABORTION, STILLBIRTH, then cmdSave.
    ''' A blank field becomes "0" on Enter or on Leave, so cmdSave never reads an empty count from a
    ''' field the user has passed through.
    ''' </summary>
    Private Sub txtTOTALSON_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTOTALSON.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtTOTALSON.Text.Replace("_", "") = "" Then txtTOTALSON.Text = "0"
                txtNUMBERSON.Select()
                CheckData()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub txtTOTALSON_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTOTALSON.Leave
        If txtTOTALSON.Text.Replace("_", "") = "" Then txtTOTALSON.Text = "0"
        CheckData()
    End Sub
    Private Sub txtNUMBERSON_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNUMBERSON.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNUMBERSON.Text.Replace("_", "") = "" Then txtNUMBERSON.Text = "0"
                txtABORTION.Select()
                CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtNUMBERSON_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNUMBERSON.Leave
        If txtNUMBERSON.Text.Replace("_", "") = "" Then txtNUMBERSON.Text = "0"
        CheckData()
    End Sub
    Private Sub txtABORTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtABORTION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtABORTION.Text.Replace("_", "") = "" Then txtABORTION.Text = "0"
                txtSTILLBIRTH.Select()
                CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtABORTION_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtABORTION.Leave
        If txtABORTION.Text.Replace("_", "") = "" Then txtABORTION.Text = "0"
        CheckData()
    End Sub
    Private Sub txtSTILLBIRTH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSTILLBIRTH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtSTILLBIRTH.Text.Replace("_", "") = "" Then txtSTILLBIRTH.Text = "0"

                cmdSave.Focus()
                CheckData()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub txtSTILLBIRTH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTILLBIRTH.Leave
        If txtSTILLBIRTH.Text.Replace("_", "") = "" Then txtSTILLBIRTH.Text = "0"
        CheckData()
    End Sub
    ''' <summary>
    ''' Saves only when chkData is True. One PID has at most one live row here: if no row without
    ''' STATUS_AF '8' exists, a new row is inserted with STATUS_AF '2'; otherwise every such row for
    ''' the PID is updated. Both paths stamp D_UPDATE and USER_REC.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If chkData = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากยังบันทึกข้อมูลไม่สมบูรณ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim vFPTYPE As String = txtFPTYPE.Text.Replace("_", "")
            Dim vNOFPCAUSE As String = txtNOFPCAUSE.Text.Replace("_", "")
            Dim vTOTALSON As String = txtTOTALSON.Text.Replace("_", "")
            Dim vNUMBERSON As String = txtNUMBERSON.Text.Replace("_", "")
            Dim vABORTION As String = txtABORTION.Text.Replace("_", "")
            Dim vSTILLBIRTH As String = txtSTILLBIRTH.Text.Replace("_", "")

            ' The first four characters of the database time are read as a number and reduced by
            ' 543, and the ten characters after them are appended. For example, a value starting
            ' "2567" gets a year part of 2024.
            Dim vSysdate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
            ' Rows flagged '8' by DeleteData are left out, so a PID whose only row was deleted
            ' gets a fresh insert, not an update.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_women", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 0 Then
                Try
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_women (HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & SqlText(vFPTYPE) & "','" & SqlText(vNOFPCAUSE) & "','" & SqlText(vTOTALSON) & "','" & SqlText(vNUMBERSON) & "','" & SqlText(vABORTION) & "','" & SqlText(vSTILLBIRTH) & "','" & vSysdate & "','" & vUSERID & "','2'")
                Catch ex As Exception


                End Try
            Else
                Try
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_women", "FPTYPE = '" & SqlText(vFPTYPE) & "',NOFPCAUSE = '" & SqlText(vNOFPCAUSE) & "',TOTALSON = '" & SqlText(vTOTALSON) & "', NUMBERSON = '" & SqlText(vNUMBERSON) & "',ABORTION = '" & SqlText(vABORTION) & "', STILLBIRTH = '" & SqlText(vSTILLBIRTH) & "',D_UPDATE = '" & vSysdate & "', STATUS_AF = '2',USER_REC = '" & vUSERID & "'", "PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ")

                Catch ex As Exception

                End Try
            End If
            ' Both buttons are disabled and tmpROWID is cleared, so Save and Delete need a new
            ' selection before they act again.
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            ShowData()
            tmpROWID = ""
        End If
    End Sub
    ''' <summary>
    ''' Asks first and stops on No. It does not remove the row: it sets STATUS_AF to '8' on the row
    ''' whose ROWID is in tmpROWID and stamps the time and user the same way cmdSave does.
    ''' </summary>
    Private Sub DeleteData()
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
        Dim vSysdate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_women", " STATUS_AF = '8', D_UPDATE = '" & vSysdate & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ShowData()
    End Sub
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        DeleteData()
    End Sub
    ''' <summary>
    ''' Makes a value safe to place inside a single-quoted SQL literal by doubling backslashes and
    ''' single quotes. For example, a'b\c becomes a''b\\c. Joining with "" turns Nothing into an
    ''' empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Dim text As String = "" & value
        Return text.Replace("\", "\\").Replace("'", "''")
    End Function

#End Region

#Region "Search Data"

#End Region

    ''' <summary>
    ''' Only shows the picker; the three picker handlers below copy its date into txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Enter, losing focus and any value change all write the date as dd/MM/yyyy, so the text box
    ''' follows the picker however the user leaves it.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Before refreshing, at least one of optSelect1 to optSelect3 must be chosen. When
    ''' RadioButton2 is on, a date must also be set, where a box with only slashes and underscores
    ''' counts as empty.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        If optSelect1.Checked = False And optSelect2.Checked = False And optSelect3.Checked = False Then
            MessageBox.Show("กรุณาเลือกประเภทรายชื่อก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If RadioButton2.Checked = True Then
            If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
                MessageBox.Show("กำหนดวันที่ที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If


        ShowData()
    End Sub


    ''' <summary>
    ''' Needs a PID, but the lookup uses txtCID. It fetches family-planning records kept under other
    ''' hospital codes whose HOSPCODE equals FPPLACE, for a person with the same encoded CID
    ''' registered under vHcode, newest first.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOnline.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กำหนดบุคคลที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else


            Cursor.Current = Cursors.WaitCursor

            ' The query runs through ClsBusiness3, while the copy check and the insert below go
            ' through ClsBusiness and ClsBusinessEntity.
            Dim dsFP As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,DATE_SERV,FPTYPE,FPPLACE", "m_fp A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & vHcode & "' AND A.HOSPCODE = FPPLACE AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND CID = '" & SqlText(Encode(txtCID.Text)) & "') ORDER BY DATE_SERV DESC")
            If dsFP.Tables(0).Rows.Count > 0 Then
                For k As Integer = 0 To dsFP.Tables(0).Rows.Count - 1
                    ' A row is copied into my_fp only if no row has the same CID, DATE_SERV,
                    ' FPTYPE and FPPLACE, so clicking again adds no duplicates.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "my_fp", " WHERE CID = '" & SqlText(dsFP.Tables(0).Rows(k)("CID")) & "' AND DATE_SERV = '" & SqlText(dsFP.Tables(0).Rows(k)("DATE_SERV")) & "' AND FPTYPE = '" & SqlText(dsFP.Tables(0).Rows(k)("FPTYPE")) & "' AND FPPLACE = '" & SqlText(dsFP.Tables(0).Rows(k)("FPPLACE")) & "'")
                    If ds.Tables(0).Rows.Count = 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_fp (CID,DATE_SERV,FPTYPE,FPPLACE)", "'" & SqlText(dsFP.Tables(0).Rows(k)("CID")) & "','" & SqlText(dsFP.Tables(0).Rows(k)("DATE_SERV")) & "','" & SqlText(dsFP.Tables(0).Rows(k)("FPTYPE")) & "','" & SqlText(dsFP.Tables(0).Rows(k)("FPPLACE")) & "'")
                    End If

                Next

                ' The results form opens only when at least one outside record was found;
                ' otherwise a warning is shown instead.
                Dim fC As New frmNutrtionOther
                fC.ShowDialog()
            Else
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Cursor.Current = Cursors.Default

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ClearDataWomen()
    End Sub
    ''' <summary>
    ''' The selected PID goes to frmWomenAdd through the shared pPID. It is reset to "" after the
    ''' modal form closes, and then the list is reloaded.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        If tmpPID = "" Then
            MessageBox.Show("กรุณาเลือกรายการที่ต้องการดำเนินการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            pPID = tmpPID
            Dim f As New frmWomenAdd
            f.ShowDialog()
            pPID = ""
            ShowData()
        End If

    End Sub
    ''' <summary>
    ''' ListView1Action runs before tmpPID is read. Unlike Button2, this path does not check for an
    ''' empty tmpPID before opening frmWomenAdd.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
        pPID = tmpPID
        Dim f As New frmWomenAdd
        f.ShowDialog()
        pPID = ""

        ShowData()

    End Sub
End Class
