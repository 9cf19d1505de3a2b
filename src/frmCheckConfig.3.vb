' Stores a data-check rule built on this form as a row of the MySQL table l_configcheck and then
' resets the form for the next rule. A Save click runs SaveData, which validates the inputs,
' gathers control values into quoted strings, and then either inserts or updates depending on the
' shared tmpUpdate flag. For check type 5 it also writes one l_configcheck2 row per ListView2
' item, and it records new description texts in the at_ suggestion tables before calling ShowData.
' The checkbox Click handlers keep the string flags S1 to S6 and S_TODAY in step with the boxes,
' because SaveData writes those flags and never reads the boxes for them.
Imports MySql.Data.MySqlClient

Partial Public Class frmCheckConfig
    Inherits System.Windows.Forms.Form

#Region "Event"

#Region "Button"

#Region "Save"
    ''' <summary>
    ''' Only hands off to SaveData, so every save rule lives there.
    ''' </summary>
    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        Call SaveData()
    End Sub
#End Region
#End Region

#End Region

#Region "Sub & Function"

#Region "Save"

    ''' <summary>
    ''' Each value is built as text and placed inside single quotes in the statements below, so text
    ''' from the user goes through SqlText first.
    ''' </summary>
    Private Sub SaveData()
        Dim tmpCheckTypeNo As String
        Dim tmpErrorcodeText As String
        Dim tmpErrorcodeDesc As String
        Dim tmpErrorRemark As String
        Dim tmpHaveData As String
        Dim tmpHaveField As String
        Dim tmpFieldRelate As String
        Dim tmpS1_DATA As String
        Dim tmpS3_DATA As String
        Dim tmpS6_DATA As String
        Dim tmpP_TABLE As String
        Dim tmpP_FIELD As String
        Dim tmpSQL As String
        Dim tmpdate As String
        Dim tmpcancel As String
        Dim tmpM_TABLE As String
        Dim tmpM_Field As String
        Dim tmpM_Table2 As String
        Dim tmpS5_EXT As String
        Dim tmpS5_Field As String
        Dim tmpNoZero As String
        Dim tmpV2 As String
        Dim tmpP2 As String
        Dim tmpP_Ext As String
        Dim ds As DataSet
        Dim myrowid As Object

        If txtErrorCode.Text.Length = 0 Then
            MessageBox.Show("กำหนด Error Code ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtErrorCode.Select()
            Exit Sub
        End If
        '-----------------------------------------------------------------
        If optCheckType1.Checked = True Then
            If chkS1.Checked = False And chkS2.Checked = False And chkS3.Checked = False Then
                If chkS4.Checked = False And chkS5.Checked = False And chkS6.Checked = False Then
                    MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
        End If
        '****************S1 = 1
        If chkS1.Checked = True Then
            If txtS1.Text = "" Then
                MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtS1.Select()
                Exit Sub
            End If
        End If
        '****************S3 = 1
        If chkS3.Checked = True Then
            If txtS3.Text = "" Then
                MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtS3.Select()
                Exit Sub
            End If
        End If
        ' Choosing a specific field value (optField2_2) makes the value text box required.
        If optField2_2.Checked = True Then
            If txtField2Data.Text = "" Then
                MessageBox.Show("กำหนดค่าของฟิลด์ที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtField2Data.Select()
                Exit Sub
            End If

        End If
        tmpM_TABLE = CStr(cboFiles.SelectedValue)
        tmpM_Field = CStr(cboFields.SelectedValue)
        ' The value starts from the shared tmpCheckType and is replaced below when one of the five
        ' type options is checked, so with no option checked the earlier value is kept.
        tmpCheckTypeNo = tmpCheckType
        tmpErrorcodeText = SqlText(txtErrorCode.Text)
        tmpS1_DATA = SqlText(txtS1.Text)
        tmpS3_DATA = SqlText(txtS3.Text)
        ' The numeric control's text is used as it is, without SqlText.
        tmpS6_DATA = txtDECIMAL.Text

        tmpErrorcodeDesc = SqlText(txtErrorCodeDesc.Text)
        tmpErrorRemark = SqlText(txtErrorCodeRemark.Text)
        tmpP_TABLE = ""
        tmpP_FIELD = ""
        tmpHaveData = "0"
        tmpP_Ext = ""
        ' P_EXT comes from txtFieldDup for type 4 and from txtExt92 for every other type.
        If optCheckType4.Checked = True Then
            tmpP_Ext = SqlText(txtFieldDup.Text)
        Else
            tmpP_Ext = SqlText(txtExt92.Text)
        End If
        If chkHAVE_DATA.Checked = True Then
            tmpHaveData = "1"
        End If
        tmpHaveField = "0"
        tmpFieldRelate = ""
        ' FIELD_RELATE is filled only when chkHAVE_FIELD is ticked; otherwise an empty string is
        ' stored.
        If chkHAVE_FIELD.Checked = True Then
            tmpHaveField = "1"
            tmpFieldRelate = CStr(cboFields2.SelectedValue)
        End If

        ' P_TABLE and P_FIELD stay empty unless the rule is type 2, whose table and field lists
        ' are filled by cboL_table_SelectionChangeCommitted.
        If optCheckType2.Checked = True Then
            tmpP_TABLE = CStr(cboL_table.SelectedValue)
            tmpP_FIELD = CStr(cboL_Field.SelectedValue)
        End If

        tmpSQL = SqlText(txtSQL.Text)
        ' The first four characters of the server date are read as a number and lowered by 543,
        ' and the ten characters after them are appended unchanged, so a leading 2600 would be
        ' written as 2057.
        tmpdate = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        tmpM_Table2 = CStr(cboMtable2.SelectedValue)

        tmpS5_Field = ""
        ' Builds the join condition from ListView2 columns 2 and 4. Two rows X/P and Y/Q give "A.X
        ' = B.P AND A.Y = B.Q", and an empty list leaves the string empty.
        For Gr As Integer = 0 To ListView2.Items.Count - 1

            If Gr = 0 Then
                tmpS5_Field = "A." & ListView2.Items(Gr).SubItems(2).Text & " = B." & ListView2.Items(Gr).SubItems(4).Text
            Else
                tmpS5_Field = tmpS5_Field & " AND A." & ListView2.Items(Gr).SubItems(2).Text & " = B." & ListView2.Items(Gr).SubItems(4).Text
            End If
        Next
        tmpV2 = SqlText(txtS5_EXT.Text)

        If optCheckType1.Checked = True Then
            tmpCheckTypeNo = "1"
        ElseIf optCheckType2.Checked = True Then
            tmpCheckTypeNo = "2"
        ElseIf optCheckType3.Checked = True Then
            tmpCheckTypeNo = "3"
        ElseIf optCheckType4.Checked = True Then
            tmpCheckTypeNo = "4"
        ElseIf optCheckType5.Checked = True Then
            tmpCheckTypeNo = "5"
        End If
        tmpP2 = ""
        ' tmpS5_EXT holds the field-value text and is written to FIELD_RELATE_DATA, while tmpV2
        ' (txtS5_EXT) is written to S5_EXT. The names are crossed, so keep them paired this way.
        tmpS5_EXT = SqlText(txtField2Data.Text)
        ' FIELD_RELATE_ALL is "1" for any value, "0" for a specific value, and stays empty if
        ' neither option is checked.
        If optField2_1.Checked = True Then
            tmpP2 = "1"
        ElseIf optField2_2.Checked = True Then
            tmpP2 = "0"
        End If
        tmpcancel = ""
        ' The mapping is inverted: a ticked chkCancle stores STATUS "0" and an unticked one stores
        ' "1".
        If chkCancle.Checked = True Then
            tmpcancel = "0"
        Else
            tmpcancel = "1"
        End If
        If chkMoreZero.Checked = True Then
            tmpNoZero = "1"
        Else
            tmpNoZero = "0"
        End If
        ' tmpUpdate is the shared mode flag, set elsewhere when an existing rule is loaded for
        ' editing.
        If tmpUpdate = False Then
            Try
                If tmpV2 = "" Then
                    ' There are 33 columns, matched by position to 33 quoted values, so adding a
                    ' column means adding its value at the same place. CODENUMBER here takes the
                    ' shared tmpErrorcode.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_configcheck (M_TABLE,M_FIELD,CHECK_TYPE,ERROR_CODE,CODENUMBER,HAVE_DATA,HAVE_FIELD,FIELD_RELATE,S1,S2,S3,S4,S5,S_TODAY,S1_DATA,S3_DATA,S6,S6_DATA,P_TABLE,P_FIELD,ERROR_DESC,ERROR_REMARK,SQL_STM,USER_REC,D_UPDATE,STATUS,S5_TABLE,S5_FIELD,S5_EXT,FIELD_RELATE_ALL,FIELD_RELATE_DATA,S_ZERO,P_EXT)", _
                                 "'" & tmpM_TABLE & "'," & _
                                 "'" & tmpM_Field & "'," & _
                                 "'" & tmpCheckTypeNo & "'," & _
                                 "'" & tmpErrorcodeText & "'," & _
                                 "'" & tmpErrorcode & "'," & _
                                 "'" & tmpHaveData & "'," & _
                                 "'" & tmpHaveField & "'," & _
                                 "'" & tmpFieldRelate & "'," & _
                                 "'" & S1 & "'," & _
                                 "'" & S2 & "'," & _
                                 "'" & S3 & "'," & _
                                 "'" & S4 & "'," & _
                                 "'" & S5 & "'," & _
                                 "'" & S_TODAY & "'," & _
                                 "'" & tmpS1_DATA & "'," & _
                                 "'" & tmpS3_DATA & "'," & _
                                 "'" & S6 & "'," & _
                                 "'" & tmpS6_DATA & "'," & _
                                 "'" & tmpP_TABLE & "'," & _
                                 "'" & tmpP_FIELD & "'," & _
                                 "'" & tmpErrorcodeDesc & "'," & _
                                 "'" & tmpErrorRemark & "'," & _
                                 "'" & tmpSQL & "'," & _
                                 "'" & vUSERID & "'," & _
                                 "'" & tmpdate & "'," & _
                                 "'" & tmpcancel & "','" & tmpM_Table2 & "','" & tmpS5_Field & "','" & tmpV2 & "','" & tmpP2 & "','" & tmpS5_EXT & "','" & tmpNoZero & "','" & tmpP_Ext & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_configcheck (M_TABLE,M_FIELD,CHECK_TYPE,ERROR_CODE,CODENUMBER,HAVE_DATA,HAVE_FIELD,FIELD_RELATE,S1,S2,S3,S4,S5,S_TODAY,S1_DATA,S3_DATA,S6,S6_DATA,P_TABLE,P_FIELD,ERROR_DESC,ERROR_REMARK,SQL_STM,USER_REC,D_UPDATE,STATUS,S5_TABLE,S5_FIELD,S5_EXT,FIELD_RELATE_ALL,FIELD_RELATE_DATA,S_ZERO,P_EXT)", _
                                 "'" & tmpM_TABLE & "'," & _
                                 "'" & tmpM_Field & "'," & _
                                 "'" & tmpCheckTypeNo & "'," & _
                                 "'" & tmpErrorcodeText & "'," & _
                                 "'" & tmpErrorcode & "'," & _
                                 "'" & tmpHaveData & "'," & _
                                 "'" & tmpHaveField & "'," & _
                                 "'" & tmpFieldRelate & "'," & _
                                 "'" & S1 & "'," & _
                                 "'" & S2 & "'," & _
                                 "'" & S3 & "'," & _
                                 "'" & S4 & "'," & _
                                 "'" & S5 & "'," & _
                                 "'" & S_TODAY & "'," & _
                                 "'" & tmpS1_DATA & "'," & _
                                 "'" & tmpS3_DATA & "'," & _
                                 "'" & S6 & "'," & _
                                 "'" & tmpS6_DATA & "'," & _
                                 "'" & tmpP_TABLE & "'," & _
                                 "'" & tmpP_FIELD & "'," & _
                                 "'" & tmpErrorcodeDesc & "'," & _
                                 "'" & tmpErrorRemark & "'," & _
                                 "'" & tmpSQL & "'," & _
                                 "'" & vUSERID & "'," & _
                                 "'" & tmpdate & "'," & _
                                 "'" & tmpcancel & "','" & tmpM_Table2 & "','" & tmpS5_Field & "','" & tmpV2 & "','" & tmpP2 & "','" & tmpS5_EXT & "','" & tmpNoZero & "','" & tmpP_Ext & "'")
                End If


                ' The highest ROWID is read right after the insert and taken as the new rule's
                ' key, so that child rows can point to it.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(ROWID) AS m_ROWID", "l_configcheck", "")
                myrowid = ds.Tables(0).Rows(0).Item("m_ROWID")
                If optCheckType5.Checked = True Then
                    ' Each ListView2 item becomes one l_configcheck2 row that carries the parent
                    ' ROWID and sub-items 1 to 4.
                    For I2 As Integer = 0 To ListView2.Items.Count - 1
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_configcheck2 (ROWID,M_TABLE,M_FIELD,M_TABLE2,M_FIELD2)", "'" & myrowid & "','" & ListView2.Items(I2).SubItems(1).Text & "','" & ListView2.Items(I2).SubItems(2).Text & _
                                             "','" & ListView2.Items(I2).SubItems(3).Text & "','" & ListView2.Items(I2).SubItems(4).Text & "'")
                    Next
                End If

            Catch ex As Exception
            End Try

            ' Suggestions are recorded only on the insert path. The raw text is passed because
            ' CheckAutoComplete escapes it itself.
            If txtErrorCodeDesc.Text <> "" Then
                CheckAutoComplete("ERRORCODE", txtErrorCodeDesc.Text)
            End If

            If txtErrorCodeRemark.Text <> "" Then
                CheckAutoComplete("ERRORCODE2", txtErrorCodeRemark.Text)
            End If
        Else
            '-- UPDATE
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_configcheck", _
                                    " STATUS = '" & tmpcancel & "', " & _
                                    "M_TABLE = '" & tmpM_TABLE & "'," & _
                                    "M_FIELD = '" & tmpM_Field & "'," & _
                                    "CHECK_TYPE = '" & tmpCheckTypeNo & "'," & _
                                    "ERROR_CODE = '" & tmpErrorcodeText & "', " & _
                                    "CODENUMBER = '" & SqlText(txtErrorCode.Text.Substring(4, 3)) & "'," & _
                                    "HAVE_DATA = '" & tmpHaveData & "'," & _
                                    "HAVE_FIELD = '" & tmpHaveField & "', " & _
                                     "S1 = '" & S1 & "'," & _
                                     "S2 = '" & S2 & "'," & _
                                     "S3 = '" & S3 & "'," & _
                                     "S4 = '" & S4 & "'," & _
                                     "S5 = '" & S5 & "'," & _
                                     "S6 = '" & S6 & "'," & _
                                     "S_TODAY = '" & S_TODAY & "'," & _
                                     "S1_DATA = '" & tmpS1_DATA & "', " & _
                                     "S3_DATA = '" & tmpS3_DATA & "'," & _
                                     "S6_DATA = '" & tmpS6_DATA & "'," & _
                                    "P_TABLE = '" & tmpP_TABLE & "'," & _
                                    "P_FIELD = '" & tmpP_FIELD & "'," & _
                                    "ERROR_DESC = '" & tmpErrorcodeDesc & "'," & _
                                    "ERROR_REMARK = '" & tmpErrorRemark & "'," & _
                                    "USER_REC = '" & vUSERID & "'," & _
                                    "D_UPDATE = '" & tmpdate & "'," & _
                                    "S5_TABLE = '" & tmpM_Table2 & "'," & _
                                    "S5_FIELD = '" & tmpS5_Field & "'," & _
                                    "S5_EXT = '" & tmpV2 & "'," & _
                                    "FIELD_RELATE = '" & tmpFieldRelate & "'," & _
                                    "FIELD_RELATE_ALL = '" & tmpP2 & "'," & _
                                    "FIELD_RELATE_DATA = '" & tmpS5_EXT & "'," & _
                                    "S_ZERO = '" & tmpNoZero & "'," & _
                                    "P_EXT = '" & tmpP_Ext & "'," & _
                                    "SQL_STM = '" & tmpSQL & "'", _
                                    "ROWID = '" & tmpROWID & "'")
            If optCheckType5.Checked = True Then
                ' Existing child rows are deleted before the list is inserted again, so the saved
                ' list replaces the old one instead of adding to it.
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_configcheck2", " WHERE ROWID = '" & tmpROWID & "'")
                For I2 As Integer = 0 To ListView2.Items.Count - 1
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_configcheck2 (ROWID,M_TABLE,M_FIELD,M_TABLE2,M_FIELD2)", "'" & tmpROWID & "','" & ListView2.Items(I2).SubItems(1).Text & "','" & ListView2.Items(I2).SubItems(2).Text & _
                                         "','" & ListView2.Items(I2).SubItems(3).Text & "','" & ListView2.Items(I2).SubItems(4).Text & "'")
                Next
            End If
            ' This confirmation is shown only after an update. The insert path ends without a
            ' message.
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Resetting the flag makes the next save insert unless a rule is loaded again.
            tmpUpdate = False
        End If
        ' The list is reloaded for the table still selected in cboFiles before the inputs are
        ' cleared.
        Call ShowData()
        txtErrorCode.Text = ""
        txtErrorCodeDesc.Text = ""
        txtErrorCodeRemark.Text = ""
        chkHAVE_DATA.Checked = False
        chkHAVE_FIELD.Checked = False
        ' All five type options are cleared, so the next save must pick a type or fall back to
        ' tmpCheckType.
        optCheckType1.Checked = False
        optCheckType2.Checked = False
        optCheckType3.Checked = False
        optCheckType4.Checked = False
        optCheckType5.Checked = False
        chkS1.Checked = False
        chkS2.Checked = False
        chkS3.Checked = False
        chkS4.Checked = False
        chkS5.Checked = False
        chkS6.Checked = False
        chkS7.Checked = False
        chkMoreZero.Checked = False
        txtS1.Text = ""
        txtS3.Text = ""
        txtS5_EXT.Text = ""
        txtSQL.Text = ""
        Panel1.Visible = False
        txtField2Data.Text = ""
        ' The field-value choice returns to its default of any value.
        optField2_1.Checked = True
        txtDECIMAL.Value = 0
        ' The flags are reset by hand because setting Checked in code raises no Click event, so
        ' the checkbox handlers do not run during this reset.
        S1 = "0"
        S2 = "0"
        S3 = "0"
        S4 = "0"
        S5 = "0"
        S6 = "0"
        S_TODAY = "0"
        chkCancle.Checked = False
        chkCancle.Visible = False
        cboFields2.DataSource = Nothing
        ListView2.Items.Clear()
        txtExt92.Text = ""
        ' Called after CheckAutoComplete, so texts saved just now are included when these sources
        ' are loaded.
        AutoComplete("ERRORCODE", txtErrorCodeDesc)
        AutoComplete("ERRORCODE2", txtErrorCodeRemark)
    End Sub

#End Region

#Region "CheckAutoComplete"
    ''' <summary>
    ''' Suggestion tables are named "at_" plus the lower-cased key, so "ERRORCODE" becomes
    ''' at_errorcode. A text is added only when no row with exactly that DATA_TEXT exists, which
    ''' keeps duplicates out; empty text is skipped.
    ''' </summary>
    Private Sub CheckAutoComplete(ByVal strTable As String, ByVal strTextBox As String)
        Dim ds As DataSet

        strTable = "at_" & strTable.ToLower

        If strTextBox <> "" Then
            ds = ClsBusiness.Lc_Business.SELECT_DATA(strTable, "WHERE DATA_TEXT = '" & SqlText(strTextBox) & "'")
            If ds.Tables(0).Rows.Count = 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(strTable & "(DATA_TEXT)", "'" & SqlText(strTextBox) & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing is returned unchanged. Any other value goes through MySqlHelper.EscapeString, which
    ''' escapes quotes and backslashes so the text can sit inside a single-quoted SQL literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return MySqlHelper.EscapeString(value)
    End Function
#End Region

#Region "Event Handles"
    ''' <summary>
    ''' Sets S1 to match the box and, when it is ticked, moves focus to its data box, which SaveData
    ''' then requires.
    ''' </summary>
    Private Sub chkS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkS1.Click
        If chkS1.Checked = True Then
            S1 = "1"
            txtS1.Select()
        Else
            S1 = "0"
        End If
    End Sub

    Private Sub chkS2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkS2.Click
        If chkS2.Checked = True Then
            S2 = "1"
        Else
            S2 = "0"
        End If
    End Sub

    Private Sub chkS3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkS3.Click
        If chkS3.Checked = True Then
            S3 = "1"
            txtS3.Select()
        Else
            S3 = "0"
        End If
    End Sub

    ''' <summary>
    ''' S4 and S5 are mutually exclusive. Ticking S4 unticks chkS5 and sets S5 to "0" directly,
    ''' since the programmatic change raises no Click for chkS5.
    ''' </summary>
    Private Sub chkS4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkS4.Click
        If chkS4.Checked = True Then
            chkS5.Checked = False
            chkS7.Checked = True
            S_TODAY = "1"
            S4 = "1"
            S5 = "0"
        Else
            S4 = "0"

        End If
        ' This line runs whether S4 was ticked or unticked. S_TODAY changes only through the
        ' assignments in these handlers, not through the box itself.
        chkS7.Checked = True
    End Sub

    ''' <summary>
    ''' Mirrors chkS4_Click: ticking S5 turns S4 off and the today option on. Unticking clears the
    ''' chkS7 box, but S_TODAY keeps its current value.
    ''' </summary>
    Private Sub chkS5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkS5.Click
        If chkS5.Checked = True Then
            chkS4.Checked = False
            chkS7.Checked = True
            S_TODAY = "1"
            S5 = "1"
            S4 = "0"
        Else
            S5 = "0"
            chkS7.Checked = False
        End If

    End Sub

    Private Sub chkS6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkS6.Click
        If chkS6.Checked = True Then
            S6 = "1"
        Else
            S6 = "0"
        End If
    End Sub

    ''' <summary>
    ''' This is the only handler that sets S_TODAY to "0". The S4 and S5 handlers can only set it to
    ''' "1".
    ''' </summary>
    Private Sub chkS7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkS7.Click
        If chkS7.Checked = True Then
            S_TODAY = "1"
        Else
            S_TODAY = "0"
        End If

    End Sub

    ''' <summary>
    ''' Loads the column list of the chosen table into cboL_Field, using the FIELD column for both
    ''' display and value, and selects the first column. If the table has no columns, the combo
    ''' keeps its previous list.
    ''' </summary>
    Private Sub cboL_table_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboL_table.SelectionChangeCommitted

        Dim ds2 As DataSet
        ds2 = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN(CStr(cboL_table.SelectedValue))
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboL_Field
                .DataSource = ds2.Tables(0)
                .DisplayMember = "FIELD"
                .ValueMember = "FIELD"
                .SelectedIndex = 0
            End With
        End If
    End Sub
#End Region

#Region "Show Data"
    ''' <summary>
    ''' Reads every rule for the table selected in cboFiles, newest ROWID first.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        'LoadData
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_configcheck", " WHERE M_TABLE = '" & cboFiles.SelectedValue & "' ORDER BY ROWID DESC ")
        ' When rules exist, the display is cleared and then filled from the result; otherwise only
        ' ListView1 is emptied.
        If ds.Tables(0).Rows.Count > 0 Then
            Cleardata()
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        ' cboMtable2 is enabled again after every reload, whichever branch ran.
        cboMtable2.Enabled = True
    End Sub
#End Region

#End Region

End Class
