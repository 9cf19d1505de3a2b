Imports System.Reflection

''' <summary>
''' Jobs of the people screen frmPerson (opened from the main menu) and of the Thai Refer dialog
''' frmThaiRefer (opened from frmService for the visit sSEQ of the person pPID).
''' </summary>
Public Class PersonJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    Private Shared Function Open(ByVal name As String) As Form
        Dim frm As Form = CType(Activator.CreateInstance(GetType(frmLogin).Assembly.GetType("FenvaTro." & name)), Form)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.GetType().GetProperty(name, Flags).GetValue(frm), T)
    End Function

    Private Shared Sub Idle(Optional ByVal ms As Integer = 300)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Runs act on the dialog named name once the caller has it open.</summary>
    Private Shared Sub WhenOpen(ByVal name As String, ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = name AndAlso f.Visible)
                If dlg Is Nothing Then Return
                t.Stop()
                act(dlg)
            End Sub
        t.Start()
    End Sub

    ''' <summary>A user's click on a check box: it toggles the box and raises Click.</summary>
    Private Shared Sub Tick(ByVal box As CheckBox)
        GetType(CheckBox).GetMethod("OnClick", Flags).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>A house of village 03 of a test area (the province is the HID's first two digits) and its residents, as frmHome and frmPersonAdd store them.</summary>
    Private Shared Sub House(ByVal hid As String, ByVal house As String, ByVal ParamArray people()() As String)
        Dim changwat As String = hid.Substring(0, 2)
        Db.Run("DELETE FROM l_cat WHERE PROVINCE_ID = @p0", changwat)
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('01','ทดสอบ',@p0,'01','จังหวัดทดสอบ','เมืองทดสอบ')", changwat)
        Db.Run("DELETE FROM m_home WHERE HID = @p0", hid)
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,@p2,'03','01','01',@p3,'1','1','20240115093000')", vHcode, hid, house, changwat)
        Db.Run("DELETE FROM m_person WHERE HID = @p0", hid)
        For Each p As String() In people
            ' p: PID, CID, name, prename, STATUS_AF
            Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,MSTATUS,TYPEAREA,DISCHARGE,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,'19800115','1','1','9',@p8,'20240101120000')",
                   vHcode, p(0), hid, ModEnCrypt.Encode(p(1)), p(3), ModEnCrypt.Encode(p(2)), ModEnCrypt.Encode("ทดสอบ"), If(p(3) = "003", "1", "2"), p(4))
        Next
    End Sub

    ''' <summary>frmPerson with the house found by its number (cmdSearch1) and chosen, so its residents are listed.</summary>
    Private Shared Function OpenHouse(ByVal house As String) As Form
        Dim frm As Form = Open("frmPerson")
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = house
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        Ctl(Of ListView)(frm, "ListView1").Items(0).Selected = True
        Idle()
        Return frm
    End Function

    ''' <summary>
    ''' frmPerson: the area tree counts the residents of each province; choosing a village lists its
    ''' houses with the count of houses.
    ''' </summary>
    <Fact>
    Public Sub PersonTreeListsTheHousesOfAVillage()
        House("95001", "12/3", {"9500101", "1100000095011", "สมปอง", "003", "1"}, {"9500102", "1100000095012", "สมศรี", "004", "1"})
        Dim frm As Form = Open("frmPerson")
        Dim tree As TreeView = Ctl(Of TreeView)(frm, "TreeView1")
        Assert.Equal("จังหวัดทดสอบ [2]", tree.Nodes("95").Text)
        Dim village As TreeNode = tree.Nodes.Find("95010103", True).Single()
        tree.SelectedNode = village
        Idle()
        Dim houses As ListView = Ctl(Of ListView)(frm, "ListView1")
        Assert.Equal({"95001"}, houses.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.StartsWith("12/3 ม.3 ต.ทดสอบ", houses.Items(0).SubItems(1).Text)
        Assert.Equal("จำนวน 1 หลัง", Ctl(Of Label)(frm, "Label1").Text)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPerson: a house found by its number lists its residents (ListView2); choosing one shows
    ''' the person's decoded record in the entry fields.
    ''' </summary>
    <Fact>
    Public Sub PersonSearchesAHouseAndShowsAResident()
        House("96002", "44/1", {"9600201", "1100000096021", "มานะ", "003", "1"})
        Dim frm As Form = OpenHouse("44/1")
        Assert.Equal("จำนวน 1 หลัง", Ctl(Of Label)(frm, "Label1").Text)
        Assert.Equal("96002", hHID)
        Dim people As ListView = Ctl(Of ListView)(frm, "ListView2")
        Assert.Equal(1, people.Items.Count)
        Assert.Equal("9600201", people.Items(0).SubItems(1).Text)
        Assert.Equal("1100000096021", people.Items(0).SubItems(3).Text)
        Assert.Equal("นายมานะ ทดสอบ", people.Items(0).SubItems(4).Text)
        people.Items(0).Selected = True
        Idle()
        Assert.Equal("9600201", Ctl(Of Label)(frm, "lblPID").Text)
        Assert.Equal("มานะ", Ctl(Of TextBox)(frm, "txtName").Text)
        Assert.Equal("1", Ctl(Of MaskedTextBox)(frm, "txtSex").Text)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPerson: a new resident (cmdAddPerson2, fields, cmdSave) is stored in the chosen house
    ''' with the next PID and encoded name; an incomplete record is saved as STATUS_AF '0' once the
    ''' user agrees; the same ID number again is refused.
    ''' </summary>
    <Fact>
    Public Sub PersonAddsAResidentAndRefusesTheSameIdTwice()
        House("96003", "45/1", {"9600301", "1100000096031", "มานี", "004", "1"})
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000096032"))
        Dim nextPid As String = Db.Scalar("SELECT MAX(PID+0)+1 FROM m_person")
        Dim frm As Form = OpenHouse("45/1")
        Ctl(Of Button)(frm, "cmdAddPerson2").PerformClick()
        Ctl(Of MaskedTextBox)(frm, "txtCID").Text = "1100000096032"
        Ctl(Of MaskedTextBox)(frm, "txtPrename").Text = "003"
        Ctl(Of TextBox)(frm, "txtName").Text = "ชูใจ"
        Ctl(Of TextBox)(frm, "txtLName").Text = "ใหม่"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("96003|" & nextPid & "|003|0|9", Db.Scalar("SELECT CONCAT_WS('|',HID,PID,PRENAME,STATUS_AF,DISCHARGE) FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000096032")))
        Assert.Equal("ชูใจ", ModEnCrypt.Decode(Db.Scalar("SELECT NAME FROM m_person WHERE PID = @p0", nextPid)))
        Assert.Equal(2, Ctl(Of ListView)(frm, "ListView2").Items.Count)

        Ctl(Of Button)(frm, "cmdAddPerson2").PerformClick()
        Ctl(Of MaskedTextBox)(frm, "txtCID").Text = "1100000096032"
        Ctl(Of TextBox)(frm, "txtName").Text = "ซ้ำ"
        Ctl(Of TextBox)(frm, "txtLName").Text = "ซ้ำ"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Contains("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000096032")))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPerson: a new resident needs an ID number unless chkNoCID is ticked; without one the
    ''' record takes its new PID, padded to 13 digits, as its ID number.
    ''' </summary>
    <Fact>
    Public Sub PersonWithoutIdTakesThePidAsId()
        House("96011", "53/1", {"9601101", "1100000096111", "มีบัตร", "003", "1"})
        Dim frm As Form = OpenHouse("53/1")
        Ctl(Of Button)(frm, "cmdAddPerson2").PerformClick()
        Ctl(Of TextBox)(frm, "txtName").Text = "ไร้บัตร"
        Ctl(Of TextBox)(frm, "txtLName").Text = "ทดสอบ"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Assert.Equal({"กรุณาใส่เลขประจำตัวประชาชนก่อน!!!"}, Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_person WHERE HID = '96011'"))

        Dim nextPid As String = Db.Scalar("SELECT MAX(PID+0)+1 FROM m_person")
        Ctl(Of CheckBox)(frm, "chkNoCID").Checked = True
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(nextPid.PadLeft(13, "0"c), ModEnCrypt.Decode(Db.Scalar("SELECT CID FROM m_person WHERE PID = @p0 AND HID = '96011'", nextPid)))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmPerson: with chkError ticked, a village lists only its houses that have no residents yet.</summary>
    <Fact>
    Public Sub PersonTreeListsOnlyEmptyHousesWhenAsked()
        House("94001", "60/1", {"9400101", "1100000094011", "อยู่บ้าน", "003", "1"})
        Db.Run("DELETE FROM m_home WHERE HID = '94002'")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF) VALUES (@p0,'94002','60/2','03','01','01','94','1','1')", vHcode)
        Dim frm As Form = Open("frmPerson")
        Ctl(Of CheckBox)(frm, "chkError").Checked = True
        Dim tree As TreeView = Ctl(Of TreeView)(frm, "TreeView1")
        tree.SelectedNode = tree.Nodes.Find("94010103", True).Single()
        Idle()
        Assert.Equal({"94002"}, Ctl(Of ListView)(frm, "ListView1").Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmPerson: a chosen resident's changed name is saved over the same PID (cmdSave).</summary>
    <Fact>
    Public Sub PersonEditsAResident()
        House("96004", "46/1", {"9600401", "1100000096041", "เดิม", "003", "1"})
        Dim frm As Form = OpenHouse("46/1")
        Ctl(Of ListView)(frm, "ListView2").Items(0).Selected = True
        Idle()
        Ctl(Of TextBox)(frm, "txtName").Text = "แก้ไข"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Idle()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("แก้ไข", ModEnCrypt.Decode(Db.Scalar("SELECT NAME FROM m_person WHERE PID = '9600401'")))
        Assert.Equal("1100000096041", ModEnCrypt.Decode(Db.Scalar("SELECT CID FROM m_person WHERE PID = '9600401'")))
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_person WHERE HID = '96004'"))
        Assert.Equal("นายแก้ไข ทดสอบ", Ctl(Of ListView)(frm, "ListView2").Items(0).SubItems(4).Text)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmPerson: cmdDataError lists the incomplete records (STATUS_AF '0') of every house.</summary>
    <Fact>
    Public Sub PersonListsTheIncompleteRecords()
        House("96005", "47/1", {"9600501", "1100000096051", "ครบ", "003", "1"}, {"9600502", "1100000096052", "ขาด", "004", "0"})
        Dim frm As Form = Open("frmPerson")
        Ctl(Of Button)(frm, "cmdDataError").PerformClick()
        Idle()
        Dim pids As String() = Ctl(Of ListView)(frm, "ListView2").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()
        Assert.Contains("9600502", pids)
        Assert.DoesNotContain("9600501", pids)
        Assert.Equal(Db.Scalar("SELECT COUNT(*) FROM m_person WHERE STATUS_AF = '0'"), pids.Length.ToString())
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPerson: RadioButton2 shows the residents as a gallery (a picture and name per person,
    ''' the picture named by the PID, a click on it opens the person); RadioButton1 goes back to the list.
    ''' </summary>
    <Fact>
    Public Sub PersonSwitchesBetweenListAndGallery()
        House("96006", "48/1", {"9600601", "1100000096061", "ภาพหนึ่ง", "003", "1"}, {"9600602", "1100000096062", "ภาพสอง", "004", "1"})
        Dim frm As Form = OpenHouse("48/1")
        Dim gallery As Panel = Ctl(Of Panel)(frm, "Panel5")
        Assert.False(gallery.Visible)
        Ctl(Of RadioButton)(frm, "RadioButton2").PerformClick()
        Assert.True(gallery.Visible)
        Dim pictures As String() = gallery.Controls.OfType(Of PictureBox)().Select(Function(p) p.Name).OrderBy(Function(n) n).ToArray()
        Assert.Equal({"9600601", "9600602"}, pictures)
        Assert.Contains("นายภาพหนึ่ง ทดสอบ", gallery.Controls.OfType(Of Label)().Select(Function(l) l.Text))
        ' A click on a picture opens that person in frmPersonAdd.
        Dim detail As Form = Nothing
        Dim seen As String = ""
        WhenOpen("frmPersonAdd",
                 Sub(dlg)
                     detail = dlg
                     seen = pPID
                     dlg.Close()
                 End Sub)
        frm.GetType().GetMethod("Pic1_MouseClick", Flags).Invoke(frm, {gallery.Controls("9600602"), EventArgs.Empty})
        detail.Dispose()
        Assert.Equal("9600602", seen)
        Ctl(Of RadioButton)(frm, "RadioButton1").PerformClick()
        Assert.False(gallery.Visible)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmPerson: cmdDetail opens the chosen resident in frmPersonAdd (SearchForm "1" while open)
    ''' and, once it closes, lists the house again.
    ''' </summary>
    <Fact>
    Public Sub PersonOpensAResidentInThePersonForm()
        House("96007", "49/1", {"9600701", "1100000096071", "รายละเอียด", "003", "1"})
        Dim frm As Form = OpenHouse("49/1")
        Ctl(Of ListView)(frm, "ListView2").Items(0).Selected = True
        Idle()
        Dim detail As Form = Nothing
        Dim seen As String = ""
        WhenOpen("frmPersonAdd",
                 Sub(dlg)
                     detail = dlg
                     seen = pPID & "|" & SearchForm
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "cmdDetail").PerformClick()
        detail.Dispose()
        Assert.Equal("9600701|1", seen)
        Assert.Equal("", SearchForm)
        Assert.Equal(1, Ctl(Of ListView)(frm, "ListView2").Items.Count)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmPerson: a click on a column of the resident list sorts the list by it (second click ascending).</summary>
    <Fact>
    Public Sub PersonSortsTheResidentsByAColumn()
        House("96008", "50/1", {"9600801", "1100000096082", "ข", "003", "1"}, {"9600802", "1100000096081", "ก", "004", "1"})
        Dim frm As Form = OpenHouse("50/1")
        Dim people As ListView = Ctl(Of ListView)(frm, "ListView2")
        Dim click As MethodInfo = frm.GetType().GetMethod("ListView2_ColumnClick", Flags)
        click.Invoke(frm, {people, New ColumnClickEventArgs(3)})
        click.Invoke(frm, {people, New ColumnClickEventArgs(3)})
        Assert.Equal({"1100000096081", "1100000096082"}, people.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text).ToArray())
        ' The sorted list is filled again when the house is chosen again.
        Dialogs.Answering("OK")
        frm.GetType().GetMethod("ListView1Action", Flags).Invoke(frm, Nothing)
        Assert.Equal(2, people.Items.Count)
        Assert.Empty(Dialogs.Shown)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>frmPerson: cmdPrintReport2 hands the family list of the chosen house to the report viewer.</summary>
    <Fact>
    Public Sub PersonPrintsTheFamilyList()
        House("96009", "51/1", {"9600901", "1100000096091", "ครอบครัว", "003", "1"})
        Dim frm As Form = OpenHouse("51/1")
        Dim viewer As frmReportView = Nothing
        Dim source As Object = Nothing
        WhenOpen("frmReportView",
                 Sub(dlg)
                     viewer = CType(dlg, frmReportView)
                     source = viewer.ReportViewer1.LocalReport.DataSources(0)
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "cmdPrintReport2").PerformClick()
        viewer.Dispose()
        Assert.Equal("DataSet20F", source.Name)
        Dim table As DataTable = CType(source.Value, DataTable)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal("1100000096091" & vbCrLf & "นายครอบครัว ทดสอบ" & vbCrLf & "(9600901)", table.Rows(0)("FIELD3"))
        Assert.StartsWith("แฟ้มครอบครัว : บ้านเลขที่ ", table.Rows(0)("FIELD1").ToString())
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ' ---------------------------------------------------------------- frmThaiRefer

    ''' <summary>A visit (sSEQ) of a person with drug and procedure lines, as frmService has it when it opens frmThaiRefer.</summary>
    Private Shared Function ReferVisit(ByVal pid As String) As Form
        House("96010", "52/1", {pid, "1100000096101", "ส่งต่อ", "003", "1"})
        For Each t As String In {"m_service", "m_drug_opd", "m_procedure_opd"}
            Db.Run("DELETE FROM " & t & " WHERE PID = @p0", pid)
        Next
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,CHIEFCOMP,BTEMP,SBP,DBP,PR,RR,REFEROUTHOSP,STATUS_AF) VALUES (@p0,@p1,'9610002','20240210','เจ็บหน้าอก','37.5','150','95','88','22','10666','1')", vHcode, pid)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,DRUG_DOSE,STATUS_AF) VALUES (@p0,@p1,'9610001','20240105','X1','ยาเก่า','10','','','1'),(@p0,@p1,'9610002','20240210','X2','ยาใหม่','20','','','1')", vHcode, pid)
        Db.Run("INSERT INTO m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,PROCEDCODE,STATUS_AF) VALUES (@p0,@p1,'9610002','20240210','9999999','1')", vHcode, pid)
        sSEQ = "9610002"
        pPID = pid
        Dim frm As New frmThaiRefer
        frm.Show()
        Idle()
        Return frm
    End Function

    ''' <summary>
    ''' frmThaiRefer: opened for the visit, it shows the visit's vital signs and number, lists the
    ''' person's visits with drugs and with procedures (the visit itself ticked), and with no Thai
    ''' Refer server reachable it says so and keeps the send button off.
    ''' </summary>
    <Fact>
    Public Sub ThaiReferShowsTheVisitToSend()
        Dialogs.Answering("OK")
        Dim frm As frmThaiRefer = CType(ReferVisit("9601001"), frmThaiRefer)
        Assert.Equal("37.5|88|22|150/95", String.Join("|", frm.txtBTEMP.Text, frm.txtPR.Text, frm.txtRR.Text, frm.txtBP.Text))
        Assert.Equal("9610002", frm.txtReferno.Text)
        Assert.StartsWith(vHcode & "-", frm.lblRefer_no.Text)
        Assert.Equal({"9610002", "9610001"}, frm.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.True(frm.ListView1.Items(0).Checked)
        Assert.False(frm.ListView1.Items(1).Checked)
        Assert.Equal({"9610002"}, frm.ListView3.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.Equal("ไม่สามารถเชื้อมต่อฐานข้อมูล Thai Refer ได้", frm.Label25.Text)
        Assert.False(frm.cmdThaiRefer.Enabled)
        Assert.Empty(Faults)
        frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmThaiRefer: a click on a visit shows its drugs (ListView1 to ListView2) or its procedures
    ''' (ListView3 to ListView4); CheckBox1 (ticked at first) clears, then ticks, every visit's drugs for sending.
    ''' </summary>
    <Fact>
    Public Sub ThaiReferShowsAVisitsDrugsAndProcedures()
        Dialogs.Answering("OK")
        Dim frm As frmThaiRefer = CType(ReferVisit("9601002"), frmThaiRefer)
        frm.TabControl1.SelectedTab = frm.TabPage2
        Idle()
        frm.ListView1.Items(1).Selected = True
        frm.GetType().GetMethod("ListView1_Click", Flags).Invoke(frm, {frm.ListView1, EventArgs.Empty})
        Assert.Equal({"ยาเก่า"}, frm.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.StartsWith("10", frm.ListView2.Items(0).SubItems(1).Text)
        frm.TabControl1.SelectedTab = frm.TabPage3
        Idle()
        frm.ListView3.Items(0).Selected = True
        frm.GetType().GetMethod("ListView3_Click", Flags).Invoke(frm, {frm.ListView3, EventArgs.Empty})
        Assert.Equal(1, frm.ListView4.Items.Count)
        Tick(frm.CheckBox1)
        Assert.True(frm.ListView1.Items.Cast(Of ListViewItem).All(Function(i) Not i.Checked))
        Tick(frm.CheckBox1)
        Assert.True(frm.ListView1.Items.Cast(Of ListViewItem).All(Function(i) i.Checked))
        Assert.Empty(Faults)
        frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' frmThaiRefer: ticking the tube (eet) writes the tube note into the memo and marks V as "T";
    ''' one coordination choice clears the others.
    ''' </summary>
    <Fact>
    Public Sub ThaiReferNotesTheTubeAndOneCoordination()
        Dialogs.Answering("OK")
        Dim frm As frmThaiRefer = CType(ReferVisit("9601003"), frmThaiRefer)
        Tick(frm.eet)
        Assert.Equal("on Endotracheal tube No. mark ", frm.txtMemo.Text)
        Assert.Equal("T", frm.txtV.Text)
        Assert.True(frm.eet_no.Enabled)
        Tick(frm.coordinate_doctor)
        Tick(frm.coordinate_nurse)
        Assert.False(frm.coordinate_doctor.Checked)
        Assert.True(frm.coordinate_nurse.Checked)
        Tick(frm.eet)
        Assert.Equal("", frm.txtMemo.Text)
        Assert.Equal("", frm.txtV.Text)
        frm.Close()
        frm.Dispose()
    End Sub
End Class
