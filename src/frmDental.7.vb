' Handles data entry for one dental examination record and writes it to the m_dental table. The
' class and provider boxes each have a paired combo, and each side copies its value into the
' other. CheckData runs only after a value passes validation. SaveData inserts a new row when
' tmpUPDATE is False and then sets that flag, so every later save updates the same row. Delete
' marks the row with a status code instead of removing it, and both save and delete finish by
' calling Showdata to refresh the form.
Imports System.Data
Partial Public Class frmDental
    Inherits System.Windows.Forms.Form

    Private Sub txtCLASS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCLASS.Leave
        ' Underscores are stripped first, so a box showing only placeholder characters counts as
        ' empty; it skips validation but still runs CheckData.
        If txtCLASS.Text.Replace("_", "") <> "" Then
            If txtCLASS.Text <> "" Then
                ' On failure the handler exits before CheckData, and the invalid text stays
                ' selected for retyping.
                If CheckCLASS(txtCLASS.Text, txtSCHOOLTYPE.Text) = True Then
                    cboCLASS.SelectedValue = txtCLASS.Text
                Else
                    MessageBox.Show("บันทึกระดับศึกษาไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCLASS.SelectAll()
                    Exit Sub
                End If
            End If
        End If
        CheckData()
    End Sub

    Private Sub cboCLASS_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCLASS.SelectionChangeCommitted
        ' This and the Leave handler keep the combo and the text box in sync in both directions.
        txtCLASS.Text = cboCLASS.SelectedValue
    End Sub

    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Unlike the Leave handler, Enter validates even empty text. Any exception
                    ' from CheckPROVIDER is swallowed, and the handler then continues to CheckData
                    ' and moves focus to Save.
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                CheckData()
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave

        ' Empty provider text skips validation and goes straight to CheckData.
        If txtPROVIDER.Text <> "" Then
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

    Private Sub SaveData()

        Dim sDATE_SERV As String
        Dim dDATE_SERV As Date
        Dim dDENTTYPE As String

        Dim dPTEETH As String
        Dim dPCARIES As String
        Dim dPFILLING As String
        Dim dPEXTRACT As String

        Dim dDTEETH As String
        Dim dDCARIES As String
        Dim dDFILLING As String
        Dim dDEXTRACT As String

        Dim dGUM As String
        Dim dNEED_FLUORIDE As String
        Dim dNEED_SCALING As String
        Dim dNEED_SEALANT As String
        Dim dNEED_PFILLING As String
        Dim dNEED_DFILLING As String
        Dim dNEED_PEXTRACT As String
        Dim dNEED_DEXTRACT As String
        Dim dNPROSTHESIS As String
        Dim dPERMANENT_PERMA As String
        Dim dPERMANENT_PROST As String
        Dim dPROSTHESIS_PROST As String
        Dim dSCHOOLTYPE As String
        Dim dCLASS As String
        Dim dPROVIDER As String
        Dim dD_UPDATE As String
        Dim dSTATUS_AF As String

        Dim M_DataSet As DataSet
        Dim ex As Exception

        ' Service type is the only required field; every other field may be saved empty.
        If txtDENTTYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทผู้รับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        dDENTTYPE = txtDENTTYPE.Text.Replace("_", "")

        dPTEETH = txtPTEETH.Text
        dPCARIES = txtPCARIES.Text
        dPFILLING = txtPFILLING.Text
        dPEXTRACT = txtPEXTRACT.Text

        dDTEETH = txtDTEETH.Text
        dDCARIES = txtDCARIES.Text
        dDFILLING = txtDFILLING.Text
        dDEXTRACT = txtDEXTRACT.Text

        dNEED_FLUORIDE = txtNEED_FLUORIDE.Text.Replace("_", "")
        dNEED_SCALING = txtNEED_SCALING.Text.Replace("_", "")
        dNEED_SEALANT = txtNEED_SEALANT.Text
        dNEED_PFILLING = txtNEED_PFILLING.Text
        dNEED_DFILLING = txtNEED_DFILLING.Text
        dNEED_PEXTRACT = txtNEED_PEXTRACT.Text
        dNEED_DEXTRACT = txtNEED_DEXTRACT.Text

        dNPROSTHESIS = txtNPROSTHESIS.Text.Replace("_", "")
        dPERMANENT_PERMA = txtPERMANENT_PERMA.Text
        dPERMANENT_PROST = txtPERMANENT_PROST.Text
        dPROSTHESIS_PROST = txtPROSTHESIS_PROST.Text

        ' The six gum boxes are joined into one code. It must be all filled or all blank, so
        ' filling only boxes 1 and 2 gives a length of 2, which is rejected.
        dGUM = txtGUM1.Text.Replace("_", "") + txtGUM2.Text.Replace("_", "") + txtGUM3.Text.Replace("_", "") + txtGUM4.Text.Replace("_", "") + txtGUM5.Text.Replace("_", "") + txtGUM6.Text.Replace("_", "")

        If dGUM <> "" Then
            If dGUM.ToString().Length <> 6 Then
                MessageBox.Show("กรุณาบันทึกการตรวจทันตปริทันต์ ให้ครบ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        dSCHOOLTYPE = txtSCHOOLTYPE.Text.Replace("_", "")
        dCLASS = txtCLASS.Text.Replace("_", "")
        dPROVIDER = txtPROVIDER.Text
        ' Four is subtracted from nothing; 543 is subtracted from the first four characters
        ' (late-bound string arithmetic), and the next ten characters are appended. A value
        ' starting "2567" becomes "2024…". The source string needs at least 14 characters, or
        ' Substring throws.
        dD_UPDATE = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        dSTATUS_AF = "2"
        ' CDate throws on text that is not a date, and nothing in SaveData catches it.
        dDATE_SERV = CDate(txtDATE_SERV.Text)
        sDATE_SERV = dDATE_SERV.ToString("yyyyMMdd")

        ' The yyyyMMdd string gets the same year shift, for example "25670315" becomes "20240315".
        ' The duplicate check and the insert both use this shifted value.
        sDATE_SERV = sDATE_SERV.ToString().Substring(0, 4) - 543 & sDATE_SERV.ToString().Substring(4, 4)

        If tmpUPDATE = False Then


            ' A record counts as a duplicate when it has the same PID and the service date
            ' converted above.
            M_DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_dental", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & sDATE_SERV & "'")

            If M_DataSet.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            Try
                ' sSEQ is the only value written without quotes. Failures are swallowed with no
                ' message, and the insert path shows no success message either.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & sDATE_SERV & "','" & SqlText(dDENTTYPE) & "','" & sSERVPLACE & "','" & SqlText(dPTEETH) & "','" & SqlText(dPCARIES) & "','" & SqlText(dPFILLING) & "','" & SqlText(dPEXTRACT) & "','" & SqlText(dDTEETH) & "','" & SqlText(dDCARIES) & "','" & SqlText(dDFILLING) & "','" & SqlText(dDEXTRACT) & "','" & SqlText(dNEED_FLUORIDE) & "','" & SqlText(dNEED_SCALING) & "','" & SqlText(dNEED_SEALANT) & "','" & SqlText(dNEED_PFILLING) & "','" & SqlText(dNEED_DFILLING) & "','" & SqlText(dNEED_PEXTRACT) & "','" & SqlText(dNEED_DEXTRACT) & "','" & SqlText(dNPROSTHESIS) & "','" & SqlText(dPERMANENT_PERMA) & "','" & SqlText(dPERMANENT_PROST) & "','" & SqlText(dPROSTHESIS_PROST) & "','" & SqlText(dGUM) & "','" & SqlText(dSCHOOLTYPE) & "','" & SqlText(dCLASS) & "','" & SqlText(dPROVIDER) & "','" & dD_UPDATE & "','" & vUSERID & "','" & dSTATUS_AF & "'")
            Catch ex

            End Try

            ' The flag is set even if the insert threw, so the next save goes to the update
            ' branch.
            tmpUPDATE = True


        Else
            Try
                ' The WHERE clause matches either PID with SEQ or the stored pROWID, so it can
                ' update more than one row. STATUS_AF is reset to "2" here as well.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_dental", "" & _
                    " DENTTYPE = '" & SqlText(dDENTTYPE) & "',PTEETH = '" & SqlText(dPTEETH) & "',PCARIES = '" & SqlText(dPCARIES) & "',PFILLING  = '" & SqlText(dPFILLING) & "',PEXTRACT = '" & SqlText(dPEXTRACT) & "',DTEETH = '" & SqlText(dDTEETH) & "',DCARIES = '" & SqlText(dDCARIES) & "',DFILLING  = '" & SqlText(dDFILLING) & "',DEXTRACT = '" & SqlText(dDEXTRACT) & "',NEED_FLUORIDE = '" & SqlText(dNEED_FLUORIDE) & "',NEED_SCALING = '" & SqlText(dNEED_SCALING) & "',NEED_SEALANT = '" & SqlText(dNEED_SEALANT) & "',NEED_PFILLING  = '" & SqlText(dNEED_PFILLING) & "',NEED_DFILLING = '" & SqlText(dNEED_DFILLING) & "',NEED_PEXTRACT = '" & SqlText(dNEED_PEXTRACT) & "',NEED_DEXTRACT = '" & SqlText(dNEED_DEXTRACT) & "',NPROSTHESIS = '" & SqlText(dNPROSTHESIS) & "',PERMANENT_PERMA  = '" & SqlText(dPERMANENT_PERMA) & "',PERMANENT_PROST = '" & SqlText(dPERMANENT_PROST) & "',PROSTHESIS_PROST = '" & SqlText(dPROSTHESIS_PROST) & "',GUM = '" & SqlText(dGUM) & "',SCHOOLTYPE = '" & SqlText(dSCHOOLTYPE) & "',CLASS = '" & SqlText(dCLASS) & "',PROVIDER = '" & SqlText(dPROVIDER) & "',D_UPDATE = '" & dD_UPDATE & "', STATUS_AF = '" & dSTATUS_AF & "' " & _
                        "", "(PID = '" & pPID & "' AND SEQ = '" & sSEQ & "') OR ROWID = '" & pROWID & "'")
                ' Reached only when Updatem_table returns without throwing.
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex

            End Try

        End If

        ' Showdata is skipped by every early Exit Sub above.
        Showdata()

    End Sub
    ''' <summary>
    ''' Escapes a value for a quoted SQL literal and turns Nothing into an empty string. For
    ''' example, O'Brien\x becomes O''Brien\\x.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        SaveData()

    End Sub

    Private Sub LoadValidateResult(ByVal strVal As String)

        Dim errDesc As String = ""
        ' The shared description is cleared before the empty-input check, but that exit skips the
        ' tooltip update at the end.
        tmpErrorDesc2 = ""
        Dim arrErrorCode() As String
        Dim DS1 As DataSet
        Dim errCode As String
        Dim ex As Exception

        Try
            If strVal = "" Then Exit Sub
            ' Codes are split on commas only, with no trimming, so a space after a comma becomes
            ' part of the looked-up code.
            arrErrorCode = strVal.Split(",")
            For Each errCode In arrErrorCode
                DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(errCode) & "'")
                ' errDesc is not reset per code, so a code with no match repeats the previous
                ' description. For "A,B" with B missing, the result is "descA,descA".
                If DS1.Tables(0).Rows.Count > 0 Then
                    errDesc = DS1.Tables(0).Rows(0).Item("ERROR_DESC").ToString()
                End If

                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = errDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & errDesc
                End If

            Next
        Catch ex

        End Try

        ' If a lookup throws, the loop stops and the tooltip shows whatever was collected so far.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)

    End Sub

    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        ' Builds the same year-shifted timestamp as SaveData.
        Dim d_Update As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)

        ' A delete only sets STATUS_AF to '8' on the row identified by tmpRowID. It also records
        ' the user, and it is not wrapped in Try, so database errors propagate.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_dental", " STATUS_AF = '8', D_UPDATE = '" & d_Update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpRowID & "'")

        ' Both buttons stay disabled after a delete, so a deleted record cannot be saved again
        ' from this form instance.
        cmdSave.Enabled = False
        cmdDel.Enabled = False

        Showdata()

    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Mirrors the class combo handler: choosing a provider in the list overwrites the typed
        ' code.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmRptView As New frmReportView()

        Dim rptID As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is loaded from a Reports folder beside the executable at run time.
        frmRptView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalcheckPid.rdlc"


        frmRptView.ReportViewer1.LocalReport.DataSources.Clear()

        ' The name must match the dataset name defined inside the .rdlc. dsRpt2 must already hold
        ' at least one table, or Tables(0) throws.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmRptView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When this test flag is "1", the report is fully prepared but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmRptView.ShowDialog()
    End Sub

End Class
