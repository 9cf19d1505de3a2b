Imports System.IO
Imports System.Reflection

''' <summary>
''' Jobs that slips in the screens' own code had broken: a drug found by name on the visit screen with
''' the drug store off, the monthly count of the rights accounts, a lab test saved twice in one dialog,
''' a refused lab result and the time shown for an observation.
''' </summary>
Public Class SlipJobsTests
    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>Runs a screen's own (private) event handler, as the control's event would.</summary>
    Private Shared Sub Handle(ByVal frm As Form, ByVal handler As String, ByVal sender As Object, ByVal e As EventArgs)
        frm.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {sender, e})
    End Sub

    Private Shared Sub Person(ByVal pid As String, ByVal cid As String)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,NATION,DISCHARGE,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,'',@p2,'003',@p3,@p4,'1','19800115','1','099','9','1','20240101000000')",
               vHcode, pid, ModEnCrypt.Encode(cid), ModEnCrypt.Encode("สมปอง"), ModEnCrypt.Encode("มารับบริการ"))
    End Sub

    ''' <summary>
    ''' frmService with the drug store off (dDrugStore "0", as installed): a drug typed by name is listed,
    ''' picked with Enter and added to the visit's drug list; the save then stops at the licence check.
    ''' </summary>
    <Fact>
    Public Sub ServiceAddsADrugFoundByNameWithTheDrugStoreOff()
        Person("992001", "1100000092001")
        Db.Run("INSERT INTO l_clinic_hosp (CLINIC_CODE,CLINIC_DESC,STATUS) VALUES ('00199','ตรวจโรคทั่วไป','1')")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,PROVIDERTYPE,STATUS,STATUS_AF) VALUES (@p0,'99901','หมอใจดี','ทดลอง','01','1','1')", vHcode)
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_ENG,DESC_THAI,VALID,SEX,AGEMIN,AGEMAX,STATUS,WHO,10TM) VALUES ('J00','Acute nasopharyngitis','ไข้หวัด','T','','','','1','Y','Y')")
        Db.Run("INSERT INTO l_drugprice (DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT,STATUS) VALUES ('T992001','ยาปิดคลังเม็ด','03','2.00','1.00','10','01','1')")
        Db.Run("INSERT INTO d_drug_amount (DRUG_ID,AMOUNT,DRUG_PRICE,DRUG_COST,UNIT) VALUES ('T992001','100','2','1','01')")
        Dim signedIn As String = dDrugStore
        dDrugStore = "0"
        Dialogs.CloseForms.Add("frmPI")
        Try
            Dim frm As New frmService
            frm.Show()
            frm.txtPID.Text = "992001"
            Handle(frm, "txtPID_KeyDown", frm.txtPID, New KeyEventArgs(Keys.Enter))
            Dialogs.Answering("OK")
            frm.cmdService.PerformClick()
            frm.txtCLINIC.Text = "00199"
            frm.txtTYPEIN.Text = "1"
            frm.txtPROVIDER.Text = "99901"
            frm.txtPDx.Text = "J00"
            frm.TabControl1.SelectedTab = frm.TabPage3

            frm.txtDNAME.Text = "ยาปิดคลัง"
            Handle(frm, "txtDNAME_KeyUp", frm.txtDNAME, New KeyEventArgs(Keys.Oem1))
            Assert.True(frm.ListView8.Items.Count = 1, String.Join(" | ", Dialogs.Shown))
            frm.ListView8.Items(0).Selected = True
            Handle(frm, "Listview8_KeyDown", frm.ListView8, New KeyEventArgs(Keys.Enter))
            Assert.Equal("ยาปิดคลังเม็ด", frm.txtDNAME.Text)
            frm.txtPayAmount.Text = "5"
            frm.cmdDrugAdd.PerformClick()
            Assert.Equal(1, frm.ListView4.Items.Count)
            Dim line As ListViewItem = frm.ListView4.Items(0)
            Assert.Equal("T992001|5|2.00", line.Text & "|" & line.SubItems(2).Text & "|" & line.SubItems(11).Text)

            frm.TabControl1.SelectedTab = frm.TabPage7
            frm.cmdSave.PerformClick()
            Assert.Equal({"ไม่สามารถบันทึกได้ โปรแกรมหมดอายุการใช้งานแล้ว ติดต่อผู้พัฒนาโปรแกรม "}, Dialogs.Shown.ToArray())
            frm.Close()
        Finally
            Dialogs.CloseForms.Remove("frmPI")
            dDrugStore = signedIn
        End Try
    End Sub

    ''' <summary>
    ''' frmCardUpdate's group check (cmdGroupCheck) asks the rights service (the stand-in in
    ''' stubs/RightsService) with the account of n_user_nhso: a new month starts the account's count
    ''' again under this month, and the next check counts on in the same month.
    ''' </summary>
    <Fact>
    Public Sub GroupRightsCheckCountsOnWithinTheMonth()
        Person("992002", "3100100000001")
        Dim data As String = Path.GetTempFileName()
        File.WriteAllText(data, "person_id" & vbTab & "fname" & vbTab & "lname" & vbTab & "maininscl" & vbLf &
                          "3100100000001" & vbTab & "สมปอง" & vbTab & "มารับบริการ" & vbTab & "UCS" & vbLf, New System.Text.UTF8Encoding(False))
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/RightsService/bin/Debug/net48/RightsService.exe"))
        Dim prefix As String = "http://127.0.0.1:2" & Db.Port & "/ucwstokenp1/"
        Dim service As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & data & """ " & prefix) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim address As String = Global.FenvaTro.My.MySettings.Default.FenvaTro_th_go_nhso_ucws_RightsSearchServiceService
        Try
            Assert.NotNull(service.StandardOutput.ReadLine())
            Global.FenvaTro.My.MySettings.Default("FenvaTro_th_go_nhso_ucws_RightsSearchServiceService") = prefix & "UCWSTokenP1"
            Db.Run("INSERT INTO n_user_nhso (USERNAME,PASSWORD,STATUS_AF,AMOUNT,MONTH_SERV) VALUES ('1234567890123','token','1','2999','256001')")
            Dim month As String = ClsBusiness.Lc_Business.MySQL_Sysdate().Substring(0, 6)
            ' Each resident with a citizen ID is one call on the account.
            Dim calls As Integer = CInt(Db.Scalar("SELECT COUNT(*) FROM m_person WHERE CID <> '' AND TYPEAREA IN ('1','2','3','5') AND DISCHARGE = '9'"))
            Dialogs.Answering("Yes")
            Dialogs.CloseForms.Add("frmCardUpdateResult")
            Dim frm As New frmCardUpdate
            frm.Show()
            frm.cmdGroupCheck.PerformClick()
            Assert.Equal(month & "|" & calls, Db.Scalar("SELECT CONCAT_WS('|',MONTH_SERV,AMOUNT) FROM n_user_nhso"))
            frm.cmdGroupCheck.PerformClick()
            Assert.Equal(month & "|" & 2 * calls, Db.Scalar("SELECT CONCAT_WS('|',MONTH_SERV,AMOUNT) FROM n_user_nhso"))
            Assert.Contains("ตรวจสอบสิทธิเสร็จเรียบร้อยแล้ว", Dialogs.Shown)
            frm.Close()
        Finally
            Dialogs.CloseForms.Remove("frmCardUpdateResult")
            Global.FenvaTro.My.MySettings.Default("FenvaTro_th_go_nhso_ucws_RightsSearchServiceService") = address
            service.Kill()
            service.WaitForExit()
            File.Delete(data)
        End Try
    End Sub

    ''' <summary>
    ''' frmLABedit as frmLabPrice's new lab test (Button6) opens it: the test saved and then saved
    ''' again with another price stays one row, with the second price.
    ''' </summary>
    <Fact>
    Public Sub NewLabTestSavedTwiceKeepsTheSecondPrice()
        lLabCode = ""
        lLabType = "1"
        Dialogs.Answering("OK")
        Dim dlg As New frmLABedit
        dlg.Show()
        dlg.txtPROCEDCODE.Text = "T99201"
        dlg.txtProcedDesc.Text = "ตรวจซ้ำสองครั้ง"
        dlg.txtLABPRICE.Text = "50.00"
        dlg.cmdSave.PerformClick()
        dlg.txtLABPRICE.Text = "80.00"
        dlg.cmdSave.PerformClick()
        dlg.Close()
        Assert.Equal("80.00", Db.Scalar("SELECT GROUP_CONCAT(LABPRICE) FROM l_labprice WHERE LAB_CODE = 'T99201'"))
    End Sub

    ''' <summary>
    ''' frmLabFuEdit: a text typed as the result of a numeric lab test is refused with Enter, and the
    ''' order keeps no result when the user then leaves the editor.
    ''' </summary>
    <Fact>
    Public Sub RefusedLabResultIsNotStored()
        Person("992004", "1100000092004")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LABFU_CODE,LAB_DESC,LAB_DESC_ENG,UNIT,RESULT_TYPE,LABPRICE,LABCOST,STATUS,CHARGEITEM) VALUES ('T99204','0531102','น้ำตาลในเลือด','FBS','mg/dl','0','40','20','1','07')")
        Db.Run("INSERT INTO m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF) VALUES ('10999','992004','25699920004','20240115','1','','20240115090000','admin','T99204','40','20','40','07','1')")
        Dim frm As New frmLabFuEdit
        frm.Show()
        frm.txtPID.Text = "992004"
        Handle(frm, "txtPID_KeyDown", frm.txtPID, New KeyEventArgs(Keys.Enter))
        Dim lv As ListView = frm.ListView1
        lv.Items(0).Selected = True
        Dim cell As Drawing.Rectangle = lv.Items(0).SubItems(5).Bounds
        Handle(frm, "ListView1_MouseClick", lv, New MouseEventArgs(MouseButtons.Left, 1, cell.Left + 3, cell.Top + 3, 0))
        frm.TextBox2.Text = "abc"
        Dialogs.Answering("OK")
        Handle(frm, "TextBox2_KeyPress", frm.TextBox2, New KeyPressEventArgs(ChrW(13)))
        lv.Focus()
        Application.DoEvents()

        Assert.Equal({"บันทึกตัวเลขไม่ถูกต้อง!!!"}, Dialogs.Shown.ToArray())
        Assert.Equal("", Db.Scalar("SELECT LABRESULT FROM m_lab WHERE PID = '992004'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmObservVitalsign as frmObservSystem opens a picked observation (pROWID) taken at 21:25
    ''' (TIME_SERV 2125): its time picker shows 21:25.
    ''' </summary>
    <Fact>
    Public Sub ObservationShowsItsEveningTime()
        Db.Run("INSERT INTO m_observ (PID,SEQ,DATE_SERV,TIME_SERV,TEMP,STATUS_AF) VALUES ('992005','25699920005','20240115','2125','37.5','1')")
        pROWID = Db.Scalar("SELECT ROWID FROM m_observ WHERE PID = '992005'")
        Dim dlg As New frmObservVitalsign
        dlg.Show()
        pROWID = ""
        Assert.Equal("21:25", dlg.DateTimePicker1.Text)
        dlg.Close()
    End Sub
End Class
