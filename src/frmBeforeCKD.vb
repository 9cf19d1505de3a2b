' Lets the user register one patient, or review an existing registration, in the star_ tables: it
' checks the database connection once after loading, then either loads the saved baseline and
' evaluation into the form or offers to start a new record. Load enables Timer1, whose first tick
' runs Conntest, stops the timer, and calls CheckRegister only if Conntest set tmpConnect. The
' star_ tables are read through ClsBusiness7 and written through ClsBusinessEntity7, while
' m_chronicfu and send_person are read through ClsBusiness. The patient is identified by the
' shared starCID and vHcode values (starPID for the follow-up lookup), which every query splices
' into its SQL text. Dates are stored as yyyyMMdd with 543 taken off the first four digits and
' shown as dd/MM/yyyy with 543 added back.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class frmBeforeCKD
    ''' <summary>
    ''' Only Conntest sets this, and only on success; Timer1_Tick reads it to decide whether
    ''' CheckRegister runs. It starts False, so a failed or throwing connection check leaves the
    ''' registration lookup skipped.
    ''' </summary>
    Dim tmpConnect As Boolean = False

    Private Sub frmBeforeCKD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        ' Stays hidden unless Baseline finds an existing record and appends its start date.
        Label1.Visible = False

        ' The connection check runs on the first tick rather than here, so Load returns and the
        ' form is shown before the database call runs.
        Timer1.Enabled = True


        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Interval only affects later ticks, and the timer is disabled two lines below, so the
        ' handler's work happens on the first tick only.
        Timer1.Interval = 100
        Conntest()
        ' Disabling before the check makes the outer If always true. Together with tmpConnect,
        ' this runs CheckRegister at most once per load. Conntest may already have disabled the
        ' timer on failure.
        Timer1.Enabled = False

        If Timer1.Enabled = False Then
            If tmpConnect = True Then

                CheckRegister()

            End If
        End If

    End Sub


    Private Sub Conntest()


        Cursor.Current = Cursors.WaitCursor
        Dim Sqlupdate As String = ""
        Dim Sqlupdate1 As String = ""
        Dim Sqlupdate2 As String = ""
        Dim Sqlupdate3 As String = ""
        Dim str As String = ""


        Try
        Catch ex As Exception

            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmdSave.Enabled = False
            Timer1.Enabled = False
        End Try

        Try
            ' True marks success. A False result and any exception both lead to the same failure
            ' state: the second picture is shown, the failure message is set, cmdSave is disabled,
            ' the timer is stopped, and tmpConnect stays False.
            If ClsDataAccess7.Lc_DataAcc7.getDB_Conn_db7 = True Then 'NEW เชื้อม MySQL
                PictureBox2.Enabled = True
                Label2.Text = "เชื้อมต่อกับ Server ได้"
                tmpConnect = True
            Else
                PictureBox2.Visible = False
                PictureBox3.Visible = True
                PictureBox3.Enabled = True
                Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
                cmdSave.Enabled = False
                Timer1.Enabled = False
            End If
        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            PictureBox3.Visible = True
            Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmdSave.Enabled = False
            Timer1.Enabled = False
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub CheckRegister()
        Dim ds As DataSet
        ' Whether a baseline row exists for this CID at this hospital decides the branch. None
        ' means the patient is not yet registered; otherwise the saved data is loaded into the
        ' form.
        ds = ClsBusiness7.Lc_Business7.SELECT_TABLE(" * ", " star_baseline ", " WHERE CID = '" & starCID & "' AND HOSPCODE = '" & vHcode & "'")
        If ds.Tables(0).Rows.Count() = 0 Then
            'เริ่มต้นลงทะเบียน
            If MessageBox.Show("ยังไม่มีการลงทะเบียนผู้ป่วยรายนี้ใน STAR Project ต้องการลงทะเบียนหรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                CheckChronicfu()
            Else
                ' Declining leaves the form open with saving disabled.
                cmdSave.Enabled = False
            End If
        Else
            ''โชว์ข้อมูล Baseline
            Baseline()
            ' Evaluation only ticks boxes and never clears them, so it relies on the newly loaded
            ' form having every box unchecked.
            Evaluation()
        End If

    End Sub
    Private Sub CheckChronicfu()
        Dim ds As DataSet
        ' Takes the newest follow-up row for starPID with STATUS_AF '1' to prefill weight and
        ' height. This lookup is keyed by PID, not CID.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_chronicfu ", " WHERE PID = '" & ModVariable.starPID & "' AND STATUS_AF = '1' ORDER BY DATE_SERV DESC LIMIT 1")
        If ds.Tables(0).Rows.Count() > 0 Then
            ' The year shift cancels out. If MySQL_Sysdate yields "25670315", fcenterdate becomes
            ' "20240315", the next line restores "25670315" before parsing, and the box shows
            ' "15/03/2567". The subtraction relies on implicit string-to-number conversion and
            ' throws on non-digit text.
            Dim fcenterdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
            txtDATE_SERV.Text = Date.ParseExact(((fcenterdate.ToString.Substring(0, 4)) + 543) & fcenterdate.ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtWEIGHT.Text = ds.Tables(0).Rows(0)("WEIGHT")
            txtHEIGHT.Text = ds.Tables(0).Rows(0)("HEIGHT")

        Else
            ' Same date as the other branch. Without a follow-up row, weight and height keep
            ' whatever the boxes already held.
            Dim fcenterdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
            txtDATE_SERV.Text = Date.ParseExact(((fcenterdate.ToString.Substring(0, 4)) + 543) & fcenterdate.ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet


        ' The hospital must appear in star_hospital_regis before anything is written.
        Dim dsA As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE("hcode", "star_hospital_regis", "WHERE hcode = '" + vHcode + "' ") ''เช็คว่ารพ.ลงทะเบียนหรือไม่

        If dsA.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("ยังไม่มีการลงทะเบียนหน่วยบริการใน STAR Project!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ''Update data
            SaveData()
            SaveEva()

            ' Person rows are copied only when none exist yet for this CID and hospital. Later
            ' saves update baseline and evaluation but leave star_person untouched.
            ds = ClsBusiness7.Lc_Business7.SELECT_TABLE("CID", "star_person", "WHERE CID = '" & starCID & "' AND HOSPCODE = '" + vHcode + "' ")
            If ds.Tables(0).Rows.Count = 0 Then
                addPERSON()
            End If
            MessageBox.Show("ลงทะเบียนเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = Cursors.Default
        End If

    End Sub

    Private Sub SaveData()
        Dim ds As DataSet
        Dim DESERV As String
        Dim Fheight As String
        Dim Fweight As String
        Dim fcenterdate As String
        ' The existence check decides between update and insert, matching the lookup CheckRegister
        ' used.
        ds = ClsBusiness7.Lc_Business7.SELECT_TABLE("CID", "star_baseline", "WHERE CID = '" & starCID & "' AND HOSPCODE = '" + vHcode + "' ")
        Fheight = txtHEIGHT.Text
        Fweight = txtWEIGHT.Text
        ' CDate reads the box using the current culture. If the formatted result is "25670315",
        ' subtracting 543 from the first four digits stores "20240315", the form Baseline expects
        ' when it adds 543 back.
        DESERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        DESERV = (DESERV.ToString.Substring(0, 4) - 543) & DESERV.ToString.Substring(4, 4)
        ' Used only by the insert branch, as DATE_START from the server clock.
        fcenterdate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        If ds.Tables(0).Rows.Count() > 0 Then
            'Update Table star_baseline

            Try
                ' The update rewrites the measurements and DATE_RECORD but not DATE_START, so the
                ' start date stays at the first save.
                ClsBusinessEntity7.Lc_BusinessEntity7.UpdateM_table("star_baseline", "HEIGHT = '" & Fheight & "',WEIGHT = '" & Fweight & "',DATE_RECORD = '" & DESERV & "'", " CID = " & starCID & " AND HOSPCODE = '" + vHcode + "' ")
            Catch ex As Exception

            End Try


        Else
            ''Insert Table
            Try
                ' STATUS_AF and SEND_STATUS are fixed literals on every insert. The column list
                ' and value list must stay aligned position by position.
                ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("star_baseline (HOSPCODE,CID,HEIGHT,WEIGHT,DATE_RECORD,DATE_START,STATUS_AF,SEND_STATUS)", "'" + vHcode + "','" & starCID & "','" & Fheight & "','" & Fweight & "','" & DESERV & "','" & fcenterdate & "','1','3'")
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub SaveEva()
        Dim ds As DataSet
        ' As in SaveData, an existing row for CID and hospital selects update; otherwise a new row
        ' is inserted.
        ds = ClsBusiness7.Lc_Business7.SELECT_TABLE("CID", "star_evaluate", "WHERE CID = '" & starCID & "' AND HOSPCODE = '" + vHcode + "'  ")
        Dim RF_DM As String = ""
        Dim RF_HT As String = ""
        Dim RF_GLO As String = ""
        Dim RF_OBS As String = ""
        Dim RF_CYS As String = ""
        Dim RF_CHRO As String = ""
        Dim RF_UN As String = ""
        Dim CO_DM As String = ""
        Dim CO_HT As String = ""
        Dim CO_CVA As String = ""
        Dim CO_CIR As String = ""
        Dim CO_HIV As String = ""
        Dim CO_GOUT As String = ""
        Dim CO_CARDIO As String = ""
        Dim CO_CA As String = ""
        Dim CO_SLE As String = ""
        Dim COX As String = ""

        ' CheckBox1 to CheckBox7 feed the RF_ flags and CheckBox8 to CheckBox16 feed the CO_
        ' flags, each "1" when ticked and "0" otherwise. Evaluation uses the same box-to-column
        ' mapping in reverse, so both must change together.
        If CheckBox1.Checked = True Then
            RF_DM = "1"
        Else
            RF_DM = "0"
        End If

        If CheckBox2.Checked = True Then
            RF_HT = "1"
        Else
            RF_HT = "0"
        End If

        If CheckBox3.Checked = True Then
            RF_GLO = "1"
        Else
            RF_GLO = "0"
        End If

        If CheckBox4.Checked = True Then
            RF_OBS = "1"
        Else
            RF_OBS = "0"
        End If

        If CheckBox5.Checked = True Then
            RF_CYS = "1"
        Else
            RF_CYS = "0"
        End If

        If CheckBox6.Checked = True Then
            RF_CHRO = "1"
        Else
            RF_CHRO = "0"
        End If

        If CheckBox7.Checked = True Then
            RF_UN = "1"
        Else
            RF_UN = "0"
        End If

        If CheckBox8.Checked = True Then
            CO_DM = "1"
        Else
            CO_DM = "0"
        End If

        If CheckBox9.Checked = True Then
            CO_HT = "1"
        Else
            CO_HT = "0"
        End If

        If CheckBox10.Checked = True Then
            CO_CVA = "1"
        Else
            CO_CVA = "0"
        End If

        If CheckBox11.Checked = True Then
            CO_CIR = "1"
        Else
            CO_CIR = "0"
        End If

        If CheckBox12.Checked = True Then
            CO_HIV = "1"
        Else
            CO_HIV = "0"
        End If

        If CheckBox13.Checked = True Then
            CO_GOUT = "1"
        Else
            CO_GOUT = "0"
        End If

        If CheckBox14.Checked = True Then
            CO_CARDIO = "1"
        Else
            CO_CARDIO = "0"
        End If

        If CheckBox15.Checked = True Then
            CO_CA = "1"
        Else
            CO_CA = "0"
        End If

        If CheckBox16.Checked = True Then
            CO_SLE = "1"
        Else
            CO_SLE = "0"
        End If


        If ds.Tables(0).Rows.Count() > 0 Then
            'Update Table star_evaluate

            Try
                ' COX is written as an empty string, since nothing in this form assigns it. A
                ' write error here is discarded silently.
                ClsBusinessEntity7.Lc_BusinessEntity7.UpdateM_table("star_evaluate", "RF_DM = '" & RF_DM & "',RF_HT = '" & RF_HT & "',RF_GLO = '" & RF_GLO & "',RF_OBS = '" & RF_OBS & "',RF_CYS = '" & RF_CYS & "',RF_CHRO = '" & RF_CHRO & "',RF_UN = '" & RF_UN & "',CO_DM = '" & CO_DM & "',CO_HT = '" & CO_HT & "',CO_CVA = '" & CO_CVA & "',CO_CIR = '" & CO_CIR & "',CO_HIV = '" & CO_HIV & "',CO_GOUT = '" & CO_GOUT & "',CO_CARDIO = '" & CO_CARDIO & "',CO_CA = '" & CO_CA & "',CO_SLE = '" & CO_SLE & "',COX = '" & COX & "'", " CID = '" & starCID & "' AND HOSPCODE = '" + vHcode + "' ")
            Catch ex As Exception

            End Try
        Else
            ''Insert Table
            Try
                ' The insert stores all flags plus the same fixed STATUS_AF and SEND_STATUS
                ' literals used in star_baseline.
                ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("star_evaluate (HOSPCODE,CID,RF_DM,RF_HT,RF_GLO,RF_OBS,RF_CYS,RF_CHRO,RF_UN,CO_DM,CO_HT,CO_CVA,CO_CIR,CO_HIV,CO_GOUT,CO_CARDIO,CO_CA,CO_SLE,COX,STATUS_AF,SEND_STATUS)", "'" + vHcode + "','" & starCID & "','" & RF_DM & "','" & RF_HT & "','" & RF_GLO & "','" & RF_OBS & "','" & RF_CYS & "','" & RF_CHRO & "','" & RF_UN & "','" & CO_DM & "','" & CO_HT & "','" & CO_CVA & "','" & CO_CIR & "','" & CO_HIV & "','" & CO_GOUT & "','" & CO_CARDIO & "','" & CO_CA & "','" & CO_SLE & "','" & COX & "','1','3'")
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub addPERSON()
        Dim dsx As DataSet
        ' Rows with STATUS_AF '8' are excluded. Every remaining send_person row for this CID is
        ' copied, so several source rows produce several star_person rows.
        dsx = ClsBusiness.Lc_Business.SELECT_TABLE(" HOSPCODE,PID,CID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,FILE_ID,STATUS_AF,ROWID ", " send_person ", " WHERE  STATUS_AF <> '8' AND CID = '" & starCID & "' ")
        If dsx.Tables(0).Rows.Count() > 0 Then
            Dim i As Integer

            For i = 0 To dsx.Tables(0).Rows.Count() - 1
                ' Each row has its own Try, so one failing insert does not stop the rest. Failures
                ' are not reported.
                Try
                    Dim fFILENAME As String = ""
                    Dim KSPLITFILE As String = ""
                    Dim FSTATUS_AF As String = ""
                    Dim FFILEIDIDX As String = ""

                    ''--------Insert ROWID table person-----------------------------
                    Dim vROWID As Object = dsx.Tables(0).Rows(i)("ROWID")
                    ' HOSPCODE is replaced by vHcode and the source ROWID is stored as CODEID;
                    ' every other column is copied as text in the same order as the column list.
                    ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" star_person (HOSPCODE,CODEID,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE)", "'" & vHcode & "','" & vROWID & "','" & dsx.Tables(0).Rows(i)("CID") & "'," & "'" & dsx.Tables(0).Rows(i)("PID") & "'," & "'" & dsx.Tables(0).Rows(i)("HID") & "'," & "'" & dsx.Tables(0).Rows(i)("PRENAME") & "'," & "'" & dsx.Tables(0).Rows(i)("NAME") & "'," & "'" & dsx.Tables(0).Rows(i)("LNAME") & "'," & "'" & dsx.Tables(0).Rows(i)("HN") & "'," & "'" & dsx.Tables(0).Rows(i)("SEX") & "'," & "'" & dsx.Tables(0).Rows(i)("BIRTH") & "'," & "'" & dsx.Tables(0).Rows(i)("MSTATUS") & "'," & "'" & dsx.Tables(0).Rows(i)("OCCUPATION_OLD") & "'," & "'" & dsx.Tables(0).Rows(i)("OCCUPATION_NEW") & "'," & "'" & dsx.Tables(0).Rows(i)("RACE") & "'," & "'" & dsx.Tables(0).Rows(i)("NATION") & "'," & "'" & dsx.Tables(0).Rows(i)("RELIGION") & "'," & "'" & dsx.Tables(0).Rows(i)("EDUCATION") & "'," & "'" & dsx.Tables(0).Rows(i)("FSTATUS") & "'," & "'" & dsx.Tables(0).Rows(i)("FATHER") & "'," & "'" & dsx.Tables(0).Rows(i)("MOTHER") & "'," & "'" & dsx.Tables(0).Rows(i)("COUPLE") & "'," & "'" & dsx.Tables(0).Rows(i)("VSTATUS") & "'," & "'" & dsx.Tables(0).Rows(i)("MOVEIN") & "'," & "'" & dsx.Tables(0).Rows(i)("DISCHARGE") & "'," & "'" & dsx.Tables(0).Rows(i)("DDISCHARGE") & "'," & "'" & dsx.Tables(0).Rows(i)("ABOGROUP") & "'," & "'" & dsx.Tables(0).Rows(i)("RHGROUP") & "'," & "'" & dsx.Tables(0).Rows(i)("LABOR") & "'," & "'" & dsx.Tables(0).Rows(i)("PASSPORT") & "'," & "'" & dsx.Tables(0).Rows(i)("TYPEAREA") & "'," & "'" & dsx.Tables(0).Rows(i)("D_UPDATE") & "'" & "")
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    Private Sub Baseline()
        Dim ds As DataSet
        ' Repeats CheckRegister's lookup to fetch the full baseline row for display.
        ds = ClsBusiness7.Lc_Business7.SELECT_TABLE("*", " star_baseline ", " WHERE CID = '" & ModVariable.starCID & "'  AND HOSPCODE = '" + vHcode + "'   ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtWEIGHT.Text = ds.Tables(0).Rows(0)("WEIGHT")
            txtHEIGHT.Text = ds.Tables(0).Rows(0)("HEIGHT")
            Dim Fdate As String = ds.Tables(0).Rows(0)("DATE_RECORD")
            ' This reverses SaveData. A stored "20240315" becomes "25670315" before parsing and is
            ' shown as "15/03/2567".
            txtDATE_SERV.Text = Date.ParseExact(((Fdate.ToString.Substring(0, 4)) + 543) & Fdate.ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")


            Dim Fdatestart As String = ds.Tables(0).Rows(0)("DATE_START")
            ' DATE_START gets the same +543 conversion before being shown in the label.
            Fdatestart = Date.ParseExact(((Fdatestart.ToString.Substring(0, 4)) + 543) & Fdatestart.ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Label1.Visible = True
            ' The date is appended to Label1's existing text, so each call adds another date
            ' suffix.
            Label1.Text = "" & Label1.Text & " เมื่อวันที่ : " & Fdatestart
        End If

    End Sub
    Private Sub Evaluation()

        Dim ds As DataSet
        ds = ClsBusiness7.Lc_Business7.SELECT_TABLE("*", " star_evaluate ", " WHERE CID = '" & ModVariable.starCID & "'  AND HOSPCODE = '" + vHcode + "'  ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim CO_CA As String
            Dim CO_CARDIO As String
            Dim CO_CIR As String
            Dim CO_CVA As String
            Dim CO_DM As String
            Dim CO_GOUT As String
            Dim CO_HIV As String
            Dim CO_HT As String
            Dim CO_SLE As String
            Dim COX As String
            Dim RF_CHRO As String
            Dim RF_CYS As String
            Dim RF_DM As String
            Dim RF_GLO As String
            Dim RF_HT As String
            Dim RF_OBS As String
            Dim RF_UN As String

            ' The comparison is with the string "1". Any other stored value, including "0", leaves
            ' the matching box unticked.
            RF_DM = ds.Tables(0).Rows(0)("RF_DM")
            If RF_DM = "1" Then
                CheckBox1.Checked = True
            End If

            RF_HT = ds.Tables(0).Rows(0)("RF_HT")
            If RF_HT = "1" Then
                CheckBox2.Checked = True
            End If

            RF_GLO = ds.Tables(0).Rows(0)("RF_GLO")
            If RF_GLO = "1" Then
                CheckBox3.Checked = True
            End If

            RF_OBS = ds.Tables(0).Rows(0)("RF_OBS")
            If RF_OBS = "1" Then
                CheckBox4.Checked = True
            End If

            RF_CYS = ds.Tables(0).Rows(0)("RF_CYS")
            If RF_CYS = "1" Then
                CheckBox5.Checked = True
            End If

            RF_CHRO = ds.Tables(0).Rows(0)("RF_CHRO")
            If RF_CHRO = "1" Then
                CheckBox6.Checked = True
            End If

            RF_UN = ds.Tables(0).Rows(0)("RF_UN")
            If RF_UN = "1" Then
                CheckBox7.Checked = True
            End If

            CO_DM = ds.Tables(0).Rows(0)("CO_DM")
            If CO_DM = "1" Then
                CheckBox8.Checked = True
            End If

            CO_HT = ds.Tables(0).Rows(0)("CO_HT")
            If CO_HT = "1" Then
                CheckBox9.Checked = True
            End If

            CO_CVA = ds.Tables(0).Rows(0)("CO_CVA")
            If CO_CVA = "1" Then
                CheckBox10.Checked = True
            End If

            CO_CIR = ds.Tables(0).Rows(0)("CO_CIR")
            If CO_CIR = "1" Then
                CheckBox11.Checked = True
            End If

            CO_HIV = ds.Tables(0).Rows(0)("CO_HIV")
            If CO_HIV = "1" Then
                CheckBox12.Checked = True
            End If

            CO_GOUT = ds.Tables(0).Rows(0)("CO_GOUT")
            If CO_GOUT = "1" Then
                CheckBox13.Checked = True
            End If

            CO_CARDIO = ds.Tables(0).Rows(0)("CO_CARDIO")
            If CO_CARDIO = "1" Then
                CheckBox14.Checked = True
            End If

            CO_CA = ds.Tables(0).Rows(0)("CO_CA")
            If CO_CA = "1" Then
                CheckBox15.Checked = True
            End If

            CO_SLE = ds.Tables(0).Rows(0)("CO_SLE")
            If CO_SLE = "1" Then
                CheckBox16.Checked = True
            End If

            COX = ds.Tables(0).Rows(0)("COX")
        End If

    End Sub


End Class
