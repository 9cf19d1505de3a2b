' Lists and edits one person's cervical screening records in the n_ca_cirvix table, chosen by the
' shared pPID value. ShowData queries rows not marked STATUS_AF '8' and DisplayData fills
' ListView1, keeping raw values in zero-width columns that ListView1Action later reads back into
' the entry fields. Dates are stored with a year 543 lower than the one typed and shown, so every
' read adds 543 and every write subtracts it. cmdAdd inserts a new row, cmdSave updates the row
' held in tmpRowID, and cmdDel marks it '8' so the next ShowData leaves it out; each of them then
' clears the fields and reloads the list.
Imports System.Globalization

Public Class frmCaCervixEdit

    Private tmpCID As String = ""
    ''' <summary>
    ''' ROWID of the row last picked in ListView1Action; cmdSave and cmdDel use it in their WHERE
    ''' clause.
    ''' </summary>
    Private tmpRowID As String = ""
    ''' <summary>
    ''' Raw stored DATE_SERV of the picked row. cmdSave compares the new date with it to skip the
    ''' duplicate check when the date did not change.
    ''' </summary>
    Private tmpDATE_SERV As String = ""
    Private tmpEnter As Boolean = False
    Private tmpAdd As Boolean = False
    Private tmpSex As String = ""
    Private tmpAge As String = ""
    Private tmpAgeM As String = ""
    Private tmpAgeD As String = ""
    Private tmpDiagCODE As String = ""

    Private Sub frmCaCervixEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Columns 0, 1, 3 and 6 have width 0 and hold raw ROWID, DATE_SERV, HOSP_SERV and RESULT.
        ' ListView1Action reads SubItems(1), (3) and (6) by these positions, so the column order
        ' must stay in step with DisplayData.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("HOSP_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่ตรวจ", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Load the list first; the button states set here are the same ones ShowData sets, so no
        ' row is editable until one is clicked.
        ShowData()
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        cmdSave.Enabled = False

    End Sub

    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click

        ' The search dialog is modal and hands its pick back through the shared vTmpHcode. It is
        ' cleared after reading so a later call does not pick up an old code.
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtVACCINEPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)

    End Sub

    ''' <summary>
    ''' Reloads the visible list for pPID, newest service date first. Rows with STATUS_AF '8' are
    ''' the ones cmdDel marks, so deleted records drop out here.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_ca_cirvix", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' Count is formatted with thousands separators, e.g. 1234 rows shows "จำนวน 1,234
            ' รายการ".
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ' Both branches reset the buttons so after any reload only Add is active until a row
            ' is selected again.
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds one ListViewItem per row in the column order set up at load: ROWID, raw date, shown
    ''' date, raw place, place with name, result label, raw result, update time.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim row As DataRow
        Dim ls As ListViewItem
        Dim result() As String = Nothing

        Dim f As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(I)
                ls = ListView1.Items.Add(row("ROWID"))

                If row("DATE_SERV") <> "" Then
                    ls.SubItems.Add(row("DATE_SERV"))
                    ' Stored "20240315" becomes "25670315" (year plus 543) and is parsed as
                    ' yyyyMMdd under the current culture, then shown with the "d MMM yyyy" format.
                    ls.SubItems.Add(DateTime.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    ls = ListView1.Items.Add("")
                    ls.SubItems.Add("")
                End If
                If IsDBNull(row("HOSP_SERV")) = False Then
                    ls.SubItems.Add(row("HOSP_SERV"))
                    ' Shown as "code : name", while SubItems(3) keeps the bare code for editing.
                    ls.SubItems.Add(row("HOSP_SERV") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(row("HOSP_SERV")))
                Else
                    ls.SubItems.Add("")
                    ls.SubItems.Add("")
                End If
                If IsDBNull(row("RESULT")) = False Then
                    ' Only "1" and "2" get a label; any other stored value shows a blank label but
                    ' is still kept raw in the next column.
                    Select Case row("RESULT")
                        Case "1"
                            ls.SubItems.Add("ปกติ")
                        Case "2"
                            ls.SubItems.Add("ผิดปกติ")
                        Case Else
                            ls.SubItems.Add("")
                    End Select
                    ls.SubItems.Add(row("RESULT"))
                Else
                    ls.SubItems.Add("")
                    ls.SubItems.Add("")
                End If
                If IsDBNull(row("D_UPDATE")) = False Then
                    Try
                        If row("D_UPDATE") <> "" Then
                            ' The date part is checked first in dd/MM/yyyy form; only if CheckDate
                            ' accepts it is the full 14-character yyyyMMddHHmmss value parsed with
                            ' the same +543 year shift.
                            If CheckDate(DateTime.ParseExact(CDbl(row("D_UPDATE").ToString.Substring(0, 4)) + 543 & row("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                                ls.SubItems.Add("")
                            Else
                                ls.SubItems.Add(DateTime.ParseExact(CDbl(row("D_UPDATE").ToString.Substring(0, 4)) + 543 & row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                            End If
                        Else
                            ls.SubItems.Add("")
                        End If
                    Catch ex As Exception
                        ls.SubItems.Add("")
                    End Try
                Else
                    ls.SubItems.Add("")
                End If
                ' Even rows are shaded for readability; the STATUS_AF '0' test below runs after
                ' it, so orange overrides the shading.
                If ls.Index Mod 2 = 0 Then
                    ls.BackColor = Color.MintCream
                End If
                If row("STATUS_AF") = "0" Then
                    ls.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                ' With only mask placeholders left the field counts as empty: validation is
                ' skipped and focus still moves on.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
                Else
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                    ' The typed date is converted with the current culture, then 543 years are
                    ' taken off before the future-date check, e.g. 15/03/2567 is checked as
                    ' 20240315.
                    Dim mDate As Date = txtDATE_SERV.Text
                    Dim ServDate As Date = mDate.AddYears(-543)
                    If CheckDateToday(ServDate.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                End If
                ' Enter moves focus to the service place code only after the date passed both
                ' checks or was empty.
                txtVACCINEPLACE.Select()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same checks as the Enter handler, but the field is not refocused, so the user may leave it
    ''' blank after an error.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave

        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
        Else
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            End If
            Dim mDate As Date = txtDATE_SERV.Text
            Dim ServDate As Date = mDate.AddYears(-543)
            If CheckDateToday(ServDate.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            Else

            End If
        End If

    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                ' The picker value is copied in dd/MM/yyyy form, the same form txtDATE_SERV is
                ' parsed in elsewhere.
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus

        ' Leaving the picker both copies its value and moves focus on to the place code.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtVACCINEPLACE.Select()

    End Sub

    ''' <summary>
    ''' Keeps the text box in step with every picker change, not only on Enter or leaving.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged

        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

    End Sub

    Private Sub txtVACCINEPLACE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVACCINEPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A blank code passes; a non-blank one must be accepted by CheckHOSP. With And,
                ' CheckHOSP is called even for a blank code.
                If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVACCINEPLACE.BackColor = Color.LightPink
                    txtVACCINEPLACE.Select()
                    txtVACCINEPLACE.SelectAll()
                Else
                    ' On success the field returns to its normal yellow, the unit name is looked
                    ' up into the label and focus moves to the result.
                    txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
                    lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
                    txtRESULT.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVACCINEPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVACCINEPLACE.Leave

        If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.BackColor = Color.LightPink
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
        Else
            txtVACCINEPLACE.BackColor = Color.FromArgb(255, 255, 128)
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        End If

    End Sub

    Private Sub txtRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRESULT.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Blank results are allowed; only a non-blank value other than "1" or "2" is rejected.
            ' A valid value ticks the matching option button.
            If txtRESULT.Text.Replace("_", "") <> "" Then
                If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                    Dim s As String = txtRESULT.Text
                    Select Case s
                        Case "1"
                            optResult1.Checked = True
                        Case "2"
                            optResult2.Checked = True
                    End Select
                Else
                    MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRESULT.Select()
                End If
            Else
            End If
        End If

    End Sub

    Private Sub txtRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRESULT.Leave

        If txtRESULT.Text.Replace("_", "") <> "" Then
            If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                Dim s As String = txtRESULT.Text
                Select Case s
                    Case "1"
                        optResult1.Checked = True
                    Case "2"
                        optResult2.Checked = True
                End Select
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' The option buttons write the same codes back into txtRESULT, so either input keeps the other
    ''' in step.
    ''' </summary>
    Private Sub optResult1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optResult1.Click

        If optResult1.Checked = True Then
            txtRESULT.Text = "1"
        End If

    End Sub

    Private Sub optResult2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optResult2.Click

        If optResult2.Checked = True Then
            txtRESULT.Text = "2"
        End If

    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    ''' <summary>
    ''' Copies the selected row's raw values back into the entry fields. If several rows are
    ''' selected, the last one's values remain.
    ''' </summary>
    Private Sub ListView1Action()
        For I As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(I)
                ' Raw DATE_SERV "20240315" is shown as "15/03/2567", the same +543 form the save
                ' code expects to read back.
                txtDATE_SERV.Text = DateTime.ParseExact(CDbl(.SubItems(1).Text.Substring(0, 4)) + 543 & .SubItems(1).Text.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                tmpRowID = .SubItems(0).Text
                txtRESULT.Text = .SubItems(6).Text
                tmpDATE_SERV = .SubItems(1).Text
                txtVACCINEPLACE.Text = .SubItems(3).Text
                lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
            End With
        Next

        If txtRESULT.Text = "1" Then
            optResult1.Checked = True
        ElseIf txtRESULT.Text = "2" Then
            optResult2.Checked = True
        End If

        ' Records whose service place equals vHcode cannot be saved or deleted from here, matching
        ' the rule in cmdSave and cmdAdd that rejects that code.
        If txtVACCINEPLACE.Text = vHcode Then
            cmdSave.Enabled = False
            cmdDel.Enabled = False
        Else
            cmdSave.Enabled = True
            cmdDel.Enabled = True
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim ServDate As String
        Dim HOSPCODE As String
        Dim RESULT As String
        Dim ServYear As String
        Dim ds As DataSet

        ' Checks run in this order: a date is needed, the place may not be vHcode, and the place
        ' may not be blank; the first failure stops the save.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกวันที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = vHcode Then
            MessageBox.Show("ให้บริการเองไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกสถานหน่วยบริการที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        Else
            Dim mDate As Date = txtDATE_SERV.Text
            ServDate = mDate.ToString("yyyyMMdd")
            ' Reverses the display shift: "15/03/2567" gives "25670315", then 2567 - 543 = 2024,
            ' so "20240315" is stored.
            ServDate = CDbl(ServDate.ToString.Substring(0, 4)) - 543 & ServDate.ToString.Substring(4, 4)
        End If
        RESULT = txtRESULT.Text.Replace("_", "")
        HOSPCODE = txtVACCINEPLACE.Text.Replace("_", "")

        ' The code reads the first 14 characters of MySQL_Sysdate as yyyyMMddHHmmss and takes 543
        ' off the year, e.g. "25670315142530" becomes "20240315142530".
        ServYear = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' A duplicate check is only needed when the date moved; otherwise the row would match
        ' itself.
        If ServDate <> tmpDATE_SERV Then
            ds = ClsBusiness.Lc_Business.SELECT_DATA("n_ca_cirvix", "WHERE PID = '" & pPID & "' AND DATE_SERV = '" & ServDate & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        ' Updates the date, result, place, update time and user of the one row in tmpRowID.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_ca_cirvix", "DATE_SERV = '" & ServDate & "',RESULT = '" & RESULT & "',HOSP_SERV = '" & HOSPCODE & "',D_UPDATE = '" & ServYear & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpRowID & "'")

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ' Fields are cleared before the reload so the form is ready for the next entry; the date
        ' box keeps its value.
        Call ClearData2()
        Call ShowData()

    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        ' Only an explicit No cancels; closing the dialog any other way goes on with the delete.
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim ServYear As String
        ServYear = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' The row is not removed but given STATUS_AF '8', which the ShowData and duplicate queries
        ' both exclude.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_ca_cirvix", " STATUS_AF = '8', D_UPDATE = '" & ServYear & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpRowID & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ClearData2()
        ' Resets the date box to today's date from MySQL_Sysdate without the -543 shift, so it
        ' stays in the shifted form the box is read in.
        txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        Call ShowData()

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Dim ServDate As String
        Dim ds As DataSet
        Dim HOSPCODE As String
        Dim RESULT As String
        Dim ServYear As String

        ' Same validation order and date conversion as cmdSave.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกวันที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = vHcode Then
            MessageBox.Show("ให้บริการเองไม่สามารถบันทึกได้!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtVACCINEPLACE.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("บันทึกสถานหน่วยบริการที่ตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        Else
            Dim mDate As Date = txtDATE_SERV.Text
            ServDate = mDate.ToString("yyyyMMdd")
            ServDate = CDbl(ServDate.ToString.Substring(0, 4)) - 543 & ServDate.ToString.Substring(4, 4)
        End If
        RESULT = txtRESULT.Text.Replace("_", "")
        HOSPCODE = txtVACCINEPLACE.Text.Replace("_", "")

        ServYear = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' A new record is refused if a row not marked '8' already exists for this person on the
        ' same service date.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("n_ca_cirvix", "WHERE PID = '" & pPID & "' AND DATE_SERV = '" & ServDate & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' HOSPCODE is set to vHcode and HOSP_SERV to the typed place, so the row records both
            ' the unit entering it and the unit that did the exam; new rows start with STATUS_AF
            ' '2'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_ca_cirvix (HOSPCODE,PID,DATE_SERV,HOSP_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & ServDate & "','" & HOSPCODE & "','" & RESULT & "','" & ServYear & "','" & vUSERID & "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            Call ClearData2()
            Call ShowData()
        End If

    End Sub


    ''' <summary>
    ''' Clears the result and place fields and both option buttons; the date field is left for the
    ''' next entry.
    ''' </summary>
    Private Sub ClearData2()

        txtRESULT.Text = ""
        optResult1.Checked = False
        optResult2.Checked = False
        txtVACCINEPLACE.Text = ""
        lblVACCINEPLACE.Text = ""

    End Sub

End Class
