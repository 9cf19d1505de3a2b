Imports Microsoft.Reporting.WinForms

''' <summary>
''' The receipt itself: its header in d_input_no (REGIS_NO, the date received, store and sender) and
''' its lots in d_drug_in, as frmDrugInConfirm, frmDrugWithdraw and the stock reports read them.
''' Dates are stored as Gregorian yyyyMMdd; the boxes show them in the Buddhist era.
''' </summary>
Partial Public Class frmDrugInput
    Inherits System.Windows.Forms.Form

    ''' <summary>True while a receipt found by the search is on screen: the header Add then starts a new one.</summary>
    Private tmpUpdate1 As Boolean
    ''' <summary>True while a lot picked from the list is in the entry boxes (tmpROWID).</summary>
    Private tmpUpdate As Boolean
    Private tmpROWID As String = ""
    Private dsRpt As New DataSet
    Private CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>A date box (dd/MM/yyyy in the Buddhist era) as stored, e.g. 15/01/2568 is 20250115.</summary>
    Private Shared Function StoredDate(ByVal box As MaskedTextBox) As String
        Return CDate(box.Text).AddYears(-543).ToString("yyyyMMdd")
    End Function

    ''' <summary>A stored yyyyMMdd date in the given format of the Buddhist era, e.g. 20250115 is 15/01/2568.</summary>
    Private Shared Function ShownDate(ByVal stored As String, ByVal format As String) As String
        Return Date.ParseExact(CDbl(stored.Substring(0, 4)) + 543 & stored.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString(format)
    End Function

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If txtDATE_IN.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่รับยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_IN.Select()
            Exit Sub
        End If
        If txtTYPE_IN.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดประเภทการรับยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTYPE_IN.Select()
            Exit Sub
        End If
        If tmpUpdate1 = True Then
            ' A found receipt is on screen, so this click clears the header for a new one; its number
            ' is given when its first lot is saved.
            lblRegNO.Text = ""
            txtRegNo.Text = ""
            txtTYPE_IN.Text = ""
            txtFROM.Text = ""
            txtREMARK.Text = ""
            ListView1.Items.Clear()
            GroupBox2.Enabled = False
            txtDATE_IN.Enabled = True
            tmpUpdate1 = False
            cmdEdit.Enabled = False
            txtRegNo.Select()
        Else
            GroupBox2.Enabled = True
            cmdAdd2.Enabled = True
            cmdDel.Enabled = False
            txtDNAME.Select()
        End If
    End Sub

    ''' <summary>
    ''' The lot in the entry boxes, in the order of the columns LotColumns names, followed by extra;
    ''' Nothing (after a message) when a box the lot needs is empty or not a number.
    ''' </summary>
    Private Function LotValues(ByVal extra As Object) As Object()
        If lblDRUG_ID.Text = "" Or txtDNAME.Text = "" Then
            MessageBox.Show("กรุณากำหนดรายการยาและเวชภัณฑ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDNAME.Select()
            Return Nothing
        End If
        If txtLOT_NO.Text.Trim = "" Or txtDATE_EXPIRED.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดเลขที่ล๊อตและวันที่หมดอายุก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLOT_NO.Select()
            Return Nothing
        End If
        Try
            Dim amount As Integer = CInt(txtAMOUNT.Text)
            Dim amountUnit As Integer = CInt(txtAMOUNT_UNIT.Text)
            If amount <= 0 Or amountUnit <= 0 Then Throw New FormatException
            Dim stamp As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().Substring(4, 10)
            Return New Object() {lblDRUG_ID.Text, amount, CStr(cboUNIT1.SelectedValue), amountUnit, amount * amountUnit, CStr(cboUNIT2.SelectedValue), stamp, vUSERID,
                                 Val(txtCOST.Text.Replace(",", "")).ToString("0.00"), Val(txtUNIT_COST.Text.Replace(",", "")).ToString("0.00"), Val(txtUNIT_PRICE.Text.Replace(",", "")).ToString("0.00"),
                                 txtLOT_NO.Text.Trim, StoredDate(txtDATE_EXPIRED), CStr(cboCUP.SelectedValue), txtRegNo.Text, txtTYPE_IN.Text, extra}
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAMOUNT.SelectAll()
            Return Nothing
        End Try
    End Function

    Private Const LotColumns As String = "DRUG_ID,AMOUNT,UNIT,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,D_UPDATE,USER_REC,COST,UNIT_COST,UNIT_PRICE,LOT_NO,DATE_EXPIRED,STORE_TYPE,PAPER_NO,TYPE_IN"

    Private Sub cmdAdd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd2.Click
        ' While a lot picked from the list is in the boxes, the button drops it and clears them.
        If tmpUpdate = True Then
            LotDone()
            Exit Sub
        End If
        If lblRegNO.Text = "" Then
            ' The next number after the highest one, padded to five digits: 41 gives "00042".
            lblRegNO.Text = (CInt(ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT IFNULL(MAX(REGIS_NO + 0),0) FROM d_input_no").Tables(0).Rows(0)(0)) + 1).ToString("00000")
        End If
        Dim values As Object() = LotValues(lblRegNO.Text)
        If values Is Nothing Then Exit Sub
        If ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT REGIS_NO FROM d_drug_in WHERE REGIS_NO = @p0 AND DRUG_ID = @p1 AND LOT_NO = @p2", lblRegNO.Text, lblDRUG_ID.Text, txtLOT_NO.Text.Trim).Tables(0).Rows.Count > 0 Then
            MessageBox.Show("บันทึกการรับยาและเวชภัณฑ์นี้แล้ว ไม่สามารถบันทึกซ้ำได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The first lot saved writes the receipt's header; later lots find it.
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "INSERT INTO d_input_no (REGIS_NO,STORE_TYPE,DATE_IN,USER_REC,RECEIVE_FROM,REMARK) SELECT @p0,@p1,@p2,@p3,@p4,@p5 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM d_input_no WHERE REGIS_NO = @p0)",
                              lblRegNO.Text, CStr(cboCUP.SelectedValue), StoredDate(txtDATE_IN), vUSERID, txtFROM.Text, txtREMARK.Text)
        ' A new lot has nothing withdrawn; frmDrugInConfirm's confirmation sets its STAFF.
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "INSERT INTO d_drug_in (" & LotColumns & ",REGIS_NO,WITHDRAWAL,STATUS_AF) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16,0,'1')", values)
        cmdEdit.Enabled = True
        LotDone()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Saves the changes to the lot picked from the list.
        Dim values As Object() = LotValues(tmpROWID)
        If values Is Nothing Then Exit Sub
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "UPDATE d_drug_in SET " & String.Join(",", LotColumns.Split(","c).Select(Function(c, i) c & " = @p" & i)) & " WHERE ROWID = @p16", values)
        LotDone()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "DELETE FROM d_drug_in WHERE ROWID = @p0", tmpROWID)
        LotDone()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        ' Saves the header of the receipt on screen; its lots take its document number, type and store.
        If txtDATE_IN.Text.Replace("_", "").Replace("/", "") = "" Or txtTYPE_IN.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่และประเภทการรับยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "UPDATE d_input_no SET DATE_IN = @p0,RECEIVE_FROM = @p1,REMARK = @p2,STORE_TYPE = @p3 WHERE REGIS_NO = @p4", StoredDate(txtDATE_IN), txtFROM.Text, txtREMARK.Text, CStr(cboCUP.SelectedValue), lblRegNO.Text)
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "UPDATE d_drug_in SET PAPER_NO = @p0,TYPE_IN = @p1,STORE_TYPE = @p2 WHERE REGIS_NO = @p3", txtRegNo.Text, txtTYPE_IN.Text, CStr(cboCUP.SelectedValue), lblRegNO.Text)
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub cmdSerachRegNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerachRegNo.Click
        ' frmSearchWithdrawNo lists the receipts when it is opened from here.
        dRegisNO = ""
        dDrugWithdraw = "2"
        Dim frm As New frmSearchWithdrawNo
        frm.ShowDialog()
        dDrugWithdraw = ""
        If dRegisNO = "" Then Exit Sub
        Dim ds As DataSet = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT A.REGIS_NO,A.DATE_IN,IFNULL(A.RECEIVE_FROM,'') AS RECEIVE_FROM,IFNULL(A.REMARK,'') AS REMARK,A.STORE_TYPE,IFNULL(A.STAFF,'') AS STAFF,IFNULL(MAX(B.PAPER_NO),'') AS PAPER_NO,IFNULL(MAX(B.TYPE_IN),'') AS TYPE_IN " &
                                                "FROM d_input_no A LEFT JOIN d_drug_in B ON(A.REGIS_NO = B.REGIS_NO) WHERE A.REGIS_NO = @p0 GROUP BY A.REGIS_NO", dRegisNO)
        dRegisNO = ""
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = ds.Tables(0).Rows(0)
        lblRegNO.Text = row("REGIS_NO")
        txtRegNo.Text = row("PAPER_NO")
        txtDATE_IN.Text = ShownDate(row("DATE_IN"), "dd/MM/yyyy")
        txtTYPE_IN.Text = row("TYPE_IN")
        If txtTYPE_IN.Text <> "" Then cboTYPE_IN.SelectedIndex = CInt(txtTYPE_IN.Text) - 1
        txtFROM.Text = row("RECEIVE_FROM")
        txtREMARK.Text = row("REMARK")
        If tmpCUP Then cboCUP.SelectedValue = CInt(Val(row("STORE_TYPE").ToString))
        ClearData()
        ShowData()
        ' A receipt confirmed in frmDrugInConfirm can no longer be changed; an open one takes more lots.
        Dim open As Boolean = (row("STAFF") = "")
        GroupBox2.Enabled = open
        cmdAdd2.Enabled = open
        cmdEdit.Enabled = open
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        txtDATE_IN.Enabled = open
        tmpUpdate1 = True
        tmpUpdate = False
    End Sub

    ''' <summary>Puts the lot picked from the list into the entry boxes, where Save changes it and Delete removes it.</summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        If ListView1.SelectedItems.Count = 0 Or Not GroupBox2.Enabled Then Exit Sub
        tmpROWID = ListView1.SelectedItems(0).Text
        Dim ds As DataSet = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT A.*,DNAME FROM d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) WHERE A.ROWID = @p0", tmpROWID)
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = ds.Tables(0).Rows(0)
        txtDNAME.Text = row("DNAME")
        lblDRUG_ID.Text = row("DRUG_ID")
        txtLOT_NO.Text = row("LOT_NO")
        txtDATE_EXPIRED.Text = ShownDate(row("DATE_EXPIRED"), "dd/MM/yyyy")
        txtAMOUNT.Text = CInt(row("AMOUNT")).ToString("#,##0")
        txtUNIT.Text = row("UNIT").ToString
        cboUNIT1.SelectedValue = txtUNIT.Text
        txtCOST.Text = Val(row("COST").ToString).ToString("#,##0.00")
        txtAMOUNT_UNIT.Text = CInt(row("AMOUNT_UNIT")).ToString("#,##0")
        txtUNIT_PACK.Text = row("SUB_UNIT").ToString
        cboUNIT2.SelectedValue = txtUNIT_PACK.Text
        txtUNIT_COST.Text = CDbl(row("UNIT_COST")).ToString("#,##0.00")
        txtUNIT_PRICE.Text = CDbl(row("UNIT_PRICE")).ToString("#,##0.00")
        lblTotalAmount.Text = CInt(row("AMOUNT_ALL")).ToString("#,##0")
        tmpUpdate = True
        cmdSave.Enabled = True
        cmdDel.Enabled = True
        cmdAdd2.Enabled = True
    End Sub

    ''' <summary>Ends the work on the lot in the entry boxes: they are emptied for the next and the list is reloaded.</summary>
    Private Sub LotDone()
        tmpUpdate = False
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearData()
        txtDNAME.Select()
        ShowData()
    End Sub

    ''' <summary>Empties the entry boxes of a lot; the receipt's header stays.</summary>
    Private Sub ClearData()
        For Each box As Control In New Control() {txtDNAME, txtLOT_NO, txtDATE_EXPIRED, txtAMOUNT, txtUNIT, txtCOST, txtAMOUNT_UNIT, txtUNIT_PACK, txtUNIT_COST, txtUNIT_PRICE}
            box.Text = ""
        Next
        lblDRUG_ID.Text = ""
        lblTotalAmount.Text = ""
    End Sub

    ''' <summary>
    ''' Lists the lots of the receipt on screen in ListView1 (green: some withdrawn, pink: all
    ''' withdrawn) and puts them, with the receipt's header, in the table cmdPrint hands to the viewer.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT A.ROWID,DRUG_ID,DNAME,LOT_NO,DATE_EXPIRED,A.AMOUNT,A.UNIT,COST,AMOUNT_UNIT,SUB_UNIT,UNIT_COST,UNIT_PRICE,WITHDRAWAL " &
                                                "FROM d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) WHERE REGIS_NO = @p0 ORDER BY A.ROWID", lblRegNO.Text)
        Dim dt As New DataTable
        For c As Integer = 1 To 12
            dt.Columns.Add("FIELD" & c, GetType(String))
        Next
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim r As DataRow = ds.Tables(0).Rows(i)
            Dim unit As String = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(r("UNIT").ToString)
            Dim subUnit As String = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(r("SUB_UNIT").ToString)
            Dim all As Integer = CInt(r("AMOUNT")) * CInt(r("AMOUNT_UNIT"))
            Dim expired As String = ShownDate(r("DATE_EXPIRED"), "d MMM yyyy")
            Dim item As New ListViewItem(New String() {r("ROWID").ToString, (i + 1).ToString, r("DRUG_ID"), r("DNAME"), r("LOT_NO"), CInt(r("AMOUNT")).ToString("#,##0"), unit, r("COST"), expired,
                                                       CInt(r("AMOUNT_UNIT")).ToString("#,##0"), subUnit, all.ToString("#,##0"), subUnit, CDbl(r("UNIT_COST")).ToString("#,##0.00"), CDbl(r("UNIT_PRICE")).ToString("#,##0.00")})
            If i Mod 2 = 0 Then item.BackColor = Color.MintCream
            If CInt(r("WITHDRAWAL")) > 0 Then item.BackColor = Color.YellowGreen
            If CInt(r("WITHDRAWAL")) >= CInt(r("AMOUNT")) Then item.BackColor = Color.LightPink
            ListView1.Items.Add(item)
            ' Every report row carries the receipt's header, so the report can read it from any row.
            dt.Rows.Add("ใบลงรับเลขที่ " & txtRegNo.Text & " (เลขที่ลงรับ " & lblRegNO.Text & ")", "วันที่ " & CDate(txtDATE_IN.Text).ToString("d MMMM yyyy"),
                        "รับจาก " & txtFROM.Text & " เข้าคลังยาของ " & cboCUP.Text, (i + 1).ToString, r("DNAME"), r("LOT_NO"), CInt(r("AMOUNT")).ToString("#,##0") & " " & unit,
                        r("AMOUNT") & "x" & r("AMOUNT_UNIT"), all.ToString("#,##0") & " " & subUnit, expired, r("UNIT_COST"), (all * CDbl(r("UNIT_COST"))).ToString("#,##0.00"))
        Next
        ListView1.EndUpdate()
        Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        dsRpt.Tables.Clear()
        dsRpt.Tables.Add(dt)
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ShowData()
        Dim MyReportView As New frmReportView
        MyReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugIn.rdlc"
        MyReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        MyReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' With strForTest "1" the viewer is prepared but never shown.
        If ClsLicense.strForTest <> "1" Then MyReportView.ShowDialog()
    End Sub

End Class
