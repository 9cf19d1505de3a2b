' Checks screens against the list and settings rows the install put in place. Each test adds only
' the person, home or visit rows it needs, opens the screen with Shown, drives it through its
' buttons or private handlers, and reads the result back with Db.Scalar or the screen's lists.
' Pick makes a list choice the way a user does. A Timer polls for frmPersonAdd because
' cmdAddPerson does not return while that dialog is open. The e-Claim test writes a new output
' folder into the XML settings file, and the account test writes acc_config; neither is put back.
Imports System.IO
Imports System.Reflection

''' <summary>
''' Jobs that rest on the lists and settings rows frmSetup's install loads from Script\*.txt: each runs on
''' the database as the install left it, with no list row entered by hand.
''' </summary>
Public Class LookupListsJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        ' xUnit makes a new instance of the class for each test, so Db.Ready runs before every
        ' one.
        Db.Ready()
    End Sub

    ''' <summary>A control of the form by its name.</summary>
    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        ' Find with True searches nested containers, so a box on a tab page or panel is found.
        ' With no match, the (0) index throws.
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Shows a screen as its opener does.</summary>
    Private Shared Function Shown(Of T As Form)(ByVal f As T) As T
        f.Show()
        ' DoEvents lets the Load and Shown work queued by Show finish before the test touches the
        ' controls.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The user picks the list entry that holds the code: the form's own SelectionChangeCommitted runs.</summary>
    Private Shared Sub Pick(ByVal frm As Form, ByVal combo As String, ByVal code As String)
        Dim c As ComboBox = Ctl(Of ComboBox)(frm, combo)
        ' The first entry whose text is the code, or begins with the code and a space, is chosen.
        ' Code "1" matches "1" or "1 …" but not "10 …". With no match, First throws.
        c.SelectedIndex = Enumerable.Range(0, c.Items.Count).First(Function(i) c.GetItemText(c.Items(i)) = code OrElse c.GetItemText(c.Items(i)).StartsWith(code & " "))
        ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so the form's
        ' handler is invoked by reflection to do what a user's pick would.
        frm.GetType().GetMethod(combo & "_SelectionChangeCommitted", Flags).Invoke(frm, {c, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' frmHome → frmPersonAdd: a person is registered in a house picking prename, sex, marital status, nation
    ''' and type of area from the lists.
    ''' </summary>
    <Fact>
    Public Sub PersonIsRegisteredFromTheLists()
        ' Villages are a long national list that the unit loads itself; its village and a house are entered here.
        Db.Run("INSERT INTO l_area (VILLAGE,TAMBOL_ID,AMPHUR_ID,PROVINCE_ID,STATUS_AF,VILLANAME) VALUES ('07','01','01','10','1','บ้านทดลอง')")
        ' l_cat gives the tambon, amphur and province names for the codes 01, 01 and 10 that the
        ' village and home rows use.
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('01','ทดลอง','10','01','กรุงเทพมหานคร','พระนคร')")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,HOUSETYPE,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,'16','16/1','07','01','01','10','1','1','1','20240115093000')", vHcode)
        Dim frm As Form = Shown(New frmHome)
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = "16/1"
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        ' Row 0 is the one house the search for 16/1 finds; selecting it makes it the house
        ' cmdAddPerson adds to.
        Ctl(Of ListView)(frm, "ListView1").Items(0).Selected = True
        Application.DoEvents()
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage4")
        ' cmdAddPerson shows frmPersonAdd modally and does not return until it closes. A 200 ms
        ' timer, started before the click, therefore does the user's part from inside that
        ' dialog's message loop.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                Dim dlg As Form = Application.OpenForms.OfType(Of frmPersonAdd)().FirstOrDefault(Function(f) f.Visible)
                ' Until the dialog is visible, the tick returns and polling goes on.
                If dlg Is Nothing Then Return
                ' The timer stops before the work, so a tick raised while the work's clicks pump
                ' messages cannot run it a second time.
                t.Stop()
                Ctl(Of MaskedTextBox)(dlg, "txtCID").Text = "1100000016016"
                Pick(dlg, "cboPrename", "นาย")
                Ctl(Of TextBox)(dlg, "txtName").Text = "สมชาย"
                Ctl(Of TextBox)(dlg, "txtLName").Text = "จากรายการ"
                Pick(dlg, "cboSEX", "1")
                Pick(dlg, "cboMSTATUS", "2")
                Pick(dlg, "cboNATION", "099")
                Pick(dlg, "cboTYPEAREA", "1")
                Dialogs.Answering("OK")
                Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                ' Closing the dialog lets cmdAddPerson's click return to the test, which then
                ' checks the saved row.
                dlg.Close()
            End Sub
        t.Start()
        Ctl(Of Button)(frm, "cmdAddPerson").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        ' PRENAME is expected as 003, the code behind the picked entry, not its text. The JOIN on
        ' HID proves the person was filed under house 16/1.
        Assert.Equal("16/1|003|1|2|099|1", Db.Scalar("SELECT CONCAT_WS('|',B.HOUSE,PRENAME,SEX,MSTATUS,NATION,TYPEAREA) FROM m_person A JOIN m_home B USING (HID) WHERE CID = @p0", ModEnCrypt.Encode("1100000016016")))
        frm.Close()
    End Sub

    ''' <summary>frmAntibiotic: the month of a cold's visit is named in the report.</summary>
    <Fact>
    Public Sub AntibioticReportNamesTheMonth()
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,CID,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF) VALUES (@p0,'1601','1601',@p1,@p2,@p2,'1','19700101','1','9','1')", vHcode, ModEnCrypt.Encode("1100000016011"), ModEnCrypt.Encode("หวัด"))
        ' The visit date 20120410 lies inside the 1 to 30 April 2012 range set below, and J00 is
        ' the diagnosis the report counts.
        Db.Run("INSERT INTO m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,STATUS_AF) VALUES (@p0,'1601','S1601','20120410','1','J00','1')", vHcode)
        Dim f = Shown(New frmAntibiotic)
        f.DateTimePicker1.Value = New Date(2012, 4, 1)
        f.DateTimePicker2.Value = New Date(2012, 4, 30)
        f.cmdProcess.PerformClick()
        ' The check passes if any cell of any row starts with the month's name.
        Assert.Contains(f.ListView2.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(x) x.Text.StartsWith("เมษายน")))
        f.Close()
    End Sub

    ''' <summary>frmSendEclaim writes a file for each of the e-Claim files it makes.</summary>
    <Fact>
    Public Sub EclaimExportWritesItsFiles()
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,CID,NAME,LNAME,SEX,BIRTH,TYPEAREA,STATUS_AF) VALUES (@p0,'1602','1602','3100100001602','สมปอง','ท้องถิ่น','1','19600101','1','1')", vHcode)
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,INSTYPE,PRICE,STATUS_AF) VALUES (@p0,'1602','S1602',@p1,'2100','150','1')", vHcode, DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
        Dim dir As String = Path.Combine(Path.GetTempPath(), "eclaim16_" & DateTime.Now.Ticks)
        Directory.CreateDirectory(dir)
        Dim cfg As New Xml.XmlDocument
        ' The e-Claim output folder is read from PathEclaim in the settings XML, so it is pointed
        ' at a fresh temp folder. The change stays in that file after the test.
        cfg.Load(ClsVariableShare.XmlSpeak)
        cfg.SelectSingleNode("//PathEclaim").InnerText = dir
        cfg.Save(ClsVariableShare.XmlSpeak)
        Dialogs.Answering("OK")
        Dim f = Shown(New frmSendEclaim)
        f.cmdSend.PerformClick()
        Assert.Contains("ส่งออกข้อมูลเรียบร้อย!!!", Dialogs.Shown)
        ' The export writes into one subfolder of the chosen folder; Single fails if there are
        ' none or several.
        Dim files = Directory.GetFiles(Directory.GetDirectories(dir).Single()).Select(Function(x) Path.GetFileName(x)).ToList()
        For Each name In {"INS", "PAT", "OPD", "ORF", "ODX", "OOP", "CHT", "CHA", "ADP", "DRU"}
            Assert.Contains(name & ".txt", files)
        Next
        f.Close()
    End Sub

    ''' <summary>frmNutriConfig keeps a ticked month when it is opened again.</summary>
    <Fact>
    Public Sub NutritionTickIsKept()
        Dim f = Shown(New frmNutriConfig)
        f.Chk3.Checked = True
        f.Close()
        ' A fresh instance showing the tick proves the tick was stored, not just held by the first
        ' form.
        Dim again = Shown(New frmNutriConfig)
        Assert.True(again.Chk3.Checked)
        ' Unticking and closing again lets the next run start from an unticked month.
        again.Chk3.Checked = False
        again.Close()
    End Sub

    ''' <summary>frmAccConfig's first save is kept.</summary>
    <Fact>
    Public Sub AccountSettingsFirstSaveIsKept()
        Dim f = Shown(New frmAccConfig)
        f.TextBox1.Text = "เล่ม 16"
        f.cmdSave.PerformClick()
        ' The setting is read back from row ROWID 1 of acc_config.
        Assert.Equal("เล่ม 16", Db.Scalar("SELECT CASH_BOOK FROM acc_config WHERE ROWID = 1"))
    End Sub

    ''' <summary>frmSurvillancePP opens a person's surveillance record.</summary>
    <Fact>
    Public Sub SurveillanceRecordOpens()
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,NAME,LNAME,STATUS) VALUES (@p0,'P1601','ผู้ให้','บริการ','1')", vHcode)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF,TYPEAREA) VALUES (@p0,'1603','1',@p1,@p2,@p2,'2','20150101','9','1','1')", vHcode, ModEnCrypt.Encode("1100000016038"), ModEnCrypt.Encode("เฝ้าระวัง"))
        ' The case is stored at this unit with diagnosis A090, and txtPDX must show that code once
        ' the row is picked.
        Db.Run("INSERT INTO m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,STATUS_AF) " &
               "VALUES (@p0,'1603','S1603','20240105','','','','A090','02','','','20240103','1','01','01','01','10','','','1','','','','P1601','20240105000000','2')", vHcode)
        Dim f = Shown(New frmSurvillancePP)
        Ctl(Of TextBox)(f, "txtPID").Text = "1603"
        ' The prepared OK answers any message box the lookup raises, so the Enter handler below
        ' does not wait on a dialog.
        Dialogs.Answering("OK")
        f.GetType().GetMethod("txtPID_KeyDown", Flags).Invoke(f, {Ctl(Of TextBox)(f, "txtPID"), New KeyEventArgs(Keys.Enter)})
        f.ListView1.Items(0).Selected = True
        f.GetType().GetMethod("ListView1_Click", Flags).Invoke(f, {f.ListView1, EventArgs.Empty})
        Application.DoEvents()
        Assert.Equal("A090", f.txtPDX.Text)
        f.Close()
    End Sub
End Class
