' Holds the accident-record dialog's input handlers, and the save, cancel and validation-tooltip
' logic. Each coded field can be typed into a text box, set by an option button or chosen from a
' combo box, and every route ends in CheckData. Enter moves focus along a fixed chain from BELT to
' HELMET, AIRWAY, STOPBLEED, SPLINT, FLUID, URGENCY, COMA_EYE, COMA_SPEAK and COMA_MOVEMENT, then
' to cmdSave. Save copies the boxes into the ac-prefixed values and updates m_accident by pROWID
' or sSEQ. Cancel clears those values and, after a confirmation, updates the row's status instead.
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class frmAccident
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every string put into SQL text in this file passes through here. Nothing becomes an empty
    ''' string, and other values are escaped by MySqlHelper.EscapeString so they can sit inside
    ''' single-quoted MySQL literals.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Each option button writes a fixed code into its text box and calls CheckData at once, so the
    ''' check sees the new value without waiting for Leave.
    ''' </summary>
    Private Sub optNACROTIC_DRUG2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNACROTIC_DRUG2.Click
        txtNACROTIC_DRUG.Text = "2"
        Call CheckData()
    End Sub

    Private Sub optNACROTIC_DRUG9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNACROTIC_DRUG9.Click
        txtNACROTIC_DRUG.Text = "9"
        Call CheckData()
    End Sub

    Private Sub txtBELT_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBELT.KeyDown
        ' If CheckData throws, the empty Catch hides the error, and the Select below is skipped so
        ' focus stays on this box.
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                ' Enter moves focus one step along the field chain. Reordering the chain means
                ' editing these Select calls.
                txtHELMET.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' CheckData also runs when the box loses focus, so values that are typed and then tabbed past
    ''' still get checked.
    ''' </summary>
    Private Sub txtBELT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBELT.Leave
        Call CheckData()
    End Sub

    Private Sub optBELT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBELT1.Click
        txtBELT.Text = "1"
        Call CheckData()
    End Sub

    Private Sub optBELT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBELT2.Click
        txtBELT.Text = "2"
        Call CheckData()
    End Sub

    Private Sub optBELT9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBELT9.Click
        txtBELT.Text = "9"
        Call CheckData()
    End Sub

    Private Sub txtHELMET_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtHELMET.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtAIRWAY.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtHELMET_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHELMET.Leave
        Call CheckData()
    End Sub

    Private Sub optHELMET1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHELMET1.Click
        txtHELMET.Text = "1"
        Call CheckData()
    End Sub

    Private Sub optHELMET2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHELMET2.Click
        txtHELMET.Text = "2"
        Call CheckData()
    End Sub

    Private Sub optHELMET9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHELMET9.Click
        txtHELMET.Text = "9"
        Call CheckData()
    End Sub

    Private Sub txtAIRWAY_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAIRWAY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtSTOPBLEED.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtAIRWAY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAIRWAY.Leave
        Call CheckData()
    End Sub

    Private Sub optAIRWAY1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAIRWAY1.Click
        txtAIRWAY.Text = "1"
        Call CheckData()
    End Sub

    Private Sub optAIRWAY2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAIRWAY2.Click
        txtAIRWAY.Text = "2"
        Call CheckData()
    End Sub

    ''' <summary>
    ''' AIRWAY, STOPBLEED, SPLINT and FLUID take codes 1 to 3, while BELT and HELMET use 1, 2 and 9.
    ''' </summary>
    Private Sub optAIRWAY3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAIRWAY3.Click
        txtAIRWAY.Text = "3"
        Call CheckData()
    End Sub

    Private Sub txtSTOPBLEED_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSTOPBLEED.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtSPLINT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSTOPBLEED_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTOPBLEED.Leave
        Call CheckData()
    End Sub

    Private Sub optSTOPBLEED1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSTOPBLEED1.Click
        txtSTOPBLEED.Text = "1"
        Call CheckData()
    End Sub

    Private Sub optSTOPBLEED2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSTOPBLEED2.Click
        txtSTOPBLEED.Text = "2"
        Call CheckData()
    End Sub

    Private Sub optSTOPBLEED3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSTOPBLEED3.Click
        txtSTOPBLEED.Text = "3"
        Call CheckData()
    End Sub

    Private Sub txtSPLINT_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSPLINT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtFLUID.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSPLINT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSPLINT.Leave
        Call CheckData()
    End Sub

    Private Sub optSPLINT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSPLINT1.Click
        txtSPLINT.Text = "1"
        Call CheckData()
    End Sub

    Private Sub optSPLINT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSPLINT2.Click
        txtSPLINT.Text = "2"
        Call CheckData()
    End Sub

    Private Sub optSPLINT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSPLINT3.Click
        txtSPLINT.Text = "3"
        Call CheckData()
    End Sub

    Private Sub txtFLUID_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFLUID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtURGENCY.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtFLUID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFLUID.Leave
        Call CheckData()
    End Sub

    Private Sub optFLUID1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFLUID1.Click
        txtFLUID.Text = "1"
        Call CheckData()
    End Sub

    Private Sub optFLUID2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFLUID2.Click
        txtFLUID.Text = "2"
        Call CheckData()
    End Sub

    Private Sub optFLUID3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFLUID3.Click
        txtFLUID.Text = "3"
        Call CheckData()
    End Sub

    Private Sub txtURGENCY_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtURGENCY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtCOMA_EYE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtURGENCY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtURGENCY.Leave
        Call CheckData()
    End Sub
    Private Sub cboURGENCY_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboURGENCY.SelectionChangeCommitted
        ' The combo's SelectedValue, not its displayed text, is copied into the text box, which is
        ' what save reads.
        txtURGENCY.Text = CStr(cboURGENCY.SelectedValue)
        Call CheckData()
    End Sub

    Private Sub txtCOMA_EYE_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCOMA_EYE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtCOMA_SPEAK.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtCOMA_EYE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOMA_EYE.Leave
        Call CheckData()
    End Sub

    Private Sub cboCOMA_EYE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCOMA_EYE.SelectionChangeCommitted
        txtCOMA_EYE.Text = CStr(cboCOMA_EYE.SelectedValue)
        Call CheckData()
    End Sub

    Private Sub txtCOMA_SPEAK_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCOMA_SPEAK.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtCOMA_MOVEMENT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtCOMA_SPEAK_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOMA_SPEAK.Leave
        Call CheckData()
    End Sub

    Private Sub cboCOMA_SPEAK_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCOMA_SPEAK.SelectionChangeCommitted
        txtCOMA_SPEAK.Text = CStr(cboCOMA_SPEAK.SelectedValue)
        Call CheckData()
    End Sub

    Private Sub txtCOMA_MOVEMENT_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCOMA_MOVEMENT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                ' This is the last box in the chain, so Enter sends focus to the save button
                ' instead of another field.
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCOMA_MOVEMENT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOMA_MOVEMENT.Leave
        Call CheckData()
    End Sub

    Private Sub cboCOMA_MOVEMENT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCOMA_MOVEMENT.SelectionChangeCommitted
        txtCOMA_MOVEMENT.Text = CStr(cboCOMA_MOVEMENT.SelectedValue)
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Clears every ac-prefixed value and sets acACCIDENT to False, marking that nothing was
    ''' accepted from this dialog.
    ''' </summary>
    Private Sub cmdCancle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancle.Click
        acDATETIME_AE = ""
        acAETYPE = ""
        acAEPLACE = ""
        acTYPEIN_AE = ""
        acTRAFFIC = ""
        acVEHICLE = ""
        acALCOHOL = ""
        acNACROTIC_DRUG = ""
        acBELT = ""
        acHELMET = ""
        acAIRWAY = ""
        acSTOPBLEED = ""
        acSPLINT = ""
        acFLUID = ""
        acURGENCY = ""
        acCOMA_EYE = ""
        acCOMA_SPEAK = ""
        acCOMA_MOVEMENT = ""
        acACCIDENT = False
        Me.Close()
        ' Only an existing row, one with a non-empty pROWID, is offered the status change. A new
        ' entry just closes.
        If Not pROWID = "" Then
            ' Answering No leaves the row untouched. Yes updates it to STATUS_AF '8' below.
            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            Else
                Dim bddate As String
                ' Takes the first four characters of MySQL_Sysdate as a year, subtracts 543, and
                ' appends the next ten characters. For example, "2567" becomes "2024" and the rest
                ' follows unchanged. The value needs at least 14 characters, or Substring throws.
                bddate = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_accident", " STATUS_AF = '8', D_UPDATE = '" & SqlText(bddate) & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(pROWID) & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Try, so a bad date or a failed update propagates out of the click.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tmpDate As String = ""
        ' CDate throws if the date box does not hold a parsable date. Otherwise the date is
        ' formatted as eight digits, year first.
        tmpDate = CDate(txtDATE_AE.Text).ToString("yyyyMMdd")
        ' Subtracts 543 from the four-digit year and keeps month and day. For example, "25670315"
        ' gives 2024 and "0315", so "20240315".
        tmpDate = (CDbl(tmpDate.Substring(0, 4)) - 543) & tmpDate.Substring(4, 4)
        ' Colons and underscores are removed from the time before it is appended. For example,
        ' "14:30" gives "1430", so DATETIME_AE becomes "202403151430".
        acDATETIME_AE = tmpDate & Trim(txtTIME_AE.Text.Replace(":", "")).Replace("_", "")
        ' Each field drops every underscore, so a value like "1_" is stored as "1" and an
        ' all-underscore box becomes empty.
        acAETYPE = txtAETYPE.Text.Replace("_", "")
        acAEPLACE = txtAEPLACE.Text.Replace("_", "")
        acTYPEIN_AE = txtTYPEIN_AE.Text.Replace("_", "")
        acTRAFFIC = txtTRAFFIC.Text.Replace("_", "")
        acVEHICLE = txtVEHICLE.Text.Replace("_", "")
        acALCOHOL = txtALCOHOL.Text.Replace("_", "")
        acNACROTIC_DRUG = txtNACROTIC_DRUG.Text.Replace("_", "")
        acBELT = txtBELT.Text.Replace("_", "")
        acHELMET = txtHELMET.Text.Replace("_", "")
        acAIRWAY = txtAIRWAY.Text.Replace("_", "")
        acSTOPBLEED = txtSTOPBLEED.Text.Replace("_", "")
        acSPLINT = txtSPLINT.Text.Replace("_", "")
        acFLUID = txtFLUID.Text.Replace("_", "")
        acURGENCY = txtURGENCY.Text.Replace("_", "")
        acCOMA_EYE = txtCOMA_EYE.Text.Replace("_", "")
        acCOMA_SPEAK = txtCOMA_SPEAK.Text.Replace("_", "")
        acCOMA_MOVEMENT = txtCOMA_MOVEMENT.Text.Replace("_", "")
        ' acACCIDENT True records that the dialog was saved, whether or not a database row is
        ' updated below.
        acACCIDENT = True
        ' The database is touched only when a row key or a sequence is known. Otherwise the values
        ' live only in the ac-prefixed fields.
        If Not (pROWID = "") Or Not (sSEQ = "") Then
            Dim bddate As String
            bddate = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ' Updatem_table receives the table name, the assignment list and the condition as
            ' separate strings. The row is matched by ROWID or by SEQ, so an empty pROWID compares
            ' against '' while sSEQ still selects rows, and the reverse also holds. STATUS_AF is
            ' set to '2', and D_UPDATE uses the same year conversion as cancel.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_accident", "DATETIME_AE = '" & SqlText(acDATETIME_AE) & "' ,AETYPE = '" & SqlText(acAETYPE) & "',AEPLACE ='" & SqlText(acAEPLACE) & "',TYPEIN_AE = '" & SqlText(acTYPEIN_AE) & "',TRAFFIC = '" & SqlText(acTRAFFIC) & "',VEHICLE = '" & SqlText(acVEHICLE) & "',ALCOHOL = '" & SqlText(acALCOHOL) & "',NACROTIC_DRUG = '" & SqlText(acNACROTIC_DRUG) & "',BELT = '" & SqlText(acBELT) & "',HELMET = '" & SqlText(acHELMET) & "',AIRWAY = '" & SqlText(acAIRWAY) & "',STOPBLEED = '" & SqlText(acSTOPBLEED) & "',SPLINT = '" & SqlText(acSPLINT) & "',FLUID = '" & SqlText(acFLUID) & "',URGENCY = '" & SqlText(acURGENCY) & "',COMA_EYE = '" & SqlText(acCOMA_EYE) & "',COMA_SPEAK = '" & SqlText(acCOMA_SPEAK) & "',COMA_MOVEMENT = '" & SqlText(acCOMA_MOVEMENT) & "',USER_REC = '" & SqlText(vUSERID) & "' ,D_UPDATE = '" & SqlText(bddate) & "',STATUS_AF = '2'", "ROWID = '" & SqlText(pROWID) & "' OR SEQ = '" & SqlText(sSEQ) & "'")
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the ac-prefixed values or the database.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turns a comma-separated list of error codes into a comma-joined list of descriptions from
    ''' l_configcheck, shown as the tooltip on lblErrorCode.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpGroup As String
        Dim tmpErrorDesc As String = ""
        ' tmpErrorDesc2 is reset here, but an empty strVal exits before the tooltip line, so the
        ' label keeps its previous tooltip.
        tmpErrorDesc2 = ""

        Dim objList() As String
        Try
            If strVal = "" Then
                Exit Sub
            End If

            ' No trimming is done, so in "E1, E2" the second code is looked up with its leading
            ' space.
            objList = strVal.Split(",")

            For Each tmpGroup In objList

                Dim dsError As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(tmpGroup) & "'")

                ' A code with no matching row leaves tmpErrorDesc at its last value. With "A,B"
                ' where only A exists, the result is "DescA,DescA". If the first code is missing,
                ' an empty entry is added.
                If dsError.Tables(0).Rows.Count > 0 Then
                    tmpErrorDesc = dsError.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If

                ' The first description is stored alone, and later ones are appended after a
                ' comma.
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpErrorDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpErrorDesc
                End If

            Next

        Catch ex As Exception

        End Try
        ' This runs even after a caught exception, so a lookup failure partway shows only the
        ' descriptions gathered before it.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)

    End Sub


End Class
