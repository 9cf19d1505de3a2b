' Adds, soft-deletes and prefills one person's chronic-disease rows in m_chronic, and opens helper
' dialogs and a report. Search dialogs return their choice through shared fields such as pPID,
' chDIAG/chDATE_SERV and epTYPE/epPLACE/epDATE, which the handlers read after ShowDialog returns.
' When exactly one active m_person row matches, the handler sets tmpCID and calls SearchData. Text
' box dates carry years 543 above the stored yyyyMMdd strings, so each write subtracts 543 and
' each prefill adds it back. Text values go through SqlText before being concatenated into SQL,
' and a delete only sets STATUS_AF to '8', which the person and duplicate lookups exclude.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Partial Public Class frmChronic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Nothing into an empty string, then escapes the value with MySqlHelper.EscapeString so
    ''' it can sit inside the single-quoted literals of the hand-built SQL strings in this class.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' chkData must be True before anything is parsed or written, because the CDate calls below
        ' assume the date boxes hold valid dates.
        If chkData = False Then
            MessageBox.Show("บันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim tmpDate_diag As String
        Dim tmpDate_disch As String
        Dim tmpDate_update As String
        Dim xDate_diag As DateTime
        Dim mDate_diag As String
        Dim mDate_disch As String
        Dim mHPlace_DX As String
        Dim mHPlace_RX As String
        ' CDate parses with the current culture. The year is then moved back 543, so 15/03/2567
        ' becomes 2024-03-15 and then the string "20240315".
        xDate_diag = CDate(txtDATE_DIAG.Text)

        xDate_diag = xDate_diag.AddYears(-543)
        tmpDate_diag = xDate_diag.ToString("yyyyMMdd")
        ' Despite its name, mDate_diag holds the chronic code from txtCHRONIC, and mDate_disch
        ' further down holds the discharge type code. The masked boxes' underscore placeholders
        ' are removed so that empty fields store empty strings.
        mDate_diag = txtCHRONIC.Text
        mHPlace_DX = txtHOSP_DX.Text.Replace("_", "")
        mHPlace_RX = txtHOSP_RX.Text.Replace("_", "")

        tmpDate_disch = ""
        ' The discharge date is optional. If only mask characters remain, tmpDate_disch stays
        ' empty and an empty string is stored. xDate_diag is reused for the parse.
        If txtDATE_DISCH.Text.Replace("_", "").Replace("/", "") <> "" Then
            xDate_diag = CDate(txtDATE_DISCH.Text)
            xDate_diag = xDate_diag.AddYears(-543)
            tmpDate_disch = xDate_diag.ToString("yyyyMMdd")
        End If
        mDate_disch = txtTYPEDISCH.Text.Replace("_", "")
        ' Takes the first four characters of the server time as a year, subtracts 543 and appends
        ' the next ten characters. A 14-digit stamp 25670315093000 becomes 20240315093000. Shorter
        ' stamps make Substring throw.
        tmpDate_update = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim db_check As DataSet
        ' Refuses a second active row with the same PID and chronic code. Rows with STATUS_AF '8'
        ' are deleted ones, so a code can be recorded again after a delete.
        db_check = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_chronic", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND CHRONIC = '" & SqlText(mDate_diag) & "' AND STATUS_AF <> '8'")
        If db_check.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The new row is stamped with this unit's vHcode, the current user and STATUS_AF '2'. Date
        ' strings are built from parsed dates, so they are concatenated without SqlText.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,USER_REC,STATUS_AF)", _
                                             "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','" & tmpDate_diag & "','" & SqlText(mDate_diag) & "','" & SqlText(mHPlace_DX) & "','" & SqlText(mHPlace_RX) & "','" & tmpDate_disch & "','" & SqlText(mDate_disch) & "','" & tmpDate_update & "','" & SqlText(vUSERID) & "','2'")

        ' Returns the buttons to add mode and reloads the person header and the chronic list so
        ' the new row shows up.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ShowDataPID()
        ShowData()

    End Sub
    ''' <summary>
    ''' A delete needs the CID of the current provider, because it goes into the correction record
    ''' written below. An empty CID stops the delete before any change is made.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim tmpEditorCID As String
        tmpEditorCID = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If tmpEditorCID = "" Then
            MessageBox.Show("ไม่สามารถลบได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim tmpDate_update As String
        tmpDate_update = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Soft delete: the row chosen through tmpROWID gets STATUS_AF '8' plus a new update stamp
        ' and user, and stays in the table.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", " STATUS_AF = '8', D_UPDATE = '" & tmpDate_update & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")

        Dim tmpDiag As String
        Dim xDiag As DateTime
        ' Derives the same stored date as cmdAdd, but shifts the year after formatting. 15/03/2567
        ' gives "25670315", and then 2024 & "0315" gives "20240315".
        xDiag = CDate(txtDATE_DIAG.Text)
        tmpDiag = xDiag.ToString("yyyyMMdd")
        tmpDiag = (CDbl(tmpDiag.ToString.Substring(0, 4)) - 543) & tmpDiag.ToString.Substring(4, 4)

        Dim tmpDATA_CORRECT As String
        ' Builds a JSON-like record that uses # in place of double quotes. Its parts are not
        ' escaped one by one; the whole string is escaped once by SqlText when it is inserted.
        tmpDATA_CORRECT = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & sPID & "#,#DATE_DIAG#:#" & tmpDiag & "#,#CHRONIC#:#" & txtCHRONIC.Text & "#,#EDITOR_CID#:#" & tmpEditorCID & "#}"


        ' Each delete also writes a correction row tagged with TABLENAME 'CHRONIC' and STATUS_AF
        ' '1', stamped with the same time as the soft delete.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlText(vHcode) & "','CHRONIC','" & SqlText(tmpDATA_CORRECT) & "','" & tmpDate_update & "','1'")


        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        ' The edit fields are cleared before the reload, so the deleted row's values cannot be
        ' saved again by mistake.
        ClearDataCHRONIC()
        ShowDataPID()
        ShowData()

    End Sub
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ' ckFile is set to "CHRONIC" before the error list opens. When the dialog closes, a
        ' non-empty pPID is the person to load.
        ckFile = "CHRONIC"
        Dim frm As New frmErrorList
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            ' Person lookup: one active match loads the person through SearchData, several show an
            ' error, and none clears the form and exits. Any exception is swallowed by the empty
            ' Catch.
            Try
                Dim m_Person As DataSet
                m_Person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If m_Person.Tables(0).Rows.Count = 1 Then
                    tmpCID = m_Person.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                ElseIf m_Person.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        ' Runs in every case except the no-match exit, so the chronic edit fields always start
        ' empty after the dialog.
        tmpShowData = False
        ClearDataCHRONIC()

    End Sub
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim fChoice As New frmSearchPersonFromHome
        fChoice.ShowDialog()
        ' Same lookup as in cmdDataError_Click, without the Try. Here the no-match case does not
        ' clear the form, and both failure cases return before tmpShowData is reset.
        If pPID <> "" Then
            Dim m_Person As DataSet
            m_Person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If m_Person.Tables(0).Rows.Count = 1 Then
                tmpCID = m_Person.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf m_Person.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        tmpShowData = False

    End Sub

    ''' <summary>
    ''' Takes a comma-separated list of error codes and puts their descriptions from l_configcheck,
    ''' joined by commas, into the lblErrorCode tooltip.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpCODE As String = ""
        Dim tmpCOLLECTVALUE() As String
        tmpErrorDesc2 = ""
        Try
            ' An empty input returns before the tooltip line, so the tooltip keeps its previous
            ' text, although tmpErrorDesc2 has already been reset to "".
            If strVal = "" Then
                Exit Sub
            End If

            tmpCOLLECTVALUE = strVal.Split(","c)
            For Each s As String In tmpCOLLECTVALUE
                Dim db_l_configcheck As DataSet
                db_l_configcheck = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(s) & "'")
                ' If a code has no row, tmpCODE keeps the last description found ("" for the first
                ' code). For "E1,X9", where only E1 exists, the E1 text therefore appears twice.
                If db_l_configcheck.Tables(0).Rows.Count > 0 Then
                    tmpCODE = db_l_configcheck.Tables(0).Rows(0)("ERROR_DESC").ToString()
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpCODE
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpCODE
                End If


            Next
        Catch ex As Exception

        End Try
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString())

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        ' frmPersonAdd is opened only once a person is loaded. It receives no argument, so it has
        ' to get the person from shared state.
        If txtPID.Text = "" Then
            MessageBox.Show("กำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ''Call Person
        Dim frmPerson As New frmPersonAdd
        frmPerson.ShowDialog()
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmReportView
        Dim Para As ReportParameter = New ReportParameter("RateId")
        ' The report file is looked up under the application folder, and the data comes from
        ' dsRpt.Tables(0), which must already be filled when the button is clicked.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptChronic.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F" ' Name of the report dataset in our .RDLC file
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        ' The picker only becomes visible here. The three handlers below copy its value to
        ' txtDATE_SERV as dd/MM/yyyy on Enter, on losing focus and on every change.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        Me.txtDATE_SERV.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Me.txtDATE_SERV.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub MenuNonRegis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Call Has Chronic In Service
        Dim frm As New frmChronicInService
        frm.ShowDialog()
        ' txtPID is overwritten with pPID even when the dialog returns nothing, so a cancel leaves
        ' the PID box empty.
        txtPID.Text = pPID
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim m_Person As DataSet
                m_Person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If m_Person.Tables(0).Rows.Count = 1 Then
                    tmpCID = m_Person.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                ElseIf m_Person.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        ' A non-empty chDATE_SERV means a service was chosen. Its diagnosis and date prefill a new
        ' chronic entry with discharge type "03" and this unit as the treating place.
        If chDATE_SERV <> "" Then
            txtCHRONIC.Text = chDIAG.ToUpper
            txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
            ' Adds 543 to the stored year and re-parses the result, so "20240315" becomes
            ' "25670315" and is shown as 15/03/2567.
            txtDATE_DIAG.Text = DateTime.ParseExact((CDbl(chDATE_SERV.ToString.Substring(0, 4)) + 543) & chDATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtTYPEDISCH.Text = "03"
            cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text

            txtHOSP_RX.Text = vHcode
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(vHcode)

            ' Focus moves to the diagnosing-place box, the one field that is not prefilled.
            txtHOSP_DX.Select()
        End If

    End Sub

    Private Sub MenuChronicOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmChronicOther
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim m_Person As DataSet
                m_Person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If m_Person.Tables(0).Rows.Count = 1 Then
                    tmpCID = m_Person.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                ElseIf m_Person.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        ' A non-empty epTYPE means an entry was picked in frmChronicOther. Its code, date and
        ' place prefill the form, and the place is used for both diagnosis and treatment.
        If epTYPE <> "" Then
            txtCHRONIC.Text = epTYPE.ToUpper
            txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
            ' The date conversion is the same as in MenuNonRegis_Click, with epDATE as the
            ' yyyyMMdd source.
            txtDATE_DIAG.Text = DateTime.ParseExact((CDbl(epDATE.ToString.Substring(0, 4)) + 543) & epDATE.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtHOSP_DX.Text = epPLACE
            lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(epPLACE)
            txtHOSP_RX.Text = epPLACE
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(epPLACE)
            txtTYPEDISCH.Text = "03"
            cboTYPEDISCH.SelectedValue = "03"
        End If
        ' CheckData runs after the prefill. The ep fields are then cleared so that a later open of
        ' the dialog does not reuse this selection. The no-match exit above returns before they
        ' are cleared.
        CheckData()
        epTYPE = ""
        epPLACE = ""
        epDATE = ""
    End Sub
    Private Sub MenuChronicDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ClearData()
        ClearDataCHRONIC()
        ' Clears the person and the chronic fields before ShowDataDeath, so no earlier person's
        ' data stays on screen.
        ShowDataDeath()
    End Sub

    Private Sub cmdChronicRegis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChronicRegis.Click
        ' vFormChronic is "1" only while the registry dialog is open and is reset as soon as it
        ' closes.
        vFormChronic = "1"
        Dim frm As New frmRptChronicRegis
        frm.ShowDialog()
        vFormChronic = ""
        If pPID <> "" Then
            Dim m_Person As DataSet
            m_Person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If m_Person.Tables(0).Rows.Count = 1 Then
                tmpCID = m_Person.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf m_Person.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as MenuNonRegis_Click. At the end, pPID is also cleared so that a later handler
    ''' does not pick up this choice.
    ''' </summary>
    Private Sub cmdSearchFromService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchFromService.Click
        Dim frm As New frmChronicInService
        frm.ShowDialog()
        txtPID.Text = pPID
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim m_Person As DataSet
                m_Person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If m_Person.Tables(0).Rows.Count = 1 Then
                    tmpCID = m_Person.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                ElseIf m_Person.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        If chDATE_SERV <> "" Then
            txtCHRONIC.Text = chDIAG.ToUpper
            txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
            txtDATE_DIAG.Text = DateTime.ParseExact((CDbl(chDATE_SERV.ToString.Substring(0, 4)) + 543) & chDATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtTYPEDISCH.Text = "03"
            cboTYPEDISCH.SelectedValue = txtTYPEDISCH.Text

            txtHOSP_RX.Text = vHcode
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(vHcode)

            txtHOSP_DX.Select()
        End If
        pPID = ""
    End Sub

    ''' <summary>
    ''' Same flow as MenuChronicOther_Click. pPID is also cleared, together with the ep fields,
    ''' after CheckData.
    ''' </summary>
    Private Sub cmdCohrnicOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCohrnicOther.Click
        Dim frm As New frmChronicOther
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim m_Person As DataSet
                m_Person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If m_Person.Tables(0).Rows.Count = 1 Then
                    tmpCID = m_Person.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                ElseIf m_Person.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If
        If epTYPE <> "" Then
            txtCHRONIC.Text = epTYPE.ToUpper
            txtCHRONICDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_CHRONIC(txtCHRONIC.Text, icdTHAI)
            txtDATE_DIAG.Text = DateTime.ParseExact((CDbl(epDATE.ToString.Substring(0, 4)) + 543) & epDATE.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtHOSP_DX.Text = epPLACE
            lblHOSP_DX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(epPLACE)
            txtHOSP_RX.Text = epPLACE
            lblHOSP_RX.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(epPLACE)
            txtTYPEDISCH.Text = "03"
            cboTYPEDISCH.SelectedValue = "03"
        End If
        CheckData()
        pPID = ""
        epTYPE = ""
        epPLACE = ""
        epDATE = ""
    End Sub
End Class
