' Runs a Windows Forms entry form for a drug withdrawal record. On load it builds the list view
' columns, fills four provider combo boxes and a store combo from the database, proposes the next
' withdrawal number and puts today's server date in the date box. Keyboard handlers then move
' focus through the header fields in order: number, date, withdrawal type, provider, remark and
' then the add button. Each field is validated on Enter or on Leave, and each text box is kept in
' step with its paired combo box in both directions.
Imports System.Globalization

Partial Public Class frmDrugWithdraw
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents txtTYPE_OUT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents txtREMARK As System.Windows.Forms.TextBox
    Friend WithEvents cboTYPE_OUT As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_OUT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtRegNo As System.Windows.Forms.TextBox
    Friend WithEvents lblRegNO As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView8 As System.Windows.Forms.ListView
    Friend WithEvents cboCUP As System.Windows.Forms.ComboBox
    Friend WithEvents txtPROVIDER2 As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPROVIDER3 As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPROVIDER4 As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdMyData As System.Windows.Forms.Button

    ''' <summary>
    ''' Next withdrawal number, worked out once in Load as a five-digit zero-padded string and shown
    ''' in both lblRegNO and txtRegNo.
    ''' </summary>
    Dim tmpRegis_no As String

    Private Sub frmDrugWithdraw_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape only closes the ListView8 popup list; it does nothing else on the form.
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
        End Select
    End Sub

    Private Sub frmDrugWithdraw_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The form opens in header-entry state: the group box is locked, the popup list is hidden
        ' and editing is off until other code enables them.
        GroupBox2.Enabled = False
        ListView8.Visible = False
        cmdEdit.Enabled = False

        Dim Rs_DB As DataSet
        Dim Rs As DataSet
        Dim Rs1 As DataSet
        Dim Rs2 As DataSet
        Dim Rs3 As DataSet
        Dim Rs4 As DataSet

        With ListView1
            ' Columns with width 0 (ROWID, drug code and the second remaining-quantity column) are
            ' hidden from view but still hold values that code can read back from each
            ' ListViewItem.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("รหัสยา", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยาและเวชภัณฑ์", 200, HorizontalAlignment.Left)
            .Columns.Add("เลขที่ล๊อต", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนเบิก", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวนหน่วยย่อยที่เบิก", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่หมดอายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Center)
            .Columns.Add("คงเหลือ", 0, HorizontalAlignment.Center)
            .Columns.Add("มูลค่า", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView8
            .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
            ' DIDSTD is a zero-width hidden column, so each popup row carries its key next to the
            ' visible name.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
        End With
        ListView8.View = View.Details
        ListView8.GridLines = True

        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
        End If

        ' The newest d_withdraw_no row by ROWID holds the providers used on the last withdrawal,
        ' so they become the defaults; IFNULL makes NULL come back as an empty string and keeps
        ' DBNull out of the String assignments.
        Rs_DB = Lc_Business.SELECT_TABLE("IFNULL(DRUG1,'') AS DRUG1,IFNULL(DRUG2,'') AS DRUG2,IFNULL(DRUG3,'') AS DRUG3,IFNULL(DRUG4,'') AS DRUG4", " d_withdraw_no", " ORDER BY ROWID DESC LIMIT 1")
        Dim DRUG1 As String = ""
        Dim DRUG2 As String = ""
        Dim DRUG3 As String = ""
        Dim DRUG4 As String = ""
        If Rs_DB.Tables(0).Rows.Count > 0 Then
            DRUG1 = Rs_DB.Tables(0).Rows(0)("DRUG1")
            DRUG2 = Rs_DB.Tables(0).Rows(0)("DRUG2")
            DRUG3 = Rs_DB.Tables(0).Rows(0)("DRUG3")
            DRUG4 = Rs_DB.Tables(0).Rows(0)("DRUG4")

            txtPROVIDER2.Text = DRUG2
            txtPROVIDER3.Text = DRUG3
            txtPROVIDER4.Text = DRUG4
        End If
        ' Each provider combo is bound to its own query result rather than one shared table,
        ' because combos bound to the same DataTable share one CurrencyManager, and choosing a
        ' provider in one would then move all four.
        Rs_DB = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If Rs_DB.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = Rs_DB.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' The main provider defaults to the signed-in provider id and the other three to
                ' the last saved DRUG2 to DRUG4 values. If a value matches no PROVIDER, the
                ' combo's selection is not set to it.
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        Rs1 = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If Rs1.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER2
                .DataSource = Rs1.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = DRUG2
            End With
        End If
        Rs2 = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If Rs2.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER3
                .DataSource = Rs2.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = DRUG3
            End With
        End If
        Rs4 = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If Rs4.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER4
                .DataSource = Rs4.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = DRUG4
            End With
        End If
        ' The new number is the highest WITHDRAW_NO plus one. Adding 0 forces a numeric MAX, so
        ' that "00010" sorts above "00009". Only the first row returned is used.
        Rs = Lc_Business.SELECT_TABLE("MAX(WITHDRAW_NO + 0) AS REGISNO", " d_withdraw_no ", " GROUP BY HOSPCODE ")
        If Rs.Tables(0).Rows.Count > 0 Then
            ' Example: a REGISNO of 42 gives 43, which is formatted as "00043". An empty table
            ' gives "00001" instead.
            tmpRegis_no = CInt(Rs.Tables(0).Rows(0)("REGISNO") + 1).ToString("00000")
        Else
            tmpRegis_no = "00001"
        End If
        lblRegNO.Text = tmpRegis_no
        txtRegNo.Text = tmpRegis_no
        ' Focus starts on the number with its text selected, so the user can accept it with Enter
        ' or type over it.
        txtRegNo.Select()
        txtRegNo.SelectAll()
        ' The first 14 characters of the MySQL system date are parsed as yyyyMMddHHmmss under the
        ' current culture and shown as dd/MM/yyyy. Because the server clock is used, the default
        ' date does not depend on the client PC's date.
        txtDATE_OUT.Text = Date.ParseExact(String.Concat(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4), Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ' Only stores with STATUS_AF = '1' are offered, and the first one is preselected. With no
        ' such store the combo is disabled, not left empty.
        Rs3 = Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If Rs3.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = Rs3.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
        End If

    End Sub
    Private Sub txtRegNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRegNo.KeyDown
        Try
            ' Enter moves focus to the date field and does nothing else.
            If e.KeyCode = Keys.Enter Then
                txtDATE_OUT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtDATE_OUT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_OUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Removing the mask's "/" literals and "_" prompts shows whether anything was
                ' typed. A blank date skips validation and still moves on to the type field.
                If txtDATE_OUT.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_OUT.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_OUT.Clear()
                        txtDATE_OUT.BackColor = Color.LightPink
                        txtDATE_OUT.Select()
                        Exit Sub
                    End If
                    Dim aDate1 As Date = CDate(txtDATE_OUT.Text)
                    ' The year is shifted back 543 years before the today check. For example, a
                    ' parsed 15/03/2567 is checked as 20240315, and a date after today is
                    ' rejected.
                    Dim aDate2 As Date = aDate1.AddYears(-543)
                    If CheckDateToday(aDate2.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_OUT.Clear()
                        txtDATE_OUT.BackColor = Color.LightPink
                        txtDATE_OUT.Select()
                        Exit Sub
                    End If
                End If
                ' RGB 255,255,128 is the field's normal light-yellow background. It replaces the
                ' LightPink error colour once the date is accepted.
                txtDATE_OUT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                txtTYPE_OUT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same checks as the Enter handler for when focus leaves by mouse or Tab. On success
    ''' it only restores the colour and does not move focus.
    ''' </summary>
    Private Sub txtDATE_OUT_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_OUT.Leave
        If txtDATE_OUT.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_OUT.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_OUT.Clear()
                txtDATE_OUT.BackColor = Color.LightPink
                Exit Sub
            End If
            Dim aDate1 As Date = CDate(txtDATE_OUT.Text)
            Dim aDate2 As Date = aDate1.AddYears(-543)
            If CheckDateToday(aDate2.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_OUT.Clear()
                txtDATE_OUT.BackColor = Color.LightPink
                Exit Sub
            End If
            txtDATE_OUT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
    End Sub
    Private Sub cmdDATE_OUT_Click(sender As System.Object, e As System.EventArgs) Handles cmdDATE_OUT.Click
        ' Showing the picker lets the user choose a date instead of typing one. Its handlers below
        ' write the value back into txtDATE_OUT.
        DateTimePicker3.Visible = True
    End Sub
    Private Sub DateTimePicker3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The value is formatted as dd/MM/yyyy, the same shape the masked date box and the
                ' validation code expect.
                txtDATE_OUT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker3_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker3.LostFocus
        txtDATE_OUT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        ' When the picker loses focus, the last value is copied back and entry continues at the
        ' withdrawal type.
        txtTYPE_OUT.Select()
    End Sub
    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        ' Copies every change at once, so the text box already shows the picked date before the
        ' picker closes.
        txtDATE_OUT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub txtTYPE_OUT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTYPE_OUT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter accepts only type codes 1 to 3. The code maps to a combo index by
                ' subtracting one, so "2" selects index 1, and focus then moves on to the
                ' provider.
                If txtTYPE_OUT.Text = "1" Or txtTYPE_OUT.Text = "2" Or txtTYPE_OUT.Text = "3" Then
                    cboTYPE_OUT.SelectedIndex = CInt(txtTYPE_OUT.Text) - 1
                    txtPROVIDER.Select()
                Else
                    MessageBox.Show("กำหนดประเภทการเบิกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK)
                    txtTYPE_OUT.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtTYPE_OUT_Leave(sender As Object, e As System.EventArgs) Handles txtTYPE_OUT.Leave
        If txtTYPE_OUT.Text.Replace("_", "") <> "" Then
            ' On Leave the check also accepts "4", which selects combo index 3. An empty mask is
            ' ignored and the message is shown without moving focus.
            If txtTYPE_OUT.Text = "1" Or txtTYPE_OUT.Text = "2" Or txtTYPE_OUT.Text = "3" Or txtTYPE_OUT.Text = "4" Then
                cboTYPE_OUT.SelectedIndex = CInt(txtTYPE_OUT.Text) - 1
            Else
                MessageBox.Show("กำหนดประเภทการเบิกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK)
            End If
        End If
    End Sub
    Private Sub cboTYPE_OUT_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboTYPE_OUT.SelectionChangeCommitted
        ' Reverse of the mapping above: index 0 writes "1" into the type box, and focus then jumps
        ' straight to the provider.
        txtTYPE_OUT.Text = cboTYPE_OUT.SelectedIndex + 1
        txtPROVIDER.Select()
    End Sub
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CheckPROVIDER decides whether the typed code is valid. On success the combo
                    ' is set by ValueMember (the PROVIDER code) and entry moves on to the remark.
                    ' On failure the text is selected so the user can retype it.
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        txtREMARK.Select()
                    Else
                        MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        ' An empty provider box is allowed on Leave and not checked. A non-empty one is checked
        ' like the Enter path, but focus is left where the user sent it.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        Else
        End If
    End Sub
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' The combo's ValueMember is the provider code, so the text box gets the code, not the
        ' displayed name.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        txtREMARK.Select()
    End Sub
    Private Sub txtREMARK_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtREMARK.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The remark is the last header field, so Enter moves focus to the add button. A
                ' second Enter can then press it.
                cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
