' Windows Forms screen for setting up data checks on a chosen table and field. Load builds the two
' list views and fills the file and lookup combos, and picking a file then loads its fields and
' abbreviation and calls ShowData. Each check-type option shows the group boxes it needs and
' builds an error code from the abbreviation, a two-digit type and a three-digit number. The parts
' are kept in shared form fields (tmpTableAB, tmpErrorType, tmpErrorcode, tmpCheckType). Every
' option handler queries by cboFiles.SelectedValue, so a file must be selected first.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Partial Public Class frmCheckConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ctrl+S calls SaveData only while cmdSAVE is enabled, so the shortcut follows the same rule
    ''' as the button.
    ''' </summary>
    Private Sub frmCheckConfig_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.S AndAlso e.Control Then
            If cmdSAVE.Enabled Then
                SaveData()
            End If
        End If
    End Sub
    Private Sub frmCheckConfig_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Until a check type is chosen, the type-specific group boxes stay hidden or disabled and
        ' the file label is blank.
        Label19.Visible = False
        TextBox1.Visible = False
        GroupBox4.Visible = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        Label13.Text = ""
        chkCancle.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        Panel1.Visible = False

        With ListView1
            ' A zero-width ROWID column keeps the row key in each item without showing it.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("แฟ้ม", 100, HorizontalAlignment.Center)
            .Columns.Add("ฟิลด์", 100, HorizontalAlignment.Center)
            .Columns.Add("ประเภทการตรวจ", 120, HorizontalAlignment.Center)
            .Columns.Add("Error Code", 100, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 400, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("แฟ้ม 1", 120, HorizontalAlignment.Center)
            .Columns.Add("ฟิลด์ 1", 120, HorizontalAlignment.Center)
            .Columns.Add("แฟ้ม 2", 120, HorizontalAlignment.Center)
            .Columns.Add("ฟิลด์ 2", 120, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Judging by the calls here, SELECT_TABLE takes the columns, the table and a trailing
        ' clause (WHERE and/or ORDER BY) that is appended as given.
        Dim dsExCodeType As DataSet = Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", "ORDER BY m_TABLE")
        ' If the query returns no rows, the combo is left unbound.
        If dsExCodeType.Tables(0).Rows.Count > 0 Then
            With Me.cboFiles
                .DataSource = dsExCodeType.Tables(0)
                .DisplayMember = "M_TABLE"
                .ValueMember = "M_TABLE"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so fields
                ' are only loaded after the user picks a file.
                .SelectedIndex = 0
            End With
        End If

        Dim dsExCodeType2 As DataSet = Lc_Business.SELECT_TABLE("L_TABLE", "l_table_lookup", "ORDER BY L_TABLE")
        If dsExCodeType2.Tables(0).Rows.Count > 0 Then
            With Me.cboL_table
                .DataSource = dsExCodeType2.Tables(0)
                .DisplayMember = "L_TABLE"
                .ValueMember = "L_TABLE"
                .SelectedIndex = 0
            End With
        End If
        ' Two autocomplete sources are loaded: one for the error description box and one for the
        ' remark box.
        Call AutoComplete("ERRORCODE", txtErrorCodeDesc)
        Call AutoComplete("ERRORCODE2", txtErrorCodeRemark)
    End Sub

    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As TextBox)
        Dim j As Integer
        ' The prefix gives the source table name, e.g. "ERRORCODE" becomes "at_errorcode"; each
        ' row's DATA_TEXT becomes one suggestion.
        strTable = "at_" & strTable.ToLower
        Dim dsAcI As DataSet = Lc_Business.SELECT_DATA(strTable.ToLower, "")

        ' The old suggestions are cleared only when new rows exist, so an empty table leaves the
        ' previous list in place.
        If dsAcI.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For j = 0 To dsAcI.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(dsAcI.Tables(0).Rows(j).Item("DATA_TEXT").ToString())
            Next j
        End If

    End Sub
    Private Sub cboFiles_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboFiles.SelectionChangeCommitted
        ' Columns are read from the "m_" table named after the lower-cased file, e.g. file "ABC"
        ' gives "m_abc".
        Dim dsExCodeType As DataSet = Lc_Business.SHOW_TABLE_COLUMN("m_" & cboFiles.SelectedValue.ToString.ToLower())
        If dsExCodeType.Tables(0).Rows.Count > 0 Then
            With cboFields
                .DataSource = dsExCodeType.Tables(0)
                .DisplayMember = "FIELD"
                .ValueMember = "FIELD"
                .SelectedIndex = 0
            End With
            Dim ds As DataSet
            ' Row 0 is read directly, so the selected file must have a row in l_table43 for its
            ' abbreviation.
            ds = Lc_Business.SELECT_TABLE("M_TABLE_AB", "l_table43", " WHERE M_TABLE = '" & cboFiles.SelectedValue & "' ORDER BY m_TABLE")

            tmpTableAB = ds.Tables(0).Rows(0).Item("M_TABLE_AB")
        End If
        Label13.Text = cboFiles.SelectedValue

        ' The list views are refreshed for the newly chosen file.
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Type 1 uses error type "11" and enables only GroupBox2.
    ''' </summary>
    Private Sub optCheckType1_Click(sender As System.Object, e As System.EventArgs) Handles optCheckType1.Click
        If optCheckType1.Checked = True Then
            GroupBox4.Visible = False
            GroupBox2.Enabled = True
            GroupBox3.Enabled = False
            GroupBox5.Visible = False
            GroupBox6.Visible = False
        End If
        tmpErrorType = "11"
        Dim dsTableAB As DataSet
        dsTableAB = Lc_Business.SELECT_TABLE("M_TABLE_AB", "l_table43", " WHERE M_TABLE = '" & cboFiles.SelectedValue & "' ORDER BY m_TABLE")
        tmpTableAB = dsTableAB.Tables(0).Rows(0).Item("M_TABLE_AB")
        Dim dsL_ConfigCheck As DataSet
        ' If the selected field already has a CODENUMBER in l_configcheck, that number is reused;
        ' GROUP BY gives distinct numbers and the first one is taken.
        dsL_ConfigCheck = Lc_Business.SELECT_TABLE("CODENUMBER", "l_configcheck", " WHERE M_FIELD = '" & cboFields.SelectedValue & "' GROUP BY CODENUMBER")
        If dsL_ConfigCheck.Tables(0).Rows.Count > 0 Then
            tmpErrorcode = dsL_ConfigCheck.Tables(0).Rows(0).Item("CODENUMBER").ToString
        Else
            Dim dsC_ecode As DataSet
            ' Otherwise the next number after the highest CODENUMBER in the whole table is used;
            ' the three-digit format pads it, e.g. max 41 gives "042", and 1000 stays "1000".
            dsC_ecode = Lc_Business.SELECT_TABLE(" MAX(CODENUMBER) AS CODE_N", "l_configcheck", "  ")
            If dsC_ecode.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsC_ecode.Tables(0).Rows(0).Item("CODE_N")) Then
                Dim tmpC As Integer
                ' Item returns Object, so the addition is late-bound and the result is converted
                ' to Integer.
                tmpC = dsC_ecode.Tables(0).Rows(0).Item("CODE_N") + 1
                tmpErrorcode = tmpC.ToString("000")
            Else
                ' With no rows or a null maximum (an empty table), numbering starts at "001".
                tmpErrorcode = "001"
            End If
        End If
        ' The code is abbreviation + type + number, e.g. "AB" & "11" & "042" gives "AB11042".
        txtErrorCode.Text = tmpTableAB & tmpErrorType & tmpErrorcode
        tmpCheckType = "1"
        txtErrorCode.Select()
    End Sub

    ''' <summary>
    ''' Type 2 follows the same numbering as type 1 but uses "92" and enables GroupBox3 instead.
    ''' </summary>
    Private Sub optCheckType2_Click(sender As System.Object, e As System.EventArgs) Handles optCheckType2.Click
        If optCheckType2.Checked = True Then
            GroupBox4.Visible = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = True
            GroupBox5.Visible = False
            GroupBox6.Visible = False
        End If
        tmpErrorType = "92"
        Dim dsTableAB As DataSet
        dsTableAB = Lc_Business.SELECT_TABLE("M_TABLE_AB", "l_table43", " WHERE M_TABLE = '" & cboFiles.SelectedValue & "' ORDER BY m_TABLE")
        tmpTableAB = dsTableAB.Tables(0).Rows(0).Item("M_TABLE_AB")

        Dim dsL_ConfigCheck As DataSet
        dsL_ConfigCheck = Lc_Business.SELECT_TABLE("CODENUMBER", "l_configcheck", " WHERE M_FIELD = '" & cboFields.SelectedValue & "' GROUP BY CODENUMBER")
        If dsL_ConfigCheck.Tables(0).Rows.Count > 0 Then
            tmpErrorcode = dsL_ConfigCheck.Tables(0).Rows(0).Item("CODENUMBER").ToString
        Else
            Dim dsC_ecode As DataSet
            dsC_ecode = Lc_Business.SELECT_TABLE(" MAX(CODENUMBER) AS CODE_N", "l_configcheck", " ")
            If dsC_ecode.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsC_ecode.Tables(0).Rows(0).Item("CODE_N")) Then
                Dim tmpC As Integer
                tmpC = dsC_ecode.Tables(0).Rows(0).Item("CODE_N") + 1
                tmpErrorcode = tmpC.ToString("000")
            Else
                tmpErrorcode = "001"
            End If
        End If

        txtErrorCode.Text = tmpTableAB & tmpErrorType & tmpErrorcode
        tmpCheckType = "2"
        txtErrorCode.Select()
    End Sub

    ''' <summary>
    ''' Type 3 only shows GroupBox4 and sets the check type; the error code and its parts keep
    ''' whatever the last option set.
    ''' </summary>
    Private Sub optCheckType3_Click(sender As System.Object, e As System.EventArgs) Handles optCheckType3.Click
        If optCheckType3.Checked = True Then
            GroupBox4.Visible = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox5.Visible = False
        End If
        tmpCheckType = "3"
    End Sub
    ''' <summary>
    ''' Type 4 fills cboFieldDup with the current file's columns and shows GroupBox6.
    ''' </summary>
    Private Sub optCheckType4_Click(sender As System.Object, e As System.EventArgs) Handles optCheckType4.Click
        If optCheckType4.Checked = True Then
            GroupBox4.Visible = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox5.Visible = False
            GroupBox6.Visible = True
        End If

        Dim dsExCodeType As DataSet = Lc_Business.SHOW_TABLE_COLUMN("m_" & cboFiles.SelectedValue)
        If dsExCodeType.Tables(0).Rows.Count > 0 Then
            With cboFieldDup
                .DataSource = dsExCodeType.Tables(0)
                .DisplayMember = "FIELD"
                .ValueMember = "FIELD"
                .SelectedIndex = 0
            End With
        End If
        ' The number part is cleared and the code is fixed to the abbreviation plus "99999";
        ' tmpTableAB is not re-queried here, so it comes from the last file or option handler that
        ' set it.
        tmpErrorcode = ""
        txtErrorCode.Text = tmpTableAB & "99999"
        tmpCheckType = "4"
    End Sub

    ''' <summary>
    ''' Type 5 fills cboMtable2 with every file except the current one, for the second file of a
    ''' two-file check.
    ''' </summary>
    Private Sub optCheckType5_Click(sender As System.Object, e As System.EventArgs) Handles optCheckType5.Click
        If optCheckType5.Checked = True Then
            GroupBox4.Visible = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox5.Visible = True
            GroupBox6.Visible = False
        End If
        Dim dsExCodeType As DataSet = Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " WHERE M_TABLE <> '" & cboFiles.SelectedValue & "' ORDER BY m_TABLE")
        If dsExCodeType.Tables(0).Rows.Count > 0 Then
            With cboMtable2
                .DataSource = dsExCodeType.Tables(0)
                .DisplayMember = "M_TABLE"
                .ValueMember = "M_TABLE"
                .SelectedIndex = 0
            End With
        End If

        ' Type 5 uses "91"; abbreviation and number follow the same steps as types 1 and 2.
        tmpErrorType = "91"
        Dim dsTableAB As DataSet
        dsTableAB = Lc_Business.SELECT_TABLE("M_TABLE_AB", "l_table43", " WHERE M_TABLE = '" & cboFiles.SelectedValue & "' ORDER BY m_TABLE")
        tmpTableAB = dsTableAB.Tables(0).Rows(0).Item("M_TABLE_AB")


        Dim dsL_ConfigCheck As DataSet
        ' The number is still looked up by the field in cboFields, not by anything chosen in
        ' GroupBox5.
        dsL_ConfigCheck = Lc_Business.SELECT_TABLE("CODENUMBER", "l_configcheck", " WHERE M_FIELD = '" & cboFields.SelectedValue & "' GROUP BY CODENUMBER")

        If dsL_ConfigCheck.Tables(0).Rows.Count > 0 Then
            tmpErrorcode = dsL_ConfigCheck.Tables(0).Rows(0).Item("CODENUMBER").ToString
        Else
            Dim dsC_ecode As DataSet
            dsC_ecode = Lc_Business.SELECT_TABLE("MAX(CODENUMBER) AS CODE_N", "l_configcheck", " ")
            If dsC_ecode.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsC_ecode.Tables(0).Rows(0).Item("CODE_N")) Then
                Dim tmpC As Integer
                tmpC = dsC_ecode.Tables(0).Rows(0).Item("CODE_N") + 1
                tmpErrorcode = tmpC.ToString("000")
            Else
                tmpErrorcode = "001"
            End If
        End If

        txtErrorCode.Text = tmpTableAB & tmpErrorType & tmpErrorcode
        tmpCheckType = "5"
    End Sub
    ''' <summary>
    ''' Button1 rebuilds l_table_lookup from the database tables whose names match LIKE 'L_%'; in
    ''' LIKE, "_" matches any single character.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim dsExCodeType As DataSet = Lc_Business.SHOW_TABLE(" LIKE 'L_%'")
        If dsExCodeType.Tables(0).Rows.Count > 0 Then
            ' The lookup table is truncated only when at least one name matched, so an empty match
            ' keeps the old list.
            Lc_BusinessEntity.Turncate_table("l_table_lookup")
            For i = 0 To dsExCodeType.Tables(0).Rows.Count - 1
                ' Names are stored in upper case, one insert per table; the first argument gives
                ' the target table and column, and the second gives the quoted value.
                Lc_BusinessEntity.Insertm_table("l_table_lookup (L_TABLE)", "'" & dsExCodeType.Tables(0).Rows(i).Item(0).ToString.ToUpper & "'")
            Next i

        End If

        ' cboL_table is rebound from the rebuilt table so the new names show up right away.
        Dim dsExCodeType2 As DataSet = Lc_Business.SELECT_TABLE("L_TABLE", "l_table_lookup", "ORDER BY L_TABLE")
        If dsExCodeType2.Tables(0).Rows.Count > 0 Then

            With cboL_table
                .DataSource = dsExCodeType2.Tables(0)
                .DisplayMember = "L_TABLE"
                .ValueMember = "L_TABLE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

End Class
