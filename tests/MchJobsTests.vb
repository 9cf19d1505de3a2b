' Drives the maternal and child health screens through their own handlers. Each test seeds rows
' with Db.Run, opens a screen, fills its boxes, clicks its buttons or invokes its private handlers
' by reflection, then checks the tables with Db.Scalar and the messages the program showed. Modal
' dialogs are handled by WhenShown: its timer must be armed before the click or ShowDialog that
' opens the dialog, because that call does not return until the dialog closes. Shared globals such
' as pPID, sSEQ, vPROVIDER_ID, myMCH and vMCH carry what a service screen or the menu hands a
' screen; tests set them before opening and put several back afterwards. NoFault, called after
' each step, disposes closed dialogs and fails on any handler exception.
Imports System.Reflection

''' <summary>
''' The jobs of the maternal and child health screens (antenatal care, labour, newborn, vaccines,
''' nutrition, family planning, dental) driven through the screens' own code.
''' </summary>
Public Class MchJobsTests
    ''' <summary>
    ''' NonPublic is included because the handlers invoked below (KeyDown, Click, DoubleClick and
    ''' the like) are private members of the forms.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        ' xUnit makes a new instance per test, so Db.Ready runs before each one.
        Db.Ready()
    End Sub

    ' Dialogs the program opened and a test closed; they are disposed once the program is done
    ' with them, as Mono cannot finalize a form that still has an owner.
    Private Shared ReadOnly Closed As New List(Of Form)

    ' Fails with the exceptions the screen's handlers threw.
    Private Shared Sub NoFault()
        ' DoEvents first lets pending closes and timer ticks run, so a handler that throws during
        ' them is recorded before Faults is read.
        Application.DoEvents()
        ' The ToList copy lets Closed be changed inside the loop. A dialog still visible is left
        ' in the list for a later call.
        For Each f As Form In Closed.Where(Function(x) Not x.Visible).ToList()
            f.Dispose()
            Closed.Remove(f)
        Next
        ' An empty join means no faults; otherwise the failure text lists each fault on its own
        ' line.
        Assert.Equal("", String.Join(vbLf, Faults))
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        ' Controls declared WithEvents are reached as properties and other controls as fields, so
        ' the property is tried first.
        Dim p As PropertyInfo = frm.GetType().GetProperty(name, Flags)
        ' If neither a property nor a field has the name, GetField returns Nothing and the call on
        ' it throws, failing the test at the misspelt name.
        Return CType(If(p IsNot Nothing, p.GetValue(frm), frm.GetType().GetField(name, Flags).GetValue(frm)), T)
    End Function

    ''' <summary>The user presses Enter in a box: the form's own KeyDown handler runs.</summary>
    Private Shared Sub Enter(ByVal frm As Form, ByVal box As String)
        ' The box is passed as sender with Enter as the key, as a real press would pass them;
        ' DoEvents then runs whatever the handler posted.
        frm.GetType().GetMethod(box & "_KeyDown", Flags).Invoke(frm, New Object() {Ctl(Of Control)(frm, box), New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    ''' <summary>Does the user's part in a modal dialog of type T when it shows, then closes it.</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal work As Action(Of T))
        ' A click that opens a modal dialog does not return until the dialog closes. This timer,
        ' started before that click, polls every 100 ms and does the user's part from inside the
        ' dialog's own message loop.
        Dim ticker As New Timer With {.Interval = 100}
        AddHandler ticker.Tick,
            Sub()
                ' Only a visible form counts, so a form of type T that is still loading or already
                ' hidden is not taken.
                Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                ' Until such a form exists, the tick returns and the timer keeps polling.
                If dlg Is Nothing Then Return
                ' The timer stops before the work runs: clicks in the work pump messages, and a
                ' tick during them would start the work a second time.
                ticker.Stop()
                Try
                    work(dlg)
                Finally
                    ' Closing in Finally lets the opener's click or ShowDialog return even when an
                    ' assertion in the work fails. The failure then surfaces instead of the test
                    ' hanging.
                    dlg.Close()
                    ' The dialog is kept so that NoFault disposes it once it is hidden.
                    Closed.Add(dlg)
                End Try
            End Sub
        ' Each call arms one timer for one dialog type. Several can be armed at once, as the
        ' labour test does for frmNewborn and frmLABOR.
        ticker.Start()
    End Sub

    ''' <summary>Types each value into the box of that name.</summary>
    Private Shared Sub Fill(ByVal frm As Form, ByVal ParamArray pairs() As String)
        ' Names and values alternate: Fill(frm, "txtA", "1", "txtB", "2") sets txtA to 1 and txtB
        ' to 2. An odd count throws on the last name.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            Ctl(Of Control)(frm, pairs(i)).Text = pairs(i + 1)
        Next
    End Sub

    ''' <summary>The user clicks a list row: the form's own Click handler of that list runs.</summary>
    Private Shared Sub ClickRow(ByVal frm As Form, ByVal list As String, ByVal row As Integer)
        Dim lv As ListView = Ctl(Of ListView)(frm, list)
        ' The row is selected first because the Click handler reads the selection.
        lv.Items(row).Selected = True
        ' Selecting from code does not raise Click, so the list's handler is invoked directly with
        ' the list as sender.
        frm.GetType().GetMethod(list & "_Click", Flags).Invoke(frm, New Object() {lv, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>A person on file at this unit, as frmPersonAdd would have saved her.</summary>
    Private Shared Sub Person(ByVal pid As String, ByVal sex As String, ByVal birth As Date)
        ' Deleting first lets a test run again without a duplicate PID.
        Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
        ' The CID is 11000000 followed by the PID padded to five digits, so PID 99101 gives
        ' 1100000099101, thirteen characters. CID and names go through ModEnCrypt.Encode, and the
        ' birth date is written as yyyyMMdd; HID is 1, DISCHARGE 9 and TYPEAREA 1 for every such
        ' person.
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF,TYPEAREA) VALUES (@p0,@p1,'1',@p2,'',@p3,@p4,@p5,@p6,'9','1','1')",
               vHcode, pid, ModEnCrypt.Encode("11000000" & pid.PadLeft(5, "0"c)), ModEnCrypt.Encode("ทดสอบ" & pid), ModEnCrypt.Encode("แม่และเด็ก"), sex, birth.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
    End Sub

    ''' <summary>The unit's provider P9901, as frmProvider would have saved him.</summary>
    Private Shared Sub Provider()
        ' P9901 is removed and written again with STATUS 1, so each test that calls this starts
        ' from the same provider row.
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'P9901'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,STATUS) VALUES (@p0,'P9901','ผู้ให้','บริการ','1')", vHcode)
    End Sub

    ''' <summary>Buddhist-era dd/MM/yyyy text as the screens' date boxes hold it.</summary>
    Private Shared Function Thai(ByVal d As Date) As String
        ' InvariantCulture keeps the Gregorian calendar whatever the thread culture, so 543 is
        ' added only once: 1 October 2024 gives 01/10/2567.
        Return d.ToString("dd/MM/", Globalization.CultureInfo.InvariantCulture) & (d.Year + 543).ToString()
    End Function

    ''' <summary>Gregorian yyyyMMdd as the tables store dates.</summary>
    Private Shared Function Ymd(ByVal d As Date) As String
        ' InvariantCulture keeps the Gregorian year: 1 October 2024 gives 20241001.
        Return d.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' frmANC: a woman is found by PID, her pregnancy (gravida, LMP, EDC) is saved to m_prenatal,
    ''' then an antenatal visit at another unit is added through frmANCadd to m_anc.
    ''' </summary>
    <Fact>
    Public Sub AncSavesThePregnancyAndAVisitElsewhere()
        ' A woman (sex 2) aged 25; her earlier prenatal and ANC rows are removed below, so only
        ' this run's rows are checked.
        Person("99101", "2", Date.Today.AddYears(-25))
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99101'")
        Db.Run("DELETE FROM m_anc WHERE PID = '99101'")
        ' With the LMP 70 days back she is 10 weeks along today, the GA typed into frmANCadd
        ' below.
        Dim lmp As Date = Date.Today.AddDays(-70)
        Dim frm As New frmANC
        frm.Show()
        ' Checking right after Show catches faults thrown by the form's Load.
        NoFault()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99101"
        Enter(frm, "txtPID")
        NoFault()
        ' After the Enter handler loads her, the stored sex code 2 must show as text.
        Assert.Equal("หญิง", Ctl(Of TextBox)(frm, "txtSex").Text)

        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Ctl(Of TextBox)(frm, "txtGRAVIDA").Text = "1"
        Ctl(Of MaskedTextBox)(frm, "txtLMP").Text = Thai(lmp)
        ' EDC is LMP plus 280 days: an LMP of 1 January 2024 gives 7 October 2024.
        Ctl(Of MaskedTextBox)(frm, "txtEDC").Text = Thai(lmp.AddDays(280))
        For Each opt As String In {"optVDRL_RESULT1", "optHB_RESULT1", "optHIV_RESULT1", "optTHALASSEMIA1"}
            ' PerformClick rather than setting Checked, so each option's click handling runs as a
            ' user's would.
            Ctl(Of RadioButton)(frm, opt).PerformClick()
        Next
        NoFault()
        ' Yes is prepared for any question the save asks before it writes.
        Dialogs.Answering("Yes")
        Ctl(Of Button)(frm, "cmdLABORSAVE").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' The dates were typed as Buddhist-era text but are stored Gregorian, so they are compared
        ' with Ymd.
        Assert.Equal(Ymd(lmp), Db.Scalar("SELECT LMP FROM m_prenatal WHERE PID = '99101' AND GRAVIDA = '1'"))
        Assert.Equal(Ymd(lmp.AddDays(280)), Db.Scalar("SELECT EDC FROM m_prenatal WHERE PID = '99101' AND GRAVIDA = '1'"))

        ' Armed before cmdAnc, whose click opens frmANCadd modally and returns only after the work
        ' below closes it.
        WhenShown(Of frmANCadd)(
            Sub(dlg)
                Ctl(Of MaskedTextBox)(dlg, "txtDATE_SERV").Text = Thai(Date.Today)
                Ctl(Of TextBox)(dlg, "txtGA").Text = "10"
                Ctl(Of RadioButton)(dlg, "optANCRESULT1").PerformClick()
                ' Read as Control, so the step does not depend on the kind of box txtANCPLACE is.
                Ctl(Of Control)(dlg, "txtANCPLACE").Text = "10666"
                Ctl(Of Button)(dlg, "cmdAdd").PerformClick()
            End Sub)
        Ctl(Of Button)(frm, "cmdAnc").PerformClick()
        ' DATE_SERV is today as yyyyMMdd, the date typed in Buddhist-era text above, and GA,
        ' result and place come back joined in that order.
        Assert.Equal("10|1|10666", Db.Scalar("SELECT CONCAT(GA,'|',ANCRESULT,'|',ANCPLACE) FROM m_anc WHERE PID = '99101' AND GRAVIDA = '1' AND DATE_SERV = @p0", Ymd(Date.Today)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmEPI: a vaccine the child got at another unit is added to m_epi; the unit's own code is
    ''' refused there (own doses are entered on the service screen).
    ''' </summary>
    <Fact>
    Public Sub EpiAddsAVaccineGivenElsewhereAndRefusesTheOwnUnit()
        ' A boy (sex 1) four months old; his earlier m_epi rows are removed so the counts below
        ' start at zero.
        Person("99102", "1", Date.Today.AddMonths(-4))
        Db.Run("DELETE FROM m_epi WHERE PID = '99102'")
        Db.Run("DELETE FROM l_vaccinetype WHERE VACCINE_CODE = 'T91'")
        ' A test vaccine T91 is added active (STATUS 1), so the vaccine box takes it.
        Db.Run("INSERT INTO l_vaccinetype (VACCINE_CODE,DUP,VACCINE_DESC_T,VACCINE_DESC_E,STATUS) VALUES ('T91','1','วัคซีนทดสอบ','Test vaccine','1')")
        Dim frm As New frmEPI
        frm.Show()
        NoFault()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99102"
        Enter(frm, "txtPID")
        NoFault()
        ' cmdAdd must be enabled once the child is loaded, or the adds below would do nothing.
        Assert.True(Ctl(Of Button)(frm, "cmdAdd").Enabled)
        Ctl(Of MaskedTextBox)(frm, "txtDATE_SERV").Text = Thai(Date.Today.AddDays(-3))
        Ctl(Of TextBox)(frm, "txtVACCINETYPE").Text = "T91"
        ' The unit's own code as the place must be refused, because own doses belong to the
        ' service screen.
        Ctl(Of Control)(frm, "txtVACCINEPLACE").Text = vHcode
        Dialogs.Answering("Yes")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้ หากให้บริการเองต้องไปบันทึกหน้าการให้บริการ!!! ", Dialogs.Shown)
        ' A count of 0 shows the refused add wrote nothing.
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_epi WHERE PID = '99102'"))

        ' With another unit's code the same entry is saved.
        Ctl(Of Control)(frm, "txtVACCINEPLACE").Text = "10666"
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' The saved row is found by vaccine and by the date three days back as yyyyMMdd, with the
        ' place as typed.
        Assert.Equal("10666", Db.Scalar("SELECT VACCINEPLACE FROM m_epi WHERE PID = '99102' AND VACCINETYPE = 'T91' AND DATE_SERV = @p0", Ymd(Date.Today.AddDays(-3))))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmANC, pregnancy picked, "labour" (cmdLABOR): frmLABOR saves the birth to m_labor and opens
    ''' frmNewborn, which registers the child in m_person and its birth in m_newborn under the mother.
    ''' </summary>
    <Fact>
    Public Sub LaborSavesTheBirthAndRegistersTheNewborn()
        ' The mother, aged 28. Her pregnancy, labour and newborn rows are cleared below.
        Person("99103", "2", Date.Today.AddYears(-28))
        Dim lmp As Date = Date.Today.AddDays(-270)
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99103'")
        Db.Run("DELETE FROM m_labor WHERE PID = '99103'")
        Db.Run("DELETE FROM m_newborn WHERE MPID = '99103'")
        ' Any person left with the child's CID from an earlier run is removed, so the lookup by
        ' CID after the save finds one row.
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099203"))
        ' Pregnancy 1 with the LMP 270 days back and the EDC 280 days after it, as frmANC would
        ' have saved it.
        Db.Run("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,THALASSEMIA,STATUS_AF) VALUES (@p0,'99103','1',@p1,@p2,'1','1','1','1','1')", vHcode, Ymd(lmp), Ymd(lmp.AddDays(280)))
        Db.Run("DELETE FROM l_bresult WHERE BRESULT_CODE = 'O800'")
        ' O800 must be in l_bresult for the birth-result box to take it.
        Db.Run("INSERT INTO l_bresult (BRESULT_CODE,STATUS) VALUES ('O800','1')")
        Dim frm As New frmANC
        frm.Show()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99103"
        Enter(frm, "txtPID")
        ' Row 0 of ListView2 is her only pregnancy; the click makes it the one cmdLABOR acts on.
        ClickRow(frm, "ListView2", 0)
        NoFault()

        ' Armed alongside frmLABOR's timer, before the click. frmNewborn opens during frmLABOR's
        ' save, inside that PerformClick, and this timer fires in the nested message loop.
        WhenShown(Of frmNewborn)(
            Sub(dlg)
                Fill(dlg, "txtCID", "1100000099203", "txtName", "ลูกแรก", "txtLName", "แม่และเด็ก", "txtSEX", "1",
                     "txtBIRTHNO", "1", "txtBWEIGHT", "3100", "txtASPHYXIA", "9", "txtVITK", "1", "txtTSH", "2")
                ' Enter on txtTSH runs that box's KeyDown before the save, as a user finishing the
                ' form would.
                Enter(dlg, "txtTSH")
                Ctl(Of Button)(dlg, "cmdLABORSAVE").PerformClick()
            End Sub)
        WhenShown(Of frmLABOR)(
            Sub(dlg)
                ' BDATE two days back in Buddhist-era text. The checks below expect it stored as
                ' the Gregorian yyyyMMdd of that day in both m_labor and m_newborn.
                Fill(dlg, "txtBDATE", Thai(Date.Today.AddDays(-2)), "txtBRESULT", "O800", "txtBPLACE", "1", "txtBHOSP", "10666",
                     "txtBTYPE", "1", "txtBDOCTOR", "1", "txtLBORN", "1", "txtSBORN", "0", "txtGA", "38")
                ' Enter on the last count box runs its handler before the labour save.
                Enter(dlg, "txtSBORN")
                Ctl(Of Button)(dlg, "cmdLABORSAVE").PerformClick()
            End Sub)
        ' OK answers the message boxes of both saves.
        Dialogs.Answering("OK")
        ' cmdLABOR returns only after frmLABOR and the frmNewborn it opened have both closed.
        Ctl(Of Button)(frm, "cmdLABOR").PerformClick()
        NoFault()
        Assert.Equal(Ymd(Date.Today.AddDays(-2)) & "|O800|10666|1", Db.Scalar("SELECT CONCAT(BDATE,'|',BRESULT,'|',BHOSP,'|',LBORN) FROM m_labor WHERE PID = '99103' AND GRAVIDA = '1'"))
        ' The child's PID is whatever the registration assigned, so it is found through the
        ' encoded CID.
        Dim child As String = Db.Scalar("SELECT PID FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099203"))
        ' NAME is stored encoded, so it is compared with the encoded text.
        Assert.Equal(ModEnCrypt.Encode("ลูกแรก"), Db.Scalar("SELECT NAME FROM m_person WHERE PID = @p0", child))
        ' The birth row ties the child to MPID 99103, with gravida 1, the weight typed and the
        ' labour's birth date.
        Assert.Equal("1|3100|" & Ymd(Date.Today.AddDays(-2)), Db.Scalar("SELECT CONCAT(GRAVIDA,'|',BWEIGHT,'|',BDATE) FROM m_newborn WHERE PID = @p0 AND MPID = '99103'", child))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmNutritionService as the service screen opens it for a child's visit (pPID, sSEQ, the visit's
    ''' date, weight and height): a growth record goes to m_nutrition and the visit gets the measures.
    ''' </summary>
    <Fact>
    Public Sub NutritionServiceSavesTheGrowthRecordOfTheVisit()
        ' A boy two years and twenty days old, with one visit today in m_service to receive the
        ' measures.
        Person("99104", "1", Date.Today.AddYears(-2).AddDays(-20))
        Db.Run("DELETE FROM m_nutrition WHERE PID = '99104'")
        Db.Run("DELETE FROM m_service WHERE PID = '99104'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,STATUS_AF) VALUES (@p0,'99104','9910401',@p1,'1')", vHcode, Ymd(Date.Today))
        Provider()
        ' These shared values carry what the service screen hands frmNutritionService: person,
        ' visit number, visit date in Buddhist-era text and provider.
        pPID = "99104" : sPID = "99104" : sSEQ = "9910401" : sDATE_SERV = Thai(Date.Today) : sPROVIDER = "P9901"
        ' Weight, height and head circumference of the visit, as text, as the service screen holds
        ' them.
        sWEIGHT = "12.5" : sHEIGHT = "86" : sHEADCIRCUM = "47"
        ' Armed before ShowDialog, which blocks until the work below closes the dialog.
        WhenShown(Of frmNutritionService)(
            Sub(dlg)
                Fill(dlg, "txtCHILDDEVELOP", "1")
                ' Enter runs the development box's handler before the save.
                Enter(dlg, "txtCHILDDEVELOP")
                Ctl(Of Button)(dlg, "cmdSAVE").PerformClick()
            End Sub)
        Using frm As New frmNutritionService
            ' Using disposes the dialog once ShowDialog returns.
            frm.ShowDialog()
        End Using
        NoFault()
        ' The growth row carries the visit's measures, the development code typed and the
        ' provider, under the visit number and today's date.
        Assert.Equal("12.5|86|47|1|P9901", Db.Scalar("SELECT CONCAT(WEIGHT,'|',HEIGHT,'|',HEADCIRCUM,'|',CHILDDEVELOP,'|',PROVIDER) FROM m_nutrition WHERE PID = '99104' AND SEQ = '9910401' AND DATE_SERV = @p0", Ymd(Date.Today)))
        ' The visit row in m_service also gets the weight and height.
        Assert.Equal("12.5|86", Db.Scalar("SELECT CONCAT(WEIGHT,'|',HEIGHT) FROM m_service WHERE PID = '99104' AND SEQ = '9910401'"))
        ' The visit globals are cleared so that a later screen reading them does not find this
        ' visit.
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
        ' The visit handed to frmFpService: person, visit number, Buddhist-era date and provider.
        pPID = "99105" : sSEQ = "9910501" : sDATE_SERV = Thai(Date.Today) : sPROVIDER = "P9901"
        WhenShown(Of frmFpService)(
            Sub(dlg)
                ' SelectedValue picks the entry by its value, 3, not by its text.
                Ctl(Of ComboBox)(dlg, "cboFPTYPE").SelectedValue = "3"
                Ctl(Of Button)(dlg, "cmdSave").PerformClick()
            End Sub)
        Using frm As New frmFpService
            ' ShowDialog returns once the work has saved and closed the dialog.
            frm.ShowDialog()
        End Using
        NoFault()
        ' FPPLACE is expected as 10999, the code the other checks of work done at this unit
        ' expect, and DATE_SERV as today's yyyyMMdd.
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
        ' MSTATUS 2 is set on her row, making her the married woman the survey screen loads.
        Db.Run("UPDATE m_person SET MSTATUS = '2' WHERE PID = '99106'")
        Db.Run("DELETE FROM m_women WHERE PID = '99106'")
        Dim frm As New frmWomen
        frm.Show()
        NoFault()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99106"
        Enter(frm, "txtPID")
        NoFault()
        ' Method 9 with an empty reason box must be refused.
        Fill(frm, "txtFPTYPE", "9", "txtNOFPCAUSE", "")
        ' Enter on txtFPTYPE runs the method box's handler before the save, as it does for a user.
        Enter(frm, "txtFPTYPE")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากยังบันทึกข้อมูลไม่สมบูรณ์!!!", Dialogs.Shown)
        ' A count of 0 shows the refused save wrote nothing.
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_women WHERE PID = '99106'"))

        ' Method 1 with the child counts filled; the reason box stays empty, which method 1
        ' allows.
        Fill(frm, "txtFPTYPE", "1", "txtTOTALSON", "2", "txtNUMBERSON", "2", "txtABORTION", "0", "txtSTILLBIRTH", "0")
        Enter(frm, "txtFPTYPE")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' The saved row is found with STATUS_AF 2, and the method and counts come back in the
        ' order typed.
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
        ' The visit handed to frmDental: person, visit number, Buddhist-era date, service place 1
        ' and provider. pROWID is cleared before the screen opens.
        pPID = "99107" : sSEQ = "9910701" : sDATE_SERV = Thai(Date.Today) : sSERVPLACE = "1" : sPROVIDER = "P9901" : pROWID = ""
        Dim frm As New frmDental
        frm.Show()
        NoFault()
        ' Only GUM1 and GUM2 of the six gum boxes are filled, so the save must be refused.
        Fill(frm, "txtDENTTYPE", "3", "txtPTEETH", "20", "txtPCARIES", "2", "txtPFILLING", "1", "txtPEXTRACT", "0",
             "txtDTEETH", "4", "txtDCARIES", "1", "txtDFILLING", "0", "txtDEXTRACT", "0", "txtGUM1", "1", "txtGUM2", "2")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("กรุณาบันทึกการตรวจทันตปริทันต์ ให้ครบ!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_dental WHERE PID = '99107'"))

        ' GUM3 to GUM6 complete the six sextants; the other boxes keep their values.
        Fill(frm, "txtGUM3", "1", "txtGUM4", "1", "txtGUM5", "2", "txtGUM6", "1")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        NoFault()
        ' GUM holds the six codes joined in order: 1, 2, 1, 1, 2, 1 gives 121121.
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
        ' A count of 1 shows the refused second save added nothing.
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
        ' A boy 14 months and 3 days old.
        Person("99108", "1", Date.Today.AddMonths(-14).AddDays(-3))
        ' He gets a home of his own (HID 99108) in village 97, so that village's row in the report
        ' counts only him.
        Db.Run("UPDATE m_person SET HID = '99108' WHERE PID = '99108'")
        Db.Run("DELETE FROM m_home WHERE HID = '99108'")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'99108','1','97','97','97','01','10','1')", vHcode)
        Db.Run("DELETE FROM m_nutrition WHERE PID = '99108'")
        ' Weight 10 yesterday, inside the 30-day range set below; the record is STATUS_AF 2.
        Db.Run("INSERT INTO m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,STATUS_AF) VALUES (@p0,'99108','9910801',@p1,'10','76','2')", vHcode, Ymd(Date.Today.AddDays(-1)))
        Db.Run("DELETE FROM l_nutri_age WHERE CODE = '114'")
        ' Row 114 of the age table. His weight, 10, lies between its sd_15_wt of 8.5 and sd15_wt
        ' of 11, and the grading is expected to give 3.
        Db.Run("INSERT INTO l_nutri_age (CODE,sd_2_wt,sd_15_wt,sd15_wt,sd2_wt) VALUES ('114','8','8.5','11','12')")
        ' rNlevel is set as the 0 to 2 years menu item sets it before opening the report.
        rNlevel = "1"
        Dim frm As New frmRptNLEVEL
        frm.Show()
        NoFault()
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = Date.Today.AddDays(-30)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = Date.Today
        Ctl(Of RadioButton)(frm, "optType1").PerformClick()
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        NoFault()
        ' The grade is written back to his growth row, not only shown.
        Assert.Equal("3", Db.Scalar("SELECT NLEVEL FROM m_nutrition WHERE PID = '99108'"))
        ' The row is found by the text 100197, which is the home's CHANGWAT 10, AMPUR 01 and
        ' TAMBON 97 run together, and by village 97.
        Dim row As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "100197" AndAlso i.SubItems(1).Text = "97")
        ' Target 1, assessed 1, and the grade column 100.00 (1): one child of one, shown as a
        ' percentage with the count.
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
        ' A delivery of gravida 2 five days back; the visit is expected under this latest
        ' pregnancy.
        Db.Run("INSERT INTO m_labor (HOSPCODE,PID,GRAVIDA,BDATE,STATUS_AF) VALUES (@p0,'99111','2',@p1,'2')", vHcode, Ymd(Date.Today.AddDays(-5)))
        ' The signed-in provider is kept and put back at the end, since vPROVIDER_ID is shared by
        ' every screen.
        Dim signedIn As String = vPROVIDER_ID
        pPID = "99111" : sPID = "99111" : sSEQ = "9911101" : sDATE_SERV = Thai(Date.Today) : vPROVIDER_ID = "P9901"
        ' The first pass only needs to save without fault. The second saves the same visit date
        ' again and must show the refusal.
        For Each expected As String In {"", "ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!"}
            Dialogs.Answering("OK")
            ' A new timer is armed for each pass, because each one stops after finding its dialog.
            WhenShown(Of frmPostNatal)(
                Sub(dlg)
                    Fill(dlg, "txtPPRESULT", "1")
                    Enter(dlg, "txtPPRESULT")
                    Ctl(Of Button)(dlg, "cmdSAVE").PerformClick()
                End Sub)
            Using frm As New frmPostNatal
                ' ShowDialog returns after the work closes the dialog.
                frm.ShowDialog()
            End Using
            NoFault()
            If expected <> "" Then Assert.Contains(expected, Dialogs.Shown)
        Next
        ' GROUP_CONCAT over all her rows yields one entry, so only the first pass wrote. PPCARE is
        ' today's visit date and BDATE the delivery's date.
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
        ' The child's MOTHER holds the mother's CID, through which the screen is expected to find
        ' MPID 99109.
        Db.Run("UPDATE m_person SET MOTHER = '1100000099109' WHERE PID = '99110'")
        Db.Run("DELETE FROM m_newborn WHERE PID = '99110'")
        ' An existing birth record with ASPHYXIA 1 and weight 3000, to be changed.
        Db.Run("INSERT INTO m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,STATUS_AF) VALUES (@p0,'99110','99109','1','39',@p1,'1','10666','1','1','1','3000','1','1','2','2')", vHcode, Ymd(Date.Today.AddDays(-20)))
        Dim frm As New frmNewbornAdd
        frm.Show()
        Ctl(Of Control)(frm, "txtPID").Text = "99110"
        Enter(frm, "txtPID")
        NoFault()
        Assert.Equal("99109", Ctl(Of Control)(frm, "txtMPID").Text)
        ' Only asphyxia and weight are changed; the other boxes keep what the lookup loaded.
        Fill(frm, "txtASPHYXIA", "2", "txtBWEIGHT", "3050")
        ' Enter on txtTSH runs its handler before the save, as a user tabbing through would.
        Enter(frm, "txtTSH")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdLABORSAVE").PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' GA 39 is unchanged, ASPHYXIA 2 comes from the asphyxia box and the weight is the new
        ' 3050.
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
        ' The place is first the unit's own code, which must be refused.
        Fill(frm, "txtDATE_SERV", Thai(Date.Today.AddDays(-2)), "txtWEIGHT", "9.8", "txtHEIGHT", "75", "txtPPPLACE", vHcode, "txtPROVIDER", "P9901")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้หากให้บริการเองต้องไปบันทึกหน้าบริการเท่านั้น!!!", Dialogs.Shown)
        ' A count of 0 shows the refusal wrote nothing.
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_nutrition WHERE PID = '99112'"))

        ' With another unit's code the same entry saves.
        Fill(frm, "txtPPPLACE", "10666")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        NoFault()
        ' The place typed in txtPPPLACE lands in NUTRITIONPLACE, with the weight, height and
        ' provider as typed.
        Assert.Equal("10666|9.8|75|P9901", Db.Scalar("SELECT CONCAT(NUTRITIONPLACE,'|',WEIGHT,'|',HEIGHT,'|',PROVIDER) FROM m_nutrition WHERE PID = '99112' AND DATE_SERV = @p0", Ymd(Date.Today.AddDays(-2))))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmRptDSPM: processing counts the children who reach a screening age (9 months here) within
    ''' the chosen dates.
    ''' </summary>
    <Fact>
    Public Sub DspmReportCountsTheChildrenAtScreeningAge()
        ' The boy turned nine months old five days ago, inside the 30-day range below.
        Person("99113", "1", Date.Today.AddMonths(-9).AddDays(-5))
        Dim frm As New frmRptDSPM
        frm.Show()
        NoFault()
        Ctl(Of DateTimePicker)(frm, "DateTimePicker1").Value = Date.Today.AddDays(-30)
        Ctl(Of DateTimePicker)(frm, "DateTimePicker2").Value = Date.Today
        Ctl(Of Button)(frm, "cmdProcess").PerformClick()
        NoFault()
        Dim first As ListViewItem = Ctl(Of ListView)(frm, "ListView1").Items(0)
        ' The first row is the total line.
        Assert.Equal("จำนวนเด็กทั้งหมด", first.Text)
        ' At least 1, since other children already in the database may also reach a screening age
        ' in the range.
        Assert.True(CInt(first.SubItems(1).Text) >= 1)
        frm.Close()
    End Sub

    ''' <summary>frmSchoolNutrition opens with its school list and processes without a fault.</summary>
    <Fact>
    Public Sub SchoolNutritionReportProcesses()
        Dim frm As New frmSchoolNutrition
        frm.Show()
        ' Only faults are checked here: one check after opening and one after processing.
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
        ' An existing record seven days back with PTEETH 12, PCARIES 1, DTEETH 10 and DCARIES 2.
        Db.Run("INSERT INTO m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,DTEETH,DCARIES,PROVIDER,D_UPDATE,STATUS_AF) VALUES (@p0,'99114','9911401',@p1,'3','1','12','1','10','2','P9901','20240101000000','2')", vHcode, Ymd(Date.Today.AddDays(-7)))
        sSEQ = ""
        Dim frm As New frmDentalReport
        frm.Show()
        Ctl(Of TextBox)(frm, "txtPID").Text = "99114"
        Enter(frm, "txtPID")
        NoFault()
        ' Row 0 is his only record; picking it is what cmdEdit acts on.
        ClickRow(frm, "ListView1", 0)
        ' Armed before cmdEdit, which opens frmDental modally on the picked row.
        WhenShown(Of frmDental)(
            Sub(dlg)
                ' The loaded PTEETH of 12 shows frmDental opened on the picked record.
                Assert.Equal("12", Ctl(Of Control)(dlg, "txtPTEETH").Text)
                Fill(dlg, "txtPCARIES", "3")
                Ctl(Of Button)(dlg, "cmdSave").PerformClick()
            End Sub)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdEdit").PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' Only PCARIES changed, from 1 to 3; the other counts kept their values.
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
        ' The visit handed to frmANCdetail: person, visit number, gravida 1, GA 20, Buddhist-era
        ' visit date and provider.
        pPID = "99115" : sSEQ = "9911501" : sGRAVIDA = "1" : sGA = "20" : ancDATE = Thai(Date.Today) : sPROVIDER = "P9901"
        ' The first opening must save; the second, on the same visit, must be refused.
        For Each expected As String In {"บันทึกข้อมูลเรียบร้อยแล้ว", "มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้!!!"}
            Dialogs.Answering("OK")
            ' A new timer is armed for each opening, since each stops once it finds its dialog.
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
        ' One n_anc row after two openings shows the second wrote nothing.
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_anc WHERE PID = '99115'"))
        ' The m_anc row takes GA 20, the result, place 10999 and the visit number.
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
        ' Gravida 2 with no m_labor row, so the pregnancy is not delivered and belongs in the
        ' list.
        Db.Run("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,STATUS_AF) VALUES (@p0,'99116','2',@p1,@p2,'1')", vHcode, Ymd(Date.Today.AddDays(-100)), Ymd(Date.Today.AddDays(180)))
        Dim frm As New frmANC
        frm.Show()
        WhenShown(Of frmPrenatalName)(
            Sub(dlg)
                Dim lv As ListView = Ctl(Of ListView)(dlg, "ListView1")
                For Each item As ListViewItem In lv.Items
                    ' Every row is set, so her row ends up the only one selected.
                    item.Selected = (item.Text = "99116")
                Next
                ' The double-click is invoked directly, as selecting from code raises no
                ' DoubleClick.
                dlg.GetType().GetMethod("ListView1_DoubleClick", Flags).Invoke(dlg, New Object() {lv, EventArgs.Empty})
            End Sub)
        ' cmdPRENATAL returns once the list dialog has closed.
        Ctl(Of Button)(frm, "cmdPRENATAL").PerformClick()
        NoFault()
        Assert.Equal("99116", Ctl(Of TextBox)(frm, "txtPID").Text)
        Assert.Equal("ทดสอบ99116", Ctl(Of TextBox)(frm, "txtName").Text)
        ' Her pregnancy list shows gravida 2 first.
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
        ' T92 and T93 are both active; T92 is taken off in the settings while T93 stays on and
        ' shows the list still fills.
        Db.Run("INSERT INTO l_vaccinetype (VACCINE_CODE,DUP,VACCINE_DESC_T,VACCINE_DESC_E,STATUS) VALUES ('T92','1','วัคซีนเลิกใช้','Retired vaccine','1'),('T93','1','วัคซีนใช้อยู่','Vaccine in use','1')")
        Dim frm As New frmEPI
        frm.Show()
        WhenShown(Of frmSettingVaccine)(
            Sub(dlg)
                ' Only T92 is unticked; Single fails unless T92 is listed exactly once.
                Ctl(Of ListView)(dlg, "ListView1").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "T92").Checked = False
                Ctl(Of Button)(dlg, "cmdSave").PerformClick()
            End Sub)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdVaccineConfig").PerformClick()
        NoFault()
        frm.Close()
        ' Unticking set T92 to STATUS 0.
        Assert.Equal("0", Db.Scalar("SELECT STATUS FROM l_vaccinetype WHERE VACCINE_CODE = 'T92'"))
        Dim again As New frmEPI
        again.Show()
        ' The codes offered are read from the combo's DataSource, cast to a DataTable, through its
        ' VACCINE_CODE column.
        Dim offered = CType(Ctl(Of ComboBox)(again, "cboVACCINETYPE").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("VACCINE_CODE").ToString()).ToList()
        Assert.Contains("T93", offered)
        Assert.DoesNotContain("T92", offered)
        again.Close()
    End Sub

    ''' <summary>Opens a top-level screen as the main menu does (Activator.CreateInstance + Show).</summary>
    Private Shared Function Open(Of T As Form)() As T
        ' Activator builds the form through its parameterless constructor, as the menu does.
        Dim f As T = CType(Activator.CreateInstance(GetType(T)), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Lets the screen's timers run until the condition holds (at most 10 s).</summary>
    Private Shared Sub Until(ByVal done As Func(Of Boolean))
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        ' The loop gives up silently after 10 000 ms; the assertion after the call then reports
        ' the failed wait.
        Do Until done() OrElse sw.ElapsedMilliseconds > 10000
            Application.DoEvents()
            ' The 20 ms sleep keeps the loop from spinning while the screen's timers are due.
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Clicks a report button with the viewer held back and returns the table the screen handed it.</summary>
    Private Shared Function Printed(ByVal frm As Form, ByVal button As String) As DataTable
        ' strForTest is set to 1 only for the click and reset in Finally, so a failing click does
        ' not leave it set for later tests.
        ClsLicense.strForTest = "1"
        Try
            ' The button is checked first because PerformClick does nothing on a disabled button,
            ' and the table read after it would be stale.
            Assert.True(Ctl(Of Button)(frm, button).Enabled, button & " is disabled")
            Ctl(Of Button)(frm, button).PerformClick()
            Application.DoEvents()
        Finally
            ClsLicense.strForTest = ""
        End Try
        ' The table is read from the form's private CurrentReportDataSource field, through its
        ' Value, after the click set it.
        Return CType(frm.GetType().GetField("CurrentReportDataSource", Flags).GetValue(frm).Value, DataTable)
    End Function

    ''' <summary>The rows of a list view, each as its cells joined with "|".</summary>
    Private Shared Function Rows(ByVal frm As Form, ByVal list As String) As List(Of String)
        ' A row with cells a, b and c becomes "a|b|c", which lets tests match whole rows as
        ' strings.
        Return Ctl(Of ListView)(frm, list).Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))).ToList()
    End Function

    ''' <summary>
    ''' A second database on the test server stands for the MyData central server (l_config_mypcu_pro row 01
    ''' points at it); the given SQL makes its tables.
    ''' </summary>
    Private Shared Sub Central(ByVal sql As String, ByVal ParamArray values() As Object)
        ' The connection names no database, so the command can drop and create mydata_mch.
        Using cn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=127.0.0.1;Port=" & Db.Port & ";User Id=fenvatro;Pwd=fenvatro;CharSet=utf8mb4")
            cn.Open()
            ' The database is dropped and made again on every call, so a test sees only the tables
            ' and rows its own SQL makes. CREATE TABLE … LIKE his43.… copies a table's layout from
            ' his43.
            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand("DROP DATABASE IF EXISTS mydata_mch; CREATE DATABASE mydata_mch; USE mydata_mch; " & sql, cn)
            ' Values are bound as @p0, @p1 and so on, in order, matching the placeholders in the
            ' SQL.
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
        ' l_config_mypcu_pro is emptied and given only row 1, pointing at mydata_mch on the test
        ' server's port.
        Db.Run("DELETE FROM l_config_mypcu_pro")
        Db.Run("INSERT INTO l_config_mypcu_pro (ROWID,HOST,PORT,DATABASENAME,USERNAME,PASSWORD,AMOUNT) VALUES (1,'127.0.0.1',@p0,'mydata_mch','fenvatro','fenvatro','5000')", Db.Port)
    End Sub

    Private Shared Function CentralScalar(ByVal sql As String) As String
        Using cn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=127.0.0.1;Port=" & Db.Port & ";User Id=fenvatro;Pwd=fenvatro;Database=mydata_mch;CharSet=utf8mb4")
            cn.Open()
            ' Convert.ToString gives an empty string for a null or DBNull result.
            Return Convert.ToString(New MySql.Data.MySqlClient.MySqlCommand(sql, cn).ExecuteScalar())
        End Using
    End Function

    ''' <summary>The person's home in village 96, as frmHome would have saved it.</summary>
    Private Shared Sub Home(ByVal pid As String)
        ' HID is set to the PID, so each person gets a home of their own.
        Db.Run("UPDATE m_person SET HID = @p0 WHERE PID = @p0", pid)
        Db.Run("DELETE FROM m_home WHERE HID = @p0", pid)
        ' The house number is also the PID, and village name, village and tambon are 96.
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,@p1,@p1,'96','96','96','01','10','1')", vHcode, pid)
    End Sub

    ''' <summary>
    ''' frmANCOther: the online pull (cmdOnline, enabled once the MyData server answers) copies the visits
    ''' other units recorded for this unit's women into my_anc and lists them; the list goes to the report;
    ''' a visit already recorded here drops out of the list.
    ''' </summary>
    <Fact>
    Public Sub AncOtherPullsListsAndPrintsVisitsElsewhere()
        Person("99121", "2", Date.Today.AddYears(-24))
        Db.Run("DELETE FROM m_anc WHERE PID = '99121'")
        Dim cid As String = ModEnCrypt.Encode("1100000099121")
        ' The server holds her twice under one encoded CID: at this unit (TYPEAREA 1) and as PID
        ' 555 at 10666 (TYPEAREA 4). The ANC visit is recorded under the 10666 PID, so it reaches
        ' her only through the CID.
        Central("CREATE TABLE m_person LIKE his43.m_person; CREATE TABLE m_anc LIKE his43.m_anc; " &
                "INSERT INTO m_person (HOSPCODE,PID,CID,TYPEAREA,DISCHARGE) VALUES ('10999','99121',@p0,'1','9'),('10666','555',@p0,'4','9'); " &
                "INSERT INTO m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,GA,ANCRESULT,ANCPLACE) VALUES ('10666','555','1',@p1,'1','12','1','10666')", cid, Ymd(Date.Today.AddDays(-9)))
        Dim frm As frmANCOther = Open(Of frmANCOther)()
        ' The screen's Timer1 is waited out first; cmdOnline, enabled once the MyData server
        ' answers, must then be on.
        Until(Function() Not frm.Timer1.Enabled)
        Assert.True(frm.cmdOnline.Enabled)
        Dialogs.Answering("OK")
        frm.cmdOnline.PerformClick()
        NoFault()
        Dim row As String = Rows(frm, "ListView2").Single()
        Assert.StartsWith("99121|", row)
        ' The visit date is shown as d MMM yyyy in the thread's culture, followed by the result
        ' and the other unit's name.
        Assert.EndsWith("|1|" & Date.Today.AddDays(-9).ToString("d MMM yyyy") & "|ปกติ|โรงพยาบาลแม่ข่าย", row)
        Dim rpt As DataTable = Printed(frm, "cmdPrintReport1")
        ' The report table gets the PID in FIELD3 and the unit's name in FIELD11.
        Assert.Equal("99121|โรงพยาบาลแม่ข่าย", rpt.Rows(0)("FIELD3") & "|" & rpt.Rows(0)("FIELD11"))

        ' A visit of the same date and gravida is now on file here, so the refresh (Button2) drops
        ' the pulled one.
        Db.Run("INSERT INTO m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCPLACE,STATUS_AF) VALUES (@p0,'99121','',@p1,'1','10666','2')", vHcode, Ymd(Date.Today.AddDays(-9)))
        frm.Button2.PerformClick()
        NoFault()
        Assert.Empty(Rows(frm, "ListView2"))
        ' With the list empty, the print button is disabled.
        Assert.False(frm.cmdPrintReport1.Enabled)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmCAcirvix: a cervical screening at another unit is added to n_ca_cirvix (the unit's own code is
    ''' refused), its result changed through the list and the record deleted (STATUS_AF 8).
    ''' </summary>
    <Fact>
    Public Sub CervixScreeningIsAddedChangedAndDeleted()
        Person("99122", "2", Date.Today.AddYears(-35))
        Db.Run("DELETE FROM n_ca_cirvix WHERE PID = '99122'")
        Dim day As String = Ymd(Date.Today.AddDays(-4))
        Dim frm As frmCAcirvix = Open(Of frmCAcirvix)()
        Fill(frm, "txtPID", "99122")
        Enter(frm, "txtPID")
        NoFault()
        ' The unit's own code as the place must be refused.
        Fill(frm, "txtDATE_SERV", Thai(Date.Today.AddDays(-4)), "txtVACCINEPLACE", vHcode, "txtRESULT", "1")
        Dialogs.Answering("OK")
        frm.cmdAdd.PerformClick()
        Assert.Contains("ให้บริการเองไม่สามารถบันทึกได้!!! ", Dialogs.Shown)
        ' A count of 0 shows the refusal wrote nothing.
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM n_ca_cirvix WHERE PID = '99122'"))
        Fill(frm, "txtVACCINEPLACE", "10666")
        frm.cmdAdd.PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' Saved at 10666 with result 1 and STATUS_AF 2.
        Assert.Equal("10666|1|2", Db.Scalar("SELECT CONCAT(HOSP_SERV,'|',RESULT,'|',STATUS_AF) FROM n_ca_cirvix WHERE PID = '99122' AND DATE_SERV = @p0", day))

        ClickRow(frm, "ListView1", 0)
        ' Picking a row made elsewhere enables cmdSave for an edit.
        Assert.True(frm.cmdSave.Enabled)
        Fill(frm, "txtRESULT", "2")
        frm.cmdSave.PerformClick()
        NoFault()
        ' The result is changed in place; the date still finds the row.
        Assert.Equal("2", Db.Scalar("SELECT RESULT FROM n_ca_cirvix WHERE PID = '99122' AND DATE_SERV = @p0", day))

        ClickRow(frm, "ListView1", 0)
        ' Yes confirms the delete.
        Dialogs.Answering("Yes")
        frm.cmdDel.PerformClick()
        NoFault()
        ' Deleting sets STATUS_AF 8 rather than removing the row, and the list no longer shows it.
        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM n_ca_cirvix WHERE PID = '99122'"))
        Assert.Empty(Rows(frm, "ListView1"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmCAcirvix "update from own services" (Button2): the unit's own screening diagnoses (the codes set for
    ''' PP type 02) become n_ca_cirvix rows at this unit, which the screen shows but does not let be changed.
    ''' </summary>
    <Fact>
    Public Sub CervixScreeningTakesTheUnitsOwnDiagnoses()
        Person("99123", "2", Date.Today.AddYears(-40))
        ' A home of her own in village 96.
        Home("99123")
        Db.Run("DELETE FROM r_pp_report_config WHERE PP_TYPE = '02'")
        ' Z014 and Z124 are the screening codes set for PP type 02.
        Db.Run("INSERT INTO r_pp_report_config (PP_TYPE,PP_DESC,DX_CODE) VALUES ('02','มะเร็งปากมดลูก','Z014,Z124')")
        Db.Run("DELETE FROM m_diagnosis_opd WHERE PID = '99123'")
        ' A Z124 diagnosis at this unit six days back, STATUS_AF 2.
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,STATUS_AF) VALUES (@p0,'99123','9912301',@p1,'1','Z124','2')", vHcode, Ymd(Date.Today.AddDays(-6)))
        Dim frm As frmCAcirvix = Open(Of frmCAcirvix)()
        Dialogs.Answering("OK")
        frm.Button2.PerformClick()
        NoFault()
        ' The new row is at this unit (10999), with an empty result and STATUS_AF 2.
        Assert.Equal("10999||2", Db.Scalar("SELECT CONCAT(HOSP_SERV,'|',RESULT,'|',STATUS_AF) FROM n_ca_cirvix WHERE PID = '99123' AND DATE_SERV = @p0", Ymd(Date.Today.AddDays(-6))))
        Fill(frm, "txtPID", "99123")
        Enter(frm, "txtPID")
        ClickRow(frm, "ListView1", 0)
        NoFault()
        ' A row made from the unit's own services cannot be saved or deleted here.
        Assert.False(frm.cmdSave.Enabled)
        Assert.False(frm.cmdDel.Enabled)
        frm.Close()
    End Sub

    ''' <summary>frmEpiAppoint: processing lists the vaccine appointments of the period, which go to the report.</summary>
    <Fact>
    Public Sub EpiAppointmentsAreListedAndPrinted()
        Person("99124", "1", Date.Today.AddMonths(-2))
        Db.Run("DELETE FROM l_vaccinetype WHERE VACCINE_CODE = 'T94'")
        Db.Run("INSERT INTO l_vaccinetype (VACCINE_CODE,DUP,VACCINE_DESC_T,VACCINE_DESC_E,STATUS) VALUES ('T94','1','วัคซีนนัด','Appointed vaccine','1')")
        Db.Run("DELETE FROM m_appointment WHERE PID = '99124'")
        ' Two appointments for T94, 20 and 60 days ahead; only the first falls in the 19 to 21 day
        ' range below.
        Db.Run("INSERT INTO m_appointment (HOSPCODE,PID,SEQ,DATE_SERV,APDATE,APTYPE,STATUS_AF) VALUES (@p0,'99124','9912401',@p1,@p2,'T94','1'),(@p0,'99124','9912402',@p1,@p3,'T94','1')", vHcode, Ymd(Date.Today), Ymd(Date.Today.AddDays(20)), Ymd(Date.Today.AddDays(60)))
        Dim frm As frmEpiAppoint = Open(Of frmEpiAppoint)()
        frm.DateTimePicker1.Value = Date.Today.AddDays(19)
        frm.DateTimePicker2.Value = Date.Today.AddDays(21)
        frm.cmdProcess.PerformClick()
        NoFault()
        ' Single requires exactly one listed row to be his.
        Dim row As String = Rows(frm, "ListView1").Single(Function(r) r.Contains("|99124|"))
        Assert.Contains("|วัคซีนนัด (Appointed vaccine)|", row)
        Dim rpt As DataTable = Printed(frm, "cmdPrintReport1")
        ' FIELD6 holds the name and surname joined with a space, as Person stored them.
        Assert.Contains(rpt.Rows.Cast(Of DataRow), Function(r) CStr(r("FIELD6")) = "ทดสอบ99124 แม่และเด็ก")
        frm.Close()
    End Sub

    ''' <summary>frmFluoride: processing lists the fluoride varnish procedures (2377020) of the period for the report.</summary>
    <Fact>
    Public Sub FluorideVarnishIsListedAndPrinted()
        Provider()
        Person("99125", "1", Date.Today.AddYears(-3))
        Db.Run("DELETE FROM m_procedure_opd WHERE PID = '99125'")
        ' Two procedures on the same day: 2377020, which must be listed, and 2330011, which must
        ' not.
        Db.Run("INSERT INTO m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,PROCEDCODE,PROVIDER,STATUS_AF) VALUES (@p0,'99125','9912501',@p1,'2377020','P9901','2'),(@p0,'99125','9912502',@p1,'2330011','P9901','2')", vHcode, Ymd(Date.Today.AddDays(-3)))
        Dim frm As frmFluoride = Open(Of frmFluoride)()
        frm.DateTimePicker1.Value = Date.Today.AddDays(-5)
        frm.DateTimePicker2.Value = Date.Today
        frm.cmdProcess.PerformClick()
        NoFault()
        ' Single requires that only the 2377020 row names him.
        Assert.Single(Rows(frm, "ListView2").Where(Function(r) r.Contains("ทดสอบ99125")))
        Dim rpt As DataTable = Printed(frm, "cmdPrintReport2")
        ' Exactly one report row may hold his name in any field.
        Assert.Equal(1, rpt.Rows.Cast(Of DataRow).Count(Function(r) r.ItemArray.Any(Function(v) Convert.ToString(v).Contains("ทดสอบ99125"))))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmFPappoint: a family-planning service day and its appointment day are saved to n_fpappoint, the
    ''' same service day again is refused, and a double-clicked row is deleted.
    ''' </summary>
    <Fact>
    Public Sub FamilyPlanningAppointmentDaysAreSavedOnceAndDeleted()
        ' A service day 40 days ahead, with its appointment day 90 days after it; any earlier row
        ' for that day is removed.
        Dim serv As Date = Date.Today.AddDays(40)
        Db.Run("DELETE FROM n_fpappoint WHERE DATE_SERV = @p0", Ymd(serv))
        Dim frm As frmFPappoint = Open(Of frmFPappoint)()
        Fill(frm, "txtDATE_SERV", Thai(serv), "txtDATE_SERV2", Thai(serv.AddDays(90)))
        Dialogs.Answering("OK")
        frm.cmdAdd.PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' DATE_AP is the appointment day as yyyyMMdd.
        Assert.Equal(Ymd(serv.AddDays(90)), Db.Scalar("SELECT DATE_AP FROM n_fpappoint WHERE DATE_SERV = @p0", Ymd(serv)))
        Dialogs.Answering("OK")
        frm.cmdAdd.PerformClick()
        ' The same service day again is refused, and the count stays 1.
        Assert.Contains("มีการกำหนดไว้แล้วไม่สามารถบันทึกได้!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_fpappoint WHERE DATE_SERV = @p0", Ymd(serv)))

        Dim lv As ListView = frm.ListView1
        ' The row is found by its service date shown as d MMM yyyy in the thread's culture.
        Dim item As ListViewItem = lv.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = serv.ToString("d MMM yyyy"))
        item.Selected = True
        ' Yes confirms the delete the double-click asks about.
        Dialogs.Answering("Yes")
        frm.GetType().GetMethod("ListView1_DoubleClick", Flags).Invoke(frm, {lv, EventArgs.Empty})
        NoFault()
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM n_fpappoint WHERE DATE_SERV = @p0", Ymd(serv)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmLaborWarning (pregnancies, myMCH 1): the MyData server's new pregnancy notices for this unit's
    ''' women are listed (and handed to the report); accepting a ticked one marks it taken by this unit there and copies the
    ''' pregnancy to m_prenatal (EDC = LMP + 9 months + 7 days); it then leaves the list of new notices.
    ''' </summary>
    <Fact>
    Public Sub LaborWarningAcceptsAPregnancyNotice()
        Person("99126", "2", Date.Today.AddYears(-23))
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99126'")
        ' A new notice (STATUS_AF 0) from 10666 with her plain CID and an empty cCID. Accepting is
        ' expected to fill the accept columns.
        Central("CREATE TABLE my_prenatal (ROWID INT AUTO_INCREMENT PRIMARY KEY, HOSPCODE VARCHAR(5), CID VARCHAR(13), NAME VARCHAR(50), LNAME VARCHAR(50), GRAVIDA VARCHAR(2), LMP VARCHAR(8), " &
                "VDRL_RESULT VARCHAR(1), HB_RESULT VARCHAR(1), HIV_RESULT VARCHAR(1), DATE_HCT VARCHAR(8), HCT_RESULT VARCHAR(3), THALASSEMIA VARCHAR(1), PROVIDER VARCHAR(50), D_UPDATE VARCHAR(14), " &
                "STATUS_AF VARCHAR(1), HOSP_ACCEPT VARCHAR(5), USER_ACCEPT VARCHAR(100), DATE_ACCEPT VARCHAR(14), cCID VARCHAR(255)); " &
                "INSERT INTO my_prenatal (HOSPCODE,CID,NAME,LNAME,GRAVIDA,LMP,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,PROVIDER,D_UPDATE,STATUS_AF) " &
                "VALUES ('10666','1100000099126','ทดสอบ','ครรภ์','2','20240531','1','1','1','','','1','ผู้แจ้ง','20240610093000','0')")
        ' myMCH 1 makes the screen show pregnancy notices; Finally resets it for later tests.
        myMCH = "1"
        Try
            Dim frm As frmLaborWarning = Open(Of frmLaborWarning)()
            ' Button1 is enabled once the screen has loaded the notices.
            Until(Function() frm.Button1.Enabled)
            NoFault()
            Dim item As ListViewItem = frm.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "1100000099126")
            ' The name and surname are shown joined with a space, then gravida 2.
            Assert.Equal("ทดสอบ ครรภ์|2", item.SubItems(2).Text & "|" & item.SubItems(4).Text)
            Dim rpt As DataTable = Printed(frm, "cmdPrintReport2")
            ' The report table gets the CID in FIELD2 and the joined name in FIELD3.
            Assert.Equal("1100000099126|ทดสอบ ครรภ์", rpt.Rows(0)("FIELD2") & "|" & rpt.Rows(0)("FIELD3"))
            item.Checked = True
            Dialogs.Answering("Yes")
            frm.Button1.PerformClick()
            NoFault()
            Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
            ' On the server, the notice becomes STATUS_AF 1, accepted by 10999, with cCID the
            ' encoded CID.
            Assert.Equal("1|10999|" & ModEnCrypt.Encode("1100000099126"), CentralScalar("SELECT CONCAT(STATUS_AF,'|',HOSP_ACCEPT,'|',cCID) FROM my_prenatal"))
            ' EDC is LMP plus 9 months and 7 days: 20240531 plus 9 months is 20250228, plus 7 days
            ' is 20250307.
            Assert.Equal("20240531|20250307|2", Db.Scalar("SELECT CONCAT(LMP,'|',EDC,'|',STATUS_AF) FROM m_prenatal WHERE PID = '99126' AND GRAVIDA = '2'"))
            ' The accepted notice leaves the list of new ones.
            Assert.Empty(frm.ListView1.Items)
            frm.Close()
        Finally
            myMCH = ""
        End Try
    End Sub

    ''' <summary>
    ''' frmMCHvisit as the menu opens it (newborn visits): processing counts the newborns of the period and
    ''' those with a first visit (community service 1A220 on a newborn-care day), records that day as the
    ''' child's BCARE1 and hands the counts to the report.
    ''' </summary>
    <Fact>
    Public Sub PostnatalVisitReportCountsTheNewbornVisits()
        Person("99127", "1", Date.Today.AddDays(-15))
        Db.Run("UPDATE m_person SET NATION = '099' WHERE PID = '99127'")
        Dim visit As String = Ymd(Date.Today.AddDays(-10))
        Db.Run("DELETE FROM m_newborn WHERE PID = '99127'")
        Db.Run("DELETE FROM m_community_service WHERE PID = '99127'")
        Db.Run("DELETE FROM m_newborncare WHERE PID = '99127'")
        ' Born 15 days back; the range below, 16 to 14 days back, holds only that birth day.
        Db.Run("INSERT INTO m_newborn (HOSPCODE,PID,MPID,GRAVIDA,BDATE,STATUS_AF) VALUES (@p0,'99127','1','1',@p1,'2')", vHcode, Ymd(Date.Today.AddDays(-15)))
        Db.Run("INSERT INTO m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,STATUS_AF) VALUES (@p0,'99127','9912701',@p1,'1A220','2')", vHcode, visit)
        ' The newborn-care day equals the 1A220 service day, which makes it a first visit.
        Db.Run("INSERT INTO m_newborncare (HOSPCODE,PID,SEQ,BDATE,BCARE,STATUS_AF) VALUES (@p0,'99127','9912701',@p1,@p2,'2')", vHcode, Ymd(Date.Today.AddDays(-15)), visit)
        ' vMCH empty opens the report on newborns, not mothers.
        vMCH = ""
        Dim frm As frmMCHvisit = Open(Of frmMCHvisit)()
        frm.DateTimePicker1.Value = Date.Today.AddDays(-16)
        frm.DateTimePicker2.Value = Date.Today.AddDays(-14)
        frm.cmdProcess.PerformClick()
        NoFault()
        ' Target 1 and first visit 1, with the second and third visits 0.
        Assert.Equal({"เป้าหมาย|1|0|0|1", "เยี่ยมทารกหลังคลอด ครั้งที่ 1|1|0|0|1", "เยี่ยมทารกหลังคลอด ครั้งที่ 2|0|0|0|0", "เยี่ยมทารกหลังคลอด ครั้งที่ 3|0|0|0|0"}, Rows(frm, "ListView1").ToArray())
        ' BCARE1 takes the visit day; BCARE2 and BCARE3 stay empty.
        Assert.Equal(visit & "||", Db.Scalar("SELECT CONCAT(BCARE1,'|',BCARE2,'|',BCARE3) FROM m_newborn WHERE PID = '99127'"))
        Dim rpt As DataTable = Printed(frm, "cmdPrintReport1")
        ' Report row 1 is the first-visit line, with its count 1 in FIELD8.
        Assert.Equal("เยี่ยมทารกหลังคลอด ครั้งที่ 1|1", rpt.Rows(1)("FIELD4") & "|" & rpt.Rows(1)("FIELD8"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmMomMilk: processing marks each child's latest growth record of the period and counts, per village,
    ''' the children up to 6 months, those assessed and their feeding (FOOD 1 = breast milk only).
    ''' </summary>
    <Fact>
    Public Sub BreastMilkReportCountsTheVillage()
        Person("99128", "2", Date.Today.AddMonths(-3))
        Home("99128")
        Db.Run("DELETE FROM m_nutrition WHERE PID = '99128'")
        ' Two growth records: 20 days back with FOOD 2, and 2 days back with FOOD 1, the latest.
        Db.Run("INSERT INTO m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,FOOD,STATUS_AF) VALUES (@p0,'99128','9912801',@p1,'5','58','2','2'),(@p0,'99128','9912802',@p2,'6','60','1','2')", vHcode, Ymd(Date.Today.AddDays(-20)), Ymd(Date.Today.AddDays(-2)))
        Dim frm As frmMomMilk = Open(Of frmMomMilk)()
        frm.DateTimePicker1.Value = Date.Today.AddDays(-30)
        frm.DateTimePicker2.Value = Date.Today
        frm.cmdProcess.PerformClick()
        NoFault()
        ' REMARK 1 marks the latest record of the period, 9912802.
        Assert.Equal("1", Db.Scalar("SELECT REMARK FROM m_nutrition WHERE PID = '99128' AND SEQ = '9912802'"))
        Dim row As ListViewItem = frm.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "96")
        ' For village 96: target 1, assessed 1, breast milk only 100.00 (1), and the next column
        ' 0.00 (0).
        Assert.Equal({"1", "1", "100.00 (1)", "0.00 (0)"}, {row.SubItems(3).Text, row.SubItems(4).Text, row.SubItems(6).Text, row.SubItems(7).Text})

        ' cmdShow2 fills the name list that the second report is handed.
        frm.cmdShow2.PerformClick()
        NoFault()
        Assert.Single(Rows(frm, "ListView2").Where(Function(r) r.Contains("ทดสอบ99128")))
        Dim rpt As DataTable = Printed(frm, "cmdPrintReport2")
        Assert.Equal(1, rpt.Rows.Cast(Of DataRow).Count(Function(r) r.ItemArray.Any(Function(v) Convert.ToString(v).Contains("ทดสอบ99128"))))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmNutriGIS "show" (cmdAdd): the map page GIS\pingpong.html is written with a marker for each child
    ''' with a position; showing it needs Google Maps in a WebBrowser, which Mono does not render.
    ''' </summary>
    <Fact>
    Public Sub NutritionMapWritesThePageOfTheChildren()
        Person("99129", "1", Date.Today.AddYears(-1))
        Home("99129")
        ' A position on her home, so the child gets a marker on the page.
        Db.Run("UPDATE m_home SET LATITUDE = '16.123456', LONGITUDE = '102.654321' WHERE HID = '99129'")
        Db.Run("DELETE FROM m_nutrition WHERE PID = '99129'")
        ' A graded record three days back, marked REMARK 1, inside the range below.
        Db.Run("INSERT INTO m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,NLEVEL,NLEVEL_2,NLEVEL_3,AGEMONTH,REMARK,STATUS_AF) VALUES (@p0,'99129','9912901',@p1,'9','74','3','3','3','12','1','2')", vHcode, Ymd(Date.Today.AddDays(-3)))
        Dim frm As frmNutriGIS = Open(Of frmNutriGIS)()
        ' Timer1 is waited out before the dates are set.
        Until(Function() Not frm.Timer1.Enabled)
        frm.DateTimePicker1.Value = Date.Today.AddDays(-30)
        frm.DateTimePicker2.Value = Date.Today
        frm.cmdAdd.PerformClick()
        NoFault()
        ' The page is read from the GIS folder under the program's start-up path and must hold the
        ' child's name and latitude.
        Dim page As String = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "GIS", "pingpong.html"))
        Assert.Contains("ทดสอบ99129", page)
        Assert.Contains("16.123456", page)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmSelfBreastCA: a woman's breast self-examination is added to n_breast once a day (a second on the
    ''' same day is refused), moved to another day through the list and deleted; a man is refused.
    ''' </summary>
    <Fact>
    Public Sub BreastSelfExaminationIsAddedOnceADayAndChanged()
        Person("99131", "2", Date.Today.AddYears(-45))
        Person("99132", "1", Date.Today.AddYears(-45))
        Db.Run("DELETE FROM n_breast WHERE PID IN ('99131','99132')")
        Dim frm As frmSelfBreastCA = Open(Of frmSelfBreastCA)()
        Fill(frm, "txtPID", "99131")
        Enter(frm, "txtPID")
        NoFault()
        ' The same date twice: the first add saves, the second is refused.
        For Each expected As String In {"บันทึกข้อมูลเรียบร้อยแล้ว", "ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! "}
            Fill(frm, "txtDATE_SERV", Thai(Date.Today.AddDays(-1)), "txtRESULT", "1")
            Dialogs.Answering("OK")
            frm.cmdAdd.PerformClick()
            NoFault()
            Assert.Contains(expected, Dialogs.Shown)
        Next
        ' One row: yesterday's date, result 1, STATUS_AF 1.
        Assert.Equal(Ymd(Date.Today.AddDays(-1)) & "|1|1", Db.Scalar("SELECT GROUP_CONCAT(CONCAT(DATE_SERV,'|',RESULT,'|',STATUS_AF)) FROM n_breast WHERE PID = '99131'"))

        ClickRow(frm, "ListView1", 0)
        ' The edit moves the record to two days back with result 2.
        Fill(frm, "txtDATE_SERV", Thai(Date.Today.AddDays(-2)), "txtRESULT", "2")
        Dialogs.Answering("OK")
        frm.cmdSave.PerformClick()
        NoFault()
        ' Still one row, now on the new date.
        Assert.Equal(Ymd(Date.Today.AddDays(-2)) & "|2", Db.Scalar("SELECT GROUP_CONCAT(CONCAT(DATE_SERV,'|',RESULT)) FROM n_breast WHERE PID = '99131'"))
        ClickRow(frm, "ListView1", 0)
        Dialogs.Answering("Yes")
        frm.cmdDel.PerformClick()
        NoFault()
        ' Deleting sets STATUS_AF 8.
        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM n_breast WHERE PID = '99131'"))

        Fill(frm, "txtPID", "99132")
        Enter(frm, "txtPID")
        Fill(frm, "txtDATE_SERV", Thai(Date.Today.AddDays(-1)), "txtRESULT", "1")
        Dialogs.Answering("OK")
        frm.cmdAdd.PerformClick()
        ' A man (sex 1) is refused, and the count below shows nothing was written.
        Assert.Contains("ไม่ใช่เพศหญิงไม่สามารถบันทึกได้!!! ", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM n_breast WHERE PID = '99132'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmSpecialPP: a special PP service received at another unit is added to m_specialpp (the unit's own
    ''' code is refused: own services go through the service screen) and changed through the list.
    ''' </summary>
    <Fact>
    Public Sub SpecialPPAddsAServiceElsewhereAndChangesIt()
        Provider()
        Person("99133", "2", Date.Today.AddYears(-30))
        Db.Run("DELETE FROM m_specialpp WHERE PID = '99133'")
        Db.Run("DELETE FROM l_ppspecial WHERE PPSPECIAL_CODE IN ('1B991','1B992')")
        Db.Run("INSERT INTO l_ppspecial (PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS) VALUES ('1B991','คัดกรองทดสอบ','1'),('1B992','คัดกรองอื่น','1')")
        Dim signedIn As String = vPROVIDER_ID
        ' The signed-in provider is set to P9901 and put back in Finally.
        vPROVIDER_ID = "P9901"
        Try
            Dim frm As frmSpecialPP = Open(Of frmSpecialPP)()
            Fill(frm, "txtPID", "99133")
            Enter(frm, "txtPID")
            NoFault()
            ' The unit's own code as the place of service, which must be refused.
            Fill(frm, "txtDATE_SERV", Thai(Date.Today.AddDays(-5)), "txtCOMSERVICE", "1B991", "txtPPPLACE", "1", "txtVACCINEPLACE", vHcode, "txtPROVIDER", "P9901")
            ' optPPPLACE1 is what gives SERVPLACE 1 in the saved row.
            frm.optPPPLACE1.Checked = True
            Dialogs.Answering("OK")
            frm.cmdAdd.PerformClick()
            Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากให้บริการเอง ต้องไปบันทึกหน้าบริการ!!!", Dialogs.Shown)
            Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_specialpp WHERE PID = '99133'"))
            Fill(frm, "txtVACCINEPLACE", "10666")
            frm.cmdAdd.PerformClick()
            NoFault()
            ' Saved with service place 1, code 1B991, place 10666, provider P9901 and STATUS_AF 2.
            Assert.Equal("1|1B991|10666|P9901|2", Db.Scalar("SELECT CONCAT(SERVPLACE,'|',PPSPECIAL,'|',PPSPLACE,'|',PROVIDER,'|',STATUS_AF) FROM m_specialpp WHERE PID = '99133' AND DATE_SERV = @p0", Ymd(Date.Today.AddDays(-5))))

            ClickRow(frm, "ListView1", 0)
            ' Picking a row enables cmdSave for an edit.
            Assert.True(frm.cmdSave.Enabled)
            Fill(frm, "txtCOMSERVICE", "1B992")
            frm.cmdSave.PerformClick()
            NoFault()
            ' Still one row, changed to 1B992.
            Assert.Equal("1B992", Db.Scalar("SELECT PPSPECIAL FROM m_specialpp WHERE PID = '99133'"))
            frm.Close()
        Finally
            vPROVIDER_ID = signedIn
        End Try
    End Sub

    ''' <summary>
    ''' frmSpecialPP delete: refused while the signed-in provider has no citizen ID; otherwise the record
    ''' is marked deleted (STATUS_AF 8) and the correction is logged to m_data_correct.
    ''' </summary>
    <Fact>
    Public Sub SpecialPPDeleteNeedsTheEditorsCitizenId()
        Provider()
        Person("99134", "2", Date.Today.AddYears(-30))
        Db.Run("DELETE FROM m_specialpp WHERE PID = '99134'")
        Db.Run("DELETE FROM l_ppspecial WHERE PPSPECIAL_CODE = '1B993'")
        Db.Run("INSERT INTO l_ppspecial (PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS) VALUES ('1B993','คัดกรองลบ','1')")
        ' An existing record with an empty SEQ, at 10666.
        Db.Run("INSERT INTO m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,STATUS_AF) VALUES (@p0,'99134','',@p1,'1','1B993','10666','P9901','2')", vHcode, Ymd(Date.Today.AddDays(-8)))
        Db.Run("DELETE FROM m_data_correct WHERE TABLENAME = 'SPECIALPP'")
        Dim signedIn As String = vPROVIDER_ID
        vPROVIDER_ID = "P9901"
        Try
            Dim frm As frmSpecialPP = Open(Of frmSpecialPP)()
            Fill(frm, "txtPID", "99134")
            Enter(frm, "txtPID")
            ClickRow(frm, "ListView1", 0)
            NoFault()
            Dialogs.Answering("Yes")
            frm.cmdDel.PerformClick()
            ' Refused while P9901 has no citizen ID; the row keeps STATUS_AF 2.
            Assert.Contains("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", Dialogs.Shown)
            Assert.Equal("2", Db.Scalar("SELECT STATUS_AF FROM m_specialpp WHERE PID = '99134'"))

            ' P9901 gets a 13-digit citizen ID, and the same delete then goes through.
            Db.Run("UPDATE m_provider SET CID = '3100000099134' WHERE PROVIDER = 'P9901'")
            Dialogs.Answering("Yes")
            frm.cmdDel.PerformClick()
            NoFault()
            Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM m_specialpp WHERE PID = '99134'"))
            ' The correction log holds the PID in the form #PID#:#99134#.
            Assert.Contains("#PID#:#99134#", Db.Scalar("SELECT DATA_CORRECT FROM m_data_correct WHERE TABLENAME = 'SPECIALPP'"))
            frm.Close()
        Finally
            vPROVIDER_ID = signedIn
        End Try
    End Sub

    ''' <summary>
    ''' frmPPSpecail with a visit open on the service screen (pPID, sSEQ, sDATE_SERV): the special PP code
    ''' picked is saved to m_specialpp under the visit; opened again on that visit, it changes that record.
    ''' </summary>
    <Fact>
    Public Sub PPSpecialSavesTheCodeOfTheVisit()
        Provider()
        Person("99135", "2", Date.Today.AddYears(-30))
        Db.Run("DELETE FROM m_specialpp WHERE PID = '99135'")
        Db.Run("DELETE FROM l_ppspecial WHERE PPSPECIAL_CODE IN ('1B994','1B995')")
        Db.Run("INSERT INTO l_ppspecial (PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS) VALUES ('1B994','คัดกรองบริการ','1'),('1B995','คัดกรองบริการสอง','1')")
        ' The visit handed to the screen: person, visit number, date as yyyyMMdd, service place 1
        ' and provider.
        pPID = "99135" : sSEQ = "9913501" : sDATE_SERV = Ymd(Date.Today) : sSERVPLACE = "1" : sPROVIDER = "P9901"
        Try
            Dim frm As frmPPSpecail = Open(Of frmPPSpecail)()
            NoFault()
            ' cmdSave is enabled once a visit is handed.
            Assert.True(frm.cmdSave.Enabled)
            Fill(frm, "txtSPECIALPP", "1B994")
            Dialogs.Answering("OK")
            frm.cmdSave.PerformClick()
            NoFault()
            ' Saved under the visit number at 10999 by P9901.
            Assert.Equal("9913501|1B994|10999|P9901", Db.Scalar("SELECT CONCAT(SEQ,'|',PPSPECIAL,'|',PPSPLACE,'|',PROVIDER) FROM m_specialpp WHERE PID = '99135' AND DATE_SERV = @p0", Ymd(Date.Today)))
            frm.Close()

            Dim again As frmPPSpecail = Open(Of frmPPSpecail)()
            ' Reopened on the same visit, the screen loads the saved code.
            Assert.Equal("1B994", again.txtSPECIALPP.Text)
            Fill(again, "txtSPECIALPP", "1B995")
            Dialogs.Answering("OK")
            again.cmdSave.PerformClick()
            NoFault()
            Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
            ' A single value shows the record was changed, not added.
            Assert.Equal("1B995", Db.Scalar("SELECT GROUP_CONCAT(PPSPECIAL) FROM m_specialpp WHERE PID = '99135'"))
            again.Close()
        Finally
            ' The visit globals are reset in Finally.
            sSEQ = "" : sPROVIDER = ""
        End Try
    End Sub

    ''' <summary>
    ''' frmPPSpecail: a second save in the same opening changes the record the first save added.
    ''' </summary>
    <Fact>
    Public Sub PPSpecialSecondSaveChangesTheAddedRecord()
        Provider()
        Person("99142", "2", Date.Today.AddYears(-30))
        Db.Run("DELETE FROM m_specialpp WHERE PID = '99142'")
        Db.Run("DELETE FROM l_ppspecial WHERE PPSPECIAL_CODE IN ('1B984','1B985')")
        Db.Run("INSERT INTO l_ppspecial (PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS) VALUES ('1B984','คัดกรองสาม','1'),('1B985','คัดกรองสี่','1')")
        pPID = "99142" : sSEQ = "9914201" : sDATE_SERV = Ymd(Date.Today) : sSERVPLACE = "1" : sPROVIDER = "P9901"
        Try
            Dim frm As frmPPSpecail = Open(Of frmPPSpecail)()
            Fill(frm, "txtSPECIALPP", "1B984")
            Dialogs.Answering("OK")
            frm.cmdSave.PerformClick()
            Fill(frm, "txtSPECIALPP", "1B985")
            frm.cmdSave.PerformClick()
            NoFault()
            ' A single value shows the second save changed the first save's row.
            Assert.Equal("1B985", Db.Scalar("SELECT GROUP_CONCAT(PPSPECIAL) FROM m_specialpp WHERE PID = '99142'"))
            frm.Close()
        Finally
            sSEQ = "" : sPROVIDER = ""
        End Try
    End Sub

    ''' <summary>
    ''' frmPPgroup (SpecialPP groups): the ticked special PP codes are saved under the group name to
    ''' l_spcailpp_group, a group clicked in the list ticks its codes again, and saving the group again replaces its codes.
    ''' </summary>
    <Fact>
    Public Sub PPGroupSavesTheTickedCodes()
        Db.Run("DELETE FROM l_ppspecial WHERE PPSPECIAL_CODE IN ('1B996','1B997')")
        Db.Run("INSERT INTO l_ppspecial (PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS) VALUES ('1B996','กลุ่มหนึ่ง','1'),('1B997','กลุ่มสอง','1')")
        Db.Run("DELETE FROM l_spcailpp_group WHERE PPGROUP = 'กลุ่มทดสอบ'")
        ' ppspecialform is True while the screen is used and reset in Finally.
        ppspecialform = True
        Try
            Dim frm As frmPPgroup = Open(Of frmPPgroup)()
            NoFault()
            For Each code As String In {"1B996", "1B997"}
                frm.ListView2.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = code).Checked = True
            Next
            Fill(frm, "txtLabGroup", "กลุ่มทดสอบ")
            frm.cmdSave.PerformClick()
            NoFault()
            ' Both codes are saved under the group, read back in code order.
            Assert.Equal("1B996,1B997", Db.Scalar("SELECT GROUP_CONCAT(PPCODE ORDER BY PPCODE) FROM l_spcailpp_group WHERE PPGROUP = 'กลุ่มทดสอบ'"))
            ' The group list shows the name with its count of 2 codes.
            Assert.Contains("กลุ่มทดสอบ|2", Rows(frm, "ListView1"))
            ' All ticks are cleared first, so ticks after the click come only from the saved
            ' group.
            frm.ListView2.Items.Cast(Of ListViewItem).ToList().ForEach(Sub(i) i.Checked = False)
            frm.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "กลุ่มทดสอบ").Selected = True
            frm.GetType().GetMethod("ListView1_Click", Flags).Invoke(frm, {frm.ListView1, EventArgs.Empty})
            Assert.Equal({"1B996", "1B997"}, frm.ListView2.Items.Cast(Of ListViewItem).Where(Function(i) i.Checked).Select(Function(i) i.Text).ToArray())
            ' ListView3 shows the group's two codes.
            Assert.Equal(2, frm.ListView3.Items.Count)

            frm.ListView2.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "1B996").Checked = False
            frm.ListView2.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "1B997").Checked = True
            Fill(frm, "txtLabGroup", "กลุ่มทดสอบ")
            frm.cmdSave.PerformClick()
            NoFault()
            ' Saving the same group again replaces its codes, so only 1B997 remains.
            Assert.Equal("1B997", Db.Scalar("SELECT GROUP_CONCAT(PPCODE) FROM l_spcailpp_group WHERE PPGROUP = 'กลุ่มทดสอบ'"))
            frm.Close()
        Finally
            ppspecialform = False
        End Try
    End Sub

    ''' <summary>
    ''' frmSchool: a house found by number becomes a school of the picked type (n_school, the house typed 2 in
    ''' n_house_type), its classes ticked are saved to n_school_type, and the school is deleted.
    ''' </summary>
    <Fact>
    Public Sub SchoolIsAddedGivenClassesAndDeleted()
        Db.Run("DELETE FROM m_home WHERE HID = '99136'")
        ' A house whose number equals its HID, 99136, in tambon 95.
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'99136','99136','95','95','95','01','10','1')", vHcode)
        Db.Run("DELETE FROM l_cat WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '95'")
        ' The l_cat row names tambon 95 of that house.
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('95','ตำบลทดสอบ','10','01','จังหวัดทดสอบ','อำเภอทดสอบ')")
        Db.Run("DELETE FROM l_schooltype WHERE SCHOOLTYPE_CODE = '9'")
        Db.Run("INSERT INTO l_schooltype (SCHOOLTYPE_CODE,SCHOOLTYPE_DESC,STATUS) VALUES ('9','โรงเรียนทดสอบ','1')")
        Db.Run("DELETE FROM l_schooltype_class WHERE SCHOOLTYPE_CODE = '9'")
        ' School type 9 has two classes, 91 and 92.
        Db.Run("INSERT INTO l_schooltype_class (CLASS_CODE,CLASS_DESC,STATUS,SCHOOLTYPE_CODE) VALUES ('91','ชั้นหนึ่ง','1','9'),('92','ชั้นสอง','1','9')")
        Db.Run("DELETE FROM n_school WHERE HID = '99136'")
        Db.Run("DELETE FROM n_school_type WHERE HID = '99136'")
        Db.Run("DELETE FROM n_house_type WHERE HID = '99136'")
        Dim frm As frmSchool = Open(Of frmSchool)()
        NoFault()
        Fill(frm, "txtHouseSearch", "99136")
        frm.cmdSearch1.PerformClick()
        ' Row 0 is the house the search found.
        ClickRow(frm, "ListView1", 0)
        NoFault()
        Fill(frm, "txtSCHOOLTYPE", "9")
        ' Enter on txtSCHOOLTYPE runs its handler for type 9.
        Enter(frm, "txtSCHOOLTYPE")
        Fill(frm, "txtScoolName", "โรงเรียนบ้านทดลอง")
        frm.cmdDiagAdd.PerformClick()
        NoFault()
        Assert.Equal("โรงเรียนบ้านทดลอง|9", Db.Scalar("SELECT CONCAT(SCHOOL_NAME,'|',SCHOOL_TYPE) FROM n_school WHERE HID = '99136'"))
        ' Adding the school also types the house 2 in n_house_type.
        Assert.Equal("2", Db.Scalar("SELECT HTYPE FROM n_house_type WHERE HID = '99136'"))

        Dim lv As ListView = frm.ListView2
        lv.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "99136").Selected = True
        frm.GetType().GetMethod("ListView2_Click", Flags).Invoke(frm, {lv, EventArgs.Empty})
        NoFault()
        ' The classes of type 9 are shown as name and code.
        Assert.Equal({"ชั้นหนึ่ง|91", "ชั้นสอง|92"}, Rows(frm, "ListView3").ToArray())
        ' Only the second class, 92, is ticked.
        frm.ListView3.Items(1).Checked = True
        frm.cmdCardSave.PerformClick()
        NoFault()
        Assert.Equal("92", Db.Scalar("SELECT GROUP_CONCAT(CLASS) FROM n_school_type WHERE HID = '99136' AND SCHOOL_TYPE = '9'"))

        lv.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "99136").Selected = True
        frm.GetType().GetMethod("ListView2_Click", Flags).Invoke(frm, {lv, EventArgs.Empty})
        Dialogs.Answering("Yes")
        frm.cmdDel.PerformClick()
        NoFault()
        ' Deleting removes the n_school row itself.
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM n_school WHERE HID = '99136'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmSurvillancePP: a person's surveillance case is listed by PID, picked, its patient status changed
    ''' and saved, then deleted (STATUS_AF 8).
    ''' </summary>
    <Fact>
    Public Sub SurveillanceCaseIsChangedAndDeleted()
        Provider()
        Person("99137", "1", Date.Today.AddYears(-9))
        Db.Run("DELETE FROM l_surveillance_comp WHERE CODE_NEW = '9'")
        Db.Run("INSERT INTO l_surveillance_comp (CODE_NEW,NAMECOM,STATUS,CODE) VALUES ('9','ไม่มี','1','9')")
        Db.Run("DELETE FROM m_surveillance WHERE PID = '99137'")
        Db.Run("INSERT INTO m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,STATUS_AF) " &
               "VALUES (@p0,'99137','9913701',@p1,'','','','A090','02','','',@p2,'1','01','01','01','10','','','1','','9','','P9901','20240101000000','2')", vHcode, Ymd(Date.Today.AddDays(-2)), Ymd(Date.Today.AddDays(-4)))
        Dim frm As frmSurvillancePP = Open(Of frmSurvillancePP)()
        Fill(frm, "txtPID", "99137")
        ' OK answers any message box the lookup raises.
        Dialogs.Answering("OK")
        Enter(frm, "txtPID")
        NoFault()
        ' If the list is not one row, the failure shows the messages that were shown.
        Assert.True(frm.ListView1.Items.Count = 1, String.Join(" | ", Dialogs.Shown))
        ClickRow(frm, "ListView1", 0)
        NoFault()
        Assert.Equal("A090", frm.txtPDX.Text)
        Assert.True(frm.cmdSave.Enabled)
        Fill(frm, "txtPTSTATUS", "2")
        Dialogs.Answering("OK")
        frm.cmdSave.PerformClick()
        NoFault()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' PTSTATUS is now 2, while DIAGCODE and ILLDATE kept their values.
        Assert.Equal("2|A090|" & Ymd(Date.Today.AddDays(-4)), Db.Scalar("SELECT CONCAT(PTSTATUS,'|',DIAGCODE,'|',ILLDATE) FROM m_surveillance WHERE PID = '99137'"))

        ClickRow(frm, "ListView1", 0)
        Dialogs.Answering("Yes")
        frm.cmdDel.PerformClick()
        NoFault()
        ' Deleting sets STATUS_AF 8.
        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM m_surveillance WHERE PID = '99137'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmCAcirvix online pull (cmdOnline): screenings (Z014) other units recorded for this unit's women are
    ''' taken from the MyData server into my_pap and shown in frmPapOther, where the ticked ones are saved
    ''' to n_ca_cirvix at the unit that did them and leave the list.
    ''' </summary>
    <Fact>
    Public Sub CervixScreeningTakesInScreeningsElsewhere()
        Person("99138", "2", Date.Today.AddYears(-33))
        Db.Run("DELETE FROM n_ca_cirvix WHERE PID = '99138'")
        Dim cid As String = ModEnCrypt.Encode("1100000099138")
        Dim day As String = Ymd(Date.Today.AddDays(-12))
        ' As in the ANC pull, she is held twice under one encoded CID: at this unit and as PID 556
        ' at 10666, which has the Z014 diagnosis.
        Central("CREATE TABLE m_person LIKE his43.m_person; CREATE TABLE m_diagnosis_opd LIKE his43.m_diagnosis_opd; " &
                "INSERT INTO m_person (HOSPCODE,PID,CID,TYPEAREA,DISCHARGE) VALUES ('10999','99138',@p0,'1','9'),('10666','556',@p0,'4','9'); " &
                "INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE) VALUES ('10666','556','1',@p1,'1','Z014')", cid, day)
        Dim frm As frmCAcirvix = Open(Of frmCAcirvix)()
        ' listed starts at -1, so a dialog that never shows leaves it -1 and the check fails.
        Dim listed As Integer = -1
        WhenShown(Of frmPapOther)(
            Sub(dlg)
                listed = dlg.ListView2.Items.Count
                dlg.CheckBox1.Checked = True
                ' The Click handler is invoked because setting Checked from code does not raise
                ' Click.
                dlg.GetType().GetMethod("CheckBox1_Click", Flags).Invoke(dlg, {dlg.CheckBox1, EventArgs.Empty})
                dlg.Button1.PerformClick()
                ' The count before times 10 plus the count after: one row before and none after
                ' gives 10.
                listed = listed * 10 + dlg.ListView2.Items.Count
            End Sub)
        Dialogs.Answering("OK")
        frm.cmdOnline.PerformClick()
        NoFault()
        Assert.Contains("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล 1 ราย", Dialogs.Shown)
        Assert.Equal(10, listed)
        ' Saved at 10666, the unit that did it, with result 1 and STATUS_AF 1.
        Assert.Equal("10666|1|1", Db.Scalar("SELECT CONCAT(HOSP_SERV,'|',RESULT,'|',STATUS_AF) FROM n_ca_cirvix WHERE PID = '99138' AND DATE_SERV = @p0", day))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmSpecialPP online pull (cmdOnline) and "services elsewhere" (cmdPPother, frmSpecialppOut): the
    ''' MyData server's special PP records of other units for this unit's people go to my_specialpp; the
    ''' person picked in frmSpecialppOut gets the ticked ones in m_specialpp and is loaded on the screen.
    ''' </summary>
    <Fact>
    Public Sub SpecialPPTakesInServicesElsewhere()
        Person("99139", "2", Date.Today.AddYears(-31))
        Db.Run("DELETE FROM m_specialpp WHERE PID = '99139'")
        Db.Run("DELETE FROM l_ppspecial WHERE PPSPECIAL_CODE = '1B201'")
        Db.Run("INSERT INTO l_ppspecial (PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS) VALUES ('1B201','คัดกรองภายนอก','1')")
        Dim cid As String = ModEnCrypt.Encode("1100000099139")
        Dim day As String = Ymd(Date.Today.AddDays(-15))
        ' Same two-PID layout, with the special PP record under PID 557 at 10666.
        Central("CREATE TABLE m_person LIKE his43.m_person; CREATE TABLE m_specialpp LIKE his43.m_specialpp; " &
                "INSERT INTO m_person (HOSPCODE,PID,CID,TYPEAREA,DISCHARGE) VALUES ('10999','99139',@p0,'1','9'),('10666','557',@p0,'4','9'); " &
                "INSERT INTO m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE) VALUES ('10666','557','1',@p1,'1','1B201','10666')", cid, day)
        Dim frm As frmSpecialPP = Open(Of frmSpecialPP)()
        Dialogs.Answering("OK")
        frm.cmdOnline.PerformClick()
        NoFault()
        Assert.Contains("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล 1 ราย", Dialogs.Shown)

        WhenShown(Of frmSpecialppOut)(
            Sub(dlg)
                ' Waits inside the dialog for its Timer1 to finish before picking.
                Until(Function() Not dlg.Timer1.Enabled)
                dlg.ListView2.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "99139").Selected = True
                dlg.GetType().GetMethod("ListView2_Click", Flags).Invoke(dlg, {dlg.ListView2, EventArgs.Empty})
                ' Ticks the first pulled record of the picked person.
                dlg.ListView1.Items(0).Checked = True
                dlg.cmdAdd.PerformClick()
            End Sub)
        frm.cmdPPother.PerformClick()
        NoFault()
        ' Saved with the other unit as the place, service place 1 and STATUS_AF 1.
        Assert.Equal("1B201|10666|1|1", Db.Scalar("SELECT CONCAT(PPSPECIAL,'|',PPSPLACE,'|',SERVPLACE,'|',STATUS_AF) FROM m_specialpp WHERE PID = '99139' AND DATE_SERV = @p0", day))
        Assert.Equal("99139", frm.txtPID.Text)
        ' The person is loaded on the main screen with her one record listed.
        Assert.Single(Rows(frm, "ListView1"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmMCHvisit for mothers (vMCH 1): processing counts the deliveries of the period and the mothers with
    ''' a first postnatal visit (1A210 on a postnatal-care day) and records that day as PPCARE1.
    ''' </summary>
    <Fact>
    Public Sub PostnatalVisitReportCountsTheMothersVisits()
        Person("99140", "2", Date.Today.AddYears(-27))
        Db.Run("UPDATE m_person SET NATION = '099' WHERE PID = '99140'")
        Dim visit As String = Ymd(Date.Today.AddDays(-20))
        Db.Run("DELETE FROM m_labor WHERE PID = '99140'")
        Db.Run("DELETE FROM m_community_service WHERE PID = '99140'")
        Db.Run("DELETE FROM m_postnatal WHERE PID = '99140'")
        ' A delivery 25 days back; the range below, 26 to 24 days back, holds only that day.
        Db.Run("INSERT INTO m_labor (HOSPCODE,PID,GRAVIDA,BDATE,BTYPE,STATUS_AF) VALUES (@p0,'99140','1',@p1,'1','2')", vHcode, Ymd(Date.Today.AddDays(-25)))
        Db.Run("INSERT INTO m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,STATUS_AF) VALUES (@p0,'99140','9914001',@p1,'1A210','2')", vHcode, visit)
        ' PPCARE equals the 1A210 visit day, which makes it a first visit.
        Db.Run("INSERT INTO m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,STATUS_AF) VALUES (@p0,'99140','9914001','1',@p1,@p2,'2')", vHcode, Ymd(Date.Today.AddDays(-25)), visit)
        vMCH = "1"
        Try
            Dim frm As frmMCHvisit = Open(Of frmMCHvisit)()
            frm.DateTimePicker1.Value = Date.Today.AddDays(-26)
            frm.DateTimePicker2.Value = Date.Today.AddDays(-24)
            frm.cmdProcess.PerformClick()
            NoFault()
            ' Target 1 and first visit 1, with the second and third visits 0.
            Assert.Equal({"เป้าหมาย|1|0|0|1", "เยี่ยมมารดาหลังคลอด ครั้งที่ 1|1|0|0|1", "เยี่ยมมารดาหลังคลอด ครั้งที่ 2|0|0|0|0", "เยี่ยมมารดาหลังคลอด ครั้งที่ 3|0|0|0|0"}, Rows(frm, "ListView1").ToArray())
            ' PPCARE1 takes the visit day; PPCARE2 and PPCARE3 stay empty.
            Assert.Equal(visit & "||", Db.Scalar("SELECT CONCAT(PPCARE1,'|',PPCARE2,'|',PPCARE3) FROM m_labor WHERE PID = '99140'"))
            frm.Close()
        Finally
            vMCH = ""
        End Try
    End Sub

    ''' <summary>
    ''' frmLaborWarning (deliveries, myMCH 3): accepting a delivery notice copies the pregnancy (from the
    ''' server's my_prenatal) and the delivery to m_prenatal and m_labor; "accepted" lists it afterwards.
    ''' </summary>
    <Fact>
    Public Sub LaborWarningAcceptsADeliveryNotice()
        Person("99141", "2", Date.Today.AddYears(-26))
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99141'")
        Db.Run("DELETE FROM m_labor WHERE PID = '99141'")
        ' The accept columns shared by both server tables.
        Const Accept As String = "STATUS_AF VARCHAR(1), HOSP_ACCEPT VARCHAR(5), USER_ACCEPT VARCHAR(100), DATE_ACCEPT VARCHAR(14), cCID VARCHAR(255), PROVIDER VARCHAR(50), D_UPDATE VARCHAR(14), REMARK VARCHAR(255)"
        ' The pregnancy notice is STATUS_AF 1 and the delivery notice 0, the one listed as new.
        Central("CREATE TABLE my_prenatal (ROWID INT AUTO_INCREMENT PRIMARY KEY, CID VARCHAR(13), NAME VARCHAR(50), LNAME VARCHAR(50), GRAVIDA VARCHAR(2), LMP VARCHAR(8), " &
                "VDRL_RESULT VARCHAR(1), HB_RESULT VARCHAR(1), HIV_RESULT VARCHAR(1), DATE_HCT VARCHAR(8), HCT_RESULT VARCHAR(3), THALASSEMIA VARCHAR(1), " & Accept & "); " &
                "CREATE TABLE my_labor (ROWID INT AUTO_INCREMENT PRIMARY KEY, CID VARCHAR(13), FNAME VARCHAR(50), LNAME VARCHAR(50), GRAVIDA VARCHAR(2), LMP VARCHAR(8), GA VARCHAR(2), BDATE VARCHAR(8), " &
                "BRESULT VARCHAR(6), BPLACE VARCHAR(1), BHOSP VARCHAR(5), BTYPE VARCHAR(1), BDOCTOR VARCHAR(1), LBORN VARCHAR(1), SBORN VARCHAR(1), " & Accept & "); " &
                "INSERT INTO my_prenatal (CID,NAME,LNAME,GRAVIDA,LMP,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,STATUS_AF,D_UPDATE) VALUES ('1100000099141','ทดสอบ','คลอด','1','20240101','1','1','1','','','1','1','20240102000000'); " &
                "INSERT INTO my_labor (CID,FNAME,LNAME,GRAVIDA,LMP,GA,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,STATUS_AF,PROVIDER,D_UPDATE,REMARK) " &
                "VALUES ('1100000099141','ทดสอบ','คลอด','1','20240101','39','20241001','O800','1','10666','1','1','1','0','0','ผู้แจ้ง','20241002080000','')")
        ' myMCH 3 makes the screen show delivery notices.
        myMCH = "3"
        Try
            Dim frm As frmLaborWarning = Open(Of frmLaborWarning)()
            Until(Function() frm.Button1.Enabled)
            NoFault()
            frm.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "1100000099141").Checked = True
            Dialogs.Answering("Yes")
            frm.Button1.PerformClick()
            NoFault()
            ' EDC: 20240101 plus 9 months is 20241001, plus 7 days is 20241008.
            Assert.Equal("20240101|20241008", Db.Scalar("SELECT CONCAT(LMP,'|',EDC) FROM m_prenatal WHERE PID = '99141' AND GRAVIDA = '1'"))
            ' m_labor gets the delivery as sent, with the same EDC.
            Assert.Equal("20241001|O800|10666|1|0|20241008", Db.Scalar("SELECT CONCAT(BDATE,'|',BRESULT,'|',BHOSP,'|',LBORN,'|',SBORN,'|',EDC) FROM m_labor WHERE PID = '99141' AND GRAVIDA = '1'"))
            Assert.Empty(frm.ListView1.Items)
            ' RadioButton2 lists accepted notices, where this one now appears.
            frm.RadioButton2.PerformClick()
            NoFault()
            Assert.Single(frm.ListView1.Items)
            frm.Close()
        Finally
            myMCH = ""
        End Try
    End Sub

    ''' <summary>
    ''' frmSchool refuses a second school of the same type in a house, and deleting a school whose students
    ''' are still on file (n_school_class).
    ''' </summary>
    <Fact>
    Public Sub SchoolRefusesADuplicateAndDeletingWithStudents()
        Db.Run("DELETE FROM m_home WHERE HID = '99142'")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'99142','99142','95','95','95','01','10','1')", vHcode)
        Db.Run("DELETE FROM l_cat WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '95'")
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('95','ตำบลทดสอบ','10','01','จังหวัดทดสอบ','อำเภอทดสอบ')")
        Db.Run("DELETE FROM l_schooltype WHERE SCHOOLTYPE_CODE = '8'")
        Db.Run("INSERT INTO l_schooltype (SCHOOLTYPE_CODE,SCHOOLTYPE_DESC,STATUS) VALUES ('8','ศูนย์เด็กเล็กทดสอบ','1')")
        Db.Run("DELETE FROM n_school WHERE HID = '99142'")
        ' A type-8 school already stands in the house.
        Db.Run("INSERT INTO n_school (HID,SCHOOL_NAME,SCHOOL_TYPE) VALUES ('99142','ศูนย์เด็กเล็กเดิม','8')")
        Db.Run("DELETE FROM n_school_class WHERE HID = '99142'")
        ' A student is still on its class list.
        Db.Run("INSERT INTO n_school_class (HID,PID,CLASS,STATUS_AF,SCHOOL_TYPE) VALUES ('99142','99143','81','1','8')")
        Dim frm As frmSchool = Open(Of frmSchool)()
        Fill(frm, "txtHouseSearch", "99142")
        frm.cmdSearch1.PerformClick()
        ClickRow(frm, "ListView1", 0)
        Fill(frm, "txtSCHOOLTYPE", "8")
        Enter(frm, "txtSCHOOLTYPE")
        Fill(frm, "txtScoolName", "ศูนย์เด็กเล็กใหม่")
        Dialogs.Answering("OK")
        frm.cmdDiagAdd.PerformClick()
        ' A second school of type 8 in the house is refused.
        Assert.Contains("มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้อีก!!!!", Dialogs.Shown)

        Dim lv As ListView = frm.ListView2
        lv.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "99142").Selected = True
        frm.GetType().GetMethod("ListView2_Click", Flags).Invoke(frm, {lv, EventArgs.Empty})
        Dialogs.Answering("Yes")
        frm.cmdDel.PerformClick()
        NoFault()
        Assert.Contains("ไม่สามารถลบได้ เนื่องจากยังมีข้อมูลนักเรียนอยู่!!!", Dialogs.Shown)
        ' The original school is still the only one.
        Assert.Equal("ศูนย์เด็กเล็กเดิม", Db.Scalar("SELECT GROUP_CONCAT(SCHOOL_NAME) FROM n_school WHERE HID = '99142'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmCAcirvix settings (Button1, frmConfigReportPP for PP type 02): a diagnosis code added to the list is
    ''' saved to the screening codes; a code already listed is refused.
    ''' </summary>
    <Fact>
    Public Sub CervixScreeningCodesAreSetInTheSettings()
        Db.Run("DELETE FROM r_pp_report_config WHERE PP_TYPE = '02'")
        Db.Run("INSERT INTO r_pp_report_config (PP_TYPE,PP_DESC,DX_CODE) VALUES ('02','มะเร็งปากมดลูก','Z014')")
        Dim frm As frmCAcirvix = Open(Of frmCAcirvix)()
        WhenShown(Of frmConfigReportPP)(
            Sub(dlg)
                ' Z014 is already listed, so its add is refused; Z124 is then added and saved.
                Fill(dlg, "txtDIAGCODE", "Z014")
                dlg.cmdAdd.PerformClick()
                Fill(dlg, "txtDIAGCODE", "Z124")
                dlg.cmdAdd.PerformClick()
                dlg.cmdSave.PerformClick()
            End Sub)
        Dialogs.Answering("OK")
        frm.Button1.PerformClick()
        NoFault()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", Dialogs.Shown)
        ' The codes are kept joined with a comma, in the order added.
        Assert.Equal("Z014,Z124", Db.Scalar("SELECT DX_CODE FROM r_pp_report_config WHERE PP_TYPE = '02'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmLaborWarning (antenatal visits, myMCH 2): accepting a visit notice copies the pregnancy from the
    ''' server's my_prenatal and the visit to m_anc at the unit that made it, numbered by its gestational age.
    ''' </summary>
    <Fact>
    Public Sub LaborWarningAcceptsAnAntenatalVisitNotice()
        Provider()
        Person("99144", "2", Date.Today.AddYears(-21))
        Db.Run("DELETE FROM m_prenatal WHERE PID = '99144'")
        Db.Run("DELETE FROM m_anc WHERE PID = '99144'")
        Db.Run("DELETE FROM l_ancno WHERE ANCNO IN ('1','2')")
        ' l_ancno ranges: weeks 1 to 12 are visit 1 and weeks 13 to 18 are visit 2.
        Db.Run("INSERT INTO l_ancno (ANCNO,WEEK_START,WEEK_END) VALUES ('1','1','12'),('2','13','18')")
        Const Accept As String = "STATUS_AF VARCHAR(1), HOSP_ACCEPT VARCHAR(5), USER_ACCEPT VARCHAR(100), DATE_ACCEPT VARCHAR(14), cCID VARCHAR(255)"
        Central("CREATE TABLE my_prenatal (ROWID INT AUTO_INCREMENT PRIMARY KEY, CID VARCHAR(13), NAME VARCHAR(50), LNAME VARCHAR(50), GRAVIDA VARCHAR(2), LMP VARCHAR(8), " &
                "VDRL_RESULT VARCHAR(1), HB_RESULT VARCHAR(1), HIV_RESULT VARCHAR(1), DATE_HCT VARCHAR(8), HCT_RESULT VARCHAR(3), THALASSEMIA VARCHAR(1), " & Accept & "); " &
                "CREATE TABLE my_anc (ROWID INT AUTO_INCREMENT PRIMARY KEY, HOSPCODE VARCHAR(5), CID VARCHAR(13), GRAVIDA VARCHAR(2), DATE_SERV VARCHAR(8), GA VARCHAR(2), ANCRESULT VARCHAR(1), " &
                "PROVIDER VARCHAR(50), D_UPDATE VARCHAR(14), REMARK VARCHAR(255), " & Accept & "); " &
                "INSERT INTO my_prenatal (CID,NAME,LNAME,GRAVIDA,LMP,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,STATUS_AF) VALUES ('1100000099144','ทดสอบ','ฝากครรภ์','1','20240201','1','1','1','','','1','1'); " &
                "INSERT INTO my_anc (HOSPCODE,CID,GRAVIDA,DATE_SERV,GA,ANCRESULT,PROVIDER,D_UPDATE,REMARK,STATUS_AF) VALUES ('10666','1100000099144','1','20240515','15','1','ผู้แจ้ง','20240515100000','','0')")
        myMCH = "2"
        Dim signedIn As String = vPROVIDER_ID
        vPROVIDER_ID = "P9901"
        Try
            Dim frm As frmLaborWarning = Open(Of frmLaborWarning)()
            Until(Function() frm.Button1.Enabled)
            NoFault()
            frm.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "1100000099144").Checked = True
            Dialogs.Answering("Yes")
            frm.Button1.PerformClick()
            NoFault()
            ' EDC: 20240201 plus 9 months is 20241101, plus 7 days is 20241108.
            Assert.Equal("20240201|20241108", Db.Scalar("SELECT CONCAT(LMP,'|',EDC) FROM m_prenatal WHERE PID = '99144' AND GRAVIDA = '1'"))
            ' GA 15 falls in 13 to 18, so ANCNO is 2. The place is 10666, where the visit was
            ' made, and the provider is the signed-in P9901.
            Assert.Equal("2|15|1|10666|P9901", Db.Scalar("SELECT CONCAT(ANCNO,'|',GA,'|',ANCRESULT,'|',ANCPLACE,'|',PROVIDER) FROM m_anc WHERE PID = '99144' AND GRAVIDA = '1' AND DATE_SERV = '20240515'"))
            ' On the server, the visit is marked accepted by 10999.
            Assert.Equal("1|10999", CentralScalar("SELECT CONCAT(STATUS_AF,'|',HOSP_ACCEPT) FROM my_anc"))
            frm.Close()
        Finally
            myMCH = ""
            vPROVIDER_ID = signedIn
        End Try
    End Sub

    ''' <summary>
    ''' frmMCHvisit for mothers (vMCH 1): after processing, the name list shows the delivered mother with her
    ''' first visit and the name report (Print 2) is handed her row.
    ''' </summary>
    <Fact>
    Public Sub PostnatalVisitNameListShowsTheMother()
        ' The same PID as the delivery notice test; its rows are cleared here.
        Person("99141", "2", Date.Today.AddYears(-28))
        Db.Run("DELETE FROM m_labor WHERE PID = '99141'")
        Db.Run("DELETE FROM m_postnatal WHERE PID = '99141'")
        Db.Run("DELETE FROM m_community_service WHERE PID = '99141'")
        Db.Run("INSERT INTO m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,STATUS_AF) VALUES (@p0,'99141','9914101',@p1,'1A210','2')", vHcode, Ymd(Date.Today.AddDays(-30)))
        Db.Run("INSERT INTO m_labor (HOSPCODE,PID,GRAVIDA,BDATE,BTYPE,STATUS_AF) VALUES (@p0,'99141','2',@p1,'1','2')", vHcode, Ymd(Date.Today.AddDays(-35)))
        Db.Run("INSERT INTO m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,STATUS_AF) VALUES (@p0,'99141','9914101','2',@p1,@p2,'2')", vHcode, Ymd(Date.Today.AddDays(-35)), Ymd(Date.Today.AddDays(-30)))
        vMCH = "1"
        Try
            Dim frm As frmMCHvisit = Open(Of frmMCHvisit)()
            frm.DateTimePicker1.Value = Date.Today.AddDays(-36)
            frm.DateTimePicker2.Value = Date.Today.AddDays(-34)
            frm.cmdProcess.PerformClick()
            NoFault()
            ' The birth was 35 days back and the visit 30, five days apart, and the row is
            ' expected to contain (5).
            Assert.Contains(Rows(frm, "ListView2"), Function(r) r.StartsWith("99141|") AndAlso r.Contains("ทดสอบ99141") AndAlso r.Contains("(5)"))
            Dim rpt As DataTable = Printed(frm, "cmdPrintReport2")
            ' FIELD6 holds the name and surname on the row whose FIELD3 is her PID.
            Assert.Equal("ทดสอบ99141 แม่และเด็ก", rpt.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("FIELD3")) = "99141")("FIELD6"))
            frm.Close()
        Finally
            vMCH = ""
        End Try
    End Sub
End Class
