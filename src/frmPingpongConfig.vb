' Edits the screening thresholds kept in table l_pingpong_config, one row per TYPE value "1" to
' "7" chosen by seven radio buttons. Loading the form and clicking any radio button run ShowData,
' which reads the row for the checked type and fills four check boxes, eight combo boxes, eight
' numeric text boxes and the ListView of diagnosis codes. Save checks only the groups whose check
' box is ticked and normalizes their numbers in place. It then joins the ListView codes into one
' comma-separated string and passes a SET list and a TYPE filter to Updatem_table. Add and Delete
' change the ListView only in memory, so those edits reach the database only on Save.
Imports MySql.Data.MySqlClient

Public Class frmPingpongConfig

    ''' <summary>
    ''' The columns must exist before ShowData runs, because LoadValidateResult adds items that each
    ''' carry a description subitem in the second column.
    ''' </summary>
    Private Sub frmPingpongConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ''Setup Listview
        With ListView1
            .Columns.Add("รหัสโรค", 80, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 400, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        ' ShowData takes the type from whichever radio button is checked at this moment, so the
        ' first row shown depends on the designer's default selection.
        Call ShowData()

    End Sub

    ''' <summary>
    ''' Escapes characters that would otherwise end the single-quoted literals built by string
    ''' concatenation in cmdSave_Click.
    ''' </summary>
    Private Function SqlText(value As String) As String
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Stops unless at least one of the four groups is ticked. It then checks each ticked group,
    ''' stopping at the first bad field with focus on it, and finally writes every field of the
    ''' current type's row.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ''กำหนดวัดถุประสงค์
        If chk1.Checked = False And chk2.Checked = False And _
            chk3.Checked = False And chk4.Checked = False Then
            MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ''TYPE
        Dim TYPE As String = ""
        ' The first checked button wins and the mapping must match ShowData's. If none is checked,
        ' TYPE stays empty and the update filter becomes TYPE = ''.
        If RadioButton1.Checked = True Then
            TYPE = "1"
        ElseIf RadioButton2.Checked = True Then
            TYPE = "2"
        ElseIf RadioButton3.Checked = True Then
            TYPE = "3"
        ElseIf RadioButton4.Checked = True Then
            TYPE = "4"
        ElseIf RadioButton5.Checked = True Then
            TYPE = "5"
        ElseIf RadioButton6.Checked = True Then
            TYPE = "6"
        ElseIf RadioButton7.Checked = True Then
            TYPE = "7"
        End If

        ''1. ความดันโลหิต
        Dim CHECK1 As String = ""
        Dim CHECK2 As String = ""
        Dim CHECK3 As String = ""
        Dim CHECK4 As String = ""
        ' In the blood-pressure group cboS1 and cboS3 are required with txtSBP1 and txtDBP1. cboS2
        ' and cboS4 are optional, and each makes its second value box mandatory only when it has
        ' text.
        If chk1.Checked = True Then
            CHECK1 = "1"
            If cboS1.Text = "" Then
                MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.cboS1.Focus()
                Exit Sub
            End If

            Try
                ' CInt throws on empty or non-numeric text, which lands in the Catch. A valid
                ' value is rounded to a whole number and written back, so "120.6" becomes "121".
                ' Boxes already rewritten stay changed even if a later check aborts the save.
                txtSBP1.Text = CInt(txtSBP1.Text).ToString("##0")
            Catch ex As Exception
                MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSBP1.Select()
                Exit Sub
            End Try

            ' When this combo is empty, txtSBP2 is neither checked nor reformatted and is saved
            ' exactly as typed.
            If Not (cboS2.Text = "") Then
                Try
                    txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP2.Select()
                    Exit Sub
                End Try
            End If

            If cboS3.Text = "" Then
                MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.cboS3.Focus()
                Exit Sub
            End If

            Try
                txtDBP1.Text = CInt(txtDBP1.Text).ToString("##0")
            Catch ex As Exception
                MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP1.Select()
                Exit Sub
            End Try

            If Not (cboS4.Text = "") Then
                Try
                    txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP2.Select()
                    Exit Sub
                End Try
            End If
        End If


        ''2. FBS
        If chk2.Checked = True Then
            CHECK2 = "1"
            If cboS5.Text = "" Then
                MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.cboS5.Focus()
                Exit Sub
            End If
            Try
                ' CInt drops the fraction before the "#0.00" format is applied, so "126.4" becomes
                ' 126 and shows as "126.00". "6.5" becomes "6.00", because CInt rounds halves to
                ' the even number.
                txtFBS1.Text = CInt(txtFBS1.Text).ToString("#0.00")
            Catch ex As Exception
                MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtFBS1.Select()
                Exit Sub
            End Try

            If Not (cboS6.Text = "") Then
                Try
                    txtFBS2.Text = CInt(txtFBS2.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtFBS2.Select()
                    Exit Sub
                End Try
            End If
        End If

        ''3. HbA1C
        If chk3.Checked = True Then
            CHECK3 = "1"
            If cboS7.Text = "" Then
                MessageBox.Show("กำหนดเงื่อนไขก่อน!!!", vProgram, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.cboS7.Focus()
                Exit Sub
            End If

            Try
                ' Same rounding as FBS: "7.4" is stored as "7.00".
                txtHbA1C1.Text = CInt(txtHbA1C1.Text).ToString("#0.00")
            Catch ex As Exception
                MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHbA1C1.Select()
                Exit Sub
            End Try

            If Not (cboS8.Text = "") Then
                Try
                    txtHbA1C2.Text = CInt(txtHbA1C2.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("กำหนดเงื่อนไขไม่ถูกต้อง!!!", vProgram, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHbA1C2.Select()
                    Exit Sub
                End Try
            End If
        End If

        ''4. โรคแทรกซ้อน
        Dim DIAGCODE As String = ""
        ' DIAGCODE stays empty when the group is unticked, so the stored list is blanked on save
        ' even if the ListView still holds codes.
        If chk4.Checked = True Then
            CHECK4 = "1"
            ' Joins the first-column codes with commas and no spaces. Items E11 and I10 give
            ' "E11,I10", which LoadValidateResult splits back into the same two items.
            For index As Integer = 0 To ListView1.Items.Count - 1
                ''ตรวจสอบ
                If index = 0 Then
                    DIAGCODE = Me.ListView1.Items(index).SubItems(0).Text
                Else
                    DIAGCODE = DIAGCODE & "," & Me.ListView1.Items(index).SubItems(0).Text
                End If
            Next   ''Next index
        End If

        ''UPDATE m_table
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_pingpong_config", "CHECK1 = '" & CHECK1 & "', S1 = '" & SqlText(cboS1.Text) & _
                                        "',SBP1 = '" & SqlText(txtSBP1.Text) & "' , S2 = '" & SqlText(cboS3.Text) & "', SBP2 = '" & SqlText(txtSBP2.Text) & _
                                        "', S3 = '" & SqlText(cboS2.Text) & "', DBP1 = '" & SqlText(txtDBP1.Text) & "',S4 = '" & SqlText(cboS4.Text) & _
                                        "',DBP2 = '" & SqlText(txtDBP2.Text) & "', CHECK2 = '" & CHECK2 & "', S5 = '" & SqlText(cboS5.Text) & "', FBS1 = '" & SqlText(txtFBS1.Text) & _
                                        "',S6 = '" & SqlText(cboS6.Text) & "',FBS2 = '" & SqlText(txtFBS2.Text) & "', CHECK3 = '" & CHECK3 & "', S7 = '" & SqlText(cboS7.Text) & _
                                        "', HBA1C1 = '" & SqlText(txtHbA1C1.Text) & "',S8 = '" & SqlText(cboS8.Text) & "',HBA1C2 = '" & SqlText(txtHbA1C2.Text) & _
                                        "', CHECK4 = '" & CHECK4 & "', DIAGCODE = '" & SqlText(DIAGCODE) & "'", "TYPE = '" & TYPE & "'")

        ' Shown once the update call returns. The SET list saves every field, including fields of
        ' unticked groups that were never checked. It writes cboS3 into S2 and cboS2 into S3, the
        ' same crossing that ShowData reverses.
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Reloads the controls from the row matching the checked radio button. Only the first returned
    ''' row is used.
    ''' </summary>
    Private Sub ShowData()
        Dim TYPE As String = ""
        If RadioButton1.Checked = True Then
            TYPE = "1"
        ElseIf RadioButton2.Checked = True Then
            TYPE = "2"
        ElseIf RadioButton3.Checked = True Then
            TYPE = "3"
        ElseIf RadioButton4.Checked = True Then
            TYPE = "4"
        ElseIf RadioButton5.Checked = True Then
            TYPE = "5"
        ElseIf RadioButton6.Checked = True Then
            TYPE = "6"
        ElseIf RadioButton7.Checked = True Then
            TYPE = "7"
        End If

        ' When no row matches, nothing below runs, so the controls keep whatever the previously
        ' shown type left in them.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '" & TYPE & "'")
        If dt.Tables(0).Rows.Count > 0 Then
            ''CHECK1
            If IsDBNull(dt.Tables(0).Rows(0)("CHECK1")) = False Then
                ' The column value is compared to "1" through late binding. Any other value, like
                ' a DBNull, unticks the box.
                If dt.Tables(0).Rows(0)("CHECK1") = "1" Then
                    chk1.Checked = True
                Else
                    chk1.Checked = False
                End If
            Else
                chk1.Checked = False
            End If

            ''CHECK2
            If IsDBNull(dt.Tables(0).Rows(0)("CHECK2")) = False Then
                If dt.Tables(0).Rows(0)("CHECK2") = "1" Then
                    chk2.Checked = True
                Else
                    chk2.Checked = False
                End If
            Else
                chk2.Checked = False
            End If

            ''CHECK3
            If IsDBNull(dt.Tables(0).Rows(0)("CHECK3")) = False Then
                If dt.Tables(0).Rows(0)("CHECK3") = "1" Then
                    chk3.Checked = True
                Else
                    chk3.Checked = False
                End If
            Else
                chk3.Checked = False
            End If

            ''CHECK4
            If IsDBNull(dt.Tables(0).Rows(0)("CHECK4")) = False Then
                If dt.Tables(0).Rows(0)("CHECK4") = "1" Then
                    chk4.Checked = True
                Else
                    chk4.Checked = False
                End If
            Else
                chk4.Checked = False
            End If

            ''S1
            If IsDBNull(dt.Tables(0).Rows(0)("S1")) = False Then
                cboS1.Text = dt.Tables(0).Rows(0)("S1").ToString
            Else
                cboS1.Text = ""
            End If

            ''SBP1
            If IsDBNull(dt.Tables(0).Rows(0)("SBP1")) = False Then
                txtSBP1.Text = dt.Tables(0).Rows(0)("SBP1").ToString
            Else
                txtSBP1.Text = ""
            End If

            ''S2
            If IsDBNull(dt.Tables(0).Rows(0)("S2")) = False Then
                ' Column S2 fills cboS3 and column S3 fills cboS2, mirroring the save. Both sides
                ' must change together to keep the round trip intact.
                cboS3.Text = dt.Tables(0).Rows(0)("S2").ToString
            Else
                cboS3.Text = ""
            End If

            ''DBP1
            If IsDBNull(dt.Tables(0).Rows(0)("DBP1")) = False Then
                txtDBP1.Text = dt.Tables(0).Rows(0)("DBP1").ToString
            Else
                txtDBP1.Text = ""
            End If

            ''S3
            If IsDBNull(dt.Tables(0).Rows(0)("S3")) = False Then
                cboS2.Text = dt.Tables(0).Rows(0)("S3").ToString
            Else
                cboS2.Text = ""
            End If

            ''SBP2
            If IsDBNull(dt.Tables(0).Rows(0)("SBP2")) = False Then
                txtSBP2.Text = dt.Tables(0).Rows(0)("SBP2").ToString
            Else
                txtSBP2.Text = ""
            End If

            ''S4
            If IsDBNull(dt.Tables(0).Rows(0)("S4")) = False Then
                cboS4.Text = dt.Tables(0).Rows(0)("S4").ToString
            Else
                cboS4.Text = ""
            End If

            ''DBP2
            If IsDBNull(dt.Tables(0).Rows(0)("DBP2")) = False Then
                txtDBP2.Text = dt.Tables(0).Rows(0)("DBP2").ToString
            Else
                txtDBP2.Text = ""
            End If

            ''S5
            If IsDBNull(dt.Tables(0).Rows(0)("S5")) = False Then
                cboS5.Text = dt.Tables(0).Rows(0)("S5").ToString
            Else
                cboS5.Text = ""
            End If

            ''FBS1
            If IsDBNull(dt.Tables(0).Rows(0)("FBS1")) = False Then
                txtFBS1.Text = dt.Tables(0).Rows(0)("FBS1").ToString
            Else
                txtFBS1.Text = ""
            End If

            ''S6
            If IsDBNull(dt.Tables(0).Rows(0)("S6")) = False Then
                cboS6.Text = dt.Tables(0).Rows(0)("S6").ToString
            Else
                cboS6.Text = ""
            End If

            ''FBS2
            If IsDBNull(dt.Tables(0).Rows(0)("FBS2")) = False Then
                txtFBS2.Text = dt.Tables(0).Rows(0)("FBS2").ToString
            Else
                txtFBS2.Text = ""
            End If

            ''S7
            If IsDBNull(dt.Tables(0).Rows(0)("S7")) = False Then
                cboS7.Text = dt.Tables(0).Rows(0)("S7").ToString
            Else
                cboS7.Text = ""
            End If

            ''HBA1C1
            If IsDBNull(dt.Tables(0).Rows(0)("HBA1C1")) = False Then
                txtHbA1C1.Text = dt.Tables(0).Rows(0)("HBA1C1").ToString
            Else
                txtHbA1C1.Text = ""
            End If

            ''S8
            If IsDBNull(dt.Tables(0).Rows(0)("S8")) = False Then
                cboS8.Text = dt.Tables(0).Rows(0)("S8").ToString
            Else
                cboS8.Text = ""
            End If

            ''HBA1C2
            If IsDBNull(dt.Tables(0).Rows(0)("HBA1C2")) = False Then
                txtHbA1C2.Text = dt.Tables(0).Rows(0)("HBA1C2").ToString
            Else
                txtHbA1C2.Text = ""
            End If

            ''DIAGCODE
            If IsDBNull(dt.Tables(0).Rows(0)("DIAGCODE")) = False Then
                ''ListView1
                Call LoadValidateResult(dt.Tables(0).Rows(0)("DIAGCODE"))
            Else
                ' A DBNull list empties the ListView. An empty string reaches LoadValidateResult,
                ' which empties it the same way.
                ListView1.Items.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the ListView from a comma-separated code string. For each code it looks up a
    ''' description with SELECT_NAME_ICD10 and the vICD10TH setting.
    ''' </summary>
    Private Sub LoadValidateResult(strVal As String)
        ' Any exception is swallowed, so a failing lookup leaves only the items added before it
        ' and shows no message.
        Try
            ListView1.Items.Clear()
            ' Leaves the just-cleared list empty rather than adding one blank item, which Split
            ' would otherwise produce from "".
            If strVal = "" Then Exit Sub
            Dim str As String = strVal
            ' Splitting keeps any spaces around codes, so " I10" would appear with its leading
            ' space and be looked up that way.
            Dim Val() As String = str.Split(",")
            For Each cond As String In Val
                ''Add Items
                Dim item As New ListViewItem
                With item
                    .UseItemStyleForSubItems = False
                    .Text = cond
                    ' Runs one lookup per stored code each time a type is loaded.
                    .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(cond, vICD10TH))
                    ListView1.Items.Add(item)
                End With
            Next
        Catch ex As Exception

        End Try
    End Sub

#Region "Radio click"
    ''' <summary>
    ''' Each button reloads the form for its own type, replacing unsaved edits of the previous type
    ''' without a prompt.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton4_Click(sender As Object, e As EventArgs) Handles RadioButton4.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton5_Click(sender As Object, e As EventArgs) Handles RadioButton5.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton6_Click(sender As Object, e As EventArgs) Handles RadioButton6.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton7_Click(sender As Object, e As EventArgs) Handles RadioButton7.Click
        Call ShowData()
    End Sub
#End Region


    ''' <summary>
    ''' Enter fills the description for the typed code and moves focus to Add. A failing lookup is
    ''' swallowed and leaves the old description text in place.
    ''' </summary>
    Private Sub txtDIAGCODE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDIAGCODE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDIAGCODE_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtDIAGCODE.Text, vICD10TH)
                Me.cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the typed code and its description to the in-memory list. The change is saved only when
    ''' Save is pressed with chk4 ticked.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ''ตรวจสอบก่อน
        For index As Integer = 0 To Me.ListView1.Items.Count - 1
            ' The comparison is exact and case-sensitive, so "e11" is not treated as a duplicate
            ' of "E11".
            If Me.ListView1.Items(index).Text = txtDIAGCODE.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtDIAGCODE.SelectAll()
                Exit Sub
            End If
        Next

        ''Add Items
        Dim item As New ListViewItem
        With item
            .UseItemStyleForSubItems = False
            .Text = Me.txtDIAGCODE.Text
            ' The description is whatever the box holds. If Enter was not pressed after typing the
            ' code, it may be empty or belong to a different code.
            .SubItems.Add(Me.txtDIAGCODE_DESC.Text)
            Me.ListView1.Items.Add(item)
        End With

        ''Check
        chk4.Checked = True
        ' chk4 was ticked just above so the next Save includes the list. The inputs are then
        ' cleared and focus returns to the code box for the next entry.
        Me.txtDIAGCODE.Text = ""
        Me.txtDIAGCODE_DESC.Text = ""
        txtDIAGCODE.Select()
    End Sub

    Private Sub cmdDiagDel_Click(sender As Object, e As EventArgs) Handles cmdDiagDel.Click
        ' Walking from the last index down means RemoveAt never shifts an item that has not been
        ' visited yet, so every selected item is removed.
        For index As Integer = Me.ListView1.Items.Count - 1 To 0 Step -1
            If Me.ListView1.Items(index).Selected = True Then Me.ListView1.Items.RemoveAt(index)
        Next   ''Next index
    End Sub
End Class
