' Registers a patient for a service visit and queues them. On load it sets the service date from
' the database clock, fills the coverage-type, clinic and provider combos, builds the queue list
' columns and calls ShowData. A person is found by PID, HN, CID or name; each path sets tmpCID
' from the single matching m_person row and then calls SearchData. Function keys open helper
' dialogs (person search, appointments, refer-in, accident) that hand results back through shared
' variables such as pPID, sREFERIN and acACCIDENT, which the handlers read after ShowDialog
' returns and clear once used.
#Region "Imports"


#End Region

Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form


#Region "Load Form"
    Private Sub frmQueueService_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsTYPEIN As DataSet, dsCLINIC As DataSet, dsPROVIDER As DataSet

        ' Joins Substring(0,4) and Substring(4,10), which is the first 14 characters of the
        ' database time. It parses them as yyyyMMddHHmmss and shows only the day, month and year.
        ' A value shorter than 14 characters makes Substring throw, and characters past the
        ' fourteenth are ignored.
        txtDATE_SERV.Text = DateTime.ParseExact(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ' The save, detail and lab buttons start disabled, and the refer and accident editors
        ' start hidden. In this file only the F4 and F5 dialog results show those editors again.
        PictureBox1.Visible = True
        cmdLAB.Enabled = False
        DateTimePicker1.Visible = False
        editRefer.Visible = False
        editAccident.Visible = False
        cmdDetail.Enabled = False
        cmdSave.Enabled = False


        ' Blanks the coverage, insurance and expiry labels so no values from an earlier patient
        ' remain on screen.
        lblINTYPE_NEW.Text = ""
        lblINTYPE_OLD.Text = ""
        lblMAIN.Text = ""
        lblSUB.Text = ""
        lblINSID.Text = ""
        lblEXPIREDATE.Text = ""

        ListView14.Visible = False
        Button1.Enabled = False
        Panel2.Visible = False
        Label44.Text = ""
        Label88.Text = ""
        lblDeath.Visible = False
        Label94.Text = ""
        lblAddress.Text = ""

        'ListView1
        With ListView1

            ' The first column is an unnamed 30-pixel column, and SEQ has width 0, so it carries
            ' the sequence value in each row without showing it. The remaining columns hold order
            ' number, name, sex, age, chief complaint, temperature, blood pressure, pulse,
            ' respiration and provider.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับที่", 60, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 300, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 80, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("ชีพจร", 80, HorizontalAlignment.Center)
            .Columns.Add("หายใจ", 80, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView14
            ' One wide column that lists chief complaints. The list stays hidden until something
            ' shows it.
            .Columns.Add("อาการสำคัญ", 690, HorizontalAlignment.Center)
        End With
        ListView14.View = View.Details
        ListView14.GridLines = True
        'TYPEIN
        'Search ตามสิทธิการรักษา
        dsTYPEIN = Lc_Business.SELECT_TABLE("CONCAT(TRIM(TYPEIN_CODE),' = ',TYPEIN_DESC) AS TYPEIN_DESC,TYPEIN_CODE", "l_typein", "ORDER BY TYPEIN_CODE")
        ' Each item shows "CODE = description", built in SQL, and its value is the trimmed code.
        ' If the query returns no rows, the combo is left unbound and unselected.
        If dsTYPEIN.Tables(0).Rows.Count > 0 Then
            With cboTYPEIN
                .DataSource = dsTYPEIN.Tables(0)
                .DisplayMember = "TYPEIN_DESC"
                .ValueMember = "TYPEIN_CODE"
                .SelectedIndex = 0
            End With
        End If

        'CLINIC
        'แยกกลุ่ม
        dsCLINIC = Lc_Business.SELECT_TABLE("CONCAT(CLINIC_DESC,'(',IFNULL(CLINIC_SUB_DESC,'-'),')') AS CLINIC_DESC,CLINIC_CODE", "l_clinic_hosp", "ORDER BY CLINIC_CODE")
        ' The clinic text is "description(sub-description)", with "-" used when the
        ' sub-description is NULL. The value is CLINIC_CODE.
        If dsCLINIC.Tables(0).Rows.Count > 0 Then
            With cboCILNIC
                .DataSource = dsCLINIC.Tables(0)
                .DisplayMember = "CLINIC_DESC"
                .ValueMember = "CLINIC_CODE"
                .SelectedIndex = 0
            End With

            ' qClinic remembers the clinic between loads. When it is empty, the first clinic
            ' becomes the default and is stored. Otherwise the stored code is pushed back into
            ' both the text box and the combo.
            If qClinic = "" Then
                cboCILNIC.SelectedIndex = 0
                txtCLINIC.Text = cboCILNIC.SelectedValue
                qClinic = txtCLINIC.Text
            Else
                txtCLINIC.Text = qClinic
                cboCILNIC.SelectedValue = txtCLINIC.Text
            End If

        End If

        ' Lists only providers with STATUS '1', sorted by name. The LEFT JOIN with IFNULL gives an
        ' empty prefix when a provider has no matching prename row.
        dsPROVIDER = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsPROVIDER.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsPROVIDER.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If


        'Search Focus
        If vPSEARCH = "1" Then
            ' vPSEARCH picks the starting search box: "1" is PID, "2" is HN, "3" is CID and "4" is
            ' name. Any other value leaves focus where it is.
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If


        ' The queue list is filled last, after its columns exist. Timer1 then runs a single tick.
        ShowData()
        Timer1.Enabled = True
    End Sub


#End Region

#Region "Short "
    Private Sub frmQueueService_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '-----------------------------------
        Select Case e.KeyCode

            Case Keys.F2
                ' F2 opens the person search dialog. The dialog reports the chosen person only
                ' through pPID, which is still empty if nothing was picked.
                Dim Search As New frmSearchPersonFromHome
                Search.ShowDialog()

                If pPID <> "" Then
                    Dim dsSearch As DataSet
                    ' Doubles backslashes and single quotes so the PID stays inside the quoted
                    ' MySQL literal. Rows with STATUS_AF '8' are excluded.
                    Dim strSearch As String = "WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' "
                    dsSearch = Lc_Business.SELECT_DATA("m_person", strSearch)
                    ' Only exactly one row loads a patient. Zero rows or several rows each show
                    ' their own message instead.
                    If dsSearch.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                        txtCHIEFCOMP.Select()
                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                End If
                ' Clears pPID so a later shortcut or name search does not reuse this selection.
                pPID = ""

            Case Keys.F3
                ' F3 picks a person from the appointment list. On a single match, it also fills
                ' the chief complaint from the appointment type in apAPTYPE.
                Dim Search As New frmAppointShow
                Search.ShowDialog()

                If pPID <> "" Then
                    Dim dsSearch As DataSet
                    Dim strSearch As String = "WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' " 'เพิ่ม เพื่อไม่ให้แสดงคนย้ายทิ้ง 
                    dsSearch = Lc_Business.SELECT_DATA("m_person", strSearch)
                    If dsSearch.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                        txtCHIEFCOMP.Select()
                        'ให้แสดงผล 
                        txtCHIEFCOMP.Text = Lc_Business.SELECT_NAME_APTYPE(apAPTYPE)
                        ' Sets the coverage type to "2" in both the text box and the combo so the
                        ' two stay in agreement.
                        txtTYPEIN.Text = "2"
                        cboTYPEIN.SelectedValue = "2"

                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                End If
                pPID = ""


            Case Keys.F4
                ' F4 opens the refer-in dialog, whose outcome comes back in sREFERIN.
                Dim fReferIn As New frmRerferIn
                fReferIn.ShowDialog()
                'ตรวจสอบสิทธิการแจ้ง Refer In 
                If sREFERIN = True Then
                    ' A confirmed refer-in ticks the checkbox, forces coverage type "3" and shows
                    ' the refer editor. Otherwise the checkbox is cleared and the editor hidden.
                    chkREFERIN.Checked = True
                    txtTYPEIN.Text = "3"
                    cboTYPEIN.SelectedValue = "3"
                    editRefer.Visible = True
                ElseIf sREFERIN = False Then
                    chkREFERIN.Checked = False
                    editRefer.Visible = False
                End If

            Case Keys.F5
                ' F5 opens the accident dialog. acACCIDENT decides the checkbox and whether the
                ' accident editor is visible.
                Dim fIns As New frmAccident
                fIns.ShowDialog()

                'ตรวจสอบสิทธิการเพิ่มประกัน
                If acACCIDENT = True Then
                    chkACCIDENT.Checked = True
                    editAccident.Visible = True
                ElseIf acACCIDENT = False Then
                    chkACCIDENT.Checked = False
                    editAccident.Visible = False

                End If

            Case Keys.F12
                ' F12 resets the form for a new patient, returns focus to the configured search
                ' box and removes the photo.
                Call ClearData()
                'Search Focus
                If vPSEARCH = "1" Then
                    txtPID.Select()
                ElseIf vPSEARCH = "2" Then
                    txtHN.Select()
                ElseIf vPSEARCH = "3" Then
                    txtCID.Select()
                ElseIf vPSEARCH = "4" Then
                    txtName.Select()
                End If
                PictureBox1.Image = Nothing

            Case Keys.F1
                ' F1 and F11 call the click handlers only while their buttons are enabled, so a
                ' shortcut cannot run an action the button state has blocked.
                If cmdAdd.Enabled = True Then
                    cmdAdd_Click(cmdAdd, New System.EventArgs())
                End If

            Case Keys.F11
                If cmdRight.Enabled = True Then
                    cmdRight_Click(cmdRight, New System.EventArgs())
                End If

        End Select

    End Sub
#End Region

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs once after load because the tick turns the timer off at the end. The interval set
        ' here only matters if the timer is enabled again.
        Timer1.Interval = 500
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads every DATA_TEXT value from a lookup table into a text box's autocomplete list.
    ''' </summary>
    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As System.Windows.Forms.TextBox)
        Dim ds As DataSet
        ' Builds the table name with the "at_" prefix and lower case, so "ChiefComp" becomes
        ' "at_chiefcomp".
        strTable = "at_" & strTable.ToLower

        ds = Lc_Business.SELECT_DATA(strTable, "")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The list is cleared only when the table has rows, so an empty table leaves the
            ' existing suggestions in place.
            strTextBox.AutoCompleteCustomSource.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(ds.Tables(0).Rows(i).Item("DATA_TEXT").ToString)
            Next
        End If
    End Sub

    '------------------------ค้นหาข้อมูลจาก viiew

#Region "ตรวจสอบ เมื่อ กดตกลง"
    ''' <summary>
    ''' Enter on PID looks the person up. With an empty box, focus moves on to HN, which in turn
    ''' moves to CID and then to name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown

        Dim dsSearch As DataSet
        Dim strSearch As String

        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    strSearch = "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'  AND STATUS_AF <> '8' "
                    dsSearch = Lc_Business.SELECT_DATA("m_person", strSearch)

                    If dsSearch.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                        'เพื่อเปลี่ยน Key Board
                        Dim thaiCulture As New System.Globalization.CultureInfo("TH-TH")
                        ' After a match, switches keyboard input to Thai before focus goes to the
                        ' chief-complaint box.
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(thaiCulture)
                        txtCHIEFCOMP.Select()
                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' When no person matches, the whole form is cleared so no earlier
                        ' patient's data remains next to the unmatched PID.
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            ' Any error in the lookup is shown in a message box, and the form stays open.
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as PID but keyed on HN, with the same escaping and the same STATUS_AF filter. An
    ''' empty HN passes focus to CID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown

        Dim dsSearch As DataSet
        Dim strSearch As String

        Try
            If e.KeyCode = Keys.Enter Then
                'ถ้าไม่ใช่ช่องว่าง
                If txtHN.Text <> "" Then
                    strSearch = "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' "

                    dsSearch = Lc_Business.SELECT_DATA("m_person", strSearch)

                    If dsSearch.Tables(0).Rows.Count = 1 Then

                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                        txtCHIEFCOMP.Select()
                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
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
    ''' Enter on CID finds the person or offers to register a new one. Errors in this handler are
    ''' caught without any message.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown

        Dim dsSearch As DataSet, strAddPerson As String

        Try
            If e.KeyCode = Keys.Enter Then
                ' Records that Enter already handled this CID, so txtCID_Leave skips a second
                ' lookup and a second prompt when focus leaves the box.
                tmpEnter = True
                ' Underscores and spaces are the mask's unfilled placeholders. A box holding
                ' nothing else counts as empty and sends focus to the name search.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    dsSearch = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")

                    If dsSearch.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                        SearchData()
                        txtCHIEFCOMP.Select()
                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            strAddPerson = ""
                            ' Keeps the typed CID because ClearData wipes the box, and the text is
                            ' put back after the add dialog closes.
                            strAddPerson = txtCID.Text
                            ' vCID passes the cleaned CID to frmPersonAdd, and vAddPerson "1"
                            ' marks add mode. Both are reset once the dialog returns.
                            vCID = txtCID.Text.Replace("_", "").Replace(" ", "")
                            ClearData()
                            tmpAdd = True
                            vAddPerson = "1"
                            pPID = ""
                            Dim fAdd As New frmPersonAdd
                            fAdd.ShowDialog()
                            vCID = ""
                            txtCID.Text = strAddPerson
                            vAddPerson = ""
                            ' tmpCID is set from the restored text so SearchData can load the
                            ' person who may have just been added.
                            tmpCID = Encode(txtCID.Text)
                            SearchData()

                        Else
                            Exit Sub
                        End If
                    End If
                    ' Focus goes to the chief complaint after a match or an add. Choosing No exits
                    ' earlier and leaves focus in the CID box.
                    txtCHIEFCOMP.Select()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same CID lookup when focus leaves the box, unless Enter already handled it. The
    ''' emptiness check here strips only underscores.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        Dim dsSearch As DataSet, strAddPerson As String
        If txtCID.Text.Replace("_", "") <> "" Then
            If tmpEnter = False Then
                dsSearch = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")

                If dsSearch.Tables(0).Rows.Count = 1 Then
                    tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                    SearchData()
                    txtCHIEFCOMP.Select()
                ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' Unlike the Enter path, Yes here does not set vCID or vAddPerson, and nothing
                    ' reloads the person after frmPersonAdd closes.
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        strAddPerson = ""
                        strAddPerson = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim fAdd As New frmPersonAdd
                        fAdd.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
                txtCHIEFCOMP.Select()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search runs only when PID and CID are empty and SearchForm is blank, so a direct
    ''' identifier always takes priority.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName passes the typed name to frmNameSearch. The chosen person comes
                        ' back through pPID, and vName is cleared after the dialog.
                        vName = txtName.Text
                        Dim fName As New frmNameSearch
                        fName.ShowDialog()

                        vName = ""
                        If pPID <> "" Then
                            Dim dsSearch As DataSet
                            Dim strSearch As String = "WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' "
                            dsSearch = Lc_Business.SELECT_DATA("m_person", strSearch)

                            If dsSearch.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                                SearchData()
                                txtCHIEFCOMP.Select()
                            ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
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
    ''' Same flow as the first-name search, but it sends both the first and last name to
    ''' frmNameSearch.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then

                        ' vName is refreshed from the first-name box so the dialog searches on
                        ' both parts. Only vLname is cleared afterwards.
                        vLname = txtLName.Text
                        vName = txtName.Text

                        Dim fName As New frmNameSearch
                        fName.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim dsSearch As DataSet
                            Dim strSearch As String = "WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' "
                            dsSearch = Lc_Business.SELECT_DATA("m_person", strSearch)
                            If dsSearch.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString()
                                SearchData()
                                txtCHIEFCOMP.Select()
                            ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' pPID is cleared only after a single match or a multiple-match message.
                        ' The not-found branch exits before this line.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
