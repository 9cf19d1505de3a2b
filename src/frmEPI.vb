' Drives a WinForms vaccination record screen. On load it fills the vaccine and provider combo
' boxes from lookup tables, lays out the history ListView and stamps today's date from the
' database clock. The user finds one person by PID, HN, citizen ID or name, and each lookup
' queries m_person. Only an exact single match stores that person's CID in tmpCID and calls
' SearchData; zero or several matches show a message instead. Empty search boxes pass focus along
' PID, HN, CID and then the name box, and vPSEARCH picks which box gets focus at start and after
' F12.
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public Class frmEPI
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboVACCINETYPE As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents txtFilename2 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Holds the CID value exactly as read from m_person (for citizen ID searches, its encoded
    ''' form) and is set just before each SearchData call.
    ''' </summary>
    Dim tmpCID As String
    ''' <summary>
    ''' Set when Enter is pressed in txtCID so that the Leave handler does not repeat the same
    ''' lookup.
    ''' </summary>
    Dim tmpEnter As Boolean
    ''' <summary>
    ''' Set to True just before frmPersonAdd is shown for a citizen ID that has no person record.
    ''' </summary>
    Dim tmpAdd As Boolean

    ''' <summary>
    ''' Ctrl+A, Ctrl+S and Ctrl+X run the add, save and delete actions only while the matching
    ''' button is enabled, so the keys follow the same state rules as the buttons. F12 resets the
    ''' screen for a new search.
    ''' </summary>
    Private Sub frmEPI_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.A AndAlso e.Control Then
            If cmdAdd.Enabled = True Then
                cmdAdd_Click(cmdAdd, New System.EventArgs())
            End If

        ElseIf e.KeyCode = Keys.S AndAlso e.Control Then
            If cmdSave.Enabled = True Then
                cmdSave_Click(cmdSave, New System.EventArgs())
            End If

        ElseIf e.KeyCode = Keys.X AndAlso e.Control Then
            If cmdDel.Enabled = True Then
                ' Ctrl+X calls DeleteData directly instead of raising a cmdDel click.
                DeleteData()
            End If

        ElseIf e.KeyCode = Keys.F12 Then
            ClearData()
            Call ClearDataVacine()
            ' vPSEARCH "1" to "4" picks the PID, HN, CID or name box to focus; any other value
            ' leaves focus where it is.
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            Else

            End If
        End If
    End Sub

    Private Sub frmEPI_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        cmdPrintReport2.Enabled = False
        Label7.Text = ""

        ' Only vaccine types with STATUS '1' are listed. Each item shows the trimmed code joined
        ' to both description columns, while SelectedValue yields VACCINE_CODE. If the query
        ' returns no rows, the combo is left unbound.
        Dim dbvac As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(VACCINE_CODE),' = ',VACCINE_DESC_T,' (',VACCINE_DESC_E,')') AS VACCINE_DESC,VACCINE_CODE" _
                                                        , "l_vaccinetype", " WHERE STATUS = '1' ORDER BY VACCINE_CODE")
        If dbvac.Tables(0).Rows.Count > 0 Then
            With cboVACCINETYPE
                .DataSource = dbvac.Tables(0)
                .DisplayMember = "VACCINE_DESC"
                .ValueMember = "VACCINE_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' The LEFT JOIN keeps providers that have no matching prename row. IFNULL turns the
        ' missing prename into an empty string so that MySQL's CONCAT does not return NULL for
        ' those providers.
        Dim dbPRO As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME" _
                                                        , "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dbPRO.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dbPRO.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If

        ' A non-empty vPROVIDER_ID overrides the default selection and puts the same ID in both
        ' the text box and the combo.
        If Not vPROVIDER_ID = "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If

        ' The column order fixes each field's subitem index. The zero-width columns (DATE_SERV,
        ' SEQ, PROVIDER, VACCINEPLACE, ROWID, CODE_ID) are hidden from view but keep their
        ' positions.
        With ListView1
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("LOT_NO", 100, HorizontalAlignment.Center)
            .Columns.Add("ขวดที่", 80, HorizontalAlignment.Center)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        Else

        End If
        ' Add, Delete and Save start disabled, so the Ctrl shortcuts do nothing until other code
        ' enables the buttons.
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        ' The two substrings together are the first 14 characters of the database time, parsed as
        ' yyyyMMddHHmmss. Only the day/month/year part is kept, as the default service date.
        txtDATE_SERV.Text = Date.ParseExact(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        CheckError()
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Makes cmdDataError visible when at least one m_epi row has STATUS_AF '0'. When there are
    ''' none, the button's visibility is left unchanged.
    ''' </summary>
    Private Sub CheckError()
        Dim dbpls As DataSet = Lc_Business.SELECT_TABLE("ROWID", " m_epi  ", "WHERE  STATUS_AF = '0' ")
        If dbpls.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else

        End If
    End Sub

    ''' <summary>
    ''' Enter in the PID box looks up m_person by PID and skips rows whose STATUS_AF is '8'. The
    ''' text is escaped because it goes into a quoted SQL literal.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    Dim dtperson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' Only a single match loads the person. Several matches show an error and keep
                    ' the current screen; no match shows a warning and clears it.
                    If dtperson.Tables(0).Rows.Count = 1 Then
                        tmpCID = dtperson.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf dtperson.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
                    End If
                Else
                    ' An empty PID box passes focus on to the HN box.
                    txtHN.Select()
                End If

            End If
        Catch ex As Exception
            ' Any exception raised during the lookup is shown to the user as its message text.
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the PID search but matches on HN, and an empty box passes focus
    ''' to the citizen ID box.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim dtperson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If dtperson.Tables(0).Rows.Count = 1 Then
                        tmpCID = dtperson.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf dtperson.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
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
        Try
            If e.KeyCode = Keys.Enter Then
                ' Set before the empty check, so the Leave event that follows does not run a
                ' second lookup for the same value.
                tmpEnter = True
                ' The masked box shows unfilled positions as underscores. Stripping those and
                ' spaces leaves an empty string when nothing was typed.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                    Exit Sub
                End If
                ' The stored CID is compared in its ModEnCrypt.Encode form, so the typed digits
                ' are encoded before the query. tmpCID then receives the stored encoded value.
                Dim dtperson As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If dtperson.Tables(0).Rows.Count = 1 Then
                    tmpCID = dtperson.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf dtperson.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' When no person has this ID, the user may open frmPersonAdd modally; the
                    ' screen is cleared and tmpAdd is set first. Choosing No leaves the typed ID
                    ' in place.
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine _
                                           & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim tmpCID As String = ""
                        tmpCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim frm As New frmPersonAdd
                        frm.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the citizen ID lookup when focus leaves the box holding a value, unless an Enter
    ''' press has already run it.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        If Not txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
            If Not tmpEnter Then
                Dim dtperson As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If dtperson.Tables(0).Rows.Count = 1 Then
                    tmpCID = dtperson.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf dtperson.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ " _
                                           & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim tmpCID As String = ""
                        tmpCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim frm As New frmPersonAdd
                        frm.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name search runs only when the PID and citizen ID boxes are empty and SearchForm is
    ''' empty. It passes the text to frmNameSearch, shown modally, through vName and reads the
    ''' chosen person back from pPID.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtName.Text = "" Then
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        ' vName is cleared right after the dialog closes so that later searches do
                        ' not reuse it.
                        vName = ""
                        If Not pPID = "" Then
                            ' The chosen PID is then looked up as in a PID search, with the same
                            ' single-match rule.
                            Dim dtperson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If dtperson.Tables(0).Rows.Count = 1 Then
                                tmpCID = dtperson.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf dtperson.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        Else
                        End If
                    End If


                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Surname variant of the name search. Both vLname and vName are set, so the dialog receives
    ''' the first name and the surname together.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtLName.Text = "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        If Not pPID = "" Then
                            Dim dtperson As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If dtperson.Tables(0).Rows.Count = 1 Then
                                tmpCID = dtperson.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf dtperson.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        Else
                        End If
                        ' This line is reached only after a single match, because the other
                        ' branches exit first. Clearing pPID stops a later search from reusing
                        ' this choice.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
