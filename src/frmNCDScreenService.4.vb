' Saves and prints an NCD screening form. SaveData reads the entry fields and converts the dates
' to the year form the tables hold. It then either inserts a new m_ncdscreen row or updates the
' row already saved, adds any smoking or alcohol codes to m_specialpp, and reloads the view
' through Showdata. The form-level flag tmpUPDATE picks between insert and update; it is set after
' the first insert, so later saves update the row keyed by pPID and sSEQ. Button1 builds a one-row
' report from m_person and the text boxes, and the other handlers check the CVD family entry, copy
' the chosen provider and open the health status dialog.
Option Explicit On
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Globalization

Partial Public Class frmNCDScreenService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the screening and its related special-service codes for the current person (pPID) and
    ''' visit (sSEQ). It relies on form-level values set elsewhere: sDATE_SERV, sSERVPLACE,
    ''' tmpScore, tmpUPDATE and chkData.
    ''' </summary>
    Private Sub SaveData()
        ' CheckData runs before chkData is read below, so the completeness test reflects the
        ' current field values.
        CheckData()
        Dim sSMOKE As String = txtSMOKE.Text
        Dim sALCOHOL As String = txtALCOHOL.Text
        Dim sDMFAMILY As String = txtDMFAMILY.Text
        Dim sHTFAMILY As String = txtHTFAMILY.Text
        Dim sWEIGHT As String = txtWEIGHT.Text
        Dim sHEIGHT As String = txtHEIGHT.Text
        Dim sWAIST_CM As String = txtWAIST_CM.Text
        Dim sSBP_1 As String = txtSBP_1.Text
        Dim sDBP_1 As String = txtDBP_1.Text
        Dim sSBP_2 As String = txtSBP_2.Text
        Dim sDBP_2 As String = txtDBP_2.Text
        Dim sBSLEVEL As String = txtBSLEVEL.Text
        ' Removes underscore characters, so a blood sugar test field showing only underscores is
        ' stored as an empty string.
        Dim sBSTEST As String = txtBSTEST.Text.Replace("_", "")

        Dim sPROVIDER As String = txtPROVIDER.Text
        Dim sD_UPDATE As String = ""

        ' Takes the server time string, subtracts 543 from its first four characters (the year),
        ' and appends the next ten characters unchanged. The string must therefore be at least 14
        ' characters long. VB converts the year text to a number for the subtraction, and & turns
        ' the result back into text.
        sD_UPDATE = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim tmpDATESERV As String = CDate(sDATE_SERV).ToString("yyyyMMdd")
        ' Applies the same minus-543 step to the yyyyMMdd service date, keeping MMdd from
        ' positions 4 to 7. This value is used both as DATE_SERV and in the duplicate checks.
        tmpDATESERV = tmpDATESERV.ToString.Substring(0, 4) - 543 & tmpDATESERV.ToString.Substring(4, 4)
        Dim sSTATUS_AF As String = ""
        ' Rows written by this method always carry STATUS_AF "2", because the method returns
        ' further down whenever chkData is False.
        If chkData = False Then
            sSTATUS_AF = "0"
        Else
            sSTATUS_AF = "2"
        End If

        Dim txtCVD_SCREEN As String = ""
        ' CVD_SCREEN is "1" only while GroupBox2 is enabled, so its value follows the state of
        ' that group on screen.
        If GroupBox2.Enabled = True Then
            txtCVD_SCREEN = "1"
        Else
            txtCVD_SCREEN = "0"
        End If

        ' The two CVD answers are stored with placeholder underscores removed, as with the blood
        ' sugar test field.
        Dim txtCVDFAMILY As String = lblCVD_Family.Text.Replace("_", "")
        Dim txtCVDSELF As String = lblCVD_Self.Text.Replace("_", "")

        ' When the data is incomplete, the user only sees a warning and nothing is written.
        If chkData = False Then
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbNewLine & "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' First save for this form: the person's earlier screenings are marked CVD_STATUS '0'
        ' before the new row is inserted with CVD_STATUS '1', so only the latest row is flagged.
        If tmpUPDATE = False Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", "CVD_STATUS = '0'", " PID = '" & pPID & "'")
            Dim ds As DataSet
            ' A row with the same PID and converted service date blocks the insert. The CVD_STATUS
            ' reset above has already run by then.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_ncdscreen", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & tmpDATESERV & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            Try
                ' SEQ is inserted without quotes, unlike the other values. Any exception from the
                ' insert is caught silently, and execution continues to set tmpUPDATE.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,CVDFAMILY,CVDSELF,CVD_SCREEN,CVD_RESULT,CVD_STATUS)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDATESERV & "','" & sSERVPLACE & "','" & sSMOKE & "','" & sALCOHOL & "','" & sDMFAMILY & "','" & sHTFAMILY & "','" & sWEIGHT & "','" & sHEIGHT & "','" & sWAIST_CM & "','" & sSBP_1 & "','" & sDBP_1 & "','" & sSBP_2 & "','" & sDBP_2 & "','" & sBSLEVEL & "','" & sBSTEST & "','" & vHcode & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & vUSERID & "','" & sSTATUS_AF & "','" & txtCVDFAMILY & "','" & txtCVDSELF & "','" & txtCVD_SCREEN & "','" & tmpScore & "','1'")

            Catch ex As Exception

            End Try

            ' From now on, saves in this form take the update branch.
            tmpUPDATE = True
        Else
            Try
                ' Updates the row matched on PID and SEQ, leaving HOSPCODE, DATE_SERV, SERVPLACE,
                ' USER_REC and CVD_STATUS unchanged.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", "SMOKE = '" & sSMOKE & "',ALCOHOL = '" & sALCOHOL & "',DMFAMILY = '" & sDMFAMILY & "',HTFAMILY = '" & sHTFAMILY & "', WEIGHT = '" & sWEIGHT & "',HEIGHT = '" & sHEIGHT & "',WAIST_CM = '" & sWAIST_CM & "',SBP_1  = '" & sSBP_1 & "',DBP_1 = '" & sDBP_1 & "',SBP_2 = '" & sSBP_2 & "',DBP_2 = '" & sDBP_2 & "',BSLEVEL = '" & sBSLEVEL & "',BSTEST = '" & sBSTEST & "',PROVIDER = '" & sPROVIDER & "',D_UPDATE = '" & sD_UPDATE & "', STATUS_AF = '" & sSTATUS_AF & "' ,CVDFAMILY = '" & txtCVDFAMILY & "',CVDSELF = '" & txtCVDSELF & "',CVD_SCREEN = '" & txtCVD_SCREEN & "',CVD_RESULT = '" & tmpScore & "'", "PID = '" & pPID & "' AND SEQ = '" & sSEQ & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try

        End If


        ' Each of the four labels lblSMOKE, lblSMOKE2, lblAlcohol and lblAlcohol2 adds its code to
        ' m_specialpp when it is non-empty. These inserts run after both the insert and the update
        ' branch.
        If lblSMOKE.Text <> "" Then
            Dim ds As DataSet
            Dim ds2 As DataSet
            Dim ds3 As DataSet
            Dim ds4 As DataSet

            ' A code is skipped if the same PPSPECIAL already exists for this person and date in a
            ' row whose STATUS_AF is not '8', so saving again adds no duplicates.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblSMOKE.Text & "' AND DATE_SERV = '" & tmpDATESERV & "' AND PID = '" & pPID & "' AND STATUS_AF <> '8' ")

            If ds.Tables(0).Rows.Count = 0 Then

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDATESERV & "','" & sSERVPLACE & "','" & lblSMOKE.Text & "','" & vHcode & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & vUSERID & "','" & sSTATUS_AF & "'")
            End If
        End If

        If lblSMOKE2.Text <> "" Then
            Dim ds As DataSet
            Dim ds2 As DataSet
            Dim ds3 As DataSet
            Dim ds4 As DataSet

            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblSMOKE2.Text & "' AND DATE_SERV = '" & tmpDATESERV & "' AND PID = '" & pPID & "' AND STATUS_AF <> '8' ")

            If ds2.Tables(0).Rows.Count = 0 Then

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDATESERV & "','" & sSERVPLACE & "','" & lblSMOKE2.Text & "','" & vHcode & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & vUSERID & "','" & sSTATUS_AF & "'")
            End If
        End If

        If lblAlcohol.Text <> "" Then

            Dim ds As DataSet
            Dim ds2 As DataSet
            Dim ds3 As DataSet
            Dim ds4 As DataSet

            ds3 = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblAlcohol.Text & "' AND DATE_SERV = '" & tmpDATESERV & "' AND PID = '" & pPID & "' AND STATUS_AF <> '8' ")

            If ds3.Tables(0).Rows.Count = 0 Then

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDATESERV & "','" & sSERVPLACE & "','" & lblAlcohol.Text & "','" & vHcode & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & vUSERID & "','" & sSTATUS_AF & "'")
            End If
        End If

        If lblAlcohol2.Text <> "" Then

            Dim ds As DataSet
            Dim ds2 As DataSet
            Dim ds3 As DataSet
            Dim ds4 As DataSet

            ds4 = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblAlcohol2.Text & "' AND DATE_SERV = '" & tmpDATESERV & "' AND PID = '" & pPID & "' AND STATUS_AF <> '8' ")

            If ds4.Tables(0).Rows.Count = 0 Then

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & tmpDATESERV & "','" & sSERVPLACE & "','" & lblAlcohol2.Text & "','" & vHcode & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & vUSERID & "','" & sSTATUS_AF & "'")
            End If
        End If

        ' Reloads the form after all writes have run.
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Builds the printable screening form. Person details come from m_person, decoded with
    ''' ModEnCrypt; the measurements are taken straight from the text boxes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim cols() As String
        Dim Field1 As DataColumn
        Dim Field2 As DataColumn
        Dim Field3 As DataColumn
        Dim Field4 As DataColumn
        Dim Field5 As DataColumn
        Dim Field6 As DataColumn
        Dim Field7 As DataColumn
        Dim Field8 As DataColumn
        Dim Field9 As DataColumn
        Dim Field10 As DataColumn
        Dim Field11 As DataColumn
        Dim Field12 As DataColumn
        Dim Field13 As DataColumn
        Dim Field14 As DataColumn
        Dim Field15 As DataColumn

        Dim nRow As DataRow

        Dim ds As DataSet
        Dim rptDate As String = ""
        Dim rptName As String = ""
        Dim rptDob As String = ""
        Dim rptAge As String = ""
        Dim rptCid As String = ""

        ' Reads the first matching person row, skipping rows whose STATUS_AF is '8'.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'")

        If Not (IsDBNull(ds.Tables(0).Rows(0)("CID"))) Then
            rptCid = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("CID")).ToString()
        End If
        rptName = ds.Tables(0).Rows(0)("PRENAME").ToString
        ' The full name is the prename text looked up from its code, then the decoded first name,
        ' two spaces, and the decoded last name.
        rptName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rptName) + ModEnCrypt.Decode(ds.Tables(0).Rows(0)("NAME")).ToString() & "  " & ModEnCrypt.Decode(ds.Tables(0).Rows(0)("LNAME")).ToString()

        If Not (IsDBNull(ds.Tables(0).Rows(0)("BIRTH"))) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
            ' BIRTH is yyyyMMdd text. Its first four characters are converted to a number, 543 is
            ' added, and MMdd is appended before the result is parsed in the current culture.
            rptDob = (ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)

            Dim dDob As Date = Date.ParseExact(rptDob, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

            ' The age is computed only when CheckDate accepts the dd/MM/yyyy form. Otherwise, and
            ' for an empty BIRTH, rptAge holds an invalid-birth-date message.
            If ModEnCrypt.CheckDate(dDob.ToString("dd/MM/yyyy")) = True Then
                rptDate = Date.ParseExact(rptDob, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Dim dBirthday As New Date
                dBirthday = Date.ParseExact(rptDob, "yyyyMMdd", CultureInfo.CurrentCulture)

                Dim Layer As Integer = 0
                Dim Layer2 As Integer = 0
                Dim Layer3 As Integer = 0
                Dim Born As String = Nothing

                If dBirthday < Date.Now Then
                    ' The elapsed time is turned into a DateTime counted from year 1, so Year - 1
                    ' gives the whole years. For example, 400 days gives year 2, February 5, so
                    ' Layer = 1, Layer2 = 1 and Layer3 = 4. Only Layer is shown.
                    Dim YearNow As TimeSpan = DateTime.Now - dBirthday
                    Dim AgeYear As New DateTime(YearNow.Ticks)
                    Layer = AgeYear.Year - 1
                    Layer2 = AgeYear.Month - 1
                    Layer3 = AgeYear.Day - 1

                    rptAge = Layer.ToString & " ปี "


                Else
                    rptAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                rptAge = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
        Else
            rptAge = "วันเดือนปีเกิดไม่ถูกต้อง"
        End If

        Dim fDir As String = ""
        cols = Nothing
        ' The table has fifteen string columns, FIELD1 to FIELD15, and only FIELD1 to FIELD12 are
        ' filled.
        Dim dtRpt As New DataTable

        dtRpt.Clear()
        Field1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Field2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Field3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Field4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Field5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Field6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Field7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Field8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Field9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Field10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Field11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Field12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Field13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Field14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        Field15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dtRpt.Columns.Add(Field1)
        dtRpt.Columns.Add(Field2)
        dtRpt.Columns.Add(Field3)
        dtRpt.Columns.Add(Field4)
        dtRpt.Columns.Add(Field5)
        dtRpt.Columns.Add(Field6)
        dtRpt.Columns.Add(Field7)
        dtRpt.Columns.Add(Field8)
        dtRpt.Columns.Add(Field9)
        dtRpt.Columns.Add(Field10)
        dtRpt.Columns.Add(Field11)
        dtRpt.Columns.Add(Field12)
        dtRpt.Columns.Add(Field13)
        dtRpt.Columns.Add(Field14)
        dtRpt.Columns.Add(Field15)


        Dim sCOLUMN1 As String = ""
        Dim sCOLUMN2 As String = ""

        Try
            dsRpt.Tables.Clear()
            nRow = dtRpt.NewRow
            ' The abbreviated unit name is replaced with its full wording for the report header.
            nRow("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            nRow("FIELD2") = "วันที่คัดกรอง " & CDate(sDATE_SERV).ToString("d MMM yy")
            nRow("FIELD3") = "ชื่อ-สกุล " & rptName
            nRow("FIELD4") = "วดป. เกิด " & rptDate & " อายุ: " & rptAge
            nRow("FIELD5") = "ที่อยู่: " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(pPID)
            nRow("FIELD6") = "เลขที่บัตรประชาชน " & rptCid
            ' All body measurements and both blood pressure readings go into one two-line string
            ' in FIELD7.
            nRow("FIELD7") = "น้ำหนัก  " & txtWEIGHT.Text & " กิโลกรัม         ส่วนสูง    " & txtHEIGHT.Text & " ซม.         รอบเอว    " & txtWAIST_CM.Text & "   ซม. " & vbNewLine & "ความดันโลหิตครั้งที่ 1    " & txtSBP_1.Text & "/" & txtDBP_1.Text & "  mmHg     ความดันโลหิตครั้งที่ 2    " & txtSBP_2.Text & "/" & txtDBP_2.Text & "  mmHg     ระดับน้ำตาลในเลือก    " & txtBSLEVEL.Text & "  mg%"
            nRow("FIELD8") = txtSMOKE.Text
            nRow("FIELD9") = txtALCOHOL.Text
            nRow("FIELD10") = txtDMFAMILY.Text
            nRow("FIELD11") = txtHTFAMILY.Text
            nRow("FIELD12") = txtBSTEST.Text

            dtRpt.Rows.Add(nRow)
            ' dsRpt is emptied above and then receives only this table, so Tables(0) below is
            ' always the one just built.
            dsRpt.Tables.Add(dtRpt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim rptForm As New frmReportView
        Dim rp As New ReportParameter("RateId")
        rptForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDscreenForm.rdlc"
        rptForm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name in rptNCDscreenForm.rdlc, or the report
        ' cannot bind its fields.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rptForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            rptForm.ShowDialog()
        End If

    End Sub
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' SaveData saves txtPROVIDER as PROVIDER. Re-running CheckData keeps the completeness flag
        ' current after the choice changes.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub

    Private Sub cmdHealthStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHealthStatus.Click
        ' Turns the four-value entry codes into three levels: 1 stays 1, 2 or 3 become 2, and 4
        ' becomes 3. Any other code leaves the earlier value in nSmoke or nAlcohol. For example,
        ' txtALCOHOL "3" gives nAlcohol "2".
        If txtSMOKE.Text = "1" Then
            nSmoke = "1"
        ElseIf txtSMOKE.Text = "2" Or txtSMOKE.Text = "3" Then
            nSmoke = "2"
        ElseIf txtSMOKE.Text = "4" Then
            nSmoke = "3"
        End If

        If txtALCOHOL.Text = "1" Then
            nAlcohol = "1"
        ElseIf txtALCOHOL.Text = "2" Or txtALCOHOL.Text = "3" Then
            nAlcohol = "2"
        ElseIf txtALCOHOL.Text = "4" Then
            nAlcohol = "3"
        End If

        ' This check comes after the mapping, so with no person selected the mapped values stay
        ' set and are not cleared below.
        If pPID = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK)
            Exit Sub
        End If


        Dim aFm As New frmPersonHealth
        ' nSmoke and nAlcohol hold their mapped values while this modal dialog is open.
        aFm.ShowDialog()

        ' Clears the shared values once the dialog closes, so the next opening starts empty unless
        ' the mapping sets them again.
        nSmoke = "" : nAlcohol = ""
    End Sub

    Private Sub lblCVD_Family_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblCVD_Family.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                ' On Enter, only "1" or "2" is accepted. A valid entry runs CheckCVD and moves
                ' focus to lblCVD_Self; an invalid one keeps focus here. Any exception in this
                ' handler is caught silently.
                Dim arrayCVD As String() = New String(1) {"1", "2"}
                If Array.IndexOf(arrayCVD, lblCVD_Family.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติโรคหัวใจในครอบครัวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                CheckCVD()
                lblCVD_Self.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lblCVD_Family_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCVD_Family.Leave
        ' An entry that is empty once underscores are removed passes without a message when focus
        ' leaves.
        If lblCVD_Family.Text.Replace("_", "") <> "" Then
            Dim arrayCVD As String() = New String(1) {"1", "2"}
            ' The check uses the raw Text, including any underscores, so it accepts only exactly
            ' "1" or "2". Unlike KeyDown, it does not run CheckCVD.
            If Array.IndexOf(arrayCVD, lblCVD_Family.Text) = -1 Then
                MessageBox.Show("บันทึกประวัติโรคหัวใจในครอบครัวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Else
            Exit Sub
        End If

    End Sub


End Class
