Imports System.Reflection

''' <summary>
''' The person-registration screen (frmPersonAdd) as the callers open it: with the person in pPID,
''' or with pPID empty for a new person.
''' </summary>
Public Class PersonAddTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.GetType().GetProperty(name, Flags).GetValue(frm), T)
    End Function

    ''' <summary>A person on file, with the names and the mother's ID number encoded.</summary>
    Private Shared Sub Person(ByVal pid As String, ByVal cid As String, ByVal typeArea As String, Optional ByVal mother As String = "")
        Db.Run("DELETE FROM m_person WHERE PID = @p0 OR CID = @p1", pid, ModEnCrypt.Encode(cid))
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,MOTHER,DISCHARGE,STATUS_AF) VALUES (@p0,@p1,'',@p2,'003',@p3,@p4,'1','20150301',@p5,@p6,'9','1')",
               vHcode, pid, ModEnCrypt.Encode(cid), ModEnCrypt.Encode("สมศรี"), ModEnCrypt.Encode("ทดสอบ" & pid), typeArea, ModEnCrypt.Encode(mother))
    End Sub

    ''' <summary>The screen opened on a person on file, as the callers open it through pPID.</summary>
    Private Shared Function OpenPerson(ByVal pid As String, ByVal cid As String, ByVal typeArea As String) As frmPersonAdd
        Person(pid, cid, typeArea)
        pPID = pid
        Dim frm As New frmPersonAdd
        frm.Show()
        Application.DoEvents()
        pPID = ""
        Return frm
    End Function

    ''' <summary>
    ''' A person already on file opens with the stored, decoded names; a changed name is saved back
    ''' to that row (encoded) and no new row is made.
    ''' </summary>
    <Fact>
    Public Sub OpensThePersonInPPIDAndSavesTheChangedName()
        Db.Ready()
        Db.Run("DELETE FROM m_person WHERE PID = '990001'")
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF) VALUES (@p0,'990001','',@p1,'003',@p2,@p3,'1','19800115','9','1')",
               vHcode, ModEnCrypt.Encode("1100000099011"), ModEnCrypt.Encode("สมชาย"), ModEnCrypt.Encode("ทดลองเดิม"))

        pPID = "990001"
        Dim frm As New frmPersonAdd
        frm.Show()
        Application.DoEvents()
        Assert.Equal("990001", Ctl(Of TextBox)(frm, "txtPID").Text)
        Assert.Equal("1100000099011", Ctl(Of MaskedTextBox)(frm, "txtCID").Text)
        Assert.Equal("สมชาย", Ctl(Of TextBox)(frm, "txtName").Text)
        Assert.Equal("15/01/2523", Ctl(Of MaskedTextBox)(frm, "txtBirth").Text)

        Ctl(Of TextBox)(frm, "txtLName").Text = "ทดลองใหม่"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Application.DoEvents()

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(ModEnCrypt.Encode("ทดลองใหม่"), Db.Scalar("SELECT LNAME FROM m_person WHERE PID = '990001'"))
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099011")))
        frm.Close()
        pPID = ""
    End Sub

    ''' <summary>
    ''' With pPID empty the screen starts a new person: the ID number the caller typed (vCID) is
    ''' filled in, and saving makes a new row under the next PID with the names encoded.
    ''' </summary>
    <Fact>
    Public Sub RegistersANewPersonUnderTheNextPID()
        Db.Ready()
        Db.Run("DELETE FROM m_person WHERE CID = @p0", ModEnCrypt.Encode("1100000099022"))
        Dim nextPid As String = Db.Scalar("SELECT IFNULL(MAX(PID+0),0)+1 FROM m_person")

        pPID = ""
        vCID = "1100000099022"
        Dim frm As New frmPersonAdd
        frm.Show()
        Application.DoEvents()
        vCID = ""
        Assert.Equal("1100000099022", Ctl(Of MaskedTextBox)(frm, "txtCID").Text)

        Ctl(Of TextBox)(frm, "txtName").Text = "สมหญิง"
        Ctl(Of TextBox)(frm, "txtLName").Text = "ลงทะเบียนใหม่"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSave").PerformClick()
        Application.DoEvents()

        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        Assert.Equal(nextPid, Ctl(Of TextBox)(frm, "txtPID").Text)
        Assert.Equal(ModEnCrypt.Encode("สมหญิง"), Db.Scalar("SELECT NAME FROM m_person WHERE PID = @p0", nextPid))
        Assert.Equal(ModEnCrypt.Encode("1100000099022"), Db.Scalar("SELECT CID FROM m_person WHERE PID = @p0", nextPid))
        frm.Close()
        pPID = ""
    End Sub

    ''' <summary>
    ''' Button2 on the address tab cancels (STATUS_AF '8') the addresses of a person who has moved
    ''' into the area; while the person is still of type area 4 it refuses and keeps them.
    ''' </summary>
    <Fact>
    Public Sub CancelsTheAddressOfAPersonWhoMovedIntoTheArea()
        Db.Ready()
        Db.Run("DELETE FROM m_address WHERE PID = '990011'")
        Db.Run("INSERT INTO m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSENO,CHANGWAT,STATUS_AF) VALUES (@p0,'990011','1','12','10','2'),(@p0,'990011','2','34','10','2')", vHcode)
        Dim frm As frmPersonAdd = OpenPerson("990011", "1100000099111", "4")
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage6")
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "Button2").PerformClick()
        Assert.Contains("ไม่สามารถยกเลิกได้เนื่องจากเป็นคนนอกเขตรับผิดชอบ!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_address WHERE PID = '990011' AND STATUS_AF = '8'"))

        Ctl(Of Control)(frm, "txtTYPEAREA").Text = "1"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "Button2").PerformClick()
        Assert.Contains("ยกเลิกข้อมูลที่อยู่เรียบร้อยแล้ว!!!", Dialogs.Shown)
        Assert.Equal("2", Db.Scalar("SELECT COUNT(*) FROM m_address WHERE PID = '990011' AND STATUS_AF = '8'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Button4 on the drug allergy tab saves the remark under the list (one n_drugallergy_remark
    ''' row per person), and the tab shows it again when the person is opened later.
    ''' </summary>
    <Fact>
    Public Sub SavesTheDrugAllergyRemark()
        Db.Ready()
        Db.Run("DELETE FROM n_drugallergy_remark WHERE PID = '990012'")
        Dim frm As frmPersonAdd = OpenPerson("990012", "1100000099122", "1")
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage4")
        Ctl(Of TextBox)(frm, "txtRx_Remark").Text = "แพ้อาหารทะเล"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "Button4").PerformClick()
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
        frm.Close()

        frm = OpenPerson("990012", "1100000099122", "1")
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage4")
        Assert.Equal("แพ้อาหารทะเล", Ctl(Of TextBox)(frm, "txtRx_Remark").Text)
        Ctl(Of TextBox)(frm, "txtRx_Remark").Text = "แพ้ยาเพนนิซิลลิน"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "Button4").PerformClick()
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM n_drugallergy_remark WHERE PID = '990012'"))
        Assert.Equal("แพ้ยาเพนนิซิลลิน", Db.Scalar("SELECT RX_REMARK FROM n_drugallergy_remark WHERE PID = '990012'"))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Button9 on the children tab lists the people whose mother or father is this person, with
    ''' their count; a click on a child puts its ID number and name in the boxes above the list.
    ''' </summary>
    <Fact>
    Public Sub ListsTheChildrenOfThePerson()
        Db.Ready()
        Person("990014", "1100000099144", "1", "1100000099133")
        Dim frm As frmPersonAdd = OpenPerson("990013", "1100000099133", "1")
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage7")
        Ctl(Of Button)(frm, "Button9").PerformClick()
        Dim lv As ListView = Ctl(Of ListView)(frm, "ListView3")
        Assert.Equal(1, lv.Items.Count)
        Assert.Equal("จำนวน 1 คน", Ctl(Of Label)(frm, "Label93").Text)

        lv.Items(0).Selected = True
        GetType(Control).GetMethod("OnClick", Flags).Invoke(lv, New Object() {EventArgs.Empty})
        Assert.Equal("1100000099144", Ctl(Of MaskedTextBox)(frm, "txtCHILD").Text)
        Assert.Contains("ทดสอบ990014", Ctl(Of TextBox)(frm, "txtCHILD_NAME").Text)
        frm.Close()
    End Sub

    ''' <summary>
    ''' cmdPrintOPD hands the person's card (name, ID number and HN, birth date) to the report viewer.
    ''' </summary>
    <Fact>
    Public Sub PrintsTheOPDCardOfThePerson()
        Db.Ready()
        Dim frm As frmPersonAdd = OpenPerson("990015", "1100000099155", "1")
        ClsLicense.strForTest = "1"
        Try
            Ctl(Of Button)(frm, "cmdPrintOPD").PerformClick()
        Finally
            ClsLicense.strForTest = ""
        End Try
        Dim card As DataTable = CType(CObj(frm.GetType().GetField("CurrentReportDataSource", Flags).GetValue(frm)).Value, DataTable)
        Assert.Equal("สมศรี  ทดสอบ990015", card.Rows(0)("FIELD2"))
        Assert.Contains("1100000099155", card.Rows(0)("FIELD3").ToString)
        Assert.Equal("วันเกิด : 01/03/2558", card.Rows(0)("FIELD4"))
        frm.Close()
    End Sub
    ''' <summary>The death save refuses a U or Z code as a cause after the first, and writes nothing.</summary>
    <Fact>
    Public Sub DeathSaveRefusesAUCodeAsALaterCause()
        Db.Ready()
        Dim frm As frmPersonAdd = OpenPerson("990071", "1100000099071", "1")
        Ctl(Of TabControl)(frm, "TabControl1").SelectedTab = Ctl(Of TabPage)(frm, "TabPage3")
        Ctl(Of TextBox)(frm, "txtCDEATH_C").Text = "U071"
        Dialogs.Answering("OK")
        Ctl(Of Button)(frm, "cmdSaveDeath").PerformClick()
        Assert.Contains("รหัสนี้ไม่สามารถให้ได้!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM m_death WHERE PID = '990071'"))
        frm.Close()
    End Sub
End Class
