Imports System.Reflection
' The drug screens' test helpers (Unique, OnDialog, Invoke, WaitFor).
Imports FenvaTro.Tests.DrugJobsTests

''' <summary>
''' The receipt of drugs into the inner store (frmDrugInput) and the jobs that read it: its
''' confirmation, a withdrawal from one of its lots and the report of what is left.
''' </summary>
Public Class DrugInputJobsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Db.Ready()
        Db.Run("INSERT INTO l_unit (UNIT_CODE,UNIT_DESC) SELECT '001','เม็ด' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_unit WHERE UNIT_CODE = '001')")
        Db.Run("INSERT INTO l_unit (UNIT_CODE,UNIT_DESC) SELECT '002','กล่อง' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_unit WHERE UNIT_CODE = '002')")
        Db.Run("INSERT INTO d_drug_store (STORE_NAME,STATUS_AF) SELECT 'คลังยาใน','1' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM d_drug_store)")
    End Sub

    ''' <summary>The user types a drug's name, picks it, and enters its lot: packs of 10 tablets at 100.00 a box.</summary>
    Private Shared Sub EnterLot(ByVal f As frmDrugInput, ByVal name As String, ByVal lot As String, ByVal packs As String)
        f.txtDNAME.Text = name
        Invoke(f, "txtDNAME_KeyDown", New KeyEventArgs(Keys.End))
        f.ListView8.Items(0).Selected = True
        Invoke(f, "Listview8_Click", EventArgs.Empty)
        f.txtLOT_NO.Text = lot
        f.txtDATE_EXPIRED.Text = DateTime.Now.AddYears(3).ToString("dd/MM/yyyy")
        f.txtAMOUNT.Text = packs
        f.cboUNIT1.SelectedValue = "002"
        f.txtCOST.Text = "100"
        f.txtAMOUNT_UNIT.Text = "10"
        f.cboUNIT2.SelectedValue = "001"
        f.txtUNIT_COST.Text = "10.00"
    End Sub

    ''' <summary>
    ''' frmDrugInput (menu): a clerk receives two drugs, 10 and 5 boxes, on document INV-code; the
    ''' receipt is found again by its number, its sender and one lot are corrected (12 boxes), a lot
    ''' added by mistake is deleted, and it is printed. Another user confirms it in frmDrugInConfirm,
    ''' frmDrugWithdraw issues 4 boxes of the first lot, and frmRptDrugIn reports 8 and 5 boxes left.
    ''' </summary>
    <Fact>
    Public Sub ReceiptIsSavedFoundEditedPrintedAndReadByTheStock()
        Dim code As String = Unique()
        Dim a As String = "ยารับ" & code & "ก", b As String = "ยารับ" & code & "ข"
        For Each d As String In {a, b}
            Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,DRUGCOST,DRUGPRICE,STATUS) VALUES ('20240101120000','admin','03',@p0,@p0,'001','10.00','20.00','1')", d)
        Next
        vUSERID = "clerk"
        Dim f As New frmDrugInput
        f.Show()
        Dim store As Object = f.cboCUP.SelectedValue
        f.txtRegNo.Text = "INV-" & code
        f.txtTYPE_IN.Text = "1"
        f.txtFROM.Text = "CUP"
        f.cmdAdd.PerformClick()
        EnterLot(f, a, "LA" & code, "10")
        f.cmdAdd2.PerformClick()
        EnterLot(f, b, "LB" & code, "5")
        f.cmdAdd2.PerformClick()
        Dim regis As String = f.lblRegNO.Text
        f.Close()

        Assert.NotNull(store)
        Assert.Equal(DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture), Db.Scalar("SELECT DATE_IN FROM d_input_no WHERE REGIS_NO = @p0", regis))
        Assert.Equal(CStr(store), Db.Scalar("SELECT STORE_TYPE FROM d_input_no WHERE REGIS_NO = @p0", regis))
        Assert.Equal("2", Db.Scalar("SELECT COUNT(*) FROM d_drug_in WHERE REGIS_NO = @p0 AND WITHDRAWAL = 0 AND PAPER_NO = @p1 AND AMOUNT_ALL = AMOUNT * 10", regis, "INV-" & code))
        Assert.Equal(DateTime.Now.AddYears(3).ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture), Db.Scalar("SELECT DATE_EXPIRED FROM d_drug_in WHERE LOT_NO = @p0", "LA" & code))

        ' Found again by its number, corrected and printed.
        f = New frmDrugInput
        f.Show()
        OnDialog(Of frmSearchWithdrawNo)(
            Sub(d)
                WaitFor(Function() d.ListView1.Items.Count > 0)
                d.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = regis).Selected = True
                Invoke(d, "ListView1_Click", EventArgs.Empty)
            End Sub)
        f.cmdSerachRegNo.PerformClick()
        Assert.Equal("INV-" & code, f.txtRegNo.Text)
        Assert.Equal(2, f.ListView1.Items.Count)
        f.txtFROM.Text = "CUP Hospital"
        f.cmdEdit.PerformClick()
        f.ListView1.Items(0).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.txtAMOUNT.Text = "12"
        f.cmdSave.PerformClick()
        EnterLot(f, b, "LC" & code, "1")
        f.cmdAdd2.PerformClick()
        f.ListView1.Items(2).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.cmdDel.PerformClick()
        Dim rows As DataTable = Nothing
        OnDialog(Of frmReportView)(Sub(v) rows = CType(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable))
        f.cmdPrint.PerformClick()
        f.Close()

        Assert.Equal("CUP Hospital", Db.Scalar("SELECT RECEIVE_FROM FROM d_input_no WHERE REGIS_NO = @p0", regis))
        Assert.Equal("12", Db.Scalar("SELECT AMOUNT FROM d_drug_in WHERE LOT_NO = @p0", "LA" & code))
        Assert.Equal("2", Db.Scalar("SELECT COUNT(*) FROM d_drug_in WHERE REGIS_NO = @p0", regis))
        Assert.Equal({a, b}, rows.Rows.Cast(Of DataRow).Select(Function(x) CStr(x("FIELD5"))).ToArray())
        Assert.Equal("12 กล่อง", rows.Rows(0)("FIELD7"))

        ' Confirmed by another user, partly withdrawn, and reported.
        vUSERID = "admin"
        Dim c As New frmDrugInConfirm
        c.Show()
        WaitFor(Function() c.ListView2.Items.Count > 0)
        c.ListView2.Items.Cast(Of ListViewItem).First(Function(x) x.Text = regis).Selected = True
        Invoke(c, "ListView2_Click", EventArgs.Empty)
        c.Button1.PerformClick()
        c.Close()
        Dim w As New frmDrugWithdraw
        w.Show()
        w.txtTYPE_OUT.Text = "1"
        w.txtPROVIDER.Text = "admin"
        w.cmdAdd.PerformClick()
        w.txtDNAME.Text = a
        Invoke(w, "txtDNAME_KeyDown", New KeyEventArgs(Keys.End))
        w.ListView8.Items(0).Selected = True
        Invoke(w, "Listview8_Click", EventArgs.Empty)
        w.txtWITHDRAW.Text = "4"
        Invoke(w, "txtWITHDRAW_Leave", EventArgs.Empty)
        w.cmdAdd2.PerformClick()
        w.Close()
        Dim r As New frmRptDrugIn
        r.Show()
        r.RadioButton1.PerformClick()
        Dim left As Func(Of String, String) = Function(lot) r.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(2).Text = lot).SubItems(4).Text
        Dim leftA As String = left("LA" & code), leftB As String = left("LB" & code)
        r.Close()

        Assert.Equal("admin", Db.Scalar("SELECT STAFF FROM d_input_no WHERE REGIS_NO = @p0", regis))
        Assert.Equal("8", leftA)
        Assert.Equal("5", leftB)
    End Sub

    ''' <summary>Clicks a control that has no PerformClick (a picture), as the user's click does.</summary>
    Private Shared Sub ClickOn(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Flags).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>frmDrugOnlineDIDSTD: the search button beside the box lists the unit's drugs whose name holds the text.</summary>
    <Fact>
    Public Sub DrugCodeSearchButtonListsTheMatchingDrugs()
        Dim name As String = "ยาค้นรหัส" & Unique()
        Db.Run("INSERT INTO my_drug_item (DIDSTD,DNAME) VALUES ('200000000000000000000001',@p0)", name)
        Dim f As New frmDrugOnlineDIDSTD
        f.Show()
        f.txtSearch.Text = name
        f.cmdSearch.PerformClick()
        Dim found As Integer = f.ListView2.Items.Count
        f.Close()

        Assert.Equal(1, found)
    End Sub

    ''' <summary>frmMotherAndChild: a stage's picture opens that stage's screen, as the button under it does.</summary>
    <Fact>
    Public Sub MotherAndChildPictureOpensItsStage()
        Dim pid As String = "M" & Unique().Substring(2)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,CID,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF) VALUES ('10999',@p0,@p0,@p1,@p2,@p2,'2','19900101','9','1')", pid, ModEnCrypt.Encode("3100100000022"), ModEnCrypt.Encode("แม่"))
        Db.Run("INSERT INTO m_prenatal (HOSPCODE,PID,GRAVIDA,STATUS_AF) VALUES ('10999',@p0,'1','1')", pid)
        Dim opened As Boolean = False
        OnDialog(Of frmPrenatalEdit)(Sub(d) opened = True)
        Dim f As New frmMotherAndChild
        f.Show()
        f.opt1.PerformClick()
        f.ListView1.Items.Cast(Of ListViewItem)().Single(Function(x) x.SubItems(1).Text = pid).Selected = True
        ClickOn(f.picPrenatal)
        f.Close()

        Assert.True(opened)
    End Sub

    ''' <summary>frmDrugSelect: "จ่ายยา" hands back the drug selected in the list, as a double-click does.</summary>
    <Fact>
    Public Sub DrugPickerButtonHandsBackTheSelectedDrug()
        Dim code As String = "Q" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาเลือก" & code)
        Db.Run("INSERT INTO d_drug_amount (DRUG_ID,AMOUNT,UNIT,DRUG_PRICE,DRUG_COST) VALUES (@p0,'5','001','2.00','1.00')", code)
        dDIDSTD = ""
        Dim f As New frmDrugSelect
        f.Show()
        f.ListView1.Items.Cast(Of ListViewItem)().Single(Function(x) x.SubItems(5).Text = code).Selected = True
        f.cmdRxHx.PerformClick()

        Assert.Equal(code, dDIDSTD)
        Assert.True(f.IsDisposed)
    End Sub

    ''' <summary>frmDrugConfig: "กำหนดวิธีใช้ยา" opens the dosage instructions of the drug picked in the list.</summary>
    <Fact>
    Public Sub DrugUsageButtonOpensThePickedDrugsDoses()
        Dim code As String = "G" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาวิธีใช้" & code)
        Dim shown As String = Nothing
        OnDialog(Of frmDrugDose)(Sub(d) shown = d.txtDIDSTD.Text)
        Dim f As New frmDrugConfig
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem)().Any(Function(x) x.SubItems(2).Text = code))
        f.ListView1.Items.Cast(Of ListViewItem)().First(Function(x) x.SubItems(2).Text = code).Selected = True
        f.cmdUSED.PerformClick()
        f.Close()

        Assert.Equal(code, shown)
    End Sub

    ''' <summary>frmNcdScreenPPEdit: the search beside the screening place puts the unit picked in frmHospSearch there.</summary>
    <Fact>
    Public Sub ScreeningPlaceIsPickedFromTheUnits()
        Db.Run("INSERT INTO l_hospitals (HOSPCODE,HOSPNAME) SELECT '99921','รพ.สต.ทดสอบ' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_hospitals WHERE HOSPCODE = '99921')")
        OnDialog(Of frmHospSearch)(
            Sub(d)
                d.txtSearch.Text = "99921"
                d.ListView1.Items(0).Selected = True
                Invoke(d, "ListView1_DoubleClick", EventArgs.Empty)
            End Sub)
        Dim f As New frmNcdScreenPPEdit
        f.Show()
        f.cmdHospDeath.PerformClick()
        Dim place As String = f.txtSCREENPLACE.Text, name As String = f.lblSCREENPLACE.Text
        f.Close()

        Assert.Equal("99921", place)
        Assert.Equal("รพ.สต.ทดสอบ", name)
    End Sub

    ''' <summary>frmDrugAllergyEdit: an allergy is recorded, picked in the list and deleted (marked STATUS_AF 8).</summary>
    <Fact>
    Public Sub AllergyPickedInTheEditScreenIsDeleted()
        Dim pid As String = "A" & Unique().Substring(2)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,CID,NAME,LNAME,SEX,BIRTH,DISCHARGE,STATUS_AF) VALUES (@p0,@p1,@p1,@p2,@p3,@p3,'1','19800101','9','1')", vHcode, pid, ModEnCrypt.Encode("3100100000031"), ModEnCrypt.Encode("แพ้ยา"))
        Db.Run("INSERT INTO l_hospitals (HOSPCODE,HOSPNAME) SELECT '99921','รพ.สต.ทดสอบ' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_hospitals WHERE HOSPCODE = '99921')")
        For Each lookup In {({"l_typedx", "TYPEDX", "certain"}), ({"l_alevel", "ALEVEL", "mild"}), ({"l_symptom", "SYMPTOM", "rash"})}
            Db.Run("INSERT INTO " & lookup(0) & " (" & lookup(1) & "_CODE," & lookup(1) & "_DESC) SELECT '1',@p0 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM " & lookup(0) & ")", lookup(2))
        Next
        pPID = pid
        Dim f As New frmDrugAllergyEdit
        f.Show()
        f.txtDRUGALLERGY.Text = "100000000000000000000009"
        f.txtDNAME.Text = "เพนิซิลลิน"
        f.txtTYPEDX.Text = "1"
        f.txtALEVEL.Text = "1"
        f.txtINFORMANT.Text = "1"
        f.txtINFORMHOSP.Text = "99921"
        Invoke(f, "txtINFORMHOSP_Leave", EventArgs.Empty)
        f.cmdAddDrug.PerformClick()
        f.ListView1.Items(0).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.cmdDelDrug.PerformClick()
        f.Close()

        Assert.Equal("8", Db.Scalar("SELECT STATUS_AF FROM m_drugallergy WHERE PID = @p0", pid))
    End Sub

    ''' <summary>frmMedicalEquip (menu): "พิมพ์รายการ" hands the listed supplies with their codes to the viewer.</summary>
    <Fact>
    Public Sub MedicalSupplyListIsPrinted()
        Dim code As String = "02" & Unique().Substring(4)
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','02',@p0,@p1,'001','1')", code, "สำลี" & code)
        Dim rows As DataTable = Nothing
        OnDialog(Of frmReportView)(Sub(v) rows = CType(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable))
        Dim f As New frmMedicalEquip
        f.Show()
        WaitFor(Function() f.ListView1.Items.Count > 0)
        f.cmdPrint.PerformClick()
        f.Close()

        Assert.Equal("สำลี" & code, rows.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("DIDSTD")) = code)("DNAME"))
    End Sub

    ''' <summary>frmNcdRiskRegisterData: "ค้นหาจากที่อยู่" finds the person picked by house in frmSearchPersonFromHome.</summary>
    <Fact>
    Public Sub NcdRiskPersonIsFoundByHouse()
        Dim pid As String = "N" & Unique().Substring(3)
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF) VALUES (@p0,@p1,@p2,'01','01','01','10','1','1')", vHcode, "H" & pid, "9/" & pid)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,NAME,LNAME,SEX,BIRTH,TYPEAREA,DISCHARGE,STATUS_AF) VALUES (@p0,@p1,@p2,@p1,@p3,@p4,@p4,'2','19700101','1','9','1')", vHcode, pid, "H" & pid, ModEnCrypt.Encode("3100100000049"), ModEnCrypt.Encode("บ้าน"))
        OnDialog(Of frmSearchPersonFromHome)(
            Sub(d)
                d.txtHouseSearch.Text = "9/" & pid
                d.cmdSearch1.PerformClick()
                d.ListView1.Items(0).Selected = True
                Invoke(d, "ListView1_Click", EventArgs.Empty)
                d.ListView2.Items(0).Selected = True
                Invoke(d, "ListView2_Click", EventArgs.Empty)
            End Sub)
        Dialogs.Answering("No")
        Dim f As New frmNcdRiskRegisterData
        f.Show()
        f.cmdSearhFromHome.PerformClick()
        Dim found As String = f.txtPID.Text
        f.Close()

        Assert.Equal(pid, found)
    End Sub

    ''' <summary>frmRptMosquito2: the GIS button opens the survey's map (frmRptMosquitoGIS), as on frmRptMosquito.</summary>
    <Fact>
    Public Sub MosquitoSurveyMapOpens()
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON,AMPUR,CHANGWAT,STATUS,STATUS_AF) VALUES (@p0,@p1,'1','01','01','01','10','1','1')", vHcode, "L" & Unique())
        Dim opened As Boolean = False
        OnDialog(Of frmRptMosquitoGIS)(Sub(d) opened = True)
        Dim f As New frmRptMosquito2
        f.Show()
        f.cmdProcess.PerformClick()
        f.cmdGIS.PerformClick()
        f.Close()

        Assert.True(opened)
    End Sub

    ''' <summary>frmPersonIllness on a referred-in visit: the edit button beside the referral opens its details (frmRerferIn).</summary>
    <Fact>
    Public Sub ReferralOfTheVisitOpensForEditing()
        Dim opened As Boolean = False
        OnDialog(Of frmRerferIn)(Sub(d) opened = True)
        ' Opened from the menu (no queue entry, no person), the screen first offers its person search: closed here.
        qSEQ = ""
        OnDialog(Of frmSearchPerson)(Sub(d) d.Close())
        Dim f As New frmPersonIllness
        f.Show()
        Invoke(f, "editRefer_Click", EventArgs.Empty)
        f.Close()

        Assert.True(opened)
    End Sub

End Class
