' Loads one m_anc visit record into edit controls when a list row is clicked, then lets the Save
' and Delete buttons rewrite or soft-delete that same record. The record is identified by the
' shared tmpROWID_ANC field. After either action the form resets to add mode and calls ShowDataANC
' to reload the list. Dates are shown with 543 added to the stored year and saved in yyyyMMdd with
' 543 taken off again. Radio buttons and date pickers fill code and date text boxes, and most
' changes call CheckLABOR. A one-shot timer tests a second database connection that enables the
' online button, and other buttons open modal forms whose inputs travel through shared fields.
Partial Public Class frmAncService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the m_anc row for the selected list item and switches the form into edit mode. With
    ''' several items selected, the loop leaves tmpROWID_ANC holding the last item's subitem 7. With
    ''' none selected, it keeps the row id it already held. When the query finds no row, no control
    ''' changes.
    ''' </summary>
    Private Sub ListView1Action()
        Dim lvDoDouble As Integer = 0
        For x As Integer = lvDoDouble To ListView1.SelectedItems.Count - 1
            Dim lvList As ListViewItem
            lvList = ListView1.SelectedItems(x)
            tmpROWID_ANC = lvList.SubItems(7).Text
        Next
        ' tmpROWID_ANC is also the key that cmdSave_Click and cmdDel_Click update by, so it must
        ' be set here before either button acts.
        Dim DbAssetTree As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE ROWID = '" & tmpROWID_ANC & "'")
        If DbAssetTree.Tables(0).Rows.Count > 0 Then
            ' Stored DATE_SERV is yyyyMMdd. 543 is added to its first four characters and MMdd is
            ' appended before parsing, e.g. "20240115" becomes the text "25670115", which is
            ' parsed as yyyyMMdd and shown as dd/MM/yyyy.
            txtDATE_SERV.Text = Date.ParseExact(CDbl(DbAssetTree.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & DbAssetTree.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            If IsDBNull(DbAssetTree.Tables(0).Rows(0).Item("GA")) = False Then
                txtGA.Text = DbAssetTree.Tables(0).Rows(0).Item("GA")
            End If
            If IsDBNull(DbAssetTree.Tables(0).Rows(0).Item("ANCRESULT")) = False Then
                ' The code goes into the text box and is mirrored onto one of the three radio
                ' buttons. A code other than 1, 2 or 9 leaves all the buttons as they were.
                txtANCRESULT.Text = DbAssetTree.Tables(0).Rows(0).Item("ANCRESULT")
                If txtANCRESULT.Text = "1" Then
                    optANCRESULT1.Checked = True
                ElseIf txtANCRESULT.Text = "2" Then
                    optANCRESULT2.Checked = True
                ElseIf txtANCRESULT.Text = "9" Then
                    optANCRESULT9.Checked = True
                End If
            End If

            If IsDBNull(DbAssetTree.Tables(0).Rows(0).Item("PROVIDER")) = False Then
                txtPROVIDER.Text = DbAssetTree.Tables(0).Rows(0).Item("PROVIDER")
                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so
                ' txtPROVIDER is filled directly on the line above.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            ' Edit mode: Save and Delete act on tmpROWID_ANC, and Add stays disabled until a save
            ' or delete resets the buttons.
            GroupBox2.Enabled = True
            cmdSave.Enabled = True
            cmdDel.Enabled = True
            cmdAdd.Enabled = False

        End If

    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    ''' <summary>
    ''' Escapes text for use inside a single-quoted MySQL literal via MySqlHelper.EscapeString, and
    ''' turns Nothing into an empty string so concatenation never meets a null.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
    ''' <summary>
    ''' Validates the controls in order, stopping at the first failure with a message and focus on
    ''' that field. It then rewrites the loaded m_anc row and resets the form to add mode.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The date box is masked, so underscores and slashes are stripped to tell an untouched
        ' mask from a typed date.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If


        ' OrElse keeps CDbl from running on an empty string. GA must be at least 1, so "0" is
        ' rejected.
        If txtGA.Text = "" OrElse CDbl(txtGA.Text) < 1 Then
            MessageBox.Show("กำหนดอายุครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.Select()
            Exit Sub
        End If
        ' The result is checked through the radio buttons, because CheckOption fills txtANCRESULT
        ' from whichever button is checked.
        If optANCRESULT1.Checked = False And optANCRESULT2.Checked = False And optANCRESULT9.Checked = False Then
            MessageBox.Show("กำหนดผลการตรวจครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtANCRESULT.Select()
            Exit Sub
        End If

        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If
        Dim nGravida As String = txtGRAVIDA.Text
        Dim nPROVIDER As String = txtPROVIDER.Text
        ' Reverses the load conversion: CDate reads the dd/MM/yyyy text, which is formatted
        ' yyyyMMdd and has 543 taken off the year, e.g. "15/01/2567" gives "25670115" and then
        ' "20240115".
        Dim dDATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        dDATE_SERV = CDbl(dDATE_SERV.ToString.Substring(0, 4)) - 543 & dDATE_SERV.ToString.Substring(4, 4)
        ' CheckANCNO derives the ANC number from the GA text on every save, so changing GA can
        ' change ANCNO.
        Dim nAnc As String = CheckANCNO(txtGA.Text)
        Dim nGA As String = txtGA.Text
        Dim nANCRESULT As String = txtANCRESULT.Text
        ' The server time string has 543 subtracted from its first four characters, and the next
        ' ten characters are appended unchanged.
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Try
            ' Every edit sets STATUS_AF to '2'. Each value passes through SqlText before being
            ' quoted.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "DATE_SERV = '" & SqlText(dDATE_SERV) & "',ANCNO = '" & SqlText(nAnc) & "', GA = '" & SqlText(nGA) & "',ANCRESULT = '" & SqlText(nANCRESULT) & "',PROVIDER = '" & SqlText(nPROVIDER) & "' ,D_UPDATE = '" & SqlText(D_UPDATE) & "',STATUS_AF = '2'", "ROWID = '" & SqlText(tmpROWID_ANC) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try
        ' The reset runs whether or not the update succeeded. Date, GA and result are cleared, the
        ' provider falls back to vPROVIDER_ID, and the buttons return to add mode before the list
        ' reloads.
        txtDATE_SERV.Text = ""
        txtGA.Text = ""
        txtANCRESULT.Text = ""
        txtPROVIDER.Text = vPROVIDER_ID
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        ShowDataANC()
    End Sub
    ''' <summary>
    ''' Soft-deletes the loaded row and logs the deletion in m_data_correct. The current provider
    ''' must have a CID on record, and the user must answer Yes to the confirmation.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim EDITOR_CID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If EDITOR_CID = "" Then
            ' The box offers OK and Cancel, but either answer exits.
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Deletion only sets STATUS_AF to '8' and stamps D_UPDATE and USER_REC, so the row stays
        ' in m_anc. The person lookup in cmdOnline_Click also skips rows marked '8'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", " STATUS_AF = '8', D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID_ANC & "'")

        ' The service date still shown from ListView1Action is converted back to yyyyMMdd by
        ' subtracting 543 from the year, as in cmdSave_Click, so the box must hold a parseable
        ' date here.
        Dim dDATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        dDATE_SERV = CDbl(dDATE_SERV.ToString.Substring(0, 4)) - 543 & dDATE_SERV.ToString.Substring(4, 4)

        ' Builds key/value text with # around every key and value, holding vHcode, sPID, the
        ' service date and the deleting provider's CID.
        Dim DATA_CORRECT As String = "{#HOSPCODE#:#" & vHcode & _
                                     "#,#PID#:#" & sPID & _
                                     "#,#DATE_SERV#:#" & dDATE_SERV & _
                                     "#,#EDITOR_CID#:#" & EDITOR_CID & "#}"

        ' Each deletion adds one m_data_correct row tagged TABLENAME 'ANC' with STATUS_AF '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','ANC','" & DATA_CORRECT & "','" & D_UPDATE & "','" & "1" & "'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ' Add is re-enabled only when sSEQ is set.
        If sSEQ = "" Then cmdAdd.Enabled = False Else cmdAdd.Enabled = True
        txtDATE_SERV.Text = ""

        txtGA.Text = ""

        txtANCRESULT.Text = ""
        txtPROVIDER.Text = vPROVIDER_ID
        ShowDataANC()

    End Sub
    ''' <summary>
    ''' Mirrors each radio group into its code text box: buttons 1 to 4 and 9 give "1" to "4" and
    ''' "9", and the ANC result group has only 1, 2 and 9. A group with no button checked leaves its
    ''' box unchanged. CheckLABOR runs after every call.
    ''' </summary>
    Private Sub CheckOption()
        If optVDRL_RESULT1.Checked = True Then
            txtVDRL_RESULT.Text = "1"
        ElseIf optVDRL_RESULT2.Checked = True Then
            txtVDRL_RESULT.Text = "2"
        ElseIf optVDRL_RESULT3.Checked = True Then
            txtVDRL_RESULT.Text = "3"
        ElseIf optVDRL_RESULT4.Checked = True Then
            txtVDRL_RESULT.Text = "4"
        ElseIf optVDRL_RESULT9.Checked = True Then
            txtVDRL_RESULT.Text = "9"
        End If

        If optHB_RESULT1.Checked = True Then
            txtHB_RESULT.Text = "1"
        ElseIf optHB_RESULT2.Checked = True Then
            txtHB_RESULT.Text = "2"
        ElseIf optHB_RESULT3.Checked = True Then
            txtHB_RESULT.Text = "3"
        ElseIf optHB_RESULT4.Checked = True Then
            txtHB_RESULT.Text = "4"
        ElseIf optHB_RESULT9.Checked = True Then
            txtHB_RESULT.Text = "9"
        End If

        If optHIV_RESULT1.Checked = True Then
            txtHIV_RESULT.Text = "1"
        ElseIf optHIV_RESULT2.Checked = True Then
            txtHIV_RESULT.Text = "2"
        ElseIf optHIV_RESULT3.Checked = True Then
            txtHIV_RESULT.Text = "3"
        ElseIf optHIV_RESULT4.Checked = True Then
            txtHIV_RESULT.Text = "4"
        ElseIf optHIV_RESULT9.Checked = True Then
            txtHIV_RESULT.Text = "9"
        End If

        If optTHALASSEMIA1.Checked = True Then
            txtTHALASSEMIA.Text = "1"
        ElseIf optTHALASSEMIA2.Checked = True Then
            txtTHALASSEMIA.Text = "2"
        ElseIf optTHALASSEMIA3.Checked = True Then
            txtTHALASSEMIA.Text = "3"
        ElseIf optTHALASSEMIA4.Checked = True Then
            txtTHALASSEMIA.Text = "4"
        ElseIf optTHALASSEMIA9.Checked = True Then
            txtTHALASSEMIA.Text = "9"
        End If

        If optANCRESULT1.Checked = True Then
            txtANCRESULT.Text = "1"
        ElseIf optANCRESULT2.Checked = True Then
            txtANCRESULT.Text = "2"
        ElseIf optANCRESULT9.Checked = True Then
            txtANCRESULT.Text = "9"
        End If
        CheckLABOR()
    End Sub
    ''' <summary>
    ''' Each result button's Click handler goes through CheckOption, which re-derives all five
    ''' groups at once rather than only the clicked one.
    ''' </summary>
    Private Sub optVDRL_RESULT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT1.Click
        CheckOption()
    End Sub
    Private Sub optVDRL_RESULT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT2.Click
        CheckOption()
    End Sub

    Private Sub optVDRL_RESULT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT3.Click
        CheckOption()
    End Sub

    Private Sub optVDRL_RESULT4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT4.Click
        CheckOption()
    End Sub

    Private Sub optVDRL_RESULT9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT9.Click
        CheckOption()
    End Sub

    Private Sub optHB_RESULT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHB_RESULT1.Click
        CheckOption()
    End Sub

    Private Sub optHB_RESULT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHB_RESULT2.Click
        CheckOption()
    End Sub

    Private Sub optHB_RESULT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHB_RESULT3.Click
        CheckOption()
    End Sub

    Private Sub optHB_RESULT4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHB_RESULT4.Click
        CheckOption()
    End Sub

    Private Sub optHB_RESULT9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHB_RESULT9.Click
        CheckOption()
    End Sub

    Private Sub optHIV_RESULT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHIV_RESULT1.Click
        CheckOption()
    End Sub

    Private Sub optHIV_RESULT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHIV_RESULT2.Click
        CheckOption()
    End Sub

    Private Sub optHIV_RESULT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHIV_RESULT3.Click
        CheckOption()
    End Sub

    Private Sub optHIV_RESULT4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHIV_RESULT4.Click
        CheckOption()
    End Sub

    Private Sub optHIV_RESULT9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHIV_RESULT9.Click
        CheckOption()
    End Sub

    Private Sub optTHALASSEMIA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA1.Click
        CheckOption()
    End Sub

    Private Sub optTHALASSEMIA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA2.Click
        CheckOption()
    End Sub

    Private Sub optTHALASSEMIA3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA3.Click
        CheckOption()
    End Sub

    Private Sub optTHALASSEMIA4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA4.Click
        CheckOption()
    End Sub

    Private Sub optTHALASSEMIA9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA9.Click
        CheckOption()
    End Sub

    ''' <summary>
    ''' The ANC result handlers also tint txtANCRESULT light yellow (255, 255, 128) once a result is
    ''' chosen.
    ''' </summary>
    Private Sub optANCRESULT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optANCRESULT1.Click
        CheckOption()
        txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)
    End Sub

    Private Sub optANCRESULT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optANCRESULT2.Click
        CheckOption()
        txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)
    End Sub
    Private Sub optANCRESULT9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optANCRESULT9.Click
        CheckOption()

        txtANCRESULT.BackColor = Color.FromArgb(255, 255, 128)
    End Sub
    ''' <summary>
    ''' The date buttons only reveal their picker; the picker's events fill the text box.
    ''' </summary>
    Private Sub cmdLMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLMP.Click
        DateTimePicker1.Visible = True
    End Sub
    ''' <summary>
    ''' Pressing Enter copies the picked LMP. Any exception from the copy or from CheckLABOR is
    ''' swallowed.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
    End Sub

    ''' <summary>
    ''' Recomputes from the LMP: GA in whole weeks when a service date is present, then the EDC,
    ''' then enables the HCT date fields.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        Try
            ' Both sDATE_SERV and the date text box must be non-empty for GA to be recalculated.
            If sDATE_SERV <> "" And txtDATE_SERV.Text <> "" Then
                Dim date1 As Date = Date.ParseExact(txtLMP.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)
                Dim date2 As Date = Date.ParseExact(txtDATE_SERV.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)
                Dim diff As TimeSpan = date2 - date1
                ' The span becomes a Date counted from 1 January of year 1, so DayOfYear - 1 is
                ' the day count within a year. LMP 01/01 to service 15/03 of a non-leap year is 73
                ' days: date3 is 15 March, DayOfYear is 74, and 73 / 7 = 10.43 gives "10". With 74
                ' days, 10.57 gives "11". Spans of a year or more wrap round. A service date
                ' before the LMP throws, and the catch also skips the EDC.
                Dim date3 As New Date(diff.Ticks)
                txtGA.Text = ((date3.DayOfYear - 1) / 7).ToString("0")
            End If
            ' EDC is the LMP plus nine months and seven days, written ddMMyyyy without slashes,
            ' e.g. 01/01/2567 gives "08102567".
            txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(7).ToString("ddMMyyyy")
        Catch ex As Exception

        End Try
        ' HCT date entry is unlocked only after an LMP is picked; txtDATE_HCT2_KeyDown compares
        ' against that LMP.
        txtDATE_HCT.Enabled = True
        DateTimePicker3.Enabled = True

        txtDATE_HCT2.Enabled = True
        DateTimePicker5.Enabled = True
        CheckLABOR()
    End Sub
    Private Sub cmdEDC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEDC.Click
        DateTimePicker2.Visible = True
    End Sub
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        CheckLABOR()
    End Sub
    Private Sub cmdHCT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHCT.Click
        DateTimePicker3.Visible = True
    End Sub
    Private Sub DateTimePicker3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.LostFocus
    End Sub

    Private Sub DateTimePicker3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        CheckLABOR()
    End Sub
    Private Sub cmdDateServ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateServ.Click
        DateTimePicker4.Visible = True
    End Sub
    ''' <summary>
    ''' Unlike the other pickers, the service-date picker does not call CheckLABOR.
    ''' </summary>
    Private Sub DateTimePicker4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker4.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Leaving the picker copies its value again and returns focus to the masked date box.
    ''' </summary>
    Private Sub DateTimePicker4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker4.LostFocus
        txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()
    End Sub

    Private Sub DateTimePicker4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker4.ValueChanged
        txtDATE_SERV.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Fires only on a user selection, so txtPROVIDER follows the combo only when the user picks a
    ''' provider.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
    ''' <summary>
    ''' Copies the connection settings from l_config_mypcu_pro row '01' into ClsDataAccess3's shared
    ''' fields and tests that connection. cmdOnline is enabled only when getDB_Conn_db3 returns
    ''' True. Every path that reaches the test turns Timer1 off. If the config row is missing, only
    ''' the cursor changes.
    ''' </summary>
    Private Sub contest()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim tmpHost As String = ""
        Dim tmpUsername As String = ""
        Dim tmpPass As String = ""
        Dim tmpPort As String = ""
        Dim tmpDBname As String = ""
        Dim DbAssetTree As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        If DbAssetTree.Tables(0).Rows.Count > 0 Then
            tmpHost = DbAssetTree.Tables(0).Rows(0).Item("HOST")
            tmpUsername = DbAssetTree.Tables(0).Rows(0).Item("USERNAME")
            tmpPass = DbAssetTree.Tables(0).Rows(0).Item("PASSWORD")
            tmpPort = DbAssetTree.Tables(0).Rows(0).Item("PORT")
            tmpDBname = DbAssetTree.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = tmpHost
            ClsDataAccess3.G_DBPortServer3 = tmpPort
            ClsDataAccess3.G_DBUserName3 = tmpUsername
            ClsDataAccess3.G_DBPassword3 = tmpPass
            ClsDataAccess3.G_DBName3 = tmpDBname
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    cmdOnline.Enabled = True
                    Timer1.Enabled = False
                Else
                    cmdOnline.Enabled = False
                    Timer1.Enabled = False
                End If
            Catch ex As Exception
                cmdOnline.Enabled = False
                Timer1.Enabled = False
            End Try
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Makes the timer one-shot: the connection test runs on the first tick and the timer is then
    ''' disabled. The new Interval has no later effect because the timer stops right after.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        contest()
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Opens frmPrenatalOther for the current person through shared fields: vPrenatalForm "1",
    ''' vPrenatalGravida, and the decoded CID in proCID. proCID and vPrenatalForm are cleared after
    ''' the dialog closes, and ShowData reloads the form.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        If vPROVIDER_ID = "" Then
            MessageBox.Show("ไม่ใช่ผู้ให้บริการไม่สามารถดำเนินการได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If txtGRAVIDA.Text = "" Then
            MessageBox.Show("กรุณากำหนดครรภ์ที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtGRAVIDA.Select()
            Exit Sub
        End If
        vPrenatalForm = "1"
        ' The lookup uses pPID and skips rows marked '8'. If no row matches, tmpCID keeps its
        ' previous value.
        Dim DbAssetTree As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", " m_person ", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")

        If DbAssetTree.Tables(0).Rows.Count > 0 Then
            tmpCID = DbAssetTree.Tables(0).Rows(0).Item("CID")

        End If

        vPrenatalGravida = txtGRAVIDA.Text

        proCID = Decode(tmpCID)

        Dim frmX As New frmPrenatalOther
        frmX.ShowDialog()
        proCID = ""
        vPrenatalForm = ""
        ShowData()
    End Sub
    ''' <summary>
    ''' Passes the current GA, gravida and service date to frmANCdetail through sGA, sGRAVIDA and
    ''' ancDATE, then reloads the ANC list once the modal dialog closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        sGA = txtGA.Text
        sGRAVIDA = txtGRAVIDA.Text
        ancDATE = txtDATE_SERV.Text
        Dim frmX As New frmANCdetail
        frmX.ShowDialog()
        ShowDataANC()
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, but first requires a gravida.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If txtGRAVIDA.Text = "" Then
            MessageBox.Show("กรุณากำหนดครรภ์ที่ก่อน!!!", vProgram, MessageBoxButtons.OK)
            txtGRAVIDA.Select()
            Exit Sub
        End If
        sGA = txtGA.Text
        sGRAVIDA = txtGRAVIDA.Text
        ancDATE = txtDATE_SERV.Text
        Dim frmX As New frmANCdetail
        frmX.ShowDialog()
        ShowDataANC()
    End Sub
    Private Sub cmdHCT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHCT2.Click
        DateTimePicker5.Visible = True
    End Sub
    ''' <summary>
    ''' On Enter, checks a typed second HCT date when the masked box is not blank: it must be valid,
    ''' not after today, and not before the LMP. The first two failures clear the box and stop. The
    ''' third clears it but still moves focus on.
    ''' </summary>
    Private Sub txtDATE_HCT2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_HCT2.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                If txtDATE_HCT2.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_HCT2.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT2.Clear()
                        Exit Sub
                    End If

                    ' 543 is subtracted from the displayed year, so CheckDateToday receives the
                    ' same yyyyMMdd form that is stored.
                    If CheckDateToday(CDate(txtDATE_HCT2.Text).AddYears(-543).ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT2.Clear()
                        Exit Sub
                    End If

                    ' yyyyMMdd strings sort in date order, so a plain string comparison works,
                    ' e.g. "20240110" < "20240115" flags a date five days before the LMP. An empty
                    ' or invalid txtLMP makes CDate throw, and the catch leaves focus where it is.
                    If CDate(txtDATE_HCT2.Text).AddYears(-543).ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
                        MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT2.Clear()
                    End If
                End If
                ' Reached after a valid or blank date and after the before-LMP case, moving focus
                ' to the result box.
                txtHCT_RESULT2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
