Imports System.IO
Imports System.Reflection
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Jobs that rest on the columns, defaults and column order that Script\installstructure.sql gives, each
''' run through the screens as the main menu opens them on a database that frmSetup made.
''' </summary>
Public Class SchemaJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        ' The program reads its server from Config\ConfigDB.xml: point it at the test server first.
        Dim cfg As New Xml.XmlDocument
        cfg.Load(ClsVariableShare.XmlConfigDbPath)
        cfg.SelectSingleNode("//PORT").InnerText = Db.Port
        cfg.Save(ClsVariableShare.XmlConfigDbPath)
        Db.Ready()
    End Sub

    Private Shared Function Unique() As String
        Return (DateTime.Now.Ticks Mod 100000000).ToString("00000000")
    End Function

    ''' <summary>What the user was told so far, for an assertion's message.</summary>
    Private Shared Function Told() As String
        Return String.Join(" | ", Dialogs.Shown.Concat(Faults))
    End Function

    ''' <summary>Presses Enter in a box, so the handlers that the form joined to it run.</summary>
    Private Shared Sub Enter(ByVal box As Control)
        GetType(Control).GetMethod("OnKeyDown", Flags).Invoke(box, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>Lets the screen's timers and queued events run, as the idle program does.</summary>
    Private Shared Sub Idle(Optional ByVal ms As Integer = 500)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop While Now < until
    End Sub

    ''' <summary>Does the user's part in the modal form of type T that the next step opens.</summary>
    Private Shared Sub InDialog(Of T As Form)(ByVal work As Action(Of T))
        Dim tick As New Timer With {.Interval = 100}
        AddHandler tick.Tick, Sub()
                                  Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                  If dlg Is Nothing Then Return
                                  tick.Stop()
                                  work(dlg)
                              End Sub
        tick.Start()
    End Sub

    ''' <summary>The unit's provider, with the 13-digit ID that the 43-file export asks of its sender.</summary>
    Private Shared Sub ProviderOnFile()
        If Db.Scalar("SELECT COUNT(*) FROM m_provider WHERE PROVIDER = 'SCH01'") = "0" Then
            Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,CID,NAME,LNAME,STATUS,STATUS_AF,D_UPDATE) VALUES ('10999','SCH01','3100100000177','ผู้ส่ง','แฟ้ม','1','1','20240101000000')")
        End If
    End Sub

    ''' <summary>
    ''' The 43-file export (frmExport43) of the files named (all when none is), sent by the unit's provider; gives
    ''' back its zip. The export ends by showing the folder in the file explorer: here /bin/true under that name.
    ''' </summary>
    Private Shared Function Exported(ByVal ParamArray files() As String) As String
        Dim explorer As String = Path.Combine(Path.GetTempPath(), "schema_jobs_bin")
        Directory.CreateDirectory(explorer)
        If Not File.Exists(Path.Combine(explorer, "explorer.exe")) Then Process.Start("ln", "-s /bin/true " & Path.Combine(explorer, "explorer.exe")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", explorer & ":" & Environment.GetEnvironmentVariable("PATH").Replace(explorer & ":", ""))
        ProviderOnFile()

        Dim signedIn As String = vPROVIDER_ID
        vPROVIDER_ID = "SCH01"
        Dialogs.Answering("OK")
        Dim ex As New frmExport43
        ex.Show()
        ex.optAll.Checked = True
        ex.TextBox1.Text = Path.Combine(Path.GetTempPath(), "sch43_" & Unique())
        Directory.CreateDirectory(ex.TextBox1.Text)
        ex.cmdPrepare.PerformClick()
        For Each itm As ListViewItem In ex.ListView1.Items
            itm.Checked = files.Length = 0 OrElse files.Contains(itm.Text)
        Next
        ex.cmdSend.PerformClick()
        ex.Close()
        vPROVIDER_ID = signedIn
        Return Directory.GetFiles(ex.TextBox1.Text, "*.zip", SearchOption.AllDirectories).Single()
    End Function

    ''' <summary>The 43-file import (frmInput43Files) of a zip, with or without its option to merge charges, left open for its next step.</summary>
    Private Shared Function Imported(ByVal zip As String, Optional ByVal mergeCharges As Boolean = False) As frmInput43Files
        Dim imp As New frmInput43Files
        imp.Show()
        imp.chkCHARGE.Checked = mergeCharges
        imp.txtFilename.Text = zip
        imp.cmdImport.PerformClick()
        Return imp
    End Function

    ''' <summary>A person of the unit without a home, as the registry screens leave one.</summary>
    Private Shared Sub PersonOnFile(ByVal pid As String, ByVal cid As String, ByVal birth As String)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF,D_UPDATE) VALUES ('10999',@p0,'',@p1,'2',@p2,'1','9','1','20240101000000')", pid, ModEnCrypt.Encode(cid), birth)
    End Sub

    ''' <summary>Rows of a person that went out in the 43 files named, lost here and read back from the zip.</summary>
    Private Shared Sub LostAndImported(ByVal table As String, ByVal pid As String, ByVal mergeCharges As Boolean, ByVal ParamArray files() As String)
        Dim zip As String = Exported(files)
        Db.Run("DELETE FROM " & table & " WHERE PID = @p0", pid)
        Imported(zip, mergeCharges).Close()
    End Sub

    ''' <summary>frmExport43: a house on file goes out in the HOME file (send_home takes m_home's rows column for column).</summary>
    <Fact>
    Public Sub HomeIsExported()
        Dim hid As String = "8" & Unique()
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF,D_UPDATE) VALUES ('10999',@p0,'12/7','01','01','01','10','1','20240101000000')", hid)
        Dim zip As String = Exported("HOME")
        Assert.True("1" = Db.Scalar("SELECT COUNT(*) FROM send_home WHERE HID = @p0", hid), Told())
        Using z As New ZipFile(zip)
            Dim home As ZipEntry = z.Cast(Of ZipEntry)().Single(Function(x) x.Name.ToUpper().EndsWith("HOME.TXT"))
            Using r As New StreamReader(z.GetInputStream(home))
                Assert.Contains("10999|" & hid & "|", r.ReadToEnd())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A provider goes out in the PROVIDER file and, lost here, comes back through the import (tmp_provider is
    ''' copied into m_provider column for column), with the ID number that lets the unit export again.
    ''' </summary>
    <Fact>
    Public Sub ProviderComesBackThroughExportAndImport()
        Dim zip As String = Exported("PROVIDER")
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'SCH01'")
        Imported(zip).Close()
        Assert.True("3100100000177" = Db.Scalar("SELECT CID FROM m_provider WHERE PROVIDER = 'SCH01'"), Told())
    End Sub

    ''' <summary>
    ''' A child's nutrition record goes out in the NUTRITION file and, lost here, comes back through the import, whose
    ''' copy from tmp_nutrition lists the columns of m_nutrition in their order.
    ''' </summary>
    <Fact>
    Public Sub NutritionComesBackThroughExportAndImport()
        Dim pid As String = "N" & Unique()
        PersonOnFile(pid, "1100000017055", "20230101")
        Db.Run("INSERT INTO m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,PROVIDER,D_UPDATE,STATUS_AF) VALUES ('10999',@p0,'1','20240110','10999','9.5','75','SCH01','20240110100000','1')", pid)
        LostAndImported("m_nutrition", pid, False, "PERSON", "NUTRITION")
        Assert.True("9.5|75" = Db.Scalar("SELECT CONCAT_WS('|',WEIGHT,HEIGHT) FROM m_nutrition WHERE PID = @p0", pid), Told())
    End Sub

    ''' <summary>
    ''' With the import's option to merge charges (chkCHARGE), two lines of one charge item of a visit come back as one
    ''' line with the sums: the merging copy lists the columns of m_charge_opd in their order.
    ''' </summary>
    <Fact>
    Public Sub MergedChargesComeBackThroughExportAndImport()
        Dim pid As String = "M" & Unique()
        PersonOnFile(pid, "1100000017066", "19700101")
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,TIME_SERV,D_UPDATE,STATUS_AF) VALUES ('10999',@p0,@p0,'20240110','093000','20240110100000','1')", pid)
        Db.Run("INSERT INTO m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,STATUS_AF) VALUES " &
               "('10999',@p0,@p0,'20240110','00100','01','000001','1','UCS','10.00','50.00','0.00','20240110100000','1'),('10999',@p0,@p0,'20240110','00100','01','000002','2','UCS','20.00','70.00','0.00','20240110100000','1')", pid)
        LostAndImported("m_charge_opd", pid, True, "PERSON", "SERVICE", "CHARGE_OPD")
        Assert.True("3|120.00" = Db.Scalar("SELECT GROUP_CONCAT(CONCAT_WS('|',QUANTITY,PRICE)) FROM m_charge_opd WHERE PID = @p0", pid), Told())
    End Sub

    ''' <summary>The import's Check step (cmdCheck of frmInput43Files) goes through every file of an import without an error box.</summary>
    <Fact>
    Public Sub ImportCheckStepShowsNoError()
        Dim imp As frmInput43Files = Imported(Exported())
        Dialogs.Answering("OK")
        imp.GetType().GetMethod("cmdCheck_Click", Flags).Invoke(imp, {imp, EventArgs.Empty})
        imp.Close()
        Assert.True({"ตรวจสอบข้อมูลเสร็จเรียบร้อยแล้ว"}.SequenceEqual(Dialogs.Shown), Told())
        Assert.Equal("1", Db.Scalar("SELECT STATUS FROM m_files_upload ORDER BY ROWID+0 DESC LIMIT 1"))
    End Sub

    ''' <summary>
    ''' frmCommunityAct: an activity added for a village chosen in the tree is listed with all its columns, down to
    ''' the time it was saved, and with no error box.
    ''' </summary>
    <Fact>
    Public Sub CommunityActivityIsListedAfterSave()
        Dim hid As String = "7" & Unique()
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS_AF) VALUES ('10999',@p0,'5','02','01','01','10','1')", hid)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF) VALUES ('10999',@p0,@p0,'1','19700101','1','9','1')", hid)
        Db.Run("DELETE FROM l_comactivity WHERE COMACTIVITY_CODE = '1E001'")
        Db.Run("INSERT INTO l_comactivity (COMACTIVITY_CODE,COMACTIVITY_DESC,STATUS) VALUES ('1E001','รณรงค์กำจัดลูกน้ำยุงลาย','1')")
        ProviderOnFile()
        Dim frm As New frmCommunityAct
        frm.Show()
        Dim village() As TreeNode = {}
        For i As Integer = 1 To 50
            Idle(20)
            village = frm.TreeView1.Nodes.Find("10010102", True)
            If village.Length > 0 Then Exit For
        Next
        frm.TreeView1.SelectedNode = village(0)
        frm.txtDATE_START.Text = "01/03/2567"
        Enter(frm.txtDATE_START)
        frm.txtCOMACTIVITY.Text = "1E001"
        Enter(frm.txtCOMACTIVITY)
        frm.txtPROVIDER.Text = "SCH01"
        Dialogs.Answering("OK")
        frm.cmdAdd.PerformClick()
        Dim row As ListViewItem = frm.ListView2.Items.Cast(Of ListViewItem)().Single()
        frm.Close()
        Assert.True({"บันทึกข้อมูลเรียบร้อยแล้ว"}.SequenceEqual(Dialogs.Shown), Told())
        Assert.Equal("10010102", row.SubItems(1).Text)
        Assert.Equal(9, row.SubItems.Count)
        Assert.NotEqual("", row.SubItems(8).Text)
    End Sub

    ''' <summary>
    ''' frmSurvillancePP: a diagnosis typed in is shown with its report-506 code and its syndrome from the surveillance
    ''' lookups, without an error box.
    ''' </summary>
    <Fact>
    Public Sub SurveillanceShowsTheDiseaseCodeAndSyndrome()
        Db.Run("DELETE FROM l_surveillance WHERE CODE = 'A09'")
        Db.Run("INSERT INTO l_surveillance (CODE,STATUS,AGEMAX,CODE506,SYNDROME) VALUES ('A09','1','200','02','01')")
        Db.Run("DELETE FROM l_syndrome WHERE SYNDROME_CODE = '01'")
        Db.Run("INSERT INTO l_syndrome (SYNDROME_CODE,SYNDROME_DESC) VALUES ('01','อุจจาระร่วง')")
        Dialogs.Answering("OK")
        Dim f As New frmSurvillancePP
        f.Show()
        f.txtPDX.Text = "A09"
        f.GetType().GetMethod("CheckData", Flags).Invoke(f, Nothing)
        Dim shown As String() = {f.lblCODE506.Text, f.lblSYNDROME.Text, f.lblSYNDROME_DESC.Text}
        f.Close()
        Assert.Equal({"02", "01", "อุจจาระร่วง"}, shown)
        Assert.Empty(Dialogs.Shown)
    End Sub

    ''' <summary>
    ''' frmSendDataToChi: with a social-security station picked, the claims are sent to the folder typed and the list
    ''' shows the file just sent, under that station and its main hospital.
    ''' </summary>
    <Fact>
    Public Sub ChiExportListsTheSentFile()
        Dim pid As String = "C" & Unique()
        Db.Run("DELETE FROM l_sso_station")
        Db.Run("INSERT INTO l_sso_station (HMAIN,STATION) VALUES ('10666','7')")
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,CID,NAME,LNAME,SEX,BIRTH,STATUS_AF) VALUES ('10999',@p0,@p0,@p1,'','','1','19800101','1')", pid, ModEnCrypt.Encode("3100100000015"))
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,INSTYPE,MAIN,PRICE,ACTUALPAY,PAYPRICE,STATUS_AF) VALUES ('10999',@p0,@p0,@p1,DATE_FORMAT(NOW(),'%Y%m%d'),'100000','4200','10666','120','0','0','1')", pid, pid & "1")
        Dialogs.Answering("OK")
        Dim f As New frmSendDataToChi
        f.Show()
        f.cboStation.SelectedIndex = 0
        f.GetType().GetMethod("cboStation_SelectionChangeCommitted", Flags).Invoke(f, {f.cboStation, EventArgs.Empty})
        f.TextBox1.Text = Path.Combine(Path.GetTempPath(), "schchi_" & pid)
        Directory.CreateDirectory(f.TextBox1.Text)
        f.cmdSend.PerformClick()
        Dim zip As String = Path.GetFileName(Directory.GetFiles(f.TextBox1.Text, "*.zip", SearchOption.AllDirectories).Single())
        Dim row As ListViewItem = f.ListView2.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(x) x.SubItems(4).Text = zip)
        f.Close()
        Assert.True({"ส่งออกข้อมูลเรียบร้อยแล้ว"}.SequenceEqual(Dialogs.Shown), Told())
        Assert.Equal({"7", "10666"}, {row.SubItems(1).Text, row.SubItems(2).Text})
    End Sub

    ''' <summary>frmBorrow: a borrowing against the unit's bank account is listed with that account under ตัดจากบัญชี.</summary>
    <Fact>
    Public Sub BorrowListShowsTheBank()
        Dim paper As String = "B" & Unique()
        Db.Run("DELETE FROM acc_bank")
        Db.Run("INSERT INTO acc_bank (BANK,BANK_NO,STATUS_AF) VALUES ('ธนาคารออมสิน','020-1','1')")
        Dialogs.Answering("OK")
        Dim f As New frmBorrow
        f.Show()
        f.ComboBox1.SelectedIndex = 3
        f.txtPaper.Text = paper
        f.txtAmount.Text = "900"
        f.txtProvider.Text = "admin"
        f.cmdAdd.PerformClick()
        Dim row As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem)().Single(Function(x) x.SubItems(3).Text = paper)
        f.Close()
        Assert.Equal("ธนาคารออมสิน (020-1)", row.SubItems(5).Text)
        Assert.Empty(Dialogs.Shown)
    End Sub

    ''' <summary>
    ''' frmProvider: a provider added there is offered a program user (chkUser) when chosen from the list; the user
    ''' made in frmUser signs in through frmLogin.
    ''' </summary>
    <Fact>
    Public Sub NewProviderIsOfferedAUserWhoSignsIn()
        Db.Run("DELETE FROM l_user WHERE USER_ID = 'nurse17'")
        Db.Run("DELETE FROM l_prename WHERE PRENAME_CODE = '004'")
        Db.Run("INSERT INTO l_prename (PRENAME,PRENAME_CODE,SEX) VALUES ('นาง','004','2')")
        Dim frm As New frmProvider
        frm.Show()
        Idle()
        frm.cmdAddPerson2.PerformClick()
        frm.txtCID.Text = "1100000017017"
        frm.txtPrename.Text = "004"
        frm.txtName.Text = "พยาบาล"
        frm.txtLName.Text = "ผู้ใช้ใหม่"
        frm.txtSex.Text = "2"
        Dialogs.Answering("OK")
        frm.cmdSave.PerformClick()
        Idle()
        Dim provider As String = Db.Scalar("SELECT PROVIDER FROM m_provider WHERE CID = '1100000017017'")
        frm.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = provider).Selected = True
        Idle()
        Assert.True(frm.chkUser.Visible, Told())

        InDialog(Of frmUser)(Sub(u)
                                 u.txtUserID.Text = "nurse17"
                                 u.txtPassword.Text = "pw17"
                                 u.txtPassword2.Text = "pw17"
                                 u.cmdSave.PerformClick()
                                 u.Dispose()
                             End Sub)
        frm.chkUser.Checked = True
        frm.GetType().GetMethod("chkUser_Click", Flags).Invoke(frm, {frm.chkUser, EventArgs.Empty})
        frm.Close()

        Dim login As New frmLogin
        login.Show()
        login.txtUserID.Text = "nurse17"
        login.txtPassword.Text = "pw17"
        login.cmdOK.PerformClick()
        Assert.Equal("nurse17", vUSERID)
        Db.Ready()
    End Sub

    ''' <summary>
    ''' frmQueueService puts a screened person in the queue; frmServiceDoctor2 takes that person from the queue
    ''' (cmdServiceQueue, then frmQueueSearch) and saves the visit.
    ''' </summary>
    <Fact>
    Public Sub QueuedPersonIsTakenAndSavedByDoctor2()
        Dim pid As String = "99" & Unique().Substring(4)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,NATION,DISCHARGE,STATUS_AF,D_UPDATE) VALUES ('10999',@p0,'',@p1,'003',@p2,@p3,'1','19800115','1','099','9','1','20240101000000')",
               pid, ModEnCrypt.Encode("110000001" & pid), ModEnCrypt.Encode("สมหมาย"), ModEnCrypt.Encode("รอคิว"))
        Db.Run("DELETE FROM l_clinic_hosp WHERE CLINIC_CODE = '00199'")
        Db.Run("INSERT INTO l_clinic_hosp (CLINIC_CODE,CLINIC_DESC,STATUS) VALUES ('00199','ตรวจโรคทั่วไป','1')")
        Db.Run("DELETE FROM l_icd10 WHERE CODE = 'J00'")
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_ENG,DESC_THAI,VALID,SEX,AGEMIN,AGEMAX,STATUS,WHO) VALUES ('J00','Acute nasopharyngitis','ไข้หวัด','T','','','','1','Y')")
        Dialogs.Answering("OK")
        Dim queue As New frmQueueService
        queue.Show()
        Idle()
        queue.txtPID.Text = pid
        Enter(queue.txtPID)
        queue.txtCHIEFCOMP.Text = "เจ็บคอ"
        queue.txtCLINIC.Text = "00199"
        queue.cmdAdd.PerformClick()
        queue.Close()
        Dim qseq As String = Db.Scalar("SELECT SEQ FROM m_service_queue WHERE PID = @p0", pid)
        Assert.True(qseq <> "", Told())

        Dim frm As New frmServiceDoctor2
        frm.Show()
        Idle()
        InDialog(Of frmQueueSearch)(Sub(dlg)
                                        dlg.txtCLINIC.Text = "00199"
                                        Enter(dlg.txtCLINIC)
                                        Dim pic As PictureBox = dlg.Controls.Find(qseq, True).OfType(Of PictureBox)().First()
                                        dlg.GetType().GetMethod("Pic1_MouseClick", Flags).Invoke(dlg, {pic, EventArgs.Empty})
                                    End Sub)
        frm.cmdServiceQueue.PerformClick()
        Assert.True("เจ็บคอ" = frm.txtCHIEFCOMP.Text, Told())
        frm.txtPDx.Text = "J00"
        Enter(frm.txtPDx)
        frm.cmdSave.PerformClick()
        Idle()
        frm.Close()
        Assert.True("J00" = Db.Scalar("SELECT PDX FROM m_service WHERE PID = @p0", pid), Told())
        Assert.Empty(Faults)
    End Sub

    ''' <summary>
    ''' A person registered through frmPersonAdd, then put on the chronic register, is counted in frmChronicVisit's
    ''' target (its count compares the person's discharge date, which the registration leaves at the default '').
    ''' </summary>
    <Fact>
    Public Sub RegisteredPersonCountsInChronicVisitTarget()
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000017033"))
        pPID = ""
        vCID = "1100000017033"
        Dim add As New frmPersonAdd
        add.Show()
        Application.DoEvents()
        vCID = ""
        add.txtName.Text = "สมใจ"
        add.txtLName.Text = "เรื้อรัง"
        Dialogs.Answering("OK")
        add.cmdSave.PerformClick()
        Dim pid As String = add.txtPID.Text
        add.Close()
        Db.Run("INSERT INTO m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,TYPEDISCH,STATUS_AF) VALUES ('10999',@p0,'20200101','E119','03','2')", pid)

        Dim frm As New frmChronicVisit
        frm.Show()
        frm.DateTimePicker4.Value = New Date(2024, 1, 1)
        frm.DateTimePicker3.Value = New Date(2024, 3, 31)
        frm.cmdProcess.PerformClick()
        ' The person has no home yet: counted under นอกเขตฯ (village code 00000000).
        Dim row As ListViewItem = frm.ListView1.Items.Cast(Of ListViewItem)().SingleOrDefault(Function(x) x.Text = "00000000")
        frm.Close()
        Assert.Equal("1", row?.SubItems(3).Text)
    End Sub

    ''' <summary>
    ''' frmDrugConfig (a unit without its own store): two drugs saved through frmDrugConfig2 are listed with each value
    ''' under its own heading: the name under ชื่อยา, the unit under หน่วย, the cost under ราคาทุน.
    ''' </summary>
    <Fact>
    Public Sub DrugConfigListsSavedDrugsInTheirColumns()
        Dim signedIn As String = dDrugStore
        dDrugStore = "0"
        Db.Run("DELETE FROM l_unit WHERE UNIT_CODE = '001'")
        Db.Run("INSERT INTO l_unit (UNIT_CODE,UNIT_DESC) VALUES ('001','เม็ด')")
        Db.Run("DELETE FROM l_chargeitem WHERE CHARGEITEM_CODE = '03'")
        Db.Run("INSERT INTO l_chargeitem (CHARGEITEM_CODE,CHARGEITEM_DESC) VALUES ('03','ค่ายาและเวชภัณฑ์')")
        Dim code As String = "D" & Unique()
        For Each n In {"1", "2"}
            dD_ID = ""
            Dialogs.Answering("OK")
            Dim d As New frmDrugConfig2
            d.Show()
            d.txtCHARGEITEM.Text = "03"
            d.txtDNAME.Text = "ยาคอลัมน์" & n & code
            d.lblDIDSTD.Text = code & n
            d.txtUNIT.Text = "001"
            d.txtAMOUNT_WARNING.Text = "1.50"
            d.txtWARNING_ALL.Text = "3.00"
            d.cmdSave.PerformClick()
            d.Close()
        Next
        Dim f As New frmDrugConfig
        f.Show()
        Idle()
        dDrugStore = signedIn
        Dim row As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem)().Single(Function(x) x.SubItems(2).Text = code & "1")
        Dim under = Function(heading As String) row.SubItems(f.ListView1.Columns.Cast(Of ColumnHeader)().First(Function(c) c.Text = heading).Index).Text
        Assert.Equal({"ยาคอลัมน์1" & code, "เม็ด", "1.50"}, {under("ชื่อยา"), under("หน่วย"), under("ราคาทุน")})
        f.Close()
    End Sub
End Class
