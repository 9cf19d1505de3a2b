Imports FenvaTro.Tests.DrugJobsTests

''' <summary>
''' Dialogs as their openers open them: the drug allergies of the person at the visit, and the lab
''' test list's edit button after a new test.
''' </summary>
Public Class DialogJobs2Tests

    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>
    ''' frmPI (opened from a visit with the person in pPID): "บันทึกการแพ้ยา" opens
    ''' frmDrugAllergyEdit, which lists the allergies already on file for that person.
    ''' </summary>
    <Fact>
    Public Sub AllergyEditListsThePersonsAllergiesWhenOpened()
        Dim pid As String = "E" & Unique().Substring(2)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,CID,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF) VALUES (@p0,@p1,@p1,@p2,@p3,@p3,'1','19800101','9','1')", vHcode, pid, ModEnCrypt.Encode("3100100000057"), ModEnCrypt.Encode("แพ้ยา"))
        Db.Run("INSERT INTO m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,INFORMANT,STATUS_AF) VALUES (@p0,@p1,'20240101','100000000000000000000009','เพนิซิลลิน','1','1','1','2')", vHcode, pid)
        pPID = pid
        Dim listed As String = ""
        OnDialog(Of frmDrugAllergyEdit)(Sub(d) listed = String.Join("|", d.ListView1.Items.Cast(Of ListViewItem)().Select(Function(x) x.SubItems(7).Text)))
        Dim pi As New frmPI
        pi.Show()
        Invoke(pi, "Button1_Click", EventArgs.Empty)
        pi.Close()
        pPID = ""

        Assert.Equal("เพนิซิลลิน", listed)
    End Sub

    ''' <summary>
    ''' frmLabPrice (menu): after a new test is added through "เพิ่มรายการ LAB แบบมาตรฐาน" (frmLABedit),
    ''' the edit button (Button8) asks for a test to be picked, as it does after an edit, rather than
    ''' opening the new one.
    ''' </summary>
    <Fact>
    Public Sub LabEditButtonAsksForAPickAfterANewTest()
        Dim f As New frmLabPrice
        f.Show()
        Dialogs.Answering("OK")
        OnDialog(Of frmLABedit)(
            Sub(d)
                d.txtPROCEDCODE.Text = "T99301"
                d.txtProcedDesc.Text = "ตรวจใหม่"
                d.txtLABPRICE.Text = "30.00"
                d.cmdSave.PerformClick()
            End Sub)
        f.Button6.PerformClick()
        Dialogs.Answering("OK")
        Dialogs.CloseForms.Add("frmLABedit")
        Try
            f.Button8.PerformClick()
        Finally
            Dialogs.CloseForms.Remove("frmLABedit")
        End Try
        f.Close()

        Assert.Equal("30.00", Db.Scalar("SELECT LABPRICE FROM l_labprice WHERE LAB_CODE = 'T99301'"))
        Assert.Equal({"กรุณาเลือกรายการที่ต้องการแก้ไขก่อน!!!"}, Dialogs.Shown.ToArray())
    End Sub

End Class
