Imports System.Reflection

''' <summary>
''' Jobs of the registry (homes, people) and service (visits, queue, appointments, providers)
''' screens, driven through the screens' own code as the main menu opens them.
''' </summary>
Public Class RegistryJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    Friend Shared Function Open(ByVal name As String) As Form
        Dim frm As Form = CType(Activator.CreateInstance(GetType(frmLogin).Assembly.GetType("FenvaTro." & name)), Form)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Friend Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.GetType().GetProperty(name, Flags).GetValue(frm), T)
    End Function

    ''' <summary>Lets the screen's timers and queued events run for a while, as the idle program does.</summary>
    Friend Shared Sub Idle(Optional ByVal ms As Integer = 800)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Friend Shared Sub Area()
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
    Friend Shared Sub WhenOpen(ByVal name As String, ByVal act As Action(Of Form))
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

    ''' <summary>A house of the unit's area, as frmHome stores it; returns its HID.</summary>
    Private Shared Function House(ByVal houseNo As String) As String
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = @p0", houseNo)
        Dim hid As String = Db.Scalar("SELECT IFNULL(MAX(HID+0),0)+1 FROM m_home")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,@p2,'07','01','01','10','1','1','20240115093000')", vHcode, hid, houseNo)
        Return hid
    End Function

    ''' <summary>Selects the rows of a screen's list that pick takes, then runs the list's click (or other) handler.</summary>
    Private Shared Sub Click(ByVal frm As Form, ByVal list As String, ByVal pick As Func(Of ListViewItem, Boolean), Optional ByVal handler As String = "_Click")
        Dim lv As ListView = Ctl(Of ListView)(frm, list)
        For Each i As ListViewItem In lv.Items
            i.Selected = pick(i)
        Next
        frm.GetType().GetMethod(list & handler, Flags).Invoke(frm, {lv, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' frmHomeType: a house found by number and chosen gets its type (cmdDiagAdd) in n_house_type
    ''' under the combo's code and shows in the typed list; a second type for it is refused.
    ''' </summary>
    <Fact>
    Public Sub HomeTypeIsGivenOnceToTheChosenHouse()
        Dim hid As String = House("77/6")
        Db.Run("DELETE FROM n_house_type WHERE HID = @p0", hid)
        Dim frm As Form = Open("frmHomeType")
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = "77/6"
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        Click(frm, "ListView1", Function(i) i.Text = hid)
        Assert.StartsWith("บ้านเลขที่ 77/6 หมู่ที่ 7 ต.ทดลอง", Ctl(Of TextBox)(frm, "TextBox1").Text)
        Ctl(Of ComboBox)(frm, "cboHTYPE").SelectedIndex = 2
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdDiagAdd").PerformClick()
        Assert.Equal("2", Db.Scalar("SELECT GROUP_CONCAT(HTYPE) FROM n_house_type WHERE HID = @p0", hid))
        Assert.Contains(Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)(), Function(i) i.Text = hid AndAlso i.SubItems(1).Text = "โรงเรียน")

        Ctl(Of ComboBox)(frm, "cboHTYPE").SelectedIndex = 1
        Ctl(Of Button)(frm, "cmdDiagAdd").PerformClick()
        Assert.Contains("มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้อีก!!!!", Dialogs.Shown)
        Assert.Equal("2", Db.Scalar("SELECT GROUP_CONCAT(HTYPE) FROM n_house_type WHERE HID = @p0", hid))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmHomeType: a double click on a typed house, confirmed, removes its type.</summary>
    <Fact>
    Public Sub HomeTypeIsRemovedOnConfirmation()
        Dim hid As String = House("77/7")
        Db.Run("DELETE FROM n_house_type WHERE HID = @p0", hid)
        Db.Run("INSERT INTO n_house_type (HID,HTYPE) VALUES (@p0,'1')", hid)
        Dim frm As Form = Open("frmHomeType")
        Dialogs.Answering("Yes")
        Click(frm, "ListView2", Function(i) i.Text = hid, "_DoubleClick")
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM n_house_type WHERE HID = @p0", hid))
        Assert.DoesNotContain(Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)(), Function(i) i.Text = hid)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonDup: a record flagged as a duplicate (PE99999) is chosen, the record to keep is
    ''' picked among those with its ID number and cmdUpdate moves the duplicate's visits to the
    ''' kept PID; the duplicate is cancelled (STATUS_AF 8) and the kept one marked edited (2).
    ''' </summary>
    <Fact>
    Public Sub PersonDupMergesIntoTheKeptRecord()
        Person("991201", "1100000099111")
        Db.Run("DELETE FROM m_person WHERE PID = '991202'")
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF,CODE_ID,HN) VALUES (@p0,'991202','',@p1,'003',@p2,@p3,'1','19800115','1','9','0','PE99999','DUP991202')",
               vHcode, ModEnCrypt.Encode("1100000099111"), ModEnCrypt.Encode("สมปอง"), ModEnCrypt.Encode("มารับบริการ"))
        Db.Run("DELETE FROM m_service WHERE SEQ = '25690000991202'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,STATUS_AF) VALUES (@p0,'991202','25690000991202','20240201','1')", vHcode)
        Dim frm As Form = Open("frmPersonDup")
        Idle()
        Click(frm, "ListView1", Function(i) i.SubItems(1).Text = "991202")
        Assert.Equal({"991201", "991202"}, Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).OrderBy(Function(x) x).ToArray())
        Click(frm, "ListView2", Function(i) i.SubItems(1).Text = "991201")
        Dialogs.Answering("Yes")
        Ctl(Of Button)(frm, "cmdUpdate").PerformClick()
        Assert.Equal("991201", Db.Scalar("SELECT PID FROM m_service WHERE SEQ = '25690000991202'"))
        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM m_person WHERE HN = 'DUP991202'"))
        Assert.Equal("2", Db.Scalar("SELECT GROUP_CONCAT(STATUS_AF) FROM m_person WHERE PID = '991201' AND STATUS_AF <> '8'"))
        Assert.DoesNotContain(Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(1).Text = "991202")
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonNameDup: a name shared by two people is listed with its count; choosing it lists
    ''' both people.
    ''' </summary>
    <Fact>
    Public Sub PersonNameDupListsThePeopleOfASharedName()
        For Each pid As String In {"991301", "991302"}
            Person(pid, "11000" & pid & "01")
            Db.Run("UPDATE m_person SET NAME = @p0, LNAME = @p1 WHERE PID = @p2", ModEnCrypt.Encode("ชื่อซ้ำ"), ModEnCrypt.Encode("นามสกุลซ้ำ"), pid)
        Next
        Dim frm As Form = Open("frmPersonNameDup")
        Idle()
        Dim row As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "ชื่อซ้ำ นามสกุลซ้ำ")
        Assert.Equal("2", row.SubItems(2).Text)
        Click(frm, "ListView1", Function(i) i Is row)
        Assert.Equal({"991301", "991302"}, Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).OrderBy(Function(x) x).ToArray())
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>Runs print and returns the table it hands to the report viewer it opens, which is then closed.</summary>
    Private Shared Function Printed(ByVal print As Action) As DataTable
        Dim rows As DataTable = Nothing
        WhenOpen("frmReportView", Sub(v)
                                      rows = CType(CType(v, frmReportView).ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                                      v.Close()
                                  End Sub)
        print()
        Return rows
    End Function

    ''' <summary>
    ''' frmPersonOccupa: cmdProcess counts the people of each occupation; choosing one lists its
    ''' people, and cmdPrint hands the counts to the report.
    ''' </summary>
    <Fact>
    Public Sub PersonOccupaCountsPeopleByOccupation()
        Db.Run("DELETE FROM l_occupation WHERE OCCUPATION_CODE = 'T91'")
        Db.Run("INSERT INTO l_occupation (OCCUPATION_CODE,OCCUPATION_DESC) VALUES ('T91','นักทดสอบ')")
        For Each pid As String In {"991401", "991402"}
            Person(pid, "11000" & pid & "01")
            Db.Run("UPDATE m_person SET OCCUPATION_NEW = 'T91' WHERE PID = @p0", pid)
        Next
        Dim frm As Form = Open("frmPersonOccupa")
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Dim row As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "T91")
        Assert.Equal({"นักทดสอบ", "2"}, {row.SubItems(1).Text, row.SubItems(2).Text})
        Click(frm, "ListView1", Function(i) i Is row)
        Assert.Equal({"991401", "991402"}, Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).OrderBy(Function(x) x).ToArray())

        Dim rows As DataTable = Printed(Sub() Ctl(Of Button)(frm, "cmdPrint").PerformClick())
        Assert.Contains(rows.Rows.Cast(Of DataRow)(), Function(r) r("FIELD3").ToString = "T91" AndAlso r("FIELD5").ToString = "2")
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonOut: people outside the area (TYPEAREA 4) with no visit within the chosen years are
    ''' listed (Button2), also when narrowed to a province; those ticked are discharged (Button1)
    ''' as moved away, dated today.
    ''' </summary>
    <Fact>
    Public Sub PersonOutDischargesThoseWithoutVisits()
        Area()
        For Each pid As String In {"991501", "991502"}
            Person(pid, "11000" & pid & "01")
            Db.Run("UPDATE m_person SET TYPEAREA = '4' WHERE PID = @p0", pid)
            Db.Run("DELETE FROM m_address WHERE PID = @p0", pid)
            Db.Run("INSERT INTO m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSENO,VILLAGE,TAMBON,AMPUR,CHANGWAT) VALUES (@p0,@p1,'1','5','07','01','01','10')", vHcode, pid)
        Next
        Dim yesterday As String = Date.Today.AddDays(-1).ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        Db.Run("DELETE FROM m_service WHERE PID IN ('991501','991502')")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,STATUS_AF) VALUES (@p0,'991502','25690000991502',@p1,'1')", vHcode, yesterday)
        Dim frm As Form = Open("frmPersonOut")
        Ctl(Of Button)(frm, "Button2").PerformClick()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView2")
        Assert.Contains(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "991501")
        Assert.DoesNotContain(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "991502")

        Dim cbo As ComboBox = Ctl(Of ComboBox)(frm, "cboCHANGWAT")
        cbo.SelectedValue = "10"
        frm.GetType().GetMethod("cboCHANGWat_SelectionChangeCommitted", Flags).Invoke(frm, {cbo, EventArgs.Empty})
        Assert.Contains(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "991501")
        Assert.DoesNotContain(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "991502")

        For Each i As ListViewItem In lv.Items
            i.Checked = (i.Text = "991501")
        Next
        Ctl(Of Button)(frm, "Button1").PerformClick()
        Assert.Equal("2|" & Date.Today.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture), Db.Scalar("SELECT CONCAT_WS('|',DISCHARGE,DDISCHARGE) FROM m_person WHERE PID = '991501'"))
        Assert.Equal("9", Db.Scalar("SELECT DISCHARGE FROM m_person WHERE PID = '991502'"))
        Assert.DoesNotContain(lv.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "991501")
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonService: the person typed by PID; cmdProcess (all dates) hands each visit, with
    ''' its complaint and diagnosis, to the screen's report.
    ''' </summary>
    <Fact>
    Public Sub PersonServiceReportsThePersonsVisits()
        Person("991601", "1100000099161")
        ServiceLookups()
        Db.Run("DELETE FROM m_service WHERE PID = '991601'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,CHIEFCOMP,PDX,INSTYPE,MAIN,STATUS_AF) VALUES (@p0,'991601','25690000991601','20240201','ไอ เจ็บคอ','J00','0100','10666','1')", vHcode)
        Db.Run("DELETE FROM m_diagnosis_opd WHERE SEQ = '25690000991601'")
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,PROVIDER,STATUS_AF) VALUES (@p0,'991601','25690000991601','20240201','1','J00','99901','1')", vHcode)
        Dim frm As Form = Open("frmPersonService")
        Ctl(Of TextBox)(frm, "txtPID").Text = "991601"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of CheckBox)(frm, "CheckBox1").Checked = True
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Dim viewer As Microsoft.Reporting.WinForms.ReportViewer = Ctl(Of Microsoft.Reporting.WinForms.ReportViewer)(frm, "ReportViewer1")
        Dim visit As DataRow = CType(viewer.LocalReport.DataSources(0).Value, DataTable).Rows.Cast(Of DataRow)().Single()
        Assert.Contains("อาการสำคัญ : ไอ เจ็บคอ", visit("FIELD7").ToString)
        Assert.Contains("PDx : J00 ไข้หวัด", visit("FIELD7").ToString)
        Assert.Contains("สมปอง มารับบริการ", visit("FIELD5").ToString)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>A person living in the house hid, in the area (TYPEAREA 1), whose HN is the PID.</summary>
    Private Shared Sub Resident(ByVal pid As String, ByVal hid As String)
        Person(pid, "11000" & pid & "01")
        Db.Run("UPDATE m_person SET HID = @p0, HN = @p1 WHERE PID = @p1", hid, pid)
    End Sub

    ''' <summary>
    ''' frmPersonHealth1: cmdProcess counts, per village, the people and those with a health
    ''' survey by answer; cmdPrintReport1 hands the village rows to the report.
    ''' </summary>
    <Fact>
    Public Sub PersonHealthCountsSurveyAnswersByVillage()
        Dim hid As String = House("77/8")
        Db.Run("UPDATE m_home SET VILLAGE = '09' WHERE HID = @p0", hid)
        Resident("991701", hid)
        Resident("991702", hid)
        Db.Run("DELETE FROM n_person_health WHERE PID IN ('991701','991702')")
        Db.Run("INSERT INTO n_person_health (PID,SMOKE,ALCOHOL,EXERCISE,TAST,CAR,CONDOM) VALUES ('991701','1','2','0','0','0','0')")
        Dim frm As Form = Open("frmPersonHealth1")
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Dim row As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "100101" AndAlso i.SubItems(1).Text = "09")
        ' people, surveyed, SMOKE 1, ALCOHOL 2
        Assert.Equal({"2", "1", "1", "1"}, {row.SubItems(3).Text, row.SubItems(4).Text, row.SubItems(5).Text, row.SubItems(10).Text})

        Dim rows As DataTable = Printed(Sub() Ctl(Of Button)(frm, "cmdPrintReport1").PerformClick())
        Assert.Contains(rows.Rows.Cast(Of DataRow)(), Function(r) r("FIELD3").ToString.EndsWith("หมู่ 9") AndAlso r("FIELD4").ToString = "2" AndAlso r("FIELD5").ToString = "1")
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmPersonHealth1: cmdShow2 lists the people whose survey has the chosen answer; cmdPrintReport2 prints them.</summary>
    <Fact>
    Public Sub PersonHealthListsThePeopleOfAnAnswer()
        Dim hid As String = House("77/9a")
        Db.Run("UPDATE m_home SET VILLAGE = '11' WHERE HID = @p0", hid)
        Resident("991711", hid)
        Resident("991712", hid)
        Db.Run("DELETE FROM n_person_health WHERE PID IN ('991711','991712')")
        Db.Run("INSERT INTO n_person_health (PID,SMOKE,ALCOHOL,EXERCISE,TAST,CAR,CONDOM) VALUES ('991711','2','1','0','0','0','0'),('991712','1','1','0','0','0','0')")
        Dim frm As Form = Open("frmPersonHealth1")
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Ctl(Of ComboBox)(frm, "cboShow").SelectedIndex = 2
        Ctl(Of Button)(frm, "cmdShow2").PerformClick()
        Dim pids As String() = Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
        Assert.Contains("991711", pids)
        Assert.DoesNotContain("991712", pids)
        Dim rows As DataTable = Printed(Sub() Ctl(Of Button)(frm, "cmdPrintReport2").PerformClick())
        Assert.Equal({"991711"}, rows.Rows.Cast(Of DataRow)().Select(Function(r) r("FIELD3").ToString).Where(Function(p) p.StartsWith("9917")).ToArray())
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonNoRight: the first list (RadioButton1) shows residents whom the NHSO check found
    ''' without a right; cmdPrintReport2 hands them to the report.
    ''' </summary>
    <Fact>
    Public Sub PersonNoRightListsThoseWithoutARight()
        Dim hid As String = House("77/10")
        Resident("991801", hid)
        Db.Run("DELETE FROM tmp_nhso_check WHERE PERSON_ID = @p0", ModEnCrypt.Encode("11000991801" & "01"))
        Db.Run("INSERT INTO tmp_nhso_check (PERSON_ID,STATUS,MAININSCL) VALUES (@p0,'001','')", ModEnCrypt.Encode("11000991801" & "01"))
        Dim frm As Form = Open("frmPersonNoRight")
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Assert.Contains(Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(1).Text = "991801")
        Dim rows As DataTable = Printed(Sub() Ctl(Of Button)(frm, "cmdPrintReport2").PerformClick())
        Assert.Contains(rows.Rows.Cast(Of DataRow)(), Function(r) r.ItemArray.Contains("991801"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonNoRight: the expired-card list (RadioButton2) shows residents whose card expired
    ''' by today, not those whose card is still valid.
    ''' </summary>
    <Fact>
    Public Sub PersonNoRightListsExpiredCards()
        Dim hid As String = House("77/11")
        Resident("991811", hid)
        Resident("991812", hid)
        Db.Run("DELETE FROM l_instype_new WHERE INSTYPE_CODE = 'T901'")
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC,INSTYPE_NAME) VALUES ('T9','T901','สิทธิทดสอบ','สิทธิทดสอบ')")
        Db.Run("DELETE FROM m_card WHERE PID IN ('991811','991812')")
        Db.Run("INSERT INTO m_card (HOSPCODE,PID,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,STATUS_AF) VALUES (@p0,'991811','T901','X1','20200101',@p1,'10666',@p0,'1'),(@p0,'991812','T901','X2','20200101',@p2,'10666',@p0,'1')",
               vHcode, Date.Today.AddDays(-1).ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture), Date.Today.AddDays(30).ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
        Dim frm As Form = Open("frmPersonNoRight")
        Ctl(Of RadioButton)(frm, "RadioButton2").PerformClick()
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Dim pids As String() = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
        Assert.Contains("991811", pids)
        Assert.DoesNotContain("991812", pids)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonGIS: the person typed by PID is added to the map group (cmdAdd, t21_pttype) and
    ''' written into the map page with the house's position; chosen in the list, cmdDel removes
    ''' them. (The page itself needs a browser with the map service, which Mono lacks.)
    ''' </summary>
    <Fact>
    Public Sub PersonGisAddsAndRemovesAPerson()
        Dim hid As String = House("77/12")
        Db.Run("UPDATE m_home SET LATITUDE = '14.123456', LONGITUDE = '100.654321' WHERE HID = @p0", hid)
        Resident("991901", hid)
        Db.Run("DELETE FROM t21_pttype WHERE PID = '991901'")
        Dim frm As Form = Open("frmPersonGIS")
        Idle()
        Dialogs.Answering("OK")
        Ctl(Of TextBox)(frm, "txtPID").Text = "991901"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM t21_pttype WHERE PID = '991901'"))
        Assert.Contains(Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)(), Function(i) i.Text = "991901")
        Dim page As String = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "GIS", "pingpong.html"))
        Assert.Contains("{ lat: 14.123456, lng: 100.654321, name2: '", page)
        Assert.Contains("(991901),77/12", page)

        Click(frm, "ListView1", Function(i) i.Text = "991901")
        Ctl(Of Button)(frm, "cmdDel").PerformClick()
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM t21_pttype WHERE PID = '991901'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonDUPother: cmdOnline reads, from the unit's shared server (l_config_mypcu_pro row 1,
    ''' here this machine), the residents registered also at other units; they are counted per unit,
    ''' the unit chosen lists them, and the list goes to the report.
    ''' </summary>
    <Fact>
    Public Sub PersonDupOtherListsResidentsRegisteredElsewhere()
        Person("992001", "1100000099201")
        Db.Run("DELETE FROM m_person WHERE PID = '992091'")
        ' The other unit's record of the same resident, as the shared server holds it.
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,CID,NAME,LNAME,TYPEAREA,DISCHARGE,STATUS_AF) VALUES ('10666','992091',@p0,'','','1','9','8')", ModEnCrypt.Encode("1100000099201"))
        Db.Run("DELETE FROM l_config_mypcu_pro")
        Db.Run("INSERT INTO l_config_mypcu_pro (ROWID,HOST,PORT,DATABASENAME,USERNAME,PASSWORD) VALUES (1,'127.0.0.1',@p0,'his43','fenvatro','fenvatro')", Db.Port)
        Dim frm As Form = Open("frmPersonDUPother")
        Idle()
        Assert.True(Ctl(Of Button)(frm, "cmdOnline").Enabled)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdOnline").PerformClick()
        Dim unit As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "10666")
        Assert.Equal({"โรงพยาบาลแม่ข่าย", "1"}, {unit.SubItems(1).Text, unit.SubItems(2).Text})
        Click(frm, "ListView1", Function(i) i Is unit)
        Dim listed As ListViewItem = Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem)().Single()
        Assert.Equal({"992001", "1100000099201"}, {listed.Text, listed.SubItems(2).Text})
        Dim rows As DataTable = Printed(Sub() Ctl(Of Button)(frm, "cmdPrintReport1").PerformClick())
        Assert.Equal({"992001"}, rows.Rows.Cast(Of DataRow)().Select(Function(r) r("FIELD3").ToString).ToArray())
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonIllness, opened for a person (qPid): the screening saved with cmdSave puts the
    ''' person in today's queue (m_service_queue, next number, waiting) with the complaint and
    ''' vital signs, and starts the person's health record.
    ''' </summary>
    <Fact>
    Public Sub PersonIllnessQueuesTheScreenedPerson()
        Dim hid As String = House("77/13")
        Resident("992101", hid)
        ServiceLookups()
        Db.Run("DELETE FROM m_service_queue WHERE PID = '992101'")
        Db.Run("DELETE FROM n_person_health WHERE PID = '992101'")
        Dim today As String = Db.Scalar("SELECT DATE_FORMAT(NOW(),'%Y%m%d')")
        Dim nextQ As String = Db.Scalar("SELECT IFNULL(MAX(QNO+0),0)+1 FROM m_service_queue WHERE DATE_SERV = @p0", today)
        qPid = "992101" : qSEQ = ""
        Dim frm As Form = Open("frmPersonIllness")
        qPid = ""
        Assert.EndsWith("สมปอง", Ctl(Of TextBox)(frm, "txtName").Text)
        Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text = "ไข้ ปวดเมื่อย"
        Ctl(Of TextBox)(frm, "txtSBP").Text = "120"
        Ctl(Of TextBox)(frm, "txtDBP").Text = "80"
        Ctl(Of MaskedTextBox)(frm, "txtINSTYPE_NEW").Text = "0100"
        Ctl(Of TextBox)(frm, "txtPROVIDER").Text = "99901"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(nextQ & "|" & today & "|0|ไข้ ปวดเมื่อย|120|80|99901|0100", Db.Scalar("SELECT CONCAT_WS('|',QNO,DATE_SERV,STATUS,CHIEFCOMP,SBP,DBP,PROVIDER,INSTYPE) FROM m_service_queue WHERE PID = '992101'"))
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_person_health WHERE PID = '992101'"))
        Assert.Empty(Faults)
        frm.Close()
        qSEQ = ""
    End Sub

    ''' <summary>
    ''' frmPersonIllness opened on a queue entry (qSEQ) shows its screening; cmdSave updates that
    ''' entry in place. Without a right (txtINSTYPE_NEW) the save is refused.
    ''' </summary>
    <Fact>
    Public Sub PersonIllnessEditsTheQueueEntryAndNeedsARight()
        Dim hid As String = House("77/14")
        Resident("992111", hid)
        ServiceLookups()
        Dim today As String = Db.Scalar("SELECT DATE_FORMAT(NOW(),'%Y%m%d')")
        Db.Run("DELETE FROM m_service_queue WHERE PID = '992111'")
        Db.Run("INSERT INTO m_service_queue (SEQ,QNO,PID,HN,DATE_SERV,TIME_SERV,LOCATION,TYPEIN,REFERINHOSP,CAUSEIN,REFERNO,CHIEFCOMP,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM,STATUS,CLINIC,PROVIDER,PI,INSTYPE) VALUES ('25699992111','7','992111','992111',@p0,'0','0','1','','','','ปวดหัว','','','','','','','','','','','','0','00000','99901','','0100')", today)
        qSEQ = "25699992111"
        Dim frm As Form = Open("frmPersonIllness")
        Assert.Equal("ปวดหัว", Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text)
        Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text = "ปวดหัว ตาพร่า"
        Ctl(Of MaskedTextBox)(frm, "txtINSTYPE_NEW").Text = ""
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("กรุณากำหนดการใช้สิทธิการรับบริการก่อน!!!", Dialogs.Shown)
        Assert.Equal("ปวดหัว", Db.Scalar("SELECT CHIEFCOMP FROM m_service_queue WHERE PID = '992111'"))

        Ctl(Of MaskedTextBox)(frm, "txtINSTYPE_NEW").Text = "0100"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Equal("1|7|ปวดหัว ตาพร่า", Db.Scalar("SELECT CONCAT_WS('|',COUNT(*),MAX(QNO),MAX(CHIEFCOMP)) FROM m_service_queue WHERE PID = '992111'"))
        Assert.Empty(Faults)
        frm.Close()
        qSEQ = ""
    End Sub

    ''' <summary>frmPersonGIS: a person already in the map group is not added twice.</summary>
    <Fact>
    Public Sub PersonGisRefusesAPersonTwice()
        Dim hid As String = House("77/15")
        Resident("991911", hid)
        Db.Run("DELETE FROM t21_pttype WHERE PID = '991911'")
        Db.Run("INSERT INTO t21_pttype (PID) VALUES ('991911')")
        Dim frm As Form = Open("frmPersonGIS")
        Idle()
        Dialogs.Answering("OK")
        Ctl(Of TextBox)(frm, "txtPID").Text = "991911"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("มีการบันทึกแล้ว!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM t21_pttype WHERE PID = '991911'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmHomeType: choosing a village in the tree lists its houses.</summary>
    <Fact>
    Public Sub HomeTypeListsTheHousesOfTheChosenVillage()
        Dim hid As String = House("77/16")
        Dim frm As Form = Open("frmHomeType")
        Dim tree As TreeView = Ctl(Of TreeView)(frm, "TreeView1")
        tree.SelectedNode = tree.Nodes.Find("10010107", True).Single()
        Assert.Contains(Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem)(), Function(i) i.Text = hid AndAlso i.SubItems(1).Text.StartsWith("77/16 ม.7 ต.ทดลอง"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonService: with dates chosen (CheckBox1 off) only the visits inside the range,
    ''' both ends included, go to the report.
    ''' </summary>
    <Fact>
    Public Sub PersonServiceKeepsToTheChosenDates()
        Person("991611", "1100000099171")
        Db.Run("DELETE FROM m_service WHERE PID = '991611'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,CHIEFCOMP,INSTYPE,MAIN,STATUS_AF) VALUES (@p0,'991611','25690000991611','20240101','แรก','0100','10666','1'),(@p0,'991611','25690000991612','20240131','ท้าย','0100','10666','1'),(@p0,'991611','25690000991613','20240201','นอกช่วง','0100','10666','1')", vHcode)
        Dim frm As Form = Open("frmPersonService")
        Ctl(Of TextBox)(frm, "txtPID").Text = "991611"
        Press(frm, "txtPID", Keys.Enter)
        Ctl(Of CheckBox)(frm, "CheckBox1").Checked = False
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = New Date(2024, 1, 1)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = New Date(2024, 1, 31)
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        Dim rows As DataTable = CType(Ctl(Of Microsoft.Reporting.WinForms.ReportViewer)(frm, "ReportViewer1").LocalReport.DataSources(0).Value, DataTable)
        Assert.Equal(2, rows.Rows.Count)
        Assert.DoesNotContain(rows.Rows.Cast(Of DataRow)(), Function(r) r("FIELD7").ToString.Contains("นอกช่วง"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPersonIllness on a queue entry: cmdPrintMoney (with the print preview setting) hands the
    ''' service slip, with the visit date and the screening, to the report viewer.
    ''' </summary>
    <Fact>
    Public Sub PersonIllnessPrintsTheSlip()
        Dim hid As String = House("77/17")
        Resident("992121", hid)
        ServiceLookups()
        Dim today As String = Db.Scalar("SELECT DATE_FORMAT(NOW(),'%Y%m%d')")
        Db.Run("DELETE FROM m_service_queue WHERE PID = '992121'")
        Db.Run("INSERT INTO m_service_queue (SEQ,QNO,PID,HN,DATE_SERV,TIME_SERV,LOCATION,TYPEIN,REFERINHOSP,CAUSEIN,REFERNO,CHIEFCOMP,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM,STATUS,CLINIC,PROVIDER,PI,INSTYPE) VALUES ('25699992121','8','992121','992121',@p0,'0','0','1','','','','ไอแห้ง','37.5','','','','','','','52','','','','0','00000','99901','','0100')", today)
        qSEQ = "25699992121"
        Dim frm As Form = Open("frmPersonIllness")
        Dim view As String = PrintView2
        PrintView2 = "1"
        Dim rows As DataTable = Printed(Sub() Ctl(Of Button)(frm, "cmdPrintMoney").PerformClick())
        PrintView2 = view
        Dim slip As DataRow = rows.Rows.Cast(Of DataRow)().Single()
        Assert.EndsWith("วันที่รับบริการ: " & Date.Today.ToString("d MMM yyyy", New Globalization.CultureInfo("th-TH")), slip("FIELD3").ToString)
        Assert.StartsWith("อาการสำคัญ: ไอแห้ง" & vbNewLine & "น้ำหนัก: 52 Kg", slip("FIELD6").ToString)
        Assert.Empty(Faults)
        frm.Close()
        qSEQ = ""
    End Sub
End Class
