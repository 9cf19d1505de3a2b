Imports System.Reflection

''' <summary>
''' Jobs of the registry (homes, people) and service (visits, queue, appointments, providers)
''' screens, driven through the screens' own code as the main menu opens them.
''' </summary>
Public Class RegistryJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ' An exception in a screen's event handler reaches Application.ThreadException, not the test.
    Private Shared ReadOnly Faults As New List(Of String)
    Private Shared Hooked As Boolean

    Public Sub New()
        Db.Ready()
        If Not Hooked Then AddHandler Application.ThreadException, Sub(s, e) Faults.Add(e.Exception.ToString())
        Hooked = True
        Faults.Clear()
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

    ''' <summary>Lets the screen's timers and queued events run for a while, as the idle program does.</summary>
    Private Shared Sub Idle(Optional ByVal ms As Integer = 800)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Sub Area()
        Db.Run("DELETE FROM l_area WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '01' AND VILLAGE = '07'")
        Db.Run("INSERT INTO l_area (VILLAGE,TAMBOL_ID,AMPHUR_ID,PROVINCE_ID,STATUS_AF,VILLANAME) VALUES ('07','01','01','10','1','บ้านทดลอง')")
        Db.Run("DELETE FROM l_cat WHERE PROVINCE_ID = '10' AND AMPHUR_ID = '01' AND TAMBOL_ID = '01'")
        Db.Run("INSERT INTO l_cat (TAMBOL_ID,TAMBOL_NAME,PROVINCE_ID,AMPHUR_ID,PROVINCE_NAME,AMPHUR_NAME) VALUES ('01','ทดลอง','10','01','กรุงเทพมหานคร','พระนคร')")
        If Db.Scalar("SELECT COUNT(*) FROM l_housetype WHERE STATUS = '1'") = "0" Then
            Db.Run("INSERT INTO l_housetype (HTYPE_CODE,HTYPE_DESC,STATUS) VALUES ('1','บ้านเดี่ยว','1')")
        End If
    End Sub

    ''' <summary>
    ''' frmHome: a new house (cmdAddHome, then cmdAdd) is stored in m_home under the next HID with
    ''' the typed number and the village codes padded to two digits.
    ''' </summary>
    <Fact>
    Public Sub HomeAddsANewHouse()
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = '77/1'")
        Dim nextHid As String = Db.Scalar("SELECT IFNULL(MAX(HID+0),0)+1 FROM m_home")
        Dim frm As Form = Open("frmHome")
        Idle()
        Assert.Empty(Faults)
        Ctl(Of Button)(frm, "cmdAddHome").PerformClick()
        Ctl(Of MaskedTextBox)(frm, "txtHOUSETYPE").Text = "1"
        Ctl(Of TextBox)(frm, "txtHOUSE").Text = "77/1"
        Ctl(Of MaskedTextBox)(frm, "txtVILLAGE").Text = "7"
        Ctl(Of MaskedTextBox)(frm, "txtTAMBON").Text = "01"
        Ctl(Of MaskedTextBox)(frm, "txtAMPUR").Text = "01"
        Ctl(Of MaskedTextBox)(frm, "txtCHANGWAT").Text = "10"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdAdd").PerformClick()
        Idle(300)

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(nextHid, Db.Scalar("SELECT HID FROM m_home WHERE HOUSE = '77/1'"))
        Assert.Equal("07|01|01|10|1", Db.Scalar("SELECT CONCAT_WS('|',VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS) FROM m_home WHERE HOUSE = '77/1'"))
        frm.Close()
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

    ''' <summary>
    ''' frmHome: with a house chosen from the search list, cmdAddPerson opens the person form; the
    ''' person saved there belongs to that house (m_person.HID) and shows in the house's list.
    ''' </summary>
    <Fact>
    Public Sub HomeAddsAPersonToTheChosenHouse()
        Area()
        Db.Run("DELETE FROM m_home WHERE HOUSE = '77/2'")
        Dim hid As String = Db.Scalar("SELECT IFNULL(MAX(HID+0),0)+1 FROM m_home")
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,'77/2','07','01','01','10','1','1','20240115093000')", vHcode, hid)
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099033"))
        Dim frm As Form = Open("frmHome")
        Idle()
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = "77/2"
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        Ctl(Of ListView)(frm, "ListView1").Items(0).Selected = True
        Idle(300)
        Assert.Equal(hid, hHID)
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage4")

        Dim person As Form = Nothing
        WhenOpen("frmPersonAdd",
                 Sub(dlg)
                     person = dlg
                     Ctl(Of MaskedTextBox)(dlg, "txtCID").Text = "1100000099033"
                     Ctl(Of TextBox)(dlg, "txtName").Text = "มานี"
                     Ctl(Of TextBox)(dlg, "txtLName").Text = "ในบ้าน"
                     Dialogs.Answering("OK")
                     Ctl(Of Button)(dlg, "cmdSave").PerformClick()
                     dlg.Close()
                 End Sub)
        Ctl(Of Button)(frm, "cmdAddPerson").PerformClick()
        person.Dispose()

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(hid, Db.Scalar("SELECT HID FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099033")))
        Assert.Equal(1, Ctl(Of ListView)(frm, "ListView2").Items.Count)
        Assert.Empty(Faults)
        frm.Close()
    End Sub
End Class
