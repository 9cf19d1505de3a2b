' Shows the newborn care visits recorded for one person and adds a new visit for the current
' service. Load fills the provider combo, reads the birth date from m_newborn, and lists existing
' m_newborncare rows through Showdata and DisplayData. The visit result, feeding and provider
' fields can be typed as codes or chosen with option buttons or the combo. Every change runs
' CheckData, which colours invalid fields, keeps both inputs in step and is the only code that
' turns the save button on. SaveData refuses a second visit on the same service date, inserts the
' row and reloads the list.
Imports System.Globalization

Public Class frmNewbornCare

    ''' <summary>
    ''' Birth date as read from m_newborn, kept so SaveData can write it unchanged into BDATE of the
    ''' new visit; it stays empty when the person has no m_newborn row.
    ''' </summary>
    Private tmpBDATE As String = ""
    ''' <summary>
    ''' Result of the latest CheckData run; True only when the result code, food code and provider
    ''' all passed.
    ''' </summary>
    Private chkData As Boolean = False

    Private Sub frmNewbornCare_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+S only saves while the button is enabled, so the shortcut obeys the same CheckData
        ' gate as the button.
        If e.KeyCode = Keys.S AndAlso e.Control = True Then
            If cmdSAVE.Enabled = True Then
                SaveData()
            End If
        End If
    End Sub

    Private Sub frmNewbornCare_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Save stays off until CheckData has validated all three fields.
        cmdSAVE.Enabled = False

        With ListView1
            ' The first two columns have zero width, so each row carries ROWID and the raw BCARE
            ' value without showing them; DisplayData must add sub-items in exactly this column
            ' order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่เยี่ยม", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการเยี่ยม", 80, HorizontalAlignment.Center)
            .Columns.Add("อาหาร", 120, HorizontalAlignment.Center)
            .Columns.Add("ผู้เยี่ยม", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการที่ดูแล", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Only providers with STATUS '1' are listed, labelled as code, then " : ", then prefix,
        ' name and surname; IFNULL stops a missing prefix from turning the whole CONCAT into NULL.
        ' The combo's value is the provider code, the same key typed into txtPROVIDER.
        Dim DsProvider As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If DsProvider.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = DsProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        ' The text box starts with the same default provider code as the combo, so that field can
        ' pass CheckData without user input.
        txtPROVIDER.Text = vPROVIDER_ID

        Dim Ds_PER As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_newborn", " WHERE PID = '" & SqlText(pPID) & "'")
        If Ds_PER.Tables(0).Rows.Count > 0 Then
            tmpBDATE = Ds_PER.Tables(0).Rows(0).Item("BDATE")
            ' The stored year is raised by 543 before parsing with the current culture, e.g.
            ' "20240115" becomes "25670115"; BDATE needs at least eight yyyyMMdd digits or
            ' Substring or ParseExact throws.
            lblBDATE.Text = Date.ParseExact(CDbl(tmpBDATE.Substring(0, 4)) + 543 & (tmpBDATE.Substring(4, 4)), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            ' Visits are only loaded when a newborn record exists; otherwise the list stays empty.
            Call Showdata()
        End If

        ' Without a service sequence the visit cannot be tied to a service, so save stays off;
        ' CheckData keeps this rule too.
        If sSEQ = "" Then cmdSAVE.Enabled = False

    End Sub

    Private Sub Showdata()

        ' BCARE holds yyyyMMdd text, so descending text order puts the newest visit first.
        Dim ds_CARE As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_newborncare ", " WHERE PID = '" & SqlText(pPID) & "' ORDER BY BCARE DESC")

        If ds_CARE.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds_CARE)
        Else
            ' An empty result still clears rows left from an earlier load.
            ListView1.Items.Clear()
        End If

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim otherInfo() As String = Nothing
        Dim _Row As DataRow
        Dim lstItem As ListViewItem
        Dim temp As String = ""
        Try
            ' Clearing first means a reload after saving never appends duplicate rows; BeginUpdate
            ' holds repainting until EndUpdate.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                _Row = ds.Tables(0).Rows(i) ' define data row
                ' ROWID becomes the item text and fills the hidden first column.
                lstItem = ListView1.Items.Add(_Row.Item("ROWID")) ' Add item to line

                If Not IsDBNull(_Row.Item("BCARE")) Then
                    lstItem.SubItems.Add(_Row.Item("BCARE")) ' Second Field
                    lstItem.SubItems.Add(Date.ParseExact(CDbl(_Row.Item("BCARE").ToString.Substring(0, 4)) + 543 & (_Row.Item("BCARE").ToString.Substring(4, 4)), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    ' Two blanks stand in for both date columns when BCARE is null, so later
                    ' values stay under their own headers.
                    lstItem.SubItems.Add("")
                    lstItem.SubItems.Add("")
                End If

                If Not IsDBNull(_Row.Item("BCARERESULT")) Then
                    ' Codes 1, 2 and 9 get their own labels, any other code gets the not-recorded
                    ' label, and null gets a blank cell.
                    If _Row.Item("BCARERESULT") = "1" Then
                        lstItem.SubItems.Add("ปกติ")
                    ElseIf _Row.Item("BCARERESULT") = "2" Then
                        lstItem.SubItems.Add("ผิดปกติ")
                    ElseIf _Row.Item("BCARERESULT") = "9" Then
                        lstItem.SubItems.Add("ไม่ทราบ")
                    Else
                        lstItem.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lstItem.SubItems.Add("")
                End If

                If Not IsDBNull(_Row.Item("FOOD")) Then
                    ' Feeding codes 1 to 4 each have a label; any other code falls back to the
                    ' not-recorded label.
                    If _Row.Item("FOOD") = "1" Then
                        lstItem.SubItems.Add("นมแม่อย่างเดียว")
                    ElseIf _Row.Item("FOOD") = "2" Then
                        lstItem.SubItems.Add("นมแม่และน้ำ")
                    ElseIf _Row.Item("FOOD") = "3" Then
                        lstItem.SubItems.Add("นมแม่และนมผสม")
                    ElseIf _Row.Item("FOOD") = "4" Then
                        lstItem.SubItems.Add("นมผสมอย่างเดียว")
                    Else
                        lstItem.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lstItem.SubItems.Add("")
                End If

                If Not IsDBNull(_Row.Item("PROVIDER")) Then
                    ' Provider and hospital names are looked up row by row, so each visit adds up
                    ' to two extra lookups.
                    lstItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(_Row.Item("PROVIDER")))
                Else
                    lstItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(_Row.Item("BCPLACE")) Then
                    ' The place code is shown before its name, joined by " : ".
                    lstItem.SubItems.Add(_Row.Item("BCPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(_Row.Item("BCPLACE")))
                Else
                    lstItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Rows at even indexes (0, 2, 4 and so on) are shaded, giving alternating stripes.
                If lstItem.Index Mod 2 = 0 Then
                    lstItem.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' A failure stops the loop and shows the message; rows already added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub CheckData()

        ' Start as valid and let each failing check clear the flag, so one bad field is enough to
        ' block saving.
        chkData = True

        ' Accepts the same result codes that DisplayData labels, 1, 2 and 9. A valid code paints
        ' the box light yellow (255, 255, 128) and checks the matching option, so typed codes and
        ' option buttons agree.
        If txtPPRESULT.Text <> "1" And txtPPRESULT.Text <> "2" And txtPPRESULT.Text <> "9" Then
            chkData = False
            txtPPRESULT.BackColor = Color.LightPink
        Else
            txtPPRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            Select Case txtPPRESULT.Text
                Case "1"
                    optPPRESULT1.Checked = True
                Case "2"
                    optPPRESULT2.Checked = True
                Case "9"
                    optPPRESULT9.Checked = True
            End Select
        End If

        ' Food accepts codes 1 to 4 only, with the same colouring and option sync as the result
        ' field.
        If txtFOOD.Text <> "1" And txtFOOD.Text <> "2" And txtFOOD.Text <> "3" And txtFOOD.Text <> "4" Then
            chkData = False
            txtFOOD.BackColor = Color.LightPink
        Else
            txtFOOD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            Select Case txtFOOD.Text
                Case "1"
                    optFOOD1.Checked = True
                Case "2"
                    optFOOD2.Checked = True
                Case "3"
                    optFOOD3.Checked = True
                Case "4"
                    optFOOD4.Checked = True
            End Select
        End If

        ' An empty provider fails without a lookup; otherwise CheckPROVIDER decides.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) Then
                txtPROVIDER.BackColor = System.Drawing.SystemColors.Window
            Else
                chkData = False
                txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            chkData = False
            txtPROVIDER.BackColor = Color.LightPink
        End If

        ' The button is only toggled when sSEQ is set; otherwise it stays off, as Load left it.
        If sSEQ <> "" Then
            If chkData = False Then
                cmdSAVE.Enabled = False
            Else
                cmdSAVE.Enabled = True
            End If
        End If

    End Sub

    Private Sub txtPPRESULT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPPRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter validates and moves on, giving the entry order result, then food, then
                ' provider, then save.
                Call CheckData()
                txtFOOD.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPPRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPPRESULT.Leave
        ' Validating on Leave keeps colours and the button current when focus moves by mouse.
        CheckData()
    End Sub

    Private Sub optPPRESULT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPPRESULT1.Click
        ' The code is set only if the option ended up checked; CheckData then re-checks the same
        ' option and recolours the box.
        If optPPRESULT1.Checked = True Then txtPPRESULT.Text = "1"
        Call CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optPPRESULT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPPRESULT2.Click
        If optPPRESULT2.Checked = True Then txtPPRESULT.Text = "2"
        Call CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optPPRESULT9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPPRESULT9.Click
        If optPPRESULT9.Checked = True Then txtPPRESULT.Text = "9"
        Call CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub txtFOOD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFOOD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtFOOD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFOOD.Leave
        CheckData()
    End Sub

    Private Sub optFOOD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOD1.Click
        If optFOOD1.Checked = True Then txtFOOD.Text = "1"
        Call CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub optFOOD2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOD2.Click
        If optFOOD2.Checked = True Then txtFOOD.Text = "2"
        Call CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub optFOOD3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOD3.Click
        If optFOOD3.Checked = True Then txtFOOD.Text = "3"
        Call CheckData()
    End Sub

    Private Sub optFOOD4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFOOD4.Click
        If optFOOD4.Checked = True Then txtFOOD.Text = "4"
        Call CheckData()
        txtPROVIDER.Select()
    End Sub

    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A valid code also moves the combo to that provider. An invalid one warns,
                    ' selects the text for retyping and returns before CheckData, so the save
                    ' state from the last check is kept.
                    If CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Call CheckData()
                ' After a valid provider, focus goes straight to the save button.
                cmdSAVE.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        ' Empty text skips the lookup and warning and falls through to CheckData, which marks the
        ' field invalid.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        End If
        Call CheckData()
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only for user picks, not when SelectedValue is set from
        ' the text box, so the two handlers never trigger each other.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        Call CheckData()
    End Sub

    Private Sub SaveData()

        Dim DateTimeNow As String
        Dim DATE_SERVE As String

        Dim D_UPDATE As String

        Dim PP_RESULT As String
        Dim BFOOD As String
        Dim PROVIDER As String

        ' Duplicate guard: an existing visit for this person whose BCARE equals sDATE_SERV blocks
        ' the insert.
        Dim DsPresent = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_newborncare", " WHERE PID = '" & SqlText(pPID) & "' AND BCARE = '" & SqlText(sDATE_SERV) & "'")

        If DsPresent.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else

            PP_RESULT = txtPPRESULT.Text
            BFOOD = txtFOOD.Text
            PROVIDER = txtPROVIDER.Text

            ' D_UPDATE comes from the database clock: the year is cut by 543 and the next ten
            ' characters are kept, e.g. "25670115103000" becomes "20240115103000"; the sysdate
            ' text needs at least 14 characters.
            D_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))

            ' The service date is formatted as yyyyMMdd in the current culture, then its year is
            ' cut by 543, e.g. "25670115" becomes "20240115". This is the form DisplayData later
            ' raises again for display.
            DateTimeNow = CDate(sDATE_SERV).ToString("yyyyMMdd")
            DateTimeNow = CDbl(DateTimeNow.ToString.Substring(0, 4)) - 543 & (DateTimeNow.ToString.Substring(4, 4))

            ' BCPLACE gets vHcode, the same value as HOSPCODE, and STATUS_AF is fixed at '2';
            ' every other value passes through SqlText before joining the statement.
            Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborncare (HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
            "'" & SqlText(vHcode) & "','" & SqlText(sPID) & "','" & SqlText(sSEQ) & "','" & SqlText(tmpBDATE) & "','" & SqlText(DateTimeNow) & "','" & SqlText(vHcode) & "','" & SqlText(PP_RESULT) & "','" & SqlText(BFOOD) & "','" & SqlText(PROVIDER) & "','" & SqlText(D_UPDATE) & "','" & SqlText(vUSERID) & "','2'")
            ' Reloading the list makes the new visit appear at once.
            Showdata()
        End If

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value fits inside a single-quoted SQL literal,
    ''' e.g. O'Neil becomes O''Neil and a\b becomes a\\b; Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing Then Return ""
        Return value.ToString().Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        ' Same path as Ctrl+S, reached only while CheckData has left the button enabled.
        Call SaveData()
    End Sub

End Class
