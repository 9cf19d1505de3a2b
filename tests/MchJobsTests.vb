Imports System.Reflection

''' <summary>
''' The jobs of the maternal and child health screens (antenatal care, labour, newborn, vaccines,
''' nutrition, family planning, dental) driven through the screens' own code.
''' </summary>
Public Class MchJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ' An exception in a form's event handler reaches Application.ThreadException, not the test.
    Private Shared ReadOnly Faults As New List(Of String)
    Private Shared Hooked As Boolean

    Public Sub New()
        Db.Ready()
        If Not Hooked Then AddHandler Application.ThreadException, Sub(s, e) Faults.Add(e.Exception.ToString())
        Hooked = True
        Faults.Clear()
    End Sub

    ' Dialogs the program opened and a test closed; they are disposed once the program is done
    ' with them, as Mono cannot finalize a form that still has an owner.
    Private Shared ReadOnly Closed As New List(Of Form)

    ' Fails with the exceptions the screen's handlers threw.
    Private Shared Sub NoFault()
        Application.DoEvents()
        For Each f As Form In Closed.Where(Function(x) Not x.Visible).ToList()
            f.Dispose()
            Closed.Remove(f)
        Next
        Assert.Equal("", String.Join(vbLf, Faults))
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Dim p As PropertyInfo = frm.GetType().GetProperty(name, Flags)
        Return CType(If(p IsNot Nothing, p.GetValue(frm), frm.GetType().GetField(name, Flags).GetValue(frm)), T)
    End Function

    ''' <summary>The user presses Enter in a box: the form's own KeyDown handler runs.</summary>
    Private Shared Sub Enter(ByVal frm As Form, ByVal box As String)
        frm.GetType().GetMethod(box & "_KeyDown", Flags).Invoke(frm, New Object() {Ctl(Of Control)(frm, box), New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    ''' <summary>Does the user's part in a modal dialog of type T when it shows, then closes it.</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal work As Action(Of T))
        Dim ticker As New Timer With {.Interval = 100}
        AddHandler ticker.Tick,
            Sub()
                Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                If dlg Is Nothing Then Return
                ticker.Stop()
                Try
                    work(dlg)
                Finally
                    dlg.Close()
                    Closed.Add(dlg)
                End Try
            End Sub
        ticker.Start()
    End Sub

    ''' <summary>Types each value into the box of that name.</summary>
    Private Shared Sub Fill(ByVal frm As Form, ByVal ParamArray pairs() As String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            Ctl(Of Control)(frm, pairs(i)).Text = pairs(i + 1)
        Next
    End Sub

    ''' <summary>The user clicks a list row: the form's own Click handler of that list runs.</summary>
    Private Shared Sub ClickRow(ByVal frm As Form, ByVal list As String, ByVal row As Integer)
        Dim lv As ListView = Ctl(Of ListView)(frm, list)
        lv.Items(row).Selected = True
        frm.GetType().GetMethod(list & "_Click", Flags).Invoke(frm, New Object() {lv, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>A person on file at this unit, as frmPersonAdd would have saved her.</summary>
    Private Shared Sub Person(ByVal pid As String, ByVal sex As String, ByVal birth As Date)
        Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF,TYPEAREA) VALUES (@p0,@p1,'1',@p2,'',@p3,@p4,@p5,@p6,'9','1','1')",
               vHcode, pid, ModEnCrypt.Encode("11000000" & pid.PadLeft(5, "0"c)), ModEnCrypt.Encode("ทดสอบ" & pid), ModEnCrypt.Encode("แม่และเด็ก"), sex, birth.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
    End Sub

    ''' <summary>The unit's provider P9901, as frmProvider would have saved him.</summary>
    Private Shared Sub Provider()
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'P9901'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,STATUS) VALUES (@p0,'P9901','ผู้ให้','บริการ','1')", vHcode)
    End Sub

    ''' <summary>Buddhist-era dd/MM/yyyy text as the screens' date boxes hold it.</summary>
    Private Shared Function Thai(ByVal d As Date) As String
        Return d.ToString("dd/MM/", Globalization.CultureInfo.InvariantCulture) & (d.Year + 543).ToString()
    End Function

    ''' <summary>Gregorian yyyyMMdd as the tables store dates.</summary>
    Private Shared Function Ymd(ByVal d As Date) As String
        Return d.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' frmANC: a woman is found by PID, her pregnancy (gravida, LMP, EDC) is saved to m_prenatal,
    ''' then an antenatal visit at another unit is added through frmANCadd to m_anc.
    ''' </summary>
    <Fact>
    Public Sub AncSavesThePregnancyAndAVisitElsewhere()
        Person("99101", "2", Date.Today.AddYears(-25))
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99101'")
        Db.Run("DELETE FROM m_anc WHERE PID = '99101'")
        Dim lmp As Date = Date.Today.AddDays(-70)
        Dim frm As New frmANC
        frm.Show()
        NoFault()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99101"
        Enter(frm, "txtPID")
        NoFault()
        Assert.Equal("หญิง", Ctl(Of TextBox)(frm, "txtSex").Text)

        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Ctl(Of TextBox)(frm, "txtGRAVIDA").Text = "1"
        Ctl(Of MaskedTextBox)(frm, "txtLMP").Text = Thai(lmp)
        Ctl(Of MaskedTextBox)(frm, "txtEDC").Text = Thai(lmp.AddDays(280))
        For Each opt As String In {"optVDRL_RESULT1", "optHB_RESULT1", "optHIV_RESULT1", "optTHALASSEMIA1"}
            Ctl(Of RadioButton)(frm, opt).PerformClick()
        Next
        NoFault()
        Dialogs.Answering("Yes")
        Ctl(Of Button)(frm, "cmdLABORSAVE").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(Ymd(lmp), Db.Scalar("SELECT LMP FROM m_prenatal WHERE PID = '99101' AND GRAVIDA = '1'"))
        Assert.Equal(Ymd(lmp.AddDays(280)), Db.Scalar("SELECT EDC FROM m_prenatal WHERE PID = '99101' AND GRAVIDA = '1'"))

        WhenShown(Of frmANCadd)(
            Sub(dlg)
                Ctl(Of MaskedTextBox)(dlg, "txtDATE_SERV").Text = Thai(Date.Today)
                Ctl(Of TextBox)(dlg, "txtGA").Text = "10"
                Ctl(Of RadioButton)(dlg, "optANCRESULT1").PerformClick()
                Ctl(Of Control)(dlg, "txtANCPLACE").Text = "10666"
                Ctl(Of Button)(dlg, "cmdAdd").PerformClick()
            End Sub)
        Ctl(Of Button)(frm, "cmdAnc").PerformClick()
        Assert.Equal("10|1|10666", Db.Scalar("SELECT CONCAT(GA,'|',ANCRESULT,'|',ANCPLACE) FROM m_anc WHERE PID = '99101' AND GRAVIDA = '1' AND DATE_SERV = @p0", Ymd(Date.Today)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmEPI: a vaccine the child got at another unit is added to m_epi; the unit's own code is
    ''' refused there (own doses are entered on the service screen).
    ''' </summary>
    <Fact>
    Public Sub EpiAddsAVaccineGivenElsewhereAndRefusesTheOwnUnit()
        Person("99102", "1", Date.Today.AddMonths(-4))
        Db.Run("DELETE FROM m_epi WHERE PID = '99102'")
        Db.Run("DELETE FROM l_vaccinetype WHERE VACCINE_CODE = 'T91'")
        Db.Run("INSERT INTO l_vaccinetype (VACCINE_CODE,DUP,VACCINE_DESC_T,VACCINE_DESC_E,STATUS) VALUES ('T91','1','วัคซีนทดสอบ','Test vaccine','1')")
        Dim frm As New frmEPI
        frm.Show()
        NoFault()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99102"
        Enter(frm, "txtPID")
        NoFault()
        Assert.True(Ctl(Of Button)(frm, "cmdAdd").Enabled)
        Ctl(Of MaskedTextBox)(frm, "txtDATE_SERV").Text = Thai(Date.Today.AddDays(-3))
        Ctl(Of TextBox)(frm, "txtVACCINETYPE").Text = "T91"
        Ctl(Of Control)(frm, "txtVACCINEPLACE").Text = vHcode
        Dialogs.Answering("Yes")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้ หากให้บริการเองต้องไปบันทึกหน้าการให้บริการ!!! ", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_epi WHERE PID = '99102'"))

        Ctl(Of Control)(frm, "txtVACCINEPLACE").Text = "10666"
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("10666", Db.Scalar("SELECT VACCINEPLACE FROM m_epi WHERE PID = '99102' AND VACCINETYPE = 'T91' AND DATE_SERV = @p0", Ymd(Date.Today.AddDays(-3))))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmANC, pregnancy picked, "labour" (cmdLABOR): frmLABOR saves the birth to m_labor and opens
    ''' frmNewborn, which registers the child in m_person and its birth in m_newborn under the mother.
    ''' </summary>
    <Fact>
    Public Sub LaborSavesTheBirthAndRegistersTheNewborn()
        Person("99103", "2", Date.Today.AddYears(-28))
        Dim lmp As Date = Date.Today.AddDays(-270)
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99103'")
        Db.Run("DELETE FROM m_labor WHERE PID = '99103'")
        Db.Run("DELETE FROM m_newborn WHERE MPID = '99103'")
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099203"))
        Db.Run("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,THALASSEMIA,STATUS_AF) VALUES (@p0,'99103','1',@p1,@p2,'1','1','1','1','1')", vHcode, Ymd(lmp), Ymd(lmp.AddDays(280)))
        Db.Run("DELETE FROM l_bresult WHERE BRESULT_CODE = 'O800'")
        Db.Run("INSERT INTO l_bresult (BRESULT_CODE,STATUS) VALUES ('O800','1')")
        Dim frm As New frmANC
        frm.Show()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99103"
        Enter(frm, "txtPID")
        ClickRow(frm, "ListView2", 0)
        NoFault()

        WhenShown(Of frmNewborn)(
            Sub(dlg)
                Fill(dlg, "txtCID", "1100000099203", "txtName", "ลูกแรก", "txtLName", "แม่และเด็ก", "txtSEX", "1",
                     "txtBIRTHNO", "1", "txtBWEIGHT", "3100", "txtASPHYXIA", "9", "txtVITK", "1", "txtTSH", "2")
                Enter(dlg, "txtTSH")
                Ctl(Of Button)(dlg, "cmdLABORSAVE").PerformClick()
            End Sub)
        WhenShown(Of frmLABOR)(
            Sub(dlg)
                Fill(dlg, "txtBDATE", Thai(Date.Today.AddDays(-2)), "txtBRESULT", "O800", "txtBPLACE", "1", "txtBHOSP", "10666",
                     "txtBTYPE", "1", "txtBDOCTOR", "1", "txtLBORN", "1", "txtSBORN", "0", "txtGA", "38")
                Enter(dlg, "txtSBORN")
                Ctl(Of Button)(dlg, "cmdLABORSAVE").PerformClick()
            End Sub)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdLABOR").PerformClick()
        NoFault()
        Assert.Equal(Ymd(Date.Today.AddDays(-2)) & "|O800|10666|1", Db.Scalar("SELECT CONCAT(BDATE,'|',BRESULT,'|',BHOSP,'|',LBORN) FROM m_labor WHERE PID = '99103' AND GRAVIDA = '1'"))
        Dim child As String = Db.Scalar("SELECT PID FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099203"))
        Assert.Equal(ModEnCrypt.Encode("ลูกแรก"), Db.Scalar("SELECT NAME FROM m_person WHERE PID = @p0", child))
        Assert.Equal("1|3100|" & Ymd(Date.Today.AddDays(-2)), Db.Scalar("SELECT CONCAT(GRAVIDA,'|',BWEIGHT,'|',BDATE) FROM m_newborn WHERE PID = @p0 AND MPID = '99103'", child))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmNutritionService as the service screen opens it for a child's visit (pPID, sSEQ, the visit's
    ''' date, weight and height): a growth record goes to m_nutrition and the visit gets the measures.
    ''' </summary>
    <Fact>
    Public Sub NutritionServiceSavesTheGrowthRecordOfTheVisit()
        Person("99104", "1", Date.Today.AddYears(-2).AddDays(-20))
        Db.Run("DELETE FROM m_nutrition WHERE PID = '99104'")
        Db.Run("DELETE FROM m_service WHERE PID = '99104'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,STATUS_AF) VALUES (@p0,'99104','9910401',@p1,'1')", vHcode, Ymd(Date.Today))
        Provider()
        pPID = "99104" : sPID = "99104" : sSEQ = "9910401" : sDATE_SERV = Thai(Date.Today) : sPROVIDER = "P9901"
        sWEIGHT = "12.5" : sHEIGHT = "86" : sHEADCIRCUM = "47"
        WhenShown(Of frmNutritionService)(
            Sub(dlg)
                Fill(dlg, "txtCHILDDEVELOP", "1")
                Enter(dlg, "txtCHILDDEVELOP")
                Ctl(Of Button)(dlg, "cmdSAVE").PerformClick()
            End Sub)
        Using frm As New frmNutritionService
            frm.ShowDialog()
        End Using
        NoFault()
        Assert.Equal("12.5|86|47|1|P9901", Db.Scalar("SELECT CONCAT(WEIGHT,'|',HEIGHT,'|',HEADCIRCUM,'|',CHILDDEVELOP,'|',PROVIDER) FROM m_nutrition WHERE PID = '99104' AND SEQ = '9910401' AND DATE_SERV = @p0", Ymd(Date.Today)))
        Assert.Equal("12.5|86", Db.Scalar("SELECT CONCAT(WEIGHT,'|',HEIGHT) FROM m_service WHERE PID = '99104' AND SEQ = '9910401'"))
        sSEQ = "" : sPID = "" : sWEIGHT = "" : sHEIGHT = "" : sHEADCIRCUM = ""
    End Sub

    ''' <summary>
    ''' frmFpService as the service screen opens it (cmdFP): the method picked is saved to m_fp under
    ''' the visit, at this unit, by the visit's provider.
    ''' </summary>
    <Fact>
    Public Sub FpServiceSavesTheMethodOfTheVisit()
        Provider()
        Person("99105", "2", Date.Today.AddYears(-30))
        Db.Run("DELETE FROM m_fp WHERE PID = '99105'")
        pPID = "99105" : sSEQ = "9910501" : sDATE_SERV = Thai(Date.Today) : sPROVIDER = "P9901"
        WhenShown(Of frmFpService)(
            Sub(dlg)
                Ctl(Of ComboBox)(dlg, "cboFPTYPE").SelectedValue = "3"
                Ctl(Of Button)(dlg, "cmdSave").PerformClick()
            End Sub)
        Using frm As New frmFpService
            frm.ShowDialog()
        End Using
        NoFault()
        Assert.Equal("3|10999|P9901|" & Ymd(Date.Today), Db.Scalar("SELECT CONCAT(FPTYPE,'|',FPPLACE,'|',PROVIDER,'|',DATE_SERV) FROM m_fp WHERE PID = '99105' AND SEQ = '9910501'"))
        sSEQ = ""
    End Sub

    ''' <summary>
    ''' frmWomen: a married woman is found by PID and her family-planning survey is saved to m_women;
    ''' "no method" (9) without a reason is refused.
    ''' </summary>
    <Fact>
    Public Sub WomenSavesTheSurveyAndRefusesNoMethodWithoutReason()
        Person("99106", "2", Date.Today.AddYears(-32))
        Db.Run("UPDATE m_person SET MSTATUS = '2' WHERE PID = '99106'")
        Db.Run("DELETE FROM m_women WHERE PID = '99106'")
        Dim frm As New frmWomen
        frm.Show()
        NoFault()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99106"
        Enter(frm, "txtPID")
        NoFault()
        Fill(frm, "txtFPTYPE", "9", "txtNOFPCAUSE", "")
        Enter(frm, "txtFPTYPE")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากยังบันทึกข้อมูลไม่สมบูรณ์!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_women WHERE PID = '99106'"))

        Fill(frm, "txtFPTYPE", "1", "txtTOTALSON", "2", "txtNUMBERSON", "2", "txtABORTION", "0", "txtSTILLBIRTH", "0")
        Enter(frm, "txtFPTYPE")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("1|2|2|0|0", Db.Scalar("SELECT CONCAT(FPTYPE,'|',TOTALSON,'|',NUMBERSON,'|',ABORTION,'|',STILLBIRTH) FROM m_women WHERE PID = '99106' AND STATUS_AF = '2'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmDental as the service screen opens it (cmdDental): a gum check of fewer than six sextants is
    ''' refused; the full dental record is saved to m_dental under the visit, once a day.
    ''' </summary>
    <Fact>
    Public Sub DentalSavesTheVisitRecordAndRefusesAnIncompleteGumCheck()
        Provider()
        Person("99107", "1", Date.Today.AddYears(-10))
        Db.Run("DELETE FROM m_dental WHERE PID = '99107'")
        pPID = "99107" : sSEQ = "9910701" : sDATE_SERV = Thai(Date.Today) : sSERVPLACE = "1" : sPROVIDER = "P9901" : pROWID = ""
        Dim frm As New frmDental
        frm.Show()
        NoFault()
        Fill(frm, "txtDENTTYPE", "3", "txtPTEETH", "20", "txtPCARIES", "2", "txtPFILLING", "1", "txtPEXTRACT", "0",
             "txtDTEETH", "4", "txtDCARIES", "1", "txtDFILLING", "0", "txtDEXTRACT", "0", "txtGUM1", "1", "txtGUM2", "2")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("กรุณาบันทึกการตรวจทันตปริทันต์ ให้ครบ!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_dental WHERE PID = '99107'"))

        Fill(frm, "txtGUM3", "1", "txtGUM4", "1", "txtGUM5", "2", "txtGUM6", "1")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        NoFault()
        Assert.Equal("3|20|2|4|1|121121|P9901|" & Ymd(Date.Today), Db.Scalar("SELECT CONCAT(DENTTYPE,'|',PTEETH,'|',PCARIES,'|',DTEETH,'|',DCARIES,'|',GUM,'|',PROVIDER,'|',DATE_SERV) FROM m_dental WHERE PID = '99107' AND SEQ = '9910701'"))
        frm.Close()

        ' A second visit of the same day gets no second dental record.
        sSEQ = "9910702"
        Dim second As New frmDental
        second.Show()
        Fill(second, "txtDENTTYPE", "3")
        Dialogs.Answering("OK")
        Ctl(Of Button)(second, "cmdSave").PerformClick()
        NoFault()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_dental WHERE PID = '99107'"))
        second.Close()
        sSEQ = ""
    End Sub

    ''' <summary>
    ''' frmRptNLEVEL (0-2 years, as the menu item opens it): processing grades the child's latest weight
    ''' against the age table (l_nutri_age) and counts her village's target, assessed and grade.
    ''' </summary>
    <Fact>
    Public Sub NutritionLevelReportGradesAndCountsTheVillage()
        Person("99108", "1", Date.Today.AddMonths(-14).AddDays(-3))
        Db.Run("UPDATE m_person SET HID = '99108' WHERE PID = '99108'")
        Db.Run("DELETE FROM m_home WHERE HID = '99108'")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'99108','1','97','97','97','01','10','1')", vHcode)
        Db.Run("DELETE FROM m_nutrition WHERE PID = '99108'")
        Db.Run("INSERT INTO m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,STATUS_AF) VALUES (@p0,'99108','9910801',@p1,'10','76','2')", vHcode, Ymd(Date.Today.AddDays(-1)))
        Db.Run("DELETE FROM l_nutri_age WHERE CODE = '114'")
        Db.Run("INSERT INTO l_nutri_age (CODE,sd_2_wt,sd_15_wt,sd15_wt,sd2_wt) VALUES ('114','8','8.5','11','12')")
        rNlevel = "1"
        Dim frm As New frmRptNLEVEL
        frm.Show()
        NoFault()
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = Date.Today.AddDays(-30)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = Date.Today
        Ctl(Of RadioButton)(frm, "optType1").PerformClick()
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        NoFault()
        Assert.Equal("3", Db.Scalar("SELECT NLEVEL FROM m_nutrition WHERE PID = '99108'"))
        Dim row As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "100197" AndAlso i.SubItems(1).Text = "97")
        Assert.Equal({"1", "1", "100.00 (1)"}, {row.SubItems(3).Text, row.SubItems(4).Text, row.SubItems(8).Text})
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPostNatal as the service screen opens it for a mother with a delivery on file: the visit
    ''' is saved to m_postnatal under her latest pregnancy; the same visit date again is refused.
    ''' </summary>
    <Fact>
    Public Sub PostnatalSavesTheVisitOnceADay()
        Provider()
        Person("99111", "2", Date.Today.AddYears(-26))
        Db.Run("DELETE FROM m_labor WHERE PID = '99111'")
        Db.Run("DELETE FROM m_postnatal WHERE PID = '99111'")
        Db.Run("INSERT INTO m_labor (HOSPCODE,PID,GRAVIDA,BDATE,STATUS_AF) VALUES (@p0,'99111','2',@p1,'2')", vHcode, Ymd(Date.Today.AddDays(-5)))
        Dim signedIn As String = vPROVIDER_ID
        pPID = "99111" : sPID = "99111" : sSEQ = "9911101" : sDATE_SERV = Thai(Date.Today) : vPROVIDER_ID = "P9901"
        For Each expected As String In {"", "ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!"}
            Dialogs.Answering("OK")
            WhenShown(Of frmPostNatal)(
                Sub(dlg)
                    Fill(dlg, "txtPPRESULT", "1")
                    Enter(dlg, "txtPPRESULT")
                    Ctl(Of Button)(dlg, "cmdSAVE").PerformClick()
                End Sub)
            Using frm As New frmPostNatal
                frm.ShowDialog()
            End Using
            NoFault()
            If expected <> "" Then Assert.Contains(expected, Dialogs.Shown)
        Next
        Assert.Equal("2|" & Ymd(Date.Today.AddDays(-5)) & "|" & Ymd(Date.Today) & "|1|P9901", Db.Scalar("SELECT GROUP_CONCAT(CONCAT(GRAVIDA,'|',BDATE,'|',PPCARE,'|',PPRESULT,'|',PROVIDER)) FROM m_postnatal WHERE PID = '99111'"))
        sSEQ = "" : vPROVIDER_ID = signedIn
    End Sub

    ''' <summary>
    ''' frmNewbornAdd: the child's birth record is found through the child and changed; each field is
    ''' saved from its own box (the asphyxia code from the asphyxia box).
    ''' </summary>
    <Fact>
    Public Sub NewbornAddSavesTheChangedBirthRecord()
        Person("99109", "2", Date.Today.AddYears(-24))
        Person("99110", "2", Date.Today.AddDays(-20))
        Db.Run("UPDATE m_person SET MOTHER = '1100000099109' WHERE PID = '99110'")
        Db.Run("DELETE FROM m_newborn WHERE PID = '99110'")
        Db.Run("INSERT INTO m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,STATUS_AF) VALUES (@p0,'99110','99109','1','39',@p1,'1','10666','1','1','1','3000','1','1','2','2')", vHcode, Ymd(Date.Today.AddDays(-20)))
        Dim frm As New frmNewbornAdd
        frm.Show()
        Ctl(Of Control)(frm, "txtPID").Text = "99110"
        Enter(frm, "txtPID")
        NoFault()
        Assert.Equal("99109", Ctl(Of Control)(frm, "txtMPID").Text)
        Fill(frm, "txtASPHYXIA", "2", "txtBWEIGHT", "3050")
        Enter(frm, "txtTSH")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdLABORSAVE").PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("39|2|3050", Db.Scalar("SELECT CONCAT(GA,'|',ASPHYXIA,'|',BWEIGHT) FROM m_newborn WHERE PID = '99110'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmNutrition: a child's growth check at another unit is added to m_nutrition; the unit's own
    ''' code is refused there (own checks are entered on the service screen).
    ''' </summary>
    <Fact>
    Public Sub NutritionAddsAGrowthCheckElsewhereAndRefusesTheOwnUnit()
        Provider()
        Person("99112", "2", Date.Today.AddMonths(-11))
        Db.Run("DELETE FROM m_nutrition WHERE PID = '99112'")
        Dim frm As New frmNutrition
        frm.Show()
        NoFault()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99112"
        Enter(frm, "txtPID")
        NoFault()
        Fill(frm, "txtDATE_SERV", Thai(Date.Today.AddDays(-2)), "txtWEIGHT", "9.8", "txtHEIGHT", "75", "txtPPPLACE", vHcode, "txtPROVIDER", "P9901")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้หากให้บริการเองต้องไปบันทึกหน้าบริการเท่านั้น!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_nutrition WHERE PID = '99112'"))

        Fill(frm, "txtPPPLACE", "10666")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        NoFault()
        Assert.Equal("10666|9.8|75|P9901", Db.Scalar("SELECT CONCAT(NUTRITIONPLACE,'|',WEIGHT,'|',HEIGHT,'|',PROVIDER) FROM m_nutrition WHERE PID = '99112' AND DATE_SERV = @p0", Ymd(Date.Today.AddDays(-2))))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmRptDSPM: processing counts the children who reach a screening age (9 months here) within
    ''' the chosen dates.
    ''' </summary>
    <Fact>
    Public Sub DspmReportCountsTheChildrenAtScreeningAge()
        Person("99113", "1", Date.Today.AddMonths(-9).AddDays(-5))
        Dim frm As New frmRptDSPM
        frm.Show()
        NoFault()
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = Date.Today.AddDays(-30)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = Date.Today
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        NoFault()
        Dim first As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items(0)
        Assert.Equal("จำนวนเด็กทั้งหมด", first.Text)
        Assert.True(CInt(first.SubItems(1).Text) >= 1)
        frm.Close()
    End Sub

    ''' <summary>frmSchoolNutrition opens with its school list and processes without a fault.</summary>
    <Fact>
    Public Sub SchoolNutritionReportProcesses()
        Dim frm As New frmSchoolNutrition
        frm.Show()
        NoFault()
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        NoFault()
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmDentalReport: a person's dental records are listed by PID; "edit" opens frmDental on the
    ''' picked record and the changed counts are saved back to that row.
    ''' </summary>
    <Fact>
    Public Sub DentalReportEditsThePickedRecord()
        Provider()
        Person("99114", "2", Date.Today.AddYears(-8))
        Db.Run("DELETE FROM m_dental WHERE PID = '99114'")
        Db.Run("INSERT INTO m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,DTEETH,DCARIES,PROVIDER,D_UPDATE,STATUS_AF) VALUES (@p0,'99114','9911401',@p1,'3','1','12','1','10','2','P9901','20240101000000','2')", vHcode, Ymd(Date.Today.AddDays(-7)))
        sSEQ = ""
        Dim frm As New frmDentalReport
        frm.Show()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99114"
        Enter(frm, "txtPID")
        NoFault()
        ClickRow(frm, "ListView1", 0)
        WhenShown(Of frmDental)(
            Sub(dlg)
                Assert.Equal("12", Ctl(Of Control)(dlg, "txtPTEETH").Text)
                Fill(dlg, "txtPCARIES", "3")
                Ctl(Of Button)(dlg, "cmdSave").PerformClick()
            End Sub)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdEdit").PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("12|3|10|2", Db.Scalar("SELECT CONCAT(PTEETH,'|',PCARIES,'|',DTEETH,'|',DCARIES) FROM m_dental WHERE PID = '99114'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmANCdetail as the service ANC dialog opens it for a visit: the examination is saved to n_anc
    ''' and the visit to m_anc at this unit; the same examination again is refused.
    ''' </summary>
    <Fact>
    Public Sub AncDetailSavesTheExaminationOnce()
        Provider()
        Person("99115", "2", Date.Today.AddYears(-27))
        Db.Run("DELETE FROM n_anc WHERE PID = '99115'")
        Db.Run("DELETE FROM m_anc WHERE PID = '99115'")
        pPID = "99115" : sSEQ = "9911501" : sGRAVIDA = "1" : sGA = "20" : ancDATE = Thai(Date.Today) : sPROVIDER = "P9901"
        For Each expected As String In {"บันทึกข้อมูลเรียบร้อยแล้ว", "มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้!!!"}
            Dialogs.Answering("OK")
            WhenShown(Of frmANCdetail)(
                Sub(dlg)
                    Fill(dlg, "txtBreast", "1", "txtNipple", "1", "txtHF1", "1", "txtPosition", "1", "txtPresent", "1", "txtFHS1", "1", "txtEdema", "1", "txtANCRESULT", "1")
                    Ctl(Of Button)(dlg, "cmdAdd").PerformClick()
                End Sub)
            Using frm As New frmANCdetail
                frm.ShowDialog()
            End Using
            NoFault()
            Assert.Contains(expected, Dialogs.Shown)
        Next
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_anc WHERE PID = '99115'"))
        Assert.Equal("20|1|10999|9911501", Db.Scalar("SELECT CONCAT(GA,'|',ANCRESULT,'|',ANCPLACE,'|',SEQ) FROM m_anc WHERE PID = '99115' AND GRAVIDA = '1' AND DATE_SERV = @p0", Ymd(Date.Today)))
        sSEQ = ""
    End Sub

    ''' <summary>
    ''' frmANC "pregnant women" list (cmdPRENATAL, frmPrenatalName): the woman double-clicked in the list
    ''' of pregnancies not yet delivered is loaded into frmANC with her pregnancies.
    ''' </summary>
    <Fact>
    Public Sub AncPicksAWomanFromThePregnancyList()
        Person("99116", "2", Date.Today.AddYears(-22))
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99116'")
        Db.Run("DELETE FROM m_labor WHERE PID = '99116'")
        Db.Run("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,STATUS_AF) VALUES (@p0,'99116','2',@p1,@p2,'1')", vHcode, Ymd(Date.Today.AddDays(-100)), Ymd(Date.Today.AddDays(180)))
        Dim frm As New frmANC
        frm.Show()
        WhenShown(Of frmPrenatalName)(
            Sub(dlg)
                Dim lv As ListView = Ctl(Of ListView)(dlg, "ListView1")
                For Each item As ListViewItem In lv.Items
                    item.Selected = (item.Text = "99116")
                Next
                dlg.GetType().GetMethod("ListView1_DoubleClick", Flags).Invoke(dlg, New Object() {lv, EventArgs.Empty})
            End Sub)
        Ctl(Of Button)(frm, "cmdPRENATAL").PerformClick()
        NoFault()
        Assert.Equal("99116", Ctl(Of TextBox)(frm, "txtPID").Text)
        Assert.Equal("ทดสอบ99116", Ctl(Of TextBox)(frm, "txtName").Text)
        Assert.Equal("2", Ctl(Of ListView)(frm, "ListView2").Items(0).Text)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmEPI vaccine settings (cmdVaccineConfig, frmSettingVaccine): a vaccine unticked there is set
    ''' inactive and no longer offered on the vaccine screen.
    ''' </summary>
    <Fact>
    Public Sub VaccineSettingsTakeAVaccineOffTheList()
        Db.Run("DELETE FROM l_vaccinetype WHERE VACCINE_CODE = 'T92'")
        Db.Run("DELETE FROM l_vaccinetype WHERE VACCINE_CODE = 'T93'")
        Db.Run("INSERT INTO l_vaccinetype (VACCINE_CODE,DUP,VACCINE_DESC_T,VACCINE_DESC_E,STATUS) VALUES ('T92','1','วัคซีนเลิกใช้','Retired vaccine','1'),('T93','1','วัคซีนใช้อยู่','Vaccine in use','1')")
        Dim frm As New frmEPI
        frm.Show()
        WhenShown(Of frmSettingVaccine)(
            Sub(dlg)
                Ctl(Of ListView)(dlg, "ListView1").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "T92").Checked = False
                Ctl(Of Button)(dlg, "cmdSave").PerformClick()
            End Sub)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdVaccineConfig").PerformClick()
        NoFault()
        frm.Close()
        Assert.Equal("0", Db.Scalar("SELECT STATUS FROM l_vaccinetype WHERE VACCINE_CODE = 'T92'"))
        Dim again As New frmEPI
        again.Show()
        Dim offered = CType(Ctl(Of ComboBox)(again, "cboVACCINETYPE").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("VACCINE_CODE").ToString()).ToList()
        Assert.Contains("T93", offered)
        Assert.DoesNotContain("T92", offered)
        again.Close()
    End Sub
End Class
