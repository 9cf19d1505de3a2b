' Drives the program's report and data-entry screens end to end. Each test seeds database rows
' with ids, codes and dates that only it uses, opens the screen as the main menu would, and works
' it through clicks, direct handler calls and control values. It then checks the list views, the
' result tables the processing writes, or the table handed to the report viewer. Printed reaches
' report data by holding the viewer back with ClsLicense.strForTest and reading a private field,
' while Viewed lets the viewer open and closes it from a timer. WhenOpen handles other dialogs the
' same way, and dialogs closed by timers wait in Modals until DisposeModals runs.
' vReportDepression, the Dialogs answers and messages, and tables that some tests empty entirely
' (l_0110, l_pingpong_config, the account tables) are shared between tests.
Imports System.Reflection

''' <summary>
''' The last screens of the report and indicator group and the "Other" screens: each is opened as the
''' main menu opens it, given seeded rows that only this test's dates or codes reach, processed, and
''' the rows it shows or hands to the report viewer checked.
''' </summary>
Public Class Reports2JobsTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so Db.Ready runs before every test.
    ''' The tests then clear and reseed only the rows they use.
    ''' </summary>
    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>Opens a top-level screen as the main menu does.</summary>
    Private Shared Function Open(Of T As Form)() As T
        ' Activator.CreateInstance needs a public parameterless constructor on the screen. Show,
        ' not ShowDialog, keeps the call from blocking, and DoEvents lets the Load handler and
        ' queued messages run before the test reads or sets any control.
        Dim f As T = CType(Activator.CreateInstance(GetType(T)), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Clicks a report button with the viewer held back and returns the table the screen handed it.</summary>
    Private Shared Function Printed(ByVal f As Form, ByVal b As Button) As DataTable
        ' Some screens read the flag through ModVariable's copy of the same name.
        ClsLicense.strForTest = "1"
        ' The Try starts only once the flag is set. The Finally puts "0" back even when the
        ' enabled-button assert or the click throws, so a failing test does not leave later tests
        ' with the viewer held back.
        Try
            ' The failure message carries every dialog text recorded so far, so a button left
            ' disabled shows what the screen said before it.
            Assert.True(b.Enabled, b.Name & " is disabled " & String.Join("; ", Dialogs.Shown))
            b.PerformClick()
            Application.DoEvents()
        Finally
            ClsLicense.strForTest = "0"
        End Try
        ' Reflection reads the screen's private instance field by its exact name. GetValue returns
        ' Object, so .Value is bound late at run time and must hold a DataTable or CType throws.
        ' If the field is missing, GetField returns Nothing and the chained call throws.
        Return CType(f.GetType().GetField("CurrentReportDataSource", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f).Value, DataTable)
    End Function

    ''' <summary>The rows of a list view as text.</summary>
    Private Shared Function Rows(ByVal lv As ListView) As List(Of String)
        ' Each row becomes its sub-item texts joined by "|", and the first sub-item is the item's
        ' own text. For example, columns "2534", "2", "2" give "2534|2|2". An empty cell shows as
        ' two bars side by side, which the StartsWith and Contains asserts rely on.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    ''' <summary>True when some cell of the table holds the text.</summary>
    Private Shared Function Holds(ByVal dt As DataTable, ByVal text As String) As Boolean
        ' Each cell goes through Convert.ToString, which turns DBNull into an empty string, and is
        ' matched as a substring, so "2534" also matches "25341". The result is True as soon as
        ' any cell of any row matches, and False for a table with no rows.
        Return dt.Rows.Cast(Of DataRow).Any(Function(r) r.ItemArray.Any(Function(v) Convert.ToString(v).Contains(text)))
    End Function

    ''' <summary>Calls a screen's private event handler that no button click reaches (list clicks, combo picks).</summary>
    Private Shared Sub Raise(ByVal f As Form, ByVal handler As String, Optional ByVal sender As Object = Nothing)
        ' The handler is found by exact name on the form's runtime type, public or not. The
        ' two-item argument array means it must take (sender, EventArgs). A misspelt name gives
        ' Nothing and Invoke then throws, and an exception inside the handler arrives wrapped in
        ' TargetInvocationException.
        f.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, {sender, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Selects the list row that holds the text and raises the handler.</summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal lv As ListView, ByVal text As String, ByVal handler As String)
        ' Clearing first leaves the picked row as the only selection, so a handler that reads
        ' SelectedItems(0) sees it and not a row left selected by an earlier pick on the same
        ' list.
        lv.SelectedItems.Clear()
        ' The match runs on the whole joined row, so the text may sit in any column and the first
        ' matching row wins. First throws InvalidOperationException when no row matches, which
        ' stops the test at the pick rather than at a later assert.
        lv.Items.Cast(Of ListViewItem).First(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text)).Contains(text)).Selected = True
        ' The list view is passed as sender, as a mouse click on it would pass it.
        Raise(f, handler, lv)
    End Sub

    ''' <summary>Sets the screen's from/to pickers (DateTimePicker1 and DateTimePicker2).</summary>
    Private Shared Sub Range(ByVal f As Form, ByVal d1 As Date, ByVal d2 As Date)
        ' Controls.Find with True also searches nested containers, so the pickers may sit inside
        ' panels or group boxes. Indexing (0) throws when the screen has no control of that name.
        CType(f.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = d1
        CType(f.Controls.Find("DateTimePicker2", True)(0), DateTimePicker).Value = d2
    End Sub

    ''' <summary>A person of this unit in a home of village 92 (or another village) of an area (92/92/92) that only these tests use.</summary>
    Private Shared Sub Person(ByVal pid As String, ByVal sex As String, ByVal birth As String, Optional ByVal village As String = "92")
        ' Deleting the person and the home first lets the test run again on the same database
        ' without a duplicate key and without a second copy.
        Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
        Db.Run("DELETE FROM m_home WHERE HID = @p0", "H" & pid)
        ' The home id is "H" plus the person id, and HOSPCODE is vHcode. Tambon, ampur and
        ' changwat are all "92", so village rows of the reports start "929292|" followed by the
        ' village, "92" by default.
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,@p1,'9',@p2,'92','92','92','1')", vHcode, "H" & pid, village)
        ' The CID is "11000000" plus the id left-padded to five characters. Ids here have six
        ' digits, so PadLeft leaves them as they are, and "930502" gives "11000000930502", the
        ' value the CSV export test reads back. Name and surname go through ModEnCrypt.Encode, and
        ' the surname ends in the id so the name-list tests can find the person. TYPEAREA "1",
        ' DISCHARGE "9" and STATUS_AF "1" are the values the chart test counts.
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF,NATION) VALUES (@p0,@p1,@p2,@p1,@p3,'003',@p4,@p5,@p6,@p7,'1','9','1','099')",
               vHcode, pid, "H" & pid, ModEnCrypt.Encode("11000000" & pid.PadLeft(5, "0"c)), ModEnCrypt.Encode("ทดสอบ"), ModEnCrypt.Encode("สอง" & pid), sex, birth)
    End Sub

    ''' <summary>A month's name in the lookup the reports join to.</summary>
    Private Shared Sub Month(ByVal id As String, ByVal name As String)
        ' Only the one month id is replaced, so the other months of l_month stay as they were.
        Db.Run("DELETE FROM l_month WHERE MONTH_ID = @p0", id)
        ' ADD_YEAR is 1 for month ids 10 and above and 0 below: "03" gives 0, "10" gives 1. CInt
        ' throws on an id that is not a number.
        Db.Run("INSERT INTO l_month (MONTH_ID,MONTH_NAME,ADD_YEAR) VALUES (@p0,@p1,@p2)", id, name, If(CInt(id) >= 10, 1, 0))
    End Sub

    ''' <summary>A visit with its main diagnosis.</summary>
    Private Shared Sub Visit(ByVal pid As String, ByVal seq As String, ByVal dateServ As String, ByVal pdx As String)
        ' Only the SEQ is cleared, so reseeding a visit under the same SEQ replaces it. No person
        ' row is made here, and tests that need one call Person first.
        Db.Run("DELETE FROM m_service WHERE SEQ = @p0", seq)
        ' Every visit starts with HN equal to the person id, INSTYPE "0100", MAIN "10666" and time
        ' 09:00. Tests that need another right, unit or price change the row with an UPDATE after
        ' the call.
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,INSTYPE,MAIN,TYPEIN,SERVPLACE,STATUS_AF,PDX) VALUES (@p0,@p1,@p1,@p2,@p3,'090000','0100','10666','1','1','1',@p4)", vHcode, pid, seq, dateServ, pdx)
    End Sub

    <Fact>
    Public Sub ServiceReportCountsOutpatientVisitsApartFromPrevention()
        ' A treatment visit and a check-up (Z000) on the same day: both are visits, one is an OP visit.
        Visit("920001", "S920001", "19910203", "J00")
        Visit("920002", "S920002", "19910203", "Z000")
        ' The visits are seeded before the screen opens, so whatever the screen loads on opening
        ' already sees them.
        Dim f = Open(Of frmService_ServiceReport)()
        f.RadioButton2.Checked = True
        f.cmdProcess.PerformClick()
        ' CONCAT packs VISIT and OP_VISIT into one string, so a single Scalar call checks both.
        ' There are two visits on 3 February 1991 and one OP visit. A missing row gives Nothing
        ' and fails the compare.
        Assert.Equal("2|1", Db.Scalar("SELECT CONCAT(VISIT,'|',OP_VISIT) FROM r_op_visit_day WHERE DATE_SERV = '19910203'"))
        ' The list shows the year as 2534, which is 1991 plus 543, so the expected row starts with
        ' that year followed by the counts.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("2534|2|2|1|1"))
        Assert.True(Holds(Printed(f, f.cmdPrint1), "2534"))
        f.Close()
    End Sub

    <Fact>
    Public Sub OpUtilizationCountsTheMonthsVisitsOfPeopleOutOfArea()
        Visit("920001", "S920001", "19910203", "J00")
        Visit("920002", "S920002", "19910203", "Z000")
        Dim f = Open(Of frmService_OPutilization)()
        f.cmdProcess.PerformClick()
        ' r_op_ur is keyed by month, "199102" here. Neither visit's person is seeded in this test,
        ' and both visits land in the out-of-area columns, 2 visits with 1 OP visit.
        Assert.Equal("2|1", Db.Scalar("SELECT CONCAT(VISIT_OUT,'|',OP_VISIT_OUT) FROM r_op_ur WHERE MONTH_SERV = '199102'"))
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("2534|"))
        ' The printed table only has to hold the year somewhere, not a particular column.
        Assert.True(Holds(Printed(f, f.cmdPrint1), "2534"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SocialSecurityReportCountsTheStationsClaimsOfTheMonth()
        Month("03", "มีนาคม")
        Person("920101", "1", "19700101")
        Db.Run("DELETE FROM l_sso_station WHERE STATION = 'A92'")
        ' The station row links A92 to HMAIN 10992, the value the combo pick later copies into
        ' txtHospCode.
        Db.Run("INSERT INTO l_sso_station (HMAIN,STATION) VALUES ('10992','A92')")
        ' Two visits of one person on 5 March 2001, priced 100 and 50, are moved to INSTYPE 4200
        ' and main unit 10992. The list expects 2 visits and 150.00 in all.
        For Each v In {({"S920101", "100"}), ({"S920102", "50"})}
            Visit("920101", v(0), "20010305", "J00")
            Db.Run("UPDATE m_service SET INSTYPE = '4200', MAIN = '10992', PRICE = @p1 WHERE SEQ = @p0", v(0), v(1))
        Next
        Db.Run("DELETE FROM m_chi_rep_a WHERE INVNO = 'S920101'")
        ' Only invoice S920101 gets a claim-reply row, and it names station "A1", not "A92". The
        ' expected row's trailing "1|1|0" is read against this one row.
        Db.Run("INSERT INTO m_chi_rep_a (INVNO,STATION,PID) VALUES ('S920101','A1','920101')")
        Dim f = Open(Of frmRptSSSdata)()
        ' SelectedValue set in code does not raise SelectionChangeCommitted, which Windows Forms
        ' raises only for a user's choice. Raise calls the handler that fills txtHospCode.
        f.cboStation.SelectedValue = "A92"
        Raise(f, "cboStation_SelectionChangeCommitted", f.cboStation)
        Assert.Equal("10992", f.txtHospCode.Text)
        Range(f, New Date(2001, 3, 1), New Date(2001, 3, 31))
        f.cmdBrowse.PerformClick()
        ' Assert.Equal on the whole list means the station and month must give exactly one row.
        ' The month name comes from the l_month row seeded above, and 2544 is 2001 plus 543.
        Assert.Equal({"มีนาคม 2544|2|150.00|1|1|0"}, Rows(f.ListView1))
        f.Close()
    End Sub

    <Fact>
    Public Sub SocialSecurityChronicListsTheRegisteredPatientsVisit()
        Person("920201", "2", "19600101")
        Visit("920201", "S920201", "20010410", "E119")
        Db.Run("DELETE FROM m_chi_chronic WHERE INVNO = 'S920201'")
        ' The chronic claim row ties invoice S920201 to person 920201 with code E92 and CHI_ROWID
        ' 92, which is the first column of the expected list row. The E92 description is seeded
        ' next so the join has a name to show.
        Db.Run("INSERT INTO m_chi_chronic (HN,INVNO,PID,DX,HMAIN,CHI_ROWID) VALUES ('920201','S920201','920201','E92','10666','92')")
        Db.Run("DELETE FROM l_chronic_ssop WHERE CODE = 'E92'")
        Db.Run("INSERT INTO l_chronic_ssop (CODE,DESC_T) VALUES ('E92','เบาหวานทดสอบ')")
        Dim f = Open(Of frmRptSSSchronic)()
        Range(f, New Date(2001, 4, 1), New Date(2001, 4, 30))
        f.cmdProcSearch.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("92|920201|") AndAlso r.Contains("|E92|เบาหวานทดสอบ|"))
        ' Label3 carries the count of rows found. With the April range, only the seeded invoice is
        ' counted.
        Assert.Equal("จำนวน 1 รายการ", f.Label3.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub EyeScreeningReportCountsTheVillagesScreenedElderly()
        Person("920301", "1", "19300101")
        Person("920302", "2", "19350101")
        Db.Run("DELETE FROM n_service_remark WHERE PID = '920301'")
        ' Only 920301 has a vision record in May 2001. Of the two elderly people of village 92,
        ' one is screened: 2, 1 and 50.00 at the end of the row.
        Db.Run("INSERT INTO n_service_remark (PID,SEQ,DATE_SERV,STATUS_AF,l_va,R_VA,VA_UNIT) VALUES ('920301','S920301','20010505','1','6/6','6/9','1')")
        Dim f = Open(Of frmRptVAID)()
        Range(f, New Date(2001, 5, 1), New Date(2001, 5, 31))
        f.cmdProcess.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|92|") AndAlso r.EndsWith("|2|1|50.00"))
        ' The printed table is checked only for having rows, not for its values.
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub OpDmHtReportComparesPersonsAndVisitsOfTheYear()
        ' One person comes twice in a day for diabetes and hypertension, another once with a cold.
        Visit("920401", "S920401", "19920706", "E119")
        Visit("920401", "S920402", "19920706", "I10")
        Visit("920402", "S920403", "19920706", "J00")
        Dim f = Open(Of frmRptOP_DMHT)()
        ' Processing runs first, and the radio button then switches the list to the view whose row
        ' the assert reads, keyed by 2535 (1992 plus 543).
        f.cmdProcess.PerformClick()
        f.RadioButton2.PerformClick()
        ' Two people make three visits on 6 July 1992, and 920401 has both the diabetes and the
        ' hypertension visit. The shares are 1 of 2 = 50.00 and 2 of 3 = 66.67.
        Assert.Contains("2535|2|3|1|2|50.00|66.67", Rows(f.ListView1))
        Assert.True(Holds(Printed(f, f.cmdPrint1), "2535"))
        f.Close()
    End Sub

    <Fact>
    Public Sub WomenFamilyPlanningReportCountsTheVillagesSurveyedWife()
        Person("920501", "2", "19800101")
        ' MSTATUS is set after Person, since Person inserts the row without it. The report looks
        ' at wives.
        Db.Run("UPDATE m_person SET MSTATUS = '2' WHERE PID = '920501'")
        Db.Run("DELETE FROM m_women WHERE PID = '920501'")
        ' D_UPDATE falls on 15 August 2001, inside the picked month. The expected row gives her
        ' FPTYPE "1" the first share, "100.00 (1)", against "0.00 (0)".
        Db.Run("INSERT INTO m_women (HOSPCODE,PID,FPTYPE,D_UPDATE,STATUS_AF) VALUES (@p0,'920501','1','20010815100000','1')", vHcode)
        Dim f = Open(Of frmRptWomen)()
        Range(f, New Date(2001, 8, 1), New Date(2001, 8, 31))
        f.cmdProcess.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|92|") AndAlso r.Contains("|1|1|100.00|100.00 (1)|0.00 (0)|"))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub ProcedureReportCountsTheDaysCodeAndListsThePatient()
        Person("920601", "1", "19700101")
        Db.Run("DELETE FROM m_procedure_opd WHERE PROCEDCODE = '9920601'")
        ' Two services of the same person on the same day carry one procedure code. The day's row
        ' then expects 1 person and 2 services.
        For Each seq In {"S920601", "S920602"}
            Db.Run("INSERT INTO m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,PROCEDCODE,STATUS_AF) VALUES (@p0,'920601',@p1,'20010912','9920601','1')", vHcode, seq)
        Next
        Db.Run("DELETE FROM l_icd9 WHERE CODE = '9920601'")
        Db.Run("INSERT INTO l_icd9 (CODE,DESC_THA,DESC_ENG,VALIDCODE) VALUES ('9920601','หัตถการทดสอบ','test procedure','T')")
        Dim f = Open(Of frmRptProedOPD)()
        f.cmdProcess.PerformClick()
        ' Processing runs before the option and day are set, so the day listing reads processed
        ' data. opt3 with DateTimePicker1 narrows it to 12 September 2001.
        f.opt3.Checked = True
        f.DateTimePicker1.Value = New Date(2001, 9, 12)
        f.cmdRun.PerformClick()
        ' Assert.Equal on the whole list means no other code may appear on that day.
        Assert.Equal({"9920601|1|2|หัตถการทดสอบ|test procedure"}, Rows(f.ListView1))
        ' Picking the code row fills ListView2 with its patients, found by the id between bars.
        Pick(f, f.ListView1, "9920601", "ListView1_Click")
        Assert.Contains(Rows(f.ListView2), Function(r) r.Contains("|920601|"))
        f.Close()
    End Sub

    <Fact>
    Public Sub PalliativeReportSortsTheVillagesPatientsByScore()
        Person("920701", "1", "19400101")
        Person("920702", "2", "19400101")
        Db.Run("DELETE FROM n_palliative WHERE PID IN ('920701','920702')")
        ' One insert seeds both patients of village 92 on the same day, with scores 80 and 20.
        Db.Run("INSERT INTO n_palliative (HOSPCODE,PID,DATE_SERV,SCORE,STATUS_AF) VALUES (@p0,'920701','20011010','80','1'),(@p0,'920702','20011010','20','1')", vHcode)
        Dim f = Open(Of frmRptPalliative)()
        f.cmdProcess.PerformClick()
        ' The row starts with the area and village of the seeded homes. The two palliative
        ' patients give the 2 that follows the name columns.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|92|") AndAlso r.EndsWith("|2|1|0|1"))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub Icd10ConditionReportCountsTheVillagesDiagnosedOfTheAgeGroup()
        Person("920801", "2", "19650601")
        Db.Run("DELETE FROM m_diagnosis_opd WHERE PID = '920801'")
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,STATUS_AF) VALUES (@p0,'920801','S920801','20011105','1','X92','1')", vHcode)
        Dim f = Open(Of frmRptOther1)()
        ' The condition code is typed and added with cmdAdd2 before processing, so the report
        ' counts the codes in its chosen list.
        f.txtDIAGCODE.Text = "X92"
        f.cmdAdd2.PerformClick()
        Range(f, New Date(2001, 11, 1), New Date(2001, 11, 30))
        ' DateTimePicker3 and DateTimePicker4 bound the birth dates. 1 June 1965 lies between
        ' them, so the woman falls in the age group.
        f.DateTimePicker3.Value = New Date(1965, 1, 1)
        f.DateTimePicker4.Value = New Date(1965, 12, 31)
        f.cmdProcess.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|92|") AndAlso r.Contains("|1|1|"))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    ''' <summary>Two other agencies' buildings of village 93: one surveyed twice (the later survey found larvae), one never.</summary>
    Private Shared Sub MosquitoSurveys()
        ' Both buildings are in village 93 of area 93/93/93, so their report rows start
        ' "939393|93|" and stay apart from the 92 rows.
        Db.Run("DELETE FROM m_home WHERE HID IN ('H920901','H920902')")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'H920901','1','93','93','93','93','1'),(@p0,'H920902','2','93','93','93','93','1')", vHcode)
        Db.Run("DELETE FROM n_house_type WHERE HID IN ('H920901','H920902')")
        Db.Run("INSERT INTO n_house_type (HID,HTYPE) VALUES ('H920901','5'),('H920902','5')")
        Db.Run("DELETE FROM n_mosquito WHERE HID = 'H920901'")
        ' H920901 is surveyed twice, 5 units with none found in November and then 10 units with 2
        ' found in December. H920902 is never surveyed.
        Db.Run("INSERT INTO n_mosquito (HOSPCODE,HID,DATE_SERV,UNIT,UNIT_FOUND,STATUS_AF) VALUES (@p0,'H920901','20011115','5','0','1'),(@p0,'H920901','20011201','10','2','1')", vHcode)
    End Sub

    <Fact>
    Public Sub MosquitoReportCountsTheVillagesLatestSurvey()
        MosquitoSurveys()
        Dim f = Open(Of frmRptMosquito)()
        ' The range covers both surveys, so the report has to choose the later one itself.
        Range(f, New Date(2001, 11, 1), New Date(2001, 12, 31))
        f.cmdProcess.PerformClick()
        ' Only the December survey counts: 2 buildings, 1 surveyed (50.00), 1 with findings, 10
        ' units, 2 found, and 2 of 10 = 20.00. The earlier survey, with 5 units and none found,
        ' would give other numbers.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("939393|93|") AndAlso r.EndsWith("|2|1|50.00|1|10|2|20.00|100.00|200.00"))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub MosquitoReportByHomeTypeCountsTheAgenciesLatestSurvey()
        MosquitoSurveys()
        Dim f = Open(Of frmRptMosquito2)()
        Range(f, New Date(2001, 11, 1), New Date(2001, 12, 31))
        f.cmdProcess.PerformClick()
        ' The home-type report groups by HTYPE "5" rather than by village and gives the same
        ' counts for the same two buildings.
        Assert.Contains("5|หน่วยงานอื่นๆ|2|1|50.00|1|10|2|20.00|100.00|200.00", Rows(f.ListView1))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub DiagnosisReportCountsTheDaysTreatmentCodesAndListsThePatient()
        Person("921001", "1", "19700101")
        Db.Run("DELETE FROM m_diagnosis_opd WHERE PID = '921001'")
        ' There are two X921 diagnoses and one Z000 check-up for one person on 15 January 2002.
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,STATUS_AF) VALUES (@p0,'921001','S921001','20020115','1','X921','1'),(@p0,'921001','S921002','20020115','1','X921','1'),(@p0,'921001','S921003','20020115','1','Z000','1')", vHcode)
        Db.Run("DELETE FROM l_icd10 WHERE CODE = 'X921'")
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_THAI,DESC_ENG,VALID) VALUES ('X921','โรคทดสอบ','test disease','T')")
        Dim f = Open(Of frmRptDiagnosis)()
        f.cmdProcess.PerformClick()
        f.opt3.Checked = True
        ' chkOP is ticked before cmdRun. The expected row has 1 person and 2 visits for X921, and
        ' Assert.Equal on the whole list keeps Z000 out.
        f.chkOP.Checked = True
        f.DateTimePicker1.Value = New Date(2002, 1, 15)
        f.cmdRun.PerformClick()
        ' The check-up code (Z000) is not a treatment diagnosis.
        Assert.Equal({"X921|1|2|โรคทดสอบ|test disease"}, Rows(f.ListView1))
        ' Picking the code row fills ListView2 with the patients who had that diagnosis.
        Pick(f, f.ListView1, "X921", "ListView1_Click")
        Assert.Contains(Rows(f.ListView2), Function(r) r.Contains("|921001|"))
        f.Close()
    End Sub

    <Fact>
    Public Sub LocalGovernmentClaimReportListsTheCompensatedVisit()
        Person("921101", "1", "19700101")
        Visit("921101", "S921101", "20020310", "J00")
        ' The visit moves to INSTYPE 2100 with price 100 and nothing paid.
        Db.Run("UPDATE m_service SET INSTYPE = '2100', PRICE = '100', ACTUALPAY = '0' WHERE SEQ = 'S921101'")
        Db.Run("DELETE FROM m_eclaim_rep_op WHERE HN = '921101'")
        ' The reply row has no SEQ. It shares HN and service date with the visit, and its
        ' SUMS_COST of 150 is the amount the list must show.
        Db.Run("INSERT INTO m_eclaim_rep_op (REP,ECLAIM_NO,HN,DATE_SERV,TIMEADM,SUMS_COST) VALUES ('R921','E921','921101','20020310','0900','150')")
        Dim f = Open(Of frmRptClaimLOG)()
        Range(f, New Date(2002, 3, 1), New Date(2002, 3, 31))
        f.RadioButton2.Checked = True
        f.cmdProcSearch.PerformClick()
        ' The message lists every row and dialog, so a search that finds nothing shows what it did
        ' find.
        Assert.True(Rows(f.ListView1).Any(Function(r) r.Contains("|S921101|") AndAlso r.Contains("|150.00")), String.Join(" / ", Rows(f.ListView1)) & String.Join(";", Dialogs.Shown))
        f.Close()
    End Sub

    <Fact>
    Public Sub SchoolIronReportCountsTheSchoolsPupilsGivenIron()
        Db.Run("DELETE FROM n_school WHERE HID = 'SCH921'")
        Db.Run("INSERT INTO n_school (HID,SCHOOL_NAME,SCHOOL_TYPE) VALUES ('SCH921','โรงเรียนทดสอบ921','2')")
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD IN ('D921301','D921302')")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,STATUS,ANTIBIOTIC) VALUES ('D921301','ยาเสริมธาตุเหล็ก','1','5'),('D921302','ยาอื่น','1','0')")
        ' Two pupils of one class each get one drug on 5 May 2002, one from group 5 and one from
        ' group 0. The school row expects 2 pupils, 1 given iron and 50.00.
        For Each p In {({"921301", "D921301"}), ({"921302", "D921302"})}
            Person(p(0), "1", "19950101")
            Db.Run("DELETE FROM n_school_class WHERE PID = @p0", p(0))
            ' The class row gives the pupil to school SCH921. Both pupils share class 1 and room
            ' 1.
            Db.Run("INSERT INTO n_school_class (HID,PID,CLASS,STATUS_AF,SCHOOL_TYPE,CLASS_ROOM) VALUES ('SCH921',@p0,'1','1','2','1')", p(0))
            Db.Run("DELETE FROM m_drug_opd WHERE PID = @p0", p(0))
            Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,STATUS_AF) VALUES (@p0,@p1,@p2,'20020505',@p3,'1')", vHcode, p(0), "S" & p(0), p(1))
        Next
        Dim f = Open(Of frmDrugFeSchool)()
        Range(f, New Date(2002, 5, 1), New Date(2002, 5, 31))
        f.cmdProcess.PerformClick()
        Assert.Contains("โรงเรียนทดสอบ921|2|1|50.00", Rows(f.ListView1))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub SchoolDentalReportCountsTheSchoolsCheckedPupils()
        Db.Run("DELETE FROM n_school WHERE HID = 'SCH924'")
        Db.Run("INSERT INTO n_school (HID,SCHOOL_NAME,SCHOOL_TYPE) VALUES ('SCH924','โรงเรียนทดสอบ924','2')")
        Person("921401", "2", "19950101")
        Db.Run("DELETE FROM n_school_class WHERE PID = '921401'")
        Db.Run("INSERT INTO n_school_class (HID,PID,CLASS,STATUS_AF,SCHOOL_TYPE,CLASS_ROOM) VALUES ('SCH924','921401','1','1','2','1')")
        Db.Run("DELETE FROM m_dental WHERE PID = '921401'")
        ' One pupil is checked on 6 June 2002 with DCARIES 3 and PCARIES 0. The expected row puts
        ' 3 after the counts of pupils.
        Db.Run("INSERT INTO m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,DCARIES,PCARIES,STATUS_AF) VALUES (@p0,'921401','S921401','20020606','3','3','0','1')", vHcode)
        Dim f = Open(Of frmRptDental002)()
        Range(f, New Date(2002, 6, 1), New Date(2002, 6, 30))
        f.cmdProcess.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("โรงเรียนทดสอบ924|1|1|1|3|0|0|"))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub VaccineLotRegisterListsThePersonsGivenTheLot()
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD = '0502921'")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,STATUS) VALUES ('0502921','วัคซีนทดสอบ','1')")
        Db.Run("DELETE FROM d_input_no WHERE REGIS_NO = 'R921601'")
        Db.Run("INSERT INTO d_input_no (REGIS_NO,DATE_IN) VALUES ('R921601','20020707')")
        Db.Run("DELETE FROM d_drug_in WHERE DRUG_ID = '0502921'")
        ' Lot LV921 comes in through register R921601 with 10 doses. The vaccination below names
        ' the same lot, which links the person to it.
        Db.Run("INSERT INTO d_drug_in (DRUG_ID,REGIS_NO,LOT_NO,AMOUNT,DATE_EXPIRED) VALUES ('0502921','R921601','LV921','10','20040101')")
        Person("921601", "2", "20020101")
        Db.Run("DELETE FROM m_epi WHERE PID = '921601'")
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,LOT_NO,STATUS_AF) VALUES (@p0,'921601','S921601','20020710','010','LV921','1')", vHcode)
        Dim f = Open(Of frmRptEpi02)()
        Range(f, New Date(2002, 7, 1), New Date(2002, 7, 31))
        f.cmdProcess.PerformClick()
        ' Picking the lot row fills the person list. Label2 counts one person and the printed
        ' table must have exactly one row.
        Pick(f, f.ListView1, "LV921", "ListView1_Click")
        Assert.Equal("จำนวน 1 รายการ", f.Label2.Text)
        Assert.Equal(1, Printed(f, f.cmdPrintReport1).Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub VolunteerEyeCheckSavesOnceADay()
        Dialogs.Answering("No") ' a person not found is not to be added here
        Person("921701", "1", "19400101")
        Db.Run("DELETE FROM n_va WHERE PID = '921701'")
        Dim f = Open(Of frmVA_VOLA)()
        ' Calling the KeyDown handler with Enter is how the test sends the key that makes the
        ' screen look the person up.
        f.txtPID.Text = "921701"
        f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
        ' The same entry is saved twice. The second save must be refused.
        For i = 1 To 2
            ' The date is typed as day, month and Buddhist year. 10/08/2545 is stored as 20020810,
            ' since 2545 minus 543 is 2002.
            f.txtDATE_SERV.Text = "10/08/2545"
            f.txtScreen_Status.Text = "1"
            f.txtScreen_Right.Text = "1"
            f.txtScreen_Left.Text = "0"
            f.cmdAdd.PerformClick()
            Application.DoEvents()
        Next
        ' A count of 1 with the first save's right and left values shows that the second save
        ' wrote nothing.
        Assert.Equal("1|0|1", Db.Scalar("SELECT CONCAT(SCREEN_RT,'|',SCREEN_LT,'|',COUNT(*)) FROM n_va WHERE PID = '921701' AND DATE_SERV = '20020810'"))
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", Dialogs.Shown)
        f.Close()
    End Sub

    <Fact>
    Public Sub AdjustAmountCorrectsTheReceivedLotsCount()
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD = 'D921201'")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,STATUS) VALUES ('D921201','ยาทดสอบแก้จำนวน','1')")
        Db.Run("DELETE FROM d_input_no WHERE REGIS_NO = 'R921201'")
        Db.Run("INSERT INTO d_input_no (REGIS_NO,DATE_IN) VALUES ('R921201','20020401')")
        Db.Run("DELETE FROM d_drug_in WHERE DRUG_ID = 'D921201'")
        ' Lot L921 holds 10 packs of 10, 100 in AMOUNT_ALL, with sub-unit and cost fields filled
        ' so the screen can show it.
        Db.Run("INSERT INTO d_drug_in (DRUG_ID,REGIS_NO,LOT_NO,AMOUNT,UNIT,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,COST,UNIT_COST,UNIT_PRICE,DATE_EXPIRED) VALUES ('D921201','R921201','L921','10','01','10','100','02','100','1','2','20050101')")
        Dim f = Open(Of frmAdjustAmount)()
        ' Timer1_Tick is raised at once, so its work is done before the next pick reads ListView1.
        Raise(f, "Timer1_Tick", f.Timer1)
        Pick(f, f.ListView1, "D921201", "ListView1_Click")
        ' The lot is picked from ListView2 after the drug, so the lot list must already hold the
        ' drug's lots.
        Pick(f, f.ListView2, "L921", "ListView2_Click")
        f.txtAMOUNT.Text = "12"
        f.cmdSave.PerformClick()
        ' AMOUNT_ALL follows the new amount: 12 packs times 10 gives 120.
        Assert.Equal("12|120", Db.Scalar("SELECT CONCAT(AMOUNT,'|',AMOUNT_ALL) FROM d_drug_in WHERE DRUG_ID = 'D921201'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SchoolClassSavesThePupilOnceOnly()
        Dialogs.Answering("No") ' a person not found is not to be added here
        Db.Run("DELETE FROM n_school WHERE HID = 'SCH925'")
        Db.Run("INSERT INTO n_school (HID,SCHOOL_NAME,SCHOOL_TYPE) VALUES ('SCH925','โรงเรียนทดสอบ925','2')")
        Db.Run("DELETE FROM n_school_type WHERE HID = 'SCH925'")
        ' The school is given type 2 with class 9, and l_schooltype_class names class 9 of type 2,
        ' so ListView3 can offer it once the school is picked.
        Db.Run("INSERT INTO n_school_type (HID,SCHOOL_TYPE,CLASS) VALUES ('SCH925','2','9')")
        Db.Run("DELETE FROM l_schooltype_class WHERE SCHOOLTYPE_CODE = '2' AND CLASS_CODE = '9'")
        Db.Run("INSERT INTO l_schooltype_class (CLASS_CODE,CLASS_DESC,STATUS,SCHOOLTYPE_CODE) VALUES ('9','ชั้นทดสอบ','1','2')")
        Person("921501", "1", "19960101")
        Db.Run("DELETE FROM n_school_class WHERE PID = '921501'")
        Dim f = Open(Of frmSchoolClass)()
        Pick(f, f.ListView2, "SCH925", "ListView2_Click")
        Pick(f, f.ListView3, "ชั้นทดสอบ", "ListView3_Click")
        ' The same pupil is entered and saved twice.
        For i = 1 To 2
            f.txtPID.Text = "921501"
            f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
            f.cmdSave.PerformClick()
            Application.DoEvents()
        Next
        ' Only active rows of that school and class are counted, so one row is expected after the
        ' two saves.
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_school_class WHERE PID = '921501' AND HID = 'SCH925' AND CLASS = '9' AND STATUS_AF = '1'"))
        ' The refusal message starts with the school name, so the test matches its start only.
        Assert.Contains(Dialogs.Shown, Function(m) m.StartsWith("มีการบันทึกในโรงเรียน โรงเรียนทดสอบ925"))
        f.Close()
    End Sub
    ''' <summary>Clicks a report button of a screen that always shows its viewer, and returns the table the viewer got.</summary>
    Private Shared Function Viewed(ByVal b As Button) As DataTable
        ' got is set in the timer callback and read after the click returns. Both run on the UI
        ' thread.
        Dim got As DataTable = Nothing
        Dim grab = Sub()
                       ' ToList copies the open forms first, because closing a viewer changes
                       ' Application.OpenForms during the loop.
                       For Each v As frmReportView In Application.OpenForms.OfType(Of frmReportView)().ToList()
                           ' Only a visible viewer with at least one data source is taken. TryCast
                           ' gives Nothing when the first source is not a DataTable, which the
                           ' assert below reports.
                           If v.Visible AndAlso v.ReportViewer1.LocalReport.DataSources.Count > 0 Then
                               got = TryCast(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable)
                               v.Close()
                               Modals.Add(v)
                           End If
                       Next
                   End Sub
        ' A Windows Forms Timer ticks on the UI thread, also while a dialog's message loop runs.
        ' If the viewer is shown as a dialog, PerformClick returns only after a tick has closed
        ' it. Polling every 50 ms finds it soon after it appears.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub() grab()
        t.Start()
        Try
            b.PerformClick()
            Application.DoEvents()
        Finally
            ' The timer stops and the closed viewers are disposed even when the click throws, so
            ' no tick of this test reaches a viewer of a later one.
            t.Stop()
            DisposeModals()
        End Try
        ' The failure message carries the recorded dialog texts, since a screen that refused to
        ' print usually says why in one.
        Assert.True(got IsNot Nothing, b.Name & " showed no report " & String.Join("; ", Dialogs.Shown))
        Return got
    End Function

    ''' <summary>A drug of the price list with its group (ANTIBIOTIC: 6 iodine, 5 iron, 0 other).</summary>
    Private Shared Sub Drug(ByVal didstd As String, ByVal group As String)
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD = @p0", didstd)
        ' DNAME is set to the code itself, so a drug seeded here shows its code as its name.
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,STATUS,ANTIBIOTIC) VALUES (@p0,@p0,'1',@p1)", didstd, group)
    End Sub

    ''' <summary>Two pregnant women of village 81 with an ANC visit here in January 2003: one given iodine, one another drug.</summary>
    Private Shared Sub IodineWomen()
        Drug("D930101", "6")
        Drug("D930102", "0")
        For Each p In {({"930101", "D930101"}), ({"930102", "D930102"})}
            ' Both women live in village 81, so the report row starts "929292|81|".
            Person(p(0), "2", "19800101", "81")
            Db.Run("DELETE FROM m_anc WHERE PID = @p0", p(0))
            ' Each ANC visit takes place at vHcode on 15 January 2003 and shares its SEQ with the
            ' drug given that day.
            Db.Run("INSERT INTO m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCPLACE,STATUS_AF) VALUES (@p0,@p1,@p2,'20030115','1','1','10',@p0,'1')", vHcode, p(0), "S" & p(0))
            Db.Run("DELETE FROM m_drug_opd WHERE PID = @p0", p(0))
            Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,AMOUNT,STATUS_AF) VALUES (@p0,@p1,@p2,'20030115',@p3,'30','1')", vHcode, p(0), "S" & p(0), p(1))
        Next
    End Sub

    <Fact>
    Public Sub IodineReportCountsTheVillagesPregnantWomenGivenIodine()
        IodineWomen()
        Dim f = Open(Of frmANC_Iodine)()
        Range(f, New Date(2003, 1, 1), New Date(2003, 1, 31))
        f.cmdProcess.PerformClick()
        ' Two pregnant women, one given iodine: 2, 1 and 50.00.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|81|") AndAlso r.EndsWith("|2|1|50.00"))
        ' The printed table names the village with 81 in its text.
        Assert.True(Holds(Printed(f, f.cmdPrintReport1), "หมู่ 81"))
        ' The list of those given iodine (the screen's default choice) holds the one woman.
        f.cmdShow2.PerformClick()
        ' Only the first column, the person id, is compared, so other columns can change without
        ' failing the test.
        Assert.Equal({"930101"}, Rows(f.ListView2).Select(Function(r) r.Split("|"c)(0)).ToArray())
        Assert.Contains("|ได้รับ|", Rows(f.ListView2)(0))
        Assert.True(Holds(Printed(f, f.cmdPrintReport2), "930101"))
        f.Close()
    End Sub

    <Fact>
    Public Sub IodineListOfWomenNotGivenIodineLeavesOutThoseGivenItInTheRange()
        IodineWomen()
        Dim f = Open(Of frmANC_Iodine)()
        Range(f, New Date(2003, 1, 1), New Date(2003, 1, 31))
        ' optShow3 selects the list of women not given iodine. Only 930102 is expected in it.
        f.optShow3.Checked = True
        f.cmdShow2.PerformClick()
        Assert.Equal({"930102"}, Rows(f.ListView2).Select(Function(r) r.Split("|"c)(0)).ToArray())
        ' A range that ends the day before the dispensing finds no woman given iodine.
        Range(f, New Date(2003, 1, 1), New Date(2003, 1, 14))
        f.optShow2.Checked = True
        f.cmdShow2.PerformClick()
        ' Label17 counts the list, and an empty list shows 0.
        Assert.Equal("จำนวน 0 รายการ", f.Label17.Text)
        f.Close()
    End Sub

    ''' <summary>Two elderly people of village 82, screened for depression in fiscal 2545: one turns 60 on the range's last day, one the day after.</summary>
    Private Shared Sub ScreenedElderly()
        ' 19420930 turns 60 on 30 September 2002, the last day of the range. 19421001 turns 60 a
        ' day later.
        Person("930201", "1", "19420930", "82")
        Person("930202", "2", "19421001", "82")
        Db.Run("DELETE FROM m_specialpp WHERE PID IN ('930201','930202')")
        ' Both are screened on 1 March 2002, inside the range.
        Db.Run("INSERT INTO m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,PPSPECIAL,STATUS_AF) VALUES (@p0,'930201','S930201','20020301','1B0280','1'),(@p0,'930202','S930202','20020301','1B0281','1')", vHcode)
    End Sub

    <Fact>
    Public Sub DepressionReportCountsTheVillagesScreenedElderlyFromTheirSixtiethBirthday()
        ScreenedElderly()
        ' vReportDepression is shared between tests, so each depression test sets its own value
        ' before opening the screen.
        vReportDepression = "1"
        Dim f = Open(Of frmDepressionReport)()
        Range(f, New Date(2001, 10, 1), New Date(2002, 9, 30))
        f.cmdProcess.PerformClick()
        ' Only the one who is 60 on the range's last day is a target; the screening was 2Q normal.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|82|") AndAlso r.EndsWith("|1|1|100.00|1|0|0|0|0|0"))
        ' Viewed, not Printed, because this screen shows its viewer whatever the flag says.
        Assert.True(Holds(Viewed(f.cmdPrintReport1), "100.00"))
        f.Close()
    End Sub

    <Fact>
    Public Sub FamilyPlanningRegisterListsTheMainUnitsClientsWithTheirMethodAndAmount()
        Person("930301", "2", "19850101", "83")
        ' The family planning visit on 10 February 2003 gets weight and pressure, and the method
        ' record and the 3 units of D930301 share its SEQ.
        Visit("930301", "S930301", "20030210", "Z301")
        Db.Run("UPDATE m_service SET WEIGHT = '50', SBP = '110', DBP = '70' WHERE SEQ = 'S930301'")
        Db.Run("DELETE FROM m_fp WHERE PID = '930301'")
        Db.Run("INSERT INTO m_fp (HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,STATUS_AF) VALUES (@p0,'930301','S930301','20030210','1',@p0,'1')", vHcode)
        Db.Run("DELETE FROM m_drug_opd WHERE PID = '930301'")
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,AMOUNT,STATUS_AF) VALUES (@p0,'930301','S930301','20030210','D930301','3','1')", vHcode)
        Db.Run("DELETE FROM l_fp_report WHERE ID_CODE = 'D930301'")
        ' Listing D930301 in l_fp_report makes the drug one of the report's items.
        Db.Run("INSERT INTO l_fp_report (ID_CODE) VALUES ('D930301')")
        Dim f = Open(Of frmFpReport)()
        Range(f, New Date(2003, 2, 1), New Date(2003, 2, 28))
        f.cmdProcess.PerformClick()
        ' After processing, main unit 10666 is chosen and its committed handler raised. cmdShow2
        ' then lists that unit's clients.
        f.cboHMAIN.SelectedValue = "10666"
        Raise(f, "cboHMAIN_SelectionChangeCommitted", f.cboHMAIN)
        f.cmdShow2.PerformClick()
        Assert.Equal("จำนวน 1 รายการ", f.Label17.Text)
        ' The row must show the method and the amount 3 of the seeded drug.
        Assert.Contains("|ยาเม็ด|3|", Rows(f.ListView1)(0))
        Assert.True(Holds(Printed(f, f.cmdPrintReport2), "ยาเม็ด"))
        f.Close()
    End Sub

    <Fact>
    Public Sub BreastCancerExportWritesTheWomenAgedThirtyToSixtyNineWithoutBreastCancer()
        ' Ages on 30 June 2003: 30, 29, 69, 70, and a woman of 40 registered with breast cancer.
        Db.Run("DELETE FROM send_person WHERE PID LIKE '93040%'")
        Db.Run("DELETE FROM m_home WHERE HID = 'H930400'")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'H930400','4','84','92','92','92','1')", vHcode)
        ' The births 19730630, 19730701, 19330701, 19330630 and 19630101 give ages 30, 29, 69, 70
        ' and 40 on 30 June 2003.
        For Each p In {({"930401", "19730630"}), ({"930402", "19730701"}), ({"930403", "19330701"}), ({"930404", "19330630"}), ({"930405", "19630101"})}
            Db.Run("INSERT INTO send_person (HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,TYPEAREA,STATUS_AF) VALUES (@p0,@p1,@p2,'H930400','003','ทดสอบ',@p2,'2',@p3,'9','1','1')", vHcode, "C" & p(0), p(0), p(1))
        Next
        Db.Run("DELETE FROM m_chronic WHERE PID = '930405'")
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF) VALUES (@p0,'930405','20000101','C509','03','1')", vHcode)
        ' A new folder named by the current ticks keeps runs from reading each other's files.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "popcancer_" & Date.Now.Ticks)
        IO.Directory.CreateDirectory(dir)
        Dim f = Open(Of frmPopCancer)()
        f.DateTimePicker2.Value = New Date(2003, 6, 30)
        ' As the folder button leaves it after the user picks a folder.
        f.TextBox2.Text = dir
        ' Button1 is enabled by hand, as it is after a folder has been picked.
        f.Button1.Enabled = True
        f.Button1.PerformClick()
        ' The file may be written below the folder, so all subfolders are searched. Single throws
        ' when there is none, or more than one.
        Dim file As String = IO.Directory.GetFiles(dir, vHcode & ".txt", IO.SearchOption.AllDirectories).Single()
        Dim lines As String() = IO.File.ReadAllLines(file)
        Assert.Equal("pid|pre|fname|lname|bdate|gender|areacode|address|cancer|abnormal|hospcode|registerdate", lines(0))
        ' The ids are sorted before comparing, so the file's order does not matter. 30 and 69 are
        ' in, 29 and 70 are out, and the 40-year-old is left out for C509.
        Assert.Equal({"C930401", "C930403"}, lines.Skip(1).Select(Function(l) l.Split("|"c)(0)).OrderBy(Function(c) c).ToArray())
        ' The area code is the home's three 92 codes followed by village 84, dates are written
        ' yyyy-MM-dd, and registerdate is the DateTimePicker2 date.
        Assert.Contains(lines, Function(l) l.StartsWith("C930401|003|ทดสอบ|930401|1973-06-30|2|92929284|4|0|0|" & vHcode & "|2003-06-30"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SqlReportRunsTheChosenReportsQuery()
        Person("930501", "1", "19700101")
        Db.Run("DELETE FROM l_sql_report WHERE REPORT_NAME LIKE 'รายงานทดสอบ93%'")
        ' One report is active ("1") and one is cancelled ("8"). Quotes inside the stored SQL are
        ' doubled.
        Db.Run("INSERT INTO l_sql_report (STATUS_AF,REPORT_NAME,REPORT_SQL) VALUES ('1','รายงานทดสอบ93 คนหนึ่ง','SELECT PID,NAME FROM m_person WHERE PID = ''930501'''),('8','รายงานทดสอบ93 ยกเลิก','SELECT 1')")
        Dim f = Open(Of frmReportSQL)()
        ' Timer1_Tick is raised at once, so the screen's first load is done before the search.
        Raise(f, "Timer1_Tick", f.Timer1)
        f.txtSearch.Text = "ทดสอบ93"
        f.cmdSearch.PerformClick()
        ' The cancelled report is not offered.
        Assert.Equal({"1|รายงานทดสอบ93 คนหนึ่ง"}, Rows(f.ListView1).Select(Function(r) r.Substring(r.IndexOf("|"c) + 1)).ToArray())
        Pick(f, f.ListView1, "รายงานทดสอบ93", "ListView1_Click")
        ' The chosen report's query result is bound to the grid as a DataTable.
        Dim dt = CType(f.DataGridView1.DataSource, DataTable)
        ' Single throws unless the query returns exactly one row.
        Assert.Equal("930501", dt.Rows.Cast(Of DataRow).Single()("PID"))
        ' The grid shows the person's name decoded.
        Assert.Equal("ทดสอบ", f.DataGridView1.Rows(0).Cells("NAME").FormattedValue)
        f.Close()
    End Sub

    <Fact>
    Public Sub WorkerTimeReportListsTheWorkersDayAgainstOfficeHours()
        ' The time register lives on its own server (l_config_mypcu_pro row 9): here a database of this machine's server.
        Using cn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=127.0.0.1;Port=" & Db.Port & ";User Id=fenvatro;Pwd=fenvatro;CharSet=utf8mb4")
            cn.Open()
            ' The register database is made if missing and its table emptied in one
            ' multi-statement command, so each run starts from no work entries.
            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand("CREATE DATABASE IF NOT EXISTS worktime93 DEFAULT CHARACTER SET utf8mb4; CREATE TABLE IF NOT EXISTS worktime93.m_work_data (CID VARCHAR(13), DATE_WORK VARCHAR(8), DATETIME_IN VARCHAR(14), DATETIME_OUT VARCHAR(14), PROVIDER VARCHAR(255)); DELETE FROM worktime93.m_work_data;", cn)
            cmd.ExecuteNonQuery()
        End Using
        Db.Run("DELETE FROM l_config_mypcu_pro WHERE ROWID = 9")
        ' Row 9 of l_config_mypcu_pro points at this server's port and the new database, and the
        ' screen takes its connection from there.
        Db.Run("INSERT INTO l_config_mypcu_pro (ROWID,HOST,PORT,DATABASENAME,USERNAME,PASSWORD) VALUES (9,'127.0.0.1',@p0,'worktime93','fenvatro','fenvatro')", Db.Port)
        ' The date comes from the server's own clock, so the seeded day agrees with the server's
        ' NOW().
        Dim today As String = Db.Scalar("SELECT DATE_FORMAT(NOW(),'%Y%m%d')")
        Db.Run("DELETE FROM l_user WHERE USER_ID = 'worker93'")
        ' The user's CID is stored encoded, and the same encoded value selects the worker in
        ' cboPROVIDER.
        Db.Run("INSERT INTO l_user (USER_ID,CID,PRENAME,FNAME,LNAME,PROVIDER,STATUS) VALUES ('worker93',@p0,'003','คนงาน','เก้าสาม','P93','1')", ModEnCrypt.Encode("3930500000001"))
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'P93'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,POSITION,STATUS) VALUES (@p0,'P93','คนงาน','เก้าสาม','พยาบาล','1')", vHcode)
        Using cn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=127.0.0.1;Port=" & Db.Port & ";User Id=fenvatro;Pwd=fenvatro;Database=worktime93;CharSet=utf8mb4")
            cn.Open()
            ' Two entries for today: the chosen worker in at 08:00 and out at 17:00, and another
            ' CID with no out time under P94.
            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO m_work_data VALUES ('3930500000001',@d,CONCAT(@d,'080000'),CONCAT(@d,'170000'),'P93'),('3930500000002',@d,CONCAT(@d,'090000'),'','P94')", cn)
            cmd.Parameters.AddWithValue("@d", today)
            cmd.ExecuteNonQuery()
        End Using
        Dim f = Open(Of frmReportWorkerTime)()
        f.RadioButton2.Checked = True
        f.cboPROVIDER.SelectedValue = ModEnCrypt.Encode("3930500000001")
        f.cmdProcSearch.PerformClick()
        ' Exactly one row, so the other worker's entry is left out.
        Assert.Equal(1, f.ListView1.Items.Count)
        ' The row ends with the position taken from m_provider and the in and out times as
        ' hh:mm:ss.
        Assert.EndsWith("|พยาบาล|08:00:00|17:00:00|00:30:00|00:30:00", Rows(f.ListView1)(0))
        Assert.True(Holds(Printed(f, f.Button2), "พยาบาล"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Report0110CountsTheMonthsVisitsByRightAndPrintsTheTotals()
        ' Two visits in March 2536 under a civil-servant right.
        Db.Run("DELETE FROM l_instype_new WHERE INSTYPE_CODE = '9301'")
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC) VALUES ('01','9301','ข้าราชการทดสอบ')")
        ' l_0110 is emptied and given two section-1 lines, so these are the report's only right
        ' lines. The test right 9301 is of type "01".
        Db.Run("DELETE FROM l_0110")
        Db.Run("INSERT INTO l_0110 (SECTION,INSTYPE_CODE,INSTYPE_DESC) VALUES ('1','1100','ข้าราชการ'),('1','1200','ประกันสังคม')")
        For Each v In {({"S930601", "19930305"}), ({"S930602", "19930320"})}
            Visit("930601", v(0), v(1), "J00")
            Db.Run("UPDATE m_service SET INSTYPE = '9301' WHERE SEQ = @p0", v(0))
        Next
        Dim f = Open(Of frmRpt0110)()
        Range(f, New Date(1993, 3, 1), New Date(1993, 3, 31))
        f.cmdProcess.PerformClick()
        Assert.Equal("2", Db.Scalar("SELECT F3 FROM r_0110 WHERE MONTH_SERV = '253603' AND SECTION = '1' AND INSTYPE_TYPE = '1100'"))
        ' The fifth column of the 1100 row shows the same 2.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("1100|ข้าราชการ|") AndAlso r.Split("|"c)(4) = "2")
        Dim sheet As DataTable = Printed(f, f.cmdPrintReport1)
        ' The printed sheet's first row carries the count as F19.
        Assert.Equal("2", sheet.Rows(0)("F19"))
        ' The report's typed data set (DataSet0110) takes the printed row as it is.
        Dim typed As DataTable = New DataSet0110().Tables("DataTable1")
        ' Merge with MissingSchemaAction.Error throws if the printed table has a column that
        ' DataTable1 lacks. A clean merge shows the printed columns fit the report's data set.
        typed.Merge(sheet, False, MissingSchemaAction.Error)
        Assert.Equal("2", typed.Rows(0)("F19"))
        f.Close()
    End Sub

    <Fact>
    Public Sub KpiChartWritesThePopulationByTypeOfResidence()
        Db.Run("DELETE FROM l_kpi WHERE KPI_ITEM = '93'")
        ' The node key is KPI_ITEM, KPI_SUB_ITEM and KPI_SUB_ITEM2 joined, "939393" here. SQL_TEXT
        ' names the query the screen runs for the chart.
        Db.Run("INSERT INTO l_kpi (KPI_ITEM,KPI_ITEM_DESC,STATUS,KPI_SUB_ITEM,KPI_SUB_ITEM_DESC,KPI_SUB_ITEM2,KPI_SUB_ITEM_DESC2,SQL_TEXT,GRAPH_TYPE) VALUES ('93','ประชากร93','1','93','ทั่วไป93','93','ประเภทการอยู่อาศัย93','poptype','Pie2D.swf')")
        Person("930701", "1", "19700101")
        ' The expected count is read from the whole person table before the screen opens. It
        ' includes people other tests seeded, so the chart must match the table, not just this
        ' test's person.
        Dim count As String = Db.Scalar("SELECT COUNT(*) FROM m_person WHERE DISCHARGE = '9' AND STATUS_AF = '1' AND TYPEAREA = '1'")
        Dim f = Open(Of frmKpi)()
        ' Setting SelectedNode in code raises the tree's selection events. DoEvents lets the chart
        ' files be written before they are read.
        f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("939393", True).Single()
        Application.DoEvents()
        ' DATA.xml and KPI.html are written in the GIS folder beside the program, and the XML
        ' holds one set line per value.
        Dim xml As String = IO.File.ReadAllText(Application.StartupPath & "\GIS\" & "DATA.xml")
        Assert.Contains("<set label = 'ประเภทที่ 1' value = '" & count & "'/>", xml)
        Assert.Contains("ประเภทการอยู่อาศัย", IO.File.ReadAllText(Application.StartupPath & "\GIS\KPI.html"))
        f.Close()
    End Sub

    ''' <summary>The unit's cash book stands at 1,000 baht on 15 March 2546.</summary>
    Private Shared Function Outcome() As frmOutcome
        ' Both account tables are emptied, so each outcome test starts from one carried-forward
        ' row of 1,000.00 on 15 March 2003.
        Db.Run("DELETE FROM acc_cash")
        Db.Run("DELETE FROM acc_outcome")
        Db.Run("INSERT INTO acc_cash (DATE_SERV,CASH_TYPE,ITEM,MONEY_IN,TOTAL,STATUS_AF) VALUES ('20030315','01','ยกมา','1000.00','1000.00','1')")
        Dim f = Open(Of frmOutcome)()
        ' RadioButton1 pays in cash (OUTCOME_TYPE 01). ComboBox1 index 3 is stored as ITEM 3 and
        ' ComboBox2's text as SUB_ITEM.
        f.RadioButton1.Checked = True
        f.ComboBox1.SelectedIndex = 3
        f.ComboBox2.Text = "กระดาษ93"
        f.txtPaper.Text = "บจ93/1"
        f.txtProvider.Text = "P93"
        Return f
    End Function

    <Fact>
    Public Sub OutcomePaidInCashLowersTheCashBook()
        Dim f = Outcome()
        f.DateTimePicker1.Value = New Date(2003, 3, 20)
        f.txtAmount.Text = "300"
        f.cmdAdd.PerformClick()
        ' The outcome row is 300.00 on 20 March 2003, with the item and sub-item set by Outcome.
        Assert.Equal("20030320|01|3|กระดาษ93|300.00", Db.Scalar("SELECT CONCAT(DATE_SERV,'|',OUTCOME_TYPE,'|',ITEM,'|',SUB_ITEM,'|',AMOUNT) FROM acc_outcome WHERE STATUS_AF = '1'"))
        ' The newest cash row by ROWID is type 02, with 300.00 out and a total of 1,000.00 -
        ' 300.00 = 700.00.
        Assert.Equal("02|300.00|700.00", Db.Scalar("SELECT CONCAT(CASH_TYPE,'|',MONEY_OUT,'|',TOTAL) FROM acc_cash ORDER BY ROWID DESC LIMIT 1"))
        Assert.Contains(Rows(f.ListView1), Function(r) r.Contains("|กระดาษ93|") AndAlso r.Contains("300.00"))
        f.Close()
    End Sub

    <Fact>
    Public Sub OutcomeInCashIsRefusedBeyondTheCashOrBeforeTheLastEntry()
        Dim f = Outcome()
        f.DateTimePicker1.Value = New Date(2003, 3, 20)
        ' 1000.01 is 0.01 more than the cash book holds, so the save is refused.
        f.txtAmount.Text = "1000.01"
        f.cmdAdd.PerformClick()
        ' 14 March comes before the 15 March entry, so this save is refused too.
        f.DateTimePicker1.Value = New Date(2003, 3, 14)
        f.txtAmount.Text = "10"
        f.cmdAdd.PerformClick()
        ' The two messages must come in this order with no other dialog, and neither save may
        ' write a row.
        Assert.Equal({"ไม่สามารถบันทึกได้ จำนวนเงินไม่พอ!!!", "ไม่สามารถบันทึกย้อนหลังได้!!!"}, Dialogs.Shown.ToArray())
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM acc_outcome"))
        f.Close()
    End Sub

    <Fact>
    Public Sub LabReportListsThePatientsResultsOfTheDay()
        Person("930801", "1", "19600101")
        Db.Run("DELETE FROM l_lab_report WHERE ROWID = 1")
        ' Row 1 of l_lab_report puts code 930001 into the report.
        Db.Run("INSERT INTO l_lab_report (ROWID,LAB_CODE,LAB) VALUES (1,'930001','FBS')")
        Db.Run("DELETE FROM m_labfu WHERE PID = '930801'")
        ' One result of 126 on 5 April 2003, which the list and the printed table must both show.
        Db.Run("INSERT INTO m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LAB_CODE,LABTEST,LABRESULT,STATUS_AF) VALUES (@p0,'930801','S930801','20030405','930001','01','126','1')", vHcode)
        Dim f = Open(Of frmLabReport1)()
        Range(f, New Date(2003, 4, 1), New Date(2003, 4, 30))
        f.cmdProcess.PerformClick()
        Assert.Equal("จำนวน 1 รายการ", f.Label17.Text)
        Assert.Contains("|930801|", Rows(f.ListView1)(0))
        Assert.Contains("|126|", Rows(f.ListView1)(0))
        Assert.True(Holds(Printed(f, f.cmdPrintReport1), "126"))
        f.Close()
    End Sub
    <Fact>
    Public Sub OutpatientRegisterListsTheRightsTreatmentVisitsWithTheirCharges()
        ' A cold and a diabetes visit under one right; chronic (diabetes, hypertension) visits are left out by default.
        Db.Run("DELETE FROM l_instype_new WHERE INSTYPE_CODE = '9302'")
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC) VALUES ('02','9302','สิทธิทดสอบ9302')")
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'P93D'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'P93D','หมอ','เก้าสาม','01','1','1')", vHcode)
        Person("930901", "1", "19700101")
        For Each v In {({"S930901", "20030710", "J00"}), ({"S930902", "20030711", "E119"})}
            Visit("930901", v(0), v(1), v(2))
            Db.Run("UPDATE m_service SET INSTYPE = '9302' WHERE SEQ = @p0", v(0))
            Db.Run("DELETE FROM m_diagnosis_opd WHERE SEQ = @p0", v(0))
            Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,PROVIDER,STATUS_AF) VALUES (@p0,'930901',@p1,@p2,'1',@p3,'P93D','1')", vHcode, v(0), v(1), v(2))
        Next
        Db.Run("DELETE FROM m_charge_opd WHERE PID = '930901'")
        ' A 50 charge under CHARGEITEM "04" is added to the cold visit.
        Db.Run("INSERT INTO m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CHARGEITEM,PRICE,STATUS_AF) VALUES (@p0,'930901','S930901','20030710','04','50','1')", vHcode)
        Dim f = Open(Of frmOPservice)()
        Range(f, New Date(2003, 7, 1), New Date(2003, 7, 31))
        f.cmdProcess.PerformClick()
        ' Processing writes the charge into the visit's PRICE_DRUG as 50.00.
        Assert.Equal("50.00", Db.Scalar("SELECT PRICE_DRUG FROM m_service WHERE SEQ = 'S930901'"))
        ' The right and then the main unit are chosen, each with its committed handler raised,
        ' before cmdShow2 lists the visits.
        f.cboINSTYPE.SelectedValue = "9302"
        Raise(f, "cboINSTYPE_SelectionChangeCommitted", f.cboINSTYPE)
        f.cboHMAIN.SelectedValue = "10666"
        Raise(f, "cboHMAIN_SelectionChangeCommitted", f.cboHMAIN)
        f.cmdShow2.PerformClick()
        ' One row, the cold visit.
        Assert.Equal("จำนวน 1 รายการ", f.Label17.Text)
        Assert.Contains("|930901|", Rows(f.ListView1)(0))
        ' The printed table holds exactly the one listed visit.
        Assert.Equal(1, Printed(f, f.cmdPrintReport2).Rows.Count)
        f.Close()
    End Sub

    ''' <summary>A scaling (dental procedure 2387093) by a dental nurse on 15 June 2546 for children aged 8 (born that day), 7 (born the day after) and 13.</summary>
    Private Shared Function DentalSelect() As frmRptDentalSelect
        Db.Run("DELETE FROM l_procedprice WHERE PROCEDCODE = '2387093'")
        ' The procedure's price list row sets 100 per service.
        Db.Run("INSERT INTO l_procedprice (CHARGEITEM,PROCEDCODE,SERVICEPRICE,STATUS) VALUES ('13','2387093','100','1')")
        Db.Run("DELETE FROM l_icd9 WHERE CODE = '2387093'")
        Db.Run("INSERT INTO l_icd9 (CODE,DESC_THA,DESC_ENG,VALIDCODE,DENTAL) VALUES ('2387093','ขูดหินปูน93','scaling','T','Y')")
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'P93T'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'P93T','ทันต','เก้าสาม','02','1','1')", vHcode)
        ' The births 19950615, 19950616 and 19900101 make the children 8, 7 and 13 on 15 June
        ' 2003. Each has one visit with one scaling by P93T.
        For Each p In {({"931001", "19950615"}), ({"931002", "19950616"}), ({"931003", "19900101"})}
            Person(p(0), "1", p(1))
            Visit(p(0), "S" & p(0), "20030615", "K036")
            Db.Run("DELETE FROM m_procedure_opd WHERE SEQ = @p0", "S" & p(0))
            Db.Run("INSERT INTO m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,PROCEDCODE,SERVICEPRICE,PROVIDER,STATUS_AF) VALUES (@p0,@p1,@p2,'20030615','2387093','100','P93T','1')", vHcode, p(0), "S" & p(0))
        Next
        Dim f = Open(Of frmRptDentalSelect)()
        Range(f, New Date(2003, 6, 1), New Date(2003, 6, 30))
        ' Only the seeded procedure is ticked in ListView3, so the report is limited to it. Single
        ' throws if it is missing or listed twice.
        f.ListView3.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "2387093").Checked = True
        Return f
    End Function

    <Fact>
    Public Sub DentalReportCountsTheChosenProceduresPatientsAndPrice()
        Dim f = DentalSelect()
        f.cmdProcess.PerformClick()
        ' 3 patients, 3 visits and 3 procedures at 100 each give 300.00.
        Assert.Contains("2387093|ขูดหินปูน93|3|3|3|300.00", Rows(f.ListView1))
        Assert.True(Holds(Printed(f, f.cmdPrint), "ขูดหินปูน93"))
        ' Picking the procedure lists its three services, counted in Label17.
        Pick(f, f.ListView1, "2387093", "ListView1_Click")
        Assert.Equal("จำนวน 3 รายการ", f.Label17.Text)
        Assert.True(Holds(Printed(f, f.cmdPrintReport2), "ขูดหินปูน93"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DentalReportCountsOnlyTheChildrenOfTheAgeInYearsOnTheVisitDay()
        Dim f = DentalSelect()
        ' chkAge off with RadioButton2 limits the report to ages 8 to 8 in years. Only the child
        ' born on 15 June 1995 is 8 on the visit day.
        f.chkAge.Checked = False
        f.RadioButton2.Checked = True
        f.txtAge1.Value = 8
        f.txtAge2.Value = 8
        f.cmdProcess.PerformClick()
        ' One child at 100 gives 100.00.
        Assert.Contains("2387093|ขูดหินปูน93|1|1|1|100.00", Rows(f.ListView1))
        f.Close()
    End Sub

    <Fact>
    Public Sub ChronicFollowUpClassesTheVisitByTheConfiguredColourBands()
        Dialogs.Answering("No")
        Person("931101", "1", "19500101")
        Db.Run("DELETE FROM m_chronic WHERE PID = '931101'")
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF) VALUES (@p0,'931101','20000101','I10','03','1')", vHcode)
        Db.Run("DELETE FROM l_chronic WHERE CODE = 'I10'")
        Db.Run("INSERT INTO l_chronic (CODE,DESC_T,DESC_E) VALUES ('I10','ความดันโลหิตสูง','Hypertension')")
        Db.Run("DELETE FROM m_chronicfu WHERE PID = '931101'")
        ' Two follow-ups: 150/95 in June and 120/80 in August 2003.
        Db.Run("INSERT INTO m_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,STATUS_AF) VALUES (@p0,'931101','S931101','20030601','60','160','80','150','95','1','1','P93','20030601100000','1'),(@p0,'931101','S931102','20030801','60','160','80','120','80','1','1','P93','20030801100000','1')", vHcode)
        ' Yellow (4): 140/90 and over; green (3): below.
        Db.Run("DELETE FROM l_pingpong_config")
        ' l_pingpong_config is emptied, so these two bands are the only classes.
        Db.Run("INSERT INTO l_pingpong_config (TYPE,S1,SBP1,S2,DBP1,S3,S4,S5,FBS1,S6,S7,HBA1C1,S8) VALUES ('4','>=','140','>=','90','','','>=','126','','>=','7',''),('3','<','140','<','90','','','<','126','','','','')")
        Dim f = Open(Of frmDMHT_FU)()
        f.cmdRefresh.PerformClick()
        ' GROUP_CONCAT ordered by SEQ gives S931101 band 4 and S931102 band 3.
        Assert.Equal("S931101:4|S931102:3", Db.Scalar("SELECT GROUP_CONCAT(SEQ,':',SCREEN_TYPE ORDER BY SEQ SEPARATOR '|') FROM r_chronicfu WHERE PID = '931101'"))
        f.txtPID.Text = "931101"
        ' Enter through the handler loads the person's follow-ups into the list.
        f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
        Assert.Equal("จำนวน 2 รายการ", f.Label17.Text)
        ' Both the list colours and the printed FIELD11 put the band-3 visit before the band-4
        ' one.
        Assert.Equal({Drawing.Color.Green, Drawing.Color.Yellow}, f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.BackColor).ToArray())
        Assert.Equal({"3", "4"}, Printed(f, f.cmdPrintReport1).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("FIELD11"))).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub LabFromElsewhereCorrectsTheResultOfTheChosenLab()
        Dialogs.Answering("No")
        Person("931201", "2", "19700101")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'L931'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,UNIT,RESULT_TYPE,LABTYPE,LABCOST,STATUS) VALUES ('L931','น้ำตาลทดสอบ','mg/dl','0','1','0','1')")
        Db.Run("DELETE FROM m_lab WHERE PID = '931201'")
        ' The lab comes from unit 10666 with an empty SEQ, so it belongs to no visit here.
        Db.Run("INSERT INTO m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,LAB_CODE,STATUS_AF) VALUES ('10666','931201','','20030901','1','5.5','L931','1')")
        Dim f = Open(Of frmLabCoverage)()
        f.txtPID.Text = "931201"
        f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
        Pick(f, f.ListView1, "น้ำตาลทดสอบ", "ListView1_Click")
        ' Picking the lab loads its result into the edit box.
        Assert.Equal("5.5", f.txtLABRESULT.Text)
        f.txtLABRESULT.Text = "6.1"
        f.cmdSave.PerformClick()
        ' After the save, the result is 6.1 and the row's STATUS_AF is 2.
        Assert.Equal("6.1|2", Db.Scalar("SELECT CONCAT(LABRESULT,'|',STATUS_AF) FROM m_lab WHERE PID = '931201'"))
        ' A lab of this unit itself is refused here.
        Pick(f, f.ListView1, "น้ำตาลทดสอบ", "ListView1_Click")
        ' The place is set to the unit's own code, which the screen refuses. HOSPCODE stays 10666.
        f.txtVACCINEPLACE.Text = vHcode
        f.cmdSave.PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้ เนื่องจากให้บริการเอง กรุณาไปบันทึกในหน้าบริการ!!!", Dialogs.Shown)
        Assert.Equal("10666", Db.Scalar("SELECT HOSPCODE FROM m_lab WHERE PID = '931201'"))
        f.Close()
    End Sub
    <Fact>
    Public Sub KpiProChartRanksTheUnitsByTheShareOfCheckedDataThatPassed()
        ' The MyData server (l_config_mypcu_pro row 1): a database of this machine's server with the program's
        ' tables, the units' check results that each unit sends (r_check43 with its status) and the units (r_hcode).
        Using cn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=127.0.0.1;Port=" & Db.Port & ";User Id=fenvatro;Pwd=fenvatro;CharSet=utf8mb4")
            cn.Open()
            ' The database is dropped and rebuilt each run from the program's structure script.
            ' r_check43 then gets STATUS_AF and r_hcode is created for the two units.
            Dim sql As String = "DROP DATABASE IF EXISTS mydata93; CREATE DATABASE mydata93 DEFAULT CHARACTER SET tis620 DEFAULT COLLATE tis620_thai_ci; USE mydata93; " & _
                IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "Script", "installstructure.sql")) & _
                " ALTER TABLE r_check43 ADD STATUS_AF CHAR(1); CREATE TABLE r_hcode (HOSPCODE VARCHAR(5), STATUS_AF CHAR(1), VERSION VARCHAR(255));" & _
                " INSERT INTO r_hcode VALUES ('10999','1','v1'),('10666','1','v2');" & _
                " INSERT INTO r_check43 (HOSPCODE,FILES43,AMOUNT,ERROR,STATUS_AF) VALUES ('10999','PERSON','80','20','1'),('10999','SERVICE','20','0','1'),('10666','PERSON','50','5','1'),('10666','DRUG','50','0','8');"
            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(sql, cn)
            cmd.ExecuteNonQuery()
        End Using
        Db.Run("DELETE FROM l_config_mypcu_pro WHERE ROWID = 1")
        ' Row 1 of l_config_mypcu_pro points the screen at that database on this server.
        Db.Run("INSERT INTO l_config_mypcu_pro (ROWID,HOST,PORT,DATABASENAME,USERNAME,PASSWORD) VALUES (1,'127.0.0.1',@p0,'mydata93','fenvatro','fenvatro')", Db.Port)
        Db.Run("DELETE FROM l_kpi_pro WHERE KPI_ITEM = '99'")
        Db.Run("INSERT INTO l_kpi_pro (KPI_ITEM,KPI_ITEM_DESC,STATUS,KPI_SUB_ITEM,KPI_SUB_ITEM_DESC,KPI_SUB_ITEM2,KPI_SUB_ITEM_DESC2,SQL_TEXT,GRAPH_TYPE) VALUES ('99','คุณภาพข้อมูล93','1','93','ตรวจสอบ93','93','ผลการตรวจสอบรายหน่วย93','data01','Column2D.swf')")
        Dim f = Open(Of frmKpiPro)()
        ' The tree is usable only after Timer1_Tick has run.
        Raise(f, "Timer1_Tick", f.Timer1)
        Assert.True(f.TreeView1.Enabled)
        ' The node key is "99", "93" and "93" joined.
        f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("999393", True).First()
        Application.DoEvents()
        ' 80 of 100 rows passed at 10999; 45 of 50 at 10666, whose cancelled (8) rows don't count.
        Dim xml As String = IO.File.ReadAllText(Application.StartupPath & "\GIS\" & "DATA.xml")
        Dim first As Integer = xml.IndexOf("<set label = '10666' value = '90.00'/>")
        ' The whole XML is the failure message. 10666 at 90.00 must be written before 10999 at
        ' 80.00.
        Assert.True(first >= 0 AndAlso first < xml.IndexOf("<set label = '10999' value = '80.00'/>"), xml)
        f.Close()
    End Sub
    <Fact>
    Public Sub DepressionListOfScreenedElderlyLeavesOutThoseUnderSixty()
        ScreenedElderly()
        vReportDepression = "1"
        Dim f = Open(Of frmDepressionReport)()
        Range(f, New Date(2001, 10, 1), New Date(2002, 9, 30))
        f.cmdProcess.PerformClick()
        ' After processing, optShow2 and cmdShow2 list the screened elderly.
        f.optShow2.Checked = True
        f.cmdShow2.PerformClick()
        Assert.Contains(Rows(f.ListView2), Function(r) r.Contains("|930201|"))
        Assert.DoesNotContain(Rows(f.ListView2), Function(r) r.Contains("|930202|"))
        ' The printed list must name 930201 as well.
        Assert.True(Holds(Viewed(f.cmdPrintReport2), "930201"))
        f.Close()
    End Sub
    <Fact>
    Public Sub DepressionReportForChronicPatientsCountsThoseTreatedHereWhenAsked()
        ' Two hypertensive patients of village 85: one treated here and screened (2Q normal), one treated at the hospital.
        Db.Run("DELETE FROM m_chronic WHERE PID IN ('931301','931302')")
        ' 931301 is diagnosed and treated at vHcode, while 931302 is diagnosed and treated at
        ' 10666.
        For Each p In {({"931301", vHcode}), ({"931302", "10666"})}
            Person(p(0), "1", "19600101", "85")
            Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,TYPEDISCH,STATUS_AF) VALUES (@p0,@p1,'20000101','I10',@p2,@p2,'03','1')", vHcode, p(0), p(1))
        Next
        Db.Run("DELETE FROM m_specialpp WHERE PID = '931301'")
        ' Only 931301 is screened, on 1 March 2004, inside the range.
        Db.Run("INSERT INTO m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,PPSPECIAL,STATUS_AF) VALUES (@p0,'931301','S931301','20040301','1B130','1')", vHcode)
        vReportDepression = "2"
        Dim f = Open(Of frmDepressionReport)()
        Range(f, New Date(2003, 10, 1), New Date(2004, 9, 30))
        f.cmdProcess.PerformClick()
        ' All patients: 2 targets, 1 screened, 50.00.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|85|") AndAlso r.EndsWith("|2|1|50.00|1|0|0|0|0|0"))
        ' RadioButton2 keeps those treated here, so 1 target and 1 screened give 100.00.
        f.RadioButton2.Checked = True
        f.cmdProcess.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|85|") AndAlso r.EndsWith("|1|1|100.00|1|0|0|0|0|0"))
        f.Close()
    End Sub

    <Fact>
    Public Sub OutcomeFromTheBankIsCancelledWithItsBankEntry()
        Db.Run("DELETE FROM acc_bank")
        ' acc_bank is emptied and given one account, ROWID 93.
        Db.Run("INSERT INTO acc_bank (ROWID,BANK,BANK_NO,STATUS_AF) VALUES (93,'ธนาคารทดสอบ','930-0','1')")
        Dim f = Outcome()
        ' RadioButton2 pays from the bank, and cboItem picks the account by its ROWID.
        f.RadioButton2.Checked = True
        f.cboItem.SelectedValue = 93
        f.DateTimePicker1.Value = New Date(2003, 3, 25)
        f.txtAmount.Text = "250"
        f.cmdAdd.PerformClick()
        ' A bank outcome is stored as OUTCOME_TYPE 02 with the account in BANK_ID.
        Dim id As String = Db.Scalar("SELECT ROWID FROM acc_outcome WHERE OUTCOME_TYPE = '02' AND BANK_ID = '93' AND AMOUNT = '250.00' AND STATUS_AF = '1'")
        ' The bank entry points back to the outcome through REF_ID: MTYPE 2, account 93, 250.00,
        ' active.
        Assert.Equal("2|93|250.00|1", Db.Scalar("SELECT CONCAT(MTYPE,'|',BANK_ID,'|',AMOUNT,'|',STATUS_AF) FROM acc_bank_data WHERE REF_ID = @p0", id))
        ' Cancelling asks twice; both answers are yes.
        f.DateTimePicker1.Value = New Date(2003, 3, 25)
        Pick(f, f.ListView1, "กระดาษ93", "ListView1_Click")
        f.cmdDel.PerformClick()
        ' The join checks both rows by the outcome id, and both must be at 8.
        Assert.Equal("8|8", Db.Scalar("SELECT CONCAT(A.STATUS_AF,'|',B.STATUS_AF) FROM acc_outcome A JOIN acc_bank_data B ON(B.REF_ID = A.ROWID) WHERE A.ROWID = @p0", id))
        ' The cancelled outcome leaves the list.
        Assert.Empty(f.ListView1.Items)
        f.Close()
    End Sub

    <Fact>
    Public Sub LabFromElsewhereIsDeletedOnConfirmation()
        ' Answering "Yes" confirms the delete.
        Dialogs.Answering("Yes")
        Person("931401", "2", "19700101")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'L932'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,UNIT,RESULT_TYPE,LABTYPE,LABCOST,STATUS) VALUES ('L932','ไขมันทดสอบ','mg/dl','0','1','0','1')")
        Db.Run("DELETE FROM m_lab WHERE PID = '931401'")
        Db.Run("INSERT INTO m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,LAB_CODE,STATUS_AF) VALUES ('10666','931401','','20031001','1','180','L932','1')")
        Dim f = Open(Of frmLabCoverage)()
        f.txtPID.Text = "931401"
        f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
        Pick(f, f.ListView1, "ไขมันทดสอบ", "ListView1_Click")
        f.cmdDel.PerformClick()
        ' The lab row stays in the table with STATUS_AF 8 rather than being removed.
        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM m_lab WHERE PID = '931401'"))
        Assert.Empty(f.ListView1.Items)
        f.Close()
    End Sub
    ''' <summary>The modal dialogs the tests closed: closing leaves a modal form undisposed, and Mono's finalizer can't dispose a form that had an owner.</summary>
    Private Shared ReadOnly Modals As New List(Of Form)

    Private Shared Sub DisposeModals()
        ' Clearing after disposing keeps a later call from disposing the same form again.
        For Each d In Modals
            d.Dispose()
        Next
        Modals.Clear()
    End Sub

    ''' <summary>Acts on a modal dialog once the screen has opened it.</summary>
    Private Shared Sub WhenOpen(ByVal name As String, ByVal act As Action(Of Form))
        ' Each watcher has its own timer, so several dialogs can be awaited at once.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                ' A dialog is matched by type name and visibility. The first such open form is
                ' taken.
                Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.GetType().Name = name AndAlso d.Visible)
                If dlg Is Nothing Then Return
                ' The timer stops before act runs, so act runs once even if it opens another
                ' dialog or outlasts the interval.
                t.Stop()
                Modals.Add(dlg)
                act(dlg)
            End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub LabFromElsewhereIsRecordedThroughTheLabSearch()
        Dialogs.Answering("No")
        Person("931501", "2", "19700101")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'L933'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LAB_DESC,UNIT,RESULT_TYPE,LABTYPE,LABCOST,LABPRICE,STATUS) VALUES ('L933','ฮีโมโกลบินทดสอบ','g/dl','0','1','0','0','1')")
        Db.Run("DELETE FROM m_lab WHERE PID = '931501'")
        Dim f = Open(Of frmLabCoverage)()
        f.txtPID.Text = "931501"
        f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
        f.txtDATE_SERV.Text = "05/10/2546"
        f.txtVACCINEPLACE.Text = "10666"
        ' Both watchers are set before the click, because the click does not return while the
        ' dialogs are open. The second keeps polling until the result dialog appears.
        WhenOpen("frmLabSearch",
                 Sub(dlg)
                     CType(dlg.Controls.Find("ListView1", True)(0), ListView).Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "L933").Checked = True
                     CType(dlg.Controls.Find("cmdRxHx", True)(0), Button).PerformClick()
                 End Sub)
        WhenOpen("frmLabGroupResult",
                 Sub(dlg)
                     CType(dlg.Controls.Find("txtLABRESULT", True)(0), TextBox).Text = "12.5"
                     ' The Leave handler is called directly, since focus never moves in the test.
                     ' The stored result reads 12.50.
                     dlg.GetType().GetMethod("txtLABRESULT_Leave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dlg, {dlg, EventArgs.Empty})
                     CType(dlg.Controls.Find("cmdSave", True)(0), Button).PerformClick()
                 End Sub)
        f.cmdLabSearch.PerformClick()
        ' The dialogs are disposed once the click has returned.
        DisposeModals()
        ' HOSPCODE comes from the place field and the date from 05/10/2546, that is 20031005.
        Assert.Equal("10666|20031005|12.50|2", Db.Scalar("SELECT CONCAT(HOSPCODE,'|',DATE_SERV,'|',LABRESULT,'|',STATUS_AF) FROM m_lab WHERE PID = '931501' AND LAB_CODE = 'L933'"))
        Assert.Contains(Rows(f.ListView1), Function(r) r.Contains("ฮีโมโกลบินทดสอบ"))
        f.Close()
    End Sub
    <Fact>
    Public Sub OutpatientUcSummarySplitsTheVisitsByProviderTypeAndSubRight()
        ' Two universal-coverage visits in July 2547: a doctor's under sub-right 89 (100 baht), a nurse's under another (50 baht).
        Db.Run("DELETE FROM l_instype_new WHERE INSTYPE_CODE = '0100'")
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC) VALUES ('03','0100','หลักประกันสุขภาพถ้วนหน้า')")
        Db.Run("DELETE FROM m_provider WHERE PROVIDER IN ('P93E','P93F')")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'P93E','หมอ','อี','01','1','1'),(@p0,'P93F','พยาบาล','เอฟ','03','1','1')", vHcode)
        Person("931601", "1", "19700101")
        For Each v In {({"S931601", "20040705", "89", "100", "P93E"}), ({"S931602", "20040706", "74", "50", "P93F"})}
            Visit("931601", v(0), v(1), "J00")
            ' Each visit gets its own sub-right and price, 89 with 100 and 74 with 50.
            Db.Run("UPDATE m_service SET SUBINSTYPE = @p1, PRICE = @p2 WHERE SEQ = @p0", v(0), v(2), v(3))
            Db.Run("DELETE FROM m_diagnosis_opd WHERE SEQ = @p0", v(0))
            Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,PROVIDER,STATUS_AF) VALUES (@p0,'931601',@p1,@p2,'1','J00',@p3,'1')", vHcode, v(0), v(1), v(4))
        Next
        Dim f = Open(Of frmOPservice)()
        Range(f, New Date(2004, 7, 1), New Date(2004, 7, 31))
        f.cmdProcess.PerformClick()
        f.cboINSTYPE.SelectedValue = "0100"
        Raise(f, "cboINSTYPE_SelectionChangeCommitted", f.cboINSTYPE)
        f.cboHMAIN.SelectedValue = "10666"
        Raise(f, "cboHMAIN_SelectionChangeCommitted", f.cboHMAIN)
        f.cmdShow2.PerformClick()
        Assert.Equal("จำนวน 2 รายการ", f.Label17.Text)
        ' The UC print holds one row. FIELD6 and FIELD7 carry the doctor's visit count and sum,
        ' and FIELD12 and FIELD13 the nurse's.
        Dim uc As DataRow = Printed(f, f.cmdPrintUC).Rows.Cast(Of DataRow).Single()
        Assert.Equal({"1", "100"}, {CStr(uc("FIELD6")), CStr(uc("FIELD7"))})
        Assert.Equal({"1", "50"}, {CStr(uc("FIELD12")), CStr(uc("FIELD13"))})
        f.Close()
    End Sub
    <Fact>
    Public Sub DepressionReportForMothersCountsThoseWhoDeliveredInTheRange()
        ' Two mothers of village 86 screened after delivery: one delivered on the range's last day, one the day after.
        Db.Run("DELETE FROM m_labor WHERE PID IN ('931701','931702')")
        Db.Run("DELETE FROM m_specialpp WHERE PID IN ('931701','931702')")
        ' 931701 delivered on 30 September 2004, the last day of the range, and 931702 the day
        ' after. Both are screened on 30 September 2004.
        For Each p In {({"931701", "20040930"}), ({"931702", "20041001"})}
            Person(p(0), "2", "19800101", "86")
            Db.Run("INSERT INTO m_labor (HOSPCODE,PID,GRAVIDA,BDATE,BRESULT,STATUS_AF) VALUES (@p0,@p1,'1',@p2,'1','1')", vHcode, p(0), p(1))
            Db.Run("INSERT INTO m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,PPSPECIAL,STATUS_AF) VALUES (@p0,@p1,@p2,'20040930','1B140','1')", vHcode, p(0), "S" & p(0))
        Next
        vReportDepression = "3"
        Dim f = Open(Of frmDepressionReport)()
        Range(f, New Date(2003, 10, 1), New Date(2004, 9, 30))
        f.cmdProcess.PerformClick()
        ' Only the mother who delivered in the range is a target: 1, 1 and 100.00.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|86|") AndAlso r.EndsWith("|1|1|100.00|1|0|0|0|0|0"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SqlReportExportsTheResultToExcelWithNamesDecoded()
        Person("930502", "2", "19700101")
        Db.Run("DELETE FROM l_sql_report WHERE REPORT_NAME = 'รายงานส่งออก93'")
        Db.Run("INSERT INTO l_sql_report (STATUS_AF,REPORT_NAME,REPORT_SQL) VALUES ('1','รายงานส่งออก93','SELECT PID,CID,NAME FROM m_person WHERE PID = ''930502''')")
        Dim f = Open(Of frmReportSQL)()
        Raise(f, "Timer1_Tick", f.Timer1)
        Pick(f, f.ListView1, "รายงานส่งออก93", "ListView1_Click")
        ' The cut-off is one second back, allowing for the coarse resolution of file write times.
        Dim since As Date = Date.Now.AddSeconds(-1)
        f.Button1.PerformClick()
        ' The newest Book*.csv in the temp folder written since then is taken. Last throws when
        ' there is none.
        Dim book As String = IO.Directory.GetFiles(IO.Path.GetTempPath(), "Book*.csv").Where(Function(b) IO.File.GetLastWriteTime(b) >= since).OrderBy(Function(b) IO.File.GetLastWriteTime(b)).Last()
        ' The header and row are quoted, and CID and NAME come out decoded.
        Assert.Equal({"""PID"",""CID"",""NAME""", """930502"",""11000000930502"",""ทดสอบ"""}, IO.File.ReadAllLines(book))
        f.Close()
    End Sub

    <Fact>
    Public Sub FamilyPlanningReportItemsTakeOnlyKnownDrugsOrLabs()
        Drug("D930303", "0")
        ' D930302 is not seeded as a drug here, while D930303 is.
        Db.Run("DELETE FROM l_fp_report WHERE ID_CODE IN ('D930302','D930303')")
        Dim f = Open(Of frmFpReport)()
        WhenOpen("frmFPreportConfig",
                 Sub(dlg)
                     Dim code = CType(dlg.Controls.Find("txtCODE", True)(0), TextBox)
                     For Each c In {"D930302", "D930303"}
                         code.Text = c
                         CType(dlg.Controls.Find("cmdAdd", True)(0), Button).PerformClick()
                     Next
                     ' Closing the dialog lets the click return.
                     dlg.Close()
                 End Sub)
        f.Button1.PerformClick()
        DisposeModals()
        ' Only D930303 is saved.
        Assert.Equal("D930303", Db.Scalar("SELECT GROUP_CONCAT(ID_CODE) FROM l_fp_report WHERE ID_CODE IN ('D930302','D930303')"))
        Assert.Contains("ไม่พบรหัสยาหรือรหัสแลปนี้!!!", Dialogs.Shown)
        f.Close()
    End Sub
    <Fact>
    Public Sub Report0110ShownAgainKeepsItsTotals()
        Db.Run("DELETE FROM l_instype_new WHERE INSTYPE_CODE = '9303'")
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC) VALUES ('01','9303','ข้าราชการทดสอบ2')")
        Db.Run("DELETE FROM l_0110")
        Db.Run("INSERT INTO l_0110 (SECTION,INSTYPE_CODE,INSTYPE_DESC) VALUES ('1','1100','ข้าราชการ')")
        Visit("931801", "S931801", "19930505", "J00")
        Db.Run("UPDATE m_service SET INSTYPE = '9303' WHERE SEQ = 'S931801'")
        Dim f = Open(Of frmRpt0110)()
        Range(f, New Date(1993, 5, 1), New Date(1993, 5, 31))
        ' Processed twice, then picked again from the stored months: the month's one visit stays one.
        f.cmdProcess.PerformClick()
        f.cmdProcess.PerformClick()
        f.cboMonthServ.SelectedValue = "253605"
        Raise(f, "cboMonthServ_SelectionChangeCommitted", f.cboMonthServ)
        ' The total row starts with an empty first column. Its fifth column must stay 1.
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("|รวม|") AndAlso r.Split("|"c)(4) = "1")
        Assert.Equal("1", Printed(f, f.cmdPrintReport1).Rows(0)("F19"))
        f.Close()
    End Sub
    <Fact>
    Public Sub ChronicFollowUpRefreshTakesTheEditedVisitOnce()
        Person("931901", "1", "19500101")
        Db.Run("DELETE FROM m_chronic WHERE PID = '931901'")
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF) VALUES (@p0,'931901','20000101','I10','03','1')", vHcode)
        Db.Run("DELETE FROM m_chronicfu WHERE PID = '931901'")
        Db.Run("INSERT INTO m_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,STATUS_AF) VALUES (@p0,'931901','S931901','20030601','60','160','80','150','95','1','1','P93','20030601100000','1')", vHcode)
        Db.Run("DELETE FROM l_pingpong_config")
        Db.Run("INSERT INTO l_pingpong_config (TYPE,S1,SBP1,S2,DBP1,S3,S4,S5,FBS1,S6,S7,HBA1C1,S8) VALUES ('4','>=','140','>=','90','','','>=','126','','>=','7',''),('3','<','140','<','90','','','<','126','','','','')")
        Dim f = Open(Of frmDMHT_FU)()
        f.cmdRefresh.PerformClick()
        ' The visit's pressure is corrected later in the day.
        Db.Run("UPDATE m_chronicfu SET SBP = '130', DBP = '85', D_UPDATE = '20030601150000' WHERE SEQ = 'S931901'")
        ' Refreshing after the edit must replace the row, not add one.
        f.cmdRefresh.PerformClick()
        ' One row with 130/85 and band 3.
        Assert.Equal("130|85|3|1", Db.Scalar("SELECT CONCAT(MAX(SBP),'|',MAX(DBP),'|',MAX(SCREEN_TYPE),'|',COUNT(*)) FROM r_chronicfu WHERE PID = '931901'"))
        f.Close()
    End Sub

    ''' <summary>The elderly assessment screen's name list (Show): the aged person of the village is listed.</summary>
    <Fact>
    Public Sub ElderlyAssessmentNameListShowsTheAgedPerson()
        Person("932001", "1", "19400101")
        Dim f = Open(Of frmReportBGS)()
        Range(f, New Date(2004, 1, 1), New Date(2004, 12, 31))
        ' The name list is shown without processing first.
        f.cmdShow2.PerformClick()
        Assert.Contains(Rows(f.ListView2), Function(r) r.Contains("สอง932001"))
        f.Close()
    End Sub

    ''' <summary>The small children's nutrition screen's name list (Show): the child weighed in the range is listed.</summary>
    <Fact>
    Public Sub NutritionNameListShowsTheWeighedChild()
        Person("932002", "2", "20030301")
        Db.Run("DELETE FROM m_nutrition WHERE PID = '932002'")
        ' The child is weighed on 10 May 2004, inside the range.
        Db.Run("INSERT INTO m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,STATUS_AF) VALUES (@p0,'932002','S932002','20040510','9','75','1')", vHcode)
        Dim f = Open(Of frmRptNutri0_5)()
        Range(f, New Date(2004, 5, 1), New Date(2004, 5, 31))
        f.cmdShow2.PerformClick()
        Assert.Contains(Rows(f.ListView2), Function(r) r.Contains("สอง932002"))
        f.Close()
    End Sub
End Class
