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
End Class
