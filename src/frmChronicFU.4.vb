' Saves a chronic-disease follow-up visit from the form's text boxes into m_chronicfu. It then
' records up to four codes from the smoke and alcohol labels into m_specialpp and, for patients
' matched in m_chronic, one screening row in m_ncdscreen. SaveData drives the flow: it validates,
' inserts or updates depending on the form-level tmpUPDATE flag, then calls CheckNCDSCREEN_DM,
' CheckNCDSCREEN_HT, Showdata and ShowGraph in that order. All SQL is built by concatenation, with
' MySqlHelper.EscapeString applied to text-box values before they are spliced in. The methods
' share form state such as pPID, sSEQ, sSERVPLACE and the labels, and each one rebuilds the
' service date and the timestamp the same way.
Imports System.Net.Mail
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports DPUruNet
Imports WebCam_Capture
Partial Public Class frmChronicFU
    Inherits System.Windows.Forms.Form

    Private Sub SaveData()

        Dim weight, height, waist, sbp, dbp, foot, retina As String
        Dim pprovider, ppdate As String
        Dim strDate_serv As String
        Dim chkSmoke As String
        Dim tmpDate, ppcode, strdate, tmpsf As String
        Dim sql, ppservice As String

        weight = MySqlHelper.EscapeString(txtWEIGHT.Text)
        height = MySqlHelper.EscapeString(txtHEIGHT.Text)
        waist = MySqlHelper.EscapeString(txtWAIST_CM.Text)
        sbp = MySqlHelper.EscapeString(txtSBP.Text)
        dbp = MySqlHelper.EscapeString(txtDBP.Text)
        foot = MySqlHelper.EscapeString(txtFOOT.Text)
        retina = MySqlHelper.EscapeString(txtRETINA.Text)

        pprovider = MySqlHelper.EscapeString(txtPROVIDER.Text)
        ' Timestamp for D_UPDATE: the first four characters of MySQL_Sysdate are taken as a year
        ' and reduced by 543, then the next ten characters are appended, e.g. "25670315143000"
        ' becomes "20240315143000". The value must be at least 14 characters long or Substring
        ' throws.
        tmpDate = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        sql = ""
        ''----ตรวจสอบ
        strDate_serv = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' The yyyyMMdd text uses the current culture's calendar, and its year is reduced by 543.
        ' For example, "25670315" becomes "20240315". An unparsable txtDATE_SERV makes CDate throw
        ' before anything is written.
        strDate_serv = strDate_serv.ToString.Substring(0, 4) - 543 & strDate_serv.ToString.Substring(4, 4)

        tmpsf = "2"

        ' chkData here is the form-level flag. Pressing Cancel in the warning leaves before any
        ' table is touched, while OK saves the incomplete data anyway.
        If chkData = False Then
            Dim dlrt As DialogResult
            dlrt = MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & "กด OK หากต้องการบันทึก" & " กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            If dlrt = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If


        If tmpUPDATE = False Then

            ' The duplicate check uses the form field sDATE_SERV, not the strDate_serv just
            ' computed. An existing row ends the whole save, so no specialpp or screening rows are
            ' written either.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", " m_chronicfu", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & sDATE_SERV & "'")

            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                ' sSEQ is spliced without quotes, so it must be a bare number. A failed insert is
                ' swallowed, and no success message is shown on this path.
                Try
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & strDate_serv & "','" & weight & "','" & height & "','" & waist & "','" & sbp & "','" & dbp & "','" & foot & "','" & retina & "','" & pprovider & "','" & tmpDate & "','" & vUSERID & "','" & tmpsf & "'")
                Catch ex As Exception

                End Try

                ' Later saves from this form now take the update branch, which targets the row by
                ' tmpRowID.
                tmpUPDATE = True
            End If
        Else
            Try
                ' Only the measurements, provider, timestamp and STATUS_AF are rewritten.
                ' HOSPCODE, PID, SEQ and DATE_SERV keep their inserted values. The success message
                ' appears only if Updatem_table does not throw.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", " WEIGHT = '" & weight & "',HEIGHT = '" & height & "',WAIST_CM = '" & waist & "',SBP  = '" & sbp & "',DBP = '" & dbp & "',FOOT = '" & foot & "',RETINA = '" & retina & "',PROVIDER = '" & pprovider & "',D_UPDATE = '" & tmpDate & "', STATUS_AF = '" & tmpsf & "' ", "ROWID = '" & tmpRowID & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try
        End If

        ' Each non-empty label inserts one m_specialpp row unless a row with the same code, PID
        ' and date already exists. If lblSMOKE and lblSMOKE2 hold the same code, the second block
        ' finds the first block's row and skips. These calls sit outside any Try, so a database
        ' error propagates to the caller.
        If lblSMOKE.Text <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblSMOKE.Text & "' AND DATE_SERV = '" & strDate_serv & "' AND PID = '" & pPID & "' ")
            If ds.Tables(0).Rows.Count = 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & strDate_serv & "','" & sSERVPLACE & "','" & lblSMOKE.Text & "','" & vHcode & "','" & pprovider & "','" & tmpDate & "','" & vUSERID & "','" & tmpsf & "'")
            End If
        End If

        If lblSMOKE2.Text <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblSMOKE2.Text & "' AND DATE_SERV = '" & strDate_serv & "' AND PID = '" & pPID & "' ")
            If ds.Tables(0).Rows.Count = 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & strDate_serv & "','" & sSERVPLACE & "','" & lblSMOKE2.Text & "','" & vHcode & "','" & pprovider & "','" & tmpDate & "','" & vUSERID & "','" & tmpsf & "'")
            End If
        End If


        If lblAlcohol.Text <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblAlcohol.Text & "' AND DATE_SERV = '" & strDate_serv & "' AND PID = '" & pPID & "' ")
            If ds.Tables(0).Rows.Count = 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & strDate_serv & "','" & sSERVPLACE & "','" & lblAlcohol.Text & "','" & vHcode & "','" & pprovider & "','" & tmpDate & "','" & vUSERID & "','" & tmpsf & "'")
            End If
        End If

        If lblAlcohol2.Text <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" PPSPECIAL ", " m_specialpp", " WHERE PPSPECIAL = '" & lblAlcohol2.Text & "' AND DATE_SERV = '" & strDate_serv & "' AND PID = '" & pPID & "' ")
            If ds.Tables(0).Rows.Count = 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & strDate_serv & "','" & sSERVPLACE & "','" & lblAlcohol2.Text & "','" & vHcode & "','" & pprovider & "','" & tmpDate & "','" & vUSERID & "','" & tmpsf & "'")
            End If
        End If

        ' Order matters. Both checks skip when m_ncdscreen already has a row for this PID and
        ' date. A patient matched by both queries therefore gets the DM row, and the HT check then
        ' finds it and writes nothing.
        Call CheckNCDSCREEN_DM()
        Call CheckNCDSCREEN_HT()


        ' The grid and graph are refreshed after all writes, so they reflect the rows just
        ' inserted or updated.
        Call Showdata()

        Call ShowGraph()

    End Sub

    ''' <summary>
    ''' Writes one m_ncdscreen row for the visit when the patient's m_chronic record matches the
    ''' E10–E14 patterns and is not excluded by the I1/TYPEDISCH '03' subquery. The row is written
    ''' only if none exists yet for that PID and date. Its local chkData shadows the form field and
    ''' is never used.
    ''' </summary>
    Private Sub CheckNCDSCREEN_DM()
        Dim strDate_serv, tmpDate, smoke, alcohol As String
        Dim FM As Boolean
        Dim ds1 As DataSet
        Dim phc, ppp As String
        Dim weight, height, waist, sbp, dbp As String
        Dim chkData As Boolean
        Dim tmphctn As String
        ''----ตรวจสอบ
        strDate_serv = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        strDate_serv = strDate_serv.ToString.Substring(0, 4) - 543 & strDate_serv.ToString.Substring(4, 4)

        Dim pprovider, ppdate As String
        pprovider = MySqlHelper.EscapeString(txtPROVIDER.Text)
        tmpDate = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        weight = MySqlHelper.EscapeString(txtWEIGHT.Text)
        height = MySqlHelper.EscapeString(txtHEIGHT.Text)
        waist = MySqlHelper.EscapeString(txtWAIST_CM.Text)
        sbp = MySqlHelper.EscapeString(txtSBP.Text)
        dbp = MySqlHelper.EscapeString(txtDBP.Text)


        tmphctn = ""
        ' Maps the smoke label to the SMOKE column: 1B51/1B52 give "1", 1B501–1B503 give "4", and
        ' anything else, including an empty label, gives "9". The same mapping is repeated in
        ' CheckNCDSCREEN_HT, so the two must be changed together.
        If lblSMOKE.Text = "1B52" Or lblSMOKE.Text = "1B51" Then
            tmphctn = "1"
        ElseIf lblSMOKE.Text = "1B501" Or lblSMOKE.Text = "1B502" Or lblSMOKE.Text = "1B503" Then
            tmphctn = "4"
        Else
            tmphctn = "9"
        End If

        alcohol = ""
        ' Maps the alcohol label, e.g. "1B603" or "1B609" gives "3", "1B604" gives "4", and an
        ' unlisted or empty code gives "9".
        If lblAlcohol.Text = "1B600" Or lblAlcohol.Text = "1B601" Then
            alcohol = "1"
        ElseIf lblAlcohol.Text = "1B602" Then
            alcohol = "2"
        ElseIf lblAlcohol.Text = "1B603" Or lblAlcohol.Text = "1B609" Then
            alcohol = "3"
        ElseIf lblAlcohol.Text = "1B604" Then
            alcohol = "4"
        Else
            alcohol = "9"
        End If


        ' LIKE with surrounding wildcards matches the pattern anywhere in CHRONIC. The NOT IN
        ' subquery drops every row for this PID once any of its rows matches I1 with TYPEDISCH
        ' '03'.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_chronic ", " WHERE PID = '" & pPID & "' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03')")

        If ds1.Tables(0).Rows.Count > 0 Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_ncdscreen", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & strDate_serv & "'")

            If ds.Tables(0).Rows.Count = 0 Then

                Try
                    ' The single blood-pressure reading fills both SBP_1/DBP_1 and SBP_2/DBP_2.
                    ' DMFAMILY and HTFAMILY are fixed at "9", BSLEVEL and BSTEST are left empty,
                    ' STATUS_AF is '2' and CVD_STATUS is '1'.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,CVDFAMILY,CVDSELF,CVD_SCREEN,CVD_RESULT,CVD_STATUS)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & strDate_serv & "','" & sSERVPLACE & "','" & tmphctn & "','" & alcohol & "','9','9','" & weight & "','" & height & "','" & waist & "','" & sbp & "','" & dbp & "','" & sbp & "','" & dbp & "','','','" & vHcode & "','" & pprovider & "','" & tmpDate & "','" & vUSERID & "','2','','','','','1'")
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Matches CheckNCDSCREEN_DM with the patterns swapped: CHRONIC must contain I1, and the
    ''' exclusion uses E10–E14 with TYPEDISCH '03'. It also fills BSLEVEL and BSTEST from this
    ''' visit's follow-up lab results.
    ''' </summary>
    Private Sub CheckNCDSCREEN_HT()
        Dim strDate_serv, tmpDate, smoke, alcohol As String
        Dim FM As Boolean
        Dim ds1 As DataSet
        Dim phc, ppp As String
        Dim weight, height, waist, sbp, dbp As String
        Dim chkData As Boolean
        Dim tmphctn As String
        Dim LDLValue, LDLresult As String
        ''----ตรวจสอบ
        strDate_serv = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        strDate_serv = strDate_serv.ToString.Substring(0, 4) - 543 & strDate_serv.ToString.Substring(4, 4)

        Dim pprovider, ppdate As String
        pprovider = MySqlHelper.EscapeString(txtPROVIDER.Text)
        tmpDate = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        weight = MySqlHelper.EscapeString(txtWEIGHT.Text)
        height = MySqlHelper.EscapeString(txtHEIGHT.Text)
        waist = MySqlHelper.EscapeString(txtWAIST_CM.Text)
        sbp = MySqlHelper.EscapeString(txtSBP.Text)
        dbp = MySqlHelper.EscapeString(txtDBP.Text)

        tmphctn = ""
        If lblSMOKE.Text = "1B52" Or lblSMOKE.Text = "1B51" Then
            tmphctn = "1"
        ElseIf lblSMOKE.Text = "1B501" Or lblSMOKE.Text = "1B502" Or lblSMOKE.Text = "1B503" Then
            tmphctn = "4"
        Else
            tmphctn = "9"
        End If

        alcohol = ""
        If lblAlcohol.Text = "1B600" Or lblAlcohol.Text = "1B601" Then
            alcohol = "1"
        ElseIf lblAlcohol.Text = "1B602" Then
            alcohol = "2"
        ElseIf lblAlcohol.Text = "1B603" Or lblAlcohol.Text = "1B609" Then
            alcohol = "3"
        ElseIf lblAlcohol.Text = "1B604" Then
            alcohol = "4"
        Else
            alcohol = "9"
        End If


        ' Runs after the DM check, so a patient matched by both queries already has a row, and the
        ' existence check below prevents a second one.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_chronic ", " WHERE PID = '" & pPID & "' AND CHRONIC LIKE '%I1%' AND PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03')")

        If ds1.Tables(0).Rows.Count > 0 Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_ncdscreen", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & strDate_serv & "'")

            If ds.Tables(0).Rows.Count = 0 Then
                LDLresult = ""
                LDLValue = ""

                ' LABTEST is restricted to '01'–'04' and sorted descending, so the first row holds
                ' the highest test code recorded for this PID and SEQ. Here SEQ is compared as a
                ' quoted string.
                Dim dsc As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labfu", " WHERE PID = '" & pPID & "' AND SEQ = '" & sSEQ & "' AND LABTEST IN('01','02','03','04') ORDER BY LABTEST DESC")

                If dsc.Tables(0).Rows.Count > 0 Then
                    LDLresult = MySqlHelper.EscapeString(CStr(dsc.Tables(0).Rows(0)("LABRESULT")))

                    ' CInt drops the leading zero, so a LABTEST of "03" gives LDLValue "3". With
                    ' no matching lab rows, both values stay empty and the insert stores empty
                    ' strings.
                    Dim tmpType As Integer = CInt(dsc.Tables(0).Rows(0)("LABTEST"))
                    LDLValue = tmpType.ToString("0")
                End If


                Try
                    ' Same column layout as the DM insert, except that BSLEVEL receives the lab
                    ' result and BSTEST receives the test code found above.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,CVDFAMILY,CVDSELF,CVD_SCREEN,CVD_RESULT,CVD_STATUS)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & strDate_serv & "','" & sSERVPLACE & "','" & tmphctn & "','" & alcohol & "','9','9','" & weight & "','" & height & "','" & waist & "','" & sbp & "','" & dbp & "','" & sbp & "','" & dbp & "','" & LDLresult & "','" & LDLValue & "','" & vHcode & "','" & pprovider & "','" & tmpDate & "','" & vUSERID & "','2','','','','','1'")
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub


End Class
