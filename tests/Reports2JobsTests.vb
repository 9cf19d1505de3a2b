Imports System.Reflection

''' <summary>
''' The last screens of the report and indicator group and the "Other" screens: each is opened as the
''' main menu opens it, given seeded rows that only this test's dates or codes reach, processed, and
''' the rows it shows or hands to the report viewer checked.
''' </summary>
Public Class Reports2JobsTests
    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>Opens a top-level screen as the main menu does.</summary>
    Private Shared Function Open(Of T As Form)() As T
        Dim f As T = CType(Activator.CreateInstance(GetType(T)), T)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Clicks a report button with the viewer held back and returns the table the screen handed it.</summary>
    Private Shared Function Printed(ByVal f As Form, ByVal b As Button) As DataTable
        ' Some screens read the flag through ModVariable's copy of the same name.
        ClsLicense.strForTest = "1"
        Try
            Assert.True(b.Enabled, b.Name & " is disabled " & String.Join("; ", Dialogs.Shown))
            b.PerformClick()
            Application.DoEvents()
        Finally
            ClsLicense.strForTest = "0"
        End Try
        Return CType(f.GetType().GetField("CurrentReportDataSource", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f).Value, DataTable)
    End Function

    ''' <summary>The rows of a list view as text.</summary>
    Private Shared Function Rows(ByVal lv As ListView) As List(Of String)
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    ''' <summary>True when some cell of the table holds the text.</summary>
    Private Shared Function Holds(ByVal dt As DataTable, ByVal text As String) As Boolean
        Return dt.Rows.Cast(Of DataRow).Any(Function(r) r.ItemArray.Any(Function(v) Convert.ToString(v).Contains(text)))
    End Function

    ''' <summary>Calls a screen's private event handler that no button click reaches (list clicks, combo picks).</summary>
    Private Shared Sub Raise(ByVal f As Form, ByVal handler As String, Optional ByVal sender As Object = Nothing)
        f.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, {sender, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Selects the list row that holds the text and raises the handler.</summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal lv As ListView, ByVal text As String, ByVal handler As String)
        lv.SelectedItems.Clear()
        lv.Items.Cast(Of ListViewItem).First(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text)).Contains(text)).Selected = True
        Raise(f, handler, lv)
    End Sub

    ''' <summary>Sets the screen's from/to pickers (DateTimePicker1 and DateTimePicker2).</summary>
    Private Shared Sub Range(ByVal f As Form, ByVal d1 As Date, ByVal d2 As Date)
        CType(f.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = d1
        CType(f.Controls.Find("DateTimePicker2", True)(0), DateTimePicker).Value = d2
    End Sub

    ''' <summary>A person of this unit in a home of village 92 of an area (92/92/92) that only these tests use.</summary>
    Private Shared Sub Person(ByVal pid As String, ByVal sex As String, ByVal birth As String)
        Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
        Db.Run("DELETE FROM m_home WHERE HID = @p0", "H" & pid)
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,@p1,'9','92','92','92','92','1')", vHcode, "H" & pid)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF,NATION) VALUES (@p0,@p1,@p2,@p1,@p3,'003',@p4,@p5,@p6,@p7,'1','9','1','099')",
               vHcode, pid, "H" & pid, ModEnCrypt.Encode("11000000" & pid.PadLeft(5, "0"c)), ModEnCrypt.Encode("ทดสอบ"), ModEnCrypt.Encode("สอง" & pid), sex, birth)
    End Sub

    ''' <summary>A month's name in the lookup the reports join to.</summary>
    Private Shared Sub Month(ByVal id As String, ByVal name As String)
        Db.Run("DELETE FROM l_month WHERE MONTH_ID = @p0", id)
        Db.Run("INSERT INTO l_month (MONTH_ID,MONTH_NAME,ADD_YEAR) VALUES (@p0,@p1,@p2)", id, name, If(CInt(id) >= 10, 1, 0))
    End Sub

    ''' <summary>A visit with its main diagnosis.</summary>
    Private Shared Sub Visit(ByVal pid As String, ByVal seq As String, ByVal dateServ As String, ByVal pdx As String)
        Db.Run("DELETE FROM m_service WHERE SEQ = @p0", seq)
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,INSTYPE,MAIN,TYPEIN,SERVPLACE,STATUS_AF,PDX) VALUES (@p0,@p1,@p1,@p2,@p3,'090000','0100','10666','1','1','1',@p4)", vHcode, pid, seq, dateServ, pdx)
    End Sub

    <Fact>
    Public Sub ServiceReportCountsOutpatientVisitsApartFromPrevention()
        ' A treatment visit and a check-up (Z000) on the same day: both are visits, one is an OP visit.
        Visit("920001", "S920001", "19910203", "J00")
        Visit("920002", "S920002", "19910203", "Z000")
        Dim f = Open(Of frmService_ServiceReport)()
        f.RadioButton2.Checked = True
        f.cmdProcess.PerformClick()
        Assert.Equal("2|1", Db.Scalar("SELECT CONCAT(VISIT,'|',OP_VISIT) FROM r_op_visit_day WHERE DATE_SERV = '19910203'"))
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
        Assert.Equal("2|1", Db.Scalar("SELECT CONCAT(VISIT_OUT,'|',OP_VISIT_OUT) FROM r_op_ur WHERE MONTH_SERV = '199102'"))
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("2534|"))
        Assert.True(Holds(Printed(f, f.cmdPrint1), "2534"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SocialSecurityReportCountsTheStationsClaimsOfTheMonth()
        Month("03", "มีนาคม")
        Person("920101", "1", "19700101")
        Db.Run("DELETE FROM l_sso_station WHERE STATION = 'A92'")
        Db.Run("INSERT INTO l_sso_station (HMAIN,STATION) VALUES ('10992','A92')")
        For Each v In {({"S920101", "100"}), ({"S920102", "50"})}
            Visit("920101", v(0), "20010305", "J00")
            Db.Run("UPDATE m_service SET INSTYPE = '4200', MAIN = '10992', PRICE = @p1 WHERE SEQ = @p0", v(0), v(1))
        Next
        Db.Run("DELETE FROM m_chi_rep_a WHERE INVNO = 'S920101'")
        Db.Run("INSERT INTO m_chi_rep_a (INVNO,STATION,PID) VALUES ('S920101','A1','920101')")
        Dim f = Open(Of frmRptSSSdata)()
        f.cboStation.SelectedValue = "A92"
        Raise(f, "cboStation_SelectionChangeCommitted", f.cboStation)
        Assert.Equal("10992", f.txtHospCode.Text)
        Range(f, New Date(2001, 3, 1), New Date(2001, 3, 31))
        f.cmdBrowse.PerformClick()
        Assert.Equal({"มีนาคม 2544|2|150.00|1|1|0"}, Rows(f.ListView1))
        f.Close()
    End Sub

    <Fact>
    Public Sub SocialSecurityChronicListsTheRegisteredPatientsVisit()
        Person("920201", "2", "19600101")
        Visit("920201", "S920201", "20010410", "E119")
        Db.Run("DELETE FROM m_chi_chronic WHERE INVNO = 'S920201'")
        Db.Run("INSERT INTO m_chi_chronic (HN,INVNO,PID,DX,HMAIN,CHI_ROWID) VALUES ('920201','S920201','920201','E92','10666','92')")
        Db.Run("DELETE FROM l_chronic_ssop WHERE CODE = 'E92'")
        Db.Run("INSERT INTO l_chronic_ssop (CODE,DESC_T) VALUES ('E92','เบาหวานทดสอบ')")
        Dim f = Open(Of frmRptSSSchronic)()
        Range(f, New Date(2001, 4, 1), New Date(2001, 4, 30))
        f.cmdProcSearch.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("92|920201|") AndAlso r.Contains("|E92|เบาหวานทดสอบ|"))
        Assert.Equal("จำนวน 1 รายการ", f.Label3.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub EyeScreeningReportCountsTheVillagesScreenedElderly()
        Person("920301", "1", "19300101")
        Person("920302", "2", "19350101")
        Db.Run("DELETE FROM n_service_remark WHERE PID = '920301'")
        Db.Run("INSERT INTO n_service_remark (PID,SEQ,DATE_SERV,STATUS_AF,l_va,R_VA,VA_UNIT) VALUES ('920301','S920301','20010505','1','6/6','6/9','1')")
        Dim f = Open(Of frmRptVAID)()
        Range(f, New Date(2001, 5, 1), New Date(2001, 5, 31))
        f.cmdProcess.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|92|") AndAlso r.EndsWith("|2|1|50.00"))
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
        f.cmdProcess.PerformClick()
        f.RadioButton2.PerformClick()
        Assert.Contains("2535|2|3|1|2|50.00|66.67", Rows(f.ListView1))
        Assert.True(Holds(Printed(f, f.cmdPrint1), "2535"))
        f.Close()
    End Sub

    <Fact>
    Public Sub WomenFamilyPlanningReportCountsTheVillagesSurveyedWife()
        Person("920501", "2", "19800101")
        Db.Run("UPDATE m_person SET MSTATUS = '2' WHERE PID = '920501'")
        Db.Run("DELETE FROM m_women WHERE PID = '920501'")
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
        For Each seq In {"S920601", "S920602"}
            Db.Run("INSERT INTO m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,PROCEDCODE,STATUS_AF) VALUES (@p0,'920601',@p1,'20010912','9920601','1')", vHcode, seq)
        Next
        Db.Run("DELETE FROM l_icd9 WHERE CODE = '9920601'")
        Db.Run("INSERT INTO l_icd9 (CODE,DESC_THA,DESC_ENG,VALIDCODE) VALUES ('9920601','หัตถการทดสอบ','test procedure','T')")
        Dim f = Open(Of frmRptProedOPD)()
        f.cmdProcess.PerformClick()
        f.opt3.Checked = True
        f.DateTimePicker1.Value = New Date(2001, 9, 12)
        f.cmdRun.PerformClick()
        Assert.Equal({"9920601|1|2|หัตถการทดสอบ|test procedure"}, Rows(f.ListView1))
        Pick(f, f.ListView1, "9920601", "ListView1_Click")
        Assert.Contains(Rows(f.ListView2), Function(r) r.Contains("|920601|"))
        f.Close()
    End Sub

    <Fact>
    Public Sub PalliativeReportSortsTheVillagesPatientsByScore()
        Person("920701", "1", "19400101")
        Person("920702", "2", "19400101")
        Db.Run("DELETE FROM n_palliative WHERE PID IN ('920701','920702')")
        Db.Run("INSERT INTO n_palliative (HOSPCODE,PID,DATE_SERV,SCORE,STATUS_AF) VALUES (@p0,'920701','20011010','80','1'),(@p0,'920702','20011010','20','1')", vHcode)
        Dim f = Open(Of frmRptPalliative)()
        f.cmdProcess.PerformClick()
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
        f.txtDIAGCODE.Text = "X92"
        f.cmdAdd2.PerformClick()
        Range(f, New Date(2001, 11, 1), New Date(2001, 11, 30))
        f.DateTimePicker3.Value = New Date(1965, 1, 1)
        f.DateTimePicker4.Value = New Date(1965, 12, 31)
        f.cmdProcess.PerformClick()
        Assert.Contains(Rows(f.ListView1), Function(r) r.StartsWith("929292|92|") AndAlso r.Contains("|1|1|"))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    ''' <summary>Two other agencies' buildings of village 93: one surveyed twice (the later survey found larvae), one never.</summary>
    Private Shared Sub MosquitoSurveys()
        Db.Run("DELETE FROM m_home WHERE HID IN ('H920901','H920902')")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES (@p0,'H920901','1','93','93','93','93','1'),(@p0,'H920902','2','93','93','93','93','1')", vHcode)
        Db.Run("DELETE FROM n_house_type WHERE HID IN ('H920901','H920902')")
        Db.Run("INSERT INTO n_house_type (HID,HTYPE) VALUES ('H920901','5'),('H920902','5')")
        Db.Run("DELETE FROM n_mosquito WHERE HID = 'H920901'")
        Db.Run("INSERT INTO n_mosquito (HOSPCODE,HID,DATE_SERV,UNIT,UNIT_FOUND,STATUS_AF) VALUES (@p0,'H920901','20011115','5','0','1'),(@p0,'H920901','20011201','10','2','1')", vHcode)
    End Sub

    <Fact>
    Public Sub MosquitoReportCountsTheVillagesLatestSurvey()
        MosquitoSurveys()
        Dim f = Open(Of frmRptMosquito)()
        Range(f, New Date(2001, 11, 1), New Date(2001, 12, 31))
        f.cmdProcess.PerformClick()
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
        Assert.Contains("5|หน่วยงานอื่นๆ|2|1|50.00|1|10|2|20.00|100.00|200.00", Rows(f.ListView1))
        Assert.True(Printed(f, f.cmdPrintReport1).Rows.Count > 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub DiagnosisReportCountsTheDaysTreatmentCodesAndListsThePatient()
        Person("921001", "1", "19700101")
        Db.Run("DELETE FROM m_diagnosis_opd WHERE PID = '921001'")
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,STATUS_AF) VALUES (@p0,'921001','S921001','20020115','1','X921','1'),(@p0,'921001','S921002','20020115','1','X921','1'),(@p0,'921001','S921003','20020115','1','Z000','1')", vHcode)
        Db.Run("DELETE FROM l_icd10 WHERE CODE = 'X921'")
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_THAI,DESC_ENG,VALID) VALUES ('X921','โรคทดสอบ','test disease','T')")
        Dim f = Open(Of frmRptDiagnosis)()
        f.cmdProcess.PerformClick()
        f.opt3.Checked = True
        f.chkOP.Checked = True
        f.DateTimePicker1.Value = New Date(2002, 1, 15)
        f.cmdRun.PerformClick()
        ' The check-up code (Z000) is not a treatment diagnosis.
        Assert.Equal({"X921|1|2|โรคทดสอบ|test disease"}, Rows(f.ListView1))
        Pick(f, f.ListView1, "X921", "ListView1_Click")
        Assert.Contains(Rows(f.ListView2), Function(r) r.Contains("|921001|"))
        f.Close()
    End Sub

    <Fact>
    Public Sub LocalGovernmentClaimReportListsTheCompensatedVisit()
        Person("921101", "1", "19700101")
        Visit("921101", "S921101", "20020310", "J00")
        Db.Run("UPDATE m_service SET INSTYPE = '2100', PRICE = '100', ACTUALPAY = '0' WHERE SEQ = 'S921101'")
        Db.Run("DELETE FROM m_eclaim_rep_op WHERE HN = '921101'")
        Db.Run("INSERT INTO m_eclaim_rep_op (REP,ECLAIM_NO,HN,DATE_SERV,TIMEADM,SUMS_COST) VALUES ('R921','E921','921101','20020310','0900','150')")
        Dim f = Open(Of frmRptClaimLOG)()
        Range(f, New Date(2002, 3, 1), New Date(2002, 3, 31))
        f.RadioButton2.Checked = True
        f.cmdProcSearch.PerformClick()
        Assert.True(Rows(f.ListView1).Any(Function(r) r.Contains("|S921101|") AndAlso r.Contains("|150.00")), String.Join(" / ", Rows(f.ListView1)) & String.Join(";", Dialogs.Shown))
        f.Close()
    End Sub

    <Fact>
    Public Sub SchoolIronReportCountsTheSchoolsPupilsGivenIron()
        Db.Run("DELETE FROM n_school WHERE HID = 'SCH921'")
        Db.Run("INSERT INTO n_school (HID,SCHOOL_NAME,SCHOOL_TYPE) VALUES ('SCH921','โรงเรียนทดสอบ921','2')")
        Db.Run("DELETE FROM l_drugprice WHERE DIDSTD IN ('D921301','D921302')")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,STATUS,ANTIBIOTIC) VALUES ('D921301','ยาเสริมธาตุเหล็ก','1','5'),('D921302','ยาอื่น','1','0')")
        For Each p In {({"921301", "D921301"}), ({"921302", "D921302"})}
            Person(p(0), "1", "19950101")
            Db.Run("DELETE FROM n_school_class WHERE PID = @p0", p(0))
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
        Db.Run("INSERT INTO d_drug_in (DRUG_ID,REGIS_NO,LOT_NO,AMOUNT,DATE_EXPIRED) VALUES ('0502921','R921601','LV921','10','20040101')")
        Person("921601", "2", "20020101")
        Db.Run("DELETE FROM m_epi WHERE PID = '921601'")
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,LOT_NO,STATUS_AF) VALUES (@p0,'921601','S921601','20020710','010','LV921','1')", vHcode)
        Dim f = Open(Of frmRptEpi02)()
        Range(f, New Date(2002, 7, 1), New Date(2002, 7, 31))
        f.cmdProcess.PerformClick()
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
        f.txtPID.Text = "921701"
        f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
        For i = 1 To 2
            f.txtDATE_SERV.Text = "10/08/2545"
            f.txtScreen_Status.Text = "1"
            f.txtScreen_Right.Text = "1"
            f.txtScreen_Left.Text = "0"
            f.cmdAdd.PerformClick()
            Application.DoEvents()
        Next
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
        Db.Run("INSERT INTO d_drug_in (DRUG_ID,REGIS_NO,LOT_NO,AMOUNT,UNIT,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,COST,UNIT_COST,UNIT_PRICE,DATE_EXPIRED) VALUES ('D921201','R921201','L921','10','01','10','100','02','100','1','2','20050101')")
        Dim f = Open(Of frmAdjustAmount)()
        Raise(f, "Timer1_Tick", f.Timer1)
        Pick(f, f.ListView1, "D921201", "ListView1_Click")
        Pick(f, f.ListView2, "L921", "ListView2_Click")
        f.txtAMOUNT.Text = "12"
        f.cmdSave.PerformClick()
        Assert.Equal("12|120", Db.Scalar("SELECT CONCAT(AMOUNT,'|',AMOUNT_ALL) FROM d_drug_in WHERE DRUG_ID = 'D921201'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SchoolClassSavesThePupilOnceOnly()
        Dialogs.Answering("No") ' a person not found is not to be added here
        Db.Run("DELETE FROM n_school WHERE HID = 'SCH925'")
        Db.Run("INSERT INTO n_school (HID,SCHOOL_NAME,SCHOOL_TYPE) VALUES ('SCH925','โรงเรียนทดสอบ925','2')")
        Db.Run("DELETE FROM n_school_type WHERE HID = 'SCH925'")
        Db.Run("INSERT INTO n_school_type (HID,SCHOOL_TYPE,CLASS) VALUES ('SCH925','2','9')")
        Db.Run("DELETE FROM l_schooltype_class WHERE SCHOOLTYPE_CODE = '2' AND CLASS_CODE = '9'")
        Db.Run("INSERT INTO l_schooltype_class (CLASS_CODE,CLASS_DESC,STATUS,SCHOOLTYPE_CODE) VALUES ('9','ชั้นทดสอบ','1','2')")
        Person("921501", "1", "19960101")
        Db.Run("DELETE FROM n_school_class WHERE PID = '921501'")
        Dim f = Open(Of frmSchoolClass)()
        Pick(f, f.ListView2, "SCH925", "ListView2_Click")
        Pick(f, f.ListView3, "ชั้นทดสอบ", "ListView3_Click")
        For i = 1 To 2
            f.txtPID.Text = "921501"
            f.GetType().GetMethod("txtPID_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.txtPID, New KeyEventArgs(Keys.Enter)})
            f.cmdSave.PerformClick()
            Application.DoEvents()
        Next
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_school_class WHERE PID = '921501' AND HID = 'SCH925' AND CLASS = '9' AND STATUS_AF = '1'"))
        Assert.Contains(Dialogs.Shown, Function(m) m.StartsWith("มีการบันทึกในโรงเรียน โรงเรียนทดสอบ925"))
        f.Close()
    End Sub
End Class
