' Builds a disease-surveillance record for the selected visit and either writes it straight into
' the m_ep2main table, opens the web-entry dialog, or does both, depending on the 506ONLINE
' setting in l_confighcode. The handler reads the visit keys held by the form (vHcode, sSEQ,
' tmpSEQ, pPID and the diagnosis in lblDIAGCODE). It pulls one m_surveillance row joined to person
' and home data and converts its codes into the values m_ep2main expects. It derives age as years,
' months and days, then replaces any earlier m_ep2main row for the same visit and diagnosis.
' Finally it marks the surveillance row as sent and refreshes the form through ShowData.
Imports System
Imports System.Windows.Forms
Imports DPUruNet

Imports System.Security.Cryptography

Imports System.IO.Compression
Imports System.Data.OleDb


Imports MySql.Data.MySqlClient
Imports System.Data
Imports System.Globalization
Imports System.Xml.Serialization


Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses one of three paths from the 506ONLINE value: "1" writes the record and confirms with
    ''' a message box, "0" only opens frmSurveilWeb, and "2" writes the record and then always opens
    ''' frmSurveilWeb; any other value does nothing.
    ''' </summary>
    Private Sub cmd506_Click(sender As Object, e As EventArgs) Handles cmd506.Click
        ' Only Rows(0) is read, so l_confighcode must hold at least one row or the indexer throws;
        ' IFNULL makes a NULL mode behave as "1".
        Dim dt_check As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HNPID,IFNULL(506ONLINE,'1') AS 506ONLINE,IFNULL(WEB506,'') AS WEB506,IFNULL(USERNAME,'') AS USERNAME,IFNULL(PASSWORD,'') AS PASSWORD", _
                                                                     "l_confighcode", "")

        If dt_check.Tables(0).Rows(0)("506ONLINE") = "1" Then

            ' 1 ส่งตรงเข้าระบบ
            Dim jurDB As String = ""

            ' The HSERV value written to m_ep2main comes from this hospital's config row; when
            ' that is blank, SELECT_NAME_HCODE506 supplies it from the hospital code instead.
            Dim dth As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" IFNULL(HSERV,'') AS HSERV", " l_confighcode ", " WHERE HOSPCODE = '" & vHcode & "'")
            If dth.Tables(0).Rows(0)("HSERV") = "" Then
                jurDB = ClsBusiness.Lc_Business.SELECT_NAME_HCODE506(vHcode)
            Else
                jurDB = dth.Tables(0).Rows(0)("HSERV")
            End If

            Dim dt As Data.DataSet
            Dim dt_sur As Data.DataSet
            Dim icd10 As String, hid As String, patientName As String, pt_types As String, AGE As Integer, bm As Integer, bn As Integer

            Dim bday As String
            Dim dateserve As String
            Dim code506 As String

            Dim birth_date As DateTime
            Dim illdate As DateTime
            Dim num_day As String
            Dim diff As TimeSpan
            Dim Houseno As String
            Dim Village As String
            Dim Changwat As String
            Dim satived As String
            Dim nationid As String
            Dim sex As String
            Dim PTSTATUS As String
            Dim pjobname As String
            Dim dateCured As String
            Dim dateServ As String
            Dim dateDeath As String = ""
            Dim className1 As String
            Dim school As String
            Dim race As String
            Dim idcard As String

            ' The diagnosis code in the label is the filter for both the delete and the
            ' surveillance query, so both act on the same diagnosis.
            icd10 = lblDIAGCODE.Text

            Cursor.Current = Cursors.WaitCursor

            ' Rows stored under either the current sequence (sSEQ) or tmpSEQ are found and
            ' deleted, so sending again replaces the earlier record instead of adding a second
            ' one; the new row is always stored under sSEQ.
            dt = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", " m_ep2main ", " where hospcode = '" & vHcode & "' and (seq = '" & sSEQ & "' or seq = '" & tmpSEQ & "') and pid = '" & pPID & "' and icd10 = '" & icd10 & "'")

            If dt.Tables(0).Rows.Count > 0 Then
                ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table(" m_ep2main ", " where hospcode = '" & vHcode & "' and (seq = '" & sSEQ & "' or seq = '" & tmpSEQ & "') and pid = '" & pPID & "' and icd10 = '" & icd10 & "'")
            End If

            ' Rows with STATUS_AF '8' are excluded, and so are persons whose STATUS_AF is '8' or
            ' '0'; a NULL person status becomes '' and passes, so a surveillance row with no
            ' matching person is still returned.
            dt_sur = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE,IFNULL(RACE1,'') AS RACE1,IFNULL(SCHOOL,'') AS SCHOOL,IFNULL(CLASS,'0') AS CLASS1", _
                                                          "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND A.SEQ = '" & sSEQ & "' AND A.PID  = '" & pPID & "' AND DIAGCODE = '" & icd10 & "'  ")
            ' When no row matches, nothing is inserted, but the SEND_ONLINE update, the message
            ' and ShowData below still run.
            If dt_sur.Tables(0).Rows.Count > 0 Then


                ' Only the first matching row is used even if the query returns several.
                code506 = dt_sur.Tables(0).Rows(0)("CODE506")
                ' NAME, LNAME and CID go through Decode before use; the name is stored as first
                ' and last name joined by one space.
                patientName = Decode(dt_sur.Tables(0).Rows(0)("NAME")) & " " & Decode(dt_sur.Tables(0).Rows(0)("LNAME"))
                hid = dt_sur.Tables(0).Rows(0)("HN")
                sex = dt_sur.Tables(0).Rows(0)("SEX")
                pt_types = dt_sur.Tables(0).Rows(0)("MSTATUS")
                idcard = Decode(dt_sur.Tables(0).Rows(0)("CID"))

                ' MSTATUS "1" and "2" stay the same, "3" and "4" swap places, and anything else,
                ' including blank, becomes "5".
                If pt_types = "1" Then
                    pt_types = "1"
                ElseIf pt_types = "2" Then
                    pt_types = "2"
                ElseIf pt_types = "3" Then
                    pt_types = "4"
                ElseIf pt_types = "4" Then
                    pt_types = "3"
                Else
                    pt_types = "5"
                End If

                nationid = dt_sur.Tables(0).Rows(0)("NATION")

                ' NATION is reduced to a group number from 1 to 7, with every unlisted code
                ' falling into group 8; the group goes to the RACE column, while RACE1 carries the
                ' raw RACE1 text.
                If nationid = "099" Then 'ไทย
                    nationid = "1"
                ElseIf nationid = "252" Or nationid = "214" Or nationid = "212" Or nationid = "087" Or nationid = "220" Or nationid = "219" Or nationid = "086" Then '-ลาว/เขมร/เวียดนาม/ม้ง/เมียนม่าร์/พม่า
                    nationid = "2"
                ElseIf nationid = "265" Or nationid = "048" Then 'ญี่ปุ่น/จีน
                    nationid = "3"
                ElseIf nationid = "050" Or nationid = "251" Then 'อิตาลี่/อเมริกา
                    nationid = "4"
                ElseIf nationid = "057" Or nationid = "257" Or nationid = "264" Then 'เนปาล/บังคลาเทศ/ศรีลังกา
                    nationid = "5"
                ElseIf nationid = "056" Or nationid = "090" Or nationid = "266" Then 'เกาหลี/ฟิลิปปินส์/อินโดนีเซีย
                    nationid = "6"
                ElseIf nationid = "046" Or nationid = "250" Then 'อังกฤษ/ฝรั่งเศส
                    nationid = "7"
                Else
                    nationid = "8" 'Other
                End If

                ' Age starts at zero so that a missing, invalid or future birth date leaves YEAR,
                ' MONTH and DAY all "0".
                pjobname = ""
                AGE = 0
                bn = 0
                bm = 0

                If Not IsDBNull(dt_sur.Tables(0).Rows(0)("BIRTH")) AndAlso dt_sur.Tables(0).Rows(0)("BIRTH") <> "" Then
                    ' The first four characters are read as a year and 543 is added, then the
                    ' remaining MMdd is appended. For example, BIRTH "20100315" becomes
                    ' "25530315". ILLDATE is treated the same way, so both strings must be at
                    ' least eight characters long.
                    bday = CDbl(dt_sur.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & dt_sur.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                    dateserve = CDbl(dt_sur.Tables(0).Rows(0)("ILLDATE").ToString.Substring(0, 4)) + 543 & dt_sur.Tables(0).Rows(0)("ILLDATE").ToString.Substring(4, 4)

                    ' ParseExact uses the current culture, so how the shifted year is read depends
                    ' on that culture's calendar; an impossible date such as month 13 throws here
                    ' before CheckDate runs.
                    Dim d1 = DateTime.ParseExact(bday, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim d2 As String = d1.ToString("dd/MM/yyyy")

                    Dim myDate As String = d2
                    ' CheckDate gets the birth date as dd/MM/yyyy; a False result leaves the age
                    ' at zero.
                    Dim chkdt As Boolean = CheckDate(myDate)

                    If chkdt = True Then

                        birth_date = DateTime.ParseExact(bday, "yyyyMMdd", CultureInfo.CurrentCulture)

                        illdate = DateTime.ParseExact(dateserve, "yyyyMMdd", CultureInfo.CurrentCulture)

                        num_day = Nothing

                        ' A birth date later than now skips the calculation and keeps the age at
                        ' zero.
                        If birth_date < DateTime.Now Then


                            diff = illdate - birth_date

                            Dim day_age As DateTime

                            ' The difference in ticks is turned into a DateTime counted from
                            ' 0001-01-01, so subtracting 1 from its year, month and day gives
                            ' elapsed years, months and days. For example, 400 days gives
                            ' 0002-02-05, so AGE = 1, bn = 1 and bm = 4; bn goes to MONTH and bm
                            ' to DAY.
                            day_age = New DateTime(diff.Ticks)

                            AGE = day_age.Year - 1
                            bn = day_age.Month - 1
                            bm = day_age.Day - 1

                        Else
                            AGE = 0
                            bn = 0
                            bm = 0
                        End If

                    Else
                        AGE = 0
                        bn = 0
                        bm = 0
                    End If

                Else
                    AGE = 0
                    bn = 0
                    bm = 0
                End If


                ' For patients under 15 the NMEPAT column gets the father's lookup result, or the
                ' mother's when FATHER is empty; an unknown age counts as 0 and also takes this
                ' path.
                If AGE < 15 Then

                    If dt_sur.Tables(0).Rows(0)("FATHER") <> "" Then
                        pjobname = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(dt_sur.Tables(0).Rows(0)("FATHER"))
                    Else
                        pjobname = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(dt_sur.Tables(0).Rows(0)("MOTHER"))
                    End If

                End If

                ' OCCUPATION_OLD is translated through SELECT_NAME_OCCU506 and stored in OOCUPAT.
                satived = ClsBusiness.Lc_Business.SELECT_NAME_OCCU506(dt_sur.Tables(0).Rows(0)("OCCUPATION_OLD"))

                Houseno = dt_sur.Tables(0).Rows(0)("ILLHOUSE")
                ' ADDRCODE is the plain concatenation of district, subdistrict and village with no
                ' separator. For example, "01", "02" and "03" give "010203"; a NULL village adds
                ' "0".
                Village = dt_sur.Tables(0).Rows(0)("ILLAMPUR") & dt_sur.Tables(0).Rows(0)("ILLTAMBON") & dt_sur.Tables(0).Rows(0)("ILLVILLAGE")
                Changwat = dt_sur.Tables(0).Rows(0)("ILLCHANGWAT")
                PTSTATUS = dt_sur.Tables(0).Rows(0)("PTSTATUS")
                ' PTSTATUS "9" is stored as "4" in RESULT; every other status passes through
                ' unchanged.
                If PTSTATUS = "9" Then
                    PTSTATUS = "4"
                End If
                ' DATESICK receives the raw ILLDATE text; the year-shifted copy made earlier is
                ' used only for the age calculation.
                dateCured = dt_sur.Tables(0).Rows(0)("ILLDATE")
                dateServ = dt_sur.Tables(0).Rows(0)("DATE_SERV")

                dateDeath = ""
                ' DATEDEATH is written as an empty string both when DATE_DEATH is NULL and when it
                ' is empty.
                If Not IsDBNull(dt_sur.Tables(0).Rows(0)("DATE_DEATH")) Then
                    If dt_sur.Tables(0).Rows(0)("DATE_DEATH") <> "" Then
                        dateDeath = dt_sur.Tables(0).Rows(0)("DATE_DEATH")
                    Else
                        dateDeath = ""
                    End If
                Else
                    dateDeath = ""
                End If

                school = dt_sur.Tables(0).Rows(0)("SCHOOL")

                className1 = ""

                ' CLASS is never blank: NULL becomes "0" through IFNULL, and an empty string is
                ' turned into "0" here.
                If dt_sur.Tables(0).Rows(0)("CLASS1") = "" Then
                    className1 = "0"
                Else

                    className1 = dt_sur.Tables(0).Rows(0)("CLASS1")

                End If


                race = dt_sur.Tables(0).Rows(0)("RACE1")

                ' Column order and value order must match one for one. DATE_SERV fills DATEDEFINE,
                ' DATERECORD and DATEREACH, the diagnosis is written to ICD10, the hospital code
                ' also fills OFFICEID, and the remaining values are fixed literals.
                Call ClsBusinessEntity3.Lc_BusinessEntity3.Insertm_table("m_ep2main (HOSPCODE,PID,SEQ,E0,E1,PE0,PE1,DISEASE,NAME,HN,NMEPAT,SEX,YEAR,MONTH,DAY,MARIETAL,RACE,RACE1,OOCUPAT,ADDRESS,ADDRCODE,PROVINCE,METROPOL,HOSPITAL,TYPE,RESULT,HSERV,CLASS,SCHOOL,DATESICK,DATEDEFINE,DATEDEATH,DATERECORD,DATEREACH,INTIME,TO_E1,ORGANISM,COMPLICA,IDCARD,ICD10,OFFICEID)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','0','0','0','0','" & code506 & "','" & patientName & "','" & hid & "','" & pjobname & "','" & sex & "','" & AGE & "','" & bn & "','" & bm & "','" & pt_types & "','" & nationid & "','" & race & "','" & satived & "','" & Houseno & "','" & Village & "','" & Changwat & "','3','5','1','" & PTSTATUS & "','" & jurDB & "','" & className1 & "','" & school & "','" & dateCured & "','" & dateServ & "','" & dateDeath & "','" & dateServ & "','" & dateServ & "','TRUE','FALSE',NULL,NULL,'" & idcard & "','" & lblDIAGCODE.Text & "','" & vHcode & "'")

            End If

            Cursor.Current = Cursors.WaitCursor

            ' The surveillance row is flagged SEND_ONLINE = '1' even when no m_ep2main row was
            ' inserted above; rows with STATUS_AF '8' are left untouched.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_surveillance", "SEND_ONLINE = '1'", " SEQ = '" & sSEQ & "' AND PID  = '" & pPID & "' AND DIAGCODE = '" & lblDIAGCODE.Text & "' AND STATUS_AF <> '8'")


            MessageBox.Show("ส่งข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' ShowData runs after the update so the form shows the new sent flag.
            Call ShowData()

        ElseIf dt_check.Tables(0).Rows(0)("506ONLINE") = "0" Then
            ' 2 -บันทึกข้อมูลก่อนส่ง
            Dim dt_config As Data.DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HNPID,IFNULL(506ONLINE,'1') AS 506ONLINE,IFNULL(WEB506,'') AS WEB506,IFNULL(WEB506_2,'') AS WEB506_2,IFNULL(USERNAME,'') AS USERNAME,IFNULL(PASSWORD,'') AS PASSWORD", _
                                                                     "l_confighcode", "")

            ' In this mode nothing is written to the database; the web address, second address,
            ' user name and password are copied into the shared Surveiltmp fields, and the dialog
            ' opens only if WEB506 is not empty.
            If dt_config.Tables(0).Rows.Count > 0 Then
                SurveiltmpWEB = dt_config.Tables(0).Rows(0)("WEB506")
                SurveiltmpWEB2 = dt_config.Tables(0).Rows(0)("WEB506_2")
                SurveiltmpUser = dt_config.Tables(0).Rows(0)("USERNAME")
                SurveiltmpPass = dt_config.Tables(0).Rows(0)("PASSWORD")
                If SurveiltmpWEB <> "" Then
                    Dim xfrm As New frmSurveilWeb
                    xfrm.ShowDialog()
                End If
            End If
        ElseIf dt_check.Tables(0).Rows(0)("506ONLINE") = "2" Then

            ' 1 ส่งตรงเข้าระบบ
            Dim jurDB1 As String = ""

            ' Repeats the steps of the "1" path using locals with a 1 suffix; any change to the
            ' conversions there must be made here as well to keep both paths consistent.
            Dim dth1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" IFNULL(HSERV,'') AS HSERV", " l_confighcode ", " WHERE HOSPCODE = '" & vHcode & "'")
            If dth1.Tables(0).Rows(0)("HSERV") = "" Then
                jurDB1 = ClsBusiness.Lc_Business.SELECT_NAME_HCODE506(vHcode)
            Else
                jurDB1 = dth1.Tables(0).Rows(0)("HSERV")
            End If

            Dim dt1 As Data.DataSet
            Dim dt_sur1 As Data.DataSet
            Dim icd10 As String, hid As String, patientName As String, pt_types As String, AGE As Integer, bm As Integer, bn As Integer

            Dim bday As String
            Dim dateserve As String
            Dim code506 As String

            Dim birth_date As DateTime
            Dim illdate As DateTime
            Dim num_day As String
            Dim diff As TimeSpan
            Dim Houseno As String
            Dim Village As String
            Dim Changwat As String
            Dim satived As String
            Dim nationid As String
            Dim sex As String
            Dim PTSTATUS As String
            Dim pjobname As String
            Dim dateCured As String
            Dim dateServ As String
            Dim dateDeath As String = ""
            Dim className1 As String
            Dim school As String
            Dim race As String
            Dim idcard As String


            icd10 = lblDIAGCODE.Text

            Cursor.Current = Cursors.WaitCursor

            ' Same replacement rule as the first path: rows under sSEQ or tmpSEQ for this patient
            ' and diagnosis are removed first.
            dt1 = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "m_ep2main", " where hospcode = '" & vHcode & "' and (seq = '" & sSEQ & "' or seq = '" & tmpSEQ & "') and pid = '" & pPID & "' and icd10 = '" & icd10 & "'")

            If dt1.Tables(0).Rows.Count > 0 Then
                ClsBusinessEntity3.Lc_BusinessEntity3.Delete_table("m_ep2main", " where hospcode = '" & vHcode & "' and (seq = '" & sSEQ & "' or seq = '" & tmpSEQ & "') and pid = '" & pPID & "' and icd10 = '" & icd10 & "'")
            End If

            ' Same filter as the first path, including the rule that a missing person row still
            ' passes.
            dt_sur1 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,SEX,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(FATHER,'') AS FATHER,IFNULL(MOTHER,'') AS MOTHER,MSTATUS,OCCUPATION_OLD,NATION,DIAGCODE,CODE506,ILLDATE,DATE_SERV,DATE_DEATH,ILLHOUSE,IFNULL(ILLVILLAGE,'0') AS ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,PTSTATUS,B.D_UPDATE,IFNULL(RACE1,'') AS RACE1,IFNULL(SCHOOL,'') AS SCHOOL,IFNULL(CLASS,'0') AS CLASS1", _
                                                          "m_surveillance A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND A.SEQ = '" & sSEQ & "' AND A.PID  = '" & pPID & "' AND DIAGCODE = '" & icd10 & "'  ")
            ' With no matching row this path also skips the insert but still sets the sent flag
            ' and opens the dialog.
            If dt_sur1.Tables(0).Rows.Count > 0 Then


                code506 = dt_sur1.Tables(0).Rows(0)("CODE506")
                patientName = Decode(dt_sur1.Tables(0).Rows(0)("NAME")) & " " & Decode(dt_sur1.Tables(0).Rows(0)("LNAME"))
                hid = dt_sur1.Tables(0).Rows(0)("HN")
                sex = dt_sur1.Tables(0).Rows(0)("SEX")
                pt_types = dt_sur1.Tables(0).Rows(0)("MSTATUS")
                idcard = Decode(dt_sur1.Tables(0).Rows(0)("CID"))

                ' Same MSTATUS remapping as above: "3" and "4" swap, and unknown values become
                ' "5".
                If pt_types = "1" Then
                    pt_types = "1"
                ElseIf pt_types = "2" Then
                    pt_types = "2"
                ElseIf pt_types = "3" Then
                    pt_types = "4"
                ElseIf pt_types = "4" Then
                    pt_types = "3"
                Else
                    pt_types = "5"
                End If

                nationid = dt_sur1.Tables(0).Rows(0)("NATION")

                If nationid = "099" Then 'ไทย
                    nationid = "1"
                ElseIf nationid = "252" Or nationid = "214" Or nationid = "212" Or nationid = "087" Or nationid = "220" Or nationid = "219" Or nationid = "086" Then '-ลาว/เขมร/เวียดนาม/ม้ง/เมียนม่าร์/พม่า
                    nationid = "2"
                ElseIf nationid = "265" Or nationid = "048" Then 'ญี่ปุ่น/จีน
                    nationid = "3"
                ElseIf nationid = "050" Or nationid = "251" Then 'อิตาลี่/อเมริกา
                    nationid = "4"
                ElseIf nationid = "057" Or nationid = "257" Or nationid = "264" Then 'เนปาล/บังคลาเทศ/ศรีลังกา
                    nationid = "5"
                ElseIf nationid = "056" Or nationid = "090" Or nationid = "266" Then 'เกาหลี/ฟิลิปปินส์/อินโดนีเซีย
                    nationid = "6"
                ElseIf nationid = "046" Or nationid = "250" Then 'อังกฤษ/ฝรั่งเศส
                    nationid = "7"
                Else
                    nationid = "8" 'Other
                End If

                pjobname = ""
                AGE = 0
                bn = 0
                bm = 0

                ' Same age derivation as above: years are shifted by 543, and a blank, invalid or
                ' future birth date gives 0/0/0.
                If Not IsDBNull(dt_sur1.Tables(0).Rows(0)("BIRTH")) AndAlso dt_sur1.Tables(0).Rows(0)("BIRTH") <> "" Then
                    bday = CDbl(dt_sur1.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & dt_sur1.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                    dateserve = CDbl(dt_sur1.Tables(0).Rows(0)("ILLDATE").ToString.Substring(0, 4)) + 543 & dt_sur1.Tables(0).Rows(0)("ILLDATE").ToString.Substring(4, 4)

                    Dim d1 = DateTime.ParseExact(bday, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim d2 As String = d1.ToString("dd/MM/yyyy")

                    Dim myDate As String = d2
                    Dim chkdt As Boolean = CheckDate(myDate)

                    If chkdt = True Then

                        birth_date = DateTime.ParseExact(bday, "yyyyMMdd", CultureInfo.CurrentCulture)
                        illdate = DateTime.ParseExact(dateserve, "yyyyMMdd", CultureInfo.CurrentCulture)

                        num_day = Nothing

                        If birth_date < DateTime.Now Then

                            diff = illdate - birth_date

                            Dim day_age As DateTime
                            day_age = New DateTime(diff.Ticks)

                            ' Elapsed years, months and days are read from a DateTime built out of
                            ' the tick difference, as in the first path.
                            AGE = day_age.Year - 1
                            bn = day_age.Month - 1
                            bm = day_age.Day - 1

                        Else
                            AGE = 0
                            bn = 0
                            bm = 0
                        End If

                    Else
                        AGE = 0
                        bn = 0
                        bm = 0
                    End If

                Else
                    AGE = 0
                    bn = 0
                    bm = 0
                End If


                ' The parent lookup applies only to patients under 15, including those whose age
                ' could not be worked out.
                If AGE < 15 Then

                    If dt_sur1.Tables(0).Rows(0)("FATHER") <> "" Then
                        pjobname = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(dt_sur1.Tables(0).Rows(0)("FATHER"))
                    Else
                        pjobname = ClsBusiness.Lc_Business.SELECT_NAME_PAT506(dt_sur1.Tables(0).Rows(0)("MOTHER"))
                    End If

                End If

                satived = ClsBusiness.Lc_Business.SELECT_NAME_OCCU506(dt_sur1.Tables(0).Rows(0)("OCCUPATION_OLD"))

                Houseno = dt_sur1.Tables(0).Rows(0)("ILLHOUSE")
                Village = dt_sur1.Tables(0).Rows(0)("ILLAMPUR") & dt_sur1.Tables(0).Rows(0)("ILLTAMBON") & dt_sur1.Tables(0).Rows(0)("ILLVILLAGE")
                Changwat = dt_sur1.Tables(0).Rows(0)("ILLCHANGWAT")
                PTSTATUS = dt_sur1.Tables(0).Rows(0)("PTSTATUS")
                If PTSTATUS = "9" Then
                    PTSTATUS = "4"
                End If
                dateCured = dt_sur1.Tables(0).Rows(0)("ILLDATE")
                dateServ = dt_sur1.Tables(0).Rows(0)("DATE_SERV")

                dateDeath = ""
                If Not IsDBNull(dt_sur1.Tables(0).Rows(0)("DATE_DEATH")) Then
                    If dt_sur1.Tables(0).Rows(0)("DATE_DEATH") <> "" Then
                        dateDeath = dt_sur1.Tables(0).Rows(0)("DATE_DEATH")
                    Else
                        dateDeath = ""
                    End If
                Else
                    dateDeath = ""
                End If

                school = dt_sur1.Tables(0).Rows(0)("SCHOOL")

                className1 = ""

                If dt_sur1.Tables(0).Rows(0)("CLASS1") = "" Then
                    className1 = "0"
                Else

                    className1 = dt_sur1.Tables(0).Rows(0)("CLASS1")

                End If


                race = dt_sur1.Tables(0).Rows(0)("RACE1")

                ' Same column mapping as the first path, with jurDB1 as HSERV.
                Call ClsBusinessEntity3.Lc_BusinessEntity3.Insertm_table("m_ep2main (HOSPCODE,PID,SEQ,E0,E1,PE0,PE1,DISEASE,NAME,HN,NMEPAT,SEX,YEAR,MONTH,DAY,MARIETAL,RACE,RACE1,OOCUPAT,ADDRESS,ADDRCODE,PROVINCE,METROPOL,HOSPITAL,TYPE,RESULT,HSERV,CLASS,SCHOOL,DATESICK,DATEDEFINE,DATEDEATH,DATERECORD,DATEREACH,INTIME,TO_E1,ORGANISM,COMPLICA,IDCARD,ICD10,OFFICEID)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','0','0','0','0','" & code506 & "','" & patientName & "','" & hid & "','" & pjobname & "','" & sex & "','" & AGE & "','" & bn & "','" & bm & "','" & pt_types & "','" & nationid & "','" & race & "','" & satived & "','" & Houseno & "','" & Village & "','" & Changwat & "','3','5','1','" & PTSTATUS & "','" & jurDB1 & "','" & className1 & "','" & school & "','" & dateCured & "','" & dateServ & "','" & dateDeath & "','" & dateServ & "','" & dateServ & "','TRUE','FALSE',NULL,NULL,'" & idcard & "','" & lblDIAGCODE.Text & "','" & vHcode & "'")

            End If

            Cursor.Current = Cursors.WaitCursor

            ' Marks the surveillance row as sent, as in the first path.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_surveillance", "SEND_ONLINE = '1'", " SEQ = '" & sSEQ & "' AND PID  = '" & pPID & "' AND DIAGCODE = '" & lblDIAGCODE.Text & "' AND STATUS_AF <> '8'")

            ' This path shows no confirmation message; the grid is refreshed before the dialog
            ' opens.
            Call ShowData()

            ' The dialog opens whether or not WEB506 is set, and the Surveiltmp fields are not
            ' loaded in this path, so they hold whatever was last assigned to them.
            Dim xfrm As New frmSurveilWeb
            xfrm.ShowDialog()

        End If

    End Sub


End Class
