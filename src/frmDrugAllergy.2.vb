' Records patient drug allergies on a Windows form. On load it builds the result and drug-picker
' list columns and fills the diagnosis-type, severity, symptom and provider combo boxes from
' lookup tables. It then starts a one-shot timer that tests a second database connection from
' stored settings and enables the online button to match. A patient is found by PID, HN, encoded
' CID or name; every path that matches exactly one person whose STATUS_AF is not '8' stores that
' person's CID in tmpCID and then calls SearchData. State passes between handlers and other forms
' through shared variables such as tmpCID, tmpEnter, tmpAdd, pPID, vName and vLname.
Imports System.DateTime
Imports MySql.Data.MySqlClient


Partial Public Class frmDrugAllergy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape hides the drug picker list (ListView8) if it is showing; other keys fall through with
    ''' no effect here.
    ''' </summary>
    Private Sub frmDrugAllergy_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.Escape
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
        End Select
    End Sub

    Private Sub frmDrugAllergy_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Starts the form blank: the picker is hidden, the error label is empty and the second
        ' print button stays disabled.
        ListView8.Visible = False
        lblErrorCODE.Text = ""
        cmdPrintReport2.Enabled = False

        ' Zero-width columns (ROWID, PID, HN, CID, full name, birth date, age, CODE_ID) keep
        ' per-row data hidden but readable from each item. Only the allergic drug, diagnosis type,
        ' severity, date reported and reporting unit are visible.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยาที่แพ้", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทการวินิจฉัย", 200, HorizontalAlignment.Left)
            .Columns.Add("ความรุนแรง", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่ให้ข้อมูล", 150, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ให้ข้อมูล", 250, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' vPSEARCH picks which search box gets focus first: 1 = PID, 2 = HN, 3 = CID, 4 = name;
        ' any other value leaves the default focus.
        If vPSEARCH = "1" Then
            Me.txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            Me.txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            Me.txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            Me.txtName.Select()
        End If

        ' Only the drug/supply item name is visible in the picker; the other zero-width columns
        ' carry the category, package, amount, price, cost and code values for the selected row.
        With ListView8
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 350, HorizontalAlignment.Left)
            .Columns.Add("UNIT_PACKAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
        End With
        ListView8.View = View.Details
        ListView8.GridLines = True

        '-----------------------------------------------------------------------
        ' Set Data Combobox TYPEDX
        '-----------------------------------------------------------------------
        Dim sqlTYPEDX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TYPEDX_CODE,' = ',TYPEDX_DESC) AS TYPEDX_DESC,TYPEDX_CODE", "l_typedx", " ORDER BY TYPEDX_CODE")
        ' Each combo is bound only when its lookup returns rows, so an empty table leaves the
        ' combo unbound. It shows "CODE = DESC", its value is the bare code, and index 0 selects
        ' the lowest code.
        If (sqlTYPEDX.Tables(0).Rows.Count > 0) Then
            With cboTYPEDX
                .DataSource = sqlTYPEDX.Tables(0)
                .DisplayMember = "TYPEDX_DESC"
                .ValueMember = "TYPEDX_CODE"
                .SelectedIndex = 0
            End With
        End If
        '-----------------------------------------------------------------------
        ' Set Data Combobox ALEVEL
        '-----------------------------------------------------------------------

        Dim sqlALEVEL As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(ALEVEL_CODE,' = ',ALEVEL_DESC) AS ALEVEL_DESC,ALEVEL_CODE", "l_alevel", " ORDER BY ALEVEL_CODE")
        If (sqlALEVEL.Tables(0).Rows.Count > 0) Then
            With cboALEVEL
                .DataSource = sqlALEVEL.Tables(0)
                .DisplayMember = "ALEVEL_DESC"
                .ValueMember = "ALEVEL_CODE"
                .SelectedIndex = 0
            End With
        End If
        '-----------------------------------------------------------------------
        ' Set Data Combobox SYMPTOM
        '-----------------------------------------------------------------------

        Dim sqlSYMPTOM As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(SYMPTOm_CODE,' = ',SYMPTOm_DESC) AS SYMPTOm_DESC,SYMPTOm_CODE", "l_symptom", " ORDER BY SYMPTOm_CODE+0")
        ' Symptoms are ordered by SYMPTOm_CODE+0, which makes MySQL sort the codes as numbers, so
        ' "2" comes before "10". Under the plain text ordering used by the other two lists, "10"
        ' would sort first.
        If (sqlSYMPTOM.Tables(0).Rows.Count > 0) Then
            With cboSYMPTOM
                .DataSource = sqlSYMPTOM.Tables(0)
                .DisplayMember = "SYMPTOm_DESC"
                .ValueMember = "SYMPTOm_CODE"
                .SelectedIndex = 0
            End With
        End If
        '-----------------------------------------------------------------------
        ' Set Data Combobox PROVIDER
        '-----------------------------------------------------------------------

        Dim sqlProvider As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' Only providers with STATUS '1' are listed, sorted by first name. The LEFT JOIN with
        ' IFNULL keeps a provider whose prename code has no match and simply drops the title from
        ' the display text.
        If (sqlProvider.Tables(0).Rows.Count > 0) Then
            With cboPROVIDER
                .DataSource = sqlProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If

        ' The known provider id is shown in the text box and preselected in the combo. This runs
        ' after the DataSource is bound because SelectedValue can only match rows that are already
        ' bound.
        If vPROVIDER_ID <> "" Then
            Me.txtPROVIDER.Text = vPROVIDER_ID
            Me.cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If

        ' The connection test runs from the timer rather than inline, so Load can return and the
        ' form can appear before the possibly slow connection attempt.
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer disables itself after calling contest, so each enabling runs the test once;
        ' the new interval would matter only if the timer were enabled again.
        Timer1.Interval = 100
        contest()
        Timer1.Enabled = False
    End Sub


    ''' <summary>
    ''' Reads the config row with ROWID '01' and copies its host, port, user, password and database
    ''' name into ClsDataAccess3's shared settings, then attempts a connection. cmdOnline is enabled
    ''' only when getDB_Conn_db3 returns True and is disabled on False or on any exception. If the
    ''' config row is missing, neither the settings nor cmdOnline are changed.
    ''' </summary>
    Private Sub contest()

        ' Shows the wait cursor while the config read and connection attempt run; the default
        ' cursor is restored at the end.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim HOST, USERNAME, PASSWORD, PORT, DATABASENAME As String
        HOST = ""
        USERNAME = ""
        PASSWORD = ""
        PORT = ""
        DATABASENAME = ""

        Dim sql_Config_Hosp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If (sql_Config_Hosp.Tables(0).Rows.Count > 0) Then
            HOST = sql_Config_Hosp.Tables(0).Rows(0).Item("HOST")
            USERNAME = sql_Config_Hosp.Tables(0).Rows(0).Item("USERNAME")
            PASSWORD = sql_Config_Hosp.Tables(0).Rows(0).Item("PASSWORD")
            PORT = sql_Config_Hosp.Tables(0).Rows(0).Item("PORT")
            DATABASENAME = sql_Config_Hosp.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = HOST
            ClsDataAccess3.G_DBPortServer3 = PORT
            ClsDataAccess3.G_DBUserName3 = USERNAME
            ClsDataAccess3.G_DBPassword3 = PASSWORD
            ClsDataAccess3.G_DBName3 = DATABASENAME

            Try
                Dim bconn As Boolean = ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3
                If bconn = True Then
                    cmdOnline.Enabled = True
                Else
                    cmdOnline.Enabled = False
                End If

            Catch ex As Exception
                cmdOnline.Enabled = False
            End Try
        End If

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Enter with a PID searches m_person, with the typed text escaped by MySqlHelper.EscapeString
    ''' before it is concatenated. One match loads the record through SearchData, several matches
    ''' show an error, and none shows a warning and clears the form. Enter on an empty box moves
    ''' focus to HN, forming the chain PID → HN → CID → name.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPID.Text <> "" Then
                    Dim sqlpatient As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If (sqlpatient.Tables(0).Rows.Count = 1) Then

                        tmpCID = sqlpatient.Tables(0).Rows(0).Item("CID").ToString


                        'ดึงข้อมูลมาแสดง ก่อน   ****************************************
                        SearchData()

                    ElseIf (sqlpatient.Tables(0).Rows.Count > 1) Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return

                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Return
                    End If

                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Works like the PID search but matches on HN; Enter on an empty box moves focus on to the CID
    ''' box.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtHN.Text <> "" Then
                    Dim sqlpatient As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If (sqlpatient.Tables(0).Rows.Count = 1) Then

                        tmpCID = sqlpatient.Tables(0).Rows(0).Item("CID").ToString

                        'ดึงข้อมูลมาแสดง ก่อน   ****************************************
                        SearchData()

                    ElseIf (sqlpatient.Tables(0).Rows.Count > 1) Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Return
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
    ''' Setting tmpEnter tells txtCID_Leave that Enter has already done the lookup, so leaving the
    ''' box does not repeat it while tmpEnter stays True.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                ' The CID box is masked, so underscores and spaces are stripped before testing and
                ' searching; for example "12345_______ " becomes "12345". If nothing is left,
                ' focus moves on to the name box.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The typed CID is passed through ModEnCrypt.Encode before the comparison, so
                    ' a row matches only when its stored CID equals the encoded form of the typed
                    ' digits.
                    Dim sqlpatient As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If (sqlpatient.Tables(0).Rows.Count = 1) Then

                        ' tmpCID holds the CID exactly as stored in the row, which is the encoded
                        ' form, not the typed digits.
                        tmpCID = sqlpatient.Tables(0).Rows(0).Item("CID").ToString
                        'ดึงข้อมูลมาแสดง ก่อน   ****************************************
                        SearchData()

                    ElseIf (sqlpatient.Tables(0).Rows.Count > 1) Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no person matches, the user is asked whether to add one. On Yes the
                        ' form is cleared, tmpAdd is set and frmPersonAdd opens modally; on No the
                        ' handler returns.
                        Dim tmps As String
                        Dim result2 = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                        If (result2 = DialogResult.Yes) Then
                            tmps = ""
                            tmps = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim frmPersonAddList2 As New frmPersonAdd
                            frmPersonAddList2.ShowDialog()
                        Else
                            Return
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same CID lookup and add-person prompt when focus leaves the box, but only while
    ''' tmpEnter is False, so the lookup is not repeated after an Enter-driven search.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim sqlpatient As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If (sqlpatient.Tables(0).Rows.Count = 1) Then

                tmpCID = sqlpatient.Tables(0).Rows(0).Item("CID").ToString

                'ดึงข้อมูลมาแสดง ก่อน   ****************************************
                SearchData()

            ElseIf (sqlpatient.Tables(0).Rows.Count > 1) Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim tmps As String
                Dim result2 = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If (result2 = DialogResult.Yes) Then
                    tmps = ""
                    tmps = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim frmPersonAddList2 As New frmPersonAdd
                    frmPersonAddList2.ShowDialog()
                Else
                    Return
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search runs only when the PID and CID boxes are empty and SearchForm is empty. vName
    ''' passes the typed name to the modal frmNameSearch and is cleared once the dialog closes.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then

                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim objForm As New frmNameSearch
                        objForm.ShowDialog()
                        vName = ""

                        ' pPID is checked after the search dialog closes: a non-empty value is
                        ' looked up as a PID and loaded through SearchData, while an empty value
                        ' leaves the form unchanged.
                        If pPID <> "" Then

                            Dim sqlpatient As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If (sqlpatient.Tables(0).Rows.Count = 1) Then

                                tmpCID = sqlpatient.Tables(0).Rows(0).Item("CID").ToString

                                'ดึงข้อมูลมาแสดง ก่อน   ****************************************
                                SearchData()

                            ElseIf (sqlpatient.Tables(0).Rows.Count > 1) Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return
                            End If

                        End If

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like the first-name search but passes both vName and vLname to frmNameSearch. vLname
    ''' is cleared after the dialog, and pPID is reset at the end so an earlier pick does not feed
    ''' the next search.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim objForm As New frmNameSearch
                        objForm.ShowDialog()
                        vLname = ""

                        If pPID <> "" Then

                            Dim sqlpatient As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If (sqlpatient.Tables(0).Rows.Count = 1) Then

                                tmpCID = sqlpatient.Tables(0).Rows(0).Item("CID").ToString

                                SearchData()

                            ElseIf (sqlpatient.Tables(0).Rows.Count > 1) Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return
                            End If

                        End If

                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
