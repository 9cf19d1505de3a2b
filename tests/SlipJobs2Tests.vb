Imports System.Reflection

''' <summary>
''' Jobs that slips in the screens' own code had broken: the doctor's name on the outpatient
''' register and the date a new withdrawal slip starts with.
''' </summary>
Public Class SlipJobs2Tests
    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>
    ''' frmOPservice: a visit of the range under one right, diagnosed by a doctor, is listed by
    ''' cmdShow2 with the doctor's name in both doctor columns of the register (FIELD18, FIELD19).
    ''' </summary>
    <Fact>
    Public Sub OutpatientRegisterNamesTheVisitsDoctor()
        Db.Run("INSERT INTO l_instype_new (INSTYPE_TYPE,INSTYPE_CODE,INSTYPE_DESC) VALUES ('02','9402','สิทธิทดสอบ9402')")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'P94D','หมอ','เก้าสี่','01','1','1')", vHcode)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF,NATION) VALUES (@p0,'994101','','994101',@p1,'003',@p2,@p3,'1','19700101','1','9','1','099')",
               vHcode, ModEnCrypt.Encode("1100000094101"), ModEnCrypt.Encode("สมปอง"), ModEnCrypt.Encode("มารับบริการ"))
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,INSTYPE,MAIN,TYPEIN,SERVPLACE,STATUS_AF,PDX) VALUES (@p0,'994101','994101','S994101','20030710','090000','9402','10666','1','1','1','J00')", vHcode)
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,PROVIDER,STATUS_AF) VALUES (@p0,'994101','S994101','20030710','1','J00','P94D','1')", vHcode)
        Dim f As frmOPservice = CType(RegistryJobsTests.Open("frmOPservice"), frmOPservice)
        f.DateTimePicker1.Value = New Date(2003, 7, 1)
        f.DateTimePicker2.Value = New Date(2003, 7, 31)
        f.cmdProcess.PerformClick()
        f.cboINSTYPE.SelectedValue = "9402"
        DrugJobsTests.Invoke(f, "cboINSTYPE_SelectionChangeCommitted", EventArgs.Empty)
        f.cboHMAIN.SelectedValue = "10666"
        DrugJobsTests.Invoke(f, "cboHMAIN_SelectionChangeCommitted", EventArgs.Empty)
        f.cmdShow2.PerformClick()
        Dim rpt As DataSet = CType(GetType(frmOPservice).GetField("dsRpt", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), DataSet)
        f.Close()

        Assert.Empty(Dialogs.Shown)
        Dim row As DataRow = rpt.Tables(0).Rows.Cast(Of DataRow).Single()
        Assert.Equal("หมอ เก้าสี่|หมอ เก้าสี่", row("FIELD18") & "|" & row("FIELD19"))
    End Sub

    ''' <summary>
    ''' frmDrugWithdraw: after an open slip is looked up (cmdSerachRegNo, frmSearchWithdrawNo), Add
    ''' starts a new slip with today's date in the date box, in the Buddhist year as the screen
    ''' shows dates.
    ''' </summary>
    <Fact>
    Public Sub NewWithdrawalAfterALookedUpSlipStartsOnToday()
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'P94W','เภสัช','เก้าสี่','01','1','1')", vHcode)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,PAPER_NO,DATE_OUT,TYPE_OUT,PROVIDER,REMARK,STATUS_AF) VALUES (@p0,'94201','94201','20200101','1','P94W','','1')", vHcode)
        DrugJobsTests.OnDialog(Of frmSearchWithdrawNo)(
            Sub(d)
                DrugJobsTests.WaitFor(Function() d.ListView1.Items.Count > 0)
                d.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = "94201").Selected = True
                DrugJobsTests.Invoke(d, "ListView1_Click", EventArgs.Empty)
            End Sub)
        Dim f As frmDrugWithdraw = CType(RegistryJobsTests.Open("frmDrugWithdraw"), frmDrugWithdraw)
        f.cmdSerachRegNo.PerformClick()
        f.cmdAdd.PerformClick()
        Dim shown As String = f.txtDATE_OUT.Text
        f.Close()

        Dim now As String = ClsBusiness.Lc_Business.MySQL_Sysdate()
        Assert.Equal(now.Substring(6, 2) & "/" & now.Substring(4, 2) & "/" & now.Substring(0, 4), shown)
    End Sub
End Class
