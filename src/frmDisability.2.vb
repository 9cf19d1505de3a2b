' Lets the user find a person by PID, HN, citizen ID (CID) or name and load that person's
' disability data through SearchData. Load builds the list columns and binds the village and
' disability-type combo boxes. The form's handlers share form-level state: each successful lookup
' puts the person's stored CID into tmpCID before calling SearchData. tmpShowData is reset on
' every Enter search. tmpEnter decides whether leaving the CID box runs a second lookup. pPID,
' vName and vLname pass values to and from frmNameSearch.
Imports System.Data.SqlTypes
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.DataView
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class frmDisability
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal by doubling backslashes, then
    ''' single quotes, so O'Neil becomes O''Neil and a\b becomes a\\b. Nothing comes back unchanged
    ''' as Nothing.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmDisability_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape only hides the code pop-up list. F12 resets the form by clearing both the person
        ' fields and the disability fields.
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then ListView5.Visible = False
            Case Keys.F12
                Call ClearData()
                Call ClearDataDISABILITY()
        End Select
    End Sub

    Private Sub frmDisability_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport2.Enabled = False
        ' icdTHAI and icdTHAI2 are always opposite values, chosen from vICD10TH.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If

        Dim Rs As DataSet
        With lblErrorCode
            .Text = ""
            ListView5.Visible = False
            picPdx.Visible = False

            With ListView1
                ' ROWID and CODE_ID have width 0, so they hold row keys without being visible to
                ' the user.
                .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
                .Columns.Add("PID", 100, HorizontalAlignment.Center)
                .Columns.Add("HN", 100, HorizontalAlignment.Center)
                .Columns.Add("CID", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
                .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
                .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
                .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
                .Columns.Add("ประเภทความพิการ", 150, HorizontalAlignment.Center)
                .Columns.Add("สาเหตุความพิการ", 200, HorizontalAlignment.Left)
                .Columns.Add("วันที่ตรวจพบ", 100, HorizontalAlignment.Center)
                .Columns.Add("วันที่พิการ", 100, HorizontalAlignment.Center)
                .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
                .Columns.Add("ผู้ดูแล", 150, HorizontalAlignment.Left)
                .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True

            With ListView5
                .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
                ' Both description columns are always added so that column indexes stay the same.
                ' vICD10TH decides which one has width 0, which makes only one description
                ' language visible.
                If vICD10TH = "1" Then
                    .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                    .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                Else
                    .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                    .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                End If
            End With
            ListView5.View = View.Details
            ListView5.GridLines = True

            ' The value member TV joins the tambol ID and the village, so tambol 0101 with village
            ' 03 gives 010103. The display text shows the village followed by the tambol name.
            ' When the query returns no rows, the combo is left unbound.
            Rs = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
            If Rs.Tables(0).Rows.Count > 0 Then
                With cboVillage
                    .DataSource = Rs.Tables(0)
                    .DisplayMember = "VILLNAME"
                    .ValueMember = "TV"
                    .SelectedIndex = 0
                End With
            End If
            ' Only disability types with STATUS 1 are offered, ordered by code. Each is shown as
            ' "code : description" and keyed by the bare code.
            Rs = ClsBusiness.Lc_Business.SELECT_TABLE("DISABTYPE_CODE,CONCAT(DISABTYPE_CODE,' : ',DISABTYPE_DESC) AS DISABTYPE_DESC", "l_disabtype ", " WHERE STATUS = '1' ORDER BY DISABTYPE_CODE")
            If Rs.Tables(0).Rows.Count > 0 Then
                With cboDISABTYPE
                    .DataSource = Rs.Tables(0)
                    .DisplayMember = "DISABTYPE_DESC"
                    .ValueMember = "DISABTYPE_CODE"
                    .SelectedIndex = 0
                End With
            End If


            ' vPSEARCH picks which search box gets the first focus, from 1 (PID) to 4 (name). Any
            ' other value leaves the focus where the form puts it.
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If
            ' Delete and Save start disabled, so nothing can be saved or removed before a person
            ' is loaded.
            cmdDel.Enabled = False
            cmdSave.Enabled = False
        End With
    End Sub


    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim Rs As DataSet

        Try
            ' Only Enter starts a search. With the box empty, focus moves to HN, which chains the
            ' search boxes PID, HN, CID, name.
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text <> "" Then
                    ' Records with STATUS_AF 8 are excluded from every lookup on this form.
                    Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' A person is loaded only when exactly one record matches. Two or more matches
                    ' show an error and load nothing. No match shows a warning and clears the
                    ' person fields.
                    If Rs.Tables(0).Rows.Count = 1 Then
                        tmpCID = Rs.Tables(0).Rows(0)("CID").ToString()
                        Call SearchData()
                    ElseIf Rs.Tables(0).Rows.Count > 1 Then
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
            ' Any exception during the lookup is shown to the user in a message box instead of
            ' propagating.
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim Rs As DataSet

        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' Works the same way as the PID search. An empty HN box moves focus on to the CID
                ' box.
                If txtHN.Text <> "" Then

                    Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If Rs.Tables(0).Rows.Count = 1 Then
                        tmpCID = Rs.Tables(0).Rows(0)("CID").ToString()
                        Call SearchData()
                    ElseIf Rs.Tables(0).Rows.Count > 1 Then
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

    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim Rs As DataSet
        Dim tmpdata As String

        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' Setting tmpEnter tells txtCID_Leave to skip its own lookup, so the same CID is
                ' not searched twice when focus leaves the box.
                tmpEnter = True
                ' Underscores and spaces are stripped before the empty check and the query. Input
                ' made only of those characters counts as empty and moves focus to the name box.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The stripped input is passed through Encode before the comparison, so a
                    ' match happens only when the CID column holds that encoded form. tmpCID then
                    ' receives the stored value, not the typed one.
                    Rs = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If Rs.Tables(0).Rows.Count = 1 Then
                        tmpCID = Rs.Tables(0).Rows(0)("CID").ToString()
                        Call SearchData()
                    ElseIf Rs.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no record is found, the user can choose to add a person. Choosing
                        ' Yes clears the form, sets tmpAdd and opens frmPersonAdd modally.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            tmpdata = ""
                            tmpdata = txtCID.Text
                            Call ClearData()
                            tmpAdd = True
                            Dim newForm As New frmPersonAdd
                            newForm.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        Dim Rs As DataSet
        Dim tmpdata As String

        ' Runs the same CID lookup as the Enter handler, but only when the user left the box
        ' without pressing Enter.
        If tmpEnter = False Then
            Rs = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If Rs.Tables(0).Rows.Count = 1 Then
                tmpCID = Rs.Tables(0).Rows(0)("CID").ToString()
                Call SearchData()
            ElseIf Rs.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    tmpdata = ""
                    tmpdata = txtCID.Text
                    Call ClearData()
                    tmpAdd = True
                    Dim newForm As New frmPersonAdd
                    newForm.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub


    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Dim Rs As DataSet
        Dim newForm As frmNameSearch

        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' A name search runs only while the PID and CID boxes are empty and SearchForm is
                ' blank.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' frmNameSearch reads the typed name from vName. After the modal dialog
                        ' closes, vName is reset and pPID holds the chosen PID. An empty pPID
                        ' means nothing was picked and nothing is loaded.
                        vName = txtName.Text
                        newForm = New frmNameSearch
                        newForm.ShowDialog()
                        vName = ""
                        If pPID <> "" Then
                            ' The picked PID is looked up again with the same one-match rule as
                            ' the other searches.
                            Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If Rs.Tables(0).Rows.Count = 1 Then
                                tmpCID = Rs.Tables(0).Rows(0)("CID").ToString()
                                Call SearchData()
                            ElseIf Rs.Tables(0).Rows.Count > 1 Then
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
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Dim Rs As DataSet
        Dim newForm As frmNameSearch

        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        ' Both the last name and the first name are handed to frmNameSearch. After
                        ' the dialog closes, only vLname is reset.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        newForm = New frmNameSearch
                        newForm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If Rs.Tables(0).Rows.Count = 1 Then
                                tmpCID = Rs.Tables(0).Rows(0)("CID").ToString()
                                Call SearchData()
                            ElseIf Rs.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' pPID is cleared after a single-match load or when the dialog returned no
                        ' PID. The branches that show an error or a warning exit first and leave
                        ' pPID set.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
