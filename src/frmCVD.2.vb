' Sets up the assessment form and finds one person in m_person by PID, HN, CID or name, leaving
' out rows whose STATUS_AF is '8'. Every lookup follows the same pattern. Exactly one match stores
' that row's CID in tmpCID and then calls SearchData. Several matches show an error, and no match
' shows a warning and either clears the form or offers to add the person. Load fills the provider
' combo, focuses the search box chosen by vPSEARCH and, when cvdPID is preset, runs the PID lookup
' at once. State passes through shared variables such as tmpCID, tmpEnter, tmpAdd, vName, vLname
' and pPID, which is read after the name-search dialog closes.
Option Strict Off
Option Explicit On
Imports MySql.Data.MySqlClient
Partial Public Class frmCVD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F12 works as a shortcut for the new-service button by calling its click handler directly,
    ''' with the button as sender.
    ''' </summary>
    Private Sub frmCVD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F12
                cmdNewService_Click(cmdNewService, New System.EventArgs())

        End Select

    End Sub
    Private Sub frmCVD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The add, save and delete buttons start disabled and Label24 starts empty before any
        ' person is loaded.
        cmdAdd.Enabled = False : cmdSave.Enabled = False : cmdDel.Enabled = False : Label24.Text = ""
        With Me.ListView1
            ' The ROWID column has width 0, so it is hidden on screen but each item can still
            ' carry a row key in its first column.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("เบาหวาน", 80, HorizontalAlignment.Center)
            .Columns.Add("บุหรี่", 80, HorizontalAlignment.Center)
            .Columns.Add("cholesterol", 100, HorizontalAlignment.Center)
            .Columns.Add("SBP", 80, HorizontalAlignment.Center)
            .Columns.Add("ตวามเสี่ยง", 80, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 150, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim dt As DataSet
        ' Lists active providers (STATUS '1') sorted by NAME. The display text is code, " : ",
        ' prefix, name, a space and surname, so provider P01 shows as "P01 : prefixName Surname".
        ' IFNULL stops a missing prefix from turning the whole MySQL CONCAT into NULL.
        dt = LC_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' The combo is bound only when at least one provider row comes back; with none it stays
        ' unbound.
        If dt.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dt.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If

        ' A non-empty vPROVIDER_ID preselects the provider in both the textbox and the combo,
        ' replacing the SelectedValue set just above.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If

        ' vPSEARCH chooses which search box gets focus: "1" PID, "2" HN, "3" CID, "4" name. Any
        ' other value leaves the default focus.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' When the caller supplies cvdPID, the home-search button is disabled and the PID lookup
        ' from txtPID_KeyDown runs straight away, without waiting for Enter.
        If cvdPID <> "" Then
            cmdSearhFromHome.Enabled = False
            txtPID.Text = cvdPID
            ' EscapeString escapes quotes in the PID so it stays inside the quoted SQL literal.
            Dim dt1 As DataSet = LC_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            ' Only an exact single match loads data, because tmpCID must be set before SearchData
            ' runs.
            If dt1.Tables(0).Rows.Count = 1 Then
                tmpCID = dt1.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf dt1.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call ClearData()
            End If
        Else

        End If

    End Sub
    ''' <summary>
    ''' Enter with a PID runs the lookup. Enter on an empty box moves focus to HN, so repeated Enter
    ''' walks PID, HN, CID and then name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    Dim dt As DataSet = LC_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If dt.Tables(0).Rows.Count = 1 Then
                        tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf dt.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            ' Any exception from the query or from SearchData is shown in a message box instead of
            ' escaping the key handler.
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the PID search but matches the HN column. An empty box passes focus on to CID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim dt As DataSet = LC_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If dt.Tables(0).Rows.Count = 1 Then
                        tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf dt.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' tmpEnter is set first so that the Leave handler, which fires when focus moves on, does not
    ''' repeat this lookup.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                ' The CID box may contain underscore placeholders and spaces, so both are
                ' stripped; "1 2345_____" becomes "12345", and a box holding only those characters
                ' counts as empty.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' Only the CID column is fetched. The stripped digits go through Encode before
                    ' escaping, so the match is made against the stored form of CID, and tmpCID
                    ' then holds that stored value.
                    Dim dt As DataSet = LC_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If dt.Tables(0).Rows.Count = 1 Then
                        tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                        Call SearchData()
                    ElseIf dt.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' With no match, the user chooses whether to add a person. Yes clears the
                        ' form, sets tmpAdd and opens frmPersonAdd modally; No returns without
                        ' changes.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpdata As String = ""
                            tmpdata = txtCID.Text
                            Call ClearData()
                            tmpAdd = True
                            Dim frm = New frmPersonAdd()
                            frm.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Repeats the CID lookup for users who tab away instead of pressing Enter. It is skipped while
    ''' tmpEnter is True because the Enter handler has already searched.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If Me.txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                Dim dt As DataSet = LC_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If dt.Tables(0).Rows.Count = 1 Then
                    tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf dt.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' Same add-person prompt as the Enter path, so the outcome does not depend on
                    ' how the user left the box.
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim tmpdata As String = ""
                        tmpdata = txtCID.Text
                        Call ClearData()
                        tmpAdd = True
                        Dim frm = New frmPersonAdd()
                        frm.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The name search runs only when the PID and CID boxes are empty and SearchForm is empty, so a
    ''' typed identifier takes priority over a name.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName passes the typed name to frmNameSearch. ShowDialog blocks, so
                        ' vName stays set while the dialog is open and is cleared once it closes.
                        vName = txtName.Text : Dim frm = New frmNameSearch() : frm.ShowDialog() : vName = ""
                        ' An empty pPID after the dialog means no person was picked, and nothing
                        ' more happens.
                        If pPID <> "" Then
                            ' The picked PID is looked up again with the same STATUS_AF filter,
                            ' and the usual one, many or none rules apply.
                            Dim dt As DataSet = LC_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If dt.Tables(0).Rows.Count = 1 Then
                                tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()
                            ElseIf dt.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Surname search with the same guards as the name search. Both vLname and vName are set before
    ''' frmNameSearch opens, and vLname is cleared afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm = New frmNameSearch() : frm.ShowDialog() : vLname = ""
                        If pPID <> "" Then
                            Dim dt As DataSet = LC_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If dt.Tables(0).Rows.Count = 1 Then
                                tmpCID = dt.Tables(0).Rows(0).Item("CID").ToString
                                Call SearchData()
                            ElseIf dt.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' pPID is cleared so that a later search does not reuse an old pick. The
                        ' Exit Sub branches above return before reaching this line.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
