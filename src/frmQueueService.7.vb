' Event handlers and helpers for a queue-service form. A smart-card read fills the citizen ID and
' photo, then checks the m_person table for that ID: an existing record is compared field by field
' and updated on confirmation, and a missing one can be added through frmPersonAdd. CardSearch
' fills the card labels and NCDSearch fills the screening reminder, and other handlers refresh the
' queue through ShowData. Child dialogs get their input through shared fields such as pPID, vCID
' and qSEQ. These are set before ShowDialog and mostly cleared after it returns, so the order of
' those steps matters.
Imports DPUruNet
Imports System.IO
Imports System
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Media
Imports System.Net.Mail
Imports System.Security.Cryptography
Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sm* card fields are cleared at the start and again at the end, so a failed read never
    ''' leaves old card values behind. Choosing No in the add-person prompt exits early and skips
    ''' the final reset.
    ''' </summary>
    Private Sub cmdResult_Click(sender As Object, e As EventArgs) Handles cmdResult.Click
        smFname = ""
        smLname = ""
        smTitle = ""
        smDOB = ""
        smSex = ""
        Try
            Dim IDCardData As com.idcard.data.ThaiCitizenData
            Dim fmt As String = "dd/MM/yyyy"
            ' Each getCardDataReader call goes back to the reader. The picture is read through a
            ' second call further down.
            IDCardData = com.idcard.card.SmartCard.getThaiIDCardInfo(com.idcard.card.ThaiCardFactory.getCardDataReader)
            txtCID.Text = IDCardData.CitizenIdNumber
            smFname = IDCardData.CitizenNameThai.FirstName
            smLname = IDCardData.CitizenNameThai.LastName
            smTitle = IDCardData.CitizenNameThai.Title
            Try
                ' If the birth date cannot be read, it becomes an empty string and the rest of the
                ' card data is still used.
                smDOB = IDCardData.DateOfBirth.getThaiDate().ToString(fmt)
            Catch ex As Exception
                smDOB = ""
            End Try
            ' The sex code becomes "1" only when the card's sex string equals the literal shown.
            ' Any other value, including an unreadable one, becomes "2".
            If IDCardData.Sex.getSexString = "ชาย" Then
                smSex = "1"
            Else
                smSex = "2"
            End If
            Dim ImgData As Byte() = com.idcard.card.SmartCard.getThaiIDCardPictureOnly(com.idcard.card.ThaiCardFactory.getCardDataReader)
            Dim ms As New MemoryStream(ImgData)
            Dim returnImage As Image = Image.FromStream(ms)
            PictureBox1.Image = returnImage
            ' vImage chooses how the photo is stored. "0" writes only the raw card bytes to PicPer
            ' & CID & ".jpg". "1" calls only SavePicture. Any other value does both.
            If vImage = "0" Then
                If IO.File.Exists(PicPer & txtCID.Text & ".jpg") Then
                    ' The existing file is deleted first because the stream below opens in Append
                    ' mode. Without the delete, the new image bytes would be added after the old
                    ' ones.
                    Kill(PicPer & txtCID.Text & ".jpg")
                End If
                Dim bins As New System.IO.BinaryWriter(New System.IO.FileStream(PicPer & txtCID.Text & ".jpg", IO.FileMode.Append, IO.FileAccess.Write))
                bins.Write(ImgData)
                bins.Close()
                bins.Dispose()
            ElseIf vImage = "1" Then
                SavePicture()
            Else
                SavePicture()
                If IO.File.Exists(PicPer & txtCID.Text & ".jpg") Then
                    Kill(PicPer & txtCID.Text & ".jpg")
                End If
                Dim bins As New System.IO.BinaryWriter(New System.IO.FileStream(PicPer & txtCID.Text & ".jpg", IO.FileMode.Append, IO.FileAccess.Write))
                bins.Write(ImgData)
                bins.Close()
                bins.Dispose()

            End If
            If txtCID.Text <> "" Then
                Dim DsM As DataSet
                ' The CID is stripped of underscores and spaces, then encoded with
                ' ModEnCrypt.Encode, so it can be compared with the encoded value stored in
                ' m_person. Rows whose STATUS_AF is '8' are ignored.
                DsM = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" + ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) + "' AND STATUS_AF <> '8' ")
                ' The result decides the path. Exactly one match loads the person and reconciles
                ' it with the card. More than one match is reported as an error. No match offers
                ' to add a new person.
                If DsM.Tables(0).Rows.Count = 1 Then
                    tmpCID = DsM.Tables(0).Rows(0)("CID").ToString
                    ' SearchData runs before the comparisons below, which read tmpFName, tmpLNmae,
                    ' tmpDOB and tmpSex.
                    SearchData()
                    If tmpFName <> smFname Then
                        If MessageBox.Show("ข้อมูลชื่อไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim SDate As String
                            ' The timestamp is built from two MySQL_Sysdate calls. The first four
                            ' characters are read as a year and lowered by 543, then the next ten
                            ' characters are appended unchanged. For example, a value starting
                            ' "2567" gives "2024" followed by those ten characters.
                            SDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                            ' A confirmed update writes the encoded card name and sets STATUS_AF
                            ' to '2'. It also stamps D_UPDATE and USER_REC, and targets the CID
                            ' taken from the matched row.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " NAME = '" & ModEnCrypt.Encode(smFname) & "', STATUS_AF = '2', D_UPDATE = '" & SDate & "',USER_REC = '" & vUSERID & "'", " CID = '" & tmpCID & "'")
                        End If
                    End If
                    If tmpLNmae <> smLname Then
                        If MessageBox.Show("ข้อมูลนามสกุลไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim SDate As String
                            SDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " LNAME = '" & ModEnCrypt.Encode(smLname) & "', STATUS_AF = '2', D_UPDATE = '" & SDate & "',USER_REC = '" & vUSERID & "'", " CID = '" & tmpCID & "'")
                        End If
                    End If
                    ' The stored birth date is parsed as yyyyMMdd and reformatted as dd/MM/yyyy
                    ' under the current culture. It is then compared as text with the date read
                    ' from the card.
                    If smDOB <> Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy") Then
                        If MessageBox.Show("ข้อมูลวันเดือนปีเกิดไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim SDate As String
                            SDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                            ' The card date is parsed with CDate, moved back 543 years and written
                            ' as yyyyMMdd. For example, 15/01/2567 becomes 20240115.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " BIRTH = '" & CDate(smDOB).AddYears(-543).ToString("yyyyMMdd") & "', STATUS_AF = '2', D_UPDATE = '" & SDate & "',USER_REC = '" & vUSERID & "'", " CID = '" & tmpCID & "'")
                        End If
                    End If
                    If tmpSex <> smSex Then
                        If MessageBox.Show("ข้อมูลเพศไม่ตรงกัน!!! ต้องการปรับปรุงชื่อในฐานข้อมูลหรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim SDate As String
                            SDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " SEX = '" & smSex & "', STATUS_AF = '2', D_UPDATE = '" & SDate & "',USER_REC = '" & vUSERID & "'", " CID = '" & tmpCID & "'")
                        End If
                    End If
                    ' SearchData runs a second time so the form shows any fields that were just
                    ' updated.
                    SearchData()
                ElseIf DsM.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        Dim tmppCID As String = ""
                        tmppCID = txtCID.Text
                        ' The CID is passed to frmPersonAdd through vCID, and vAddPerson = "1"
                        ' marks add mode. The CID is also saved in tmppCID so it can be put back
                        ' in txtCID after ClearData and the dialog have run.
                        vCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        vAddPerson = "1"
                        pPID = ""
                        Dim sFrm As New frmPersonAdd
                        sFrm.ShowDialog()
                        vCID = ""
                        txtCID.Text = tmppCID
                        vAddPerson = ""
                        ' After the dialog closes, the restored CID is used to search again, so a
                        ' newly added person is loaded.
                        tmpCID = txtCID.Text
                        SearchData()

                    Else
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure in the reader, image decoding, date parsing or database calls lands here
            ' and only shows the exception message. The sm* reset below still runs.
            MessageBox.Show(ex.Message)
        End Try
        smFname = ""
        smLname = ""
        smTitle = ""
        smDOB = ""
        smSex = ""
    End Sub
    ''' <summary>
    ''' Fills the insurance labels from the first m_card row for pPID, so pPID must be set before
    ''' this is called. Each column is checked for DBNull separately. tmpINSID and tmpMAIN are only
    ''' assigned when their column has a value; otherwise they keep what they held before.
    ''' </summary>
    Private Sub CardSearch()
        Dim Ds As DataSet
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_card", "WHERE PID = '" & pPID & "'")
        If Ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(Ds.Tables(0).Rows(0)("INSTYPE_OLD")) Then
                lblINTYPE_OLD.Text = Ds.Tables(0).Rows(0)("INSTYPE_OLD") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_OLD(Ds.Tables(0).Rows(0)("INSTYPE_OLD"))
                tmpINSTYPE_OLD = Ds.Tables(0).Rows(0)("INSTYPE_OLD")
            Else
                lblINTYPE_OLD.Text = ""
                tmpINSTYPE_OLD = ""
            End If
            If Not IsDBNull(Ds.Tables(0).Rows(0)("INSTYPE_NEW")) Then
                lblINTYPE_NEW.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(Ds.Tables(0).Rows(0)("INSTYPE_NEW"))
            Else
                lblINTYPE_NEW.Text = ""
            End If
            If Not IsDBNull(Ds.Tables(0).Rows(0)("INSID")) Then
                lblINSID.Text = Ds.Tables(0).Rows(0)("INSID")
                tmpINSID = lblINSID.Text
            Else
                lblINSID.Text = ""
            End If
            If Not IsDBNull(Ds.Tables(0).Rows(0)("MAIN")) Then
                lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Ds.Tables(0).Rows(0)("MAIN"))
                tmpMAIN = Ds.Tables(0).Rows(0)("MAIN")
            Else
                lblMAIN.Text = ""
            End If
            If Not IsDBNull(Ds.Tables(0).Rows(0)("SUB")) Then
                lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Ds.Tables(0).Rows(0)("SUB"))
            Else
                lblSUB.Text = ""
            End If
            If Not IsDBNull(Ds.Tables(0).Rows(0)("EXPIREDATE")) AndAlso Ds.Tables(0).Rows(0)("EXPIREDATE") <> "" Then
                ' EXPIREDATE is stored as yyyyMMdd, and 543 is added to its year before display.
                ' For example, "20240115" becomes "25670115", which is parsed and shown as "15 Jan
                ' 2567", with the month name set by the current culture. The column is read as
                ' text, and a null or empty value leaves the label blank.
                lblEXPIREDATE.Text = DateTime.ParseExact(CDbl(Ds.Tables(0).Rows(0)("EXPIREDATE").ToString.Substring(0, 4)) + 543 & Ds.Tables(0).Rows(0)("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            Else
                lblEXPIREDATE.Text = ""
            End If
            If Not IsDBNull(Ds.Tables(0).Rows(0)("STATUS_NHSO")) Then
                STATUS_NHSO.Text = Ds.Tables(0).Rows(0)("STATUS_NHSO")
                ' A status of "003" replaces the new-insurance-type label with a fixed message
                ' shown in crimson.
                If STATUS_NHSO.Text = "003" Then
                    lblINTYPE_NEW.Text = "จำหน่ายหรือเสียชีวิตแล้ว"
                    lblINTYPE_NEW.ForeColor = Drawing.Color.Crimson
                End If
            Else
                STATUS_NHSO.Text = ""
            End If
        Else
            ' When there is no card row, only the labels are blanked. STATUS_NHSO and the tmp*
            ' fields keep their earlier values.
            lblINTYPE_NEW.Text = ""
            lblINTYPE_OLD.Text = ""
            lblMAIN.Text = ""
            lblSUB.Text = ""
            lblINSID.Text = ""
            lblEXPIREDATE.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' All three view options use the same handler logic. ShowData works out which option is
    ''' checked.
    ''' </summary>
    Private Sub optSeeAll_Click(sender As Object, e As EventArgs) Handles optSeeAll.Click
        ShowData()
    End Sub
    Private Sub optSeeWait_Click(sender As Object, e As EventArgs) Handles optSeeWait.Click
        ShowData()
    End Sub
    Private Sub optService_Click(sender As Object, e As EventArgs) Handles optService.Click
        ShowData()
    End Sub
    Private Sub cmdRight_Click(sender As Object, e As EventArgs) Handles cmdRight.Click
        ' The CID without spaces, the card ID from the label and the PID are passed to
        ' frmNHSOcheckPID through shared fields.
        vCID = txtCID.Text.Replace(" ", "").Trim
        cCardID = lblINSID.Text
        pPID = txtPID.Text
        Dim sFrm As New frmNHSOcheckPID
        sFrm.ShowDialog()
        ' CardSearch runs while pPID is still set, because it queries by pPID. The card labels
        ' then show whatever the dialog changed, and only afterwards are the shared fields
        ' cleared.
        CardSearch()
        vCID = ""
        pPID = ""
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pPID = txtPID.Text
        Dim sFrm As New frmSeviceHx
        sFrm.ShowDialog()
        pPID = ""
    End Sub
    Private Sub cmdLAB_Click(sender As Object, e As EventArgs) Handles cmdLAB.Click
        ' frmQueueLAB reads the person's sex, age, PID, CID, full name, service date and queue
        ' sequence from these shared fields. Most of them are cleared after the dialog closes, but
        ' vCID is not cleared here.
        qSex = tmpSex
        qAge = tmpAge
        pPID = txtPID.Text
        vCID = txtCID.Text
        sName = txtName.Text + " " + txtLName.Text
        sDATE_SERV = txtDATE_SERV.Text
        qSEQ = tmpSEQ
        Dim sFrm As New frmQueueLAB
        sFrm.ShowDialog()

        pPID = ""
        sName = ""
        sD_UPDATE = ""
        qSEQ = ""
        qSex = ""
        qAge = ""

        ' CheckPingPong runs after the lab dialog closes and the shared fields have been cleared.
        CheckPingPong()
    End Sub
    Private Sub UpdateLAB()
        ' Any lab follow-up rows for this PID that still carry the placeholder SEQ 'XXXXX' are
        ' linked to the current qSEQ. Rows with STATUS_AF '8' are skipped. qSEQ must be set before
        ' this runs.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", " SEQ = '" & qSEQ & "'", " PID = '" & txtPID.Text & "' AND SEQ = 'XXXXX' AND STATUS_AF <> '8' ")
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The current-queue mark is first removed from every row that has QNOW = '1', and then set
        ' on qSEQ. If the order were reversed, the first update would clear the mark that had just
        ' been set.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", " QNOW = '0'", " QNOW = '1'")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", " QNOW = '1'", " SEQ = '" & qSEQ & "'")
        ShowData()
    End Sub
    Private Sub cboCILNIC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCILNIC.SelectionChangeCommitted
        ' The chosen clinic code is copied to the text box and to qClinic before the queue list is
        ' reloaded.
        txtCLINIC.Text = cboCILNIC.SelectedValue
        qClinic = txtCLINIC.Text
        ShowData()
    End Sub
    ''' <summary>
    ''' Pressing Enter checks the typed clinic code with CheckClinic. A valid code selects it in the
    ''' combo and reloads the queue, but unlike the combo handler it does not set qClinic. Any
    ''' exception from the check or the reload shows the number-format error. The outer Try swallows
    ''' everything silently.
    ''' </summary>
    Private Sub txtCLINIC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCLINIC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckClinic(txtCLINIC.Text) Then
                        cboCILNIC.SelectedValue = txtCLINIC.Text
                        ShowData()
                    Else
                        MessageBox.Show("บันทึกคลินิกไม่ถูกต้องไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets Label88 to a reminder based on the pPID, tmpAge and tmpTypeArea values already loaded.
    ''' Whenever tmpTypeArea is "4", the label ends up blank.
    ''' </summary>
    Private Sub NCDSearch()
        Dim Ds As DataSet
        ' This finds chronic records for the person whose linked code has TYPEDISCH '03' and DMHT
        ' 'Y', skipping STATUS_AF '8'. Any match sends the person down the nutrition branch below
        ' instead of the screening branch.
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If Ds.Tables(0).Rows.Count > 0 Then
            ' When such a chronic record exists and the person is 15 or older, no reminder is
            ' shown at all.
            If tmpAge >= 15 Then
                Label88.Text = ""
                Exit Sub
            End If
            Dim DsN As DataSet
            ' Grouping by DATE_SERV, sorting in descending order and applying LIMIT 1 returns the
            ' single latest service date. No rows means the person has never had that service.
            DsN = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_nutrition ", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
            If DsN.Tables(0).Rows.Count > 0 Then
                If tmpTypeArea <> "4" Then
                    ' The stored date gets 543 added to its year for display. For example,
                    ' "20240301" is shown as "1 Mar 2567".
                    Label88.Text = "ชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) ครั้งสุดท้ายเมื่อ " + Date.ParseExact(CDbl(DsN.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & DsN.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    Label88.Text = ""
                End If
            Else
                If tmpTypeArea = "4" Then
                    Label88.Text = ""
                Else
                    Label88.Text = "ยังไม่เคยมีการชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) "
                End If
                Exit Sub
            End If
        Else
            Dim DsN As DataSet
            ' With no matching chronic record, the latest screening date in m_ncdscreen is used
            ' instead.
            DsN = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_ncdscreen ", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'  GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
            If DsN.Tables(0).Rows.Count > 0 Then
                If tmpTypeArea <> "4" Then
                    Label88.Text = "คัดกรองเบาหวานและความดันฯ ครั้งสุดท้ายเมื่อ " + Date.ParseExact(CDbl(DsN.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & DsN.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    Label88.Text = ""
                End If
            Else
                ' When there is no screening record, age decides the message. People aged 15 or
                ' older get the "never screened" text. Younger people fall back to the latest
                ' nutrition date. For example, a 10-year-old with a nutrition visit on 20240301
                ' sees "… 1 Mar 2567".
                If tmpAge >= 15 Then
                    If tmpTypeArea = "4" Then
                        Label88.Text = ""
                    Else
                        Label88.Text = "ยังไม่เคยมีการตัดกรองเบาหวานและความดันฯ"
                    End If
                Else
                    Dim DsC As DataSet
                    DsC = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_nutrition ", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' GROUP BY DATE_SERV ORDER BY DATE_SERV DESC LIMIT 1 ")
                    If DsC.Tables(0).Rows.Count > 0 Then
                        If tmpTypeArea <> "4" Then
                            Label88.Text = "ชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) ครั้งสุดท้ายเมื่อ " + Date.ParseExact(CDbl(DsC.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & DsC.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        Else
                            Label88.Text = ""
                        End If
                    Else
                        If tmpTypeArea = "4" Then
                            Label88.Text = ""
                        Else
                            Label88.Text = "ยังไม่เคยมีการชั่งน้ำหนักวัดส่วนสูง (ภาวะโภชนาการ) "
                        End If
                        Exit Sub
                    End If
                End If
                Exit Sub
            End If
        End If

    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The current PID is passed to frmServiceSearch, and the chosen PID comes back in pPID. An
        ' empty pPID after the dialog means nothing was chosen.
        pPID = txtPID.Text
        Dim sFrm As New frmServiceSearch
        sFrm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                ' The person is loaded again by the returned PID, skipping STATUS_AF '8' rows, and
                ' the CID from that row drives SearchData. Exceptions from the lookup are ignored.
                Dim DsM As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text & "' AND STATUS_AF <> '8'")
                If DsM.Tables(0).Rows.Count = 1 Then
                    tmpCID = DsM.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf DsM.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' When there are no rows, the form is cleared and the handler exits before
                    ' pPID is reset at the end.
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' Focus moves to the chief-complaint box after any lookup that did not exit early.
            txtCHIEFCOMP.Select()
        End If
        pPID = ""
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Pressing Enter checks the typed provider code. Focus moves to cmdSave only when the code is
    ''' valid; an invalid code stays selected so it can be retyped.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        If e.KeyCode = Keys.Enter Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll() : Exit Sub
            End If
            cmdSave.Focus()
        End If
    End Sub

    Private Sub txtPROVIDER_Leave(sender As Object, e As EventArgs) Handles txtPROVIDER.Leave
        ' A blank provider is left for cmdSave to report.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
            End If
        End If
    End Sub

    Private Sub cmdHealthStatus_Click(sender As Object, e As EventArgs) Handles cmdHealthStatus.Click
        ' Both of these person dialogs refuse to open until a PID is loaded. The PID is passed
        ' through pPID and cleared after the dialog closes.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        pPID = txtPID.Text
        Dim frm As New frmPersonHealth
        frm.ShowDialog()
        pPID = ""
    End Sub

    Private Sub cmdPersonill_Click(sender As Object, e As EventArgs) Handles cmdPersonill.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' frmPI reads the queue entry through qSEQ and the person through pPID.
        pPID = txtPID.Text
        ' tmpSEQ holds the queue sequence of the loaded entry, and it is copied into qSEQ just
        ' before the dialog opens.
        qSEQ = tmpSEQ
        Dim sFrm As New frmPI
        sFrm.ShowDialog()
        pPID = ""
        qSEQ = ""
    End Sub

End Class
