Imports System.IO
Imports System.Reflection
Imports FenvaTro.Tests.RegistryJobsTests

''' <summary>
''' Jobs whose screen reads a person, a home or a date that another screen or the program hands it:
''' each driven from the main menu or the screen that opens it.
''' </summary>
Public Class HandOffJobsTests
    Implements IDisposable
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
    End Sub

    ' Dialogs a test closed: disposed once the program is done with them, as Mono cannot finalize a form that still has an owner.
    Private ReadOnly Closed As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        Application.DoEvents()
        Closed.ForEach(Sub(f) f.Dispose())
    End Sub

    Private Shared Sub Invoke(ByVal frm As Form, ByVal handler As String, ByVal ParamArray args() As Object)
        frm.GetType().GetMethod(handler, Flags).Invoke(frm, args)
        Application.DoEvents()
    End Sub

    ''' <summary>The main menu after sign-in; its items' Tag names the screen.</summary>
    Private Shared Function Menu() As frmMain
        Dim m As New frmMain
        m.Show()
        Return m
    End Function

    Private Shared Function MenuItems(ByVal m As frmMain) As List(Of ToolStripMenuItem)
        Return m.MenuStrip1.Items.Cast(Of ToolStripMenuItem).SelectMany(Function(g) g.DropDownItems.Cast(Of ToolStripMenuItem)).ToList()
    End Function

    ''' <summary>Does the user's part in the named modal dialog once it shows, then closes it.</summary>
    Private Sub WhenShown(ByVal name As String, ByVal act As Action(Of Form))
        WhenOpen(name, Sub(dlg)
                           act(dlg)
                           If dlg.Visible Then dlg.Close()
                           Closed.Add(dlg)
                       End Sub)
    End Sub

    Private Shared Sub Person(ByVal pid As String, ByVal hid As String, ByVal name As String)
        Db.Run("DELETE FROM m_person WHERE PID = @p0", pid)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,FSTATUS,TYPEAREA,DISCHARGE,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,@p1,@p2,@p3,'',@p4,'ทดลอง','2','19900101','2','1','9','1','20240101000000')",
               vHcode, pid, hid, ModEnCrypt.Encode("11000" & pid & "00"), ModEnCrypt.Encode(name))
    End Sub

    ''' <summary>The user finds the house by its number in frmHome's list and clicks it.</summary>
    Private Shared Sub ChooseHouse(ByVal frm As Form, ByVal house As String)
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = house
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        Ctl(Of ListView)(frm, "ListView1").Items(0).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' frmPersonIllness from the menu: its person search offers the person, and the screening saved
    ''' queues the chosen person (PID and HN); opened again, it queues the next person as a new entry.
    ''' </summary>
    <Fact>
    Public Sub ScreeningFromTheMenuQueuesThePersonChosenInItsSearch()
        Db.Run("DELETE FROM m_service_queue WHERE PID IN ('993101','993102')")
        Dim m As frmMain = Menu()
        For Each pid As String In {"993101", "993102"}
            Person(pid, "0", "คัดกรอง" & pid)
            WhenShown("frmSearchPerson",
                     Sub(dlg)
                         Ctl(Of RadioButton)(dlg, "optHN").Checked = True
                         Ctl(Of TextBox)(dlg, "txtPID").Text = pid
                         Ctl(Of Button)(dlg, "cmdSearch").PerformClick()
                         Ctl(Of ListView)(dlg, "ListView1").Items(0).Selected = True
                         Invoke(dlg, "ListView1_DoubleClick", dlg, EventArgs.Empty)
                     End Sub)
            MenuItems(m).First(Function(i) CStr(i.Tag) = "frmPersonIllness").PerformClick()
            Dim frm As Form = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Name = "frmPersonIllness")
            Assert.EndsWith("คัดกรอง" & pid, Ctl(Of TextBox)(frm, "txtName").Text)
            Ctl(Of TextBox)(frm, "txtCHIEFCOMP").Text = "ไข้"
            Ctl(Of MaskedTextBox)(frm, "txtINSTYPE_NEW").Text = "0100"
            Dialogs.Answering("OK")
            Ctl(Of Button)(frm, "cmdSave").PerformClick()
            Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
            frm.Close()
        Next
        m.Hide()
        Assert.Equal("993101|993101|ไข้,993102|993102|ไข้", Db.Scalar("SELECT GROUP_CONCAT(CONCAT_WS('|',PID,HN,CHIEFCOMP) ORDER BY PID) FROM m_service_queue WHERE PID IN ('993101','993102')"))
        Assert.Empty(Faults)
    End Sub

    ''' <summary>
    ''' frmVHVID is frmHome's (cmdVHVID), not the menu's: the volunteer chosen there is written to the
    ''' home on frmHome's screen, whatever home another screen held before.
    ''' </summary>
    <Fact>
    Public Sub VolunteerIsWrittenToTheHomeOnFrmHomesScreen()
        Dim m As frmMain = Menu()
        Assert.DoesNotContain(MenuItems(m), Function(i) CStr(i.Tag) = "frmVHVID")
        m.Hide()
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE IN ('78/1','78/2')")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,'99781','78/1','07','01','01','10','1','1','20240115093000'),(@p0,'99782','78/2','07','01','01','10','1','1','20240115093000')", vHcode)
        Person("993201", "99781", "อาสา")
        Db.Run("UPDATE m_person SET VSTATUS = '2' WHERE PID = '993201'")
        hHID = "99781"
        Dim frm As Form = Open("frmHome")
        Idle()
        ChooseHouse(frm, "78/2")
        WhenShown("frmVHVID",
                 Sub(dlg)
                     Dim lv As ListView = Ctl(Of ListView)(dlg, "ListView1")
                     lv.Items(0).Selected = True
                     Invoke(dlg, "ListView1_Click", lv, EventArgs.Empty)
                     Ctl(Of Button)(dlg, "Button1").PerformClick()
                 End Sub)
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage2")
        Ctl(Of Button)(frm, "cmdVHVID").PerformClick()
        Assert.Empty(Faults)
        Assert.Equal("|993201", Db.Scalar("SELECT GROUP_CONCAT(IFNULL(VHVID,'') ORDER BY HID SEPARATOR '|') FROM m_home WHERE HID IN ('99781','99782')"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmHome: a home saved on the screen (cmdAddHome, cmdAdd) opens again from the list and takes
    ''' its second person (cmdAddPerson).
    ''' </summary>
    <Fact>
    Public Sub SavedHomeReopensFromTheListAndTakesASecondPerson()
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = '78/3'")
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099331"))
        Dim frm As Form = Open("frmHome")
        Idle()
        Ctl(Of Button)(frm, "cmdAddHome").PerformClick()
        Ctl(Of TextBox)(frm, "txtHOUSE").Text = "78/3"
        For Each box In {({"txtHOUSETYPE", "1"}), ({"txtVILLAGE", "07"}), ({"txtTAMBON", "01"}), ({"txtAMPUR", "01"}), ({"txtCHANGWAT", "10"})}
            Ctl(Of MaskedTextBox)(frm, box(0)).Text = box(1)
        Next
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Dim hid As String = Db.Scalar("SELECT HID FROM m_home WHERE HOUSE = '78/3'")
        Person("993301", hid, "คนแรก")

        ChooseHouse(frm, "78/3")
        Assert.Empty(Faults)
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage4")
        WhenShown("frmPersonAdd",
                 Sub(dlg)
                     Ctl(Of MaskedTextBox)(dlg, "txtCID").Text = "1100000099331"
                     Ctl(Of TextBox)(dlg, "txtName").Text = "คนที่สอง"
                     Ctl(Of TextBox)(dlg, "txtLName").Text = "ในบ้าน"
                     Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                 End Sub)
        Ctl(Of Button)(frm, "cmdAddPerson").PerformClick()
        Assert.Equal("2", Db.Scalar("SELECT COUNT(*) FROM m_person WHERE HID = @p0", hid))
        Assert.Equal(2, Ctl(Of ListView)(frm, "ListView2").Items.Count)
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmNewbornAdd from the menu: the child found by PID brings its mother (the child's MOTHER, her
    ''' encoded CID); with no birth record yet, the save inserts one.
    ''' </summary>
    <Fact>
    Public Sub NewbornFindsTheMotherAndItsSaveWritesTheBirthRecord()
        Person("993401", "0", "แม่")
        Person("993402", "0", "ลูก")
        Db.Run("UPDATE m_person SET MOTHER = @p0, BIRTH = @p1 WHERE PID = '993402'", ModEnCrypt.Encode("1100099340100"), Date.Today.AddDays(-3).ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
        Db.Run("DELETE FROM m_newborn WHERE PID = '993402'")
        Dim frm As Form = CType(Activator.CreateInstance(GetType(frmNewbornAdd)), Form)
        frm.Show()
        Ctl(Of TextBox)(frm, "txtPID").Text = "993402"
        Invoke(frm, "txtPID_KeyDown", Ctl(Of Control)(frm, "txtPID"), New KeyEventArgs(Keys.Enter))
        Assert.Equal("993401", Ctl(Of Control)(frm, "txtMPID").Text)
        For Each box In {({"txtGRAVIDA", "1"}), ({"txtGA", "39"}), ({"txtBPLACE", "3"}), ({"txtBTYPE", "1"}), ({"txtBDOCTOR", "1"}), ({"txtBIRTHNO", "1"}), ({"txtBWEIGHT", "3100"}), ({"txtASPHYXIA", "1"}), ({"txtVITK", "1"}), ({"txtTSH", "2"})}
            Ctl(Of Control)(frm, box(0)).Text = box(1)
        Next
        Invoke(frm, "txtTSHRESULT_Leave", frm, EventArgs.Empty)
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdLABORSAVE").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal("993401|3|3100", Db.Scalar("SELECT CONCAT_WS('|',MPID,BPLACE,BWEIGHT) FROM m_newborn WHERE PID = '993402'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub

    ''' <summary>The 43-file export (frmExport43) of the ticked files, with the records the named option picks; returns the zip.</summary>
    Private Shared Function Export43(ByVal pick As String, ByVal ParamArray files() As String) As String
        Db.Run("DELETE FROM m_provider WHERE PROVIDER = 'EXP19'")
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,CID,NAME,LNAME,STATUS_AF) VALUES (@p0,'EXP19','3100100000019','ผู้ส่ง','ข้อมูล','1')", vHcode)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "exp43_19_" & Date.Now.Ticks)
        Directory.CreateDirectory(dir)
        Dim saved As String = vPROVIDER_ID
        vPROVIDER_ID = "EXP19"
        Dim ex As New frmExport43
        ex.Show()
        Ctl(Of RadioButton)(ex, pick).Checked = True
        ex.TextBox1.Text = dir
        ex.cmdPrepare.PerformClick()
        For Each itm As ListViewItem In ex.ListView1.Items
            itm.Checked = files.Contains(itm.Text)
        Next
        ex.cmdSend.PerformClick()
        ex.Close()
        vPROVIDER_ID = saved
        Return Directory.GetFiles(dir, "*.zip", SearchOption.AllDirectories).Single()
    End Function

    ''' <summary>frmInput43Files: the import of a 43-file zip shows in the upload list dated today, in this Buddhist-era year.</summary>
    <Fact>
    Public Sub UploadListDatesTheImportInThisYear()
        Dim zip As String = Export43("optAll", "PROVIDER")
        Dim imp As New frmInput43Files
        imp.Show()
        imp.txtFilename.Text = zip
        imp.cmdImport.PerformClick()
        Dim row As ListViewItem = imp.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = Path.GetFileName(zip))
        Assert.Contains(" " & (Date.Today.Year + 543) & " ", row.SubItems(2).Text)
        imp.Close()
    End Sub

    ''' <summary>
    ''' frmExport43: the APPOINTMENT and LABFU files of the zip hold today's appointments and lab results on
    ''' file, whether every record (optAll) or only the new ones (optNew) are sent.
    ''' </summary>
    <Fact>
    Public Sub Export43ZipHoldsTheAppointmentsAndLabResults()
        Dim today As String = Date.Today.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        Person("993501", "0", "นัดตรวจ")
        Db.Run("DELETE FROM l_labprice WHERE LAB_CODE = 'T19'")
        Db.Run("INSERT INTO l_labprice (LAB_CODE,LABFU_CODE,LAB_DESC,SEND43,STATUS) VALUES ('T19','0531002','น้ำตาลในเลือด','1','1')")
        For Each pick As String In {"optAll", "optNew"}
            Db.Run("DELETE FROM m_appointment WHERE PID = '993501'")
            Db.Run("INSERT INTO m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,PROVIDER,D_UPDATE,STATUS_AF) VALUES (@p0,'993501','25690099350101','00100',@p1,'20270110','001','EXP19','20261201100000','1')", vHcode, today)
            Db.Run("DELETE FROM m_labfu WHERE PID = '993501'")
            Db.Run("INSERT INTO m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,STATUS_AF,LAB_CODE) VALUES (@p0,'993501','25690099350101',@p1,'0531002','98','20261201100000','1','T19')", vHcode, today)
            Dim zip As String = Export43(pick, "APPOINTMENT", "LABFU")
            Dim dir As String = Path.Combine(Path.GetDirectoryName(zip), "open")
            ClsUnzip.unzip.ExtractArchive(zip, dir)
            Dim lines = Function(file As String) System.IO.File.ReadAllLines(Directory.GetFiles(dir, file, SearchOption.AllDirectories).Single())
            Assert.Contains(vHcode & "|993501||25690099350101|" & today & "|00100|20270110|001||EXP19|20261201100000", lines("APPOINTMENT.txt"))
            Assert.Contains(vHcode & "|993501|25690099350101|" & today & "|0531002|98|20261201100000", lines("LABFU.txt"))
        Next
    End Sub

    ''' <summary>The main menu's groups are captioned in Thai, as every other caption of the program.</summary>
    <Fact>
    Public Sub MenuGroupsAreCaptionedInThai()
        Dim m As frmMain = Menu()
        For Each g As ToolStripMenuItem In m.MenuStrip1.Items
            Assert.True(g.Text.Any(Function(c) c >= "ก"c AndAlso c <= "๛"c), g.Text)
        Next
        m.Hide()
    End Sub
End Class
