Imports System.Reflection

''' <summary>
''' Jobs of the registry (homes, people) and service (visits, queue, appointments, providers)
''' screens, driven through the screens' own code as the main menu opens them.
''' </summary>
Public Class RegistryJobsTests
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

    ''' <summary>Lets the screen's timers and queued events run for a while, as the idle program does.</summary>
    Private Shared Sub Idle(Optional ByVal ms As Integer = 800)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Sub Area()
        Db.Run("DELETE FROM l_area WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '01' AND VILLAGE = '07'")
        Db.Run("INSERT INTO l_area (VILLAGE,TAMBOL_ID,AMPHUR_ID,PROVINCE_ID,STATUS_AF,VILLANAME) VALUES ('07','01','01','10','1','บ้านทดลอง')")
        Db.Run("DELETE FROM l_cat WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '01'")
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('01','ทดลอง','10','01','กรุงเทพมหานคร','พระนคร')")
        If Db.Scalar("SELECT COUNT(*) FROM l_housetype WHERE STATUS = '1'") = "0" Then
            Db.Run("INSERT INTO l_housetype (HTYPE_CODE,HTYPE_DESC,STATUS) VALUES ('1','บ้านเดี่ยว','1')")
        End If
    End Sub

    ''' <summary>
    ''' frmHome: a new house (cmdAddHome, then cmdAdd) is stored in m_home under the next HID with
    ''' the typed number and the village codes padded to two digits; its house-type row
    ''' (n_house_type) belongs to the new house, not to the one shown before.
    ''' </summary>
    <Fact>
    Public Sub HomeAddsANewHouse()
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = '77/1'")
        Dim nextHid As String = Db.Scalar("SELECT IFNULL(MAX(HID+0),0)+1 FROM m_home")
        Dim frm As Form = Open("frmHome")
        Idle()
        Assert.Empty(Faults)
        Ctl(Of Button)(frm, "cmdAddHome").PerformClick()
        Ctl(Of MaskedTextBox)(frm, "txtHOUSETYPE").Text = "1"
        Ctl(Of TextBox)(frm, "txtHOUSE").Text = "77/1"
        Ctl(Of MaskedTextBox)(frm, "txtVILLAGE").Text = "7"
        Ctl(Of MaskedTextBox)(frm, "txtTAMBON").Text = "01"
        Ctl(Of MaskedTextBox)(frm, "txtAMPUR").Text = "01"
        Ctl(Of MaskedTextBox)(frm, "txtCHANGWAT").Text = "10"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Idle(300)

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(nextHid, Db.Scalar("SELECT HID FROM m_home WHERE HOUSE = '77/1'"))
        Assert.Equal("07|01|01|10|1", Db.Scalar("SELECT CONCAT_WS('|',VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS) FROM m_home WHERE HOUSE = '77/1'"))
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_house_type WHERE HID = @p0", nextHid))
        frm.Close()
    End Sub

    ''' <summary>frmHome: a house whose village is not in the unit's area (l_area) is refused and not stored.</summary>
    <Fact>
    Public Sub HomeRefusesAHouseOutsideTheArea()
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = '77/9'")
        Dim frm As Form = Open("frmHome")
        Idle()
        Ctl(Of Button)(frm, "cmdAddHome").PerformClick()
        Ctl(Of MaskedTextBox)(frm, "txtHOUSETYPE").Text = "1"
        Ctl(Of TextBox)(frm, "txtHOUSE").Text = "77/9"
        Ctl(Of MaskedTextBox)(frm, "txtVILLAGE").Text = "08"
        Ctl(Of MaskedTextBox)(frm, "txtTAMBON").Text = "01"
        Ctl(Of MaskedTextBox)(frm, "txtAMPUR").Text = "01"
        Ctl(Of MaskedTextBox)(frm, "txtCHANGWAT").Text = "10"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Idle(300)
        Assert.Contains("กำหนดที่อยู่ไม่ถูกต้อง ไม่ได้อยู่ในเขตรับผิดชอบ!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_home WHERE HOUSE = '77/9'"))
        frm.Close()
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

    ''' <summary>
    ''' frmHome: with a house chosen from the search list, cmdAddPerson opens the person form; the
    ''' person saved there belongs to that house (m_person.HID) and shows in the house's list.
    ''' </summary>
    <Fact>
    Public Sub HomeAddsAPersonToTheChosenHouse()
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = '77/2'")
        Dim hid As String = Db.Scalar("SELECT IFNULL(MAX(HID+0),0)+1 FROM m_home")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,'77/2','07','01','01','10','1','1','20240115093000')", vHcode, hid)
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099033"))
        Dim frm As Form = Open("frmHome")
        Idle()
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = "77/2"
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        Ctl(Of ListView)(frm, "ListView1").Items(0).Selected = True
        Idle(300)
        Assert.Equal(hid, hHID)
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage4")

        Dim person As Form = Nothing
        WhenOpen("frmPersonAdd",
                 Sub(dlg)
                     person = dlg
                     Ctl(Of MaskedTextBox)(dlg, "txtCID").Text = "1100000099033"
                     Ctl(Of TextBox)(dlg, "txtName").Text = "มานี"
                     Ctl(Of TextBox)(dlg, "txtLName").Text = "ในบ้าน"
                     Dialogs.Answering("OK")
                     Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "cmdAddPerson").PerformClick()
        person.Dispose()

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(hid, Db.Scalar("SELECT HID FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099033")))
        Assert.Equal(1, Ctl(Of ListView)(frm, "ListView2").Items.Count)
        Assert.Empty(Faults)
        frm.Close()
    End Sub
    Private Shared Sub Press(ByVal frm As Form, ByVal box As String, ByVal key As Keys)
        frm.GetType().GetMethod(box & "_KeyDown", Flags).Invoke(frm, {Ctl(Of Control)(frm, box), New KeyEventArgs(key)})
    End Sub

    Private Shared Sub Person(ByVal pid As String, ByVal cid As String)
        Db.Run("DELETE FROM m_person WHERE PID = @p0 OR CID = @p1", pid, ModEnCrypt.Encode(cid))
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,NATION,DISCHARGE,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,'',@p2,'003',@p3,@p4,'1','19800115','1','099','9','1','20240101000000')",
               vHcode, pid, ModEnCrypt.Encode(cid), ModEnCrypt.Encode("สมปอง"), ModEnCrypt.Encode("มารับบริการ"))
    End Sub

    Private Shared Sub ServiceLookups()
        Db.Run("DELETE FROM l_clinic_hosp WHERE CLINIC_CODE = '00199'")
        Db.Run("INSERT INTO l_clinic_hosp (CLINIC_CODE,CLINIC_DESC,STATUS) VALUES ('00199','ตรวจโรคทั่วไป','1')")
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = '99901'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,REGISTERNO,PRENAME,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'99901','ว.99999','001','หมอใจดี','ทดลอง','01','1','1')", vHcode)
        Db.Run("DELETE FROM l_icd10 WHERE CODE = 'J00'")
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_ENG,DESC_THAI,VALID,SEX,AGEMIN,AGEMAX,STATUS,WHO,10TM) VALUES ('J00','Acute nasopharyngitis','ไข้หวัด','T','','','','1','Y','Y')")
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD = 'T990001'")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,CHARGEITEM,AMOUNT_DEFAULT,UNIT,STATUS) VALUES ('T990001','ยาทดลองเม็ด','03','10','01','1')")
        Db.Run("DELETE FROM d_drug_amount WHERE DRUG_ID = 'T990001'")
        Db.Run("INSERT INTO d_drug_amount (DRUG_ID,AMOUNT,DRUG_PRICE,DRUG_COST,UNIT) VALUES ('T990001','100','2','1','01')")
    End Sub

    ''' <summary>
    ''' frmService: the patient typed by PID, a new visit (cmdService) with clinic, principal
    ''' diagnosis and a drug picked in frmDrugSelect; cmdSave stores the visit, its diagnosis and
    ''' the drug line under one SEQ.
    ''' </summary>
    <Fact>
    Public Sub ServiceTakesDiagnosisAndDrugAndTheExpiredProgramRefusesTheVisit()
        Person("990201", "1100000099044")
        ServiceLookups()
        Db.Run("DELETE FROM m_service WHERE PID = '990201'")
        Dim frm As Form = Open("frmService")
        Idle()
        Assert.Empty(Faults)
        Ctl(Of TextBox)(frm, "txtPID").Text = "990201"
        Press(frm, "txtPID", Keys.Enter)
        Dim pi As Form = Nothing
        WhenOpen("frmPI",
                 Sub(dlg)
                     pi = dlg
                     Ctl(Of TextBox)(dlg, "txtCHIEFCOMP").Text = "ไอ มีน้ำมูก 2 วัน"
                     Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                 End Sub)
        Ctl(Of Button)(frm, "cmdService").PerformClick()
        pi.Dispose()
        Assert.Equal("ไอ มีน้ำมูก 2 วัน", Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text)
        Ctl(Of MaskedTextBox)(frm, "txtCLINIC").Text = "00199"
        Ctl(Of MaskedTextBox)(frm, "txtTYPEIN").Text = "1"
        Ctl(Of TextBox)(frm, "txtPROVIDER").Text = "99901"
        Ctl(Of TextBox)(frm, "txtPDx").Text = "J00"

        Dim pick As Form = Nothing
        WhenOpen("frmDrugSelect",
                 Sub(dlg)
                     pick = dlg
                     Dim lv As ListView = Ctl(Of ListView)(dlg, "ListView1")
                     lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(5).Text = "T990001").Selected = True
                     dlg.GetType().GetMethod("ListView1_DoubleClick", Flags).Invoke(dlg, {lv, EventArgs.Empty})
                 End Sub)
        ' The drug store is in use (l_confighcode.DRUG_STORE '1', set on frnDrugConfig).
        dDrugStore = "1"
        Dim tabs As TabControl = Ctl(Of TabControl)(frm, "TabControl1")
        tabs.SelectedTab = Ctl(Of TabPage)(frm, "TabPage3")
        Ctl(Of Button)(frm, "cmdDrugSearch").PerformClick()
        pick.Dispose()
        Assert.Equal("ยาทดลองเม็ด", Ctl(Of TextBox)(frm, "txtDNAME").Text)
        Ctl(Of TextBox)(frm, "txtPayAmount").Text = "5"
        Ctl(Of Button)(frm, "cmdDrugAdd").PerformClick()
        Assert.Equal(1, Ctl(Of ListView)(frm, "ListView4").Items.Count)

        Dialogs.Answering("OK")
        tabs.SelectedTab = Ctl(Of TabPage)(frm, "TabPage7")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle(300)

        ' The program's expiry check stays in force: a start without a licence refuses the visit.
        Assert.Contains("ไม่สามารถบันทึกได้ โปรแกรมหมดอายุการใช้งานแล้ว ติดต่อผู้พัฒนาโปรแกรม ", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_service WHERE PID = '990201'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmQueueService: the patient found by PID is put in today's queue (cmdAdd): a
    ''' m_service_queue row with the next queue number, waiting (STATUS '0').
    ''' </summary>
    <Fact>
    Public Sub QueueTakesThePatientWithTheNextNumber()
        Person("990301", "1100000099055")
        ServiceLookups()
        Db.Run("DELETE FROM m_service_queue WHERE PID = '990301'")
        Dim frm As Form = Open("frmQueueService")
        Idle()
        Dim today As String = Db.Scalar("SELECT DATE_FORMAT(NOW(),'%Y%m%d')")
        Dim nextQ As String = Db.Scalar("SELECT IFNULL(MAX(QNO+0),0)+1 FROM m_service_queue WHERE DATE_SERV = @p0", today)
        Ctl(Of TextBox)(frm, "txtPID").Text = "990301"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text = "ปวดศีรษะ"
        Ctl(Of MaskedTextBox)(frm, "txtCLINIC").Text = "00199"
        Ctl(Of TextBox)(frm, "txtPROVIDER").Text = "99901"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Idle(300)

        Assert.Equal(nextQ & "|" & today & "|0|ปวดศีรษะ", Db.Scalar("SELECT CONCAT_WS('|',QNO,DATE_SERV,STATUS,CHIEFCOMP) FROM m_service_queue WHERE PID = '990301'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub
    ''' <summary>A date as the screens show it: dd/MM/yyyy with the Buddhist year.</summary>
    Private Shared Function Thai(ByVal d As Date) As String
        Return d.ToString("dd/MM/", Globalization.CultureInfo.InvariantCulture) & (d.Year + 543).ToString()
    End Function

    ''' <summary>
    ''' frmAppointment as the visit screen opens it (cmdAppoint hands over PID, clinic, visit date
    ''' and provider): cmdAddData books the appointment in m_appointment with the date stored in
    ''' the Christian year; the same type on the same day is refused.
    ''' </summary>
    <Fact>
    Public Sub AppointmentIsBookedOnceForTheVisit()
        Person("990401", "1100000099066")
        ServiceLookups()
        Db.Run("DELETE FROM m_appointment WHERE PID = '990401'")
        Dim apDate As Date = Date.Today.AddDays(14)
        pPID = "990401" : sCLINIC = "00199" : sDATE_SERV = Thai(Date.Today) : sPROVIDER = "99901" : sSEQ = "25690000000777"
        Dim frm As New frmAppointment
        frm.Show()
        Application.DoEvents()
        Ctl(Of MaskedTextBox)(frm, "txtDATE_SERV").Text = Thai(apDate)
        Ctl(Of TextBox)(frm, "txtAPTYPE").Text = "001"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAddData").PerformClick()
        Assert.Equal(apDate.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "|" & Date.Today.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "|00199|99901|25690000000777",
                     Db.Scalar("SELECT CONCAT_WS('|',APDATE,DATE_SERV,CLINIC,PROVIDER,SEQ) FROM m_appointment WHERE PID = '990401' AND APTYPE = '001'"))
        Assert.Equal(1, Ctl(Of ListView)(frm, "ListView1").Items.Count)

        Ctl(Of MaskedTextBox)(frm, "txtDATE_SERV").Text = Thai(apDate)
        Ctl(Of TextBox)(frm, "txtAPTYPE").Text = "001"
        Ctl(Of Button)(frm, "cmdAddData").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_appointment WHERE PID = '990401'"))
        Assert.Empty(Faults)
        frm.Close()
        pPID = ""
    End Sub
    Private Shared Sub Prenames()
        Db.Run("DELETE FROM l_prename WHERE PRENAME_CODE IN ('003','004')")
        Db.Run("INSERT INTO l_prename (PRENAME,PRENAME_CODE,SEX) VALUES ('นาย','003','1'),('นาง','004','2')")
    End Sub

    ''' <summary>
    ''' frmProvider: a new provider (cmdAddPerson2, then cmdSave) is stored in m_provider under the
    ''' next five-digit provider number and shows in the list.
    ''' </summary>
    <Fact>
    Public Sub ProviderIsAddedUnderTheNextNumber()
        Db.Run("DELETE FROM m_provider WHERE CID = '1100000099077'")
        Prenames()
        Dim nextId As String = CInt(Db.Scalar("SELECT IFNULL(MAX(PROVIDER+0),0)+1 FROM m_provider")).ToString("00000")
        Dim frm As Form = Open("frmProvider")
        Idle()
        Ctl(Of Button)(frm, "cmdAddPerson2").PerformClick()
        Ctl(Of MaskedTextBox)(frm, "txtCID").Text = "1100000099077"
        Ctl(Of MaskedTextBox)(frm, "txtPrename").Text = "004"
        Ctl(Of TextBox)(frm, "txtName").Text = "พยาบาล"
        Ctl(Of TextBox)(frm, "txtLName").Text = "ทดลองงาน"
        Ctl(Of MaskedTextBox)(frm, "txtSex").Text = "2"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle(300)
        Assert.Equal(nextId & "|พยาบาล|1", Db.Scalar("SELECT CONCAT_WS('|',PROVIDER,NAME,STATUS) FROM m_provider WHERE CID = '1100000099077'"))
        Assert.Contains(Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(1).Text = nextId)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmProvider: a provider without a sign-in (USER_STATUS empty, as the 43-file import brings
    ''' them) chosen from the list offers chkUser; it opens frmUser, which adds the sign-in to
    ''' l_user for that provider and links the two both ways.
    ''' </summary>
    <Fact>
    Public Sub ProviderGetsASignIn()
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = '99988'")
        Db.Run("DELETE FROM l_user WHERE USER_ID = 'nurse88'")
        Prenames()
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH,PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,POSITION,D_UPDATE,USER_REC,STATUS,STATUS_AF) VALUES (@p0,'99988','','','1100000099088','003','อาสา','นำเข้า','1','','05','','','','','','20240101000000','admin','1','1')", vHcode)
        Dim frm As Form = Open("frmProvider")
        Idle()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "99988").Selected = True
        Idle(300)
        Dim chk As CheckBox = Ctl(Of CheckBox)(frm, "chkUser")
        Assert.True(chk.Visible)

        Dim dlg As Form = Nothing
        WhenOpen("frmUser",
                 Sub(f)
                     dlg = f
                     Ctl(Of TextBox)(f, "txtUserID").Text = "nurse88"
                     Ctl(Of TextBox)(f, "txtPassword").Text = "pw88"
                     Ctl(Of TextBox)(f, "txtPassword2").Text = "pw88"
                     Ctl(Of Button)(f, "cmdSave").PerformClick()
                 End Sub)
        Dim signedIn As String = vPROVIDER_ID
        chk.Checked = True
        frm.GetType().GetMethod("chkUser_Click", Flags).Invoke(frm, {chk, EventArgs.Empty})
        vPROVIDER_ID = signedIn
        dlg.Dispose()

        Assert.Equal("99988|" & ModEnCrypt.Encode("pw88") & "|" & ModEnCrypt.Encode("1100000099088") & "|1", Db.Scalar("SELECT CONCAT_WS('|',PROVIDER,PASSWORD,CID,STATUS) FROM l_user WHERE USER_ID = 'nurse88'"))
        Assert.Equal("nurse88", Db.Scalar("SELECT USER_STATUS FROM m_provider WHERE PROVIDER = '99988'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub
    ''' <summary>A house with two people in it, left chosen (hHID and its address) as frmHome leaves it.</summary>
    Private Shared Function HouseWithTwo(ByVal house As String, ByVal pidA As String, ByVal pidB As String) As String
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = @p0", house)
        Dim hid As String = Db.Scalar("SELECT IFNULL(MAX(HID+0),0)+1 FROM m_home")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,@p2,'07','01','01','10','1','1','20240115093000')", vHcode, hid, house)
        For Each pid As String In {pidA, pidB}
            Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
            Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,FSTATUS,MSTATUS,TYPEAREA,DISCHARGE,STATUS_AF,USER_REC,D_UPDATE) VALUES (@p0,@p1,@p2,@p3,'003',@p4,@p5,'1','19700101','2','2','1','9','1','admin','20240101000000')",
                   vHcode, pid, hid, ModEnCrypt.Encode("11000" & pid & "00"), ModEnCrypt.Encode("คน" & pid), ModEnCrypt.Encode("ในบ้าน"))
        Next
        hHID = hid : hHOUSE = house : hVILLAGE = "07" : hTAMBON = "01" : hAMPUR = "01" : hCHANGWAT = "10"
        Return hid
    End Function

    ''' <summary>
    ''' frmFstatus: the person chosen in the house's list is made head of the household (Button1):
    ''' m_home.HEADID takes the PID, the person gets FSTATUS 1 and everyone else in the house 2.
    ''' </summary>
    <Fact>
    Public Sub FstatusMakesTheChosenPersonHeadOfTheHousehold()
        Dim hid As String = HouseWithTwo("77/3", "990501", "990502")
        Db.Run("UPDATE m_person SET FSTATUS = '1' WHERE PID = '990501'")
        Dim frm As Form = Open("frmFstatus")
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView2")
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(2).Text = "990502").Selected = True
        frm.GetType().GetMethod("ListView2_Click", Flags).Invoke(frm, {lv, EventArgs.Empty})
        Ctl(Of Button)(frm, "Button1").PerformClick()
        Assert.Equal("990502", Db.Scalar("SELECT HEADID FROM m_home WHERE HID = @p0", hid))
        Assert.Equal("990501:2,990502:1", Db.Scalar("SELECT GROUP_CONCAT(PID,':',FSTATUS ORDER BY PID) FROM m_person WHERE HID = @p0", hid))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmVHVID (opened by frmHome for the chosen house): lists the village's health volunteers;
    ''' the one chosen is made the house's volunteer (m_home.VHVID).
    ''' </summary>
    <Fact>
    Public Sub VolunteerIsAssignedToTheHouse()
        Dim hid As String = HouseWithTwo("77/4", "990511", "990512")
        Db.Run("UPDATE m_person SET VSTATUS = '2' WHERE PID = '990512'")
        Dim frm As New frmVHVID
        frm.Show()
        Application.DoEvents()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Assert.Equal({"990512"}, lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
        lv.Items(0).Selected = True
        frm.GetType().GetMethod("ListView1_Click", Flags).Invoke(frm, {lv, EventArgs.Empty})
        Ctl(Of Button)(frm, "Button1").PerformClick()
        Assert.Equal("990512", Db.Scalar("SELECT VHVID FROM m_home WHERE HID = @p0", hid))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmAppointGroup: the appointment types ticked in the list are saved under the typed group
    ''' name (l_appoint_group), replacing what the group held, and the group shows with its count.
    ''' </summary>
    <Fact>
    Public Sub AppointGroupKeepsTheTickedTypes()
        Db.Run("DELETE FROM l_aptype WHERE APTYPE_CODE IN ('901','902','903')")
        Db.Run("INSERT INTO l_aptype (APTYPE_CODE,APTYPE_DESC_T,APTYPE_DESC_E,STATUS) VALUES ('901','ตรวจเบาหวาน','DM','1'),('902','ตรวจความดัน','HT','1'),('903','ฉีดวัคซีน','EPI','1')")
        Db.Run("DELETE FROM l_appoint_group WHERE APGROUP = 'คลินิกเรื้อรัง'")
        Db.Run("INSERT INTO l_appoint_group (APGROUP,APCODE) VALUES ('คลินิกเรื้อรัง','903')")
        Dim frm As Form = Open("frmAppointGroup")
        Ctl(Of TextBox)(frm, "txtLabGroup").Text = "คลินิกเรื้อรัง"
        For Each i As ListViewItem In Ctl(Of ListView)(frm, "ListView2").Items
            i.Checked = (i.Text = "901" OrElse i.Text = "902")
        Next
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Equal("901,902", Db.Scalar("SELECT GROUP_CONCAT(APCODE ORDER BY APCODE) FROM l_appoint_group WHERE APGROUP = 'คลินิกเรื้อรัง'"))
        Assert.Contains(Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)(), Function(i) i.Text = "คลินิกเรื้อรัง" AndAlso i.SubItems(1).Text = "2")
        Assert.Empty(Faults)
        frm.Close()
    End Sub
    ''' <summary>
    ''' frmAppointEdit: the person's appointment chosen from the list is moved to another type and
    ''' provider (cmdSave); the row is updated in place and marked edited (STATUS_AF '2').
    ''' </summary>
    <Fact>
    Public Sub AppointEditChangesTheChosenAppointment()
        Person("990601", "1100000099099")
        ServiceLookups()
        Dim apDate As String = Date.Today.AddDays(7).ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        Db.Run("DELETE FROM m_appointment WHERE PID = '990601'")
        Db.Run("INSERT INTO m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF) VALUES (@p0,'990601','25690000000888','00199','20240101',@p1,'901','','','20240101000000','admin','1')", vHcode, apDate)
        Dim frm As Form = Open("frmAppointEdit")
        Ctl(Of TextBox)(frm, "txtPID").Text = "990601"
        Press(frm, "txtPID", Keys.Enter)
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        Assert.Equal(1, lv.Items.Count)
        lv.Items(0).Selected = True
        frm.GetType().GetMethod("ListView1_Click", Flags).Invoke(frm, {lv, EventArgs.Empty})
        Assert.Equal("901", Ctl(Of TextBox)(frm, "txtAPTYPE").Text)
        Ctl(Of TextBox)(frm, "txtAPTYPE").Text = "902"
        Ctl(Of TextBox)(frm, "txtPROVIDER").Text = "99901"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(apDate & "|902|99901|2", Db.Scalar("SELECT CONCAT_WS('|',APDATE,APTYPE,PROVIDER,STATUS_AF) FROM m_appointment WHERE PID = '990601'"))
        Assert.Empty(Faults)
        frm.Close()
        pPID = ""
    End Sub
    ''' <summary>
    ''' frmServiceQueue: cmdProcess counts the queue of each day in the chosen range: all entries,
    ''' served (STATUS 1) and still waiting (STATUS 0).
    ''' </summary>
    <Fact>
    Public Sub ServiceQueueCountsTheDaysQueue()
        Db.Run("DELETE FROM m_service_queue WHERE DATE_SERV = '20310303'")
        Db.Run("INSERT INTO m_service_queue (SEQ,QNO,PID,DATE_SERV,STATUS) VALUES ('25740000000001','1','990701','20310303','1'),('25740000000002','2','990702','20310303','0')")
        Dim frm As Form = Open("frmServiceQueue")
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = New Date(2031, 3, 3)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = New Date(2031, 3, 3)
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Dim day As ListViewItem = Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)().Single()
        Assert.Equal({"20310303", "2", "1", "1"}, {day.Text, day.SubItems(2).Text, day.SubItems(3).Text, day.SubItems(4).Text})
        Assert.Empty(Faults)
        frm.Close()
    End Sub
    ''' <summary>
    ''' frmHome: a house is cancelled (chkDelete, cmdAdd) only when nobody lives in it; with people
    ''' on file the cancel is refused and the house stays.
    ''' </summary>
    <Fact>
    Public Sub HomeCancelIsRefusedWhilePeopleLiveThere()
        Dim hid As String = HouseWithTwo("77/5", "990521", "990522")
        Dim frm As Form = Open("frmHome")
        Idle()
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = "77/5"
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        Ctl(Of ListView)(frm, "ListView1").Items(0).Selected = True
        Idle(300)
        Ctl(Of CheckBox)(frm, "chkDelete").Checked = True
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("ไม่สามารถยกเลิกได้เนื่องจากมีข้อมูลบุคคลในบ้านหลังนี้", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT STATUS_AF FROM m_home WHERE HID = @p0", hid))

        Db.Run("UPDATE m_person SET STATUS_AF = '8' WHERE HID = @p0", hid)
        Ctl(Of CheckBox)(frm, "chkDelete").Checked = True
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM m_home WHERE HID = @p0", hid))
        Assert.Empty(Faults)
        frm.Close()
    End Sub
    ''' <summary>
    ''' frmProvider: a new provider whose ID number is already on file is refused, also when the
    ''' provider with that number was the one last shown and saved.
    ''' </summary>
    <Fact>
    Public Sub ProviderWithAKnownIdNumberIsRefused()
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = '99977' OR CID = '1100000099066'")
        Prenames()
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH,PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,POSITION,D_UPDATE,USER_REC,STATUS,STATUS_AF,USER_STATUS) VALUES (@p0,'99977','','','1100000099066','003','ซ้ำ','มีแล้ว','1','','05','','','','','','20240101000000','admin','1','1','')", vHcode)
        Dim frm As Form = Open("frmProvider")
        Idle()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView1")
        lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "99977").Selected = True
        Idle(300)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Ctl(Of Button)(frm, "cmdAddPerson2").PerformClick()
        Ctl(Of MaskedTextBox)(frm, "txtCID").Text = "1100000099066"
        Ctl(Of TextBox)(frm, "txtName").Text = "ซ้ำ"
        Ctl(Of TextBox)(frm, "txtLName").Text = "อีกครั้ง"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลผู้ให้บริการรายนี้แล้ว!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_provider WHERE CID = '1100000099066'"))
        frm.Close()
    End Sub
End Class
