''' <summary>
''' Jobs of the outer store (dispensary) stock: a withdrawal taken into the outer store, write-offs
''' of its lots and their cancel, the count of its stock and the list of write-offs.
''' </summary>
Public Class DrugStockJobsTests
    Public Sub New()
        Db.Ready()
        Db.Run("INSERT INTO l_unit (UNIT_CODE,UNIT_DESC) SELECT '001','เม็ด' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM l_unit WHERE UNIT_CODE = '001')")
    End Sub

    ''' <summary>Selects the row whose column holds the text and runs the list's click as a user's click does.</summary>
    Friend Shared Sub Pick(ByVal f As Form, ByVal list As ListView, ByVal column As Integer, ByVal text As String, ByVal handler As String)
        DrugJobsTests.WaitFor(Function() list.Items.Cast(Of ListViewItem).Any(Function(x) x.SubItems(column).Text = text))
        list.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(column).Text = text).Selected = True
        DrugJobsTests.Invoke(f, handler, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A drug and a slip (as frmDrugWithdraw writes it) issuing a lot of 200 units at 100.00 cost and
    ''' 200.00 price to the outer store, with the status given; 15 of it dispensed on a visit.
    ''' </summary>
    Friend Shared Sub IssuedLot(ByVal code As String, ByVal status As String, Optional ByVal used As String = "15")
        Db.Run("INSERT INTO l_drugprice (D_UPDATE,USER_REC,CHARGEITEM,DIDSTD,DNAME,UNIT,STATUS) VALUES ('20240101120000','admin','03',@p0,@p1,'001','1')", code, "ยา" & code)
        Db.Run("INSERT INTO d_withdraw_no (HOSPCODE,WITHDRAW_NO,PAPER_NO,DATE_OUT,TYPE_OUT,PROVIDER,REMARK,STATUS_AF,STORE_TYPE) VALUES ('10999',@p0,@p0,'20240101','1','admin','',@p1,'1')", code, status)
        Db.Run("INSERT INTO d_drug_withdraw (WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,UNIT,AMOUNT_UNIT,AMOUNT_ALL,USED,REAL_USED,EXPIRED_AMOUNT,SUB_UNIT,UNIT_COST,UNIT_PRICE,DATE_EXPIRED,STATUS_AF,STORE_TYPE,REMAIN) " &
               "VALUES (@p0,@p0,@p1,'20','001','10','200',@p2,'15','0','001','100','200','20240610',@p3,'1','0')", code, "L" & code, used, status)
        Db.Run("INSERT INTO m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,WITHDRAW_NO,STATUS_AF,DRUGCOST) VALUES ('10999','1',@p0,'20240105',@p1,'x','15','001',@p2,@p1,'1','1.00')", "7" & DrugJobsTests.Unique(), code, "L" & code)
    End Sub

    ''' <summary>A write-off of the 185 left of the lot, made at the time given and cancelled in frmDrugOutTotal.</summary>
    Friend Shared Sub CancelledWriteOff(ByVal code As String, ByVal made As String)
        Db.Run("INSERT INTO d_drug_expire (DRUG_ID,LOT_NO,DATE_EXPIRED,AMOUNT,UNIT,UNIT_COST,UNIT_PRICE,D_UPDATE,USER_REC,STATUS_AF,STORE_TYPE,WITHDRAW_NO) VALUES (@p0,@p1,'20240610','185','001','100','200',@p2,'admin','0','1',@p0)", code, "L" & code, made)
    End Sub

    Private Shared Function Lot(ByVal code As String) As String()
        Return {Db.Scalar("SELECT AMOUNT_ALL FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code), Db.Scalar("SELECT USED FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code),
                Db.Scalar("SELECT EXPIRED_AMOUNT FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code), Db.Scalar("SELECT IFNULL(DATA_LOCK,'') FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code)}
    End Function

    ''' <summary>
    ''' The menu's "take into the outer store" (frmSearchWithdrawNo) lists the slip frmDrugWithdraw
    ''' wrote; the user picks it and confirms: it leaves the list, and frmRptDrugOut shows its 185 left.
    ''' </summary>
    <Fact>
    Public Sub IssueIsTakenIntoTheOuterStoreAndReported()
        Dim code As String = "A" & DrugJobsTests.Unique()
        IssuedLot(code, "1")
        Dim main As New frmMain
        main.Show()
        main.MenuStrip1.Items.Cast(Of ToolStripMenuItem).SelectMany(Function(g) g.DropDownItems.Cast(Of ToolStripMenuItem)).First(Function(i) CStr(i.Tag) = "frmSearchWithdrawNo").PerformClick()
        main.Hide()
        Dim f As frmSearchWithdrawNo = Application.OpenForms.OfType(Of frmSearchWithdrawNo)().Single()
        Pick(f, f.ListView1, 0, code, "ListView1_Click")
        Dim stillListed As Boolean = f.ListView1.Items.Cast(Of ListViewItem).Any(Function(x) x.Text = code)
        f.Close()
        Dim r As New frmRptDrugOut
        r.Show()
        r.RadioButton1.PerformClick()
        Dim item As ListViewItem = r.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(1).Text = "ยา" & code)
        r.Close()

        Assert.False(stillListed)
        Assert.Equal("185", item.SubItems(4).Text)
    End Sub

    ''' <summary>
    ''' frmDrugWithdraw → search: the dialog still lists received slips; one picked opens locked.
    ''' </summary>
    <Fact>
    Public Sub ReceivedSlipOpensLockedInTheWithdrawalScreen()
        Dim code As String = "R" & DrugJobsTests.Unique()
        IssuedLot(code, "2")
        DrugJobsTests.OnDialog(Of frmSearchWithdrawNo)(Sub(d) Pick(d, d.ListView1, 0, code, "ListView1_Click"))
        Dim f As New frmDrugWithdraw
        f.Show()
        f.cmdSerachRegNo.PerformClick()
        Dim slip As String = f.lblRegNO.Text
        Dim locked As Boolean = Not f.cmdAdd2.Enabled
        f.Close()

        Assert.Equal(code, slip)
        Assert.True(locked)
    End Sub

    ''' <summary>
    ''' frmDrugOutTotal: the lot (200, 15 dispensed) is written off ("จำหน่าย", 185) and the write-off
    ''' cancelled ("ยกเลิกการจำหน่าย"): the lot reads 200 with 15 used again, open to dispensing.
    ''' </summary>
    <Fact>
    Public Sub CancelledWriteOffLeavesTheLotAsBefore()
        Dim code As String = "B" & DrugJobsTests.Unique()
        IssuedLot(code, "2")
        Dim f As New frmDrugOutTotal
        f.Show()
        f.cmdProcess.PerformClick()
        Pick(f, f.ListView1, 0, code, "ListView1_Click")
        Pick(f, f.ListView2, 1, code, "ListView2_Click")
        f.Button2.PerformClick()
        Dim written As String() = Lot(code)
        Pick(f, f.ListView2, 1, code, "ListView2_Click")
        Pick(f, f.ListView4, 1, code, "ListView4_Click")
        f.cmdCancleExpired.PerformClick()
        f.Close()

        Assert.Equal({"200", "200", "185", "1"}, written)
        Assert.Equal({"200", "15", "0", ""}, Lot(code))
    End Sub

    ''' <summary>
    ''' frmDrugExpired writes off the 185 left of the lot: the lot keeps 185 written off, and the next
    ''' count (frmDrugOutTotal → process) leaves none of it in stock.
    ''' </summary>
    <Fact>
    Public Sub WriteOffKeepsItsAmountOutOfTheNextCount()
        Dim code As String = "C" & DrugJobsTests.Unique()
        IssuedLot(code, "2")
        DrugJobsTests.WriteOffInTheOuterStore(code)
        Dim f As New frmDrugOutTotal
        f.Show()
        f.cmdProcess.PerformClick()
        f.Close()

        Assert.Equal({"200", "200", "185"}, Lot(code).Take(3).ToArray())
        Assert.Equal("0", Db.Scalar("SELECT AMOUNT FROM d_drug_amount WHERE DRUG_ID = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugCheck → "ปรับปรุงข้อมูลการใช้": a lot whose use (10) lags what was dispensed (15) and whose
    ''' only write-off was cancelled is set to the 15 dispensed.
    ''' </summary>
    <Fact>
    Public Sub UseOfALotWithACancelledWriteOffFollowsTheDispensing()
        Dim code As String = "D" & DrugJobsTests.Unique()
        IssuedLot(code, "2", "10")
        CancelledWriteOff(code, "20240701120000")
        Dim f As New frmDrugCheck
        f.Show()
        f.Button4.PerformClick()
        f.Close()

        Assert.Equal("15", Db.Scalar("SELECT USED FROM d_drug_withdraw WHERE WITHDRAW_NO = @p0", code))
    End Sub

    ''' <summary>
    ''' frmDrugExpireDo: the 185 written off in frmDrugExpired today show at their value, 18,500.00 cost
    ''' and 37,000.00 price; an earlier write-off of the lot, cancelled, is left out.
    ''' </summary>
    <Fact>
    Public Sub WriteOffsShowTheirValue()
        Dim code As String = "E" & DrugJobsTests.Unique()
        IssuedLot(code, "2")
        CancelledWriteOff(code, DateTime.Today.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "080000")
        DrugJobsTests.WriteOffInTheOuterStore(code)
        Dim f As New frmDrugExpireDo
        f.Show()
        f.opt1.Checked = True
        f.DateTimePicker1.Value = DateTime.Today
        f.DateTimePicker2.Value = DateTime.Today
        f.cmdProcess.PerformClick()
        Dim item As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).Single(Function(x) x.SubItems(2).Text = "ยา" & code)
        f.Close()

        Assert.Equal({"185", "18,500.00", "37,000.00"}, {item.SubItems(5).Text, item.SubItems(7).Text, item.SubItems(8).Text})
    End Sub
End Class
