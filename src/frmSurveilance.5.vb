' Loads, edits and saves one disease-surveillance record. A list click sets tmpROWID, and
' ShowData2 reads that m_surveillance row into labels, address combos, complication and organism
' fields and the E0/E1 numbers. SaveData writes the edited fields back. tmpUpdate, which ShowData2
' sets, decides whether SaveData updates the existing row or inserts a new one with fresh E0/E1
' numbers. The database holds dates as Gregorian yyyyMMdd strings, the screen shows them with 543
' added to the year, and each load and save converts between the two.
Imports System.Security
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports ThaiIDCard
Imports System.Drawing.Printing
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity

Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the m_surveillance row whose ROWID is tmpROWID. When the row is found,
    ''' it sets tmpUpdate so the next SaveData updates that row rather than inserting a new one.
    ''' When no row matches, the save and print buttons are disabled and the race controls are
    ''' hidden.
    ''' </summary>
    Private Sub ShowData2()
        Dim objDs As New DataSet
        objDs = Lc_Business.SELECT_TABLE("*", "m_surveillance", " WHERE ROWID = '" & SqlValue(tmpROWID) & "'")
        If objDs.Tables(0).Rows.Count > 0 Then
            tmpUpdate = True
            ' tmpSEQ keeps the row's SEQ. The n_506 lookup further down reads SEQ straight from
            ' the row instead.
            tmpSEQ = objDs.Tables(0).Rows(0).Item("SEQ")
            lblDIAGCODE.Text = objDs.Tables(0).Rows(0).Item("DIAGCODE")
            sDIAGCODE = lblDIAGCODE.Text
            ' The ICD-10 description, 506 code and syndrome are looked up again from the stored
            ' diagnosis code, not read from the row.
            lblDIAGCODE_DESC.Text = Lc_Business.SELECT_NAME_ICD10(lblDIAGCODE.Text, icdTHAI)
            lblCODE506.Text = Lc_Business.SELECT_NAME_506(lblDIAGCODE.Text)
            lblSYNDROME.Text = Lc_Business.SELECT_NAME_SYNDROME_CODE(lblDIAGCODE.Text)
            lblSYNDROME_DESC.Text = Lc_Business.SELECT_NAME_SYNDROME_NAME(lblSYNDROME.Text)
            ' The stored date is Gregorian yyyyMMdd and 543 is added to its year for display. For
            ' example, "20240315" becomes "25670315", which is parsed and then formatted with the
            ' same current culture, giving 15/03/2567. A value shorter than 8 characters makes
            ' Substring throw.
            lblDATE_SAVE.Text = DateTime.ParseExact((CDbl(objDs.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & objDs.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            lblUpdate.Text = DateTime.ParseExact((CDbl(objDs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & objDs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

            ' lblDateServ keeps the raw stored yyyyMMdd text, unlike the Buddhist-year display in
            ' lblDATE_SAVE.
            lblDateServ.Text = objDs.Tables(0).Rows(0).Item("DATE_SERV").ToString
            txtILLDATE.Text = DateTime.ParseExact((CDbl(objDs.Tables(0).Rows(0).Item("ILLDATE").ToString.Substring(0, 4)) + 543) & objDs.Tables(0).Rows(0).Item("ILLDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtHOUSE.Text = objDs.Tables(0).Rows(0).Item("ILLHOUSE")
            txtVILLAGE.Text = objDs.Tables(0).Rows(0).Item("ILLVILLAGE")
            txtCHANGWAT.Text = objDs.Tables(0).Rows(0).Item("ILLCHANGWAT")
            ' The province combo is driven by the code in the text box, so the box must be filled
            ' before SelectedValue is set.
            cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
            txtAMPUR.Text = objDs.Tables(0).Rows(0).Item("ILLAMPUR")
            If Not IsDBNull(objDs.Tables(0).Rows(0).Item("RACE1")) Then
                txtRace1.Text = objDs.Tables(0).Rows(0).Item("RACE1")
                ' Only race codes 1 to 3 map to combo items, as index code-1. Any other code
                ' leaves the combo's selection as it was.
                If txtRace1.Text = "1" Or txtRace1.Text = "2" Or txtRace1.Text = "3" Then
                    cboRace1.SelectedIndex = CInt(objDs.Tables(0).Rows(0).Item("RACE1")) - 1
                End If
            End If
            If Not IsDBNull(objDs.Tables(0).Rows(0).Item("SCHOOL")) Then
                lblSchool.Text = objDs.Tables(0).Rows(0).Item("SCHOOL")
                ' A non-empty school marks the patient as a student and unlocks the school and
                ' class combos. A NULL school leaves the checkbox and combos in whatever state
                ' they were already in.
                If lblSchool.Text <> "" Then
                    chkStudent.Checked = True
                    cboSchool.Enabled = True
                    cboClass.Enabled = True
                Else
                    chkStudent.Checked = False
                    cboSchool.Enabled = False
                    cboClass.Enabled = False
                End If
            End If
            If Not IsDBNull(objDs.Tables(0).Rows(0).Item("CLASS")) Then
                lblClass.Text = objDs.Tables(0).Rows(0).Item("CLASS")
            End If

            Dim objDscboAM As New DataSet
            ' Rebinds the district combo to the districts of the loaded province, GROUP BY
            ' removing duplicate rows, and then selects the stored district code.
            objDscboAM = Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm ", "WHERE PROVINCE_ID = '" & SqlValue(txtCHANGWAT.Text) & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
            If objDs.Tables(0).Rows.Count > 0 Then
                With cboAMPHUR
                    .DataSource = objDscboAM.Tables(0)
                    .DisplayMember = "AMPHUR_NAME"
                    .ValueMember = "AMPHUR_ID"
                    .SelectedValue = txtAMPUR.Text
                End With
            Else
                cboAMPHUR.DataSource = Nothing
                cboAMPHUR.Items.Clear()
            End If
            txtTAMBON.Text = objDs.Tables(0).Rows(0).Item("ILLTAMBON")
            Dim objDscboTM As New DataSet
            ' Subdistricts are filtered by both the province and the district, so the province and
            ' district codes must already be in their text boxes.
            objDscboTM = Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", "WHERE PROVINCE_ID = '" & SqlValue(txtCHANGWAT.Text) & "' AND AMPHUR_ID = '" & SqlValue(txtAMPUR.Text) & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
            If objDs.Tables(0).Rows.Count > 0 Then
                With cboTAMBON
                    .DataSource = objDscboTM.Tables(0)
                    .DisplayMember = "TAMBOL_NAME"
                    .ValueMember = "TAMBOL_ID"
                    .SelectedValue = txtTAMBON.Text
                End With
            Else
                cboTAMBON.DataSource = Nothing
                cboTAMBON.Items.Clear()
            End If
            txtLATITUDE.Text = objDs.Tables(0).Rows(0).Item("LATITUDE")
            txtLONGITUDE.Text = objDs.Tables(0).Rows(0).Item("LONGITUDE")
            txtPTSTATUS.Text = objDs.Tables(0).Rows(0).Item("PTSTATUS")
            ' The death-date box is written only when the stored value is neither NULL nor empty.
            ' Otherwise it keeps its current text.
            If Not IsDBNull(objDs.Tables(0).Rows(0).Item("DATE_DEATH")) Then
                If objDs.Tables(0).Rows(0).Item("DATE_DEATH") <> "" Then
                    txtDATE_DEATH.Text = DateTime.ParseExact((CDbl(objDs.Tables(0).Rows(0).Item("DATE_DEATH").ToString.Substring(0, 4)) + 543) & objDs.Tables(0).Rows(0).Item("DATE_DEATH").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            Dim objDscboCOM As New DataSet
            ' Lists the active complications (STATUS '1') for this record's 506 code, shown as
            ' "code = name" with the code as the value. The list therefore depends on lblCODE506,
            ' which was set above.
            objDscboCOM = Lc_Business.SELECT_TABLE("CONCAT(TRIM(CODE_NEW),' = ',NAMECOM) AS NAMECOM,CODE_NEW", "l_surveillance_comp", " WHERE STATUS = '1' AND CODE = '" & SqlValue(lblCODE506.Text) & "' ORDER BY CODE_NEW")
            If objDscboCOM.Tables(0).Rows.Count > 0 Then
                With cboCOMPLICATION
                    .DataSource = objDscboCOM.Tables(0)
                    .DisplayMember = "NAMECOM"
                    .ValueMember = "CODE_NEW"
                    .SelectedIndex = 0
                End With
            End If
            txtCOMPLICATION.Text = objDs.Tables(0).Rows(0).Item("COMPLICATION")
            ' Selecting by the stored code replaces the index-0 default chosen while binding.
            cboCOMPLICATION.SelectedValue = txtCOMPLICATION.Text
            txtORGANISM.Text = objDs.Tables(0).Rows(0).Item("ORGANISM")
            lblORGANISM.Text = Lc_Business.SELECT_NAME_ORGANISM(txtORGANISM.Text)
            If Not IsDBNull(objDs.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER.Text = objDs.Tables(0).Rows(0).Item("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
            ' CheckData runs after the complication, organism and provider fields are filled, so
            ' it sees the loaded values.
            CheckData()
            Dim objDs506 As New DataSet
            ' E0 and E1 come from the n_506 row that SaveData created for this SEQ and diagnosis.
            ' When no such row exists, both labels are cleared.
            objDs506 = Lc_Business.SELECT_TABLE("E0,E1", "n_506", " WHERE SEQ  = '" & SqlValue(objDs.Tables(0).Rows(0).Item("SEQ").ToString) & "' AND DIAGCODE = '" & SqlValue(lblDIAGCODE.Text) & "'")
            If objDs506.Tables(0).Rows.Count > 0 Then
                lblE0.Text = objDs506.Tables(0).Rows(0).Item("E0")
                lblE1.Text = objDs506.Tables(0).Rows(0).Item("E1")
            Else
                lblE0.Text = ""
                lblE1.Text = ""
            End If
            cmdPrintDrug.Enabled = True
            cmdSAVE.Enabled = True
            Conntest()
            ' chkNation sets chkNationResult, and the race label, text box and combo are shown
            ' only when it is True.
            chkNation()
            If chkNationResult = True Then
                Label10.Visible = True
                txtRace1.Visible = True
                cboRace1.Visible = True
            Else
                Label10.Visible = False
                txtRace1.Visible = False
                cboRace1.Visible = False
            End If
        Else
            cmdPrintDrug.Enabled = False
            cmdSAVE.Enabled = False
            Conntest()
            Label10.Visible = False
            txtRace1.Visible = False
            cboRace1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted MySQL literal. Each backslash is doubled, because MySQL
    ''' treats it as an escape by default, and each single quote is doubled. For example, O'Neil\
    ''' becomes O''Neil\\, and Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes the form back to m_surveillance. When tmpUpdate is False it inserts a new row plus an
    ''' n_506 row with new numbers. When it is True it updates the row at tmpROWID. Either way, it
    ''' then refreshes the list through ShowData.
    ''' </summary>
    Private Sub SaveData()
        Dim pSYNDROME As String = SqlValue(lblSYNDROME.Text)
        Dim pDIAGCODE As String = SqlValue(lblDIAGCODE.Text)
        Dim pCODE506 As String = SqlValue(lblCODE506.Text)
        Dim pILLDATE As String = CDate(txtILLDATE.Text).ToString("yyyyMMdd")
        ' Turns the displayed Buddhist year back into the stored Gregorian one. If the text
        ' formats as "25670315", the stored value becomes "20240315".
        pILLDATE = (CDbl(pILLDATE.ToString.Substring(0, 4)) - 543) & pILLDATE.ToString.Substring(4, 4)
        Dim pILLHOUSE As String = SqlValue(txtHOUSE.Text)
        Dim pILLVILLAGE As String = SqlValue(txtVILLAGE.Text)
        Dim pILLTAMBON As String = SqlValue(txtTAMBON.Text)
        Dim pILLAMPUR As String = SqlValue(txtAMPUR.Text)
        Dim pILLCHANGWAT As String = SqlValue(txtCHANGWAT.Text)
        Dim pLATITUDE As String = SqlValue(txtLATITUDE.Text)
        Dim pLONGITUDE As String = SqlValue(txtLONGITUDE.Text)
        Dim pPTSTATUS As String = SqlValue(txtPTSTATUS.Text)
        Dim pDATE_DEATH As String = ""
        ' The masked box counts as empty once its prompt underscores and slashes are removed, and
        ' an empty death date is stored as an empty string.
        If txtDATE_DEATH.Text.Replace("_", "").Replace("/", "") <> "" Then
            pDATE_DEATH = CDate(txtDATE_DEATH.Text).ToString("yyyyMMdd")
            pDATE_DEATH = (CDbl(pDATE_DEATH.ToString.Substring(0, 4)) - 543) & pDATE_DEATH.ToString.Substring(4, 4)
        End If
        Dim pCOMPLICATION As String = SqlValue(txtCOMPLICATION.Text)
        Dim pORGANISM As String = SqlValue(txtORGANISM.Text)
        Dim pPROVIDER As String = SqlValue(txtPROVIDER.Text)
        ' Sysdate is read as year plus at least ten more characters, and 543 is subtracted from
        ' the year. The result is a 14-character timestamp whose first 8 characters become the
        ' displayed update date at the next step.
        Dim strD_UPDATE As String = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim qDATE As String = CDate(sDATE_SERV).ToString("yyyyMMdd")
        qDATE = (CDbl(qDATE.ToString.Substring(0, 4)) - 543) & qDATE.ToString.Substring(4, 4)
        lblUpdate.Text = DateTime.ParseExact((CDbl(strD_UPDATE.ToString.Substring(0, 4)) + 543) & strD_UPDATE.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ' Prompt underscores are stripped so an unfilled race mask is saved as empty.
        Dim pRACE1 As String = SqlValue(txtRace1.Text.Replace("_", ""))
        Dim pSchool As String = SqlValue(lblSchool.Text)
        Dim pClass As String = ""
        ' An empty class is stored as "0".
        If lblClass.Text = "" Then
            pClass = "0"
        Else
            pClass = SqlValue(lblClass.Text)
        End If
        'หาเลข 506
        If Not tmpUpdate Then
            Dim objDsROWID As New DataSet
            ' Refuses a second record for the same person, service date and diagnosis. Rows with
            ' STATUS_AF '8' are ignored by this check, so they do not block a new insert.
            objDsROWID = Lc_Business.SELECT_TABLE("ROWID ", "m_surveillance", " WHERE PID = '" & SqlValue(pPID) & "' AND DATE_SERV = '" & CDate(sDATE_SERV).AddYears(-543).ToString("yyyyMMdd") & "' AND DIAGCODE = '" & SqlValue(sDIAGCODE) & "' AND STATUS_AF <> '8' ")
            If objDsROWID.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไว้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If
            Try
                With Lc_BusinessEntity
                    ' New rows get STATUS_AF '2' and empty AN, admit time and last-diagnosis
                    ' fields. DATE_SERV is saved as the Gregorian qDATE.
                    .Insertm_table("m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,RACE1,SCHOOL,CLASS)", "'" & SqlValue(vHcode) & "','" & SqlValue(sPID) & "','" & SqlValue(sSEQ) & "','" & qDATE & "','','','" & pSYNDROME & "','" & pDIAGCODE & "','" & pCODE506 & "','','','" & pILLDATE & "','" & pILLHOUSE & "','" & pILLVILLAGE & "','" & pILLTAMBON & "','" & pILLAMPUR & "','" & pILLCHANGWAT & "','" & pLATITUDE & "','" & pLONGITUDE & "','" & pPTSTATUS & "','" & pDATE_DEATH & "','" & pCOMPLICATION & "','" & pORGANISM & "','" & pPROVIDER & "','" & strD_UPDATE & "','" & vUSERID & "','2','" & pRACE1 & "','" & pSchool & "','" & pClass & "'")
                End With
            Catch ex As Exception
            End Try
            ' From this point on, saving the same loaded record goes down the update branch.
            tmpUpdate = True
            With Lc_BusinessEntity
                ' C_YEAR is the Gregorian year of the service date, which scopes both running
                ' numbers computed below.
                .Insertm_table("n_506 (SEQ,C_YEAR,DIAGCODE)", "'" & SqlValue(sSEQ) & "','" & qDATE.Substring(0, 4) & "','" & pDIAGCODE & "'")
            End With
            'หา E0
            Dim objDsE0 As New DataSet
            ' E0 is the next running number across all n_506 rows in the year. Adding 0 makes
            ' MySQL compare numerically, so "10" ranks above "9". With E0 values 1 to 41 in 2024,
            ' the new row gets 42, and a year with no numbers yet starts at 1. The row just
            ' inserted has no E0 yet, so it does not affect the maximum.
            objDsE0 = Lc_Business.SELECT_TABLE("MAX(E0+0) AS E0", "n_506", " WHERE C_YEAR = '" & qDATE.Substring(0, 4) & "' ")
            Dim strE0 As String = ""
            If Not IsDBNull(objDsE0.Tables(0).Rows(0).Item("E0")) Then
                strE0 = objDsE0.Tables(0).Rows(0).Item("E0") + 1
            Else
                strE0 = "1"
            End If
            With Lc_BusinessEntity
                ' The number is written onto the new n_506 row, which is found by SEQ and
                ' diagnosis.
                .Updatem_table("n_506", " E0 = '" & strE0 & "'", " SEQ= '" & SqlValue(sSEQ) & "' AND DIAGCODE = '" & pDIAGCODE & "'")
            End With
            lblE0.Text = strE0

            'หา E1
            Dim objDsE1 As New DataSet
            ' E1 is counted the same way, but only among rows in the year that share this
            ' diagnosis, giving a per-disease sequence.
            objDsE1 = Lc_Business.SELECT_TABLE("MAX(E1+0) AS E1", "n_506", " WHERE C_YEAR = '" & qDATE.Substring(0, 4) & "' AND DIAGCODE = '" & pDIAGCODE & "' ORDER BY ROWID ")
            Dim strE1 As String = ""
            If Not IsDBNull(objDsE1.Tables(0).Rows(0).Item("E1")) Then
                strE1 = objDsE1.Tables(0).Rows(0).Item("E1") + 1
            Else
                strE1 = "1"
            End If
            With Lc_BusinessEntity
                .Updatem_table("n_506", " E1 = '" & strE1 & "'", " SEQ= '" & SqlValue(sSEQ) & "' AND DIAGCODE = '" & pDIAGCODE & "'")
            End With
            lblE1.Text = strE1
        Else
            Try
                With Lc_BusinessEntity
                    ' The update rewrites every editable field of the row at tmpROWID and sets
                    ' STATUS_AF back to '2'. The HOSPCODE, PID, SEQ and DATE_SERV values written
                    ' by the insert are left as they are.
                    .Updatem_table("m_surveillance", "SYNDROME = '" & pSYNDROME & "',DIAGCODE = '" & pDIAGCODE & "',CODE506 = '" & pCODE506 & "',ILLDATE = '" & pILLDATE & "', ILLHOUSE = '" & pILLHOUSE & "',ILLVILLAGE = '" & pILLVILLAGE & "', ILLTAMBON = '" & pILLTAMBON & "',ILLAMPUR = '" & pILLAMPUR & "',ILLCHANGWAT = '" & pILLCHANGWAT & "', LATITUDE = '" & pLATITUDE & "',LONGITUDE = '" & pLONGITUDE & "', PTSTATUS = '" & pPTSTATUS & "',DATE_DEATH = '" & pDATE_DEATH & "',COMPLICATION = '" & pCOMPLICATION & "',ORGANISM = '" & pORGANISM & "',PROVIDER = '" & pPROVIDER & "',D_UPDATE = '" & strD_UPDATE & "', STATUS_AF = '2',RACE1 = '" & pRACE1 & "',SCHOOL = '" & pSchool & "',CLASS = '" & pClass & "' ", "ROWID = '" & SqlValue(tmpROWID) & "'")
                End With
            Catch ex As Exception
            End Try
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdPrintDrug.Enabled = True
        Conntest()
        ' ShowData reloads the form's record list so it reflects the save.
        ShowData()
    End Sub
    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        ' Saving needs a chosen person in pPID, which the duplicate check in SaveData also uses.
        If pPID = "" Then
            MessageBox.Show("กำหนดคนรับบริการที่จะบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        SaveData()
    End Sub

    Private Sub cboCOMPLICATION_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCOMPLICATION.SelectionChangeCommitted
        ' Keeps the complication code box in step with the combo, since SaveData reads the box,
        ' not the combo.
        txtCOMPLICATION.Text = cboCOMPLICATION.SelectedValue
        CheckData()
    End Sub
    Private Sub txtLATITUDE_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLATITUDE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' The format gives at least three integer digits and six decimals, so 13.7563
                    ' becomes "013.756300". Text that is not a number leaves the focus here with
                    ' the text selected.
                    txtLATITUDE.Text = CDbl(txtLATITUDE.Text).ToString("00#.000000")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLATITUDE.SelectAll()
                    Exit Sub
                End Try
                ' Enter advances to longitude only after the value has parsed.
                txtLONGITUDE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtLATITUDE_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLATITUDE.Leave
        Try
            ' The same check and normalisation run when focus leaves the field, so text that has
            ' not been formatted by Enter still gets formatted.
            txtLATITUDE.Text = CDbl(txtLATITUDE.Text).ToString("00#.000000")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLATITUDE.SelectAll()
            Exit Sub
        End Try
        txtLONGITUDE.Select()
    End Sub
    Private Sub txtLONGITUDE_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLONGITUDE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                ' Longitude uses the same format, so 100.5018 becomes "100.501800", and Enter then
                ' moves on to the patient status.
                txtLONGITUDE.Text = CDbl(txtLONGITUDE.Text).ToString("00#.000000")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLONGITUDE.SelectAll()
                Exit Sub
            End Try
            txtPTSTATUS.Select()
        End If
    End Sub
    Private Sub txtLONGITUDE_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLONGITUDE.Leave
        Try
            ' On leaving, focus stays wherever the user moved it, unlike the latitude handler.
            txtLONGITUDE.Text = CDbl(txtLONGITUDE.Text).ToString("00#.000000")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLONGITUDE.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' With several rows selected, the last one's first column becomes tmpROWID. With none
        ' selected, tmpROWID keeps its previous value and that record is reloaded.
        For intLOOP As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(intLOOP)
            tmpROWID = item.SubItems(0).Text
        Next
        ShowData2()
    End Sub


End Class
