''' <summary>
''' The report and indicator screens: each is opened as the main menu opens it, given a date range
''' that only this test's seeded rows fall in, processed, and its report button's data checked.
''' </summary>
Public Class ReportsJobsTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for every [Fact], so this call runs once before
    ''' each test, ahead of any seeding in that test.
    ''' </summary>
    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>Opens a top-level screen as the main menu does.</summary>
    Private Shared Function Open(Of T As Form)() As T
        ' The `As Form` constraint does not include `New`, so the screen is built through
        ' Activator. A form type without a public parameterless constructor fails here with
        ' MissingMethodException rather than at compile time.
        Dim f As T = CType(Activator.CreateInstance(GetType(T)), T)
        ' Show raises Load before it returns. DoEvents then pumps the queued messages, such as
        ' Shown and first paints, so work the screen starts on opening has run before the test
        ' sets pickers or clicks buttons.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Sets the screen's from/to pickers (DateTimePicker1 and DateTimePicker2).</summary>
    Private Shared Sub Range(ByVal f As Form, ByVal d1 As Date, ByVal d2 As Date)
        ' Find with searchAllChildren True also reaches pickers nested in panels or group boxes.
        ' Indexing (0) throws if the screen has no control of that name, and CType throws if it is
        ' not a DateTimePicker. Setting Value raises ValueChanged, so any handler the screen hangs
        ' on it runs here.
        CType(f.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = d1
        CType(f.Controls.Find("DateTimePicker2", True)(0), DateTimePicker).Value = d2
    End Sub

    ''' <summary>Clicks a report button and returns the table it handed to the viewer that it shows.</summary>
    Private Shared Function Printed(ByVal b As Button) As DataTable
        ' The grab lambda below captures this local, so a table taken inside a timer tick is still
        ' visible after PerformClick returns.
        Dim got As DataTable = Nothing
        ' Takes the first data source of each visible report viewer that has one, then closes that
        ' viewer. When several viewers qualify, the last one scanned wins.
        Dim grab = Sub()
                       ' ToList snapshots OpenForms first, because closing a viewer inside the
                       ' loop changes that collection while it is being walked.
                       For Each v As frmReportView In Application.OpenForms.OfType(Of frmReportView)().ToList()
                           If v.Visible AndAlso v.ReportViewer1.LocalReport.DataSources.Count > 0 Then
                               got = TryCast(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                               v.Close()
                           End If
                       Next
                   End Sub
        ' This is the WinForms timer, since it has a Tick event, and it ticks on the UI thread. If
        ' a report button opens its viewer with ShowDialog, PerformClick blocks until the viewer
        ' closes. Ticks still fire inside that modal loop, so grab can read the viewer's data and
        ' close it, which lets the click return. At 50 ms the timer fires about twenty times a
        ' second while the viewer is up.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub() grab()
        ClsLicense.strForTest = "0"
        ' The timer is started just before the click so it cannot pick up a viewer left open by an
        ' earlier step.
        t.Start()
        Try
            b.PerformClick()
            Application.DoEvents()
        Finally
            t.Stop()
        End Try
        ' Covers a viewer shown without blocking. The click returns at once and the 50 ms tick may
        ' not have come yet, so one direct scan reads a viewer that is still open.
        If got Is Nothing Then grab()
        ' The failure text separates a disabled button, where PerformClick raises no Click, from
        ' one that ran but showed no viewer. It appends the Dialogs.Shown texts so a message the
        ' screen raised is visible in the test output.
        Assert.True(got IsNot Nothing, b.Name & If(b.Enabled, " showed no report ", " is disabled ") & String.Join("; ", Dialogs.Shown))
        Return got
    End Function

    ''' <summary>The rows of a list view as text, for Assert.Contains.</summary>
    Private Shared Function Rows(ByVal lv As ListView) As List(Of String)
        ' Each row becomes its SubItems' texts joined by "|", and SubItems(0) is the item's own
        ' Text. A row "ม.07" with counts 0,0,0,1,0,1 becomes "ม.07|0|0|0|1|0|1", which is the
        ' string the flu test looks for.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    ''' <summary>Calls a screen's private event handler that no button click reaches (combo picks, list clicks).</summary>
    Private Shared Sub Raise(ByVal f As Form, ByVal handler As String, Optional ByVal sender As Object = Nothing)
        ' The lookup uses binding flags because designer-wired handlers are usually private. A
        ' misspelt name makes GetMethod return Nothing and the Invoke call throw
        ' NullReferenceException, and an overloaded name throws AmbiguousMatchException. The
        ' handler always receives EventArgs.Empty, so one that casts e to a richer type fails.
        ' DoEvents afterwards lets work the handler queued finish before the test reads the
        ' screen.
        f.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(f, {sender, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>True when some cell of the table holds the text.</summary>
    Private Shared Function Holds(ByVal dt As DataTable, ByVal text As String) As Boolean
        ' This is a substring test on every cell, so the text also matches inside a longer value.
        ' Convert.ToString turns DBNull into an empty string, so null cells never throw. An empty
        ' text matches any table that has at least one cell.
        Return dt.Rows.Cast(Of DataRow).Any(Function(r) r.ItemArray.Any(Function(v) Convert.ToString(v).Contains(text)))
    End Function

    ''' <summary>True when some row of the list holds the text.</summary>
    Private Shared Function Lists(ByVal lv As ListView, ByVal text As String) As Boolean
        ' Matching runs on the joined row, so one pattern can span several columns through the "|"
        ' separators.
        Return Rows(lv).Any(Function(r) r.Contains(text))
    End Function

    ''' <summary>True when some row of some list on the screen holds the text.</summary>
    Private Shared Function Shows(ByVal f As Control, ByVal text As String) As Boolean
        ' Depth-first walk: the control itself is checked first, then each child in turn, and Any
        ' stops at the first list that holds the text. Tests use it where the list's name is not
        ' fixed or several lists could hold the row.
        If TypeOf f Is ListView AndAlso Lists(CType(f, ListView), text) Then Return True
        Return f.Controls.Cast(Of Control).Any(Function(c) Shows(c, text))
    End Function

    ''' <summary>Selects the list row that holds the text and clicks it.</summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal lv As ListView, ByVal text As String, ByVal handler As String)
        ' Clearing first means only the matched row is selected when the handler reads
        ' SelectedItems. Otherwise a row selected by an earlier pick could still be read.
        lv.SelectedItems.Clear()
        ' First throws InvalidOperationException when no row matches, which fails the test with no
        ' handler call. An empty text matches the first row, since every string contains "". The
        ' NCD screening test relies on this to take ListView3's first row.
        lv.Items.Cast(Of ListViewItem).First(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text)).Contains(text)).Selected = True
        ' The list is passed as sender, because setting Selected in code raises no Click.
        Raise(f, handler, lv)
    End Sub

    ''' <summary>An ICD-10 code in the lookup the reports join to.</summary>
    Private Shared Sub Icd10(ByVal code As String, ByVal thai As String)
        ' Deleting before inserting keeps exactly one lookup row per code, so tests can share a
        ' code such as I10 and be rerun without duplicates. DESC_ENG becomes, for example, "desc
        ' I219".
        Db.Run("DELETE FROM l_icd10 WHERE CODE = @p0", code)
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_THAI,DESC_ENG) VALUES (@p0,@p1,@p2)", code, thai, "desc " & code)
    End Sub

    ''' <summary>A button of the screen by name.</summary>
    Private Shared Function Btn(ByVal f As Form, ByVal name As String) As Button
        ' Used by the shared report jobs, which receive a plain Form and cannot reach designer
        ' fields such as cmdProcess. The lookup throws if the screen lacks a button of that name.
        Return CType(f.Controls.Find(name, True)(0), Button)
    End Function

    ''' <summary>
    ''' The common report job: process, print the summary, list the people and print the list, which
    ''' must hold the person.
    ''' </summary>
    Private Shared Sub ProcessListAndPrint(ByVal f As Form, ByVal pid As String)
        ' The order matters: processing fills the data that cmdPrintReport1 prints and that
        ' cmdShow2 lists. cmdPrintReport2 is pressed only after cmdShow2, so its table is the
        ' listed people that must hold the pid.
        Btn(f, "cmdProcess").PerformClick()
        Assert.True(Printed(Btn(f, "cmdPrintReport1")).Rows.Count > 0)
        Btn(f, "cmdShow2").PerformClick()
        ' Dialogs.Shown must be empty at this point, so a message raised while processing,
        ' printing or listing fails the test with its text.
        Assert.True(Dialogs.Shown.Count = 0, String.Join(";", Dialogs.Shown))
        Assert.True(Holds(Printed(Btn(f, "cmdPrintReport2")), pid))
        f.Close()
    End Sub

    ''' <summary>The coverage report job: process over the range and print the per-village summary.</summary>
    Private Shared Sub ProcessAndPrint(ByVal f As Form, ByVal d1 As Date, ByVal d2 As Date)
        ' The range must be set before cmdProcess, because processing reads the pickers.
        Range(f, d1, d2)
        Btn(f, "cmdProcess").PerformClick()
        ' Checked before printing, so a message from processing is reported as itself rather than
        ' as a missing report.
        Assert.True(Dialogs.Shown.Count = 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(Btn(f, "cmdPrintReport1")).Rows.Count > 0)
        f.Close()
    End Sub

    ''' <summary>Lets the screen's own timers run (screens that load their list on a timer tick).</summary>
    Private Shared Sub Wait(ByVal ms As Integer)
        ' Wait(500) loops about 25 times at 20 ms each. Every pass pumps messages so the screen's
        ' WinForms timers can tick on this thread, and the Sleep keeps the loop from spinning at
        ' full speed.
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>A woman of the area in her first pregnancy: due 8 Jul 2024, five antenatal visits, born on 5 Jul 2024.</summary>
    Private Shared Sub Pregnancy(ByVal pid As String)
        ' A woman (sex "2") born 1 Jan 1995, living in village 07 like every seeded person.
        Person(pid, "2", "19950101")
        ' First pregnancy (GRAVIDA 1), with LMP 1 Oct 2023 and EDC 8 Jul 2024. The antenatal and
        ' labour rows below repeat the same gravida, LMP and EDC.
        Db.Run("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,STATUS_AF) VALUES (@p0,@p1,'1','20231001','20240708','1')", vHcode, pid)
        ' Five visits as {ANCNO, date, GA in weeks}. The first is at GA 10, under the twelve weeks
        ' named by the frmANC12Wks test, and the last at GA 36 on 10 Jun 2024. SEQ is the pid
        ' followed by the visit number, e.g. "8833001" for the first visit of 883300.
        For Each v In {({"1", "20231210", "10"}), ({"2", "20240110", "14"}), ({"3", "20240310", "23"}), ({"4", "20240510", "31"}), ({"5", "20240610", "36"})}
            Db.Run("INSERT INTO m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,'1',@p4,@p5,'1',@p0,'1')", vHcode, pid, pid & v(0), v(1), v(0), v(2))
        Next
        ' The birth is dated 5 Jul 2024, three days before the EDC, with BRESULT 'O800'. The
        ' frmRptANC test's range of Oct 2023 to Sep 2024 covers every visit and the birth.
        Db.Run("INSERT INTO m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,LBORN,STATUS_AF) VALUES (@p0,@p1,'1','20231001','20240708','20240705','O800','1','1','1')", vHcode, pid)
    End Sub

    ''' <summary>A registered chronic patient (E119 diabetes, I10 hypertension) with a follow-up visit and labs on the day.</summary>
    Private Shared Sub Chronic(ByVal pid As String, ByVal code As String, ByVal dateServ As String)
        ' A man born 1 Jan 1960.
        Person(pid, "1", "19600101")
        ' The visit's SEQ is "S" plus the pid, and the follow-up and lab rows below reuse that SEQ
        ' and date, so all of them sit on the same visit.
        Visit(pid, "S" & pid, dateServ, code)
        ' Diagnosed on 1 Jan 2000, with HOSP_RX set to the same vHcode as HOSPCODE.
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF,HOSP_RX) VALUES (@p0,@p1,'20000101',@p2,'03','1',@p0)", vHcode, pid, code)
        ' Follow-up values: BP 130/80, FOOT and RETINA '1', FBS 110, HbA1c 6.5. The eye, foot,
        ' blood-sugar, HbA1c and BP screens all read this one row.
        Db.Run("INSERT INTO m_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,SBP,DBP,FOOT,RETINA,FBS,HA1C,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,'130','80','1','1','110','6.5','1')", vHcode, pid, "S" & pid, dateServ)
        ' One m_labfu row per code, each with result 100, all on the visit's SEQ and date, for the
        ' LDL and microalbumin screens among others.
        For Each lab In {"0531601", "0531002", "0541402", "0440204"}
            Db.Run("INSERT INTO m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,@p4,'100','1')", vHcode, pid, "S" & pid, dateServ, lab)
        Next
    End Sub

    ''' <summary>A person of this unit living in a home of village 07 (tambon 01).</summary>
    Private Shared Sub Person(ByVal pid As String, ByVal sex As String, ByVal birth As String, Optional ByVal typearea As String = "1")
        ' Deleting the person and the home first makes the helper rerunnable with the same pid.
        ' Other tables the tests write, such as m_service, are not cleared here.
        Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
        Db.Run("DELETE FROM m_home WHERE HID = @p0", "H" & pid)
        ' Every home is house 9 in village 07, tambon 01, ampur 01, changwat 10, which are the
        ' same codes Area() writes to l_area and l_cat.
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,@p1,'9','07','01','01','10','1')", vHcode, "H" & pid)
        ' HN equals the pid. The CID is "11000000" plus the pid padded to five, but every pid here
        ' already has six characters, so 880101 gives "11000000880101" before encoding. NAME and
        ' LNAME are stored encoded, and LNAME is "รายงาน" plus the pid, which is why the
        ' appointment test can find "รายงาน881401" in a list. Defaults are DISCHARGE '9', MSTATUS
        ' '1' and TYPEAREA "1", the values the person-report test ticks.
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF,NATION,MSTATUS) VALUES (@p0,@p1,@p2,@p1,@p3,'003',@p4,@p5,@p6,@p7,@p8,'9','1','099','1')",
               vHcode, pid, "H" & pid, ModEnCrypt.Encode("11000000" & pid.PadLeft(5, "0"c)), ModEnCrypt.Encode("ทดสอบ"), ModEnCrypt.Encode("รายงาน" & pid), sex, birth, typearea)
    End Sub

    ''' <summary>A visit of the person with one diagnosis.</summary>
    Private Shared Sub Visit(ByVal pid As String, ByVal seq As String, ByVal dateServ As String, ByVal diag As String)
        ' Every visit is written with INSTYPE '0100', the code that the outpatient and referral
        ' tests map to type '02' in l_instype_new. The one diagnosis is also stored as the visit's
        ' PDX.
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,INSTYPE,MAIN,TYPEIN,SERVPLACE,STATUS_AF,PDX) VALUES (@p0,@p1,@p1,@p2,@p3,'0100','10666','1','1','1',@p4)", vHcode, pid, seq, dateServ, diag)
        ' The same code goes in as DIAGTYPE '1' with clinic '00100' on the same SEQ and date, so
        ' screens reading either table find the visit.
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,'1',@p4,'00100','1','1')", vHcode, pid, seq, dateServ, diag)
    End Sub

    ''' <summary>Village 07 of tambon 01 (ampur 01, province 10) in the unit's area lookups.</summary>
    Private Shared Sub Area()
        ' Both lookups are cleared for this tambon before one row each is inserted. Reruns
        ' therefore leave exactly one village 07 and one tambon name.
        Db.Run("DELETE FROM l_area WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '01'")
        Db.Run("DELETE FROM l_cat WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '01'")
        Db.Run("INSERT INTO l_area (VILLAGE,TAMBOL_ID,AMPHUR_ID,PROVINCE_ID,VILLANAME,STATUS_AF) VALUES ('07','01','01','10','บ้านทดลอง','1')")
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('01','ทดลอง','10','01','กรุงเทพ','พระนคร')")
    End Sub

    ''' <summary>A dental procedure (l_icd9 DENTAL = 'Y') done by dentist P88 on the person's visit.</summary>
    Private Shared Sub DentalCare(ByVal pid As String, ByVal seq As String, ByVal dateServ As String)
        ' The visit carries diagnosis K021, under the SEQ the caller gives.
        Visit(pid, seq, dateServ, "K021")
        ' Procedure 2330011 is re-created with DENTAL 'Y' on every call, so the tests that share
        ' it never see a duplicate row.
        Db.Run("DELETE FROM l_icd9 WHERE CODE = '2330011'")
        Db.Run("INSERT INTO l_icd9 (CODE,DESC_THA,DESC_ENG,DENTAL,STATUS) VALUES ('2330011','อุดฟัน','filling','Y','1')")
        ' Provider P88 (PROVIDERTYPE '02') is likewise replaced on every call before the procedure
        ' row references it.
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'P88'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'P88','ทันต','แพทย์','02','1','1')", vHcode)
        ' The procedure is priced 300 with CHARGEITEM '13' and done by P88, on the visit's SEQ and
        ' date.
        Db.Run("INSERT INTO m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,PROCEDCODE,SERVICEPRICE,CHARGEITEM,PROVIDER,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,'2330011','300','13','P88','1')", vHcode, pid, seq, dateServ)
    End Sub

    <Fact>
    Public Sub FluVaccineReportCountsTheVillageAndListsThePerson()
        ' Born 1930 and vaccinated on 15 Jan 2001, so he is 71 at the service date and falls in
        ' the age column checked below.
        Person("880101", "1", "19300101")
        ' VACCINETYPE '815', with SEQ equal to the pid and the place equal to the unit's own code.
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,'880101','880101','20010115','815',@p0,'1')", vHcode)
        Dim f = Open(Of frmRptFlu)()
        Range(f, New Date(2001, 1, 1), New Date(2001, 1, 31))
        f.cmdProcess.PerformClick()
        ' The village 07 row must carry the six counts shown. The failure text prints every row to
        ' show what was counted instead.
        Assert.True(Lists(f.ListView1, "ม.07|0|0|0|1|0|1"), String.Join(";", Rows(f.ListView1)))
        Dim rpt = Printed(f.cmdPrintReport1)
        Assert.Equal(1, rpt.Rows.Count)
        Assert.Equal("1", rpt.Rows(0)("FIELD9"))  ' 65 years and over
        f.cmdShow2.PerformClick()
        ' FIELD6 of the list report carries the pid.
        Assert.Contains("880101", Printed(f.cmdPrintReport2).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("FIELD6"))))
        f.Close()
    End Sub

    <Fact>
    Public Sub DeathReportCountsTheCauseAndListsThePerson()
        Person("880201", "2", "19300101")
        Icd10("I219", "กล้ามเนื้อหัวใจตายเฉียบพลัน")
        ' Death dated 10 Feb 2001 with cause I219, inside the February 2001 range. The Icd10 call
        ' above gives the cause a lookup row.
        Db.Run("INSERT INTO m_death (HOSPCODE,PID,DDEATH,CDEATH,STATUS_AF) VALUES (@p0,'880201','20010210','I219','1')", vHcode)
        Dim f = Open(Of frmRptDeath)()
        Range(f, New Date(2001, 2, 1), New Date(2001, 2, 28))
        f.cmdProcess.PerformClick()
        Assert.True(Lists(f.ListView2, "I219"), String.Join(";", Rows(f.ListView2)))
        Assert.True(Holds(Printed(f.cmdPrintReport1), "I219"))
        ' Picking the cause row drives the second report, which must then list the deceased
        ' person.
        Pick(f, f.ListView2, "I219", "ListView2_Click")
        Assert.True(Holds(Printed(f.cmdPrintReport2), "880201"))
        f.Close()
    End Sub

    <Fact>
    Public Sub PsychiatricReportSumsTheFiscalYear()
        Person("880301", "1", "19700101")
        Visit("880301", "S880301", "20021105", "F200")
        Dim f = Open(Of frmRptPsycho1)()
        ' Processing runs with no range set. The year is chosen afterwards through the combo.
        f.cmdProcess.PerformClick()
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, because that
        ' event fires only on a user change. The next line therefore calls the handler directly.
        ' The value must be one of the combo's items, or the selection does not change.
        f.cboGYEAR.SelectedValue = "2546"
        Raise(f, "cboGYEAR_SelectionChangeCommitted", f.cboGYEAR)
        Assert.True(f.ListView1.Items.Count > 0)
        Assert.True(Printed(f.cmdPrint1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub PhysicalTherapyReportListsTheVisit()
        Person("880401", "1", "19700101")
        Visit("880401", "S880401", "20030310", "M545")
        ' Procedure 9310101 is priced 150 with CHARGEITEM '14' on the visit, and the printed
        ' report must name that code.
        Db.Run("INSERT INTO m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,PROCEDCODE,SERVICEPRICE,COST,CHARGEITEM,STATUS_AF) VALUES (@p0,'880401','S880401','20030310','9310101','150','0','14','1')", vHcode)
        Dim f = Open(Of frmPTreport)()
        Range(f, New Date(2003, 3, 1), New Date(2003, 3, 31))
        f.cmdProcess.PerformClick()
        Assert.True(Lists(f.ListView1, "880401"), String.Join(";", Rows(f.ListView1)))
        Assert.True(Holds(Printed(f.cmdPrintReport1), "9310101"))
        f.Close()
    End Sub

    <Fact>
    Public Sub OutcomeLedgerTotalsTheDay()
        ' The only seeded row is a ledger entry of 1234 dated 5 Jan 2004. Its PAPER text carries
        ' this test's number, so finding it proves the row came from this test.
        Db.Run("INSERT INTO acc_outcome (DATE_SERV,HOSPCODE,ITEM,SUB_ITEM,PAPER,AMOUNT,STATUS_AF,REMARK) VALUES ('20040105',@p0,'2','ค่าวัสดุ','บจ.880501','1234','1','')", vHcode)
        Dim f = Open(Of frmRptOutcome)()
        Range(f, New Date(2004, 1, 1), New Date(2004, 1, 31))
        f.cmdProcess.PerformClick()
        Assert.True(Lists(f.ListView1, "บจ.880501"), String.Join(";", Rows(f.ListView1)))
        Assert.True(Holds(Printed(f.cmdPrintReport2), "บจ.880501"))
        f.Close()
    End Sub

    <Fact>
    Public Sub TeenLaborReportCountsTheYoungMother()
        Person("880601", "2", "19880101")
        ' A mother born 1 Jan 1988 who gave birth on 1 Mar 2005 is 17 on that day.
        Db.Run("INSERT INTO m_labor (HOSPCODE,PID,GRAVIDA,BDATE,STATUS_AF) VALUES (@p0,'880601','1','20050301','1')", vHcode)
        Dim f = Open(Of frmTeenLabor)()
        Range(f, New Date(2005, 3, 1), New Date(2005, 3, 31))
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0)
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.cmdShow2.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport2), "880601"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Report504CountsTheDiseaseGroup()
        Person("880701", "1", "19700101")
        Visit("880701", "S880701", "20060410", "J00")
        Icd10("J00", "หวัดธรรมดา")
        ' GROUP21 '10' places J00 in the group whose name the list row must show. Area() supplies
        ' the village and tambon lookups the report also uses.
        Db.Run("UPDATE l_icd10 SET GROUP21 = '10' WHERE CODE = 'J00'")
        Area()
        Dim f = Open(Of frmRpt504)()
        Range(f, New Date(2006, 4, 1), New Date(2006, 4, 30))
        f.cmdProcess.PerformClick()
        Assert.True(Lists(f.ListView1, "โรคระบบหายใจ"), String.Join(";", Rows(f.ListView1)))
        Assert.True(Holds(Printed(f.cmdPrintReport1), "โรคระบบหายใจ"))
        ' Clicking the group row drives the second report, which must contain the J00 visit.
        Pick(f, f.ListView1, "โรคระบบหายใจ", "ListView1_Click")
        Assert.True(Holds(Printed(f.cmdPrintReport2), "J00"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DentalByAgeCountsTheMonthAndListsTheVisit()
        Person("880801", "1", "20030101")
        ' Born 1 Jan 2003 and treated on 10 May 2007, so the child is 4 on the service day.
        DentalCare("880801", "S880801", "20070510")
        Dim f = Open(Of frmRptDentAge)()
        Range(f, New Date(2007, 5, 1), New Date(2007, 5, 31))
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0)
        Assert.True(Printed(f.cmdPrint).Rows.Count > 0)
        ' As with the fiscal-year combo, setting SelectedIndex raises no SelectionChangeCommitted.
        ' The handler is called by hand to fill the list behind cmdPrintReport2.
        f.cboSelect.SelectedIndex = 0
        Raise(f, "cboSelect_SelectionChangeCommitted", f.cboSelect)
        Assert.True(Holds(Printed(f.cmdPrintReport2), "880801"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DentalByRightCountsTheMonth()
        Person("880901", "1", "19800101")
        DentalCare("880901", "S880901", "20080610")
        Dim f = Open(Of frmRptDentalRight)()
        Range(f, New Date(2008, 6, 1), New Date(2008, 6, 30))
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0)
        Assert.True(Printed(f.cmdPrint).Rows.Count > 0)
        f.cboSelect.SelectedIndex = 0
        Raise(f, "cboSelect_SelectionChangeCommitted", f.cboSelect)
        Assert.True(Holds(Printed(f.cmdPrintReport2), "880901"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DentalServiceReportCountsTheMonth()
        Person("881001", "1", "19800101")
        DentalCare("881001", "S881001", "20090710")
        Dim f = Open(Of frmRptDent1)()
        Range(f, New Date(2009, 7, 1), New Date(2009, 7, 31))
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0)
        Assert.True(Printed(f.cmdPrint).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub DentalHealthCheckCountsTheType()
        Person("881101", "1", "20000101")
        ' Type '3' is recreated so the screen has a description to show, and the test looks for
        ' that description rather than for the code.
        Db.Run("DELETE FROM l_denttype WHERE DENTTYPE_CODE = '3'")
        Db.Run("INSERT INTO l_denttype (DENTTYPE_CODE,DENTTYPE_DESC,STATUS) VALUES ('3','เด็กประถม','1')")
        ' The dental check is on 10 Aug 2010 for a child born 1 Jan 2000.
        Db.Run("INSERT INTO m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,DCARIES,PCARIES,STATUS_AF) VALUES (@p0,'881101','S881101','20100810','3','1','2','1','1')", vHcode)
        Dim f = Open(Of frmRptDental001)()
        Range(f, New Date(2010, 8, 1), New Date(2010, 8, 31))
        f.cmdProcess.PerformClick()
        Assert.True(Lists(f.ListView1, "เด็กประถม"), String.Join(";", Rows(f.ListView1)))
        Assert.True(Holds(Printed(f.cmdPrintReport1), "เด็กประถม"))
        f.cmdShow2.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport2), "881101"))
        f.Close()
    End Sub

    <Fact>
    Public Sub OutpatientsByRightCountTheNewPatientOfTheYear()
        Person("881201", "1", "19700101")
        Visit("881201", "S881201", "20110315", "J00")
        Db.Run("DELETE FROM l_instype_new WHERE INSTYPE_CODE = '0100'")
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC) VALUES ('02','0100','บัตรทอง')")
        Dim f = Open(Of frm1_op)()
        ' Button2 is clicked before any year is chosen. The referral test also runs this click
        ' before opening its own screen.
        f.Button2.PerformClick()
        f.cboYEAR.SelectedValue = "2554"
        Raise(f, "cboYEAR_SelectionChangeCommitted", f.cboYEAR)
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrint1).Rows.Count > 0)
        ' "02" matches the row of INSTYPE_TYPE '02', which the lookup above assigns to INSTYPE
        ' '0100', the code every seeded visit carries.
        Pick(f, f.ListView1, "02", "ListView1_Click")
        Assert.True(Lists(f.ListView2, "881201"), String.Join(";", Rows(f.ListView2)))
        f.Close()
    End Sub

    <Fact>
    Public Sub AntibioticReportFindsTheColdTreatedWithAntibiotic()
        ' Month '04' is recreated so the April 2012 visit has a name that the first report must
        ' print.
        Db.Run("DELETE FROM l_month WHERE MONTH_ID = '04'")
        Db.Run("INSERT INTO l_month (MONTH_ID,MONTH_NAME) VALUES ('04','เมษายน')")
        Person("881301", "1", "19700101")
        Visit("881301", "S881301", "20120410", "J00")
        ' An antibiotic line on the same SEQ as the J00 visit; the drug row and the cold diagnosis
        ' are both on 10 Apr 2012.
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,STATUS_AF) VALUES (@p0,'881301','S881301','20120410','100100001','Amoxicillin','20','1')", vHcode)
        Dim f = Open(Of frmAntibiotic)()
        Range(f, New Date(2012, 4, 1), New Date(2012, 4, 30))
        f.cmdProcess.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport1), "เมษายน"), String.Join(";", Dialogs.Shown))
        Assert.True(Holds(Printed(f.cmdPrintReport2), "881301"))
        f.Close()
    End Sub

    <Fact>
    Public Sub AppointmentReportListsThePersonOfTheDay()
        Person("881401", "1", "19700101")
        Visit("881401", "S881401", "20130501", "I10")
        Icd10("I10", "ความดันโลหิตสูง")
        Db.Run("DELETE FROM l_aptype WHERE APTYPE_CODE = '881'")
        Db.Run("INSERT INTO l_aptype (APTYPE_CODE,APTYPE_DESC_T,STATUS) VALUES ('881','นัดติดตามความดัน','1')")
        ' The appointment is made at the 1 May 2013 visit for 1 Jun 2013, with the type seeded
        ' just above.
        Db.Run("INSERT INTO m_appointment (HOSPCODE,PID,SEQ,DATE_SERV,APDATE,APTYPE,STATUS_AF) VALUES (@p0,'881401','S881401','20130501','20130601','881','1')", vHcode)
        Dim f = Open(Of frmRptAppoint)()
        ' No process button is pressed here. Setting the picker to the appointment day is what
        ' must fill ListView2, checked on the next line.
        f.DateTimePicker1.Value = New Date(2013, 6, 1)
        Assert.True(Lists(f.ListView2, "นัดติดตามความดัน"), String.Join(";", Rows(f.ListView2)))
        ' Setting Checked raises CheckedChanged but not Click, so the Click handler is raised by
        ' hand to fill ListView1.
        f.CheckBox1.Checked = True
        Raise(f, "CheckBox1_Click", f.CheckBox1)
        Assert.True(Lists(f.ListView1, "รายงาน881401"), String.Join(";", Rows(f.ListView1)))
        Assert.True(Holds(Printed(f.cmdPrint1), "รายงาน881401"))
        f.Close()
    End Sub

    <Fact>
    Public Sub HomeVisitReportCountsTheVisitKindAndListsThePerson()
        Person("881501", "2", "19500101")
        Db.Run("DELETE FROM l_comservice WHERE COMSERVICE_CODE = '1A881'")
        Db.Run("INSERT INTO l_comservice (COMSERVICE_CODE,COMSERVICE_DESC,STATUS) VALUES ('1A881','เยี่ยมบ้านผู้สูงอายุ','1')")
        ' The service on 10 Feb 2014 uses code '1A881', recreated above so the report can show its
        ' description.
        Db.Run("INSERT INTO m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,STATUS_AF) VALUES (@p0,'881501','S881501','20140210','1A881','1')", vHcode)
        Dim f = Open(Of frmRptHomeVisit)()
        Range(f, New Date(2014, 2, 1), New Date(2014, 2, 28))
        f.cmdProcess.PerformClick()
        Assert.True(Lists(f.ListView1, "เยี่ยมบ้านผู้สูงอายุ"), String.Join(";", Rows(f.ListView1)))
        Assert.True(Holds(Printed(f.cmdPrintReport1), "เยี่ยมบ้านผู้สูงอายุ"))
        f.cmdShow2.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport2), "881501"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DisabilityReportCountsTheVillageAndListsThePerson()
        Person("881601", "1", "19600101")
        Db.Run("INSERT INTO m_disability (HOSPCODE,PID,DISABID,DISABTYPE,DISABCAUSE,DATE_DETECT,STATUS_AF) VALUES (@p0,'881601','D881601','2','1','20150310','1')", vHcode)
        Dim f = Open(Of frmRptDisability)()
        Range(f, New Date(2015, 3, 1), New Date(2015, 3, 31))
        ' The option is ticked before processing, which reads it.
        f.chkDiag.Checked = True
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.cmdShow2.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport2), "881601"))
        f.Close()
    End Sub

    <Fact>
    Public Sub NcdScreeningReportListsTheMonthTheDayAndThePerson()
        Person("881701", "1", "19600101")
        Db.Run("INSERT INTO m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SBP_1,DBP_1,BSLEVEL,BSTEST,STATUS_AF) VALUES (@p0,'881701','S881701','20160415','150','90','110','1','1')", vHcode)
        Dim f = Open(Of frmRptNCDSCREEN)()
        f.cmdProcess.PerformClick()
        ' The first pick chooses the April 2016 row, matching the 15 Apr 2016 screening. The
        ' second passes an empty text, which selects ListView3's first row.
        Pick(f, f.ListView1, "201604", "ListView1_Click")
        Pick(f, f.ListView3, "", "ListView3_Click")
        Assert.True(Lists(f.ListView2, "881701"), String.Join(";", Rows(f.ListView2)))
        f.Close()
    End Sub

    <Fact>
    Public Sub KidneyFunctionReportCountsTheChronicPatient()
        Person("881801", "1", "19500101")
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF) VALUES (@p0,'881801','20000101','N185','03','1')", vHcode)
        ' Lab '0581904' with result 25 on 10 May 2017, for a patient registered with N185.
        Db.Run("INSERT INTO m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,STATUS_AF) VALUES (@p0,'881801','S881801','20170510','0581904','25','1')", vHcode)
        Dim f = Open(Of frmRptGFR)()
        Range(f, New Date(2017, 5, 1), New Date(2017, 5, 31))
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.cmdShow2.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport2), "881801"))
        f.Close()
    End Sub

    <Fact>
    Public Sub PalliativeReportCountsTheVillageAndListsThePerson()
        Person("881901", "1", "19400101")
        ' The palliative row is dated 10 Jan 2018 with SCORE 40. The screen is processed without
        ' setting a range.
        Db.Run("INSERT INTO n_palliative (HOSPCODE,PID,DATE_SERV,SCORE,STATUS_AF) VALUES (@p0,'881901','20180110','40','1')", vHcode)
        Dim f = Open(Of frmRptPalliative)()
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.cmdShow2.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport2), "881901"))
        f.Close()
    End Sub

    <Fact>
    Public Sub CvdRiskOfPreDiabeticsCountsTheScreenedPerson()
        Person("882001", "2", "19600101")
        ' The screening row dated 10 Jan 2019 has CVD_SCREEN '1' and CVD_RESULT '3'. No range is
        ' set before processing.
        Db.Run("INSERT INTO m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,CVD_SCREEN,CVD_STATUS,CVD_RESULT,STATUS_AF) VALUES (@p0,'882001','S882001','20190110','1','1','3','1')", vHcode)
        Dim f = Open(Of frmRptCVD2)()
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.cmdShow2.PerformClick()
        Assert.True(Holds(Printed(f.cmdPrintReport2), "882001"))
        f.Close()
    End Sub

    <Fact>
    Public Sub CvdRiskReportCountsTheDiabeticOfTheVillage()
        Person("882101", "1", "19550101")
        ' Only the chronic row is seeded, with no visit or labs. The 2019 range is set before
        ' processing.
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF) VALUES (@p0,'882101','20000101','E119','03','1')", vHcode)
        Dim f = Open(Of frmRptCVD)()
        Range(f, New Date(2019, 1, 1), New Date(2019, 12, 31))
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub ChronicCvdRiskReportCountsTheDiabeticOfTheVillage()
        Person("882201", "1", "19550101")
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF) VALUES (@p0,'882201','20000101','E119','03','1')", vHcode)
        Dim f = Open(Of frmRptChronicCVD)()
        Range(f, New Date(2019, 1, 1), New Date(2019, 12, 31))
        ' Processing with no target group chosen must show this message and leave the list empty.
        f.cmdProcess.PerformClick()
        Assert.Contains("กรุณาเลือกกลุ่มเป้าหมายก่อน!!!", Dialogs.Shown)
        Assert.Equal(0, f.ListView1.Items.Count)
        f.RadioButton1.Checked = True
        ' The second click, with RadioButton1 checked, must fill the list and produce a printable
        ' summary.
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub HomeReportCountsTheVillagesHomesAndPeople()
        Person("882301", "2", "19900101")
        Dim f = Open(Of frmReportHome)()
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub PersonReportListsThePeopleOfTheArea()
        Person("882401", "1", "19900101")
        Dim f = Open(Of frmReportPerson)()
        ' The ticked filters match the values Person() writes, MSTATUS '1', DISCHARGE '9' and
        ' TYPEAREA '1', so the seeded person passes every filter.
        f.chkMstatus1.Checked = True
        f.chkDischarge9.Checked = True
        f.chkTypeArea1.Checked = True
        f.chkAge.Checked = True
        f.cmdAdd.PerformClick()
        ' Shows searches every list on the screen, so the test does not depend on which list
        ' cmdAdd fills.
        Assert.True(Shows(f, "882401"), String.Join(";", Dialogs.Shown))
        Assert.True(Holds(Printed(f.cmdPrintReport1), "882401"))
        f.Close()
    End Sub

    <Fact>
    Public Sub EpiRegisterListsTheChildsVaccines()
        Person("882501", "1", "20200101")
        Visit("882501", "S882501", "20200301", "Z230")
        ' The child is born 1 Jan 2020 and vaccinated with '010' at the 1 Mar 2020 visit, inside
        ' the March 2020 range.
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,'882501','S882501','20200301','010',@p0,'1')", vHcode)
        Dim f = Open(Of frmRptEpi01)()
        Range(f, New Date(2020, 3, 1), New Date(2020, 3, 31))
        f.cmdProcess.PerformClick()
        Assert.True(Shows(f, "882501"), String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub DiagnosisReportCountsTheCodeOfTheDay()
        Person("882601", "1", "19800101")
        Visit("882601", "S882601", "20210505", "A090")
        Icd10("A090", "ท้องร่วง")
        Dim f = Open(Of frmRptDiagnosis)()
        ' The screen is processed first. The day option and the picker are then set before cmdRun,
        ' which must list the code of the 5 May 2021 visit.
        f.cmdProcess.PerformClick()
        f.opt3.Checked = True
        f.DateTimePicker1.Value = New Date(2021, 5, 5)
        f.cmdRun.PerformClick()
        Assert.True(Shows(f, "A090"), String.Join(";", Dialogs.Shown))
        f.Close()
    End Sub

    <Fact>
    Public Sub ProcedureReportCountsTheCodeOfTheDay()
        Person("882701", "1", "19800101")
        DentalCare("882701", "S882701", "20210606")
        Dim f = Open(Of frmRptProedOPD)()
        f.cmdProcess.PerformClick()
        f.opt3.Checked = True
        ' The day picked is the service day of the dental procedure seeded above, 6 Jun 2021.
        f.DateTimePicker1.Value = New Date(2021, 6, 6)
        f.cmdRun.PerformClick()
        Assert.True(Shows(f, "2330011"), String.Join(";", Dialogs.Shown))
        f.Close()
    End Sub

    <Fact>
    Public Sub OutpatientAgainstDiabetesAndHypertensionVisitsCountsTheYear()
        Person("882801", "1", "19600101")
        Visit("882801", "S882801", "20220110", "I10")
        Dim f = Open(Of frmRptOP_DMHT)()
        f.cmdProcess.PerformClick()
        ' Checked is set so the handler sees the option chosen, and Click is raised by hand
        ' because setting Checked in code does not raise it.
        f.RadioButton1.Checked = True
        Raise(f, "RadioButton1_Click", f.RadioButton1)
        Assert.True(Lists(f.ListView1, "2565"), String.Join(";", Rows(f.ListView1)) & String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrint1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub ServiceReportCountsTheYear()
        Person("882901", "1", "19600101")
        Visit("882901", "S882901", "20220210", "J00")
        Dim f = Open(Of frmService_ServiceReport)()
        f.cmdProcess.PerformClick()
        Assert.True(Lists(f.ListView1, "2565"), String.Join(";", Rows(f.ListView1)) & String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrint1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub OutpatientUtilizationRatesTheYear()
        Person("883001", "1", "19600101")
        Visit("883001", "S883001", "20220310", "J00")
        Dim f = Open(Of frmService_OPutilization)()
        f.cmdProcess.PerformClick()
        Assert.True(f.ListView1.Items.Count > 0 AndAlso Dialogs.Shown.Count = 0, String.Join(";", Dialogs.Shown))
        Assert.True(Printed(f.cmdPrint1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub DiabeticEyeExamReportListsThePatient()
        ' Each diabetes and hypertension test uses its own pid, 883100 to 883108, all with a 10
        ' Feb 2023 visit inside the February 2023 range. Every test therefore lists only its own
        ' patient.
        Chronic("883100", "E119", "20230210")
        Dim f = Open(Of frmDm_EYE)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        ' CheckBox1 is set before ProcessListAndPrint, whose processing step reads it.
        f.CheckBox1.Checked = True
        ProcessListAndPrint(f, "883100")
    End Sub

    <Fact>
    Public Sub DiabeticBloodSugarReportListsThePatient()
        Chronic("883101", "E119", "20230210")
        Dim f = Open(Of frmDm_FBS)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        ProcessListAndPrint(f, "883101")
    End Sub

    <Fact>
    Public Sub DiabeticFootExamReportListsThePatient()
        Chronic("883102", "E119", "20230210")
        Dim f = Open(Of frmDm_FOOT)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        f.CheckBox1.Checked = True
        ProcessListAndPrint(f, "883102")
    End Sub

    <Fact>
    Public Sub DiabeticHbA1cReportListsThePatient()
        Chronic("883103", "E119", "20230210")
        Dim f = Open(Of frmDm_HB)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        f.CheckBox1.Checked = True
        ProcessListAndPrint(f, "883103")
    End Sub

    <Fact>
    Public Sub DiabeticLdlReportListsThePatient()
        Chronic("883104", "E119", "20230210")
        Dim f = Open(Of frmDm_LDL)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        f.CheckBox1.Checked = True
        ProcessListAndPrint(f, "883104")
    End Sub

    <Fact>
    Public Sub DiabeticMicroalbuminReportListsThePatient()
        Chronic("883105", "E119", "20230210")
        Dim f = Open(Of frmDm_Microalbu)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        f.CheckBox1.Checked = True
        ProcessListAndPrint(f, "883105")
    End Sub

    <Fact>
    Public Sub BloodPressureOfDiabeticsReportListsThePatient()
        Chronic("883106", "E119", "20230210")
        Dim f = Open(Of frmBPinDM)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        ProcessListAndPrint(f, "883106")
    End Sub

    <Fact>
    Public Sub BloodPressureOfHypertensivesReportListsThePatient()
        Chronic("883107", "I10", "20230210")
        Dim f = Open(Of frmBPinHT)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        ProcessListAndPrint(f, "883107")
    End Sub

    <Fact>
    Public Sub BloodSugarOfHypertensivesReportListsThePatient()
        Chronic("883108", "I10", "20230210")
        Dim f = Open(Of frmFBSinHT)()
        Range(f, New Date(2023, 2, 1), New Date(2023, 2, 28))
        ProcessListAndPrint(f, "883108")
    End Sub

    <Fact>
    Public Sub EpiCoverageOfOneYearOldsCountsTheVillage()
        Person("883200", "1", "20230301")
        ' Year-difference ages against the 2024 range are 1 here, and 2, 3, 5 and 12 for the 2022,
        ' 2021, 2019 and 2012 births in the next four tests. Each child has one '010' vaccine on
        ' 15 Mar of its birth year.
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,@p1,@p1,@p2,'010',@p0,'1')", vHcode, "883200", "20230315")
        ProcessAndPrint(Open(Of frmEpiCover1Yrs)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub EpiCoverageOfTwoYearOldsCountsTheVillage()
        Person("883201", "1", "20220301")
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,@p1,@p1,@p2,'010',@p0,'1')", vHcode, "883201", "20220315")
        ProcessAndPrint(Open(Of frmEpiCover2Yrs)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub EpiCoverageOfThreeYearOldsCountsTheVillage()
        Person("883202", "1", "20210301")
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,@p1,@p1,@p2,'010',@p0,'1')", vHcode, "883202", "20210315")
        ProcessAndPrint(Open(Of frmEpiCover35Yrs)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub EpiCoverageOfFiveYearOldsCountsTheVillage()
        Person("883203", "1", "20190301")
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,@p1,@p1,@p2,'010',@p0,'1')", vHcode, "883203", "20190315")
        ProcessAndPrint(Open(Of frmEpiCover05Yrs)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub EpiCoverageOfSchoolChildrenCountsTheVillage()
        Person("883204", "1", "20120301")
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,@p1,@p1,@p2,'010',@p0,'1')", vHcode, "883204", "20120315")
        ProcessAndPrint(Open(Of frmEpiCover612Yrs)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub CervicalCancerScreeningCoverageCountsTheVillage()
        ' Only a woman born 1980 is seeded for this coverage screen. A non-empty village summary
        ' is all that is asserted.
        Person("883205", "2", "19800101")
        ProcessAndPrint(Open(Of frmRptCAcervix)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub BreastSelfExamCoverageCountsTheVillage()
        Person("883206", "2", "19800101")
        ProcessAndPrint(Open(Of frmRptBreastCA)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub FamilyPlanningOfMarriedWomenCountsTheVillage()
        Person("883207", "2", "19900101")
        ' Person() writes MSTATUS '1', so this update turns the seeded woman into the '2' status
        ' the screen counts.
        Db.Run("UPDATE m_person SET MSTATUS = '2' WHERE PID = @p0", "883207")
        ProcessAndPrint(Open(Of frmRptWomen)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub NutritionCoverageOfSmallChildrenCountsTheVillage()
        Person("883208", "1", "20220301")
        ProcessAndPrint(Open(Of frmRptNutri0_5)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub ElderlyAssessmentReportCountsTheVillage()
        Person("883209", "1", "19400101")
        ProcessAndPrint(Open(Of frmReportBGS)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub EyeSightByStaffReportCountsTheVillage()
        Person("883210", "1", "19400101")
        ProcessAndPrint(Open(Of frmRptVAID)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub EyeScreeningByVolunteersReportCountsTheVillage()
        Person("883211", "1", "19400101")
        ProcessAndPrint(Open(Of frmEyeVOLA)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub DentalCheckCoverageCountsTheAgeGroup()
        Person("883212", "1", "20220301")
        ' The m_dental row shares the DentalCare visit's SEQ and date, 10 May 2024. The child born
        ' 1 Mar 2022 is 2 then, inside the 0 to 5 bounds set below.
        DentalCare("883212", "S883212", "20240510")
        Db.Run("INSERT INTO m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,STATUS_AF) VALUES (@p0,@p1,@p2,'20240510','1','1')", vHcode, "883212", "S883212")
        Dim f = Open(Of frmDentalCover)()
        f.Age1.Value = 0
        f.Age2.Value = 5
        ProcessAndPrint(f, New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub FirstAntenatalVisitBeforeTwelveWeeksReportListsTheMother()
        Pregnancy("883300")
        Dim f = Open(Of frmANC12Wks)()
        Range(f, New Date(2024, 1, 1), New Date(2024, 12, 31))
        ProcessListAndPrint(f, "883300")
    End Sub

    <Fact>
    Public Sub FiveQualityAntenatalVisitsReportListsTheMother()
        Pregnancy("883301")
        Dim f = Open(Of frmANC_QC)()
        Range(f, New Date(2024, 1, 1), New Date(2024, 12, 31))
        ProcessListAndPrint(f, "883301")
    End Sub

    <Fact>
    Public Sub IllnessRatioReportCountsTheSickVisit()
        Person("883401", "1", "19800101")
        Visit("883401", "S883401", "20240415", "J00")
        ProcessAndPrint(Open(Of frmOPratio)(), New Date(2024, 4, 1), New Date(2024, 4, 30))
    End Sub

    <Fact>
    Public Sub OwnVaccineCoverageReportCountsTheChild()
        Person("883402", "1", "20230301")
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,STATUS_AF) VALUES (@p0,'883402','883402','20230315','010',@p0,'1')", vHcode)
        ProcessAndPrint(Open(Of frmRptEPIall)(), New Date(2024, 1, 1), New Date(2024, 12, 31))
    End Sub

    <Fact>
    Public Sub FamilyRiskScreeningReportCountsTheRelative()
        Person("883403", "1", "19800101")
        Db.Run("INSERT INTO m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,DMFAMILY,HTFAMILY,SBP_1,DBP_1,BSLEVEL,BSTEST,STATUS_AF) VALUES (@p0,'883403','S883403','20240420','1','1','120','80','90','1','1')", vHcode)
        ' Person() does not clear this table, so the row is deleted before the family-illness flag
        ' is inserted.
        Db.Run("DELETE FROM n_person_illness WHERE PID = '883403'")
        Db.Run("INSERT INTO n_person_illness (PID,DM_MOTHER) VALUES ('883403','Y')")
        ProcessAndPrint(Open(Of frmRptFamilyRiskScreen)(), New Date(2024, 4, 1), New Date(2024, 4, 30))
    End Sub

    <Fact>
    Public Sub AntenatalServiceReportCountsTheMother()
        Pregnancy("883501")
        ProcessAndPrint(Open(Of frmRptANC)(), New Date(2023, 10, 1), New Date(2024, 9, 30))
    End Sub

    <Fact>
    Public Sub DentalCareOfPregnantWomenCountsTheMonth()
        Pregnancy("883502")
        ' SEQ "D883502" keeps the dental visit apart from the antenatal SEQs "8835021" to
        ' "8835025". The 15 Jan 2024 date falls in the January range.
        DentalCare("883502", "D883502", "20240115")
        Dim f = Open(Of frmRptDentPreg)()
        Range(f, New Date(2024, 1, 1), New Date(2024, 1, 31))
        f.cmdProcess.PerformClick()
        Assert.True(Printed(f.cmdPrint).Rows.Count > 0, String.Join(";", Dialogs.Shown))
        f.Close()
    End Sub

    <Fact>
    Public Sub ProcedurePriceSavesTheNewPriceAndRefusesAnUnknownCategory()
        Db.Run("DELETE FROM l_procedprice WHERE PROCEDCODE = '9988101'")
        ' The seeded price is 100, cost 50, charge item '14'. The test later expects SERVICEPRICE
        ' to read back as "250".
        Db.Run("INSERT INTO l_procedprice (CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,STATUS,USER_REC,D_UPDATE) VALUES ('14','9988101','100','50','1','admin','20240101120000')")
        Db.Run("DELETE FROM l_icd9 WHERE CODE = '9988101'")
        ' The lookups for the procedure and for charge item '14' are recreated so the screen can
        ' show the row and accept '14'.
        Db.Run("INSERT INTO l_icd9 (CODE,DESC_THA,DESC_ENG,STATUS) VALUES ('9988101','นวดรักษา','massage','1')")
        Db.Run("DELETE FROM l_chargeitem WHERE CHARGEITEM_CODE = '14'")
        Db.Run("INSERT INTO l_chargeitem (CHARGEITEM_CODE,CHARGEITEM_DESC) VALUES ('14','ค่าบริการทางกายภาพบำบัด')")
        Dim f = Open(Of frmProcedPrice)()
        ' The screen fills ListView1 on a timer tick, so the test waits half a second before
        ' picking the row.
        Wait(500)
        Pick(f, f.ListView1, "9988101", "ListView1_Click")
        f.txtSERVICEPRICE.Text = "250"
        ' Only '14' is seeded in l_chargeitem, and saving with '99' must be refused with the
        ' message checked below.
        f.txtCHARGEITEM.Text = "99"
        f.cmdSave.PerformClick()
        Assert.Contains("กรุณากำหนดหมวดค่าบริการให้ถูกต้อง!!!", Dialogs.Shown)
        f.txtCHARGEITEM.Text = "14"
        f.cmdSave.PerformClick()
        ' After the second save, Db.Scalar must return the new price as the string "250".
        Assert.Equal("250", Db.Scalar("SELECT SERVICEPRICE FROM l_procedprice WHERE PROCEDCODE = '9988101'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ReferralReportListsThePatientSentOut()
        Person("883601", "1", "19700101")
        Visit("883601", "S883601", "20110715", "J00")
        ' The visit is marked as referred out to vHmain, which the OUT option of the referral list
        ' must pick up.
        Db.Run("UPDATE m_service SET REFEROUTHOSP = @p0 WHERE SEQ = 'S883601'", vHmain)
        Db.Run("DELETE FROM l_instype_new WHERE INSTYPE_CODE = '0100'")
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC) VALUES ('02','0100','บัตรทอง')")
        Dim op = Open(Of frm1_op)()
        ' The test runs frm1_op's Button2 and closes that screen before opening frm1_refer and
        ' choosing its year.
        op.Button2.PerformClick()
        op.Close()
        Dim f = Open(Of frm1_refer)()
        f.cboYEAR.SelectedValue = "2554"
        Raise(f, "cboYEAR_SelectionChangeCommitted", f.cboYEAR)
        Assert.True(Printed(f.cmdPrint1).Rows.Count > 0, String.Join(";", Dialogs.Shown))
        ' optOUT is checked before the pick, so the ListView1 click lists patients sent out.
        f.optOUT.Checked = True
        Pick(f, f.ListView1, "02", "ListView1_Click")
        Assert.True(Lists(f.ListView2, "883601"), String.Join(";", Rows(f.ListView2)) & String.Join(";", Dialogs.Shown))
        f.Close()
    End Sub

    <Fact>
    Public Sub LarvaSurveyReportCountsTheHome()
        Area()
        Person("883701", "1", "19700101")
        ' The survey is of home H883701, with UNIT 10 and UNIT_FOUND 2 on 5 Aug 2024. Area() is
        ' called first so the home's village and tambon have lookup rows.
        Db.Run("INSERT INTO n_mosquito (HOSPCODE,HID,DATE_SERV,UNIT,UNIT_FOUND,STATUS_AF) VALUES (@p0,'H883701','20240805','10','2','1')", vHcode)
        ProcessAndPrint(Open(Of frmRptMosquito)(), New Date(2024, 8, 1), New Date(2024, 8, 31))
    End Sub

    <Fact>
    Public Sub Icd10ConditionReportCountsThePersonWithTheCode()
        Person("883801", "2", "19700101")
        Visit("883801", "S883801", "20240905", "B018")
        Dim f = Open(Of frmRptOther1)()
        f.txtDIAGCODE.Text = "B018"
        ' B018 is added as the condition before processing. DateTimePicker3 and DateTimePicker4
        ' are then widened from 1900 to the end of 2024, around the September 2024 range that
        ' ProcessAndPrint sets.
        f.cmdAdd2.PerformClick()
        f.DateTimePicker3.Value = New Date(1900, 1, 1)
        f.DateTimePicker4.Value = New Date(2024, 12, 31)
        ProcessAndPrint(f, New Date(2024, 9, 1), New Date(2024, 9, 30))
    End Sub
End Class
