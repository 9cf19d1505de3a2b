Imports System.Reflection
Imports FenvaTro.Tests.RegistryJobsTests

''' <summary>
''' frmPersonAdd's drug allergy tab as its openers show it: a drug found with the tab's search
''' (frmDrugSearch) fills the tab and is saved to m_drugallergy.
''' </summary>
Public Class PersonAllergySearchJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Const Code As String = "101110000001010121181138"

    Public Sub New()
        Db.Ready()
        ' The drug list and the area are empty on a fresh install; each test adds them again.
        Db.Run("DELETE FROM l_drugs WHERE STD_CODE = @p0", Code)
        Db.Run("INSERT INTO l_drugs (STD_CODE,DRUGNAME,TRADENAME,GRPCODE) VALUES (@p0,'Penicillin V','Penvee','dr01')", Code)
        Area()
        ' l_symptom is no list the install loads, and the tab's clearing after a save picks its first row.
        Db.Run("INSERT INTO l_symptom (SYMPTOM_CODE,SYMPTOM_DESC) SELECT '1','rash' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_symptom)")
    End Sub

    ''' <summary>A house with one resident, found by its number in the opener's list (frmPerson and frmHome alike).</summary>
    Private Shared Sub OpenHouse(ByVal frm As Form, ByVal house As String, ByVal pid As String)
        Dim hid As String = "10" & pid
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,@p2,'03','01','01','10','1','1','20240115093000')", vHcode, hid, house)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,PRENAME,NAME,LNAME,SEX,FSTATUS,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF,D_UPDATE) VALUES (@p0,@p1,@p2,@p1,@p3,'003',@p4,@p4,'1','1','19800115','1','9','1','20240101120000')",
               vHcode, pid, hid, ModEnCrypt.Encode("110000000" & pid), ModEnCrypt.Encode("แพ้ยา"))
        frm.Show()
        Application.DoEvents()
        Ctl(Of TextBox)(frm, "txtHouseSearch").Text = house
        Ctl(Of Button)(frm, "cmdSearch1").PerformClick()
        Ctl(Of ListView)(frm, "ListView1").Items(0).Selected = True
        Application.DoEvents()
        ' The residents' list is on the opener's people tab, which the user opens.
        Dim people As ListView = Ctl(Of ListView)(frm, "ListView2")
        Dim tab As TabPage = TryCast(people.Parent, TabPage)
        If tab IsNot Nothing Then CType(tab.Parent, TabControl).SelectedTab = tab
        people.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' Double-clicks the resident; in frmPersonAdd the user fills the allergy tab, finds the drug with
    ''' "ค้นหา", clicks it in frmDrugSearch and saves: the tab shows the drug's code and name, and they are saved.
    ''' </summary>
    Private Shared Sub FoundDrugIsSaved(ByVal opener As Form, ByVal house As String, ByVal pid As String)
        OpenHouse(opener, house, pid)
        Dim shown As String = Nothing
        WhenOpen("frmPersonAdd",
                 Sub(dlg)
                     Ctl(Of TabControl)(dlg, "TabControl1").SelectedTab = Ctl(Of TabPage)(dlg, "TabPage4")
                     Ctl(Of MaskedTextBox)(dlg, "txtDATERECORD").Text = "15/03/2567"
                     Ctl(Of MaskedTextBox)(dlg, "txtTYPEDX").Text = "1"
                     Ctl(Of MaskedTextBox)(dlg, "txtALEVEL").Text = "1"
                     Ctl(Of MaskedTextBox)(dlg, "txtINFORMANT").Text = "1"
                     Ctl(Of MaskedTextBox)(dlg, "txtINFORMHOSP").Text = "10999"
                     WhenOpen("frmDrugSearch",
                              Sub(search)
                                  Ctl(Of TextBox)(search, "txtSearch").Text = "Penicillin"
                                  Ctl(Of Button)(search, "cmdSearch").PerformClick()
                                  Dim list As ListView = Ctl(Of ListView)(search, "ListView1")
                                  list.Items(0).Selected = True
                                  search.GetType().GetMethod("ListView1_Click", Flags).Invoke(search, {list, EventArgs.Empty})
                                  ' A pick that doesn't close the dialog leaves it to the user's own close.
                                  If search.Visible Then search.Close()
                              End Sub)
                     Ctl(Of Button)(dlg, "cmdSearchDrugs").PerformClick()
                     shown = Ctl(Of MaskedTextBox)(dlg, "txtDRUGALLERGY").Text & "|" & Ctl(Of TextBox)(dlg, "txtDNAME").Text
                     Dialogs.Answering("OK")
                     Ctl(Of Button)(dlg, "cmdAddDrug").PerformClick()
                     dlg.Close()
                 End Sub)
        opener.GetType().GetMethod("ListView2_DoubleClick", Flags).Invoke(opener, {opener, EventArgs.Empty})
        opener.Close()
        Assert.Equal(Code & "|Penicillin V", shown)
        Assert.Equal(Code & "|Penicillin V", Db.Scalar("SELECT CONCAT(DRUGALLERGY,'|',DNAME) FROM m_drugallergy WHERE PID = @p0 AND STATUS_AF = '2'", pid))
        Assert.Empty(Faults)
    End Sub

    ''' <summary>frmPerson (SearchForm "1" while frmPersonAdd is open from it): the found drug fills the tab and is saved.</summary>
    <Fact>
    Public Sub DrugFoundFromPersonIsSaved()
        FoundDrugIsSaved(New frmPerson, "31/1", "3101")
    End Sub

    ''' <summary>frmHome's people tab: the found drug fills the tab and is saved.</summary>
    <Fact>
    Public Sub DrugFoundFromHomeIsSaved()
        FoundDrugIsSaved(New frmHome, "31/2", "3102")
    End Sub
End Class
