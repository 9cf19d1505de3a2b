Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Jobs of the doctor's visit screens (forms 1 and 2), the screening queue, laboratory and
''' appointment screens, driven through the screens' own code as the main menu opens them.
''' </summary>
Public Class ServicesJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    Private Shared Function Open(ByVal name As String) As Form
        Dim frm As Form = CType(Activator.CreateInstance(GetType(frmLogin).Assembly.GetType("FenvaTro." & name)), Form)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.GetType().GetProperty(name, Flags).GetValue(frm), T)
    End Function

    Private Shared Sub Idle(Optional ByVal ms As Integer = 800)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Sub Press(ByVal frm As Form, ByVal box As String, ByVal key As Keys)
        frm.GetType().GetMethod(box & "_KeyDown", Flags).Invoke(frm, {Ctl(Of Control)(frm, box), New KeyEventArgs(key)})
    End Sub

    Private Shared Sub Calls(ByVal frm As Form, ByVal handler As String)
        frm.GetType().GetMethod(handler, Flags).Invoke(frm, {frm, EventArgs.Empty})
    End Sub

    ''' <summary>Runs act on the dialog named name once the caller has it open.</summary>
    Private Shared Sub WhenOpen(ByVal name As String, ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = name AndAlso f.Visible)
                If dlg Is Nothing Then Return
                t.Stop()
                act(dlg)
            End Sub
        t.Start()
    End Sub

    ''' <summary>The table that the screen's last print handed to the report viewer.</summary>
    Private Shared Function Reported(ByVal frm As Form) As DataTable
        Return CType(CObj(frm.GetType().GetField("CurrentReportDataSource", Flags).GetValue(frm)).Value, DataTable)
    End Function

    Private Shared Sub Person(ByVal pid As String, ByVal cid As String, Optional ByVal birth As String = "19800115")
        Db.Run("DELETE FROM m_person WHERE PID = @p0 OR CID = @p1", pid, ModEnCrypt.Encode(cid))
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,NATION,DISCHARGE,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,'',@p2,'003',@p3,@p4,'1',@p5,'1','099','9','1','20240101000000')",
               vHcode, pid, ModEnCrypt.Encode(cid), ModEnCrypt.Encode("สมหมาย"), ModEnCrypt.Encode("มาตรวจ"), birth)
    End Sub

    Private Shared Sub Lookups()
        Db.Run("DELETE FROM l_clinic_hosp WHERE CLINIC_CODE = '00199'")
        Db.Run("INSERT INTO l_clinic_hosp (CLINIC_CODE,CLINIC_DESC,STATUS) VALUES ('00199','ตรวจโรคทั่วไป','1')")
        Db.Run("DELETE FROM l_icd10 WHERE CODE = 'J00'")
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_ENG,DESC_THAI,VALID,SEX,AGEMIN,AGEMAX,STATUS,WHO) VALUES ('J00','Acute nasopharyngitis','ไข้หวัด','T','','','','1','Y')")
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = '1099900001'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,PRENAME,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES ('10999','1099900001','003','หมอ','ทดลอง','01','1','1')")
    End Sub

    ''' <summary>A screened entry waiting today at clinic 00199, as frmQueueService leaves it.</summary>
    Private Shared Sub Queued(ByVal qseq As String, ByVal pid As String)
        Dim today As String = Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        Db.Run("DELETE FROM m_service_queue WHERE PID = @p0", pid)
        Db.Run("INSERT INTO m_service_queue (SEQ,QNO,PID,HN,DATE_SERV,TIME_SERV,LOCATION,TYPEIN,REFERINHOSP,CAUSEIN,REFERNO,CHIEFCOMP,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM,USER_REC,D_UPDATE,STATUS,CLINIC,PROVIDER,INSTYPE,PI) " &
               "VALUES (@p0,'99',@p1,'',@p2,'0','0','1','','','','เจ็บคอ','37.0','110','70','0','0','80','18','55','160','0','0','admin',@p3,'0','00199','','9100','')", qseq, pid, today, today & "080000")
    End Sub

    ''' <summary>cmdServiceQueue of frmServiceDoctor2: the entry picked in frmQueueSearch at clinic 00199.</summary>
    Private Shared Sub PickFromQueue(ByVal frm As Form, ByVal qseq As String)
        WhenOpen("frmQueueSearch",
                 Sub(dlg)
                     Ctl(Of MaskedTextBox)(dlg, "txtCLINIC").Text = "00199"
                     Press(dlg, "txtCLINIC", Keys.Enter)
                     Dim pic As PictureBox = dlg.Controls.Find(qseq, True).OfType(Of PictureBox)().First()
                     dlg.GetType().GetMethod("Pic1_MouseClick", Flags).Invoke(dlg, {pic, EventArgs.Empty})
                 End Sub)
        Ctl(Of Button)(frm, "cmdServiceQueue").PerformClick()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: the patient typed by PID, a new visit (cmdService) with chief complaint,
    ''' vital signs and principal diagnosis. cmdSave checks the program's licence date first: no
    ''' unit holds a valid one here, so the save is refused with the expiry message and nothing is
    ''' stored.
    ''' </summary>
    <Fact>
    Public Sub DoctorVisitSaveIsRefusedOnceTheProgramHasExpired()
        Person("990301", "1100000099301")
        Lookups()
        Db.Run("DELETE FROM m_service WHERE PID = '990301'")
        Dim frm As Form = Open("frmServiceDoctor")
        Idle()
        Assert.Empty(Faults)
        Ctl(Of TextBox)(frm, "txtPID").Text = "990301"
        Press(frm, "txtPID", Keys.Enter)
        Assert.EndsWith("สมหมาย", Ctl(Of TextBox)(frm, "txtName").Text)
        Ctl(Of Button)(frm, "cmdService").PerformClick()
        Idle(300)
        Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text = "ไข้ ไอ"
        Ctl(Of TextBox)(frm, "txtBTEMP").Text = "38.5"
        Ctl(Of TextBox)(frm, "txtSBP").Text = "120"
        Ctl(Of TextBox)(frm, "txtDBP").Text = "80"
        Ctl(Of TextBox)(frm, "txtPDx").Text = "J00"
        Press(frm, "txtPDx", Keys.Enter)
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage7")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle(300)

        Assert.Contains("ไม่สามารถบันทึกได้ โปรแกรมหมดอายุการใช้งานแล้ว ติดต่อผู้พัฒนาโปรแกรม ", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_service WHERE PID = '990301'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmQueueService: the patient typed by PID with chief complaint and vital signs; cmdAdd puts
    ''' a waiting entry (STATUS 0) for today in m_service_queue with the next queue number.
    ''' </summary>
    <Fact>
    Public Sub QueueServiceAddsAScreenedPatientToTheQueue()
        Person("990311", "1100000099311")
        Lookups()
        Db.Run("DELETE FROM m_service_queue WHERE PID = '990311'")
        Dim today As String = Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        Dim qno As String = Db.Scalar("SELECT IFNULL(MAX(QNO+0),0)+1 FROM m_service_queue WHERE DATE_SERV = @p0", today)
        Dim frm As Form = Open("frmQueueService")
        Idle()
        Assert.Empty(Faults)
        Ctl(Of TextBox)(frm, "txtPID").Text = "990311"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text = "ปวดหัว"
        Ctl(Of TextBox)(frm, "txtSBP").Text = "130"
        Ctl(Of TextBox)(frm, "txtDBP").Text = "85"
        Ctl(Of TextBox)(frm, "txtWEIGHT").Text = "70"
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Idle(300)

        Assert.True(Db.Scalar("SELECT COUNT(*) FROM m_service_queue WHERE PID = '990311'") = "1", String.Join(" | ", Dialogs.Shown))
        Assert.Equal("ปวดหัว|130|85|70|0|" & today & "|" & qno,
                     Db.Scalar("SELECT CONCAT_WS('|',CHIEFCOMP,SBP,DBP,WEIGHT,STATUS,DATE_SERV,QNO) FROM m_service_queue WHERE PID = '990311'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor2: a screened queue entry picked in frmQueueSearch (cmdServiceQueue) brings
    ''' its complaint and vital signs; with a principal diagnosis and a drug picked in frmDrugSelect,
    ''' cmdSave stores the visit, its diagnosis and drug line, and marks the queue entry served
    ''' (STATUS 1) with the visit's SEQ.
    ''' </summary>
    <Fact>
    Public Sub Doctor2ServesAScreenedQueueEntry()
        Person("990321", "1100000099321")
        Lookups()
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD = 'T990321'")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,CHARGEITEM,AMOUNT_DEFAULT,UNIT,DRUGPRICE,DRUGCOST,STATUS) VALUES ('T990321','ยาแก้ไอทดลอง','03','10','01','2','1','1')")
        Db.Run("DELETE FROM d_drug_amount WHERE DRUG_ID = 'T990321'")
        Db.Run("INSERT INTO d_drug_amount (DRUG_ID,AMOUNT,DRUG_PRICE,DRUG_COST,UNIT) VALUES ('T990321','100','2','1','01')")
        Db.Run("DELETE FROM m_service WHERE PID = '990321'")
        Db.Run("DELETE FROM m_service_queue WHERE PID = '990321'")
        Dim qseq As String = "25679900000321"
        Queued(qseq, "990321")
        Dim frm As Form = Open("frmServiceDoctor2")
        Idle()
        Assert.Empty(Faults)
        PickFromQueue(frm, qseq)
        Assert.Equal("เจ็บคอ", Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text)
        Assert.Equal("110", Ctl(Of TextBox)(frm, "txtSBP").Text)
        Ctl(Of TextBox)(frm, "txtPDx").Text = "J00"
        Press(frm, "txtPDx", Keys.Enter)
        Dim tabs As TabControl = Ctl(Of TabControl)(frm, "TabControl1")
        tabs.SelectedTab = Ctl(Of TabPage)(frm, "TabPage3")
        WhenOpen("frmDrugSelect",
                 Sub(dlg)
                     Dim lv As ListView = Ctl(Of ListView)(dlg, "ListView1")
                     lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(5).Text = "T990321").Selected = True
                     dlg.GetType().GetMethod("ListView1_DoubleClick", Flags).Invoke(dlg, {lv, EventArgs.Empty})
                 End Sub)
        Ctl(Of Button)(frm, "cmdDrugSearch").PerformClick()
        Assert.Equal("ยาแก้ไอทดลอง", Ctl(Of TextBox)(frm, "txtDNAME").Text)
        Ctl(Of TextBox)(frm, "txtDrugAMOUNT").Text = "3"
        Ctl(Of Button)(frm, "cmdDrugAdd").PerformClick()
        Assert.Equal(1, Ctl(Of ListView)(frm, "ListView4").Items.Count)
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle(300)

        Dim seq As String = Db.Scalar("SELECT SEQ FROM m_service WHERE PID = '990321'")
        Assert.True(seq <> "", String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Equal("เจ็บคอ|110|J00", Db.Scalar("SELECT CONCAT_WS('|',CHIEFCOMP,SBP,PDX) FROM m_service WHERE SEQ = @p0", seq))
        Assert.Equal("J00", Db.Scalar("SELECT DIAGCODE FROM m_diagnosis_opd WHERE SEQ = @p0 AND DIAGTYPE = '1'", seq))
        Assert.Equal("3", Db.Scalar("SELECT AMOUNT FROM m_drug_opd WHERE SEQ = @p0 AND DIDSTD = 'T990321'", seq))
        Assert.Equal("1|" & seq, Db.Scalar("SELECT CONCAT_WS('|',STATUS,SEQ_SERVICE) FROM m_service_queue WHERE SEQ = @p0", qseq))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmLabFuEdit: the patient's waiting lab order (m_lab without a result) is listed after the
    ''' PID is typed; a click on its result cell opens the in-list editor, and the value typed there
    ''' with Enter is stored as the order's result, formatted to two decimals.
    ''' </summary>
    <Fact>
    Public Sub LabFuEditRecordsTheResultOfAnOrder()
        Person("990331", "1100000099331")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99031'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LABFU_CODE,LAB_DESC,LAB_DESC_ENG,UNIT,RESULT_TYPE,LABPRICE,LABCOST,STATUS,CHARGEITEM) VALUES ('T99031','0531102','น้ำตาลในเลือด','FBS','mg/dl','0','40','20','1','07')")
        Db.Run("DELETE FROM m_lab WHERE PID = '990331'")
        Db.Run("INSERT INTO m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF) VALUES ('10999','990331','25699900331','20240115','1','','20240115090000','admin','T99031','40','20','40','07','1')")
        Dim frm As Form = Open("frmLabFuEdit")
        Idle()
        Ctl(Of TextBox)(frm, "txtPID").Text = "990331"
        Press(frm, "txtPID", Keys.Enter)
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Assert.True(lv.Items.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        lv.Items(0).Selected = True
        Dim cell As Rectangle = lv.Items(0).SubItems(5).Bounds
        frm.GetType().GetMethod("ListView1_MouseClick", Flags).Invoke(frm, {lv, New MouseEventArgs(MouseButtons.Left, 1, cell.Left + 3, cell.Top + 3, 0)})
        Dim editor As TextBox = Ctl(Of TextBox)(frm, "TextBox2")
        Assert.True(editor.Visible)
        editor.Text = "126"
        frm.GetType().GetMethod("TextBox2_KeyPress", Flags).Invoke(frm, {editor, New KeyPressEventArgs(ChrW(13))})
        lv.Focus()
        Idle(300)

        Assert.Equal("126.00", Db.Scalar("SELECT LABRESULT FROM m_lab WHERE PID = '990331'"))
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor2: after the visit is saved, cmdAppoint opens frmAppointment for it; a date and
    ''' activity added there (cmdAddData) make an appointment of the patient for that visit, its date
    ''' stored in the common era.
    ''' </summary>
    <Fact>
    Public Sub Doctor2BooksAnAppointmentAfterTheVisit()
        Person("990341", "1100000099341")
        Lookups()
        Db.Run("DELETE FROM l_aptype WHERE APTYPE_CODE = '991'")
        Db.Run("INSERT INTO l_aptype (APTYPE_CODE,APTYPE_DESC_T) VALUES ('991','ติดตามอาการไข้')")
        Db.Run("DELETE FROM m_appointment WHERE PID = '990341'")
        Queued("25679900000341", "990341")
        Dim frm As Form = Open("frmServiceDoctor2")
        Idle()
        PickFromQueue(frm, "25679900000341")
        Ctl(Of TextBox)(frm, "txtPDx").Text = "J00"
        Press(frm, "txtPDx", Keys.Enter)
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Dim seq As String = Db.Scalar("SELECT SEQ FROM m_service WHERE PID = '990341'")
        Dim apdate As Date = Today.AddDays(14)
        WhenOpen("frmAppointment",
                 Sub(dlg)
                     Ctl(Of MaskedTextBox)(dlg, "txtDATE_SERV").Text = apdate.ToString("dd/MM/yyyy", New Globalization.CultureInfo("th-TH"))
                     Ctl(Of TextBox)(dlg, "txtAPTYPE").Text = "991"
                     Ctl(Of Button)(dlg, "cmdAddData").PerformClick()
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "cmdAppoint").PerformClick()

        Assert.Equal(seq & "|" & apdate.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "|991|00199",
                     Db.Scalar("SELECT CONCAT_WS('|',SEQ,APDATE,APTYPE,CLINIC) FROM m_appointment WHERE PID = '990341' AND STATUS_AF <> '8'"))
        Assert.True(Faults.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmAppointEdit: the patient's appointment listed after the PID is typed; picked in the list,
    ''' given another activity and saved (cmdSave), the row holds the new activity and is marked
    ''' edited (STATUS_AF 2).
    ''' </summary>
    <Fact>
    Public Sub AppointEditChangesTheActivityOfAnAppointment()
        Person("990361", "1100000099361")
        Lookups()
        Db.Run("DELETE FROM l_aptype WHERE APTYPE_CODE IN ('991','992')")
        Db.Run("INSERT INTO l_aptype (APTYPE_CODE,APTYPE_DESC_T,STATUS) VALUES ('991','ติดตามอาการไข้','1'),('992','ตรวจน้ำตาลซ้ำ','1')")
        Db.Run("DELETE FROM m_appointment WHERE PID = '990361'")
        Db.Run("INSERT INTO m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF) VALUES ('10999','990361','25699900361','00199','20240115','20240129','991','J00','1099900001','20240115090000','admin','1')")
        Dim frm As Form = Open("frmAppointEdit")
        Idle()
        Ctl(Of TextBox)(frm, "txtPID").Text = "990361"
        Press(frm, "txtPID", Keys.Enter)
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Assert.True(lv.Items.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        lv.Items(0).Selected = True
        Calls(frm, "ListView1_Click")
        Assert.Equal("991", Ctl(Of TextBox)(frm, "txtAPTYPE").Text)
        Ctl(Of TextBox)(frm, "txtAPTYPE").Text = "992"
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle(300)

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("992|2|20240129", Db.Scalar("SELECT CONCAT_WS('|',APTYPE,STATUS_AF,APDATE) FROM m_appointment WHERE PID = '990361'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmAppointGroup: a group name with the activities ticked in the list is stored as one
    ''' l_appoint_group row per activity, and the group is listed with its count; a nameless group
    ''' is refused with its message.
    ''' </summary>
    <Fact>
    Public Sub AppointGroupStoresTheTickedActivities()
        Db.Run("DELETE FROM l_aptype WHERE APTYPE_CODE IN ('991','992')")
        Db.Run("INSERT INTO l_aptype (APTYPE_CODE,APTYPE_DESC_T,STATUS) VALUES ('991','ติดตามอาการไข้','1'),('992','ตรวจน้ำตาลซ้ำ','1')")
        Db.Run("DELETE FROM l_appoint_group WHERE APGROUP = 'กลุ่มเบาหวาน'")
        Dim frm As Form = Open("frmAppointGroup")
        Idle()
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("กำหนดชื่อกลุ่มการนัดหมายก่อน!!!", Dialogs.Shown)

        Ctl(Of TextBox)(frm, "txtLabGroup").Text = "กลุ่มเบาหวาน"
        For Each item As ListViewItem In Ctl(Of ListView)(frm, "ListView2").Items
            item.Checked = item.Text = "991" OrElse item.Text = "992"
        Next
        Ctl(Of Button)(frm, "cmdSave").PerformClick()

        Assert.Equal("991,992", Db.Scalar("SELECT GROUP_CONCAT(APCODE ORDER BY APCODE) FROM l_appoint_group WHERE APGROUP = 'กลุ่มเบาหวาน'"))
        Dim listed As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "กลุ่มเบาหวาน")
        Assert.Equal("2", listed.SubItems(1).Text)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceTimeOut: for a weekday, cmdProcess counts the visits after the office hours apart
    ''' from all visits of the day (a visit at 18:00 is out of hours, one at 10:00 is not).
    ''' </summary>
    <Fact>
    Public Sub ServiceTimeOutCountsVisitsAfterOfficeHours()
        Db.Run("DELETE FROM m_service WHERE DATE_SERV = '20240115'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,TIME_SERV,PDX,STATUS_AF,D_UPDATE) VALUES ('10999','990371','25679900371','20240115','180000','J00','1','20240115180000'),('10999','990372','25679900372','20240115','100000','J00','1','20240115100000')")
        Dim frm As Form = Open("frmServiceTimeOut")
        Idle()
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = New Date(2024, 1, 15)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = New Date(2024, 1, 15)
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()

        Dim day As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items(0)
        Assert.Equal("1", day.SubItems(6).Text)
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceQueue: cmdProcess counts each day's screened entries (all, served, waiting); the
    ''' day picked in that list shows its entries, and cmdPrintReport1 hands them to the report.
    ''' </summary>
    <Fact>
    Public Sub ServiceQueueReportsEachDaysScreenedEntries()
        Person("990381", "1100000099381")
        Person("990382", "1100000099382")
        Db.Run("DELETE FROM m_service_queue WHERE DATE_SERV = '20240116'")
        Db.Run("INSERT INTO m_service_queue (SEQ,QNO,PID,DATE_SERV,CHIEFCOMP,STATUS,CLINIC) VALUES ('25679900000381','1','990381','20240116','ไข้','1','00199'),('25679900000382','2','990382','20240116','ไอ','0','00199')")
        Dim frm As Form = Open("frmServiceQueue")
        Idle()
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = New Date(2024, 1, 16)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = New Date(2024, 1, 16)
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Dim days As ListView = Ctl(Of ListView)(frm, "ListView2")
        Assert.Equal("2|1|1", String.Join("|", days.Items(0).SubItems(2).Text, days.Items(0).SubItems(3).Text, days.Items(0).SubItems(4).Text))

        days.Items(0).Selected = True
        Calls(frm, "ListView2_Click")
        Assert.Equal(2, Ctl(Of ListView)(frm, "ListView1").Items.Count)
        ClsLicense.strForTest = "1"
        Try
            Ctl(Of Button)(frm, "cmdPrintReport1").PerformClick()
        Finally
            ClsLicense.strForTest = ""
        End Try
        Assert.Equal(2, Reported(frm).Rows.Count)
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmOpRefer: cmdProcSearch lists the visits of the period that ended in a referral
    ''' (TYPEOUT 3) and leaves out the others; Button2 hands the list to the referral report.
    ''' </summary>
    <Fact>
    Public Sub OpReferListsAndPrintsTheReferredVisits()
        Person("990391", "1100000099391")
        Db.Run("DELETE FROM m_service WHERE DATE_SERV = '20240117'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,TIME_SERV,CHIEFCOMP,PDX,TYPEOUT,REFEROUTHOSP,CAUSEOUT,STATUS_AF,D_UPDATE) VALUES ('10999','990391','25679900391','20240117','100000','หอบ','J00','3','10666','1','1','20240117100000'),('10999','990391','25679900392','20240117','110000','ไอ','J00','1','','','1','20240117110000')")
        Dim frm As Form = Open("frmOpRefer")
        Idle()
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = New Date(2024, 1, 17)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = New Date(2024, 1, 17)
        Ctl(Of Button)(frm, "cmdProcSearch").PerformClick()
        Assert.True(Ctl(Of ListView)(frm, "ListView1").Items.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        ClsLicense.strForTest = "1"
        Try
            Ctl(Of Button)(frm, "Button2").PerformClick()
        Finally
            ClsLicense.strForTest = ""
        End Try
        Assert.Equal(1, Reported(frm).Rows.Count)
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmObservSystem: today's visits kept under observation are listed; with one picked,
    ''' cmdVitalSignAdd opens frmObservVitalsign, whose cmdSave stores the vital signs for that
    ''' visit (m_observ), and the visit's list shows them.
    ''' </summary>
    <Fact>
    Public Sub ObservSystemRecordsVitalSignsOfAnObservedVisit()
        Person("990401", "1100000099401")
        Lookups()
        Dim today As String = Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        Db.Run("DELETE FROM m_service WHERE PID = '990401'")
        Db.Run("DELETE FROM m_observ WHERE PID = '990401'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,TIME_SERV,CHIEFCOMP,PDX,TYPE_SERVICE,STATUS_AF,D_UPDATE) VALUES ('10999','990401','25699900401',@p0,'100000','หอบ','J00','OBSERV','1',@p1)", today, today & "100000")
        Dim frm As Form = Open("frmObservSystem")
        Idle()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Dim visit As ListViewItem = lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "25699900401")
        visit.Selected = True
        Calls(frm, "ListView1_Click")
        WhenOpen("frmObservVitalsign",
                 Sub(dlg)
                     Ctl(Of TextBox)(dlg, "txtBTEMP").Text = "37.8"
                     Ctl(Of TextBox)(dlg, "txtPR").Text = "96"
                     Ctl(Of TextBox)(dlg, "txtSBP").Text = "140"
                     Ctl(Of TextBox)(dlg, "txtPROVIDER").Text = "1099900001"
                     Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                 End Sub)
        Ctl(Of Button)(frm, "cmdVitalSignAdd").PerformClick()

        Assert.Equal("37.8|96|140|1099900001|1", Db.Scalar("SELECT CONCAT_WS('|',TEMP,PR,SBP,PROVIDER,STATUS_AF) FROM m_observ WHERE SEQ = '25699900401' AND PID = '990401'"))
        Assert.Equal(1, Ctl(Of ListView)(frm, "ListView2").Items.Count)
        Assert.True(Faults.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmQueueService: a waiting entry of today picked in the clinic's list is loaded for
    ''' editing; the changed vital sign saved with cmdSave is stored on that entry.
    ''' </summary>
    <Fact>
    Public Sub QueueServiceEditsAWaitingEntry()
        Person("990411", "1100000099411")
        Lookups()
        Queued("25679900000411", "990411")
        Dim frm As Form = Open("frmQueueService")
        Idle()
        Ctl(Of MaskedTextBox)(frm, "txtCLINIC").Text = "00199"
        Press(frm, "txtCLINIC", Keys.Enter)
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Dim entry As ListViewItem = lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "25679900000411")
        entry.Selected = True
        Calls(frm, "ListView1_Click")
        Assert.Equal("110", Ctl(Of TextBox)(frm, "txtSBP").Text)
        Ctl(Of TextBox)(frm, "txtSBP").Text = "150"
        Ctl(Of Button)(frm, "cmdSave").PerformClick()

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("150|เจ็บคอ|0", Db.Scalar("SELECT CONCAT_WS('|',SBP,CHIEFCOMP,STATUS) FROM m_service_queue WHERE SEQ = '25679900000411'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub
    ''' <summary>
    ''' frmQueueService: cmdPrintMoney refuses while no person is on screen; with a waiting entry picked in
    ''' the clinic's list, it hands the slip of that person (PID, CID, the entry's complaint and vital
    ''' signs, the day of the entry) to the report viewer.
    ''' </summary>
    <Fact>
    Public Sub QueueServicePrintsTheSlipOfThePickedEntry()
        Person("990421", "1100000099421")
        Lookups()
        Queued("25679900000421", "990421")
        Dim frm As Form = Open("frmQueueService")
        Idle()
        Ctl(Of Button)(frm, "cmdPrintMoney").PerformClick()
        Assert.Contains("กรุณาเลือกบุคคลก่อน!!!", Dialogs.Shown)

        Ctl(Of MaskedTextBox)(frm, "txtCLINIC").Text = "00199"
        Press(frm, "txtCLINIC", Keys.Enter)
        Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "25679900000421").Selected = True
        Calls(frm, "ListView1_Click")
        Dim slip As DataTable = Nothing
        WhenOpen("frmReportView",
                 Sub(dlg)
                     slip = CType(CType(dlg, frmReportView).ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "cmdPrintMoney").PerformClick()

        Assert.Equal("เลขที่ทั่วไป (HN): 990421                      วันที่รับบริการ: " & Today.ToString("d MMM yyyy", New Globalization.CultureInfo("th-TH")), slip.Rows(0)("FIELD3"))
        Assert.EndsWith("เลขที่บัตรประชาชน: 1100000099421", CStr(slip.Rows(0)("FIELD4")))
        Assert.StartsWith("อาการสำคัญ: เจ็บคอ" & vbNewLine & "น้ำหนัก: 55 Kg", CStr(slip.Rows(0)("FIELD6")))
        Assert.Contains("ความดัน 1: 110/70 mmHg", CStr(slip.Rows(0)("FIELD6")))
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmQueueShow: today's screened entries are listed with their complaint and pressure; with
    ''' optService ticked and the date entered again, only the served entries stay.
    ''' </summary>
    <Fact>
    Public Sub QueueShowListsTodaysEntriesAndTheServedOnes()
        Person("990431", "1100000099431")
        Person("990432", "1100000099432")
        Queued("25679900000431", "990431")
        Queued("25679900000432", "990432")
        Db.Run("UPDATE m_service_queue SET STATUS = '1' WHERE PID = '990432'")
        Dim frm As Form = Open("frmQueueShow")
        Idle()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Dim waiting As ListViewItem = lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(2).Text = "990431")
        Assert.Equal("เจ็บคอ|110/70", waiting.SubItems(6).Text & "|" & waiting.SubItems(8).Text)
        Assert.Contains(lv.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(2).Text = "990432")

        Ctl(Of RadioButton)(frm, "optService").Checked = True
        Press(frm, "txtDATE_SERV", Keys.Enter)
        Dim listed As List(Of String) = lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).ToList()
        Assert.Contains("990432", listed)
        Assert.DoesNotContain("990431", listed)
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    Private Shared Sub LabAppointed(ByVal pid As String, ByVal apdate As String)
        Person(pid, "1100000" & pid)
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99044'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LABFU_CODE,LAB_DESC,LAB_DESC_ENG,UNIT,RESULT_TYPE,LABPRICE,LABCOST,STATUS,CHARGEITEM) VALUES ('T99044','0531102','น้ำตาลในเลือด','FBS','mg/dl','0','40','20','1','07')")
        Db.Run("DELETE FROM n_lab_appoint WHERE PID = @p0", pid)
        Db.Run("INSERT INTO n_lab_appoint (PID,APDATE,LABCODE,SEQ) VALUES (@p0,@p1,'T99044',@p2)", pid, apdate, "2567" & pid)
    End Sub

    ''' <summary>
    ''' frmLabAppoint1: Button2 lists the people with a lab appointment on the day typed; the person
    ''' picked in that list shows the tests booked.
    ''' </summary>
    <Fact>
    Public Sub LabAppoint1ListsTheDaysAppointmentsAndTheirTests()
        LabAppointed("990441", "20240120")
        Dim frm As Form = Open("frmLabAppoint1")
        Idle()
        Ctl(Of MaskedTextBox)(frm, "txtDATE_SERV").Text = New Date(2024, 1, 20).ToString("dd/MM/yyyy", New Globalization.CultureInfo("th-TH"))
        Ctl(Of Button)(frm, "Button2").PerformClick()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Assert.True(lv.Items.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Equal("990441", lv.Items(0).SubItems(1).Text)
        lv.Items(0).Selected = True
        Calls(frm, "ListView1_Click")

        Assert.Equal("น้ำตาลในเลือด (FBS)|40", String.Join("|", Ctl(Of ListView)(frm, "ListView2").Items(0).SubItems(1).Text, Ctl(Of ListView)(frm, "ListView2").Items(0).SubItems(2).Text))
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmLabAppoint1: Button1 hands the day's appointments to the report, one row per person with
    ''' the CID and a tick box line for each test booked.
    ''' </summary>
    <Fact>
    Public Sub LabAppoint1PrintsTheDaysAppointments()
        LabAppointed("990442", "20240122")
        Dim frm As Form = Open("frmLabAppoint1")
        Idle()
        Ctl(Of MaskedTextBox)(frm, "txtDATE_SERV").Text = New Date(2024, 1, 22).ToString("dd/MM/yyyy", New Globalization.CultureInfo("th-TH"))
        ClsLicense.strForTest = "1"
        Try
            Ctl(Of Button)(frm, "Button1").PerformClick()
        Finally
            ClsLicense.strForTest = ""
        End Try

        Dim rows As DataTable = Reported(frm)
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal("1100000990442|[ ] น้ำตาลในเลือด (FBS)", rows.Rows(0)("FIELD4") & "|" & rows.Rows(0)("FIELD6"))
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    Private Shared Function LabQueued(ByVal pid As String) As String
        Person(pid, "1100000" & pid)
        Lookups()
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99045'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,LAB_DESC_ENG,STATUS) VALUES ('T99045','ไขมันในเลือด','Cholesterol','1')")
        Db.Run("DELETE FROM n_labfu_q WHERE PID = @p0", pid)
        Db.Run("INSERT INTO n_labfu_q (HOSPCODE,PID,SEQ,DATE_SERV,LAB_CODE,CODE_ID,FILE_ID,STATUS_AF) VALUES ('10999',@p0,'XXXXX','20240123','T99045','1099900001','1','1')", pid)
        Return Db.Scalar("SELECT ROWID FROM n_labfu_q WHERE PID = @p0", pid)
    End Function

    ''' <summary>
    ''' frmPrintLabLabel: the lab queue is listed; with all ticked (checkLabAll), cmdLableLab hands one
    ''' label per entry to the report: unit, name, age, HN, date and collector.
    ''' </summary>
    <Fact>
    Public Sub PrintLabLabelPrintsTheQueuedLabels()
        Dim rowid As String = LabQueued("990451")
        Dim frm As Form = Open("frmPrintLabLabel")
        Idle()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Assert.Contains(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = rowid AndAlso i.SubItems(6).Text = "ไขมันในเลือด")
        Ctl(Of CheckBox)(frm, "checkLabAll").Checked = True
        Calls(frm, "checkLabAll_Click")
        ClsLicense.strForTest = "1"
        Try
            Ctl(Of Button)(frm, "cmdLableLab").PerformClick()
        Finally
            ClsLicense.strForTest = ""
        End Try

        Dim label As String = Reported(frm).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("FIELD1"))).First(Function(t) t.Contains("สมหมาย"))
        Assert.Contains("HN ", label)
        Assert.Contains("เก็บตัวอย่างโดย นายหมอ ทดลอง", label)
        Assert.True(Faults.Count = 0 AndAlso Dialogs.Shown.Count = 0, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPrintLabLabel: cmdDel takes the ticked entry out of the print queue (FILE_ID 0), and the
    ''' list no longer shows it; cmdDeleteAll, confirmed, empties the queue.
    ''' </summary>
    <Fact>
    Public Sub PrintLabLabelRemovesEntriesFromTheQueue()
        Dim rowid As String = LabQueued("990452")
        Dim other As String = LabQueued("990453")
        Dim frm As Form = Open("frmPrintLabLabel")
        Idle()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = rowid).Checked = True
        Ctl(Of Button)(frm, "cmdDel").PerformClick()
        Assert.Equal("0|1", Db.Scalar("SELECT CONCAT_WS('|',(SELECT FILE_ID FROM n_labfu_q WHERE ROWID = @p0),(SELECT FILE_ID FROM n_labfu_q WHERE ROWID = @p1))", rowid, other))
        Assert.DoesNotContain(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = rowid)

        Ctl(Of Button)(frm, "cmdDeleteAll").PerformClick()
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM n_labfu_q WHERE FILE_ID = '1'"))
        Assert.Equal(0, lv.Items.Count)
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub
    ''' <summary>A stored visit of 24 January 2024 with a principal diagnosis J00 and a drug line, as cmdSave leaves one.</summary>
    Private Shared Sub Visit(ByVal pid As String, ByVal seq As String)
        Person(pid, "1100000" & pid)
        Lookups()
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD = '99046101'")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,USED,INDICATION,CHARGEITEM,UNIT,DRUGPRICE,DRUGCOST,STATUS) VALUES ('99046101','Paracetamol 500','พาราเซตามอล','แก้ไข้','03','01','2','1','1')")
        Db.Run("DELETE FROM m_service WHERE PID = @p0", pid)
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,TIME_SERV,CHIEFCOMP,SERVPLACE,TYPEIN,TYPEOUT,INSTYPE,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM,PDX,PRICE,COST,PAYPRICE,ACTUALPAY,STATUS_AF,D_UPDATE) " &
               "VALUES ('10999',@p0,@p1,'20240124','100000','ไข้ ไอ','1','1','1','9100','38.5','120','80','0','0','90','20','60','165','0','0','J00','6','3','0','0','1','20240124100000')", pid, seq)
        Db.Run("DELETE FROM m_diagnosis_opd WHERE PID = @p0", pid)
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,STATUS_AF) VALUES ('10999',@p0,@p1,'20240124','1','J00','00199','1099900001','20240124100000','1')", pid, seq)
        Db.Run("DELETE FROM m_drug_opd WHERE PID = @p0", pid)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,STATUS_AF,PAYPRICE,CHARGEITEM) VALUES ('10999',@p0,@p1,'20240124','00199','99046101','Paracetamol 500','3','01','2','1','1099900001','20240124100000','1','0','03')", pid, seq)
    End Sub

    ''' <summary>frmServiceDoctor with the patient typed by PID and the stored visit double-clicked in the list of visits.</summary>
    Private Shared Function DoctorOnVisit(ByVal pid As String, ByVal seq As String) As Form
        Dim frm As Form = Open("frmServiceDoctor")
        Idle()
        Ctl(Of TextBox)(frm, "txtPID").Text = pid
        Press(frm, "txtPID", Keys.Enter)
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = seq).Selected = True
        Calls(frm, "ListView1_DoubleClick")
        Return frm
    End Function

    Private Shared Sub Tab(ByVal frm As Form, ByVal page As String)
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, page)
    End Sub

    ''' <summary>Clicks a print button of frmServiceDoctor's summary page and returns the table handed to the report.</summary>
    Private Shared Function Printing(ByVal frm As Form, ByVal button As String) As DataTable
        Tab(frm, "TabPage7")
        ClsLicense.strForTest = "1"
        Try
            Ctl(Of Button)(frm, button).PerformClick()
        Finally
            ClsLicense.strForTest = ""
        End Try
        Return Reported(frm)
    End Function

    ''' <summary>
    ''' frmServiceDoctor: on a stored visit, cmdPrintMoney hands the treatment slip to the report: one
    ''' row per item of the visit (its drug and its lab) with the visit number and the patient.
    ''' </summary>
    <Fact>
    Public Sub DoctorPrintsTheTreatmentSlipOfAStoredVisit()
        Visit("990461", "25699900461")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99049'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,LABPRICE,LABCOST,STATUS,LABTYPE) VALUES ('T99049','ความเข้มข้นเลือด','40','10','1','1')")
        Db.Run("DELETE FROM m_lab WHERE PID = '990461'")
        Db.Run("INSERT INTO m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF) VALUES ('10999','990461','25699900461','20240124','1','38','T99049','40.00','10.00','0.00','07','2')")
        Dim frm As Form = DoctorOnVisit("990461", "25699900461")
        Dim slip As DataTable = Printing(frm, "cmdPrintMoney")

        Assert.True(slip.Rows.Count = 2, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Equal("เลขที่ 25699900461|1. Paracetamol 500|3", String.Join("|", slip.Rows(0)("FIELD2"), slip.Rows(0)("FIELD7"), slip.Rows(0)("FIELD8")))
        Assert.Equal("2. ความเข้มข้นเลือด|40.00", slip.Rows(1)("FIELD7") & "|" & slip.Rows(1)("FIELD10"))
        Assert.EndsWith("เลขที่บัตรประชาชน: 1100000990461", CStr(slip.Rows(0)("FIELD4")))
        Assert.StartsWith("อาการสำคัญ: ไข้ ไอ", CStr(slip.Rows(0)("FIELD6")))
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: Button16 refuses the medical certificate before a visit is loaded; on a
    ''' stored visit it hands one certificate row per diagnosis to the report.
    ''' </summary>
    <Fact>
    Public Sub DoctorPrintsTheMedicalCertificateOfAStoredVisit()
        Visit("990462", "25699900462")
        Dim blank As Form = Open("frmServiceDoctor")
        Idle()
        Ctl(Of TextBox)(blank, "txtPID").Text = "990462"
        Press(blank, "txtPID", Keys.Enter)
        Ctl(Of Button)(blank, "cmdService").PerformClick()
        Tab(blank, "TabPage7")
        Ctl(Of Button)(blank, "Button16").PerformClick()
        Assert.Contains("กรุณาบันทึกข้อมูลการรับบริการก่อน!!!!", Dialogs.Shown)
        blank.Close()

        Dim frm As Form = DoctorOnVisit("990462", "25699900462")
        Dim cert As DataTable = Printing(frm, "Button16")
        Assert.Equal(1, cert.Rows.Count)
        Assert.Equal("ใบรับรองแพทย์", cert.Rows(0)("FIELD5"))
        Assert.Contains("สมหมาย", CStr(cert.Rows(0)("FIELD4")))
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: on a stored visit, Button13 hands the doctor's certificate of the visit's
    ''' diagnoses to the report.
    ''' </summary>
    <Fact>
    Public Sub DoctorPrintsTheDoctorsCertificateOfAStoredVisit()
        Visit("990463", "25699900463")
        Dim frm As Form = DoctorOnVisit("990463", "25699900463")
        Dim cert As DataTable = Printing(frm, "Button13")
        Assert.True(cert.Rows.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Contains("สมหมาย", String.Join("|", cert.Rows(0).ItemArray.Select(Function(v) v.ToString())))
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: cmdPrintDrug refuses once chkAll has unticked the drugs; with the visit's drug ticked it
    ''' hands one label to the report with the drug's Thai name, amount and the patient.
    ''' </summary>
    <Fact>
    Public Sub DoctorPrintsTheDrugLabelsOfAStoredVisit()
        Visit("990464", "25699900464")
        Dim frm As Form = DoctorOnVisit("990464", "25699900464")
        Tab(frm, "TabPage7")
        Ctl(Of CheckBox)(frm, "chkAll").Checked = False
        Calls(frm, "chkAll_Click1")
        Ctl(Of Button)(frm, "cmdPrintDrug").PerformClick()
        Assert.Contains("ยังไม่ได้กำหนดรายการยาที่จะพิมพ์!!!", Dialogs.Shown)

        Ctl(Of ListView)(frm, "ListView4").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "99046101").Checked = True
        Dim labels As DataTable = Printing(frm, "cmdPrintDrug")
        Assert.True(labels.Rows.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Equal("ยา พาราเซตามอล", labels.Rows(0)("FIELD4"))
        Assert.StartsWith("3 ", CStr(labels.Rows(0)("FEILD5")))
        Assert.EndsWith("(990464)", CStr(labels.Rows(0)("FIELD7")))
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: on a stored visit, a lab ticked in frmLabSearch (cmdLabSearch) is ordered at once
    ''' for that visit in m_lab at the lab's price, and the user is told to save the visit again.
    ''' </summary>
    <Fact>
    Public Sub DoctorOrdersALabOnAStoredVisit()
        Visit("990465", "25699900465")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99046'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LABFU_CODE,LAB_DESC,LAB_DESC_ENG,UNIT,RESULT_TYPE,LABPRICE,LABCOST,STATUS,CHARGEITEM,LABTYPE) VALUES ('T99046','0531102','ฮีโมโกลบิน','Hb','g/dl','0','60','30','1','07','1')")
        Db.Run("DELETE FROM m_lab WHERE PID = '990465'")
        Dim frm As Form = DoctorOnVisit("990465", "25699900465")
        WhenOpen("frmLabSearch",
                 Sub(dlg)
                     Ctl(Of ListView)(dlg, "ListView1").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "T99046").Checked = True
                     Ctl(Of Button)(dlg, "cmdRxHx").PerformClick()
                 End Sub)
        Tab(frm, "TabPage6")
        Ctl(Of Button)(frm, "cmdLabSearch").PerformClick()

        Assert.Equal("25699900465|20240124|60|30", Db.Scalar("SELECT CONCAT_WS('|',SEQ,DATE_SERV,PRICE,COST) FROM m_lab WHERE PID = '990465' AND LAB_CODE = 'T99046'"))
        Assert.Contains("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", Dialogs.Shown)
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: the visit's outcome 3 (referred out) opens the referral panel; an unknown
    ''' hospital code is refused and marked, the unit picked in frmHospSearch (cmdHospDeath) is
    ''' taken with its name.
    ''' </summary>
    <Fact>
    Public Sub DoctorReferralTakesOnlyAKnownHospital()
        Person("990466", "1100000990466")
        Lookups()
        Db.Run("DELETE FROM l_hospitals WHERE HOSPCODE IN ('10666','99999')")
        Db.Run("INSERT INTO l_hospitals (HOSPCODE,HOSPNAME,STATUS) VALUES ('10666','โรงพยาบาลทดลอง','1')")
        Dim frm As Form = Open("frmServiceDoctor")
        Idle()
        Ctl(Of TextBox)(frm, "txtPID").Text = "990466"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of Button)(frm, "cmdService").PerformClick()
        Tab(frm, "TabPage7")
        Dim typeout As Control = Ctl(Of Control)(frm, "txtTYPEOUT")
        typeout.Text = "3"
        Press(frm, "txtTYPEOUT", Keys.Enter)
        Assert.True(Ctl(Of Control)(frm, "PanelReferOut").Visible, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))

        Dim hosp As Control = Ctl(Of Control)(frm, "txtREFEROUTHOSP")
        hosp.Text = "99999"
        Press(frm, "txtREFEROUTHOSP", Keys.Enter)
        Assert.Contains("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", Dialogs.Shown)
        Assert.Equal(Color.LightPink, hosp.BackColor)
        WhenOpen("frmHospSearch",
                 Sub(dlg)
                     Dim lv As ListView = Ctl(Of ListView)(dlg, "ListView1")
                     lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "10666").Selected = True
                     Calls(dlg, "ListView1_DoubleClick")
                 End Sub)
        Ctl(Of Button)(frm, "cmdHospDeath").PerformClick()
        Press(frm, "txtREFEROUTHOSP", Keys.Enter)
        Assert.Equal("10666", hosp.Text)
        Assert.Equal("โรงพยาบาลทดลอง", Ctl(Of Label)(frm, "lblREFEROUTHOSP").Text)
        Assert.Equal(SystemColors.Window, hosp.BackColor)
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub
    ''' <summary>
    ''' frmServiceDoctor: on a stored visit, cmdMedCer hands the certificate of treatment to the report,
    ''' one row per diagnosis with the patient and the diagnosis' Thai name.
    ''' </summary>
    <Fact>
    Public Sub DoctorPrintsTheTreatmentCertificateOfAStoredVisit()
        Visit("990468", "25699900468")
        Dim frm As Form = DoctorOnVisit("990468", "25699900468")
        Dim cert As DataTable = Printing(frm, "cmdMedCer")
        Assert.True(cert.Rows.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Equal("   ไข้หวัด", cert.Rows(0)("FIELD7"))
        Assert.Contains("ได้ทำการตรวจรักษา นายสมหมาย", CStr(cert.Rows(0)("FIELD4")))
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: ticking chkREFERIN opens frmRerferIn; a referral saved there marks the visit as
    ''' referred in (type-in 3) and shows editRefer, which reopens it; cancelled, the tick is removed.
    ''' Ticking chkACCIDENT opens frmAccident, and a cancelled one leaves the box unticked.
    ''' </summary>
    <Fact>
    Public Sub DoctorTakesAReferralInThroughItsDialog()
        Person("990469", "1100000990469")
        Lookups()
        Db.Run("DELETE FROM l_hospitals WHERE HOSPCODE = '10666'")
        Db.Run("INSERT INTO l_hospitals (HOSPCODE,HOSPNAME,STATUS) VALUES ('10666','โรงพยาบาลทดลอง','1')")
        Dim frm As Form = Open("frmServiceDoctor")
        Idle()
        Ctl(Of TextBox)(frm, "txtPID").Text = "990469"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of Button)(frm, "cmdService").PerformClick()
        Tab(frm, "TabPage5")
        Dim refer As CheckBox = Ctl(Of CheckBox)(frm, "chkREFERIN")
        WhenOpen("frmRerferIn",
                 Sub(dlg)
                     Ctl(Of Control)(dlg, "txtREFERINHOSP").Text = "10666"
                     Ctl(Of RadioButton)(dlg, "optCAUSEIN1").PerformClick()
                     Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                 End Sub)
        refer.Checked = True
        Calls(frm, "chkREFERIN_Click")
        Assert.True(refer.Checked AndAlso Ctl(Of Button)(frm, "editRefer").Visible, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Equal("3", Ctl(Of Control)(frm, "txtTYPEIN").Text)
        Assert.Equal("10666", sREFERINHOSP)

        WhenOpen("frmRerferIn", Sub(dlg) Ctl(Of Button)(dlg, "cmdCancle").PerformClick())
        Ctl(Of Button)(frm, "editRefer").PerformClick()
        Assert.False(refer.Checked)

        WhenOpen("frmAccident", Sub(dlg) Ctl(Of Button)(dlg, "cmdCancle").PerformClick())
        Dim accident As CheckBox = Ctl(Of CheckBox)(frm, "chkACCIDENT")
        accident.Checked = True
        Calls(frm, "chkACCIDENT_Click")
        Assert.False(accident.Checked)
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor: on a stored visit, cmdLABappoint opens frmLabAppoint on the date typed in
    ''' txtAPDATE; the lab ticked there and saved is booked for the patient on that date under the visit.
    ''' </summary>
    <Fact>
    Public Sub DoctorBooksALabAppointmentForAStoredVisit()
        Visit("990470", "25699900470")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99047'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,LAB_DESC_ENG,LABPRICE,LABCOST,STATUS,LABTYPE) VALUES ('T99047','ไขมันในเลือด','Cholesterol','50','20','1','1')")
        Db.Run("DELETE FROM n_lab_appoint WHERE PID = '990470'")
        Dim frm As Form = DoctorOnVisit("990470", "25699900470")
        Tab(frm, "TabPage7")
        Ctl(Of Control)(frm, "txtAPDATE").Text = New Date(2024, 2, 7).ToString("dd/MM/yyyy", New Globalization.CultureInfo("th-TH"))
        Dim booking As Form = Nothing
        WhenOpen("frmLabAppoint",
                 Sub(dlg)
                     booking = dlg
                     Ctl(Of ListView)(dlg, "ListView1").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "T99047").Checked = True
                     Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "cmdLABappoint").PerformClick()
        booking.Dispose() ' Mono's finalizer fails on this closed dialog (GDI+ InvalidParameter) and ends the run.

        Assert.Equal("20240207|T99047|25699900470", Db.Scalar("SELECT CONCAT_WS('|',APDATE,LABCODE,SEQ) FROM n_lab_appoint WHERE PID = '990470'"))
        Assert.Contains("บันทึกการนัดหมายตรวจ Lab เรียบร้อยแล้ว", Dialogs.Shown)
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub
    ''' <summary>
    ''' frmServiceDoctor: a stored visit lists the labs ordered for it (m_lab, where cmdSave and
    ''' cmdLabSearch put them); the one picked and deleted with cmdLabDel, confirmed, is marked deleted
    ''' (STATUS_AF 8) and leaves the list.
    ''' </summary>
    <Fact>
    Public Sub DoctorCancelsALabOfAStoredVisit()
        Visit("990471", "25699900471")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99048'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,LABPRICE,LABCOST,STATUS,LABTYPE) VALUES ('T99048','ปัสสาวะ','30','10','1','1')")
        Db.Run("DELETE FROM m_lab WHERE PID = '990471'")
        Db.Run("INSERT INTO m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER) VALUES ('10999','990471','25699900471','20240124','1','','20240124100000','admin','T99048','30.00','10.00','0.00','07','2','2024000471')")
        Dim frm As Form = DoctorOnVisit("990471", "25699900471")
        Tab(frm, "TabPage6")
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView9")
        Assert.True(lv.Items.Count = 1, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.Equal("T99048|ปัสสาวะ", lv.Items(0).Text & "|" & lv.Items(0).SubItems(1).Text)
        lv.Items(0).Selected = True
        Calls(frm, "ListView9_Click")
        Ctl(Of Button)(frm, "cmdLabDel").PerformClick()

        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM m_lab WHERE PID = '990471'"))
        Assert.Equal(0, lv.Items.Count)
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub
    ''' <summary>
    ''' frmServiceDoctor2: with a queued patient picked, Button5 opens the patient's lab history
    ''' (frmLabHx), which lists the labs done at earlier visits.
    ''' </summary>
    <Fact>
    Public Sub Doctor2ShowsThePatientsLabHistory()
        Person("990472", "1100000990472")
        Lookups()
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T99050'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,LABPRICE,LABCOST,STATUS,LABTYPE) VALUES ('T99050','น้ำตาลสะสม','150','50','1','1')")
        Db.Run("DELETE FROM m_lab WHERE PID = '990472'")
        Db.Run("INSERT INTO m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,LAB_CODE,PRICE,STATUS_AF) VALUES ('10999','990472','25679900472','20231120','1','6.5','T99050','150','2')")
        Queued("25679900000472", "990472")
        Dim frm As Form = Open("frmServiceDoctor2")
        Idle()
        PickFromQueue(frm, "25679900000472")
        Dim labs As List(Of String) = Nothing
        WhenOpen("frmLabHx",
                 Sub(dlg)
                     labs = Ctl(Of ListView)(dlg, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToList()
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "Button5").PerformClick()

        Assert.True(labs IsNot Nothing AndAlso labs.Contains("น้ำตาลสะสม"), String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmServiceDoctor2: outcome 3 opens the referral panel, and the unit picked in frmHospSearch
    ''' (cmdHospDeath) is taken as the refer-out unit with its name.
    ''' </summary>
    <Fact>
    Public Sub Doctor2TakesTheReferOutUnitFromTheSearch()
        Person("990473", "1100000990473")
        Lookups()
        Db.Run("DELETE FROM l_hospitals WHERE HOSPCODE = '10667'")
        Db.Run("INSERT INTO l_hospitals (HOSPCODE,HOSPNAME,STATUS) VALUES ('10667','โรงพยาบาลปลายทาง','1')")
        Queued("25679900000473", "990473")
        Dim frm As Form = Open("frmServiceDoctor2")
        Idle()
        PickFromQueue(frm, "25679900000473")
        Tab(frm, "TabPage6")
        Ctl(Of Control)(frm, "txtTYPEOUT").Text = "3"
        Press(frm, "txtTYPEOUT", Keys.Enter)
        Assert.True(Ctl(Of Control)(frm, "PanelReferOut").Visible, String.Join(" | ", Dialogs.Shown) & String.Join(" | ", Faults))
        WhenOpen("frmHospSearch",
                 Sub(dlg)
                     Ctl(Of ListView)(dlg, "ListView1").Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "10667").Selected = True
                     Calls(dlg, "ListView1_DoubleClick")
                 End Sub)
        Ctl(Of Button)(frm, "cmdHospDeath").PerformClick()

        Assert.Equal("10667|โรงพยาบาลปลายทาง", Ctl(Of Control)(frm, "txtREFEROUTHOSP").Text & "|" & Ctl(Of Label)(frm, "lblREFEROUTHOSP").Text)
        Assert.True(Faults.Count = 0, String.Join(" | ", Faults))
        frm.Close()
    End Sub
End Class
