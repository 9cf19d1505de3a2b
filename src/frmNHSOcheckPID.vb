' Looks up a person's current coverage record by citizen ID through the searchCurrentByPID web
' service, shows it on the form, and saves the chosen coverage code to the local m_card table.
' Load first picks a service account with CheckUser. It then either starts Timer1 for a one-shot
' lookup of the shared vCID, or waits for Enter in txtCID. Check fills the class-level tmp fields
' and the text boxes, maps the returned class to a local INSTYPE_NEW code, and counts the call
' against the account. cmdCardSave writes those tmp fields out, so it stores whatever the last
' successful Check left in them.
Imports DPUruNet
Imports System
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports FenvaTro.th.go.nhso.ucws

Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Public Class frmNHSOcheckPID
    ''' <summary>
    ''' These fields carry the latest web service result from Check to cmdCardSave. They are
    ''' overwritten on each successful lookup and are not cleared between lookups.
    ''' </summary>
    Dim tmpPerson_id, tmpPrename, tmpPrename2, tmpFname, tmpLname, tmpBirthdate, tmpstatus As String
    Dim tmpSex, tmpHmain, tmpHsub, tmpHmainName, tmpHsubName, tmpStartDate As String
    Dim tmpExpDate, tmpCardID, tmpMainINSCL, tmpSubINSCL, tmpSubINSCL2, tmpNation As String
    ''' <summary>
    ''' Holds the INSTYPE_NEW code that will be saved. Check sets it, and the mask and combo
    ''' handlers keep it in step with MaskedTextBox1 and cboINSTYPE_NEW. An empty value, or one made
    ''' only of mask underscores, blocks saving.
    ''' </summary>
    Dim tmpNEW_INSTYPE As String = ""
    Dim tmpAMOUNT As String = ""
    ''' <summary>
    ''' ROWID of the n_user_nhso account chosen by CheckUser. Check adds one to this row's AMOUNT
    ''' after each completed lookup.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Set by CheckUser; True only when a usable account was found, and Load needs it True before
    ''' it starts the automatic lookup.
    ''' </summary>
    Dim tmpAction As Boolean = False
    Dim tmpModel As String = ""
    Private Sub frmNHSOcheckPID_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' CheckUser must run before the vCID test because it sets tmpAction. When no account is found,
    ''' CheckUser closes the form from inside Load.
    ''' </summary>
    Private Sub frmNHSOcheckPID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label7.Visible = False
        Label3.Text = ""
        CheckUser()
        If vCID <> "" And tmpAction = True Then
            ' The lookup is deferred to Timer1 rather than run here, so it runs after Load has
            ' returned; see Timer1_Tick.
            Timer1.Enabled = True

        Else
            txtCID.Select()
        End If

        Dim dsCBO As DataSet
        ' The combo lists every row of l_instype_new as "code = description", keyed by
        ' INSTYPE_CODE, so setting SelectedValue to a code selects the matching row.
        dsCBO = Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", "l_instype_new", " ORDER BY INSTYPE_CODE")
        With cboINSTYPE_NEW
            If dsCBO.Tables(0).Rows.Count > 0 Then
                .DataSource = dsCBO.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE_CODE"
                .SelectedIndex = 0
            End If
        End With

    End Sub
    ''' <summary>
    ''' Chooses the active account with AMOUNT below 3000 and a non-empty password that has the
    ''' lowest AMOUNT, so calls spread across accounts. It also resets every account's counter when
    ''' the month in MONTH_SERV differs from the current one.
    ''' </summary>
    Private Sub CheckUser()
        ' The first six characters of the database date give the current year-and-month key that
        ' MONTH_SERV is compared with.
        Dim tmpY1 As String = Lc_Business.MySQL_Sysdate().ToString.Substring(0, 6)
        Dim dsUser As DataSet = Lc_Business.SELECT_TABLE("ROWID,USERNAME,PASSWORD,MONTH_SERV,AMOUNT", "n_user_nhso", " WHERE STATUS_AF = '1' AND AMOUNT+0 < 3000 AND PASSWORD <> '' ORDER BY AMOUNT+0  LIMIT 1")
        If dsUser.Tables(0).Rows.Count > 0 Then

            tmpROWID = dsUser.Tables(0).Rows(0)("ROWID")
            If dsUser.Tables(0).Rows(0)("MONTH_SERV") <> tmpY1 Then
                ' UpdateALL resets AMOUNT and MONTH_SERV on every row of n_user_nhso, not just the
                ' chosen one, so all counters restart together at the first use in a new month.
                Lc_BusinessEntity.UpdateALL("n_user_nhso", " AMOUNT = '0',MONTH_SERV = '" & tmpY1 & "'")
                tmpAMOUNT = "0"
            Else
                tmpAMOUNT = dsUser.Tables(0).Rows(0)("AMOUNT")
            End If
            ' The chosen credentials go into the shared nhsoUsername and nhsoPassword, which Check
            ' passes to the web service.
            nhsoUsername = dsUser.Tables(0).Rows(0)("USERNAME")
            nhsoPassword = dsUser.Tables(0).Rows(0)("PASSWORD")
            tmpAction = True
        Else
            MessageBox.Show("ยังไม่มีการกำหนด Token ID หรือกำหนดไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tmpAction = False
            Me.Close()
        End If


    End Sub
    ''' <summary>
    ''' Runs one lookup for the shared vCID and fills the form. It then decides the local coverage
    ''' code and increments the account's call counter. Any exception inside the main Try shows its
    ''' message and returns before the counter update, so failed calls are not counted.
    ''' </summary>
    Private Sub Check()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Dim servs As th.go.nhso.ucws.UCWSTokenP1 = New UCWSTokenP1()

        Try
            Dim result As nhsoDataSetC1
            'Call the webservice and get the result    

            result = servs.searchCurrentByPID(nhsoUsername, nhsoPassword, vCID)
            tmpPerson_id = result.person_id
            ' An empty person_id is treated as rejected credentials. The account's password is
            ' blanked in the table so CheckUser will never select it again. CheckUser then loads
            ' the next account, but this lookup is not retried.
            If tmpPerson_id = "" Then
                Timer1.Enabled = False
                MessageBox.Show("Username หรือ Token ID ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Lc_BusinessEntity.Updatem_table("n_user_nhso", " PASSWORD = ''  ", "USERNAME = '" & SqlLiteral(nhsoUsername) & "'")
                nhsoPassword = ""
                nhsoUsername = ""
                CheckUser()
                Exit Sub
            End If

            tmpPrename = result.title
            tmpFname = result.fname
            tmpLname = result.lname
            tmpBirthdate = result.birthdate
            tmpstatus = result.status
            tmpSex = result.sex
            tmpHmain = result.hmain
            tmpHsub = result.hsub
            tmpHmainName = result.hmain_name
            tmpHsubName = result.hsub_name
            tmpStartDate = result.startdate
            tmpExpDate = result.expdate
            tmpCardID = result.cardid
            tmpMainINSCL = result.maininscl
            tmpSubINSCL = result.subinscl
            tmpSubINSCL2 = result.subinscl_name
            tmpNation = result.nation
            tmpModel = result.paid_model
            txtModel.Text = tmpModel
            txtCID.Text = vCID
            ' The name, hospital, card and class boxes below are written only when the returned
            ' value is non-empty. Otherwise they keep whatever an earlier lookup put there.
            If tmpPrename <> "" Then
                tmpPrename2 = Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
            End If
            Try
                txtName.Text = tmpPrename2 & tmpFname
            Catch ex As Exception
                txtName.Text = "มีข้อผิดพลาด!!!"
            End Try
            Try
                txtLName.Text = tmpLname
            Catch ex As Exception
                txtLName.Text = "มีข้อผิดพลาด!!!"
            End Try

            If tmpSex <> "" Then
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"

                End If
            Else
                txtSex.Text = ""
            End If
            If tmpHmain <> "" Then
                txtMAIN.Text = tmpHmain
                lblMAIN.Text = tmpHmainName
            End If
            If tmpHsub <> "" Then
                txtSUB.Text = tmpHsub
                lblSUB.Text = tmpHsubName
            End If
            If tmpCardID <> "" Then
                txtINSID.Text = tmpCardID
            End If
            If tmpMainINSCL <> "" Then
                txtINSTYPE_NEW.Text = tmpMainINSCL
                lblMainINSCL.Text = Lc_Business.SELECT_NAME_INSCL_NHSO(txtINSTYPE_NEW.Text)
            End If
            If tmpSubINSCL <> "" Then
                txtINSTYPE_OLD.Text = tmpSubINSCL
                lblsubINSCL.Text = tmpSubINSCL2

            End If
            If tmpStartDate <> "" Then
                ' The date is rebuilt from its first eight characters and parsed as yyyyMMdd. For
                ' example, "25670115" is shown as 15/01/2567, with the year left as returned.
                txtSTARTDATE.Text = DateTime.ParseExact(tmpStartDate.ToString.Substring(0, 4) & tmpStartDate.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                txtSTARTDATE.Text = ""
            End If
            ' The listed "no expiry" spellings and an empty value leave the expiry box blank
            ' instead of being parsed as a date.
            If tmpExpDate <> "" And tmpExpDate <> "NoExp" And tmpExpDate <> "Noexp" And tmpExpDate <> "NoEx" Then
                txtEXPIREDATE.Text = DateTime.ParseExact(tmpExpDate.ToString.Substring(0, 4) & tmpExpDate.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                txtEXPIREDATE.Text = ""
            End If
            If tmpstatus <> "" Then
                Label3.Text = Lc_Business.SELECT_NHSO_STATUS(tmpstatus)
            End If

            If tmpBirthdate <> "" Then
                ' A birthdate whose month-and-day part is "0000" is given 0701, so a year-only
                ' value such as "25400000" becomes 25400701 and can be parsed.
                Dim tmpBirthyear As String = tmpBirthdate.ToString.Substring(0, 4) & tmpBirthdate.ToString.Substring(4, 4).Replace("0000", "0701")
                If CheckDate(DateTime.ParseExact(tmpBirthyear, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpBirthyear, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim myDate As DateTime = DateTime.ParseExact(tmpBirthyear, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim s As TimeSpan
                    Dim d As DateTime
                    Dim t1 As Int32 = 0
                    Dim t2 As Int32 = 0
                    Dim t3 As Int32 = 0
                    Dim DateF1 As String = Nothing
                    If myDate < DateTime.Now Then
                        ' The elapsed TimeSpan is turned into a DateTime counted from 1 January of
                        ' year 1, so taking one off the year, month and day gives the elapsed
                        ' years, months and days. For example, an elapsed time of exactly 10 days
                        ' gives 0001-01-11, which reads as 0 years 0 months 10 days.
                        s = DateTime.Now - myDate
                        d = New DateTime(s.Ticks)
                        t1 = d.Year - 1
                        t2 = d.Month - 1
                        t3 = d.Day - 1
                        txtAGE.Text = t1.ToString & " ปี " & t2.ToString & " เดือน " & t3.ToString & " วัน "
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                txtBIRTH.Text = Nothing

            End If
        Catch ex As Exception
            Timer1.Enabled = False
            MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        ' Mapping order: a sub-class is translated through SELECT_NAME_INSTYPE_OLD_NEW. Without
        ' one, SSS, OFC and an empty main class get fixed codes. LGO instead reloads the combo
        ' with only codes starting with 2 and selects the first one.
        If txtINSTYPE_OLD.Text <> "" Then
            tmpNEW_INSTYPE = Lc_Business.SELECT_NAME_INSTYPE_OLD_NEW(txtINSTYPE_OLD.Text)
            MaskedTextBox1.Text = tmpNEW_INSTYPE
            cboINSTYPE_NEW.SelectedValue = tmpNEW_INSTYPE
        Else
            If txtINSTYPE_NEW.Text = "SSS" Then
                tmpNEW_INSTYPE = "4200"
                MaskedTextBox1.Text = tmpNEW_INSTYPE
                cboINSTYPE_NEW.SelectedValue = tmpNEW_INSTYPE
            ElseIf txtINSTYPE_NEW.Text = "OFC" Then
                tmpNEW_INSTYPE = "1100"
                MaskedTextBox1.Text = tmpNEW_INSTYPE
                cboINSTYPE_NEW.SelectedValue = tmpNEW_INSTYPE
            ElseIf txtINSTYPE_NEW.Text = "" And txtINSTYPE_OLD.Text = "" Then
                tmpNEW_INSTYPE = "9100"
                MaskedTextBox1.Text = tmpNEW_INSTYPE
                cboINSTYPE_NEW.SelectedValue = tmpNEW_INSTYPE
            ElseIf txtINSTYPE_NEW.Text = "LGO" Then

                cboINSTYPE_NEW.DataSource = Nothing
                Dim dsCBOLGO As DataSet
                dsCBOLGO = Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", "l_instype_new", " WHERE INSTYPE_CODE LIKE '2%' ")
                With cboINSTYPE_NEW
                    If dsCBOLGO.Tables(0).Rows.Count > 0 Then
                        .DataSource = dsCBOLGO.Tables(0)
                        .DisplayMember = "INSTYPE_DESC"
                        .ValueMember = "INSTYPE_CODE"
                        .SelectedIndex = 0
                    End If
                End With

            End If
        End If

        If txtINSTYPE_NEW.Text = "LGO" Then
            ' For LGO, CheckLGO can replace the selection with a code starting with 2 that is
            ' already on this person's card.
            CheckLGO()
        End If
        Lc_BusinessEntity.Updatem_table("n_user_nhso", " AMOUNT = AMOUNT +1  ", "ROWID = '" & SqlLiteral(tmpROWID) & "'")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Saves the last lookup for the shared pPID. It needs a non-empty coverage code and a selected
    ''' person. The m_card path depends on cCardID: when it equals the looked-up card ID, the row is
    ''' updated without INSID and no history row is written. When it differs, INSID is also updated
    ''' and history is logged. When it is empty, the row is inserted or updated, then history is
    ''' logged.
    ''' </summary>
    Private Sub cmdCardSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCardSave.Click
        Dim tmp_Y1 As String
        ' Builds the timestamp stored in D_UPDATE. The first four characters of the database date
        ' are read as a year and lowered by 543, then the next ten characters are appended
        ' unchanged.
        tmp_Y1 = CStr(CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        vPrename = tmpPrename
        vName = tmpFname
        vLname = tmpLname
        vSEX = tmpSex
        vNation = tmpNation
        If tmpNEW_INSTYPE.ToString.Replace("_", "") = "" Then
            MessageBox.Show("กรุณาเลือกสิทธิก่อน เนื่องจากโปรแกรมไม่สามารถจับคู่่ให้ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            MaskedTextBox1.Select()
            Exit Sub
        End If
        If pPID = "" Then
            MessageBox.Show("กรุณาเลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If tmpBirthdate <> "" Then
            ' The round trip through CInt keeps only the integer digits; a non-numeric birthdate
            ' raises an exception here.
            tmpBirthdate = CInt(tmpBirthdate).ToString
        End If
        If tmpStartDate <> "" Then
            ' Subtracting 5430000 from the yyyyMMdd number lowers only its year part by 543. For
            ' example, 25670115 becomes 20240115.
            tmpStartDate = CInt(CDbl(tmpStartDate) - 5430000).ToString
        Else
            tmpStartDate = ""
        End If
        If tmpExpDate <> "" And tmpExpDate <> "NoExp" And tmpExpDate <> "Noexp" And tmpExpDate <> "NoEx" Then
            tmpExpDate = CInt(CDbl(tmpExpDate) - 5430000).ToString
        Else
            tmpExpDate = ""
        End If
        Dim dsPT As DataSet
        Dim dsH As DataSet
        Dim dsINSCL As DataSet
        If cCardID <> "" Then
            If cCardID = txtINSID.Text Then
                Lc_BusinessEntity.Updatem_table("m_card", "MODEL = '" & SqlLiteral(tmpModel) & "',INSTYPE_NEW = '" & SqlLiteral(tmpNEW_INSTYPE) & "', INSTYPE_OLD = '" & SqlLiteral(tmpSubINSCL) & "',MAIN = '" & SqlLiteral(tmpHmain) & "', SUB = '" & SqlLiteral(tmpHsub) & "',STARTDATE = '" & SqlLiteral(tmpStartDate) & "',EXPIREDATE = '" & SqlLiteral(tmpExpDate) & "',STATUS_NHSO = '" & SqlLiteral(tmpstatus) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmp_Y1 & "',STATUS_AF = '2' ", "PID = '" & SqlLiteral(pPID) & "'")
            Else
                Lc_BusinessEntity.Updatem_table("m_card", "MODEL = '" & SqlLiteral(tmpModel) & "',INSTYPE_NEW = '" & SqlLiteral(tmpNEW_INSTYPE) & "',INSTYPE_OLD = '" & SqlLiteral(tmpSubINSCL) & "',MAIN = '" & SqlLiteral(tmpHmain) & "', SUB = '" & SqlLiteral(tmpHsub) & "',STARTDATE = '" & SqlLiteral(tmpStartDate) & "',EXPIREDATE = '" & SqlLiteral(tmpExpDate) & "',INSID = '" & SqlLiteral(tmpCardID) & "',STATUS_NHSO = '" & SqlLiteral(tmpstatus) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & tmp_Y1 & "',STATUS_AF = '2' ", "PID = '" & SqlLiteral(pPID) & "'")
                ' A history row is added to m_nhso_check only when no row already has the same
                ' encoded ID, status, main class, card ID and sub-class. Saving the same result
                ' twice therefore logs it once.
                dsPT = Lc_Business.SELECT_TABLE("PERSON_ID", "m_nhso_check ", " WHERE PERSON_ID = '" & SqlLiteral(Encode(vCID)) & "' AND STATUS = '" & SqlLiteral(tmpstatus) & "' AND MAININSCL = '" & SqlLiteral(tmpMainINSCL) & "' AND CARD_ID = '" & SqlLiteral(tmpCardID) & "' AND SUBINSCL = '" & SqlLiteral(tmpSubINSCL) & "'  ")
                If dsPT.Tables(0).Rows.Count = 0 Then
                    If tmpFname <> "" Then
                        Lc_BusinessEntity.Insertm_table("m_nhso_check (PERSON_ID,TITLE,FNAME,LNAME,SEX,BIRTHDATE,NATION,STATUS,MAININSCL,SUBINSCL,CARD_ID,STARTDATE,EXPDATE)", "'" & SqlLiteral(Encode(vCID)) & "','" & SqlLiteral(tmpPrename) & "','" & SqlLiteral(Encode(tmpFname)) & "','" & SqlLiteral(Encode(tmpLname)) & "','" & SqlLiteral(tmpSex) & "','" & SqlLiteral(tmpBirthdate) & "','" & SqlLiteral(tmpNation) & "','" & SqlLiteral(tmpstatus) & "','" & SqlLiteral(tmpMainINSCL) & "','" & SqlLiteral(tmpSubINSCL) & "','" & SqlLiteral(tmpCardID) & "','" & SqlLiteral(tmpStartDate) & "','" & SqlLiteral(tmpExpDate) & "'")
                    End If
                End If
            End If
        Else
            dsPT = Lc_Business.SELECT_TABLE("PID", "m_card ", " WHERE PID = '" & SqlLiteral(pPID) & "'")
            If dsPT.Tables(0).Rows.Count = 0 Then

                Try
                    ' Any exception from this insert is caught and ignored, and the save goes on
                    ' to the history and lookup-table steps.
                    Lc_BusinessEntity.Insertm_table("m_card (MODEL,HOSPCODE,PID,INSTYPE_NEW,INSTYPE_OLD,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,STATUS_NHSO)", "'" & SqlLiteral(tmpModel) & "','" & vHcode & "','" & SqlLiteral(pPID) & "','" & SqlLiteral(tmpNEW_INSTYPE) & "','" & SqlLiteral(txtINSTYPE_OLD.Text) & "','" & SqlLiteral(txtINSID.Text) & "','" & SqlLiteral(tmpStartDate) & "','" & SqlLiteral(tmpExpDate) & "','" & SqlLiteral(txtMAIN.Text) & "','" & SqlLiteral(txtSUB.Text) & "','" & tmp_Y1 & "','" & vUSERID & "','2','" & SqlLiteral(tmpstatus) & "'")
                Catch ex As Exception

                End Try
            Else
                Lc_BusinessEntity.Updatem_table("m_card", "MODEL = '" & SqlLiteral(tmpModel) & "',INSTYPE_NEW = '" & SqlLiteral(tmpNEW_INSTYPE) & "',INSTYPE_OLD = '" & SqlLiteral(tmpSubINSCL) & "',MAIN = '" & SqlLiteral(tmpHmain) & "', SUB = '" & SqlLiteral(tmpHsub) & "',STARTDATE = '" & SqlLiteral(tmpStartDate) & "',EXPIREDATE = '" & SqlLiteral(tmpExpDate) & "',INSID = '" & SqlLiteral(tmpCardID) & "',STATUS_NHSO = '" & SqlLiteral(tmpstatus) & "',D_UPDATE = '" & tmp_Y1 & "',STATUS_AF = '2' ", "PID = '" & SqlLiteral(pPID) & "'")
            End If
            dsH = Lc_Business.SELECT_TABLE("PERSON_ID", "m_nhso_check ", " WHERE PERSON_ID = '" & SqlLiteral(Encode(vCID)) & "' AND STATUS = '" & SqlLiteral(tmpstatus) & "' AND MAININSCL = '" & SqlLiteral(tmpMainINSCL) & "' AND CARD_ID = '" & SqlLiteral(tmpCardID) & "' AND SUBINSCL = '" & SqlLiteral(tmpSubINSCL) & "'  ")
            If dsH.Tables(0).Rows.Count = 0 Then
                If tmpFname <> "" Then
                    Lc_BusinessEntity.Insertm_table("m_nhso_check (PERSON_ID,TITLE,FNAME,LNAME,SEX,BIRTHDATE,NATION,STATUS,MAININSCL,SUBINSCL,CARD_ID,STARTDATE,EXPDATE)", "'" & SqlLiteral(Encode(vCID)) & "','" & SqlLiteral(tmpPrename) & "','" & SqlLiteral(Encode(tmpFname)) & "','" & SqlLiteral(Encode(tmpLname)) & "','" & SqlLiteral(tmpSex) & "','" & SqlLiteral(tmpBirthdate) & "','" & SqlLiteral(tmpNation) & "','" & SqlLiteral(tmpstatus) & "','" & SqlLiteral(tmpMainINSCL) & "','" & SqlLiteral(tmpSubINSCL) & "','" & SqlLiteral(tmpCardID) & "','" & SqlLiteral(tmpStartDate) & "','" & SqlLiteral(tmpExpDate) & "'")
                End If
            End If
        End If
        If tmpHmain <> "" Then
            Dim dsm1 As DataSet
            dsm1 = Lc_Business.SELECT_TABLE("HOSPCODE", "l_hospitals", " WHERE HOSPCODE = '" & SqlLiteral(tmpHmain) & "'")
            If dsm1.Tables(0).Rows.Count = 0 Then
                ' A main hospital code missing from l_hospitals is added with the returned name,
                ' placeholder location codes of '00', and STATUS '1'.
                Lc_BusinessEntity.Insertm_table("l_hospitals (HOSPCODE,HOSPNAME,PROVINCE_ID,AMP,TAM,MOO,STATUS)", "'" & SqlLiteral(tmpHmain) & "','" & SqlLiteral(tmpHmainName) & "','00','00','00','00','1'")
            End If
        End If
        If tmpHsub <> "" Then
            Dim ds As DataSet
            ds = Lc_Business.SELECT_TABLE("HOSPCODE", "l_hospitals", " WHERE HOSPCODE = '" & SqlLiteral(tmpHsub) & "'")
            If ds.Tables(0).Rows.Count = 0 Then
                Lc_BusinessEntity.Insertm_table("l_hospitals (HOSPCODE,HOSPNAME,PROVINCE_ID,AMP,TAM,MOO,STATUS)", "'" & SqlLiteral(tmpHsub) & "','" & SqlLiteral(tmpHsubName) & "','00','00','00','00','1'")
            End If
        End If
        If tmpSubINSCL <> "" Then
            dsINSCL = Lc_Business.SELECT_TABLE("INSTYPE_CODE", "l_instype_old", " WHERE INSTYPE_CODE = '" & SqlLiteral(tmpSubINSCL) & "'")

            If dsINSCL.Tables(0).Rows.Count = 0 Then
                ' An unknown sub-class is added to l_instype_old with its returned description and
                ' main class, so later SELECT_NAME_INSTYPE_OLD_NEW lookups can find it.
                Lc_BusinessEntity.Insertm_table("l_instype_old (INSTYPE_CODE,INSTYPE_DESC,INSTYPE_MAIN,STATUS)", "'" & SqlLiteral(tmpSubINSCL) & "','" & SqlLiteral(tmpSubINSCL2) & "','" & SqlLiteral(tmpMainINSCL) & "','1'")
            End If
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' The timer acts as a one-shot: it runs Check once, moves focus to the save button, and
    ''' disables itself.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call Check()
        cmdCardSave.Focus()
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Enter starts a manual lookup. The trimmed text is passed to Check through the shared vCID,
    ''' which is cleared afterwards so a later automatic start does not reuse it. Exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCID.Text = "" Then
                    MessageBox.Show("กรุณาใส่เลขประชาชน 13 หลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Else
                    vCID = txtCID.Text.Trim
                    Call Check()

                    vCID = ""
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' frmWebUCtrans reads the citizen ID from the shared vCID while it is shown modally. The value
    ''' is cleared once the dialog closes.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        vCID = txtCID.Text
        Dim frmX As New frmWebUCtrans
        frmX.ShowDialog()

        vCID = ""
    End Sub

    ''' <summary>
    ''' Enter in the mask takes a typed code as the one to save and selects the matching combo row.
    ''' </summary>
    Private Sub MaskedTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskedTextBox1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpNEW_INSTYPE = MaskedTextBox1.Text
                cboINSTYPE_NEW.SelectedValue = MaskedTextBox1.Text
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub MaskedTextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox1.Leave
        cboINSTYPE_NEW.SelectedValue = MaskedTextBox1.Text
        tmpNEW_INSTYPE = MaskedTextBox1.Text
    End Sub

    Private Sub cboINSTYPE_NEW_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboINSTYPE_NEW.SelectionChangeCommitted
        ' Picking a combo row copies its code back to the mask and the saved value, so all three
        ' stay aligned.
        MaskedTextBox1.Text = cboINSTYPE_NEW.SelectedValue.ToString
        tmpNEW_INSTYPE = MaskedTextBox1.Text
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes before a value is placed inside a quoted SQL string,
    ''' and turns Nothing into an empty string. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub CheckLGO()
        ' Looks for a code starting with 2 already stored on this person's card. If one exists, it
        ' replaces the mask and combo selection, and Label7 is shown.
        Dim dsP As DataSet = Lc_Business.SELECT_TABLE("INSTYPE_NEW", "m_card ", " WHERE PID = '" & SqlLiteral(pPID) & "' AND INSTYPE_NEW LIKE '2%' ")
        If dsP.Tables(0).Rows.Count > 0 Then
            MaskedTextBox1.Text = dsP.Tables(0).Rows(0)("INSTYPE_NEW")
            cboINSTYPE_NEW.SelectedValue = MaskedTextBox1.Text
            Label7.Visible = True
        End If
    End Sub

End Class
