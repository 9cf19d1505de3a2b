Imports System.Reflection

''' <summary>
''' The provider that frmPersonAdd's death and drug allergy tabs save, for a signed-in user linked to
''' no provider.
''' </summary>
Public Class PersonProviderJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>Types a value into each named box, then leaves the box whose Leave handler is named, as a user tabbing on does.</summary>
    Private Shared Sub Type(ByVal frm As Form, ByVal leave As String, ByVal ParamArray boxes()() As String)
        For Each box As String() In boxes
            CType(frm.GetType().GetProperty(box(0), Flags).GetValue(frm), Control).Text = box(1)
        Next
        frm.GetType().GetMethod(leave, Flags).Invoke(frm, {frm, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' frmPerson/frmHome → frmPersonAdd: the admin (no provider of its own) records a death and a drug
    ''' allergy under the provider the lists show, and both rows store that provider.
    ''' </summary>
    <Fact>
    Public Sub DeathAndAllergyStoreTheProviderTheScreenShows()
        Db.Ready()
        Assert.Equal("", vPROVIDER_ID)
        Db.Run("INSERT INTO m_provider (HOSPCODE,PROVIDER,CID,PRENAME,NAME,LNAME,STATUS) VALUES (@p0,'97300','3100000097300','003','สมศรี','ใจดี','1')", vHcode)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,CID,PRENAME,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF) VALUES (@p0,'973001','',@p1,'003',@p2,@p3,'1','19500301','1','9','1')",
               vHcode, ModEnCrypt.Encode("1100000097301"), ModEnCrypt.Encode("สมชาย"), ModEnCrypt.Encode("ทดสอบ"))
        Db.Run("INSERT INTO l_icd10 (CODE,DESC_ENG,DESC_THAI) VALUES ('I219','Acute myocardial infarction','กล้ามเนื้อหัวใจตาย')")
        Db.Run("INSERT INTO l_symptom (SYMPTOM_CODE,SYMPTOM_DESC) VALUES ('1','ผื่น')")
        pPID = "973001"
        Dim frm As New frmPersonAdd
        frm.Show()
        Application.DoEvents()
        pPID = ""
        Assert.Equal("97300", frm.cboPROVIDER.SelectedValue)
        Assert.Equal("97300", frm.cboProvider2.SelectedValue)

        frm.TabControl1.SelectedTab = frm.TabPage3
        Type(frm, "txtCDEATH_Leave", {"txtDDEATH", "05/03/2567"}, {"txtCDEATH_A", "I219"}, {"txtCDEATH", "I219"}, {"txtPREGDEATH", "4"}, {"txtPDEATH", "2"})
        Dialogs.Answering("OK")
        frm.cmdSaveDeath.PerformClick()
        Assert.Equal("97300", Db.Scalar("SELECT PROVIDER FROM m_death WHERE PID = '973001'"))

        frm.TabControl1.SelectedTab = frm.TabPage4
        Type(frm, "txtINFORMANT_Leave", {"txtDRUGALLERGY", "100000000000000000000001"}, {"txtDNAME", "PENICILLIN"}, {"txtTYPEDX", "1"}, {"txtALEVEL", "1"}, {"txtINFORMANT", "1"})
        frm.cmdAddDrug.PerformClick()
        Assert.Equal("97300", Db.Scalar("SELECT PROVIDER FROM m_drugallergy WHERE PID = '973001'"))
        Assert.Empty(Faults)
        frm.Close()
    End Sub
End Class
