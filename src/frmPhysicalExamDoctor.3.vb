' Collects a doctor's physical exam findings and saves them to the n_service_remark row identified
' by the shared sSEQ value. cmdSave_Click turns each body-system option group into a code from "1"
' to "3" and stores the codes and text in shared variables. When sSEQ is set, it writes those
' values and the visual-acuity values to the database and closes the form. Panel7 holds the eye
' test: the unit radio buttons load the acuity lists, Button1 keeps the chosen values, and Button2
' clears them. Button11 opens the other-drug history for tmpCID, which ShearchPerson fills from
' m_person.
Partial Public Class frmPhysicalExamDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decoded CID of the patient looked up by ShearchPerson. It stays Nothing until a lookup finds
    ''' one, and VB treats Nothing as equal to "", so Button11 treats it as unset.
    ''' </summary>
    Private tmpCID As String

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A diagnosis remark is required only when vDIAGNOSIS is "1". Otherwise an empty remark is
        ' accepted and saved.
        If vDIAGNOSIS = "1" Then
            If txtDx_Remark.Text = "" Then
                MessageBox.Show("บันทึกคำวินิจฉัยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtDx_Remark.Select()
                Exit Sub
            End If
        End If
        ' With no sSEQ, the findings are only copied into the shared variables for other code to
        ' use, and nothing is written here.
        If sSEQ = "" Then
            ' Each group maps option 1/2/3 to "1"/"2"/"3". If no option in a group is checked, the
            ' variable keeps whatever value it already held.
            If optHEENT1.Checked = True Then
                sHEENT = "1"
            ElseIf optHEENT2.Checked = True Then
                sHEENT = "2"
            ElseIf optHEENT3.Checked = True Then
                sHEENT = "3"
            End If
            If optHEART1.Checked = True Then
                sHEART = "1"
            ElseIf optHEART2.Checked = True Then
                sHEART = "2"
            ElseIf optHEART3.Checked = True Then
                sHEART = "3"
            End If
            If optLUNG1.Checked = True Then
                sLUNG = "1"
            ElseIf optLUNG2.Checked = True Then
                sLUNG = "2"
            ElseIf optLUNG3.Checked = True Then
                sLUNG = "3"
            End If
            If optAB1.Checked = True Then
                sAB = "1"
            ElseIf optAB2.Checked = True Then
                sAB = "2"
            ElseIf optAB3.Checked = True Then
                sAB = "3"
            End If
            If optEXT1.Checked = True Then
                sExt = "1"
            ElseIf optEXT2.Checked = True Then
                sExt = "2"
            ElseIf optEXT3.Checked = True Then
                sExt = "3"
            End If
            If optNEURO1.Checked = True Then
                sNeuro = "1"
            ElseIf optNEURO2.Checked = True Then
                sNeuro = "2"
            ElseIf optNEURO3.Checked = True Then
                sNeuro = "3"
            End If
            sExResult = txtExam.Text
            sDxResult = txtDx_Remark.Text
        End If
        If sSEQ <> "" Then
            If optHEENT1.Checked = True Then
                sHEENT = "1"
            ElseIf optHEENT2.Checked = True Then
                sHEENT = "2"
            ElseIf optHEENT3.Checked = True Then
                sHEENT = "3"
            End If
            If optHEART1.Checked = True Then
                sHEART = "1"
            ElseIf optHEART2.Checked = True Then
                sHEART = "2"
            ElseIf optHEART3.Checked = True Then
                sHEART = "3"
            End If
            If optLUNG1.Checked = True Then
                sLUNG = "1"
            ElseIf optLUNG2.Checked = True Then
                sLUNG = "2"
            ElseIf optLUNG3.Checked = True Then
                sLUNG = "3"
            End If
            If optAB1.Checked = True Then
                sAB = "1"
            ElseIf optAB2.Checked = True Then
                sAB = "2"
            ElseIf optAB3.Checked = True Then
                sAB = "3"
            End If
            If optEXT1.Checked = True Then
                sExt = "1"
            ElseIf optEXT2.Checked = True Then
                sExt = "2"
            ElseIf optEXT3.Checked = True Then
                sExt = "3"
            End If
            If optNEURO1.Checked = True Then
                sNeuro = "1"
            ElseIf optNEURO2.Checked = True Then
                sNeuro = "2"
            ElseIf optNEURO3.Checked = True Then
                sNeuro = "3"
            End If
            sExResult = txtExam.Text
            sDxResult = txtDx_Remark.Text
            ' Updates the row WHERE SEQ = sSEQ. Free text gets backslashes doubled and single
            ' quotes doubled before it goes inside quotes, so "O'Neil\x" becomes "O''Neil\\x". The
            ' VA fields take whatever Button1 or Button2 last left in the shared variables, which
            ' may be empty.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "DX_REMARK = '" & Replace(Replace(txtDx_Remark.Text, "\", "\\"), "'", "''") & "'" & _
            ",HEENT = '" & sHEENT & "'" & _
            ",HEART = '" & sHEART & "'" & _
            ",LUNG = '" & sLUNG & "'" & _
            ",AB = '" & sAB & "'" & _
            ",Ext = '" & sExt & "'" & _
            ",NEURO = '" & sNeuro & "'" & _
            ",EXAM = '" & Replace(Replace(sExResult, "\", "\\"), "'", "''") & "'" & _
            ",l_va = '" & sVAleft & "'" & _
            ",R_VA = '" & sVARight & "'" & _
            ",L_PH = '" & sPHleft & "'" & _
            ",R_PH = '" & sPHRight & "'" & _
            ",VA_UNIT = '" & sVAUnit & "'", _
            " SEQ = '" & sSEQ & "'")
        End If
        ' The form closes after either branch, so leaving the save early is only possible through
        ' the missing-diagnosis check above.
        Me.Close()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim Flg As String = ""
        ' An empty result means vPROVIDER_ID did not resolve to a provider, and access is refused
        ' before the patient check.
        Flg = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If Flg = "" Then
            MessageBox.Show("ไม่สามารถดูข้อมูลได้ เนื่องจากไม่ใช่ผู้ให้บริการ", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
        Else
            If tmpCID = "" Then
                MessageBox.Show("กำหนดข้อมูลบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else

                Cursor.Current = Cursors.WaitCursor
                Try
                    ' The history form is opened only when getDB_Conn_db3 reports a connection. A
                    ' False result and a thrown exception show the same error.
                    If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                        ' vCID carries the patient to frmDrugOtherHx only while the modal dialog
                        ' is open, and it is cleared once the dialog returns.
                        vCID = tmpCID
                        Dim fDrugOther As New frmDrugOtherHx
                        fDrugOther.ShowDialog()
                        vCID = ""
                    Else
                        MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Catch ex As Exception
                    MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Restored after the Try, so the wait cursor also ends when the connection fails.
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Private Sub ShearchPerson()
        Dim ds As Data.DataSet
        Dim strSearch As String = ""
        Dim Numrows As Integer = 0
        ' Records with STATUS_AF '8' are excluded. When no row matches or CID is null, tmpCID
        ' keeps its earlier value.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
        With ds.Tables(0)
            If .Rows.Count > 0 Then
                If IsDBNull(ds.Tables(0).Rows(0)("CID")) = False Then
                    ' The stored CID is passed through Decode before use.
                    tmpCID = Decode(ds.Tables(0).Rows(0)("CID").ToString)
                End If
            End If
        End With
    End Sub
    Private Sub cmdEye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEye.Click
        Me.Panel7.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Cancelling hides the panel and blanks all five eye values, so a later save writes empty
        ' VA fields.
        Me.Panel7.Visible = False
        sVAleft = ""
        sVARight = ""
        sPHleft = ""
        sPHRight = ""
        sVAUnit = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' SelectedValue is the "VA" column of the chosen row, because each list is bound with
        ' ValueMember "VA".
        sVAleft = cboLVA.SelectedValue
        sVARight = cboRVA.SelectedValue
        sPHleft = cboL_PH.SelectedValue
        sPHRight = cboR_PH.SelectedValue
        ' Unit "F" follows RadioButton1, and every other state gives "M". This happens even if
        ' RadioButton2 was never clicked to load the M lists.
        If Me.RadioButton1.Checked = True Then
            sVAUnit = "F"
        Else
            sVAUnit = "M"
        End If
        Me.Panel7.Visible = False
    End Sub

    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Dim ds As DataSet
        Dim ds2 As DataSet
        Dim ds3 As DataSet
        Dim ds4 As DataSet
        ' Only the two VA lists are cleared first. If a query returns no rows, those two stay
        ' empty, while the two PH lists keep their previous items.
        cboLVA.DataSource = Nothing
        cboRVA.DataSource = Nothing
        ' Each list gets its own query and DataTable. Lists bound to one shared table would share
        ' a CurrencyManager, so choosing in one list would move the others.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLVA
                .DataSource = ds.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboRVA
                .DataSource = ds2.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If ds3.Tables(0).Rows.Count > 0 Then
            With cboL_PH
                .DataSource = ds3.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If ds4.Tables(0).Rows.Count > 0 Then
            With cboR_PH
                .DataSource = ds4.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Dim ds As DataSet
        Dim ds2 As DataSet
        Dim ds3 As DataSet
        Dim ds4 As DataSet
        cboLVA.DataSource = Nothing
        cboRVA.DataSource = Nothing
        ' Same loading as RadioButton1_Click, but with the rows whose UNIT is 'M'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLVA
                .DataSource = ds.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboRVA
                .DataSource = ds2.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If ds3.Tables(0).Rows.Count > 0 Then
            With cboL_PH
                .DataSource = ds3.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If ds4.Tables(0).Rows.Count > 0 Then
            With cboR_PH
                .DataSource = ds4.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Closes the panel but leaves the eye values as they were, unlike Button2, which clears
        ' them.
        Me.Panel7.Visible = False
    End Sub
End Class
