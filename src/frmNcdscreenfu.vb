''' <summary>
''' Data-entry form for one follow-up screening record in m_ncdscreenfu: weight, height, waist, two
''' blood-pressure readings, blood sugar with its test method, HbA1C, provider, suggestion and risk
''' text. Load fills the provider and test-method combo boxes first. When pROWID is set, Load then
''' copies that row into the boxes and sets tmpUpdate, so SaveData updates that row instead of
''' inserting a new one. Each entry box has a KeyDown handler that normalises the value on Enter and
''' moves focus along a fixed chain (date, weight, height, waist, SBP_1, DBP_1, SBP_2, DBP_2,
''' BSLEVEL, BSTEST, HbA1C, risk). Each box also has a Leave handler that repeats the check when
''' focus leaves some other way. Dates are shown with 543 added to the stored year and are converted
''' back before any query or write.
''' </summary>
Public Class frmNcdscreenfu

    ''' <summary>
    ''' Runs once when the form opens. The combo boxes are bound before the record is read, because
    ''' the record step sets their SelectedValue, and that only works once DataSource and
    ''' ValueMember are in place.
    ''' </summary>
    Private Sub frmNcdscreenfu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' Lists providers whose STATUS is '1', sorted by NAME, each labelled 'code : prefix name
        ' surname'. IFNULL keeps a missing prefix from turning the whole CONCAT label into NULL.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' With no active providers, the combo is left unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = sPROVIDER
            End With
        End If
        ' This is set unconditionally, so the provider text box shows sPROVIDER even when the
        ' combo could not be bound and cannot display it.
        txtPROVIDER.Text = sPROVIDER

        '----render BSTEST
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("BSTEST_CODE,CONCAT(BSTEST_CODE,' : ',BSTEST_DESC) AS BSTEST_DESC", "l_bstest", " WHERE STATUS = '1' ORDER BY BSTEST_CODE")
        ' Test methods with STATUS '1', ordered by code and labelled 'code : description'.
        ' Selecting index 0 in code does not raise SelectionChangeCommitted, so txtBSTEST stays
        ' empty until the user commits a choice or types a code.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboBSTEST
                .DataSource = ds.Tables(0)
                .DisplayMember = "BSTEST_DESC"
                .ValueMember = "BSTEST_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' A non-empty pROWID means an existing record is being edited. An empty one leaves every
        ' box blank for a new record.
        If pROWID <> "" Then

            ' pROWID goes through SqlEscape so that a quote inside it cannot end the SQL string
            ' literal early.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreenfu", " WHERE ROWID = '" & SqlEscape(pROWID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then

                If IsDBNull(ds.Tables(0).Rows(0).Item("DATE_SERV")) = False Then
                    If ds.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                        ' DATE_SERV is stored as yyyyMMdd, and 543 is added to its first four
                        ' digits before parsing. Example: '20240115' gives 2024+543=2567, so the
                        ' text '25670115' is shown as '15/01/2567'. SaveData and the search button
                        ' subtract the same 543, so a round trip returns the stored value.
                        txtDATE_SERV.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If
                End If

                ' Each column is copied only when it is not DBNull, so a NULL leaves the box as it
                ' was. Values are assigned exactly as stored, without the formatting the Leave
                ' handlers apply.
                If IsDBNull(ds.Tables(0).Rows(0).Item("WEIGHT")) = False Then
                    txtWEIGHT.Text = ds.Tables(0).Rows(0).Item("WEIGHT")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("HEIGHT")) = False Then
                    txtHEIGHT.Text = ds.Tables(0).Rows(0).Item("HEIGHT")
                End If

                If IsDBNull(ds.Tables(0).Rows(0).Item("WAIST_CM")) = False Then
                    txtWAIST_CM.Text = ds.Tables(0).Rows(0).Item("WAIST_CM")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("SBP_1")) = False Then
                    txtSBP_1.Text = ds.Tables(0).Rows(0).Item("SBP_1")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("DBP_1")) = False Then
                    txtDBP_1.Text = ds.Tables(0).Rows(0).Item("DBP_1")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("SBP_2")) = False Then
                    txtSBP_2.Text = ds.Tables(0).Rows(0).Item("SBP_2")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("DBP_2")) = False Then
                    txtDBP_2.Text = ds.Tables(0).Rows(0).Item("DBP_2")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("BSLEVEL")) = False Then
                    txtBSLEVEL.Text = ds.Tables(0).Rows(0).Item("BSLEVEL")
                End If
                ' The code is written to the text box and then mirrored into the combo, so both
                ' views show the same method. SaveData reads only the text box.
                If IsDBNull(ds.Tables(0).Rows(0).Item("BSTEST")) = False Then
                    txtBSTEST.Text = ds.Tables(0).Rows(0).Item("BSTEST")
                    cboBSTEST.SelectedValue = txtBSTEST.Text
                End If
                ' The provider stored on the record replaces the sPROVIDER default set above.
                If IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) = False Then
                    txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                End If

                If IsDBNull(ds.Tables(0).Rows(0).Item("SUGGEST")) = False Then
                    txtSuggest.Text = ds.Tables(0).Rows(0).Item("SUGGEST")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("RISK")) = False Then
                    txtRisk.Text = ds.Tables(0).Rows(0).Item("RISK")
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("HBA1C")) = False Then
                    txtHbA1C.Text = ds.Tables(0).Rows(0).Item("HBA1C")
                End If

                ' tmpUpdate is set only when the row was found. If pROWID matches nothing,
                ' SaveData takes the insert path.
                tmpUpdate = True
            End If
            ' This runs whenever pROWID is non-empty, whether or not the row was found.
            cmdSave.Enabled = True

            ' Selecting all the text lets the user type straight over the loaded date.
            txtDATE_SERV.Select()
            txtDATE_SERV.SelectAll()
        End If

        ' This runs after the record block, so a non-empty sHEIGHT replaces any height loaded from
        ' the record.
        If sHEIGHT <> "" Then
            txtHEIGHT.Text = sHEIGHT
        End If

        txtDATE_SERV.Select()

    End Sub

#Region "วันที่ติดตาม"

    ''' <summary>
    ''' Enter validates the date, then moves to the weight box. '/' and '_' are stripped only to
    ''' test for emptiness, so an untouched mask counts as empty and Enter moves on without any
    ''' checks.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        ' The outer Try discards any exception raised in the handler; focus then stays in the date
        ' box.
        Try
            Dim txt_date As Date
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    ' A date that CheckDate rejects is cleared and the box turned pink, and focus
                    ' is kept here.
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                    txt_date = CType(txtDATE_SERV.Text, Date)
                    ' The typed year carries the 543 offset, so AddYears(-543) removes it before
                    ' the value reaches CheckDateToday. For example, 15/01/2567 is passed as
                    ' '20240115'. A rejection is handled the same way as above.
                    If CheckDateToday(txt_date.AddYears(-543).ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                End If
                txtWEIGHT.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter checks when focus leaves by mouse or Tab. It does not re-select the box,
    ''' so focus still moves on; the cleared pink box marks the problem.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            End If
            Dim ntxt_Date As Date = CType(txtDATE_SERV.Text, Date)
            If CheckDateToday(ntxt_Date.AddYears(-543).ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
            Else
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' The three picker handlers each copy the picker's value into the date box as dd/MM/yyyy. The
    ''' copied text then goes through the date box's own checks on Enter or Leave.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = CType(DateTimePicker1.Value, Date).ToString("dd/MM/yyyy")
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = CType(DateTimePicker1.Value, Date).ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' This fires on every change, so moving through the picker keeps overwriting whatever was
    ''' typed in the date box.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = CType(DateTimePicker1.Value, Date).ToString("dd/MM/yyyy")
    End Sub

#End Region

#Region "น้ำหนัก"

    ''' <summary>
    ''' Enter formats the weight to one decimal, e.g. '65.27' becomes '65.3' and '65' becomes
    ''' '65.0', then moves to height. Text that CDbl cannot read shows an error and keeps focus with
    ''' the text selected.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtHEIGHT.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave applies the same formatting. An empty box also fails CDbl and shows the error, but
    ''' focus still leaves, because Leave cannot cancel the move.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
            Exit Sub
        End Try
    End Sub

#End Region


#Region "ส่วนสูง"

    ''' <summary>
    ''' CInt rounds the height to a whole number, then values above 300 or from 1 to 19 are
    ''' rejected, while 0 passes. Example: '170.4' becomes '170' and focus moves to waist; '350' and
    ''' '15' both show an error and keep focus.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtWAIST_CM.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the height checks on Leave. The messages appear, but focus still moves away.
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
            Exit Sub
        End Try
    End Sub

#End Region

#Region "เส้นรอบเอว"

    ''' <summary>
    ''' Waist and the four blood-pressure boxes below share one pattern: CInt rounds the text to a
    ''' whole number, '##0' writes it back, and Enter moves to the next box in the chain. Empty or
    ''' non-numeric text shows an error and, on Enter, keeps focus.
    ''' </summary>
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                txtSBP_1.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave runs the same conversion, so an empty box fails CInt here too and shows the error.
    ''' </summary>
    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
            Exit Sub
        End Try
    End Sub

#End Region

#Region "ความดันเลือดครั้งที่ 1"

    ''' <summary>
    ''' First systolic reading; Enter continues the chain to the first diastolic box.
    ''' </summary>
    Private Sub txtSBP_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP_1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_1.SelectAll()
                    Exit Sub
                End Try
                txtDBP_1.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_1.Leave
        Try
            txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_1.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtDBP_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP_1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_1.SelectAll()
                    Exit Sub
                End Try
                txtSBP_2.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_1.Leave
        Try
            txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_1.SelectAll()
            Exit Sub
        End Try
    End Sub

#End Region

#Region "ความดันเลือดครั้งที่ 2"

    ''' <summary>
    ''' The second reading follows the same rules; DBP_2's Enter then leads to the blood sugar box.
    ''' </summary>
    Private Sub txtSBP_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_2.SelectAll()
                    Exit Sub
                End Try
                txtDBP_2.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_2.Leave
        Try
            txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_2.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtDBP_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_2.SelectAll()
                    Exit Sub
                End Try
                txtBSLEVEL.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_2.Leave
        Try
            txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_2.SelectAll()
            Exit Sub
        End Try
    End Sub

#End Region

#Region "ระดับน้ำตาลในเลือด"

    ''' <summary>
    ''' Enter rounds the blood sugar level to an integer with '##0' and moves to txtBSTEST. Empty
    ''' text fails CInt and shows the error.
    ''' </summary>
    Private Sub txtBSLEVEL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSLEVEL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBSLEVEL.SelectAll()
                    Exit Sub
                End Try
                txtBSTEST.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the Enter path, an empty box is allowed here. A non-empty value goes through CInt and
    ''' is written with two decimals, e.g. '105' becomes '105.00'. After Enter, the box first shows
    ''' '105' and then '105.00' once focus leaves.
    ''' </summary>
    Private Sub txtBSLEVEL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSLEVEL.Leave
        If txtBSLEVEL.Text <> "" Then
            Try
                txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0.00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBSLEVEL.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

#End Region

#Region "วิธีการตรวจน้ำตาล"

    ''' <summary>
    ''' Only the codes '1' to '4' are accepted; anything else shows an error and keeps focus. A
    ''' valid code is not pushed into cboBSTEST, so the combo can show a different method from the
    ''' text box that SaveData reads.
    ''' </summary>
    Private Sub txtBSTEST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSTEST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim list As String() = New String() {"1", "2", "3", "4"}
                If Array.IndexOf(list, txtBSTEST.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติความดันฯในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                txtHbA1C.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A committed combo choice overwrites txtBSTEST with the selected code and jumps straight to
    ''' HbA1C.
    ''' </summary>
    Private Sub cboBSTEST_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBSTEST.SelectionChangeCommitted
        txtBSTEST.Text = cboBSTEST.SelectedValue
        txtHbA1C.Select()
    End Sub

#End Region

#Region "Hb1AC"

    ''' <summary>
    ''' Uses the same whole-number rule as the other numeric boxes; Enter then moves to txtRisk.
    ''' </summary>
    Private Sub txtHBA1C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHbA1C.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHbA1C.Text = CInt(txtHbA1C.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHbA1C.SelectAll()
                    Exit Sub
                End Try
                txtRisk.Select()
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like BSLEVEL: an empty box passes on Leave, and a value goes through CInt and is shown
    ''' with two decimals, e.g. '7' becomes '7.00'.
    ''' </summary>
    Private Sub txtHBA1C_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHbA1C.Leave
        If txtHbA1C.Text <> "" Then
            Try
                txtHbA1C.Text = CInt(txtHbA1C.Text).ToString("##0.00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHbA1C.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

#End Region

#Region "ผู้ติดตาม"

    ''' <summary>
    ''' On Enter, a code that CheckPROVIDER accepts is mirrored into the combo and focus goes to
    ''' cmdSave. A rejected code shows an error and keeps the text selected. The inner Try swallows
    ''' exceptions from CheckPROVIDER or the combo, and focus still moves to cmdSave afterwards.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                cmdSave.Focus()
            Else

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps txtPROVIDER, which SaveData reads, equal to the provider chosen in the combo.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Empty provider text is accepted when leaving; only a non-empty code is checked and mirrored
    ''' into the combo.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        Else
        End If
    End Sub

#End Region
    ''' <summary>
    ''' False for a new record; Load sets it True once the pROWID row is found. SaveData branches on
    ''' it to choose between insert and update.
    ''' </summary>
    Private tmpUpdate As Boolean = False
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call SaveData()
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal: backslashes are doubled first, then each quote
    ''' gets a backslash. The order matters. If reversed, the backslash added before a quote would
    ''' itself be doubled, and the quote would end the literal. Example: O'Ne\ becomes O\'Ne\\.
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlEscape(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    ''' <summary>
    ''' Collects the box values, converts the date back to its stored form, and then either inserts
    ''' a row or updates the pROWID row before confirming and closing the form. The local sHEIGHT
    ''' here hides the sHEIGHT that Load reads. CDate throws on an empty or unreadable date box, and
    ''' nothing in this method catches it.
    ''' </summary>
    Private Sub SaveData()

        Dim sDATE_SERV As String = ""
        Dim sWEIGHT As String = ""
        Dim sHEIGHT As String = ""
        Dim sWAIST_CM As String = ""
        Dim sSBP_1 As String = ""
        Dim sDBP_1 As String = ""
        Dim sSBP_2 As String = ""
        Dim sDBP_2 As String = ""
        Dim sBSLEVEL As String = ""
        Dim sHBA1C As String = ""
        Dim sBSTEST As String = ""
        Dim sPROVIDER As String = ""
        Dim sD_UPDATE As String = ""

        sDATE_SERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' This reverses the Load conversion: '15/01/2567' gives '25670115', and 2567-543=2024
        ' yields '20240115'.
        sDATE_SERV = CDbl(sDATE_SERV.ToString.Substring(0, 4)) - 543 & sDATE_SERV.ToString.Substring(4, 4)
        ' '_' is removed from the masked boxes so unfilled mask positions are not stored. The
        ' blood-pressure, sugar and HbA1C boxes are taken exactly as shown.
        sWEIGHT = SqlEscape(txtWEIGHT.Text.Replace("_", ""))
        sHEIGHT = SqlEscape(txtHEIGHT.Text.Replace("_", ""))
        sWAIST_CM = SqlEscape(txtWAIST_CM.Text.Replace("_", ""))
        sSBP_1 = SqlEscape(txtSBP_1.Text)
        sDBP_1 = SqlEscape(txtDBP_1.Text)
        sSBP_2 = SqlEscape(txtSBP_2.Text)
        sDBP_2 = SqlEscape(txtDBP_2.Text)
        sBSLEVEL = SqlEscape(txtBSLEVEL.Text)
        sHBA1C = SqlEscape(txtHbA1C.Text)
        sBSTEST = SqlEscape(txtBSTEST.Text.Replace("_", ""))
        sPROVIDER = SqlEscape(txtPROVIDER.Text.Replace("_", ""))
        ' MySQL_Sysdate is called twice. Its first four characters are read as a year and reduced
        ' by 543, and the next ten characters are appended unchanged.
        sD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Dim ChkActive As String = ""
        ' Checked means STATUS_AF '0' and unchecked means '1'. This value is used only by the
        ' update below; a new row is always written with '1'.
        If CheckBox1.Checked = True Then
            ChkActive = "0"
        Else
            ChkActive = "1"
        End If

        If tmpUpdate = False Then
            ' Before inserting, the code looks for an active row (STATUS_AF '1') with the same
            ' pPID and service date. When one exists, the insert is skipped and control goes
            ' straight to the confirmation and close.
            Dim dsChk As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreenfu", " WHERE PID = '" & SqlEscape(pPID) & "' AND DATE_SERV = '" & sDATE_SERV & "' AND STATUS_AF = '1'")
            If dsChk.Tables(0).Rows.Count = 0 Then
                ' The column list and the value list are matched by position, so a new column must
                ' be added at the same place in both.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ncdscreenfu (HOSPCODE,PID,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,SUGGEST,RISK,HBA1C)", "'" & SqlEscape(vHcode) & "','" & SqlEscape(pPID) & "','" & sDATE_SERV & "','" & sWEIGHT & "','" & sHEIGHT & "','" & sWAIST_CM & "','" & sSBP_1 & "','" & sDBP_1 & "','" & sSBP_2 & "','" & sDBP_2 & "','" & sBSLEVEL & "','" & sBSTEST & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & SqlEscape(vUSERID) & "','1','" & SqlEscape(txtSuggest.Text) & "','" & SqlEscape(txtRisk.Text) & "','" & sHBA1C & "'")
            End If
        Else
            ' Updates by ROWID and rewrites DATE_SERV along with the other fields. The duplicate
            ' check above applies only on the insert path.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreenfu", "DATE_SERV = '" & sDATE_SERV & "', WEIGHT = '" & sWEIGHT & "',HEIGHT = '" & sHEIGHT & "',WAIST_CM = '" & sWAIST_CM & "',SBP_1  = '" & sSBP_1 & "',DBP_1 = '" & sDBP_1 & "',SBP_2 = '" & sSBP_2 & "',DBP_2 = '" & sDBP_2 & "',BSLEVEL = '" & sBSLEVEL & "',BSTEST = '" & sBSTEST & "',SUGGEST = '" & SqlEscape(txtSuggest.Text) & "',RISK = '" & SqlEscape(txtRisk.Text) & "',HBA1C = '" & sHBA1C & "',PROVIDER = '" & sPROVIDER & "',D_UPDATE = '" & sD_UPDATE & "', STATUS_AF = '" & ChkActive & "' ", "ROWID = '" & SqlEscape(pROWID) & "' ")
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The form closes right after the message, so each form instance saves once.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies a screening row for the same person and service date from m_ncdscreen into the boxes;
    ''' that is a different table from the one this form saves to. It then reads an HbA1C result
    ''' from m_labfu. A blank date box stops here with a message.
    ''' </summary>
    Private Sub cmdSearchNCDSCREEN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchNCDSCREEN.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        Dim sDate_Servicefu As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' Uses the same year conversion as SaveData, so the queries compare against the stored
        ' yyyyMMdd form.
        sDate_Servicefu = CDbl(sDate_Servicefu.ToString.Substring(0, 4)) - 543 & sDate_Servicefu.ToString.Substring(4, 4)

        ' Only rows with STATUS_AF '1' count; if several match, the first one returned is used.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreen", " WHERE PID = '" & SqlEscape(pPID) & "' AND DATE_SERV = '" & sDate_Servicefu & "' AND STATUS_AF = '1'")
        If ds.Tables(0).Rows.Count > 0 Then

            If IsDBNull(ds.Tables(0).Rows(0).Item("DATE_SERV")) = False Then
                If ds.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                    ' The matched row has the searched date, so this only rewrites the display as
                    ' dd/MM/yyyy.
                    txtDATE_SERV.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If

            ' Fills the same boxes as Load, except suggestion, risk and HbA1C, which keep their
            ' current text here.
            If IsDBNull(ds.Tables(0).Rows(0).Item("WEIGHT")) = False Then
                txtWEIGHT.Text = ds.Tables(0).Rows(0).Item("WEIGHT")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("HEIGHT")) = False Then
                txtHEIGHT.Text = ds.Tables(0).Rows(0).Item("HEIGHT")
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("WAIST_CM")) = False Then
                txtWAIST_CM.Text = ds.Tables(0).Rows(0).Item("WAIST_CM")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("SBP_1")) = False Then
                txtSBP_1.Text = ds.Tables(0).Rows(0).Item("SBP_1")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("DBP_1")) = False Then
                txtDBP_1.Text = ds.Tables(0).Rows(0).Item("DBP_1")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("SBP_2")) = False Then
                txtSBP_2.Text = ds.Tables(0).Rows(0).Item("SBP_2")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("DBP_2")) = False Then
                txtDBP_2.Text = ds.Tables(0).Rows(0).Item("DBP_2")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("BSLEVEL")) = False Then
                txtBSLEVEL.Text = ds.Tables(0).Rows(0).Item("BSLEVEL")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("BSTEST")) = False Then
                txtBSTEST.Text = ds.Tables(0).Rows(0).Item("BSTEST")
                cboBSTEST.SelectedValue = txtBSTEST.Text
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) = False Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

        Else
        End If

        '----HbA1C
        Dim ds_lab_hba1c As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labfu", " WHERE PID = '" & SqlEscape(pPID) & "' AND DATE_SERV = '" & sDate_Servicefu & "' AND STATUS_AF = '1' AND LAB_CODE = '0531601' ")
        ' The first matching lab row's LABRESULT replaces txtHbA1C; with no match, the box keeps
        ' its text. This query runs whether or not m_ncdscreen returned a row.
        If ds_lab_hba1c.Tables(0).Rows.Count > 0 Then
            txtHbA1C.Text = ds_lab_hba1c.Tables(0).Rows(0).Item("LABRESULT")
        End If

    End Sub

End Class
