' Builds the charge summary and handles starting a new service visit or loading a found patient on
' the doctor's service form. SumChargeItem groups the rows of four detail list views by charge
' item code into ListView13 and totals price, paid amount and cost into labels and shared fields.
' When the cost total comes to zero or less, it reloads ListView13 from the m_charge_opd rows for
' the current visit through DisplayDataView13. cmdService_Click resets controls and visit keys for
' a new entry, and Button1_Click uses the patient id left by the search dialog to load person data
' and, when a visit sequence is set, the visit itself.
Imports FenvaTro.ClsConnectDb
Imports FenvaTro.ClsBusiness
Imports FenvaTro.DateUtils
Imports FenvaTro.CDS8583


Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

#Region "MySub"

    ''' <summary>
    ''' Reads every code from l_chargeitem and, for each code, scans ListView3, ListView4, ListView9
    ''' and ListView10 in turn, so one code can add up to four rows to ListView13, one per source
    ''' with matches. Rows are appended to whatever ListView13 already holds. The form-level totals
    ''' are then rebuilt from ListView13's price, pay and cost columns.
    ''' </summary>
    Private Sub SumChargeItem()
        Dim rs As DataSet
        Dim tmpItem As String
        Dim SumPrice, SumPay, SumCOST As Double
        Dim i As Integer
        Dim NUMROW_ As Integer
        'ตรวจสอบถ้ายอดรวมยังไม่ถูกต้อง
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        tmpCOSTALL = "0.00"
        tmpSumPriceAll = 0
        tmpSumPayAll = 0
        tmpCOSTALL = 0
        NUMROW_ = 0
        ' Codes come back in code order, so the summary rows follow that order and, within one
        ' code, the source order ListView3, ListView4, ListView9, ListView10.
        rs = Lc_Business.SELECT_TABLE("CHARGEITEm_CODE", "l_chargeitem", "ORDER BY CHARGEITEm_CODE")
        If rs.Tables(0).Rows.Count > 0 Then
            tmpItem = ""
            SumPrice = 0
            SumPay = 0
            SumCOST = 0
            i = 0
            For x As Integer = 0 To rs.Tables(0).Rows.Count - 1
                tmpItem = CStr(rs.Tables(0).Rows(x)("CHARGEITEm_CODE"))
                ' In ListView3 the charge code is in sub-item 7, and price, pay and cost are in
                ' sub-items 3, 4 and 5. Each of these must hold text that CDbl can parse, or the
                ' conversion throws.
                For q As Integer = 0 To ListView3.Items.Count - 1
                    If ListView3.Items(q).SubItems(7).Text = tmpItem Then
                        SumPrice += CDbl(ListView3.Items(q).SubItems(3).Text)
                        SumPay += CDbl(ListView3.Items(q).SubItems(4).Text)
                        SumCOST += CDbl(ListView3.Items(q).SubItems(5).Text)
                        i = i + 1
                        ' Storing the position plus one keeps the flag above zero even when the
                        ' only match is the first row (q = 0), so the check below means "at least
                        ' one match".
                        NUMROW_ = q + 1
                    End If
                Next
                If NUMROW_ > 0 Then
                    ' Summary row layout: 0 code, 1 name looked up from the code, 2 a fixed
                    ' "000000", 3 the match count, and 4 to 6 the price, pay and cost sums. The
                    ' total loop below reads columns 4 to 6 by these positions.
                    Dim lvItem As New ListViewItem
                    lvItem.UseItemStyleForSubItems = False
                    lvItem.Text = tmpItem
                    lvItem.SubItems.Add(Lc_Business.SELECT_NAME_CHARGEITEM(tmpItem))
                    lvItem.SubItems.Add("000000")
                    lvItem.SubItems.Add(i)
                    lvItem.SubItems.Add(SumPrice.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumPay.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumCOST.ToString("#,##0.00"))
                    Me.ListView13.Items.Add(lvItem)
                    For w As Integer = 0 To ListView13.Items.Count - 1
                        ' Rows at even positions get a Honeydew background on the row and each of
                        ' its seven cells. Per-cell coloring is needed because
                        ' UseItemStyleForSubItems is off. The inner loop only repeats the same
                        ' assignment.
                        If lvItem.Index Mod 2 = 0 Then
                            lvItem.BackColor = Color.Honeydew
                            lvItem.SubItems(0).BackColor = Color.Honeydew
                            lvItem.SubItems(1).BackColor = Color.Honeydew
                            lvItem.SubItems(2).BackColor = Color.Honeydew
                            lvItem.SubItems(3).BackColor = Color.Honeydew
                            lvItem.SubItems(4).BackColor = Color.Honeydew
                            lvItem.SubItems(5).BackColor = Color.Honeydew
                            lvItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If
                ' Sums, count and flag are reset so the next source's matches for the same code
                ' start from zero.
                SumPrice = 0
                SumPay = 0
                SumCOST = 0
                i = 0
                NUMROW_ = 0
                ' In ListView4 the code is in sub-item 9, and price, pay and cost are in sub-items
                ' 4, 5 and 6.
                For q As Integer = 0 To ListView4.Items.Count - 1
                    If ListView4.Items(q).SubItems(9).Text = tmpItem Then
                        SumPrice += CDbl(ListView4.Items(q).SubItems(4).Text)
                        SumPay += CDbl(ListView4.Items(q).SubItems(5).Text)
                        SumCOST += CDbl(ListView4.Items(q).SubItems(6).Text)
                        i = i + 1
                        NUMROW_ = q + 1
                    End If
                Next
                If NUMROW_ > 0 Then
                    Dim lvItem As New ListViewItem
                    lvItem.UseItemStyleForSubItems = False
                    ' DNEF
                    lvItem.Text = tmpItem
                    lvItem.SubItems.Add(Lc_Business.SELECT_NAME_CHARGEITEM(tmpItem))
                    lvItem.SubItems.Add("000000")
                    lvItem.SubItems.Add(i)
                    lvItem.SubItems.Add(SumPrice.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumPay.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumCOST.ToString("#,##0.00"))
                    Me.ListView13.Items.Add(lvItem)
                    For w As Integer = 0 To ListView13.Items.Count - 1
                        If lvItem.Index Mod 2 = 0 Then
                            lvItem.BackColor = Color.Honeydew
                            lvItem.SubItems(0).BackColor = Color.Honeydew
                            lvItem.SubItems(1).BackColor = Color.Honeydew
                            lvItem.SubItems(2).BackColor = Color.Honeydew
                            lvItem.SubItems(3).BackColor = Color.Honeydew
                            lvItem.SubItems(4).BackColor = Color.Honeydew
                            lvItem.SubItems(5).BackColor = Color.Honeydew
                            lvItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If
                SumPrice = 0
                SumPay = 0
                SumCOST = 0
                i = 0
                NUMROW_ = 0
                ' In ListView9 the code is in sub-item 8, and price, pay and cost are in sub-items
                ' 2, 3 and 4.
                For q As Integer = 0 To ListView9.Items.Count - 1
                    If ListView9.Items(q).SubItems(8).Text = tmpItem Then
                        SumPrice += CDbl(ListView9.Items(q).SubItems(2).Text)
                        SumPay += CDbl(ListView9.Items(q).SubItems(3).Text)
                        SumCOST += CDbl(ListView9.Items(q).SubItems(4).Text)
                        i = i + 1
                        NUMROW_ = q + 1
                    End If
                Next
                If NUMROW_ > 0 Then
                    Dim lvItem As New ListViewItem
                    lvItem.UseItemStyleForSubItems = False
                    ' DRUG
                    lvItem.Text = tmpItem
                    lvItem.SubItems.Add(Lc_Business.SELECT_NAME_CHARGEITEM(tmpItem))
                    lvItem.SubItems.Add("000000")
                    lvItem.SubItems.Add(i)
                    lvItem.SubItems.Add(SumPrice.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumPay.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumCOST.ToString("#,##0.00"))
                    Me.ListView13.Items.Add(lvItem)
                    For w As Integer = 0 To ListView13.Items.Count - 1
                        If lvItem.Index Mod 2 = 0 Then
                            lvItem.BackColor = Color.Honeydew
                            lvItem.SubItems(0).BackColor = Color.Honeydew
                            lvItem.SubItems(1).BackColor = Color.Honeydew
                            lvItem.SubItems(2).BackColor = Color.Honeydew
                            lvItem.SubItems(3).BackColor = Color.Honeydew
                            lvItem.SubItems(4).BackColor = Color.Honeydew
                            lvItem.SubItems(5).BackColor = Color.Honeydew
                            lvItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If
                SumPrice = 0
                SumPay = 0
                SumCOST = 0
                SumCOST = 0
                i = 0
                NUMROW_ = 0
                ' In ListView10 the code is in sub-item 5, and price, pay and cost are in
                ' sub-items 2, 3 and 4.
                For q As Integer = 0 To ListView10.Items.Count - 1
                    If ListView10.Items(q).SubItems(5).Text = tmpItem Then
                        SumPrice += CDbl(ListView10.Items(q).SubItems(2).Text)
                        SumPay += CDbl(ListView10.Items(q).SubItems(3).Text)
                        SumCOST += CDbl(ListView10.Items(q).SubItems(4).Text)
                        i = i + 1
                        NUMROW_ = q + 1
                    End If
                Next
                If NUMROW_ > 0 Then
                    Dim lvItem As New ListViewItem
                    lvItem.UseItemStyleForSubItems = False
                    ' ACT
                    lvItem.Text = tmpItem
                    lvItem.SubItems.Add(Lc_Business.SELECT_NAME_CHARGEITEM(tmpItem))
                    lvItem.SubItems.Add("000000")
                    lvItem.SubItems.Add(i)
                    lvItem.SubItems.Add(SumPrice.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumPay.ToString("#,##0.00"))
                    lvItem.SubItems.Add(SumCOST.ToString("#,##0.00"))
                    Me.ListView13.Items.Add(lvItem)
                    For w As Integer = 0 To ListView13.Items.Count - 1
                        If lvItem.Index Mod 2 = 0 Then
                            lvItem.BackColor = Color.Honeydew
                            lvItem.SubItems(0).BackColor = Color.Honeydew
                            lvItem.SubItems(1).BackColor = Color.Honeydew
                            lvItem.SubItems(2).BackColor = Color.Honeydew
                            lvItem.SubItems(3).BackColor = Color.Honeydew
                            lvItem.SubItems(4).BackColor = Color.Honeydew
                            lvItem.SubItems(5).BackColor = Color.Honeydew
                            lvItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If

                SumPrice = 0
                SumPay = 0
                SumCOST = 0
                i = 0
                NUMROW_ = 0

            Next
        End If
        'SumPayALL
        For w As Integer = 0 To ListView13.Items.Count - 1
            ' The grand totals cover every row in ListView13, including any rows that were there
            ' before this call.
            tmpSumPriceAll += CDbl(ListView13.Items(w).SubItems(4).Text)
            tmpSumPayAll += CDbl(ListView13.Items(w).SubItems(5).Text)
            tmpCOSTALL += CDbl(ListView13.Items(w).SubItems(6).Text)

        Next
        lblSumPriceAll.Text = tmpSumPriceAll.ToString("#,##0.00")
        lblSumPayAll.Text = tmpSumPayAll.ToString("#,##0.00")
        ' Formatting to two decimals and parsing back rounds the cost total. For example, 1234.567
        ' becomes "1,234.57" and then 1234.57.
        tmpCOSTALL = CDbl(tmpCOSTALL.ToString("#,##0.00"))
        'เวลาบันทึก ต้อง check ข้อมูลด้นล่างนี้ด้วย ว่ามารึเปล่า
        If CInt(tmpCOSTALL) <= 0 Then
            Dim rsM As DataSet
            ' Backslashes and single quotes in the visit sequence and patient id are doubled
            ' before being placed in the SQL text. CInt above rounds, so a cost total of 0.40
            ' becomes 0 and also takes this path.
            rsM = Lc_Business.SELECT_TABLE("*", " m_charge_opd ", " WHERE SEQ = '" & Replace(Replace(sSEQ, "\", "\\"), "'", "''") & "' AND PID = '" & Replace(Replace(tmpPID, "\", "\\"), "'", "''") & "'")
            If rsM.Tables(0).Rows.Count > 0 Then
                ' DisplayDataView13 clears ListView13 and refills it from these rows. The totals
                ' are not reset first, so the sums of the new rows are added on top of the values
                ' from the first pass.
                DisplayDataView13(rsM)
                For w As Integer = 0 To ListView13.Items.Count - 1
                    tmpSumPriceAll += CDbl(ListView13.Items(w).SubItems(4).Text)
                    tmpSumPayAll += CDbl(ListView13.Items(w).SubItems(5).Text)
                    tmpCOSTALL += CDbl(ListView13.Items(w).SubItems(6).Text)
                Next

                lblSumPriceAll.Text = tmpSumPriceAll.ToString("#,##0.00")
                lblSumPayAll.Text = tmpSumPayAll.ToString("#,##0.00")
                tmpCOSTALL = CDbl(tmpCOSTALL.ToString("#,##0.00"))
            Else

            End If
        End If

    End Sub
    'ยอดยกมา
    Private Sub DisplayDataView13(ByVal ds As DataSet)
        ' Fills ListView13 from m_charge_opd rows using the same column positions as the summary
        ' rows: code, name, list, quantity, price, pay and cost, so that SumChargeItem can total
        ' columns 4 to 6. It then sums ListView10's sub-item 2 into the other-price box.
        Dim lvItem As ListViewItem
        Dim lvSubItem() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Clearing before BeginUpdate discards any summary rows built earlier, so only the
            ' stored visit charges remain.
            ListView13.Items.Clear()
            ListView13.BeginUpdate()
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(j)

                Dim NO As String
                NO = ""

                ' The charge name comes from the business layer using the stored code.
                If Not IsDBNull(dr("CHARGEITEM")) Then
                    lvItem = ListView13.Items.Add(dr("CHARGEITEM"))
                    lvItem.SubItems.Add(Lc_Business.SELECT_NAME_CHARGEITEM(dr("CHARGEITEM")))
                Else
                    lvItem = ListView9.Items.Add("-")
                    lvItem = ListView9.Items.Add("-")
                End If
                ' Null fields get defaults ("" for the list, "0" for quantity, "0.00" for money)
                ' so every row has all seven cells and the later CDbl calls on columns 4 to 6 get
                ' numeric text.
                If Not IsDBNull(dr("CHARGELIST")) Then lvItem.SubItems.Add(dr("CHARGELIST")) Else lvItem.SubItems.Add("")
                If Not IsDBNull(dr("QUANTITY")) Then lvItem.SubItems.Add(dr("QUANTITY")) Else lvItem.SubItems.Add("0")
                If Not IsDBNull(dr("PRICE")) Then lvItem.SubItems.Add(dr("PRICE")) Else lvItem.SubItems.Add("0.00")
                If Not IsDBNull(dr("PAYPRICE")) Then lvItem.SubItems.Add(dr("PAYPRICE")) Else lvItem.SubItems.Add("0.00")
                If Not IsDBNull(dr("COST")) Then lvItem.SubItems.Add(dr("COST")) Else lvItem.SubItems.Add("0.00")
                ' Rows at even positions get an Ivory background. Here the row color is used, so
                ' the cells follow it by default.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.Ivory
                End If
            Next
            ListView13.EndUpdate()
        Catch ex As Exception
            ' Any error shows the message and returns at once, skipping EndUpdate, the other-price
            ' total and the cursor reset.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim AMT_OTHER As Double = 0
        ' The other-price total uses the price column (sub-item 2) of every ListView10 row,
        ' whatever its code.
        For w As Integer = 0 To ListView10.Items.Count - 1
            AMT_OTHER += CDbl(ListView10.Items(w).SubItems(2).Text)

        Next

        txtSumOtherPrice.Text = AMT_OTHER.ToString("#,##0.00")

        Cursor.Current = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Prepares the form for a new service entry. It rejects deceased or discharged patients,
    ''' clears visit keys and detail lists, fills the date, time and age, and sets default insurance
    ''' and output type values.
    ''' </summary>
    Private Sub cmdService_Click(sender As Object, e As EventArgs) Handles cmdService.Click
        ' tmpDEATH is checked before any state is changed, so a refused click leaves the form as
        ' it was.
        If tmpDEATH Then
            MessageBox.Show("ไม่สามารถให้บริการได้ เนื่องจากเสียชีวิตหรือจำหน่ายแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        CheckMemmo()
        cmdLABappoint.Enabled = False
        cmdRxHx.Enabled = True
        tmpUpdate = False
        txtDATE_SERV.Enabled = True
        cmdDATE_SERV.Enabled = True
        txtTIME_SERV.Enabled = True
        Me.BackColor = Color.LightBlue
        ClearData()
        txtHEIGHT.Text = tmpHEIGHT
        chkACCIDENT.Checked = False
        chkREFERIN.Checked = False
        editAccident.Visible = False
        editRefer.Visible = False
        txtCHIEFCOMP.Enabled = True
        chkACCIDENT.BackColor = SystemColors.Control
        chkREFERIN.BackColor = SystemColors.Control
        ' Blanking the current visit keys, together with tmpUpdate = False, marks the entry as a
        ' new visit rather than an edit of the loaded one.
        sPID = ""
        sSEQ = ""
        sDATE_SERV = ""
        sCLINIC = ""
        sPROVIDER = ""
        sD_UPDATE = ""
        cmdSave.Enabled = True
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ListView4.Items.Clear()
        ListView9.Items.Clear()
        ListView10.Items.Clear()
        ListView13.Items.Clear()
        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdAppoint.Enabled = False
        TabControl1.SelectedIndex = 0
        ' The first 14 characters of the database system time are parsed as yyyyMMddHHmmss and
        ' shown as a day/month/year date. The time box, however, uses the local clock.
        txtDATE_SERV.Text = DateTime.ParseExact(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        txtTIME_SERV.Text = Date.Now.ToString("HH:mm:ss")

        ' tmpDOB must be in yyyyMMdd form. ParseExact throws on any other form before CheckDate is
        ' reached.
        If CheckDate(DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
            txtBIRTH.Text = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            Dim d1 As Date = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim Years, Months, Days As Integer
            Years = 0
            Months = 0
            Days = 0
            Dim tmpBD As String = Nothing
            If d1 < DateTime.Now Then
                Dim t As TimeSpan = DateTime.Now - d1
                ' The age span is turned into a date counted from year 1, January 1, and one is
                ' subtracted from each part. For example, 400 days gives year 2, month 2, day 5,
                ' which is shown as 1 year, 1 month and 4 days.
                Dim d As DateTime = New DateTime(t.Ticks)
                Years = d.Year - 1
                Months = d.Month - 1
                Days = d.Day - 1
                txtAGE.Text = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                tmpAge = Years.ToString
                tmpAgeM = Months.ToString
                tmpAgeD = Days.ToString
            Else
                txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
        Else
            txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
        End If
        ' Switches the keyboard input language to the Thai culture before focus moves to the chief
        ' complaint box.
        Dim USCulture As New Globalization.CultureInfo("TH-TH")
        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(USCulture)
        txtCHIEFCOMP.Select()
        ' Removing mask underscores and spaces detects an empty insurance type. It is then set to
        ' 9100, and the combo box is synced to it.
        If txtINSTYPE_NEW.Text.Replace("_", "").Replace(" ", "") = "" Then
            txtINSTYPE_NEW.Text = "9100"
            cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
        End If
        txtTYPEOUT.Text = "1"
    End Sub

    ''' <summary>
    ''' Opens the patient search dialog modally and reads the shared pPID it leaves behind. A single
    ''' active person record loads the patient, and a non-empty sSEQ then loads the visit.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim frm As New frmServiceSearch
        frm.ShowDialog()
        ' pPID is the only result read back from the dialog. An empty value skips the person
        ' lookup, but the visit check at the end still runs.
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim ds As DataSet
            Try
                ' Person records whose STATUS_AF is '8' are excluded. The PID text has its
                ' backslashes and quotes doubled the same way as in SumChargeItem.
                ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & Replace(Replace(txtPID.Text, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'")
                ' Only an exact single match sets tmpCID and calls SearchData. Duplicates only
                ' show a message, and no match clears the form and returns before ShowData.
                ' Exceptions from this block are discarded.
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

        End If

        ' sSEQ is form state. The visit is shown only when it is set, for example by SearchData.
        If sSEQ <> "" Then
            'Call Data
            ShowData()
        End If
    End Sub

End Class
