' Handles the clicks and keystrokes of the prenatal form. These cover thalassaemia option codes,
' opening records from the error-list dialogs, deriving EDC and LMP from each other, the soft
' delete of a prenatal record, and checking the second HCT date and result. The error-list buttons
' all follow one path. They set ckFile, clear the labor fields, and show frmErrorList modally. If
' pPID is non-empty afterwards, they look it up in m_person, put its CID in tmpCID, call
' SearchData, copy sGRAVIDA into tmpGRAVIDA and then call ShowData, in that order. Dates in the
' text boxes hold years 543 above those stored in the database, so the handlers shift by 543 in
' either direction.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public Class frmANC
    Inherits System.Windows.Forms.Form

#Region "Event"

    ''' <summary>
    ''' Stores code 4 in the hidden text field only when the option is checked. CheckLABOR still
    ''' runs after every click, so dependent fields are refreshed either way.
    ''' </summary>
    Private Sub optTHALASSEMIA4_Click(sender As Object, e As EventArgs) Handles optTHALASSEMIA4.Click
        If optTHALASSEMIA4.Checked = True Then
            txtTHALASSEMIA.Text = "4"
        End If
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Same as the code-4 option, but writes 9 to txtTHALASSEMIA before CheckLABOR runs.
    ''' </summary>
    Private Sub optTHALASSEMIA9_Click(sender As Object, e As EventArgs) Handles optTHALASSEMIA9.Click
        If optTHALASSEMIA9.Checked = True Then
            txtTHALASSEMIA.Text = "9"
        End If
        CheckLABOR()
    End Sub

    Private Sub cmdDataError_Click(sender As Object, e As EventArgs) Handles cmdDataError.Click

        ' ckFile is set before the dialog opens, so it is in place while frmErrorList is shown;
        ' this button uses PRENATAL.
        ckFile = "PRENATAL"
        ClearDataLabor()

        ListView2.Items.Clear()
        Dim f As New frmErrorList
        f.ShowDialog()

        ' pPID is shared state read after the dialog closes; when it is empty the form stays
        ' cleared.
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                ' Deleted people (STATUS_AF 8) are excluded. Exactly one match loads the record,
                ' more than one shows an error, and none clears the form.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then

                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                    ' tmpGRAVIDA is taken from sGRAVIDA after SearchData and before ShowData, so
                    ' ShowData and cmdDel work on the pregnancy that SearchData found.
                    tmpGRAVIDA = sGRAVIDA
                    ShowData()

                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Return
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Takes a comma-separated list of error codes, looks each up in l_configcheck, and joins the
    ''' descriptions with commas into tmpErrorDesc2. For input "E1,E2" with descriptions A and B,
    ''' the result is "A,B". On empty input the sub returns before the tooltip is touched, leaving
    ''' tmpErrorDesc2 empty.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim temp() As String
        Dim _Error = ""
        tmpErrorDesc2 = ""
        Try
            If strVal = "" Then Exit Sub
            temp = strVal.Split(","c)
            For Each data As String In temp

                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & MySqlHelper.EscapeString(data) & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    _Error = ds.Tables(0).Rows(0)("ERROR_DESC").ToString()
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = _Error
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & _Error
                End If
            Next
        Catch ex As Exception

        End Try
        ' Shows the joined descriptions as the tooltip of lblErrorCode.
        Me.ToolTip1.SetToolTip(Me.lblErrorCode, tmpErrorDesc2.ToString())
    End Sub

    ''' <summary>
    ''' Same lookup flow as the PRENATAL error button with ckFile ANC. After the record is shown, it
    ''' also runs the ANC button's handler, and any failure there is ignored.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmdANCerror.Click

        ckFile = "ANC"
        ClearDataLabor()

        ListView2.Items.Clear()
        Dim f As New frmErrorList
        f.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then

                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                    tmpGRAVIDA = sGRAVIDA
                    ShowData()
                    Try
                        cmdAnc_Click(cmdAnc, New System.EventArgs)
                    Catch ex As Exception

                    End Try

                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Return
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' LABOR variant of the error-list flow; after loading, it opens the labor view through
    ''' cmdLABOR_Click.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles cmdLABORerror.Click

        ckFile = "LABOR"
        ClearDataLabor()

        ListView2.Items.Clear()
        Dim f As New frmErrorList
        f.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                    tmpGRAVIDA = sGRAVIDA
                    ShowData()
                    Try
                        cmdLABOR_Click(cmdLABOR, New System.EventArgs)
                    Catch ex As Exception

                    End Try
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Return
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub cmdEDCrefresh_Click(sender As Object, e As EventArgs) Handles cmdEDCrefresh.Click
        ' Stripping the mask characters _ and / tells whether LMP holds any digits at all.
        If txtLMP.Text.Replace("_", "").Replace("/", "") <> "" Then
            ' CDate parses the text as typed; the 543-year shift then gives the date passed to
            ' CheckDateToday as yyyyMMdd.
            Dim ToDateTime As Date = CDate(txtLMP.Text)
            Dim sDate As Date = ToDateTime.AddYears(-543)
            If CheckDateToday(sDate.ToString("yyyyMMdd")) = False Then
                ' EDC is LMP plus nine months plus seven days, written without separators. For
                ' example, 01/01/2567 becomes 08102567.
                txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(7).ToString("ddMMyyyy")
            End If
        ElseIf txtLMP.Text.Replace("_", "").Replace("/", "") = "" And txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("BDATE", "m_labor", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND GRAVIDA = '" & MySqlHelper.EscapeString(txtGRAVIDA.Text) & "' AND IFNULL(BDATE,'') <> '' ")
            If ds2.Tables(0).Rows.Count > 0 Then
                Dim tmpDATE_MED = ds2.Tables(0).Rows(0)("BDATE")
                ' BDATE's first four characters are the year, to which 543 is added, followed by
                ' MMdd. For example, 20240315 gives 15/03/2567.
                txtEDC.Text = DateTime.ParseExact((CDbl(tmpDATE_MED.ToString.Substring(0, 4)) + 543).ToString & tmpDATE_MED.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' Inverse of the EDC rule, subtracting nine months then seven days. For example,
                ' 15/03/2567 gives 08062566.
                txtLMP.Text = CDate(txtEDC.Text).AddMonths(-9).AddDays(-7).ToString("ddMMyyyy")
            End If
        End If

        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Soft-deletes the prenatal record for pPID and tmpGRAVIDA, then logs the deletion in
    ''' m_data_correct.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        Dim strKey As String
        Dim sEDITOR_CID As String
        Dim ds As DataSet
        Dim ds2 As DataSet
        ' The provider's 13-digit CID is required because it is written into the correction key
        ' below.
        sEDITOR_CID = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If sEDITOR_CID = "" Then

            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The labor and ANC records for the same pregnancy must already be deleted (STATUS_AF 8).
        ' Either check stops the delete before anything is written.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor ", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND GRAVIDA = '" & MySqlHelper.EscapeString(tmpGRAVIDA) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากมีข้อมูลการคลอดแล้ว ต้องไปลบข้อมูลการคลอดก่อน?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc ", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND GRAVIDA = '" & MySqlHelper.EscapeString(tmpGRAVIDA) & "' AND STATUS_AF <> '8' ")
        If ds2.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากมีข้อมูลการฝากครรภ์ ต้องไปลบข้อมูลการฝากครรภ์ก่อน?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If

        ' Builds the update timestamp from MySQL_Sysdate. Its first four characters are the year,
        ' less 543, followed by the next ten characters. For example, a value starting 2567
        ' becomes one starting 2024 with the rest unchanged.
        Dim sD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Marks every m_prenatal row of this person and gravida with STATUS_AF 8 rather than
        ' deleting it, so lookups that exclude status 8 skip it.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_prenatal", " STATUS_AF = '8', D_UPDATE = '" & sD_UPDATE & "',USER_REC = '" & vUSERID & "' ", "PID = '" & MySqlHelper.EscapeString(pPID) & "' AND GRAVIDA = '" & MySqlHelper.EscapeString(tmpGRAVIDA) & "'")

        ' Key of HOSPCODE, PID, GRAVIDA and EDITOR_CID pairs, delimited with # in place of quote
        ' marks. It is escaped before it is inserted.
        strKey = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & pPID & "#,#GRAVIDA#:#" & tmpGRAVIDA & "#,#EDITOR_CID#:#" & sEDITOR_CID & "#}"
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','PRENATAL','" & MySqlHelper.EscapeString(strKey) & "','" & sD_UPDATE & "','1'")
        ' Refreshes the labor list so the deleted record's new state is shown.
        ShowDataLABOR()

    End Sub

    ''' <summary>
    ''' Picks a person through the home-based search dialog. With exactly one active match, it only
    ''' runs SearchData; unlike the error-list buttons, it does not call ShowData.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim f As New frmSearchPersonFromHome
        f.ShowDialog()
        If pPID <> "" Then

            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then

                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                SearchData()

            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else

        End If
    End Sub

    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        ' Copies the typed PID into the shared pPID so frmPersonAdd opens on that person;
        ' otherwise the previous pPID is kept.
        If txtPID.Text <> "" Then
            pPID = txtPID.Text
        End If
        Dim f As New frmPersonAdd
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' NEWBORN variant of the error-list flow; it also finishes by opening the labor view.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles cmdNewbornError.Click
        ckFile = "NEWBORN"
        ClearDataLabor()

        ListView2.Items.Clear()
        Dim f As New frmErrorList
        f.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                    tmpGRAVIDA = sGRAVIDA
                    ShowData()
                    Try
                        cmdLABOR_Click(cmdLABOR, New System.EventArgs)
                    Catch ex As Exception

                    End Try
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Return
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Clears the labor fields and sets tmpUpdate to False.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ClearDataLabor()
        tmpUpdate = False
    End Sub

    ''' <summary>
    ''' frmLabHx reads the person from pPID, so a PID must be on the form first.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กำหนดข้อมูลผู้ให้บริการก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            pPID = txtPID.Text
            Dim f As New frmLabHx
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Only a logged-in provider (non-empty vPROVIDER_ID) may open frmPrenatalOther.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        If vPROVIDER_ID = "" Then
            MessageBox.Show("ไม่ใช่ผู้ให้บริการไม่สามารถดำเนินการได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim f As New frmPrenatalOther
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reveals the date picker that feeds txtDATE_HCT2 through the DateTimePicker5 handlers below.
    ''' </summary>
    Private Sub cmdHCT2_Click(sender As Object, e As EventArgs) Handles cmdHCT2.Click
        DateTimePicker5.Visible = True
    End Sub
    ''' <summary>
    ''' On Enter, checks the second HCT date in this order: valid date, not rejected by
    ''' CheckDateToday, and not before LMP. A failing date is cleared. Any exception, such as a
    ''' blank LMP that CDate cannot parse, is swallowed, and focus then does not move on.
    ''' </summary>
    Private Sub txtDATE_HCT2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_HCT2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_HCT2.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_HCT2.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT2.Clear()
                        Exit Sub
                    Else
                        Dim ToDateTime As Date = CDate(txtDATE_HCT2.Text)
                        Dim sDate As Date = ToDateTime.AddYears(-543)
                        If CheckDateToday(sDate.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_HCT2.Clear()
                            Exit Sub
                        End If
                        Dim ToDateTime2 As Date = CDate(txtDATE_HCT2.Text)
                        Dim sDate2 As Date = ToDateTime2.AddYears(-543)
                        ' Both sides are shifted the same way and formatted yyyyMMdd. For strings
                        ' of equal length the text comparison follows date order, so 25661231 is
                        ' less than 25670101.
                        If sDate2.ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
                            MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_HCT2.Clear()
                        End If
                    End If
                End If
                ' Focus moves to the result box after validation, including when the date was just
                ' cleared for being before LMP.
                txtHCT_RESULT2.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs the same three checks as the Enter handler when focus leaves, but only warns and never
    ''' clears the box.
    ''' </summary>
    Private Sub txtDATE_HCT2_Leave(sender As Object, e As EventArgs) Handles txtDATE_HCT2.Leave
        If txtDATE_HCT2.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_HCT2.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Dim ToDateTime As Date = CDate(txtDATE_HCT2.Text)
                Dim sDate As Date = ToDateTime.AddYears(-543)
                If CheckDateToday(sDate.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Dim ToDateTime2 As Date = CDate(txtDATE_HCT2.Text)
                Dim sDate2 As Date = ToDateTime2.AddYears(-543)
                If sDate2.ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
                    MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, rewrites the HCT result as a whole number of at least two digits. For example, 5
    ''' becomes 05 and 33.6 becomes 34 through CInt rounding. Text that cannot convert shows an
    ''' error and is selected for retyping.
    ''' </summary>
    Private Sub txtHCT_RESULT2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHCT_RESULT2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHCT_RESULT2.Text <> "" Then
                    Try
                        txtHCT_RESULT2.Text = CInt(txtHCT_RESULT2.Text).ToString("00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHCT_RESULT2.SelectAll()
                        Exit Sub
                    End Try

                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same two-digit normalisation when focus leaves, without selecting the text on error.
    ''' </summary>
    Private Sub txtHCT_RESULT2_Leave(sender As Object, e As EventArgs) Handles txtHCT_RESULT2.Leave
        If txtHCT_RESULT2.Text <> "" Then
            Try
                txtHCT_RESULT2.Text = CInt(txtHCT_RESULT2.Text).ToString("00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each of the three picker handlers copies the picked date into txtDATE_HCT2 as dd/MM/yyyy;
    ''' this one does so only on Enter.
    ''' </summary>
    Private Sub DateTimePicker5_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_HCT2.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Losing focus also returns focus to the text box, so its Leave checks run when the user moves
    ''' on.
    ''' </summary>
    Private Sub DateTimePicker5_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker5.LostFocus
        txtDATE_HCT2.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
        txtDATE_HCT2.Select()
    End Sub

    ''' <summary>
    ''' Keeps the text box in step with every change of the picker value.
    ''' </summary>
    Private Sub DateTimePicker5_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker5.ValueChanged
        txtDATE_HCT2.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")

    End Sub
#End Region
End Class
