Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Jobs of the doctor's visit screens (forms 1 and 2), the screening queue, laboratory and
''' appointment screens, driven through the screens' own code as the main menu opens them.
''' </summary>
Public Class ServicesJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ' An exception in a screen's event handler reaches Application.ThreadException, not the test.
    Private Shared ReadOnly Faults As New List(Of String)
    Private Shared Hooked As Boolean

    Public Sub New()
        Db.Ready()
        If Not Hooked Then AddHandler Application.ThreadException, Sub(s, e) Faults.Add(e.Exception.ToString())
        Hooked = True
        Faults.Clear()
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
End Class
