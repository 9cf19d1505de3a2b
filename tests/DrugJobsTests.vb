Imports System.Reflection

''' <summary>
''' Jobs of the drug and supply stock screens and of the accounts and bills screens, with the dialogs
''' they open: drug, supply, lab and procedure prices; receipts into the inner store and their
''' corrections; withdrawals to the dispensary and dispensing; stock reports; the cash book, bank
''' income, borrowing and the daily cash report; a visit's receipt with its amount in words.
''' </summary>
Public Class DrugJobsTests
    Implements IDisposable
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    ' The unit's stock setting as the sign-in left it; tests that choose one put it back.
    Private ReadOnly SignedInDrugStore As String

    Public Sub New()
        Db.Ready()
        SignedInDrugStore = dDrugStore
        ' Lookups that the unit's lookup update would load: a unit and the drug charge category.
        Db.Run("INSERT INTO l_unit (UNIT_CODE,UNIT_DESC) SELECT '001','เม็ด' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_unit WHERE UNIT_CODE = '001')")
        Db.Run("INSERT INTO l_chargeitem (CHARGEITEM_CODE,CHARGEITEM_DESC) SELECT '03','ค่ายาและเวชภัณฑ์' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_chargeitem WHERE CHARGEITEM_CODE = '03')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dDrugStore = SignedInDrugStore
    End Sub

    Friend Shared Function Unique() As String
        Return (DateTime.Now.Ticks Mod 10000000000L).ToString("0000000000")
    End Function

    ''' <summary>Runs a user's work on the modal dialog of type T once it shows.</summary>
    Friend Shared Sub OnDialog(Of T As Form)(ByVal work As Action(Of T))
        Dim picker As New Timer With {.Interval = 100}
        AddHandler picker.Tick,
            Sub()
                Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                If dlg Is Nothing OrElse Not dlg.Modal Then Return
                picker.Stop()
                Try
                    work(dlg)
                Finally
                    If Not dlg.IsDisposed Then dlg.Close()
                End Try
            End Sub
        picker.Start()
    End Sub

    Friend Shared Sub Invoke(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Flags).Invoke(target, New Object() {target, e})
    End Sub

    Friend Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        While Not done() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>A drug item in l_drugprice and a confirmed receipt of one lot of it into the inner store.</summary>
    Private Shared Sub DrugInStore(ByVal code As String, ByVal name As String, ByVal regis As String, ByVal amount As Integer, ByVal staff As String)
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,UNIT_PACKING,DRUGCOST,DRUGPRICE,STATUS,AMOUNT_DEFAULT) VALUES ('20240101120000','admin','03',@p0,@p1,'001','10x10','1.00','2.00','1','1')", code, name)
        Db.Run("INSERT INTO d_input_no (REGIS_NO,DATE_IN,USER_REC,STORE_TYPE,STAFF) VALUES (@p0,'20200101','clerk','1',@p1)", regis, staff)
        Db.Run("INSERT INTO d_drug_in (DRUG_ID,REGIS_NO,AMOUNT,UNIT,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,COST,UNIT_COST,UNIT_PRICE,LOT_NO,DATE_EXPIRED,WITHDRAWAL,STORE_TYPE,STAFF) " &
               "VALUES (@p0,@p1,@p2,'001','10',@p3,'002','100.00','1.00','2.00',@p4,'20991231','0','1',@p5)", code, regis, amount, amount * 10, "L" & regis, staff)
    End Sub

    ''' <summary>
    ''' frmDrugConfig (menu) → Add opens frmDrugConfig2; the user types the category, name, code, unit,
    ''' cost and price and saves: the item stands in l_drugprice with its price.
    ''' </summary>
    <Fact>
    Public Sub NewDrugItemIsSavedWithItsPrice()
        Dim code As String = "T" & Unique()
        dDrugStore = "0" ' the unit keeps no stock of its own (l_confighcode.DRUG_STORE)
        Dim unit As String = "001"
        OnDialog(Of frmDrugConfig2)(
            Sub(d)
                d.txtCHARGEITEM.Text = "03"
                d.txtDNAME.Text = "ยาทดสอบ " & code
                d.lblDIDSTD.Text = code
                d.txtUNIT.Text = unit
                d.txtUNIT_PACKING.Text = "10x10"
                d.txtAMOUNT_WARNING.Text = "1.25"
                d.txtWARNING_ALL.Text = "2.50"
                d.cmdSave.PerformClick()
            End Sub)
        Dim f As New frmDrugConfig
        f.Show()
        f.cmdAdd.PerformClick()
        f.Close()

        Assert.Equal("2.50", Db.Scalar("SELECT DRUGPRICE FROM l_drugprice WHERE DIDSTD = @p0", code))
        Assert.Equal("1.25", Db.Scalar("SELECT DRUGCOST FROM l_drugprice WHERE DIDSTD = @p0", code))
        Assert.Contains("บันทึกข้อมูลเรียบร้อยแล้ว", Dialogs.Shown)
    End Sub

    ''' <summary>
    ''' In a unit that keeps its own stock (dDrugStore "1"), the two boxes of a new item are its warning
    ''' levels for the outer store and in all, not its cost and price.
    ''' </summary>
    <Fact>
    Public Sub NewDrugItemOfAUnitWithItsOwnStoreKeepsWarningLevels()
        Dim code As String = "S" & Unique()
        dDrugStore = "1"
        dD_ID = ""
        Dim d As New frmDrugConfig2
        d.Show()
        d.txtCHARGEITEM.Text = "03"
        d.txtDNAME.Text = "ยาคลัง " & code
        d.lblDIDSTD.Text = code
        d.txtUNIT.Text = "001"
        d.txtAMOUNT_WARNING.Text = "20"
        d.txtWARNING_ALL.Text = "100"
        d.cmdSave.PerformClick()
        d.Close()

        Assert.Equal("20", Db.Scalar("SELECT AMOUNT_WARNING FROM l_drugprice WHERE DIDSTD = @p0", code))
        Assert.Equal("100", Db.Scalar("SELECT WARNING_ALL FROM l_drugprice WHERE DIDSTD = @p0", code))
        Assert.Equal("", Db.Scalar("SELECT IFNULL(DRUGPRICE,'') FROM l_drugprice WHERE DIDSTD = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugConfig (menu): a double-click on a drug opens frmDrugConfig2 on it; its cost and price
    ''' are changed and saved.
    ''' </summary>
    <Fact>
    Public Sub DrugItemPriceIsEdited()
        Dim code As String = "U" & Unique()
        dDrugStore = "0"
        Db.Run("INSERT INTO l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD,DNAME,DRUG_CODE,AMOUNT_DEFAULT,AMOUNT,UNIT,UNIT_PACKING,INDICATION,WARNING,STATUS,AMOUNT_WARNING,WARNING_ALL,ANTIBIOTIC,CLAIM,USED,HOSPDRUGCODE,TMTCODE,BARCODE,PRINT_TH,DRUGCOST,DRUGPRICE) " &
               "VALUES ('03','',@p0,@p1,'','1','0','001','10x10','','','1','0','0','0','0','','','','','','1.00','2.00')", code, "ยาแก้ราคา" & code)
        OnDialog(Of frmDrugConfig2)(
            Sub(d)
                d.txtAMOUNT_WARNING.Text = "1.10"
                d.txtWARNING_ALL.Text = "2.20"
                d.cmdSave.PerformClick()
            End Sub)
        Dim f As New frmDrugConfig
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.SubItems(2).Text = code))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(2).Text = code).Selected = True
        Invoke(f, "ListView1_DoubleClick", EventArgs.Empty)
        f.Close()

        Assert.Equal("2.20", Db.Scalar("SELECT DRUGPRICE FROM l_drugprice WHERE DIDSTD = @p0", code))
        Assert.Equal("1.10", Db.Scalar("SELECT DRUGCOST FROM l_drugprice WHERE DIDSTD = @p0", code))
        Assert.Equal("ยาแก้ราคา" & code, Db.Scalar("SELECT DNAME FROM l_drugprice WHERE DIDSTD = @p0", code))
    End Sub

    ''' <summary>A second item with a name already in the list is refused and nothing is added.</summary>
    <Fact>
    Public Sub DrugItemWithATakenNameIsRefused()
        Dim code As String = "T" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาซ้ำ " & code)
        dD_ID = ""
        Dim d As New frmDrugConfig2
        d.Show()
        d.txtCHARGEITEM.Text = "03"
        d.txtDNAME.Text = "ยาซ้ำ " & code
        d.lblDIDSTD.Text = code & "X"
        d.txtUNIT.Text = "001"
        d.cmdSave.PerformClick()
        d.Close()

        Assert.Contains("มีการบันทึกไว้แล้วไม่สามารถบันทึกซ้ำได้!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM l_drugprice WHERE DIDSTD = @p0", code & "X"))
    End Sub

    ''' <summary>
    ''' frmDrugInConfirm: a second user picks a receipt another user recorded and confirms it twice;
    ''' the receipt and its lots carry the confirming user, and the receipt screen (frmDrugInput) opens.
    ''' </summary>
    <Fact>
    Public Sub ReceiptIntoTheInnerStoreIsConfirmed()
        Dim code As String = "R" & Unique()
        DrugInStore(code, "ยารับเข้า " & code, code, 10, "")
        Dim f As New frmDrugInConfirm
        f.Show()
        WaitFor(Function() f.ListView2.Items.Count > 0)
        Dim item As ListViewItem = f.ListView2.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code)
        item.Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        Assert.Equal(1, f.ListView1.Items.Count)
        f.Button1.PerformClick()
        f.Close()

        Assert.Equal("admin", Db.Scalar("SELECT STAFF FROM d_input_no WHERE REGIS_NO = @p0", code))
        Assert.Equal("admin", Db.Scalar("SELECT STAFF FROM d_drug_in WHERE REGIS_NO = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugInput, the receipt entry: the typed name finds the drug with its cost and price, and
    ''' 10 packs of 24 bought at 1,200.00 a pack give 240 in all at 50.00 each.
    ''' </summary>
    <Fact>
    Public Sub ReceiptEntryFindsTheDrugAndWorksOutTheUnitCost()
        Dim code As String = "P" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,DRUGCOST,DRUGPRICE,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1.00','2.00','1')", code, "ยาค้นหา" & code)
        Dim f As New frmDrugInput
        f.Show()
        f.txtDNAME.Text = "ยาค้นหา" & code
        Invoke(f, "txtDNAME_KeyDown", New KeyEventArgs(Keys.End))
        Assert.Equal(1, f.ListView8.Items.Count)
        f.ListView8.Items(0).Selected = True
        Assert.Equal(code, f.lblDRUG_ID.Text)
        Assert.Equal("2.00", f.txtUNIT_PRICE.Text)
        f.txtAMOUNT.Text = "10"
        f.txtCOST.Text = "1200"
        f.txtAMOUNT_UNIT.Text = "24"
        Invoke(f, "txtAMOUNT_UNIT_Leave", EventArgs.Empty)
        Dim total As String = f.lblTotalAmount.Text, unitCost As String = f.txtUNIT_COST.Text
        f.Close()

        Assert.Equal("240", total)
        Assert.Equal("50.00", unitCost)
    End Sub

    ''' <summary>The user who recorded a receipt may not confirm it.</summary>
    <Fact>
    Public Sub ReceiptIsNotConfirmedByItsOwnRecorder()
        Dim code As String = "S" & Unique()
        DrugInStore(code, "ยาผู้บันทึก " & code, code, 10, "")
        Db.Run("UPDATE d_input_no SET USER_REC = 'admin' WHERE REGIS_NO = @p0", code)
        Dim f As New frmDrugInConfirm
        f.Show()
        WaitFor(Function() f.ListView2.Items.Count > 0)
        f.ListView2.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        f.Button1.PerformClick()
        f.Close()

        Assert.Contains("ไม่สามารถยืนยันได้ เนื่องจากเป็นคนเดียวกับที่บันทึก!!!", Dialogs.Shown)
        Assert.Equal("", Db.Scalar("SELECT IFNULL(STAFF,'') FROM d_input_no WHERE REGIS_NO = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugWithdraw → "from a receipt" (frmWithdrawFromInput): every lot left on a confirmed receipt
    ''' is withdrawn to the dispensary in one slip.
    ''' </summary>
    <Fact>
    Public Sub WholeReceiptIsWithdrawnToTheDispensary()
        Dim code As String = "H" & Unique()
        DrugInStore(code, "ยาทั้งใบ" & code, code, 8, "admin")
        OnDialog(Of frmWithdrawFromInput)(
            Sub(d)
                d.CheckBox1.Checked = False
                d.cmdSearch.PerformClick()
                d.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
                Invoke(d, "ListView1_Click", EventArgs.Empty)
                d.chkAll.Checked = True
                Invoke(d, "chkAll_Click", EventArgs.Empty)
                d.txtTYPE_OUT.Text = "1"
                d.cmdMyData.PerformClick()
            End Sub)
        Dim f As New frmDrugWithdraw
        f.Show()
        f.txtPROVIDER.Text = "admin"
        f.cmdMyData.PerformClick()
        f.cmdAdd.PerformClick()
        Dim slip As String = f.lblRegNO.Text
        f.Close()

        Assert.Equal("8", Db.Scalar("SELECT WITHDRAW FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0 AND DRUG_ID = @p1", slip, code))
        Assert.Equal("8", Db.Scalar("SELECT WITHDRAWAL FROM d_drug_in WHERE DRUG_ID = @p0", code))
        Assert.Equal("1", Db.Scalar("SELECT TYPE_OUT FROM d_withdraw_no WHERE WITHDRAW_NO = @p0", slip))
    End Sub

    ''' <summary>
    ''' frmDrugWithdraw: a withdrawal slip to the outer store (dispensary) takes 4 of a confirmed lot
    ''' of 10: the slip and its line are written and the lot's withdrawn count rises.
    ''' </summary>
    <Fact>
    Public Sub WithdrawalToTheDispensaryTakesFromTheLot()
        Dim code As String = "W" & Unique()
        Dim f As frmDrugWithdraw = WithdrawFromNewLot(code, 10, "4")
        Dim slip As String = f.lblRegNO.Text
        f.Close()

        Assert.Equal("4", Db.Scalar("SELECT WITHDRAW FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0 AND DRUG_ID = @p1", slip, code))
        Assert.Equal("6", Db.Scalar("SELECT REMAIN FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0 AND DRUG_ID = @p1", slip, code))
        Assert.Equal("4", Db.Scalar("SELECT WITHDRAWAL FROM d_drug_in WHERE DRUG_ID = @p0", code))
        Assert.Equal("1", Db.Scalar("SELECT TYPE_OUT FROM d_withdraw_no WHERE WITHDRAW_NO = @p0", slip))
    End Sub

    ''' <summary>A lot of the given packs in the inner store, and frmDrugWithdraw after the user asked for some of it.</summary>
    Private Shared Function WithdrawFromNewLot(ByVal code As String, ByVal packs As Integer, ByVal asked As String) As frmDrugWithdraw
        DrugInStore(code, "ยาเบิก" & code, code, packs, "admin")
        Dim f As New frmDrugWithdraw
        f.Show()
        f.txtTYPE_OUT.Text = "1"
        f.txtPROVIDER.Text = "admin"
        f.cmdAdd.PerformClick()
        Assert.True(f.GroupBox2.Enabled)
        f.txtDNAME.Text = "ยาเบิก" & code
        Invoke(f, "txtDNAME_KeyDown", New KeyEventArgs(Keys.End))
        Assert.Equal(1, f.ListView8.Items.Count)
        f.ListView8.Items(0).Selected = True
        Invoke(f, "Listview8_Click", EventArgs.Empty)
        Assert.Equal("L" & code, f.lblLot_NO.Text)
        f.txtWITHDRAW.Text = asked
        Invoke(f, "txtWITHDRAW_Leave", EventArgs.Empty)
        f.cmdAdd2.PerformClick()
        Return f
    End Function

    ''' <summary>
    ''' frmDrugWithdraw: the slip is printed with its line (3 packs of 10 = 30 units); then the line is
    ''' picked and deleted, and its packs go back to the lot.
    ''' </summary>
    <Fact>
    Public Sub WithdrawalSlipIsPrintedAndItsLineDeleted()
        Dim code As String = "D" & Unique()
        Dim f As frmDrugWithdraw = WithdrawFromNewLot(code, 10, "3")
        Dim slip As String = f.lblRegNO.Text
        Dim rows As DataTable = Nothing
        OnDialog(Of frmReportView)(Sub(v) rows = CType(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable))
        f.cmdPrint.PerformClick()
        f.ListView1.Items(0).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.cmdDel.PerformClick()
        f.Close()

        Assert.Equal("ยาเบิก" & code, rows.Rows(0)("FIELD5"))
        Assert.Equal("3x10", rows.Rows(0)("FIELD8"))
        Assert.DoesNotContain(Dialogs.Shown, Function(m) m.Contains("Object reference"))
        Assert.Equal("0", Db.Scalar("SELECT WITHDRAWAL FROM d_drug_in WHERE DRUG_ID = @p0", code))
        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", slip))
    End Sub

    ''' <summary>More than the lot holds can't be withdrawn.</summary>
    <Fact>
    Public Sub WithdrawalAboveTheLotIsRefused()
        Dim code As String = "V" & Unique()
        WithdrawFromNewLot(code, 3, "5").Close()

        Assert.Contains("เบิกมากว่าจำนวนที่มีไม่ได้!!!", Dialogs.Shown)
        Assert.Equal("0", Db.Scalar("SELECT WITHDRAWAL FROM d_drug_in WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>
    ''' frmRptDrugIn, the stock of the inner store: a lot of 10 packs of 10 with 4 packs withdrawn is
    ''' reported with 6 packs, 60 units and their sale value, and Print hands that row to the viewer.
    ''' </summary>
    <Fact>
    Public Sub InnerStoreStockReportHandsTheRemainingLotsToTheViewer()
        Dim code As String = "K" & Unique()
        DrugInStore(code, "ยาคงคลัง" & code, code, 10, "admin")
        Db.Run("UPDATE d_drug_in SET WITHDRAWAL = '4' WHERE DRUG_ID = @p0", code)
        Dim rows As DataTable = Nothing
        OnDialog(Of frmReportView)(Sub(v) rows = CType(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable))
        Dim f As New frmRptDrugIn
        f.Show()
        f.RadioButton1.PerformClick()
        f.cmdPrint.PerformClick()
        f.Close()

        Dim row As DataRow = rows.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("FIELD4")) = "ยาคงคลัง" & code & " (L" & code & ")")
        Assert.Equal("6", row("FIELD5"))
        Assert.Equal("60", row("FIELD7"))
        Assert.Equal("120", row("FIELD10"))
    End Sub

    ''' <summary>
    ''' frmDrugRoom, the dispensary: today's patient with 5 tablets prescribed is picked and the stock is
    ''' cut from the lot withdrawn to the dispensary, which the prescription line then carries.
    ''' </summary>
    <Fact>
    Public Sub DispensaryCutsThePrescriptionFromTheWithdrawnLot()
        Dim code As String = "M" & Unique()
        Dim pid As String = code.Substring(5)
        Dim seq As String = "8" & Unique()
        Dim today As String = DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,PRENAME,NAME,LNAME,SEX,BIRTH) VALUES ('10999',@p0,'003',@p1,@p2,'1','19800101')", pid, ModEnCrypt.Encode("สมชาย"), ModEnCrypt.Encode("ทดสอบยา"))
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,DRUGPRICE,DRUGCOST,CHARGEITEM,STATUS_AF,LOT_NO) VALUES ('10999',@p0,@p1,@p2,@p3,'ยาจ่าย','5','001','2.00','1.00','03','1','')", pid, seq, today, code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20200101','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,REAL_USED,UNIT_COST,UNIT_PRICE,SUB_UNIT,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p1,@p2,'10','10','100','0','0','1','2','001','1','20991231')", code, code, "L" & code)
        Dim f As New frmDrugRoom
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.SubItems(1).Text = pid))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(1).Text = pid).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        Assert.Equal(1, f.ListView2.Items.Count)
        f.cmdCutStock.PerformClick()
        f.Close()

        Assert.Equal("L" & code, Db.Scalar("SELECT LOT_NO FROM m_drug_opd WHERE SEQ = @p0", seq))
        Assert.Equal("5", Db.Scalar("SELECT USED FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code))
    End Sub

    ''' <summary>
    ''' frmMedicalEquip (menu) → Add opens frmMedicalEquip2: a medical supply of category 02 is saved with
    ''' the next running code of that category.
    ''' </summary>
    <Fact>
    Public Sub MedicalSupplyGetsTheNextCodeOfItsCategory()
        Dim name As String = "ผ้าก๊อซทดสอบ " & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,CHARGELIST,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','02','000041','02000041',@p0,'001','1')", name & "A")
        Dim last As Integer = CInt(Db.Scalar("SELECT MAX(CHARGELIST+0) FROM l_drugprice WHERE CHARGEITEM = '02'"))
        OnDialog(Of frmMedicalEquip2)(
            Sub(d)
                d.txtCHARGEITEM.Text = "02"
                d.txtDNAME.Text = name
                d.txtUNIT.Text = "001"
                d.cmdSave.PerformClick()
            End Sub)
        Dim f As New frmMedicalEquip
        f.Show()
        f.cmdAdd.PerformClick()
        f.Close()

        Assert.Equal("02" & (last + 1).ToString("000000"), Db.Scalar("SELECT DIDSTD FROM l_drugprice WHERE DNAME = @p0", name))
    End Sub

    ''' <summary>
    ''' frmAdjustDrugExpired: the expiry of a lot in the inner store is corrected, in the store and in
    ''' what was withdrawn from it.
    ''' </summary>
    <Fact>
    Public Sub LotExpiryIsCorrected()
        Dim code As String = "E" & Unique()
        DrugInStore(code, "ยาหมดอายุ" & code, code, 10, "admin")
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'20991231')", code, "L" & code)
        Dim f As New frmAdjustDrugExpired
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.Text = code))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.ListView2.Items(0).Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        Assert.Equal("L" & code, f.txtLOT_NO.Text)
        f.txtDATE_EXPIRED.Text = "30/06/2570"
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Equal("20270630", Db.Scalar("SELECT DATE_EXPIRED FROM d_drug_in WHERE DRUG_ID = @p0", code))
        Assert.Equal("20270630", Db.Scalar("SELECT DATE_EXPIRED FROM d_drug_withdraw WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>
    ''' frmLabPrice: a double-click on a lab test opens frmLABedit, where its price is changed and saved.
    ''' </summary>
    <Fact>
    Public Sub LabTestPriceIsChanged()
        Dim code As String = "L" & Unique().Substring(4)
        Db.Run("INSERT INTO l_labprice (CHARGEITEM,LAB_CODE,LAB_DESC,LABPRICE,LABCOST,LABFU_CODE,UNIT,STATUS,RESULT_TYPE,LABTYPE,LABGROUP,CLAIM,COLOR,CSMBS,SEND43,LAB_HOSPCOSP,LAB_SEND,NORMAL_VALUE) " &
               "VALUES ('07',@p0,@p1,'50.00','20.00','','','1','0','1','','0','0','','0','','0','')", code, "ตรวจทดสอบ " & code)
        OnDialog(Of frmLABedit)(
            Sub(d)
                d.txtLABPRICE.Text = "150.00"
                d.cmdSave.PerformClick()
            End Sub)
        Dim f As New frmLabPrice
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.SubItems(1).Text = code))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(1).Text = code).Selected = True
        Invoke(f, "ListView1_DoubleClick", EventArgs.Empty)
        f.Close()

        Assert.Equal("150.00", Db.Scalar("SELECT LABPRICE FROM l_labprice WHERE LAB_CODE = @p0", code))
    End Sub

    ''' <summary>
    ''' frmAccidentReport: the accident and emergency visits of a date range are listed with the patient.
    ''' </summary>
    <Fact>
    Public Sub AccidentVisitsOfADateRangeAreListed()
        Dim pid As String = "7" & Unique().Substring(5)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HN,CID,PRENAME,NAME,LNAME,SEX,BIRTH) VALUES ('10999',@p0,@p0,@p1,'003',@p2,@p3,'1','19900101')", pid, ModEnCrypt.Encode("1100000000001"), ModEnCrypt.Encode("สมศักดิ์"), ModEnCrypt.Encode("อุบัติเหตุ"))
        Db.Run("INSERT INTO m_accident (HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,STATUS_AF) VALUES ('10999',@p0,@p0,'20240315103000','20240315100000','1')", pid)
        Dim f As New frmAccidentReport
        f.Show()
        f.DateTimePicker1.Value = New Date(2567, 3, 1, New Globalization.ThaiBuddhistCalendar())
        f.DateTimePicker2.Value = New Date(2567, 3, 31, New Globalization.ThaiBuddhistCalendar())
        f.Button1.PerformClick()
        Dim row As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).FirstOrDefault(Function(x) x.SubItems(1).Text = pid)
        f.Close()

        Assert.NotNull(row)
        Assert.Equal("1100000000001", row.SubItems(3).Text)
        Assert.Contains("สมศักดิ์ อุบัติเหตุ", row.SubItems(4).Text)
    End Sub

    ''' <summary>
    ''' frmAdjustCost: the unit cost and price of a lot (10 units a pack) become 1.50 and 3.00; the lot in
    ''' the store and in the dispensary costs 15.00 a pack, and a visit that was given 4 units is charged
    ''' 12.00 at a cost of 6.00.
    ''' </summary>
    <Fact>
    Public Sub LotCostAndPriceChangeReachTheVisitsCharges()
        Dim code As String = "C" & Unique()
        Dim seq As String = "6" & Unique()
        DrugInStore(code, "ยาปรับราคา" & code, code, 10, "admin")
        Db.Run("UPDATE d_drug_in SET COST = '20.00', UNIT_COST = '2.00' WHERE DRUG_ID = @p0", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,COST,UNIT_COST,UNIT_PRICE,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'2','10','20','20.00','2.00','2.00','20991231')", code, "L" & code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,AMOUNT,DRUGPRICE,DRUGCOST,CHARGEITEM,STATUS_AF,LOT_NO) VALUES ('10999','1',@p0,'20240101',@p1,'4','2.00','2.00','03','1',@p2)", seq, code, "L" & code)
        Db.Run("INSERT INTO m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CHARGEITEM,COST,PRICE,STATUS_AF) VALUES ('10999','1',@p0,'20240101','03','8.00','8.00','1')", seq)
        Dim f As New frmAdjustCost
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.Text = code))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.ListView2.Items(0).Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        f.txtUNIT_COST.Text = "1.50"
        f.txtUNIT_PRICE.Text = "3.00"
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Equal("15", Db.Scalar("SELECT COST+0 FROM d_drug_in WHERE DRUG_ID = @p0", code))
        Assert.Equal("15", Db.Scalar("SELECT COST+0 FROM d_drug_withdraw WHERE DRUG_ID = @p0", code))
        Assert.Equal("12.00", Db.Scalar("SELECT PRICE FROM m_charge_opd WHERE SEQ = @p0", seq))
        Assert.Equal("6.00", Db.Scalar("SELECT COST FROM m_charge_opd WHERE SEQ = @p0", seq))
    End Sub

    Private Shared Function AdjustAmountOfLot(ByVal code As String, ByVal packs As String) As frmAdjustAmount
        Dim f As New frmAdjustAmount
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.Text = code))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.ListView2.Items(0).Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        f.txtAMOUNT.Text = packs
        f.cmdSave.PerformClick()
        f.Close()
        Return f
    End Function

    ''' <summary>
    ''' frmAdjustAmount: a receipt of 10 packs of 10 is corrected to 12 packs, 120 units in all.
    ''' </summary>
    <Fact>
    Public Sub ReceivedAmountIsCorrected()
        Dim code As String = "A" & Unique()
        DrugInStore(code, "ยาแก้จำนวน" & code, code, 10, "admin")
        AdjustAmountOfLot(code, "12")

        Assert.Equal("12", Db.Scalar("SELECT AMOUNT FROM d_drug_in WHERE DRUG_ID = @p0", code))
        Assert.Equal("120", Db.Scalar("SELECT AMOUNT_ALL FROM d_drug_in WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>A receipt can't be cut below what the dispensary has already given out of its lot.</summary>
    <Fact>
    Public Sub ReceivedAmountIsNotCutBelowWhatWasUsed()
        Dim code As String = "B" & Unique()
        DrugInStore(code, "ยาใช้แล้ว" & code, code, 10, "admin")
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'10','10','100','30','20991231')", code, "L" & code)
        AdjustAmountOfLot(code, "2")

        Assert.Contains("ไม่สามารถแก้ไขได้เพราะจำนวนน้อยกว่าจำนวนที่ใช้ไปแล้ว!!!", Dialogs.Shown)
        Assert.Equal("10", Db.Scalar("SELECT AMOUNT FROM d_drug_in WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugAllergy: the person is found by PID and a drug allergy, reported by the patient at this
    ''' unit, is recorded for them.
    ''' </summary>
    <Fact>
    Public Sub DrugAllergyIsRecordedForThePerson()
        Dim pid As String = "5" & Unique().Substring(5)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,PRENAME,NAME,LNAME,SEX,BIRTH,STATUS_AF) VALUES ('10999',@p0,'1',@p0,@p1,'003',@p2,@p3,'1','19850101','1')", pid, ModEnCrypt.Encode("3" & pid.PadLeft(12, "0"c)), ModEnCrypt.Encode("สมหญิง"), ModEnCrypt.Encode("แพ้ยา"))
        For Each lookup In {({"l_typedx", "TYPEDX", "1", "certain"}), ({"l_alevel", "ALEVEL", "1", "mild"}), ({"l_symptom", "SYMPTOM", "1", "rash"})}
            Db.Run("INSERT INTO " & lookup(0) & " (" & lookup(1) & "_CODE," & lookup(1) & "_DESC) SELECT @p0,@p1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM " & lookup(0) & ")", lookup(2), lookup(3))
        Next
        Dim f As New frmDrugAllergy
        f.Show()
        f.txtPID.Text = pid
        Invoke(f, "txtPID_KeyDown", New KeyEventArgs(Keys.Enter))
        f.txtDATERECORD.Text = "15/03/2567"
        f.txtDRUGALLERGY.Text = "101110000001010121181138"
        f.txtDNAME.Text = "Penicillin V"
        f.txtTYPEDX.Text = "1"
        f.txtALEVEL.Text = "1"
        f.txtINFORMANT.Text = "1"
        f.txtINFORMHOSP.Text = "10999"
        Invoke(f, "txtDATERECORD_Leave", EventArgs.Empty)
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Equal("Penicillin V", Db.Scalar("SELECT DNAME FROM m_drugallergy WHERE PID = @p0", pid))
        Assert.Equal("20240315", Db.Scalar("SELECT DATERECORD FROM m_drugallergy WHERE PID = @p0", pid))
    End Sub

    ''' <summary>
    ''' frmVaccineOff: a vaccine lot of the inner store is marked as used up, and leaves the list of lots
    ''' still in use.
    ''' </summary>
    <Fact>
    Public Sub VaccineLotIsMarkedUsedUp()
        Dim code As String = "0502" & Unique()
        DrugInStore(code, "วัคซีนทดสอบ" & code, code, 10, "admin")
        Dim f As New frmVaccineOff
        f.Show()
        f.ListView2.Items.Cast(Of ListViewItem).First(Function(x) x.Text = "L" & code).Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        f.Button2.PerformClick()
        Dim stillListed As Boolean = f.ListView2.Items.Cast(Of ListViewItem).Any(Function(x) x.Text = "L" & code)
        f.Close()

        Assert.Equal("วัคซีนทดสอบ" & code, Db.Scalar("SELECT DNAME FROM d_vaccine_off WHERE LOT_NO = @p0", "L" & code))
        Assert.False(stillListed)
    End Sub

    ''' <summary>
    ''' frmBorrow: a borrowing contract of 1,500 baht against the unit's bank account is saved and listed.
    ''' </summary>
    <Fact>
    Public Sub BorrowingIsSavedAndListed()
        Dim paper As String = "B" & Unique()
        Db.Run("INSERT INTO acc_bank (BANK,BANK_NO,STATUS_AF) VALUES ('ธนาคารทดสอบ','123-4','1')")
        Dim f As New frmBorrow
        f.Show()
        f.ComboBox1.SelectedIndex = 3
        f.txtPaper.Text = paper
        f.txtAmount.Text = "1500"
        f.txtProvider.Text = "admin"
        f.cmdAdd.PerformClick()
        Dim listed As Boolean = f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.SubItems(3).Text = paper)
        f.Close()

        Assert.Equal("1500.00", Db.Scalar("SELECT AMOUNT FROM acc_borrow WHERE PAPER = @p0", paper))
        Assert.Equal("สัญญารับรองการยืมเงิน", Db.Scalar("SELECT TYPE_DESC FROM acc_borrow WHERE PAPER = @p0", paper))
        Assert.True(listed)
    End Sub

    ''' <summary>
    ''' frmCash01, the cash book: on first use the balance brought forward is made, then a receipt of
    ''' 250 baht raises the balance to 5,250.
    ''' </summary>
    <Fact>
    Public Sub CashBookCarriesTheBalanceForward()
        Db.Run("DELETE FROM acc_cash")
        Dim f As New frmCash01
        f.Show()
        Assert.True(f.Button1.Enabled)
        f.txtAmount.Text = "5000"
        f.txtProvider.Text = "admin"
        f.Button1.PerformClick()
        f.txtPaper.Text = "RC-1"
        f.txtAmount.Text = "250"
        f.cmdAdd.PerformClick()
        f.Close()

        Assert.Equal("5000.00", Db.Scalar("SELECT TOTAL FROM acc_cash WHERE PAPER = 'ยอดยกมา'"))
        Assert.Equal("5250.00", Db.Scalar("SELECT TOTAL FROM acc_cash WHERE PAPER = 'RC-1'"))
    End Sub

    ''' <summary>
    ''' frmProcedPrice: a procedure is given its service price and cost under a charge category.
    ''' </summary>
    <Fact>
    Public Sub ProcedurePriceIsAdded()
        Dim code As String = "9" & Unique().Substring(4)
        Dim f As New frmProcedPrice
        f.Show()
        f.txtPROCEDCODE.Text = code
        f.txtCHARGEITEM.Text = "12"
        f.txtSERVICEPRICE.Text = "80.00"
        f.txtSERVICECOST.Text = "30.00"
        f.cmdDiagAdd.PerformClick()
        f.Close()

        Assert.Equal("80.00", Db.Scalar("SELECT SERVICEPRICE FROM l_procedprice WHERE PROCEDCODE = @p0", code))
        Assert.Equal("N", Db.Scalar("SELECT DENTAL FROM l_procedprice WHERE PROCEDCODE = @p0", code))
    End Sub

    ''' <summary>
    ''' frmIncomeBank: a PP transfer of 3,000 into the bank is saved with the day's income and listed.
    ''' </summary>
    <Fact>
    Public Sub BankIncomeIsSavedWithTheDaysIncome()
        Dim paper As String = "PP" & Unique()
        Db.Run("DELETE FROM acc_income WHERE DATE_SERV = '20240315'")
        Db.Run("INSERT INTO acc_bank (BANK,BANK_NO,STATUS_AF) VALUES ('ธนาคารรายรับ','555-1','1')")
        Dim f As New frmIncomeBank
        f.Show()
        f.cboItem.SelectedIndex = f.cboItem.Items.Count - 1
        f.txtDATE_SERV.Text = "15/03/2567"
        f.txtPaper.Text = paper
        f.txtAmount.Text = "3000"
        f.txtProvider.Text = "admin"
        f.cmdAdd.PerformClick()
        Dim listed As Boolean = f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.SubItems(3).Text = paper)
        f.Close()

        Assert.Equal("3000.00", Db.Scalar("SELECT AMOUNT FROM acc_bank_data WHERE PAPER = @p0 AND DATE_SERV = '20240315' AND SUB_TYPE = '01'", paper))
        Assert.Equal("3000.00", Db.Scalar("SELECT PP FROM acc_income WHERE DATE_SERV = '20240315'"))
        Assert.True(listed)
    End Sub

    ''' <summary>
    ''' frmAccConfig: with the unit's password the accounts start afresh, and the cash book and the
    ''' committee that signs the daily report are saved.
    ''' </summary>
    <Fact>
    Public Sub AccountsStartAfreshWithTheirCommittee()
        Db.Run("INSERT INTO acc_cash (DATE_SERV,PAPER,TOTAL,STATUS_AF) VALUES ('20200101','ยอดยกมา','10.00','1')")
        Dim f As New frmAccConfig
        f.Show()
        f.TextBox3.Text = "accmypcu" & vHcode
        f.Button2.PerformClick()
        f.TextBox1.Text = "สมุดเงินสด 1"
        f.cboPROVIDER.Text = "นายกรรมการ หนึ่ง"
        f.cboPROVIDER2.Text = "นางกรรมการ สอง"
        f.cmdSave.PerformClick()

        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM acc_cash"))
        Assert.Equal("นายกรรมการ หนึ่ง", Db.Scalar("SELECT PERSON1 FROM acc_config WHERE ROWID = 1"))
        Assert.Equal("สมุดเงินสด 1", Db.Scalar("SELECT CASH_BOOK FROM acc_config WHERE ROWID = 1"))
    End Sub

    ''' <summary>
    ''' frmDiary, the daily cash report: 1,000 in the bank and 200.50 cash on hand make 1,200.50, which
    ''' the report handed to the viewer writes in words.
    ''' </summary>
    <Fact>
    Public Sub DailyCashReportWritesTheTotalInWords()
        Dim today As String = DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        For Each table In {"acc_cash", "acc_bank_data", "acc_borrow", "acc_bank", "acc_config"}
            Db.Run("DELETE FROM " & table)
        Next
        Db.Run("INSERT INTO acc_config (ROWID,PERSON1,PERSON2,PERSON3,PERSON4,PERSON5) VALUES (1,'นายกรรมการ หนึ่ง','','','','')")
        Db.Run("INSERT INTO acc_bank (ROWID,BANK,BANK_NO,STATUS_AF) VALUES (7,'ธนาคารทดสอบ','123-4','1')")
        Db.Run("INSERT INTO acc_bank_data (DATE_SERV,MTYPE,SUB_TYPE,BANK_ID,AMOUNT,STATUS_AF) VALUES ('20200101','0','00','7','1000.00','1')")
        Db.Run("INSERT INTO acc_cash (DATE_SERV,CASH_TYPE,PAPER,TOTAL,STATUS_AF) VALUES (@p0,'00','ยอดยกมา','200.50','1')", today)
        Dim rows As DataTable = Nothing
        OnDialog(Of frmReportView)(Sub(v) rows = CType(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable))
        Dim f As New frmDiary
        f.Show()
        Assert.Equal("1,200.50", f.TextBox11.Text)
        f.cmdPrintReport2.PerformClick()
        f.Close()

        Assert.Equal("จำนวนเงิน (ตัวอักษร) หนึ่งพันสองร้อยบาทห้าสิบสตางค์", rows.Rows(0)("FIELD7"))
        Assert.Equal("( นายกรรมการ หนึ่ง )", rows.Rows(0)("FIELD9"))
    End Sub

    ''' <summary>
    ''' frmBillClaim, the receipt of a visit (as the visit screen opens it): its charges are listed, the
    ''' total is written in words, and Print keeps the claimed items and hands the receipt, number and
    ''' amount in words, to the viewer.
    ''' </summary>
    <Fact>
    Public Sub ReceiptIsPrintedWithTheTotalInWords()
        Dim seq As String = "9" & Unique()
        Db.Run("INSERT INTO m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CHARGEITEM,STATUS_AF) VALUES ('10999','1',@p0,'20240101','03','1')", seq)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,DRUGPRICE,CHARGEITEM,STATUS_AF) VALUES ('10999','1',@p0,'20240101','X1','ยาใบเสร็จ','10','001','12.50','03','1')", seq)
        sSEQ = seq
        Dim rows As DataTable = Nothing
        OnDialog(Of frmReportView)(Sub(v) rows = CType(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable))
        Dim f As New frmBillClaim
        f.Show()
        Dim total As String = f.txtSumLabPrice.Text
        f.TextBox1.Text = "41"
        f.Button13.PerformClick()
        f.Close()

        Assert.Equal("125.00", total)
        Assert.Equal("หนึ่งร้อยยี่สิบห้าบาทถ้วน", rows.Rows(0)("FIELD13"))
        Assert.Equal("41", rows.Rows(0)("FIELD17"))
        Assert.Equal("125.00", Db.Scalar("SELECT PRICE FROM n_bill_claim WHERE SEQ = @p0 AND CLAIM = '1'", seq))
    End Sub
    ''' <summary>
    ''' frmDrugInput → MyData opens frmDrugFromMyData, the unit's delivery notes in MyData. Where no
    ''' MyData server answers (l_config_mypcu_pro names a closed port), its search stays off, and
    ''' closing it leaves the receipt's document number as typed, not a number picked earlier.
    ''' </summary>
    <Fact>
    Public Sub ReceiptFromMyDataWithoutItsServerKeepsTheTypedNumber()
        Db.Run("DELETE FROM l_config_mypcu_pro")
        Db.Run("INSERT INTO l_config_mypcu_pro (ROWID,HOST,PORT,DATABASENAME,USERNAME,PASSWORD) VALUES (1,'127.0.0.1','1','mydata','mydata','mydata')")
        vStockID = "MD-OLD"
        Dim notes As frmDrugFromMyData = Nothing
        OnDialog(Of frmDrugFromMyData)(Sub(d) notes = d)
        Dim f As New frmDrugInput
        f.Show()
        f.txtRegNo.Text = "IN-7"
        f.cmdMyData.PerformClick()
        Dim regNo As String = f.txtRegNo.Text
        Dim searchOn As Boolean = notes.cmdSearch.Enabled
        notes.Dispose()
        f.Close()

        Assert.False(searchOn)
        Assert.Equal("IN-7", regNo)
    End Sub

    ''' <summary>The rows a report button hands to frmReportView.</summary>
    Private Shared Function ReportRows(ByVal print As Button) As DataTable
        Dim rows As DataTable = Nothing
        OnDialog(Of frmReportView)(Sub(v) rows = CType(v.ReportViewer1.LocalReport.DataSources(0).Value, DataTable))
        print.PerformClick()
        WaitFor(Function() rows IsNot Nothing)
        Return rows
    End Function

    ''' <summary>
    ''' frmDrugAddic, psychotropics: a lot of 100 units (80 in the store, 20 withdrawn) before the
    ''' year, 5 dispensed in it: 100 brought forward, 5 paid out, 95 left; its recipient is listed.
    ''' </summary>
    <Fact>
    Public Sub PsychotropicReportBalancesTheLot()
        Dim code As String = "A" & Unique()
        DrugInStore(code, "ยาออกฤทธิ์" & code, code, 10, "admin")
        Db.Run("UPDATE l_drugprice SET ANTIBIOTIC = '4' WHERE DIDSTD = @p0", code)
        Db.Run("UPDATE d_drug_in SET WITHDRAWAL = '2' WHERE DRUG_ID = @p0", code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20200102','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'2','10','20','5','001','1','2','1','20991231')", code, "L" & code)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,PRENAME,NAME,LNAME,SEX,BIRTH) VALUES ('10999',@p0,'003',@p1,@p2,'1','19800101')", code.Substring(5), ModEnCrypt.Encode("สมชาย"), ModEnCrypt.Encode("ออกฤทธิ์"))
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,WITHDRAW_NO,STATUS_AF,DRUGCOST) VALUES ('10999',@p0,@p1,'20240315',@p2,'x','5','001',@p3,@p2,'1','1.00')", code.Substring(5), "7" & Unique(), code, "L" & code)
        Dim f As New frmDrugAddic
        f.Show()
        f.DateTimePicker1.Value = New Date(2024, 1, 1)
        f.DateTimePicker2.Value = New Date(2024, 12, 31)
        f.cmdProcess.PerformClick()
        Dim row As DataRow = ReportRows(f.cmdPrint).Rows.Cast(Of DataRow).Single(Function(r) CStr(r("FIELD4")) = "ยาออกฤทธิ์" & code)
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(11).Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        Dim recipients As Integer = f.ListView2.Items.Count
        f.Close()

        Assert.Equal({"100", "0", "5", "95"}, {row("FIELD7"), row("FIELD8"), row("FIELD9"), row("FIELD10")})
        Assert.Equal(2, recipients) ' the recipient and the lot's summary row
    End Sub

    ''' <summary>
    ''' frmDrugAjust, the outer store's count: a lot withdrawn with 100 units of which 30 were used
    ''' shows 70 left; the user types 60 into that cell and the lot's units drop by 10.
    ''' </summary>
    <Fact>
    Public Sub OuterStoreCountIsAdjusted()
        Dim code As String = "J" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาปรับ" & code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,DATE_EXPIRED,STATUS_AF) VALUES (@p0,@p0,@p1,'10','10','100','30','001','1','2','20991231','1')", code, "L" & code)
        Dim f As New frmDrugAjust
        f.Show()
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        Dim cell As Drawing.Rectangle = f.ListView2.Items(0).SubItems(3).Bounds
        Assert.Equal("70", f.ListView2.Items(0).SubItems(3).Text)
        f.ListView2.Items(0).Selected = True
        Invoke(f, "ListView2_MouseClick", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 3, 0))
        f.TextBox2.Text = "60"
        f.GetType().GetMethod("TextBox2_KeyPress", Flags).Invoke(f, New Object() {f.TextBox2, New KeyPressEventArgs(ChrW(Keys.Enter))})
        f.Close()

        Assert.Equal("90", Db.Scalar("SELECT AMOUNT_ALL FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugAmountTotal, the stock of both stores: 100 units received and 30 of them dispensed leave
    ''' 70, worth 70.00 at cost and 140.00 at sale.
    ''' </summary>
    <Fact>
    Public Sub StockOfBothStoresCountsWhatIsLeft()
        Dim code As String = "T" & Unique()
        DrugInStore(code, "ยาคงเหลือรวม" & code, code, 10, "admin")
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20200102','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'0','10','0','30','001','1','2','1','20991231')", code, "L" & code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,WITHDRAW_NO,STATUS_AF,DRUGCOST) VALUES ('10999','1',@p0,'20200105',@p1,'x','30','001',@p2,@p1,'1','1.00')", "7" & Unique(), code, "L" & code)
        Dim f As New frmDrugAmountTotal
        f.Show()
        f.opt4.Checked = True
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(6).Text = code)
        f.Close()

        Assert.Equal({"70", "70.00", "140.00"}, {item.SubItems(2).Text, item.SubItems(4).Text, item.SubItems(5).Text})
    End Sub

    ''' <summary>
    ''' frmDrugAmountTotal: a lot of 10 packs with 2 of them withdrawn still counts its 100 units (2 is
    ''' fewer than 10 as numbers, though not as text).
    ''' </summary>
    <Fact>
    Public Sub StockOfBothStoresCountsAPartlyWithdrawnLot()
        Dim code As String = "T" & Unique()
        DrugInStore(code, "ยาเบิกบางส่วน" & code, code, 10, "admin")
        Db.Run("UPDATE d_drug_in SET WITHDRAWAL = '2' WHERE DRUG_ID = @p0", code)
        Dim f As New frmDrugAmountTotal
        f.Show()
        f.opt4.Checked = True
        f.cmdProcess.PerformClick()
        f.Close()

        Assert.Equal("100", Db.Scalar("SELECT AMOUNT_AF FROM d_drug_in WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugAmountWarning: a drug with 20 left in the outer store and a warning level of 50 is
    ''' listed; one with 80 left is not.
    ''' </summary>
    <Fact>
    Public Sub DrugsBelowTheirWarningLevelAreListed()
        Dim code As String = "W" & Unique()
        For Each pair In {({"L", "20"}), ({"H", "80"})}
            Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS,AMOUNT_WARNING) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1','50')", pair(0) & code, "ยาเตือน" & pair(0) & code)
            Db.Run("INSERT INTO d_drug_amount (DRUG_ID,AMOUNT,UNIT) VALUES (@p0,@p1,'001')", pair(0) & code, pair(1))
        Next
        Dim f As New frmDrugAmountWarning
        f.Show()
        Dim listed As List(Of String) = f.ListView1.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text).ToList()
        f.Close()

        Assert.Contains("L" & code, listed)
        Assert.DoesNotContain("H" & code, listed)
    End Sub
    ''' <summary>
    ''' frmDrugBuy, the purchase plan: a drug with 50 units in the store and 12 dispensed in the last
    ''' months is picked into the plan with that use, and the plan is saved as a new PO.
    ''' </summary>
    <Fact>
    Public Sub PurchasePlanIsSavedWithTheDrugsUse()
        Dim code As String = "B" & Unique()
        Dim today As String = DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        DrugInStore(code, "ยาจัดซื้อ" & code, code, 5, "admin")
        Db.Run("UPDATE l_drugprice SET WARNING_ALL = '100' WHERE DIDSTD = @p0", code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,STATUS_AF) VALUES ('10999','1',@p0,@p1,@p2,'x','12','001','1')", "7" & Unique(), today, code)
        Dim f As New frmDrugBuy
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.Text = code))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_DoubleClick", EventArgs.Empty)
        f.txtPROVIDER.Text = "admin"
        f.Button1.PerformClick()
        Dim po As String = f.lblRegNO.Text
        f.Close()

        Assert.Equal("12", Db.Scalar("SELECT USED FROM d_drug_po WHERE PO_NO = @p0 AND DIDSTD = @p1", po, code))
        Assert.Equal("50", Db.Scalar("SELECT AMOUNT FROM d_drug_po WHERE PO_NO = @p0 AND DIDSTD = @p1", po, code))
        Assert.Equal("admin", Db.Scalar("SELECT PROVIDER FROM d_drug_po_no WHERE PO = @p0", po))
    End Sub

    ''' <summary>
    ''' frmDrugCheck → update the use: a lot withdrawn to the dispensary whose count of used units (3)
    ''' falls behind what was dispensed from it (7) is brought up to 7.
    ''' </summary>
    <Fact>
    Public Sub UsedCountsFollowWhatWasDispensed()
        Dim code As String = "C" & Unique()
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','2')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'1','10','10','3','001','1','2','2','20991231')", code, "L" & code)
        For Each amount In {"4", "3"}
            Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,WITHDRAW_NO,STATUS_AF,DRUGCOST) VALUES ('10999','1',@p0,'20240105',@p1,'x',@p2,'001',@p3,@p1,'1','1.00')", "7" & Unique(), code, amount, "L" & code)
        Next
        Dim f As New frmDrugCheck
        f.Show()
        f.Button4.PerformClick()
        f.Close()

        Assert.Equal("7", Db.Scalar("SELECT USED FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugDoseGroup: a dose found by its text is opened (frmDrugDoseCode) and its printed short
    ''' form is saved.
    ''' </summary>
    <Fact>
    Public Sub DoseGetsItsPrintedForm()
        Dim dose As String = "ทดสอบ" & Unique() & " วันละ 3 ครั้ง"
        Db.Run("INSERT INTO d_drug_dose (DRUG_DOSE,DOSE_PREFIX) VALUES (@p0,'T3')", dose)
        OnDialog(Of frmDrugDoseCode)(
            Sub(d)
                d.txtDOSE3.Text = "1x3 pc"
                d.cmdSave.PerformClick()
            End Sub)
        Dim f As New frmDrugDoseGroup
        f.Show()
        f.txtSearch.Text = dose
        f.cmdSearch.PerformClick()
        f.ListView1.Items(0).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        Invoke(f, "ListView1_DoubleClick", EventArgs.Empty)
        f.Close()

        Assert.Equal("1x3 pc", Db.Scalar("SELECT DOSE_PRINT FROM d_drug_dose WHERE DRUG_DOSE = @p0", dose))
    End Sub

    ''' <summary>
    ''' frmDrugEditUnit: a lot's unit is changed in the inner store, the dispensary and what was
    ''' dispensed from it.
    ''' </summary>
    <Fact>
    Public Sub LotUnitIsChangedEverywhere()
        Dim code As String = "U" & Unique()
        DrugInStore(code, "ยาแก้หน่วย" & code, code, 10, "admin")
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,DATE_EXPIRED,STATUS_AF) VALUES (@p0,@p0,@p1,'1','10','10','1','002','1','2','20991231','1')", code, "L" & code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,STATUS_AF) VALUES ('10999','1',@p0,'20240105',@p1,'x','1','002',@p2,'1')", "7" & Unique(), code, "L" & code)
        Dim f As New frmDrugEditUnit
        f.Show()
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.ListView2.Items(0).Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        Assert.Equal("L" & code, f.txtLOT_NO.Text)
        f.txtUNIT.Text = "001"
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Equal("001", Db.Scalar("SELECT SUB_UNIT FROM d_drug_withdraw WHERE DRUG_ID = @p0", code))
        Assert.Equal("001", Db.Scalar("SELECT SUB_UNIT FROM d_drug_in WHERE DRUG_ID = @p0", code))
        Assert.Equal("001", Db.Scalar("SELECT UNIT FROM m_drug_opd WHERE DIDSTD = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugEmpty: a drug with 5 left in the dispensary and a warning level of 10 is listed; it is
    ''' picked into the withdrawal list, which Print hands to the viewer.
    ''' </summary>
    <Fact>
    Public Sub DrugsToWithdrawAreListedAndPrinted()
        Dim code As String = "E" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS,AMOUNT_WARNING) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1','10')", code, "ยาต้องเบิก" & code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,AMOUNT_ALL,USED,SUB_UNIT,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'20','15','001','1','20991231')", code, "L" & code)
        Dim f As New frmDrugEmpty
        f.Show()
        WaitFor(Function() f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.Text = code))
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code)
        Assert.Equal("5", item.SubItems(2).Text)
        item.Selected = True
        Invoke(f, "ListView1_DoubleClick", EventArgs.Empty)
        Dim rows As DataTable = ReportRows(f.cmdPrint)
        f.Close()

        Assert.Equal("ยาต้องเบิก" & code, rows.Rows(0)("FIELD4"))
    End Sub

    ''' <summary>
    ''' frmDrugExpired, the dispensary: a lot with 6 of 10 units left that expires in the range is
    ''' listed and written off: the write-off keeps its 6 units and the lot counts as used up.
    ''' </summary>
    <Fact>
    Public Sub ExpiredLotOfTheDispensaryIsWrittenOff()
        Dim code As String = "X" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาหมดอายุนอก" & code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,DATE_EXPIRED,STATUS_AF) VALUES (@p0,@p0,@p1,'10','4','001','1','2','20240610','2')", code, "L" & code)
        WriteOffInTheOuterStore(code)

        Assert.Equal("6", Db.Scalar("SELECT AMOUNT FROM d_drug_expire WHERE DRUG_ID = @p0 AND LOT_NO = @p1", code, "L" & code))
        Assert.Equal("10", Db.Scalar("SELECT USED FROM d_drug_withdraw WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>frmDrugExpired, the outer store: the drug's lot expiring in June 2024 is listed and written off.</summary>
    Friend Shared Sub WriteOffInTheOuterStore(ByVal code As String)
        Dim f As New frmDrugExpired
        f.Show()
        f.RadioButton2.PerformClick()
        f.opt1.Checked = True
        f.DateTimePicker1.Value = New Date(2024, 6, 1)
        f.DateTimePicker2.Value = New Date(2024, 6, 30)
        f.cmdProcess.PerformClick()
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(8).Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.cmdSave.PerformClick()
        f.Close()
    End Sub

    ''' <summary>
    ''' frmDrugExpireDo: a write-off of 12 units made in the range is listed with its drug.
    ''' </summary>
    <Fact>
    Public Sub WriteOffsOfTheRangeAreListed()
        Dim code As String = "Z" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาจำหน่าย" & code)
        Db.Run("INSERT INTO d_drug_expire (DRUG_ID,LOT_NO,DATE_EXPIRED,AMOUNT,UNIT,UNIT_COST,UNIT_PRICE,D_UPDATE,STATUS_AF) VALUES (@p0,@p1,'20240301','12','001','1.00','2.00','20240315120000','1')", code, "L" & code)
        Dim f As New frmDrugExpireDo
        f.Show()
        f.opt1.Checked = True
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(2).Text = "ยาจำหน่าย" & code)
        f.Close()

        Assert.Equal("12", item.SubItems(5).Text)
    End Sub
    ''' <summary>
    ''' frmDrugFe, iron for children of 0-5: of a village's two small children, the one who got an iron
    ''' supplement in the range is counted as received.
    ''' </summary>
    <Fact>
    Public Sub IronSupplementCoverageCountsTheVillagesChildren()
        Dim code As String = Unique()
        Dim village As String = "9" & code.Substring(3)
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,VILLANAME,CHANGWAT,AMPUR,TAMBON) VALUES ('10999',@p0,'1',@p1,'บ้านธาตุเหล็ก','10','01','01')", "H" & code, village)
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS,ANTIBIOTIC) VALUES ('20240101120000','admin','03',@p0,'ธาตุเหล็กน้ำ','001','1','5'),('20240101120000','admin','03',@p1,'พาราน้ำ','001','1','0')", "F" & code, "G" & code)
        For Each child In {({"A", "F"}), ({"B", "G"})}
            Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,TYPEAREA,STATUS_AF) VALUES ('10999',@p0,@p1,'001',@p2,@p2,'1','20210101','9','1','1')", child(0) & code, "H" & code, ModEnCrypt.Encode("เด็ก"))
            Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,STATUS_AF) VALUES ('10999',@p0,@p1,'20240315',@p2,'x','1','001','1')", child(0) & code, "7" & Unique(), child(1) & code)
        Next
        Dim f As New frmDrugFe
        f.Show()
        f.RadioButton1.Checked = True
        f.DateTimePicker1.Value = New Date(2024, 1, 1)
        f.DateTimePicker2.Value = New Date(2024, 12, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = village)
        f.Close()

        Assert.Equal({"2", "1"}, {item.SubItems(3).Text, item.SubItems(4).Text})
    End Sub

    ''' <summary>
    ''' frmDrugInAdjust: the receipt of a lot that nothing was withdrawn from is cancelled.
    ''' </summary>
    <Fact>
    Public Sub UnusedReceiptOfALotIsCancelled()
        Dim code As String = "Q" & Unique()
        DrugInStore(code, "ยายกเลิกรับ" & code, code, 10, "admin")
        Dim f As New frmDrugInAdjust
        f.Show()
        f.RadioButton1.Checked = True
        Invoke(f, "RadioButton1_Click", EventArgs.Empty)
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        Dim lot As ListViewItem = f.ListView2.Items(0)
        Assert.Equal({"L" & code, "100", "0"}, {lot.SubItems(2).Text, lot.SubItems(3).Text, lot.SubItems(4).Text})
        lot.Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Equal("0", Db.Scalar("SELECT COUNT(*) FROM d_drug_in WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugLabelNon: a blank label of a chosen drug is handed to the viewer with the drug's name.
    ''' </summary>
    <Fact>
    Public Sub BlankLabelCarriesTheDrug()
        Dim code As String = "N" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาฉลาก" & code)
        Dim view As String = PrintView1
        PrintView1 = "1"
        Try
            Dim f As New frmDrugLabelNon
            f.Show()
            f.cboDrug.SelectedValue = code
            Dim rows As DataTable = ReportRows(f.cmdPrint)
            f.Close()

            Assert.Contains("ยา: ยาฉลาก" & code, CStr(rows.Rows(0)("FIELD4")))
        Finally
            PrintView1 = view
        End Try
    End Sub

    ''' <summary>
    ''' frmDrugLotSelect: for a drug wanted 2 at a time, a dispensary lot with 7 left is offered and
    ''' the one picked is handed on with its withdrawal slip.
    ''' </summary>
    <Fact>
    Public Sub LotIsPickedForTheDrug()
        Dim code As String = "O" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาเลือกล็อต" & code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,AMOUNT_ALL,USED,SUB_UNIT,DATE_EXPIRED,STATUS_AF) VALUES (@p0,@p1,@p2,'10','3','001','20991231','1')", "S" & code, code, "L" & code)
        dDIDSTD = code
        dDrugAmount = "2"
        dLotNo = ""
        Dim f As New frmDrugLotSelect
        f.Show()
        f.ListView1.Items(0).Selected = True
        Invoke(f, "ListView1_DoubleClick", EventArgs.Empty)

        Assert.Equal("L" & code, dLotNo)
        Assert.Equal("S" & code, dWithdrawNo)
    End Sub

    ''' <summary>
    ''' frmDrugNoSTD: dispensings recorded under a name without a drug code get the 24-digit code the
    ''' user picks from the standard list.
    ''' </summary>
    <Fact>
    Public Sub DispensingsWithoutACodeGetTheStandardCode()
        Dim code As String = Unique()
        Dim name As String = "ไม่มีรหัส" & code
        Dim std As String = "1011" & code & "0000000000"
        Db.Run("INSERT INTO l_drugs (STD_CODE,TRADENAME,DRUGNAME,UNIT) VALUES (@p0,@p1,@p1,'TAB')", std, name)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,STATUS_AF) VALUES ('10999','1',@p0,'20240315','',@p1,'3','001','1')", "7" & code, name)
        Dim f As New frmDrugNoSTD
        f.Show()
        f.optOPD.Checked = True
        Invoke(f, "optOPD_Click", EventArgs.Empty)
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = name).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.txtDIDSTD.Text = std
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Equal(std, Db.Scalar("SELECT DIDSTD FROM m_drug_opd WHERE SEQ = @p0", "7" & code))
    End Sub

    ''' <summary>
    ''' frmDrugOutUseTime: 8 units of a drug dispensed from dispensary lots in the range are listed.
    ''' </summary>
    <Fact>
    Public Sub DispensaryUseOfTheRangeIsListed()
        Dim code As String = "R" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาใช้ช่วง" & code)
        For Each amount In {"5", "3"}
            Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,WITHDRAW_NO,STATUS_AF,DRUGCOST) VALUES ('10999','1',@p0,'20240315',@p1,'x',@p2,'001',@p3,@p1,'1','1.00')", "7" & Unique(), code, amount, "L" & code)
        Next
        Dim f As New frmDrugOutUseTime
        f.Show()
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = code)
        f.Close()

        Assert.Equal("8", item.SubItems(3).Text)
    End Sub

    ''' <summary>
    ''' frmDrugWithdrawAll: 30 units of a lot withdrawn from the inner store in the range are listed
    ''' with their cost (30.00) and sale value (60.00).
    ''' </summary>
    <Fact>
    Public Sub WithdrawalsOfTheRangeAreListed()
        Dim code As String = "V" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาเบิกช่วง" & code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240310','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'3','10','30','0','001','1','2','1','20991231')", code, "L" & code)
        Dim f As New frmDrugWithdrawAll
        f.Show()
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = "ยาเบิกช่วง" & code)
        f.Close()

        Assert.Equal({"30", "30.00", "60.00"}, {item.SubItems(4).Text, item.SubItems(6).Text, item.SubItems(7).Text})
    End Sub
    ''' <summary>
    ''' frmDrugOutTotal → Process: the dispensary's stock is counted afresh; a lot of 50 units withdrawn
    ''' to it with 12 dispensed leaves 38.
    ''' </summary>
    <Fact>
    Public Sub DispensaryStockIsCountedAfresh()
        Dim code As String = "G" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาคลังนอก" & code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'5','10','50','0','001','1','2','1','20991231')", code, "L" & code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,WITHDRAW_NO,STATUS_AF,DRUGCOST) VALUES ('10999','1',@p0,'20240105',@p1,'x','12','001',@p2,@p1,'1','1.00')", "7" & Unique(), code, "L" & code)
        Dim f As New frmDrugOutTotal
        f.Show()
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.Text = code)
        f.Close()

        Assert.Equal("38", item.SubItems(2).Text)
        Assert.Equal("38", Db.Scalar("SELECT AMOUNT FROM d_drug_amount WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>
    ''' frmPersonDrugAllergy: a resident with a recorded drug allergy is listed with one allergy, and
    ''' picking him lists the drug.
    ''' </summary>
    <Fact>
    Public Sub ResidentsWithDrugAllergiesAreListed()
        Dim pid As String = "8" & Unique().Substring(3)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,TYPEAREA,STATUS_AF) VALUES ('10999',@p0,'1','003',@p1,@p2,'1','19700101','9','1','1')", pid, ModEnCrypt.Encode("สมปอง"), ModEnCrypt.Encode("แพ้ยา"))
        Db.Run("INSERT INTO m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,INFORMANT,INFORMHOSP,STATUS_AF) VALUES ('10999',@p0,'20240315','101110000001010121181138','Amoxicillin','1','1','1','10999','1')", pid)
        Dim f As New frmPersonDrugAllergy
        f.Show()
        f.cmdProcess.PerformClick()
        Dim person As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.Text = pid)
        Dim allergies As String = person.SubItems(person.SubItems.Count - 1).Text
        person.Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        Dim drug As String = f.ListView2.Items(0).SubItems(1).Text
        f.Close()

        Assert.Equal("1", allergies)
        Assert.Equal("Amoxicillin", drug)
    End Sub

    ''' <summary>
    ''' frmPlanDug, the purchase plan of the fiscal year: 30 units dispensed in the last fiscal year
    ''' show as its use, and the three years' average (10) as the use to plan for.
    ''' </summary>
    <Fact>
    Public Sub PurchasePlanAveragesThreeYearsUse()
        Dim code As String = "P" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS,DRUGCOST) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1','1.00')", code, "ยาแผน" & code)
        Dim lastYear As String = (CInt(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 544).ToString() & "0315"
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,STATUS_AF) VALUES ('10999','1',@p0,@p1,@p2,'x','30','001','1')", "7" & Unique(), lastYear, code)
        Dim f As New frmPlanDug
        f.Show()
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = "ยาแผน" & code)
        f.Close()

        Assert.Equal({"0", "0", "30", "10"}, {item.SubItems(4).Text, item.SubItems(5).Text, item.SubItems(6).Text, item.SubItems(7).Text})
    End Sub

    ''' <summary>
    ''' frmPrepack: a tube label of 10 units of a dispensary lot is handed to the viewer three to a
    ''' sheet, with the drug, amount and lot.
    ''' </summary>
    <Fact>
    Public Sub PrepackLabelCarriesTheLot()
        Dim code As String = "K" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาแพ็ค" & code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,AMOUNT_ALL,USED,SUB_UNIT,DATE_EXPIRED,STATUS_AF) VALUES (@p0,@p0,@p1,'100','0','001','20991231','1')", code, "L" & code)
        Dim view As String = PrintView1
        PrintView1 = "1"
        Try
            Dim f As New frmPrepack
            f.Show()
            f.cboDrug.SelectedValue = code
            Invoke(f, "cboDrug_SelectionChangeCommitted", EventArgs.Empty)
            Invoke(f, "cboLot_No_SelectionChangeCommitted", EventArgs.Empty)
            f.RadioButton1.Checked = True
            f.NumericUpDown1.Value = 1
            f.txtAmount.Text = "10"
            Dim rows As DataTable = ReportRows(f.cmdPrint)
            f.Close()

            Assert.Equal(3, rows.Rows.Count)
            Assert.StartsWith("ยาแพ็ค" & code & " # 10", CStr(rows.Rows(0)("FIELD1")))
            Assert.Contains("LOT No. L" & code, CStr(rows.Rows(0)("FIELD1")))
        Finally
            PrintView1 = view
        End Try
    End Sub
    ''' <summary>
    ''' frmRptDrugInAll: a receipt of 10 packs of 10 into the inner store in the range is listed with
    ''' its 100 units, cost 100.00 and sale value 200.00.
    ''' </summary>
    <Fact>
    Public Sub ReceiptsOfTheRangeAreListed()
        Dim code As String = "I" & Unique()
        DrugInStore(code, "ยารับช่วง" & code, code, 10, "admin")
        Db.Run("UPDATE d_input_no SET DATE_IN = '20190505' WHERE REGIS_NO = @p0", code)
        Dim f As New frmRptDrugInAll
        f.Show()
        f.DateTimePicker1.Value = New Date(2019, 5, 1)
        f.DateTimePicker2.Value = New Date(2019, 5, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = "ยารับช่วง" & code)
        f.Close()

        Assert.Equal({"10", "100", "100.00", "200.00"}, {item.SubItems(4).Text, item.SubItems(6).Text, item.SubItems(8).Text, item.SubItems(9).Text})
    End Sub

    ''' <summary>
    ''' frmRptDrugOut, the dispensary's stock: a confirmed lot of 40 units with 15 used shows 25 left,
    ''' worth 25.00 at cost.
    ''' </summary>
    <Fact>
    Public Sub DispensaryStockReportShowsWhatIsLeft()
        Dim code As String = "D" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาคงเหลือนอก" & code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','2')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,DATE_EXPIRED,STATUS_AF) VALUES (@p0,@p0,@p1,'4','10','40','15','001','1','2','20991231','2')", code, "L" & code)
        Dim f As New frmRptDrugOut
        f.Show()
        f.RadioButton1.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = "ยาคงเหลือนอก" & code)
        f.Close()

        Assert.Equal({"25", "25.00", "50.00"}, {item.SubItems(4).Text, item.SubItems(6).Text, item.SubItems(7).Text})
    End Sub

    ''' <summary>
    ''' frmRptDrugOutStock: 4 units dispensed in the range that were never cut from a lot are listed.
    ''' </summary>
    <Fact>
    Public Sub DispensingsNotCutFromStockAreListed()
        Dim code As String = "H" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยายังไม่ตัด" & code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,STATUS_AF) VALUES ('10999','1',@p0,'20240420',@p1,'x','4','001','','1')", "7" & Unique(), code)
        Dim f As New frmRptDrugOutStock
        f.Show()
        f.DateTimePicker1.Value = New Date(2024, 4, 1)
        f.DateTimePicker2.Value = New Date(2024, 4, 30)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(2).Text = "ยายังไม่ตัด" & code)
        f.Close()

        Assert.Equal("4", item.SubItems(3).Text)
    End Sub

    ''' <summary>
    ''' frmRptDrugUsed: 6 units dispensed from a dispensary lot in the range at 1.50 cost and 3.00 price
    ''' are reported with their 9.00 cost and 18.00 sale value.
    ''' </summary>
    <Fact>
    Public Sub DrugUseOfTheRangeIsReported()
        Dim code As String = "M" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาใช้" & code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','2')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'5','10','50','6','001','1.5','3','2','20991231')", code, "L" & code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,DRUGCOST,DRUGPRICE,LOT_NO,WITHDRAW_NO,STATUS_AF) VALUES ('10999','1',@p0,'20240702',@p1,'x','6','001','1.50','3.00',@p2,@p1,'1')", "7" & Unique(), code, "L" & code)
        Dim f As New frmRptDrugUsed
        f.Show()
        f.cboTYPE_OUT.SelectedIndex = 0
        f.DateTimePicker1.Value = New Date(2024, 7, 1)
        f.DateTimePicker2.Value = New Date(2024, 7, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(6).Text = code)
        f.Close()

        Assert.Equal({"6", "9.00", "18.00"}, {item.SubItems(2).Text, item.SubItems(4).Text, item.SubItems(5).Text})
    End Sub
    ''' <summary>
    ''' frmDrugAcc_DrugOut, the dispensary's stock card of a drug: the days it was dispensed are listed
    ''' in order with what each gave out.
    ''' </summary>
    <Fact>
    Public Sub DispensaryStockCardListsTheDays()
        Dim code As String = ("AC" & Unique()).PadRight(24, "0"c)
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาการ์ดนอก" & code.Substring(2, 10))
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','2')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,EXPIRED_AMOUNT,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,'L1','5','10','50','8','0','001','1','2','2','20991231')", code)
        For Each day In {({"20240305", "5"}), ({"20240306", "3"})}
            Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,DRUGCOST,DRUGPRICE,LOT_NO,WITHDRAW_NO,STATUS_AF) VALUES ('10999','1',@p0,@p1,@p2,'x',@p3,'001','1.00','2.00','L1',@p2,'1')", "7" & Unique(), day(0), code, day(1))
        Next
        Dim f As New frmDrugAcc_DrugOut
        f.Show()
        f.cboDrug.SelectedValue = code
        Invoke(f, "cboDrug_SelectionChangeCommitted", EventArgs.Empty)
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim paid As List(Of String) = f.ListView1.Items.Cast(Of ListViewItem).Skip(1).Select(Function(x) x.SubItems(3).Text).ToList()
        f.Close()

        Assert.Equal({"5", "3"}, paid)
    End Sub

    ''' <summary>
    ''' frmDrugInReportAccount, the inner store's account: 10 packs received before the range at 100.00
    ''' a pack and 4 of them withdrawn in it: 10 brought forward worth 1,000.00, 4 out worth 400.00, 6
    ''' left.
    ''' </summary>
    <Fact>
    Public Sub InnerStoreAccountBalancesTheDrug()
        Dim code As String = "IA" & Unique()
        DrugInStore(code, "ยาบัญชีใน" & code, code, 10, "admin")
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240310','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'4','10','40','0','001','1','2','1','20991231')", code, "L" & code)
        Dim f As New frmDrugInReportAccount
        f.Show()
        f.RadioButton1.Checked = True
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = "ยาบัญชีใน" & code)
        f.Close()

        Assert.Equal({"10", "1,000.00", "0", "4 (10)", "400.00", "6"}, {item.SubItems(2).Text, item.SubItems(3).Text, item.SubItems(4).Text, item.SubItems(6).Text, item.SubItems(7).Text, item.SubItems(8).Text})
    End Sub

    ''' <summary>
    ''' frmDrugOutReportAccount, the dispensary's account: 50 units withdrawn to it before the range and
    ''' 12 dispensed in it at 1.00 leave 38.
    ''' </summary>
    <Fact>
    Public Sub DispensaryAccountBalancesTheDrug()
        Dim code As String = "OA" & Unique()
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยาบัญชีนอก" & code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','2')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,EXPIRED_AMOUNT,SUB_UNIT,UNIT_COST,UNIT_PRICE,STATUS_AF,DATE_EXPIRED) VALUES (@p0,@p0,@p1,'5','10','50','12','0','001','1','2','2','20991231')", code, "L" & code)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,DRUGCOST,LOT_NO,WITHDRAW_NO,STATUS_AF) VALUES ('10999','1',@p0,'20240315',@p1,'x','12','001','1.00',@p2,@p1,'1')", "7" & Unique(), code, "L" & code)
        Dim f As New frmDrugOutReportAccount
        f.Show()
        f.RadioButton1.Checked = True
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = "ยาบัญชีนอก" & code)
        f.Close()

        Assert.Equal({"50", "0", "12", "12.00", "38"}, {item.SubItems(2).Text, item.SubItems(4).Text, item.SubItems(6).Text, item.SubItems(7).Text, item.SubItems(8).Text})
    End Sub

    ''' <summary>
    ''' Both account screens with the store box ticked filter their report table by the store: the
    ''' query runs without an error.
    ''' </summary>
    <Fact>
    Public Sub AccountsFilterByTheTickedStore()
        Db.Run("INSERT INTO d_drug_store (STORE_NAME,STATUS_AF) VALUES ('คลังทดสอบ','1')")
        Try
            For Each f As Form In {New frmDrugInReportAccount, CType(New frmDrugOutReportAccount, Form)}
                f.Show()
                CType(f.Controls.Find("CheckBox1", True)(0), CheckBox).Checked = True
                Dialogs.Answering("OK")
                CType(f.Controls.Find("cmdProcess", True)(0), Button).PerformClick()
                Application.DoEvents()
                f.Close()
                Assert.Empty(Dialogs.Shown)
            Next
        Finally
            Db.Run("DELETE FROM d_drug_store WHERE STORE_NAME = 'คลังทดสอบ'")
        End Try
    End Sub
    ''' <summary>
    ''' frmReportCostPrice: a visit of the chosen right with a drug charge of 20.00 cost and 50.00
    ''' price is reported under the drug category.
    ''' </summary>
    <Fact>
    Public Sub CostAndPriceAreReportedByCategory()
        Dim code As String = Unique()
        Dim pid As String = "C" & code.Substring(4)
        Dim seq As String = "5" & code
        Db.Run("INSERT INTO l_instype_new (INSTYPE_CODE,INSTYPE_DESC) VALUES ('T9','สิทธิทดสอบ')")
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,TYPEAREA,STATUS_AF) VALUES ('10999',@p0,'1','003',@p1,@p1,'1','19700101','9','1','1')", pid, ModEnCrypt.Encode("ต้นทุน"))
        Db.Run("INSERT INTO m_service (HOSPCODE,PID,SEQ,DATE_SERV,INSTYPE,STATUS_AF) VALUES ('10999',@p0,@p1,'20180210','T9','1')", pid, seq)
        Db.Run("INSERT INTO m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CHARGEITEM,COST,PRICE,STATUS_AF) VALUES ('10999',@p0,@p1,'20180210','03','20.00','50.00','1')", pid, seq)
        Dim f As New frmReportCostPrice
        f.Show()
        f.DateTimePicker1.Value = New Date(2018, 2, 1)
        f.DateTimePicker2.Value = New Date(2018, 2, 28)
        f.cmdProcess.PerformClick()
        f.cboINSTYPE.SelectedValue = "T9"
        f.cmdShow2.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.Text = "03")
        f.Close()

        Assert.Equal({"1", "20.00", "50.00"}, {item.SubItems(2).Text, item.SubItems(3).Text, item.SubItems(4).Text})
    End Sub

    ''' <summary>
    ''' frmReportDrugACC, the inner store's stock card: 100 units received before the month are brought
    ''' forward, and the month's withdrawal of 40 leaves 60.
    ''' </summary>
    <Fact>
    Public Sub InnerStockCardBringsTheBalanceForward()
        Dim code As String = "SC" & Unique()
        DrugInStore(code, "ยาการ์ดใน" & code, code, 10, "admin")
        Db.Run("UPDATE d_drug_in SET PAPER_NO = 'IN-1', TYPE_IN = '1' WHERE REGIS_NO = @p0", code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,PAPER_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'OUT-1','20240310','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,DATE_EXPIRED,STATUS_AF,STORE_TYPE) VALUES (@p0,@p0,@p1,'4','10','40','0','001','1','2','20991231','1','1')", code, "L" & code)
        Dim f As New frmReportDrugACC
        f.Show()
        f.cboDrug.SelectedValue = code
        Invoke(f, "cboDrug_SelectionChangeCommitted", EventArgs.Empty)
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim rows As List(Of ListViewItem) = f.ListView1.Items.Cast(Of ListViewItem).ToList()
        f.Close()

        Assert.Equal({"ยอดยกมา", "100"}, {rows(0).SubItems(2).Text, rows(0).SubItems(7).Text})
        Assert.Equal({"40", "60"}, {rows(1).SubItems(6).Text, rows(1).SubItems(7).Text})
    End Sub

    ''' <summary>
    ''' frmRptBank, the bank account register: 1,000 brought forward, 500 in and 200 out for utilities
    ''' in the month leave 1,300.
    ''' </summary>
    <Fact>
    Public Sub BankRegisterRunsTheBalance()
        Dim bank As String = "ธนาคารทะเบียน" & Unique()
        Db.Run("INSERT INTO acc_bank (BANK,BANK_NO,STATUS_AF) VALUES (@p0,'999-1','1')", bank)
        Dim id As String = Db.Scalar("SELECT ROWID FROM acc_bank WHERE BANK = @p0", bank)
        For Each entry In {({"20240101", "0", "00", "1000.00"}), ({"20240310", "1", "01", "500.00"}), ({"20240315", "2", "3", "200.00"})}
            Db.Run("INSERT INTO acc_bank_data (DATE_SERV,MTYPE,SUB_TYPE,BANK_ID,PAPER,REMARK,AMOUNT,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,'P','R',@p4,'1')", entry(0), entry(1), entry(2), id, entry(3))
        Next
        Dim f As New frmRptBank
        f.Show()
        f.cboItem.SelectedValue = CInt(id)
        f.DateTimePicker1.Value = New Date(2024, 3, 1)
        f.DateTimePicker2.Value = New Date(2024, 3, 31)
        f.cmdProcess.PerformClick()
        Dim rows As List(Of ListViewItem) = f.ListView1.Items.Cast(Of ListViewItem).ToList()
        f.Close()

        Assert.Equal("1,000.00", rows(0).SubItems(5).Text)
        Assert.Equal({"500.00", "1,500.00"}, {rows(1).SubItems(3).Text, rows(1).SubItems(5).Text})
        Assert.Equal({"200.00", "1,300.00", "200.00"}, {rows(2).SubItems(4).Text, rows(2).SubItems(5).Text, rows(2).SubItems(10).Text})
    End Sub

    ''' <summary>
    ''' frmVaccineBirth: a resident child born in the range is found with the date of its BCG.
    ''' </summary>
    <Fact>
    Public Sub ChildrenBornInTheRangeAreFoundWithTheirVaccines()
        Dim code As String = Unique()
        Dim pid As String = "V" & code.Substring(3)
        Db.Run("INSERT INTO m_home (HOSPCODE,HID,HOUSE,VILLAGE,TAMBON) VALUES ('10999',@p0,'2','01','01')", "VH" & code)
        Db.Run("INSERT INTO m_person (HOSPCODE,PID,HID,HN,CID,PRENAME,NAME,LNAME,SEX,BIRTH,DISCHARGE,TYPEAREA,STATUS_AF) VALUES ('10999',@p0,@p1,@p0,@p2,'001',@p3,@p3,'1','20230510','9','1','1')", pid, "VH" & code, ModEnCrypt.Encode("1" & code & "00"), ModEnCrypt.Encode("วัคซีน"))
        Db.Run("INSERT INTO m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,STATUS_AF) VALUES ('10999',@p0,@p1,'20230511','010','1')", pid, "4" & code)
        Dim f As New frmVaccineBirth
        f.Show()
        f.DateTimePicker1.Value = New Date(2023, 5, 1)
        f.DateTimePicker2.Value = New Date(2023, 5, 31)
        f.cmdProcSearch.PerformClick()
        Dim listed As Boolean = f.ListView2.Items.Cast(Of ListViewItem).Any(Function(x) x.SubItems(1).Text = pid)
        f.Close()

        Assert.True(listed)
        Assert.Equal("20230511", Db.Scalar("SELECT BCG FROM r_epi_5 WHERE PID = @p0", pid))
    End Sub
    ''' <summary>frmDrugInAdjust: the receipt of a lot that was partly withdrawn can't be cancelled.</summary>
    <Fact>
    Public Sub WithdrawnReceiptIsNotCancelled()
        Dim code As String = "QW" & Unique()
        DrugInStore(code, "ยาเบิกแล้ว" & code, code, 10, "admin")
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,DATE_OUT,TYPE_OUT,STATUS_AF) VALUES ('10999',@p0,'20240101','1','1')", code)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,AMOUNT_UNIT,AMOUNT_ALL,USED,SUB_UNIT,UNIT_COST,UNIT_PRICE,DATE_EXPIRED,STATUS_AF) VALUES (@p0,@p0,@p1,'2','10','20','0','001','1','2','20991231','1')", code, "L" & code)
        Dim f As New frmDrugInAdjust
        f.Show()
        f.RadioButton1.Checked = True
        Invoke(f, "RadioButton1_Click", EventArgs.Empty)
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = code).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.ListView2.Items(0).Selected = True
        Invoke(f, "ListView2_Click", EventArgs.Empty)
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Contains("ไม่สามารถยกเลิกการรับได้ เนื่องจากมีการเบิกจ่ายแล้ว!!!", Dialogs.Shown)
        Assert.Equal("1", Db.Scalar("SELECT COUNT(*) FROM d_drug_in WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>frmDrugBuy: a purchase plan without the person who asks for it is not saved.</summary>
    <Fact>
    Public Sub PurchasePlanNeedsItsRequester()
        Dim before As String = Db.Scalar("SELECT COUNT(*) FROM d_drug_po_no")
        Dim f As New frmDrugBuy
        f.Show()
        f.txtPROVIDER.Text = ""
        f.Button1.PerformClick()
        f.Close()

        Assert.Contains("เลือกผู้เบิกก่อน!!!", Dialogs.Shown)
        Assert.Equal(before, Db.Scalar("SELECT COUNT(*) FROM d_drug_po_no"))
    End Sub

    ''' <summary>frmDrugExpired: the expiry report asks which store first.</summary>
    <Fact>
    Public Sub ExpiryReportAsksForTheStore()
        Dim f As New frmDrugExpired
        f.Show()
        f.RadioButton1.Checked = False
        f.RadioButton2.Checked = False
        f.cmdProcess.PerformClick()
        Dim listed As Integer = f.ListView1.Items.Count
        f.Close()

        Assert.Contains("กรุณาเลือกคลังยาก่อน", Dialogs.Shown)
        Assert.Equal(0, listed)
    End Sub

    ''' <summary>frmDrugNoSTD: a drug name is not coded without the 24-digit code.</summary>
    <Fact>
    Public Sub StandardCodeIsNeededToCodeADrug()
        Dim name As String = "ไม่ใส่รหัส" & Unique()
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,STATUS_AF) VALUES ('10999','1',@p0,'20240315','',@p1,'3','001','1')", "7" & Unique(), name)
        Dim f As New frmDrugNoSTD
        f.Show()
        f.optOPD.Checked = True
        Invoke(f, "optOPD_Click", EventArgs.Empty)
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(x) x.Text = name).Selected = True
        Invoke(f, "ListView1_Click", EventArgs.Empty)
        f.txtDIDSTD.Text = " "
        f.cmdSave.PerformClick()
        f.Close()

        Assert.Contains("ใส่รหัสยา 24 หลักก่อน!!!", Dialogs.Shown)
        Assert.Equal("", Db.Scalar("SELECT DIDSTD FROM m_drug_opd WHERE DNAME = @p0", name))
    End Sub

    ''' <summary>frmPrepack: no label is printed before a lot is chosen.</summary>
    <Fact>
    Public Sub PrepackLabelNeedsALot()
        Dim f As New frmPrepack
        f.Show()
        f.lblLotNO.Text = ""
        f.txtAmount.Text = "10"
        f.RadioButton1.Checked = True
        f.cmdPrint.PerformClick()
        f.Close()

        Assert.Contains("กำหนด LOT ก่อน!!!", Dialogs.Shown)
    End Sub
End Class
