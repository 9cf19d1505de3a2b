Imports System.Reflection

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

    Private Shared Function Unique() As String
        Return (DateTime.Now.Ticks Mod 10000000000L).ToString("0000000000")
    End Function

    ''' <summary>Runs a user's work on the modal dialog of type T once it shows.</summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal work As Action(Of T))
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

    Private Shared Sub Invoke(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Flags).Invoke(target, New Object() {target, e})
    End Sub

    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        While Not done() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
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

End Class
