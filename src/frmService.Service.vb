' Runs the reminder checks and helper dialogs of the service form for the person currently
' selected on it. Each check builds a SQL WHERE clause from the form's text boxes and shared
' globals such as tmpAge, tmpTypeArea and hHID, with every quoted value passed through SqlValue,
' and runs it through Lc_Business.SELECT_TABLE. Depending on the row count, a check shows a
' message box or opens a modal child form. Child forms get their input from shared variables
' (pPID, sDATE_SERV, sSERVPLACE and others), which must be set before ShowDialog is called.
' Several checks turn the server date into a yyyyMMdd string and subtract 10000 to get a cutoff
' one year back.
Imports DPUruNet
Imports WebCam_Capture
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escapes a value so it can sit inside a single-quoted MySQL literal. Nothing becomes an empty
    ''' string, so callers never concatenate a null into the query text.
    ''' </summary>
    Private Shared Function SqlValue(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySqlHelper.EscapeString(value)
    End Function


    ''' <summary>
    ''' Offers to record a chronic follow-up when the person has a matching m_chronic row but no
    ''' m_chronicfu visit fewer than 30 days before today.
    ''' </summary>
    Private Sub CheckChronicFU()

        Dim date1 As String

        ' The year is the first four characters minus 543, and the rest is characters 4 to 7. For
        ' example, "25670315" gives 2024 & "0315" = "20240315". The - binds tighter than &, so the
        ' subtraction happens before the concatenation.
        date1 = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The HAVING clause keeps the grouped row only if the latest DATE_SERV is under 30
            ' days old. An empty result therefore means either no follow-up was ever recorded or
            ' the last one is 30 or more days old.
            Dim dsFU As DataSet = Lc_Business.SELECT_TABLE("DATEDIFF('" & date1 & "',MAX(DATE_SERV))  AS AMOUNT_DATE", "  m_chronicfu ", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8' GROUP BY PID HAVING DATEDIFF('" & date1 & "',MAX(DATE_SERV))  < 30 ")
            If dsFU.Tables(0).Rows.Count = 0 Then
                Dim ret As Boolean = MessageBox.Show("คุณต้องการบันทึกข้อมูลการติดตามผู้ป่วยเบาหวานความดัน (CHRONICFU) หรือไม่" & vbCrLf & "เนื่องจากบันทึกการติดตามมามากกว่า 1 เดือน หรือไม่เคยบันทึก?", vProgram, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
                If ret = True Then
                    ' frmChronicFU reads these globals to prefill itself, so they must be assigned
                    ' before the dialog opens.
                    sWEIGHT = txtWEIGHT.Text
                    sHEIGHT = txtHEIGHT.Text
                    sDATE_SERV = txtDATE_SERV.Text
                    sWAIST_CM = txtWAIST_CM.Text
                    sSBP = txtSBP2.Text
                    sDBP = txtDBP2.Text
                    sPROVIDER = txtPROVIDER.Text
                    pPID = txtPID.Text
                    ' Any state other than optServPlace2 being checked is stored as "1".
                    If optServPlace2.Checked = True Then
                        sSERVPLACE = "2"
                    Else
                        sSERVPLACE = "1"
                    End If
                    ' ShowDialog blocks until the follow-up form closes.
                    Dim frm As New frmChronicFU
                    frm.ShowDialog()
                End If
            End If
        End If

    End Sub

    Private Sub Label88_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label88.Click
        Dim frmDepress As New frmDepressEdit
        frmDepress.ShowDialog()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' The memo form takes its person from pPID, so pPID is copied from the text box first.
        pPID = txtPID.Text
        Dim frm As New frmServiceMemo
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the memo form automatically only when n_parent_name holds a non-empty MEMMO for this
    ''' PID.
    ''' </summary>
    Private Sub CheckMemmo()
        Dim ds As DataSet
        ds = Lc_Business.SELECT_TABLE("PID", "n_parent_name", "WHERE PID = '" & SqlValue(txtPID.Text) & "' AND IFNULL(MEMMO,'') <> '' ")
        ' pPID is set even when no memo exists, so later forms still see the current person.
        pPID = txtPID.Text
        If ds.Tables(0).Rows.Count > 0 Then
            Dim frm As New frmServiceMemo
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' For people aged 60 or over with tmpTypeArea not "4", shows the date of the latest
    ''' FUNCTIONAL_TEST '01' record, or a "never assessed" text. Otherwise Label97 keeps its
    ''' previous text.
    ''' </summary>
    Private Sub CheckADL()
        Dim ds As DataSet
        Dim dateSERV As Date
        If CDbl(tmpAge) >= 60 And tmpTypeArea <> "4" Then
            ds = Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", "m_functional", "WHERE PID = '" & SqlValue(txtPID.Text) & "' AND FUNCTIONAL_TEST = '01' AND STATUS_AF <> '8'  GROUP BY PID ")
            If ds.Tables(0).Rows.Count > 0 Then
                ' 543 is added to the stored year before parsing with the current culture, which
                ' reverses the -543 used when dates are written. The result is shown as "d MMM
                ' yyyy".
                dateSERV = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                Label97.Text = "ประเมิน ADL ครั้งสุดท้ายเมื่อ " & dateSERV.ToString("d MMM yyyy")
            Else
                Label97.Text = "ยังไม่เคยมีการประเมิน ADL"
            End If
        End If

    End Sub

    Private Sub Label99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label99.Click
        vName = txtName.Text & "  " & txtLName.Text
        chronicPID = txtPID.Text
        Dim frm As New frmChronicSearch
        frm.ShowDialog()
        ' Cleared after the dialog closes, so chronicPID only has a value while frmChronicSearch
        ' is open.
        chronicPID = ""
    End Sub

    ''' <summary>
    ''' Looks for incomplete vaccine records for the person, their children (FATHER or MOTHER equal
    ''' to the CID) and anyone in the same household, limited to TYPEAREA 1 or 3. A single prompt is
    ''' shown if any of them matches.
    ''' </summary>
    Private Sub CheckEPI()
        Dim status As Boolean = False
        Dim strDOB As String = ""
        Dim _YEAR As Integer = 0
        Dim _MONTH As Integer = 0
        Dim _DAY As Integer = 0
        Dim pid As String = Nothing
        ' One query returns every related person. The loop then checks each PID separately against
        ' an age-dependent list of empty vaccine columns.
        Dim dsC As DataSet = Lc_Business.SELECT_TABLE("A.PID,BIRTH", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE (A.PID = '" & SqlValue(txtPID.Text) & "' OR FATHER = '" & SqlValue(txtCID.Text) & "' OR MOTHER  = '" & SqlValue(txtCID.Text) & "' OR HID = '" & SqlValue(hHID) & "') AND TYPEAREA IN('1','3') ")
        If dsC.Tables(0).Rows.Count > 0 Then
            Dim dtp2 As Date
            Dim ts As TimeSpan
            For ii = 0 To dsC.Tables(0).Rows.Count - 1
                pid = dsC.Tables(0).Rows(ii)("PID")
                ' A missing or empty BIRTH sets _YEAR to 0, and 0 matches none of the age branches
                ' below, so that row is skipped.
                If Not IsDBNull(dsC.Tables(0).Rows(ii)("BIRTH")) AndAlso dsC.Tables(0).Rows(ii)("BIRTH") <> "" Then
                    strDOB = CDbl(dsC.Tables(0).Rows(ii)("BIRTH").ToString.Substring(0, 4)) + 543 & dsC.Tables(0).Rows(ii)("BIRTH").ToString.Substring(4, 4)
                    Dim BYear As Date = DateTime.ParseExact(strDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    If CheckDate(BYear.ToString("dd/MM/yyyy")) = True Then
                        dtp2 = DateTime.ParseExact(strDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        If dtp2 < Date.Now Then
                            ts = Date.Now - dtp2
                            ' A DateTime built from the elapsed ticks counts from 1 January of
                            ' year 1. Year - 1 is therefore the number of whole elapsed years. For
                            ' example, about 822 days gives year 3, so _YEAR = 2.
                            Dim yourAge As DateTime = New DateTime(ts.Ticks)
                            _YEAR = yourAge.Year - 1
                            _MONTH = yourAge.Month - 1
                            _DAY = yourAge.Day - 1
                        Else
                            _YEAR = 0
                        End If
                    Else
                        _YEAR = 0
                    End If
                Else
                    _YEAR = 0
                End If
                ' Set on every row so that frmEpiCheck can read them if it is opened.
                vEPIYEAR = Me.txtPID.Text
                vCIDEPI = Me.txtCID.Text
                ' The branches are tested in order, so overlapping bounds go to the earlier
                ' branch. _YEAR 1 uses the shortest list, 2–3 the second, 4 the third, and 5–7 the
                ' last. Ages above 7 are never checked.
                If _YEAR = 1 Then
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & SqlValue(pid) & "' AND (BCG = '' OR OPV1 = '' OR OPV2 = '' OR OPV3 = '' OR DTP1 = '' OR DTP2 = '' OR DTP3 = '' OR HBV1 = '' OR HBV2 = '' OR HBV3 = '' OR MMR = '') ")
                    If ds.Tables(0).Rows.Count > 0 Then
                        status = True
                    End If
                ElseIf _YEAR >= 2 And _YEAR <= 3 Then

                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & SqlValue(pid) & "' AND (BCG = '' OR OPV1 = '' OR OPV2 = '' OR OPV3 = '' OR DTP1 = '' OR DTP2 = '' OR DTP3 = '' OR HBV1 = '' OR HBV2 = '' OR HBV3 = '' OR MMR = '' OR OPV4 = '' OR DTP4 = '' OR (J11 = '' AND (JE1 = '' OR JE2 = ''))) ")
                    If ds.Tables(0).Rows.Count > 0 Then
                        status = True
                    End If
                ElseIf _YEAR >= 3 And _YEAR <= 4 Then

                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & SqlValue(pid) & "' AND (BCG = '' OR  OPV1 = '' OR  OPV2 = '' OR  OPV3 = '' OR DTP1 = '' OR  DTP2 = '' OR DTP3 = '' OR  HBV1 = '' OR  HBV2 = '' OR HBV3 = '' OR  MMR = '' OR  MMR2 = '' OR   OPV4 = '' OR  DTP4 = '' OR (J11 = '' AND J12 = '' AND (JE1 = '' OR JE2 = '' OR JE3 = '')) OR ((JE1 = '' AND JE2 = '' AND JE3 = '') AND (J11 = '' OR J12 = ''))  )")
                    If ds.Tables(0).Rows.Count > 0 Then
                        status = True
                    End If
                ElseIf _YEAR >= 4 And _YEAR <= 7 Then

                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & SqlValue(pid) & "' AND (BCG = '' OR OPV1 = '' OR OPV2 = '' OR OPV3 = '' OR DTP1 = '' OR DTP2 = '' OR DTP3 = '' OR HBV1 = '' OR HBV2 = '' OR HBV3 = '' OR  MMR = '' OR MMR2 = '' OR  OPV4 = '' OR OPV5 = '' OR DTP4 = '' OR DTP5 = '' OR (J11 = '' AND J12 = '' AND (JE1 = '' OR JE2 = '' OR JE3 = '')) OR ((JE1 = '' AND JE2 = '' AND JE3 = '') AND (J11 = '' OR J12 = '')) )")
                    If ds.Tables(0).Rows.Count > 0 Then
                        status = True
                    End If
                End If
            Next
            ' status stays True once any row has matched, so the prompt appears at most once per
            ' call.
            If status = True Then
                Dim rets As Boolean = MessageBox.Show("ข้อมูลวัคซีนตัวเอง หรือมีบุตร หรือเด็กในบ้านยังมีการลงบันทึกวัคซีนไม่ครบถ้วน คุณต้องการดูข้อมูลหรือไม่!!!", "ความครอบคลุมการรับวัคซีน", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes
                If rets = True Then
                    Dim frmEpiCheck As New frmEpiCheck
                    frmEpiCheck.ShowDialog()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reminds the user about a dental check when m_dental has no record with DATE_SERV after the
    ''' same day one year ago. People with tmpTypeArea "4" are skipped.
    ''' </summary>
    Private Sub CheckDental()
        If tmpTypeArea <> "4" Then
            Dim ds As DataSet
            Dim DATE_1 As String
            DATE_1 = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
            ' Subtracting 10000 from the numeric yyyyMMdd moves the year back by one. For example,
            ' 20240315 becomes "20230315", which is then compared unquoted as a number in SQL.
            DATE_1 = CDbl(DATE_1) - 10000

            ds = Lc_Business.SELECT_TABLE("PID", "m_dental", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8'  AND DATE_SERV > " & DATE_1.Substring(0, 8) & " ")
            If ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("ไม่เคยหรือไม่ได้ตรวจสุขภาพฟันมากกว่า 1 ปี? ควรให้คำแนะนำให้ตรวจสุขภาพฟัน", "การตรวจสุขภาพฟัน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Warns when a household member has a prenatal record with a past EDC but no labor row for the
    ''' same GRAVIDA. Any exception from the lookup is caught and the check ends without a message.
    ''' </summary>
    Private Sub CheckPrenatal()
        Dim sName As String = Nothing
        Try
            ' The LEFT JOIN with B.PID IS NULL keeps only pregnancies that have no m_labor row.
            ' ORDER BY EDC puts the oldest due date first.
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA,IFNULL(A.LMP,'') AS LMP,IFNULL(A.EDC,'') AS EDC", "m_prenatal A LEFT JOIN m_labor B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) JOIN m_person C ON(A.PID = C.PID) ", " WHERE B.PID IS NULL AND (A.STATUS_AF <> '8' AND A.STATUS_AF <> '0') AND C.DISCHARGE = '9' AND HID = '" & SqlValue(hHID) & "' AND  A.EDC < DATE_FORMAT(NOW(),'%Y%m%d') AND IFNULL(HID,'') <> ''  ORDER BY A.EDC   ")
            If ds.Tables(0).Rows.Count > 0 Then
                'ตั้งครรภ์
                sName = Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(0)("PRENAME")) & Decode(ds.Tables(0).Rows(0)("NAME")) & " " & Decode(ds.Tables(0).Rows(0)("LNAME"))
                ' Only the first row, the earliest EDC, is named in the message.
                MessageBox.Show("มีหญิงตั้งครรภ์ในบ้านที่ยังไม่ลงบันทึกการสิ้นสุดการตั้งครรภ์ คือ  " & vbCrLf & sName, "หญิงตั้งครรภ์ที่ยังไม่สิ้นสุดการตั้งครรภ์", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' For women aged 30 to 59 with tmpTypeArea 1 or 3, copies each Z014 OPD diagnosis into
    ''' n_ca_cirvix if that date is not already there. It then prompts for a screening entry when no
    ''' record falls within the past year.
    ''' </summary>
    Private Sub CheckPAP()

        Dim date1 As String = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        ' tmpSex "2" together with the age range selects who is checked. Everyone else gets
        ' neither the insert nor the prompt.
        If (tmpTypeArea = "1" Or tmpTypeArea = "3") And tmpSex = "2" And (CDbl(tmpAge) >= 30 And CDbl(tmpAge) < 60) Then
            Dim dsC As DataSet = Lc_Business.SELECT_TABLE("PID,DATE_SERV", " m_diagnosis_opd ", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND DIAGCODE = 'Z014' AND STATUS_AF <> '8' ")
            If dsC.Tables(0).Rows.Count > 0 Then
                Dim dsU As DataSet
                Dim dSERV As String
                Dim i As Integer
                ' The existence check runs per DATE_SERV, so running this again adds no duplicate
                ' rows for dates already copied.
                For i = 0 To dsC.Tables(0).Rows.Count - 1
                    dSERV = dsC.Tables(0).Rows(i)("DATE_SERV")
                    dsU = Lc_Business.SELECT_TABLE("PID", " n_ca_cirvix ", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND DATE_SERV = '" & SqlValue(dSERV) & "' ")
                    If dsU.Tables(0).Rows.Count = 0 Then
                        ' RESULT is written empty, STATUS_AF '1', and D_UPDATE is today's
                        ' converted date.
                        Lc_BusinessEntity.Insertm_table("n_ca_cirvix (HOSPCODE,PID,DATE_SERV,HOSP_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlValue(vHcode) & "','" & SqlValue(pPID) & "','" & SqlValue(dSERV) & "','" & SqlValue(vHcode) & "','','" & date1 & "','" & SqlValue(vUSERID) & "','1'")
                    End If
                Next
            End If
            ' date1 is reused as the one-year cutoff only after the inserts, so the inserted rows
            ' still get today's date.
            date1 = CDbl(date1) - 10000
            Dim dsCa As DataSet = Lc_Business.SELECT_TABLE("PID", "n_ca_cirvix", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8'  AND DATE_SERV > " & date1.Substring(0, 8) & " ")
            If dsCa.Tables(0).Rows.Count = 0 Then
                Dim ret As Boolean = MessageBox.Show("ไม่เคยหรือไม่ได้ตรวจมะเร็งปาดมดลูกมามากกว่า 1 ปี? ควรให้คำแนะนำ หากมีการตรวจที่อื่นแล้วควรบันทึกไว้ในความครอบคลุมการตรวจมะเร็งปากมดลูก คุณต้องการบันทึกความครอบคลุมหรือไม่?", "การตรวจมะเร็งปากมดลูก", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes
                If ret = True Then
                    Dim frm As New frmCaCervixEdit
                    frm.ShowDialog()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For people with a matching chronic row at this hospital, warns when no follow-up in the past
    ''' year records both a FOOT value of 1 or 3 and a RETINA value of 1 to 4.
    ''' </summary>
    Private Sub CheckFOOT_EYE()
        Dim dsU As DataSet
        Dim date1 As String = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        ' The LIKE patterns match the codes anywhere in CHRONIC. HOSP_RX limits the check to rows
        ' of the current hospital code vHcode.
        Dim dsCh As DataSet = Lc_Business.SELECT_TABLE("PID", " m_chronic ", " WHERE PID = '" & SqlValue(txtPID.Text) & "'  AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND HOSP_RX = '" & SqlValue(vHcode) & "' AND STATUS_AF <> '8' ")
        If dsCh.Tables(0).Rows.Count > 0 Then
            date1 = CDbl(date1) - 10000

            ' Both the FOOT and RETINA conditions must hold in the same follow-up row for it to
            ' count.
            dsU = Lc_Business.SELECT_TABLE("PID", " m_chronicfu", " WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8' AND FOOT IN('1','3') AND RETINA IN('1','2','3','4') AND DATE_SERV > " & date1.Substring(0, 8) & " ")
            If dsU.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("ไม่เคยหรือไม่ได้ตรวจตาและเท้ามามากกว่า 1 ปี? ควรให้คำแนะนำหรือตรวจตาและเท้า", "การตรวจตาและเท้าในผู้ป่วยเบาหวาน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Opens billing only when a person is selected and sSEQ is set, meaning the service visit has
    ''' already been saved.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            If sSEQ = "" Then
                MessageBox.Show("กรุณาบันทึกข้อมูลบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim frm As New frmBillClaim
            frm.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Sets qSpeak without clearing it afterwards and relies on pPID already holding a person.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        qSpeak = "1"
        If pPID <> "" Then
            Dim frm As New frmSpeak
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Sets the speak flags and pPID for frmSpeak, then clears the flags once the dialog closes.
    ''' Other forms therefore do not see them as set.
    ''' </summary>
    Private Sub Button14_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        qSpeak = "1"
        qSpeakType = "3"
        pPID = txtPID.Text
        If pPID <> "" Then
            Dim frm As New frmSpeak
            frm.ShowDialog()
        End If
        qSpeak = ""
        qSpeakType = ""
    End Sub

    ''' <summary>
    ''' The opposite mapping to CheckChronicFU is used here: only optServPlace1 gives "1". The
    ''' comservform and ppspecialform flags tell the shared service form which mode to open in.
    ''' </summary>
    Private Sub cmdComServ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComServ.Click
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        If optServPlace1.Checked = True Then
            sSERVPLACE = "1"
        Else
            sSERVPLACE = "2"
        End If
        comservform = True
        ppspecialform = False
        Dim frm As New frmComService
        frm.ShowDialog()
        ' Reloads the form's data after the dialog closes, so anything saved there appears here.
        ShowData()
    End Sub

    ''' <summary>
    ''' Enter switches the keyboard to the en-US input language and moves focus to the principal
    ''' diagnosis box.
    ''' </summary>
    Private Sub txtDx_Remark_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDx_Remark.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim canText As New System.Globalization.CultureInfo("EN-US")
            System.Windows.Forms.InputLanguage.CurrentInputLanguage = System.Windows.Forms.InputLanguage.FromCulture(canText) 'English
            txtDx_Remark.Select()
            txtPDx.Select()

        End If
    End Sub

    Private Sub cmdHealthStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHealthStatus.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        ' frmPersonHealth reads the person from pPID, so the guard above keeps it from opening
        ' without one.
        pPID = txtPID.Text
        Dim frm As New frmPersonHealth
        frm.ShowDialog()
    End Sub
End Class
