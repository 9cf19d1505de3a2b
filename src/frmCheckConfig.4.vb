' Partial class for a Windows form that lists check-configuration rows in ListView1 and loads a
' clicked row back into the editing controls. DisplayData builds one ListView1 item per row of a
' DataSet's first table, turns CHECK_TYPE codes into labels and shades the rows. ListView1_Click
' reads the selected ROWID, queries l_configcheck through Lc_Business and, based on CHECK_TYPE,
' sets the option buttons and enables or shows the matching group boxes. It then copies the flag
' columns into check boxes and the form-level S1–S6 fields, and sets tmpROWID and tmpUpdate as
' shared form state. ListView2 collects relation pairs for check type 5, and cboMtable2 stays
' locked while ListView2 holds any entry.
Partial Public Class frmCheckConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row gives columns ROWID, M_TABLE, M_FIELD, type label, ERROR_CODE, ERROR_DESC and ROWID
    ''' again, and DBNull becomes an empty string. Any exception, such as a missing column, is shown
    ''' in an "Error002" message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Try

            Dim drow As DataRow
            Dim Lvi As ListViewItem

            Dim psStr As String() = Nothing
            Dim ps_ID As String = ""

            ' Clearing first makes a reload replace the list instead of appending to it.
            ' BeginUpdate holds repainting until EndUpdate after the loop.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)

                If Not IsDBNull(drow.Item("ROWID")) Then
                    Lvi = ListView1.Items.Add(CType(drow.Item("ROWID"), Object))
                Else
                    Lvi = ListView1.Items.Add("")
                End If

                If Not IsDBNull(drow.Item("M_TABLE")) Then
                    Lvi.SubItems.Add(CType(drow.Item("M_TABLE"), Object))
                Else
                    Lvi.SubItems.Add("")
                End If

                If Not IsDBNull(drow.Item("M_FIELD")) Then
                    Lvi.SubItems.Add(CType(drow.Item("M_FIELD"), Object))
                Else
                    Lvi.SubItems.Add("")
                End If

                ' Codes "1" to "5" become labels, with "3" shown as SQL. A code outside that range
                ' adds no subitem, so that row's later values move one column left, for example
                ' ERROR_CODE appearing under the type column.
                If Not IsDBNull(drow.Item("CHECK_TYPE")) Then
                    If CType(drow.Item("CHECK_TYPE"), Object) = "1" Then
                        Lvi.SubItems.Add("ตรวจโครงสร้าง")
                    ElseIf CType(drow.Item("CHECK_TYPE"), Object) = "2" Then
                        Lvi.SubItems.Add("ประมวลผล")
                    ElseIf CType(drow.Item("CHECK_TYPE"), Object) = "3" Then
                        Lvi.SubItems.Add("SQL")
                    ElseIf CType(drow.Item("CHECK_TYPE"), Object) = "4" Then
                        Lvi.SubItems.Add("ตรวจซ้ำซ้อน")
                    ElseIf CType(drow.Item("CHECK_TYPE"), Object) = "5" Then
                        Lvi.SubItems.Add("ความสัมพันธ์")
                    End If
                Else
                    Lvi.SubItems.Add("")
                End If

                If Not IsDBNull(drow.Item("ERROR_CODE")) Then
                    Lvi.SubItems.Add(CType(drow.Item("ERROR_CODE"), Object))
                Else
                    Lvi.SubItems.Add("")
                End If

                If Not IsDBNull(drow.Item("ERROR_DESC")) Then
                    Lvi.SubItems.Add(CType(drow.Item("ERROR_DESC"), Object))
                Else
                    Lvi.SubItems.Add("")
                End If

                ' ROWID is kept twice: as the item text, which ListView1_Click reads through
                ' SubItems(0).Text, and as the last column.
                If Not IsDBNull(drow.Item("ROWID")) Then
                    Lvi.SubItems.Add(CType(drow.Item("ROWID"), Object))
                Else
                    Lvi.SubItems.Add("")
                End If

                ' Items at even indexes are striped: index 0 is MintCream, index 1 stays default,
                ' index 2 is MintCream again.
                If Lvi.Index Mod 2 = 0 Then
                    Lvi.BackColor = Color.MintCream
                End If

                ' This runs after the striping, so a STATUS "0" row is always pink even at an even
                ' index. ListView1_Click shows the same status as a checked chkCancle.
                If drow.Item("STATUS") = "0" Then
                    Lvi.BackColor = Color.LightPink
                End If

            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The selected table value gets an "m_" prefix, so selecting "abc" asks for the columns of
    ''' "m_abc". Their FIELD values then fill cboMFiles2, with the first one selected. If no columns
    ''' come back, cboMFiles2 keeps its earlier list.
    ''' </summary>
    Private Sub cboMtable2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMtable2.SelectionChangeCommitted
        Dim ds2 As DataSet

        ds2 = Lc_Business.SHOW_TABLE_COLUMN("m_" & cboMtable2.SelectedValue)
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboMFiles2
                .DataSource = ds2.Tables(0)
                .DisplayMember = "FIELD"
                .ValueMember = "FIELD"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Appends one relation pair to ListView2: an empty item text, then the values from cboFiles,
    ''' cboFields, cboMtable2 and cboMFiles2. There is no duplicate check, so the same pair can be
    ''' added twice.
    ''' </summary>
    Private Sub cmdAddType5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddType5.Click

        Dim lvi As New ListViewItem

        ' Lets each subitem carry its own style instead of the item's.
        lvi.UseItemStyleForSubItems = False
        lvi.Text = ""
        lvi.SubItems.Add(CType(cboFiles.SelectedValue, Object))
        lvi.SubItems.Add(CType(cboFields.SelectedValue, Object))
        lvi.SubItems.Add(CType(cboMtable2.SelectedValue, Object))
        lvi.SubItems.Add(CType(cboMFiles2.SelectedValue, Object))

        ListView2.Items.Add(lvi)


        ' Locking cboMtable2 after the first add keeps every pair in ListView2 tied to one related
        ' table. cmdListView3Del_Click unlocks it once the list is empty.
        If ListView2.Items.Count > 0 Then
            cboMtable2.Enabled = False
        End If

    End Sub

    Private Sub cmdListView3Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListView3Del.Click
        Dim i As Integer

        ' Walking backwards keeps RemoveAt from shifting items not yet visited. With items 0–3 and
        ' items 1 and 2 selected, removing 2 and then 1 leaves 0 and 3 intact.
        For i = ListView2.Items.Count - 1 To 0 Step -1
            If ListView2.Items(i).Selected = True Then
                ListView2.Items.RemoveAt(i)
            End If
        Next

        If ListView2.Items.Count = 0 Then
            cboMtable2.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the description box, forming the chain txtErrorCode → txtErrorCodeDesc
    ''' → txtErrorCodeRemark. Exceptions are ignored.
    ''' </summary>
    Private Sub txtErrorCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtErrorCode.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtErrorCodeDesc.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Next step of the Enter chain, moving focus to txtErrorCodeRemark.
    ''' </summary>
    Private Sub txtErrorCodeDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtErrorCodeDesc.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtErrorCodeRemark.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking the box loads the columns of "m_" plus the cboFiles value into cboFields2, shows
    ''' Panel1 and defaults to optField2_1. Unchecking unbinds cboFields2, hides the panel, clears
    ''' txtField2Data and resets the option to optField2_1.
    ''' </summary>
    Private Sub chkHAVE_FIELD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHAVE_FIELD.Click
        If chkHAVE_FIELD.Checked = True Then
            Dim ds2 As DataSet

            ds2 = Lc_Business.SHOW_TABLE_COLUMN("m_" & cboFiles.SelectedValue)
            If ds2.Tables(0).Rows.Count > 0 Then
                With cboFields2
                    .DataSource = ds2.Tables(0)
                    .DisplayMember = "FIELD"
                    .ValueMember = "FIELD"
                    .SelectedIndex = 0
                End With
            End If
            Panel1.Visible = True
            optField2_1.Checked = True
        Else
            cboFields2.DataSource = Nothing
            Panel1.Visible = False
            txtField2Data.Text = ""
            optField2_1.Checked = True
        End If

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim ds As DataSet
        Dim ds2 As DataSet
        ' The loop leaves tmpROWID holding the last selected item's text, which is the clicked row
        ' under single selection. With nothing selected, tmpROWID keeps its earlier value.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim Lvi As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = Lvi.SubItems(0).Text
        Next
        ' Marks the form as editing an existing record.
        tmpUpdate = True
        ' Backslashes are doubled and then single quotes are doubled before the ROWID goes inside
        ' the quoted WHERE value, so a'b becomes a''b.
        ds = Lc_Business.SELECT_TABLE("*", "l_configcheck", " WHERE ROWID = '" & Replace(Replace(tmpROWID, "\", "\\"), "'", "''") & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            ' Hidden while the fields load and shown again near the end, where it is set from
            ' STATUS.
            chkCancle.Visible = False

            cboFiles.SelectedValue = CType(ds.Tables(0).Rows(0).Item("M_TABLE"), Object)
            cboFields.SelectedValue = CType(ds.Tables(0).Rows(0).Item("M_FIELD"), Object)

            ' Each check type uses its own controls. Type 1 enables GroupBox2, type 2 enables
            ' GroupBox3, type 3 shows GroupBox4, type 4 shows GroupBox6, and type 5 enables
            ' GroupBox3 and shows GroupBox5.
            If CType(ds.Tables(0).Rows(0).Item("CHECK_TYPE"), Object) = "1" Then
                optCheckType1.Checked = True
                GroupBox2.Enabled = True
                GroupBox3.Enabled = False
                GroupBox4.Visible = False
                GroupBox5.Visible = False
                GroupBox6.Visible = False
            ElseIf CType(ds.Tables(0).Rows(0).Item("CHECK_TYPE"), Object) = "2" Then
                optCheckType2.Checked = True
                GroupBox2.Enabled = False
                GroupBox3.Enabled = True
                GroupBox4.Visible = False
                GroupBox5.Visible = False
                GroupBox6.Visible = False

                cboL_table.SelectedValue = CType(ds.Tables(0).Rows(0).Item("P_TABLE"), Object)
                ' P_TABLE is lowercased and passed without the "m_" prefix that the other column
                ' lookups add.
                ds2 = Lc_Business.SHOW_TABLE_COLUMN(ds.Tables(0).Rows(0).Item("P_TABLE").ToString.ToLower)
                If ds2.Tables(0).Rows.Count > 0 Then
                    With cboL_Field
                        .DataSource = ds2.Tables(0)
                        .DisplayMember = "FIELD"
                        .ValueMember = "FIELD"
                        .SelectedIndex = 0
                    End With
                End If
                ' Applied after the binding so the stored P_FIELD replaces the default selection
                ' at index 0.
                cboL_Field.SelectedValue = CType(ds.Tables(0).Rows(0).Item("P_FIELD"), Object)
            ElseIf CType(ds.Tables(0).Rows(0).Item("CHECK_TYPE"), Object) = "3" Then
                optCheckType3.Checked = True
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Visible = True
                GroupBox5.Visible = False
                GroupBox6.Visible = False
                txtSQL.Text = ds.Tables(0).Rows(0).Item("SQL_STM").ToString.Replace("'", "\'")
            ElseIf CType(ds.Tables(0).Rows(0).Item("CHECK_TYPE"), Object) = "4" Then
                optCheckType4.Checked = True
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Visible = False
                GroupBox5.Visible = False
                GroupBox6.Visible = True
                ds2 = Lc_Business.SHOW_TABLE_COLUMN("m_" & cboFiles.SelectedValue)
                If ds2.Tables(0).Rows.Count > 0 Then
                    With cboFieldDup
                        .DataSource = ds2.Tables(0)
                        .DisplayMember = "FIELD"
                        .ValueMember = "FIELD"
                        .SelectedIndex = 0
                    End With
                End If
            ElseIf CType(ds.Tables(0).Rows(0).Item("CHECK_TYPE"), Object) = "5" Then
                optCheckType5.Checked = True
                GroupBox2.Enabled = False
                GroupBox3.Enabled = True
                GroupBox4.Visible = False
                GroupBox5.Visible = True
                GroupBox6.Visible = False
                ' cboMtable2 lists the l_table43 tables except the one in cboFiles, and then
                ' selects the stored S5_TABLE. The cboFiles value is placed directly inside the
                ' quotes.
                ds2 = Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " WHERE M_TABLE <> '" & cboFiles.SelectedValue & "' ORDER BY M_TABLE")
                If ds2.Tables(0).Rows.Count > 0 Then
                    With cboMtable2
                        .DataSource = ds2.Tables(0)
                        .DisplayMember = "M_TABLE"
                        .ValueMember = "M_TABLE"
                        .SelectedValue = CType(ds.Tables(0).Rows(0).Item("S5_TABLE"), Object)
                    End With
                End If
                Dim ds3 As DataSet
                ' The column lookup depends on the S5_TABLE selection made just above, so this
                ' order must be kept.
                ds3 = Lc_Business.SHOW_TABLE_COLUMN("m_" & cboMtable2.SelectedValue.ToString.ToLower)
                If ds3.Tables(0).Rows.Count > 0 Then
                    With cboMFiles2
                        .DataSource = ds3.Tables(0)
                        .DisplayMember = "FIELD"
                        .ValueMember = "FIELD"
                        .SelectedValue = CType(ds.Tables(0).Rows(0).Item("S5_FIELD"), Object)
                    End With
                End If

                ' Relation rows for the same ROWID come from l_configcheck2 and go to
                ' DisplayData2.
                ds3 = Lc_Business.SELECT_TABLE("*", "l_configcheck2", " WHERE ROWID = '" & Replace(Replace(tmpROWID, "\", "\\"), "'", "''") & "'")
                DisplayData2(ds3)

                txtS5_EXT.Text = CType(ds.Tables(0).Rows(0).Item("S5_EXT"), Object)

            End If

            txtErrorCode.Text = CType(ds.Tables(0).Rows(0).Item("ERROR_CODE"), Object)
            txtErrorCodeDesc.Text = CType(ds.Tables(0).Rows(0).Item("ERROR_DESC"), Object)
            txtErrorCodeRemark.Text = CType(ds.Tables(0).Rows(0).Item("ERROR_REMARK"), Object)
            ' Flag columns are treated as on only when the value is "1"; any other value unchecks
            ' the box.
            If CType(ds.Tables(0).Rows(0).Item("HAVE_DATA"), Object) = "1" Then
                chkHAVE_DATA.Checked = True
            Else
                chkHAVE_DATA.Checked = False
            End If

            If CType(ds.Tables(0).Rows(0).Item("HAVE_FIELD"), Object) = "1" Then
                chkHAVE_FIELD.Checked = True

                ' Reloads the column list so the stored FIELD_RELATE can then be selected.
                ds2 = Lc_Business.SHOW_TABLE_COLUMN("m_" & cboFiles.SelectedValue)
                If ds.Tables(0).Rows.Count > 0 Then
                    With cboFields2
                        .DataSource = ds2.Tables(0)
                        .DisplayMember = "FIELD"
                        .ValueMember = "FIELD"
                        .SelectedIndex = 0
                    End With
                End If
                cboFields2.SelectedValue = CType(ds.Tables(0).Rows(0).Item("FIELD_RELATE"), Object)
                Panel1.Visible = True

                ' FIELD_RELATE_ALL "1" selects optField2_1 with an empty txtField2Data. Any other
                ' value selects optField2_2 and shows FIELD_RELATE_DATA.
                If CType(ds.Tables(0).Rows(0).Item("FIELD_RELATE_ALL"), Object) = "1" Then
                    optField2_1.Checked = True
                    txtField2Data.Text = ""
                Else
                    optField2_2.Checked = True
                    txtField2Data.Text = CType(ds.Tables(0).Rows(0).Item("FIELD_RELATE_DATA"), Object)
                End If

            Else
                chkHAVE_FIELD.Checked = False
                cboFields2.DataSource = Nothing
                Panel1.Visible = False
            End If

            ' S1 through S6 are mirrored both into their check boxes and into form-level string
            ' fields as "1" or "0". S1 and S3 also fill their data text boxes.
            If CType(ds.Tables(0).Rows(0).Item("S1"), Object) = "1" Then
                chkS1.Checked = True
                txtS1.Text = CType(ds.Tables(0).Rows(0).Item("S1_DATA"), Object)
                S1 = "1"
            Else
                chkS1.Checked = False
                txtS1.Text = ""
                S1 = "0"
            End If

            If CType(ds.Tables(0).Rows(0).Item("S2"), Object) = "1" Then
                chkS2.Checked = True
                S2 = "1"
            Else
                chkS2.Checked = False
                S2 = "0"
            End If

            If CType(ds.Tables(0).Rows(0).Item("S3"), Object) = "1" Then
                chkS3.Checked = True
                txtS3.Text = CType(ds.Tables(0).Rows(0).Item("S3_DATA"), Object)
                S3 = "1"
            Else
                chkS3.Checked = False
                txtS3.Text = ""
                S3 = "0"
            End If

            If CType(ds.Tables(0).Rows(0).Item("S4"), Object) = "1" Then
                chkS4.Checked = True
                S4 = "1"
            Else
                chkS4.Checked = False
                S4 = "0"
            End If

            If CType(ds.Tables(0).Rows(0).Item("S5"), Object) = "1" Then
                chkS5.Checked = True
                S5 = "1"
            Else
                chkS5.Checked = False
                S4 = "0"
            End If

            ' When S6 is off, txtDECIMAL is reset to "0" rather than left empty.
            If CType(ds.Tables(0).Rows(0).Item("S6"), Object) = "1" Then
                chkS6.Checked = True
                txtDECIMAL.Text = CType(ds.Tables(0).Rows(0).Item("S6_DATA"), Object)
                S6 = "1"
            Else
                chkS6.Checked = False
                txtDECIMAL.Text = "0"
                S6 = "0"
            End If

            ' S_TODAY and S_ZERO drive chkS7 and chkMoreZero, using the same "1" test.
            If CType(ds.Tables(0).Rows(0).Item("S_TODAY"), Object) = "1" Then
                chkS7.Checked = True
                S5 = "1"
            Else
                chkS7.Checked = False
                S4 = "0"
            End If

            If CType(ds.Tables(0).Rows(0).Item("S_ZERO"), Object) = "1" Then
                chkMoreZero.Checked = True
                S5 = "1"
            Else
                chkMoreZero.Checked = False
                S4 = "0"
            End If

            ' This runs for every check type after the type-specific branch, so txtSQL ends up
            ' showing SQL_STM exactly as stored. Both txtExt92 and txtFieldDup show P_EXT.
            txtSQL.Text = CType(ds.Tables(0).Rows(0).Item("SQL_STM"), Object)
            txtExt92.Text = CType(ds.Tables(0).Rows(0).Item("P_EXT"), Object)

            txtFieldDup.Text = CType(ds.Tables(0).Rows(0).Item("P_EXT"), Object)

            chkCancle.Visible = True
            ' STATUS "0", the state DisplayData shows in pink, appears as a checked chkCancle.
            If CType(ds.Tables(0).Rows(0).Item("STATUS"), Object) = "0" Then
                chkCancle.Checked = True
            Else
                chkCancle.Checked = False
            End If

        End If

    End Sub

End Class
