Imports System.Reflection

''' <summary>
''' Jobs of the visit's physical-exam dialog (frmPhysicalExamDoctor) and NCD screening dialog
''' (frmNCDScreenService), opened with the globals their service screens set before ShowDialog.
''' </summary>
Public Class ExamJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    Private Shared Sub Person(ByVal pid As String)
        Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,NATION,DISCHARGE,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,'',@p2,'003',@p3,@p4,'1','19700115','1','099','9','1','20240101000000')",
               vHcode, pid, ModEnCrypt.Encode("3" & pid.PadLeft(12, "0"c)), ModEnCrypt.Encode("สมชาย"), ModEnCrypt.Encode("ตรวจคัดกรอง"))
    End Sub

    Private Shared Sub Provider()
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'EX001'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,PRENAME,NAME,LNAME,STATUS,STATUS_AF) VALUES (@p0,'EX001','003','หมอ','ตรวจ','1','1')", vHcode)
    End Sub

    ''' <summary>Buddhist-era dd/MM/yyyy text as the service screen's date box holds it.</summary>
    Private Shared Function Thai(ByVal d As Date) As String
        Return d.ToString("dd/MM/", Globalization.CultureInfo.InvariantCulture) & (d.Year + 543).ToString()
    End Function

    Private Shared Function Ymd(ByVal d As Date) As String
        Return d.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Flags).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Sub ClearExam()
        sSEQ = "" : sHEENT = "" : sHEART = "" : sLUNG = "" : sAB = "" : sExt = "" : sNeuro = ""
        sExResult = "" : sDxResult = "" : sVAleft = "" : sVARight = "" : sPHleft = "" : sPHRight = "" : sVAUnit = ""
        vDIAGNOSIS = ""
    End Sub

    Private Shared Sub VaList()
        Db.Run("DELETE FROM l_va")
        Db.Run("INSERT INTO l_va (UNIT,id,VA) VALUES ('M','1','6/6'),('M','2','6/12'),('M','3','6/60'),('F','1','20/20'),('F','2','20/40')")
    End Sub

    ' ---------------------------------------------------------------- frmPhysicalExamDoctor

    ''' <summary>
    ''' A new visit (no SEQ yet): the doctor marks all systems normal, heart not examined, writes the
    ''' findings and diagnosis remark; Save hands them to the visit screen through the s* values it
    ''' writes into n_service_remark, and the opener copies sDxResult into its remark.
    ''' </summary>
    <Fact>
    Public Sub ExamRecordedForNewVisit()
        Person("88001") : ClearExam() : VaList()
        sHEART = "2"
        pPID = "88001"
        Dim f As New frmPhysicalExamDoctor
        f.Show()
        Click(f.CheckBox2)
        Assert.True(f.optLUNG2.Checked)
        f.optHEART3.PerformClick()
        f.txtExam.Text = "ปอดใส หัวใจไม่ได้ตรวจ"
        f.txtDx_Remark.Text = "ไข้หวัด"
        f.cmdSave.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal({"2", "3", "2", "2", "2", "2"}, {sHEENT, sHEART, sLUNG, sAB, sExt, sNeuro})
        Assert.Equal("ปอดใส หัวใจไม่ได้ตรวจ", sExResult)
        Assert.Equal("ไข้หวัด", sDxResult)
        Assert.Empty(Faults)
        pPID = "" : ClearExam()
    End Sub

    ''' <summary>
    ''' A saved visit (sSEQ set): the dialog shows its n_service_remark row; the doctor changes the
    ''' lung finding and text, records visual acuity in the eye panel, and Save updates the row.
    ''' </summary>
    <Fact>
    Public Sub ExamEditedForSavedVisit()
        Person("88002") : ClearExam() : VaList()
        Db.Run("DELETE FROM n_service_remark WHERE SEQ = '25690088002'")
        Db.Run("INSERT INTO n_service_remark (PID,SEQ,CLINIC,DX_REMARK,HEENT,HEART,LUNG,AB,EXT,NEURO,EXAM,l_va,R_VA,L_PH,R_PH,VA_UNIT) VALUES ('88002','25690088002','00100','ความดันสูง','1','2','2','2','2','2','ตรวจครั้งแรก','6/6','6/6','','','M')")
        pPID = "88002" : sSEQ = "25690088002"
        Dim f As New frmPhysicalExamDoctor
        f.Show()
        Assert.Equal("ตรวจครั้งแรก", f.txtExam.Text)
        Assert.Equal("ความดันสูง", f.txtDx_Remark.Text)
        Assert.True(f.optHEENT1.Checked)
        Assert.Equal("6/6", CStr(f.cboLVA.SelectedValue))
        f.optLUNG1.PerformClick()
        f.optNEURO3.PerformClick()
        f.txtExam.Text = "ปอดมีเสียงวี้ด"
        f.cmdEye.PerformClick()
        Assert.True(f.Panel7.Visible)
        f.cboLVA.SelectedValue = "6/12"
        f.cboRVA.SelectedValue = "6/60"
        f.Button1.PerformClick()
        Assert.False(f.Panel7.Visible)
        f.cmdSave.PerformClick()
        Assert.Equal("1|2|1|3|ปอดมีเสียงวี้ด|6/12|6/60|M|ความดันสูง",
                     Db.Scalar("SELECT CONCAT_WS('|',HEENT,HEART,LUNG,NEURO,EXAM,l_va,R_VA,VA_UNIT,DX_REMARK) FROM n_service_remark WHERE SEQ = '25690088002'"))
        Assert.Empty(Faults)
        pPID = "" : ClearExam()
    End Sub

    ''' <summary>Where the unit requires a diagnosis (vDIAGNOSIS = "1"), Save without one is refused and the dialog stays.</summary>
    <Fact>
    Public Sub ExamRefusedWithoutDiagnosis()
        Person("88003") : ClearExam() : VaList()
        vDIAGNOSIS = "1" : pPID = "88003"
        Dim f As New frmPhysicalExamDoctor
        f.Show()
        Click(f.CheckBox1)
        f.txtExam.Text = "ผิดปกติทุกระบบ"
        Dialogs.Answering("OK")
        f.cmdSave.PerformClick()
        Assert.Contains("บันทึกคำวินิจฉัยก่อน!!!", Dialogs.Shown)
        Assert.False(f.IsDisposed)
        Assert.Equal("", sExResult)
        Assert.Equal("", sHEENT)
        f.Close() : f.Dispose()
        pPID = "" : ClearExam()
    End Sub

    ''' <summary>Choosing a past visit in the list shows its exam, chief complaint and diagnoses.</summary>
    <Fact>
    Public Sub PastVisitShown()
        Person("88004") : ClearExam() : VaList()
        Db.Run("DELETE FROM m_service WHERE PID = '88004'")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,CHIEFCOMP,STATUS_AF) VALUES (@p0,'88004','25690088004','20240115','ไอ มีเสมหะ','1')", vHcode)
        Db.Run("DELETE FROM n_service_remark WHERE SEQ = '25690088004'")
        Db.Run("INSERT INTO n_service_remark (PID,SEQ,DX_REMARK,HEENT,HEART,LUNG,AB,EXT,NEURO,EXAM,l_va,R_VA,L_PH,R_PH) VALUES ('88004','25690088004','หลอดลมอักเสบ','2','2','1',NULL,'9','3','ฟังปอดได้ยินเสียงครืดคราด','6/6','6/12','','')")
        Db.Run("DELETE FROM l_icd10 WHERE CODE = 'J209'")
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_ENG,DESC_THAI,VALID,STATUS) VALUES ('J209','Acute bronchitis','หลอดลมอักเสบ','T','1')")
        Db.Run("DELETE FROM m_diagnosis_opd WHERE PID = '88004'")
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,PROVIDER,STATUS_AF) VALUES (@p0,'88004','25690088004','20240115','1','J209','',  '1')", vHcode)
        pPID = "88004"
        Dim f As New frmPhysicalExamDoctor
        f.Show()
        Assert.Equal(1, f.ListView1.Items.Count)
        f.ListView1.Items(0).Selected = True
        Application.DoEvents()
        Assert.Equal("ไอ มีเสมหะ", f.txtCHIEFCOMP.Text)
        Assert.Equal({"ปกติ", "ปกติ", "ผิดปกติ", "ไม่ตรวจ", "ไม่ตรวจ", "ไม่ตรวจ"},
                     {f.exam1.Text, f.exam2.Text, f.exam3.Text, f.exam4.Text, f.exam5.Text, f.exam6.Text})
        Assert.Equal("6/6", f.LVA.Text)
        Assert.Equal("6/12", f.RVA.Text)
        Assert.Equal(1, f.ListView2.Items.Count)
        Assert.Equal("J209", f.ListView2.Items(0).SubItems(1).Text)
        Assert.Empty(Faults)
        f.Close() : f.Dispose()
        pPID = "" : ClearExam()
    End Sub

    ''' <summary>Drug history from other units (MyData) is refused to a user who is not a provider.</summary>
    <Fact>
    Public Sub OtherUnitsDrugsRefusedToNonProvider()
        Person("88005") : ClearExam() : VaList()
        pPID = "88005" : vPROVIDER_ID = "NOPROV"
        Dim f As New frmPhysicalExamDoctor
        f.Show()
        Dialogs.Answering("OK")
        f.Button11.PerformClick()
        Assert.Contains("ไม่สามารถดูข้อมูลได้ เนื่องจากไม่ใช่ผู้ให้บริการ", Dialogs.Shown)
        f.Close() : f.Dispose()
        pPID = "" : vPROVIDER_ID = "" : ClearExam()
    End Sub

    ' ---------------------------------------------------------------- frmNCDScreenService

    Private Shared Sub NcdLookups()
        Provider()
        Db.Run("DELETE FROM l_ppspecial WHERE PPSPECIAL_CODE IN ('1B52','1B600','1B601')")
        Db.Run("INSERT INTO l_ppspecial (PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS) VALUES ('1B52','ไม่สูบบุหรี่','1'),('1B600','ไม่ดื่มสุรา','1'),('1B601','ดื่มสุรา','1')")
    End Sub

    ''' <summary>The values frmService's NCD button sets before it opens the screening.</summary>
    Private Shared Sub Visit(ByVal pid As String, ByVal seq As String)
        pPID = pid : sSEQ = seq : sDATE_SERV = Thai(Date.Today) : sSERVPLACE = "1" : sPROVIDER = "EX001"
        sWEIGHT = "65.0" : sHEIGHT = "170" : sWAIST_CM = "80" : sSBP = "120" : sDBP = "80" : sSBP2 = "118" : sDBP2 = "78"
    End Sub

    Private Shared Sub Answers(ByVal f As frmNCDScreenService)
        f.optSMOKE1.PerformClick()
        f.optALCOHOL1.PerformClick()
        f.optDMFAMILY2.PerformClick()
        f.optHTFAMILY2.PerformClick()
        f.txtBSLEVEL.Text = "95"
        f.txtBSTEST.Text = "1"
        f.lblCVD_Family.Text = "2"
        f.lblCVD_Self.Text = "2"
    End Sub

    ''' <summary>
    ''' The screening of this visit: the measurements come from the visit, the answers are given,
    ''' Save writes m_ncdscreen (complete: STATUS_AF 2) and the special-PP codes of non-smoker and
    ''' non-drinker for the day.
    ''' </summary>
    <Fact>
    Public Sub NcdScreeningSavedForVisit()
        Person("88101") : NcdLookups()
        Db.Run("DELETE FROM m_ncdscreen WHERE PID = '88101'")
        Db.Run("DELETE FROM m_specialpp WHERE PID = '88101'")
        Visit("88101", "25690088101")
        Dim f As New frmNCDScreenService
        f.Show()
        Assert.Equal("65.0", f.txtWEIGHT.Text)
        Assert.Equal("EX001", f.txtPROVIDER.Text)
        Answers(f)
        f.cmdSave.PerformClick()
        Assert.Equal(Ymd(Date.Today) & "|25690088101|1|1|1|2|2|65.0|170|80|120|80|118|78|95|1|EX001|2|2|2|1|10999",
                     Db.Scalar("SELECT CONCAT_WS('|',DATE_SERV,SEQ,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,PROVIDER,STATUS_AF,CVDFAMILY,CVDSELF,CVD_SCREEN,SCREENPLACE) FROM m_ncdscreen WHERE PID = '88101'"))
        Assert.Equal("1B52,1B600", Db.Scalar("SELECT GROUP_CONCAT(PPSPECIAL ORDER BY PPSPECIAL) FROM m_specialpp WHERE PID = '88101' AND SEQ = '25690088101' AND DATE_SERV = @p0", Ymd(Date.Today)))
        Assert.Equal(1, f.ListView1.Items.Count)
        Assert.Empty(Faults)
        f.Close() : f.Dispose()
        pPID = "" : sSEQ = ""
    End Sub

    ''' <summary>
    ''' The CVD risk counts the person's latest lipid results (here an LDL of 150) with the heart-disease
    ''' history given: family and self make three points with the lipids, a high risk.
    ''' </summary>
    <Fact>
    Public Sub NcdCvdRiskCountsTheLatestLipids()
        Person("88105") : NcdLookups()
        Db.Run("DELETE FROM m_ncdscreen WHERE PID = '88105'")
        Db.Run("DELETE FROM l_lab_report WHERE ROWID = 12")
        Db.Run("INSERT INTO l_lab_report (ROWID,LAB_CODE,LAB) VALUES (12,'0546602','LDL')")
        Db.Run("INSERT INTO m_labfu (PID,DATE_SERV,LAB_CODE,LABRESULT,STATUS_AF) VALUES ('88105','20240101','0546602','90','1'),('88105','20240601','0546602','150','1')")
        Visit("88105", "25690088105")
        Dim f As New frmNCDScreenService
        f.Show()
        Assert.Equal("150", f.lblLDL.Text)
        Answers(f)
        f.lblCVD_Family.Text = "1"
        f.optCVD_Self1.PerformClick()
        Assert.Equal("เสี่ยงสูง", f.Label36.Text)
        Assert.Empty(Faults)
        f.Close() : f.Dispose()
        pPID = "" : sSEQ = ""
    End Sub

    ''' <summary>A screening already saved for the visit is shown again and Save updates it.</summary>
    <Fact>
    Public Sub NcdScreeningEdited()
        Person("88102") : NcdLookups()
        Db.Run("DELETE FROM m_ncdscreen WHERE PID = '88102'")
        Db.Run("DELETE FROM m_specialpp WHERE PID = '88102'")
        Db.Run("INSERT INTO m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,STATUS_AF,CVDFAMILY,CVDSELF,CVD_SCREEN) VALUES (@p0,'88102','25690088102',@p1,'1','1','1','2','2','70.0','165','90','130','85','128','84','','',@p0,'EX001','2','2','2','1')",
               vHcode, Ymd(Date.Today))
        Visit("88102", "25690088102")
        Dim f As New frmNCDScreenService
        f.Show()
        Assert.Equal("70.0", f.txtWEIGHT.Text)
        Assert.Equal("130", f.txtSBP_1.Text)
        Assert.Equal("2", f.lblCVD_Family.Text)
        f.optSMOKE4.PerformClick()
        f.txtWEIGHT.Text = "68.5"
        Dialogs.Answering("OK")
        f.cmdSave.PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("1|4|68.5|2", Db.Scalar("SELECT CONCAT_WS('|',COUNT(*),MAX(SMOKE),MAX(WEIGHT),MAX(STATUS_AF)) FROM m_ncdscreen WHERE PID = '88102'"))
        Assert.Empty(Faults)
        f.Close() : f.Dispose()
        pPID = "" : sSEQ = ""
    End Sub

    ''' <summary>
    ''' The refusals: no heart-disease history, an incomplete screening (no smoking answer), and a
    ''' second screening of the person on the same day — none writes a row.
    ''' </summary>
    <Fact>
    Public Sub NcdScreeningRefusals()
        Person("88103") : NcdLookups()
        Db.Run("DELETE FROM m_ncdscreen WHERE PID = '88103'")
        Visit("88103", "25690088103")
        Dim f As New frmNCDScreenService
        f.Show()
        Answers(f)
        f.lblCVD_Family.Text = ""
        Dialogs.Answering("OK")
        f.cmdSave.PerformClick()
        Assert.Contains("บันทึกประวัติโรคหัวใจฯ ในครอบครัวก่อน!!!", Dialogs.Shown)
        f.lblCVD_Family.Text = "2"
        f.txtSMOKE.Text = ""
        Dialogs.Answering("OK")
        f.cmdSave.PerformClick()
        Assert.Contains(Dialogs.Shown, Function(m) m.StartsWith("การบันทึกข้อมูลยังไม่สมบูรณ์"))
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_ncdscreen WHERE PID = '88103'"))
        f.Close() : f.Dispose()

        ' Another visit of the same day finds the day's screening already saved.
        Db.Run("INSERT INTO m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SMOKE,STATUS_AF) VALUES (@p0,'88103','25690088109',@p1,'1','2')", vHcode, Ymd(Date.Today))
        Dim g As New frmNCDScreenService
        g.Show()
        Answers(g)
        Dialogs.Answering("OK")
        g.cmdSave.PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_ncdscreen WHERE PID = '88103'"))
        Assert.Empty(Faults)
        g.Close() : g.Dispose()
        pPID = "" : sSEQ = ""
    End Sub

    ''' <summary>The screening form print hands the person's name and answers to the report viewer.</summary>
    <Fact>
    Public Sub NcdScreeningFormPrinted()
        Person("88104") : NcdLookups()
        Db.Run("DELETE FROM m_ncdscreen WHERE PID = '88104'")
        Visit("88104", "25690088104")
        Dim f As New frmNCDScreenService
        f.Show()
        Answers(f)
        ClsLicense.strForTest = "1"
        Try
            f.Button1.PerformClick()
        Finally
            ClsLicense.strForTest = ""
        End Try
        Dim source As Object = f.GetType().GetField("CurrentReportDataSource", Flags).GetValue(f)
        Dim t As DataTable = CType(CObj(source).Value, DataTable)
        Assert.Contains("สมชาย", CStr(t.Rows(0)("FIELD3")))
        Assert.Contains("65.0", CStr(t.Rows(0)("FIELD7")))
        Assert.Equal("1", CStr(t.Rows(0)("FIELD8")))
        Assert.Equal("1", CStr(t.Rows(0)("FIELD12")))
        Assert.Empty(Faults)
        f.Close() : f.Dispose()
        pPID = "" : sSEQ = ""
    End Sub

    ''' <summary>Health status opens the person's health record with the screening's smoking and drinking answers.</summary>
    <Fact>
    Public Sub NcdHealthStatusOpened()
        Person("88105") : NcdLookups()
        Db.Run("DELETE FROM m_ncdscreen WHERE PID = '88105'")
        Visit("88105", "25690088105")
        Dim f As New frmNCDScreenService
        f.Show()
        Answers(f)
        f.optSMOKE4.PerformClick()
        Dim seen As String = Nothing
        Dim dlg As Form = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "frmPersonHealth" AndAlso x.Visible)
                If dlg Is Nothing Then Return
                t.Stop()
                seen = nSmoke & nAlcohol & CStr(CType(dlg.GetType().GetProperty("optSmoke3", Flags).GetValue(dlg), RadioButton).Checked)
                dlg.Close()
            End Sub
        t.Start()
        f.cmdHealthStatus.PerformClick()
        t.Stop()
        If dlg IsNot Nothing Then dlg.Dispose()
        Assert.Equal("31True", seen)
        Assert.Equal("", nSmoke)
        Assert.Empty(Faults)
        f.Close() : f.Dispose()
        pPID = "" : sSEQ = ""
    End Sub
End Class
