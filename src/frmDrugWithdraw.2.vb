' Records withdrawals of drug and supply stock against numbered withdrawal slips, with a header
' row in d_withdraw_no and one line per lot in d_drug_withdraw. cmdSerachRegNo_Click loads an
' existing slip and sets tmpUpdate1 from its status. cmdAdd_Click then allocates a new number,
' opens line entry, or, when FlagWithDraw is set and gICD2 holds comma-separated d_drug_in ROWIDs,
' writes a whole slip at once. Each bulk line takes a lot's full AMOUNT and sets that lot's
' WITHDRAWAL to it, which drops fully used drugs from the search in txtDNAME_KeyDown. The search
' fills ListView8, whose chosen row feeds txtDNAME and lblDRUG_ID before ShowLot_no runs.
Partial Public Class frmDrugWithdraw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When FlagWithDraw is False, this picks the cmdAdd_Click path. True means the next click
    ''' allocates a fresh slip number and clears the form; it then becomes False, so the following
    ''' click opens drug entry instead. Loading a slip sets it True unless the slip's STATUS_AF is
    ''' "2".
    ''' </summary>
    Dim tmpUpdate1 As Boolean
    Dim tmpWithdral As Boolean
    ''' <summary>
    ''' When True, cmdAdd_Click takes the bulk path driven by gICD2. It is reset to False at the end
    ''' of every click that gets past validation.
    ''' </summary>
    Dim FlagWithDraw As Boolean

    Friend WithEvents cmdDATE_OUT As System.Windows.Forms.Button
    Friend WithEvents lblDRUG_ID As System.Windows.Forms.Label
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd2 As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    ''' <summary>
    ''' lblAMOUNT and lblREMAIN are written to every bulk line as AMOUNT_BF and AMOUNT_AF, so
    ''' whatever they show at the moment of the click is what gets stored.
    ''' </summary>
    Friend WithEvents lblAMOUNT As System.Windows.Forms.Label
    Friend WithEvents lblREMAIN As System.Windows.Forms.Label

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a quoted MySQL string
    ''' literal built by concatenation; for example a'b\c becomes a''b\\c. Nothing is returned as
    ''' Nothing.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        ' Every path needs a provider. The new-number path clears txtPROVIDER, so a provider must
        ' be chosen again before the next click.
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กำหนดผู้เบิกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        '------------------------------------------
        '-------------------กรณีไม่มีใบเบิกใน d_input_no
        '------------------------------------------

        If Not FlagWithDraw Then

            If tmpUpdate1 = True Then

                ' Strips the mask placeholder "_" and the "/" separators, so an untouched date
                ' mask reduces to "" and the click stops here.
                If txtDATE_OUT.Text.Replace("_", "").Replace("/", "") = "" Then
                    MessageBox.Show("กรุณากำหนดวันที่เบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_OUT.Select()
                    Exit Sub
                End If

                If txtTYPE_OUT.Text.Replace("_", "") = "" Then
                    MessageBox.Show("กรุณากำหนดประเภทการเบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPE_OUT.Select()
                    Exit Sub
                End If

                ' Adding 0 makes MySQL take the maximum numerically, so "00100" beats "00099".
                ' GROUP BY HOSPCODE gives one row per hospital code, and only the first row is
                ' used. Example: a maximum of 41 gives "00042"; an empty table returns no rows and
                ' gives "00001".
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(WITHDRAW_NO + 0) AS REGISNO", " d_withdraw_no ", " GROUP BY HOSPCODE ")
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpRegis_no = CInt(ds.Tables(0).Rows(0).Item("REGISNO") + 1).ToString("00000")
                Else
                    tmpRegis_no = "00001"
                End If

                ' Resets the date to the server date by joining the first four characters of
                ' MySQL_Sysdate with the next ten and parsing them as yyyyMMddHHmmss. No 543
                ' offset is applied here, so the shown year depends on how the current culture
                ' reads and writes years.
                txtDATE_OUT.Text = (Date.ParseExact(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")

                lblRegNO.Text = tmpRegis_no
                txtRegNo.Text = tmpRegis_no
                txtTYPE_OUT.Text = ""
                txtPROVIDER.Text = Nothing
                txtREMARK.Text = Nothing
                ListView1.Items.Clear()
                cboTYPE_OUT.SelectedIndex = 0
                cboPROVIDER.SelectedIndex = 0
                txtRegNo.Select()
                txtRegNo.SelectAll()
                ' The next click then goes to the drug-entry branch with the new number already on
                ' screen. cmdEdit stays off because nothing has been written for this number here.
                tmpUpdate1 = False
                cmdEdit.Enabled = False
            Else

                If txtDATE_OUT.Text.Replace("_", "").Replace("/", "") = "" Then
                    MessageBox.Show("กรุณากำหนดวันที่เบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_OUT.Select()
                    Exit Sub
                End If

                If txtTYPE_OUT.Text.Replace("_", "") = "" Then
                    MessageBox.Show("กรุณากำหนดประเภทการเบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPE_OUT.Select()
                    Exit Sub
                End If

                ' Opens line entry for the current slip: GroupBox2 and cmdAdd2 are enabled, cmdDel
                ' is disabled, and focus moves to the drug name.
                GroupBox2.Enabled = True
                cmdAdd2.Enabled = True
                cmdDel.Enabled = False
                txtDNAME.Select()

            End If
            '------------------------------------------
            '-------------------------------กรณีมีใบเบิกใน d_input_no
            '------------------------------------------
        Else

            If txtDATE_OUT.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("กรุณากำหนดวันที่เบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_OUT.Select()
                Exit Sub
            End If

            If txtTYPE_OUT.Text.Replace("_", "") = "" Then
                MessageBox.Show("กรุณากำหนดประเภทการเบิกยาและเวชภัณฑ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTYPE_OUT.Select()
                Exit Sub
            End If


            ' The bulk path runs only when gICD2 holds ROWIDs. An empty gICD2 falls through to the
            ' reset at the end and nothing is written.
            If gICD2 <> "" Then

                '-----ถ้าผู้ใช้กำหนดใบเบีกเอง-----
                Dim Ds6 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(WITHDRAW_NO + 0) AS REGISNO", " d_withdraw_no ", " GROUP BY HOSPCODE ")
                If Ds6.Tables(0).Rows.Count > 0 Then
                    tmpRegis_no = CInt(Ds6.Tables(0).Rows(0).Item("REGISNO") + 1).ToString("00000")
                Else
                    tmpRegis_no = "00001"
                End If


                lblRegNO.Text = tmpRegis_no
                txtRegNo.Text = tmpRegis_no
                Dim gg As String = gICD2
                ' For example, "12,15" gives two ROWIDs. An empty entry from a trailing comma
                ' matches no d_drug_in row and is skipped.
                Dim g As String() = gg.Split(","c)
                '-----กรณีผู้ใช้กำหนด ใบเบิก-----
                Dim Ds7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(WITHDRAW_NO + 0) AS REGISNO", " d_withdraw_no ", " GROUP BY HOSPCODE ")

                If Ds7.Tables(0).Rows.Count > 0 Then
                    tmpRegis_no = CInt(Ds7.Tables(0).Rows(0).Item("REGISNO") + 1).ToString("00000")
                Else
                    tmpRegis_no = "00001"
                End If

                lblRegNO.Text = tmpRegis_no
                ' The store type chosen in cboCUP becomes STORE_TYPE on the header and on every
                ' line.
                Dim sss As String = cboCUP.SelectedValue
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WITHDRAW_NO", " d_withdraw_no ", " WHERE WITHDRAW_NO = '" & SqlText(lblRegNO.Text) & "'")

                ' The header is inserted only when no slip with this number exists, so the loop
                ' below never needs to create it.
                If ds.Tables(0).Rows.Count = 0 Then
                    Dim WithdrawNo As String = lblRegNO.Text
                    Dim RegisNo As String = txtRegNo.Text
                    Dim DateOut As String = CDate(txtDATE_OUT.Text).ToString("yyyyMMdd")
                    ' Converts the screen date to the stored form. For example, "15/03/2567" is
                    ' formatted as "25670315"; 2567 − 543 = 2024, giving "20240315". The next line
                    ' subtracts 543 from the server's year the same way and keeps ten more
                    ' characters, giving yyyyMMddHHmmss.
                    DateOut = CDbl(DateOut.ToString.Substring(0, 4)) - 543 & DateOut.ToString.Substring(4, 4)
                    Dim TypeOut As String = txtTYPE_OUT.Text
                    Dim Provider As String = txtPROVIDER.Text
                    Dim remark As String = txtREMARK.Text
                    Dim dUpdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                    ' The header gets STATUS_AF '1', DRUG1 set to the current user, and DRUG2 to
                    ' DRUG4 from the three extra provider boxes.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_withdraw_no (HOSPCODE,WITHDRAW_NO,PAPER_NO,DATE_OUT,TYPE_OUT,PROVIDER,REMARK,D_UPDATE,USER_REC,STATUS_AF,STORE_TYPE,DRUG1,DRUG2,DRUG3,DRUG4)", _
                                                                                "'" & SqlText(vHcode) & "','" & SqlText(WithdrawNo) & "','" & SqlText(RegisNo) & "','" & SqlText(DateOut) & "','" & SqlText(TypeOut) & "','" & SqlText(Provider) & "','" & SqlText(remark) & "','" & SqlText(dUpdate) & "','" & SqlText(vUSERID) & "','1','" & SqlText(sss) & "','" & SqlText(vUSERID) & "','" & SqlText(txtPROVIDER2.Text) & "','" & SqlText(txtPROVIDER3.Text) & "','" & SqlText(txtPROVIDER4.Text) & "'")
                End If

                '-----Insert into d_drug_withdraw-----
                For Each drugrowid As String In g

                    ' Each ROWID is looked up in d_drug_in. An id with no row writes nothing, but
                    ' the form is still cleared and refreshed below.
                    Dim ds41 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " d_drug_in ", " WHERE ROWID = '" & SqlText(drugrowid) & "'")

                    If ds41.Tables(0).Rows.Count > 0 Then
                        Dim WithdrawNo As String = lblRegNO.Text
                        Dim DrugId As String = ds41.Tables(0).Rows(0).Item("DRUG_ID")
                        Dim LotNo As String = ds41.Tables(0).Rows(0).Item("LOT_NO")
                        Dim Remain As String = ds41.Tables(0).Rows(0).Item("DATE_EXPIRED")
                        ' The variable names don't match the columns. Remain holds DATE_EXPIRED,
                        ' amount_bf holds UNIT, and StatusAF ("0") is written to REMAIN, while
                        ' STATUS_AF itself gets '1'. WITHDRAW takes the lot's whole AMOUNT.
                        Dim withdral As String = ds41.Tables(0).Rows(0).Item("AMOUNT")
                        Dim StatusAF As String = "0"
                        Dim amount_bf As String = ds41.Tables(0).Rows(0).Item("UNIT")
                        Dim COST As String = ds41.Tables(0).Rows(0).Item("COST")
                        Dim DrugUnit1 As String = ds41.Tables(0).Rows(0).Item("AMOUNT_UNIT")
                        Dim DrugUnit2 As String = ds41.Tables(0).Rows(0).Item("AMOUNT_ALL")
                        Dim sub_unit As String = ds41.Tables(0).Rows(0).Item("UNIT_COST")
                        Dim unit_price As String = ds41.Tables(0).Rows(0).Item("UNIT_PRICE")
                        Dim SubUnit As String = ds41.Tables(0).Rows(0).Item("SUB_UNIT")
                        Dim dUpdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_withdraw(WITHDRAW_NO,DRUG_ID,LOT_NO,WITHDRAW,UNIT,AMOUNT_UNIT,AMOUNT_ALL,SUB_UNIT,D_UPDATE,USER_REC,DATE_EXPIRED,REMAIN,UNIT_COST,UNIT_PRICE,STATUS_AF,AMOUNT_BF,AMOUNT_AF,STORE_TYPE,COST)", _
                                                                                    "'" & SqlText(WithdrawNo) & "','" & SqlText(DrugId) & "','" & SqlText(LotNo) & "','" & SqlText(withdral) & "','" & SqlText(amount_bf) & "','" & SqlText(DrugUnit1) & "','" & SqlText(DrugUnit2) & "','" & SqlText(SubUnit) & "','" & SqlText(dUpdate) & "','" & SqlText(vUSERID) & "','" & SqlText(Remain) & "','" & SqlText(StatusAF) & "','" & SqlText(sub_unit) & "','" & SqlText(unit_price) & "','1','" & SqlText(lblAMOUNT.Text) & "','" & SqlText(lblREMAIN.Text) & "','" & SqlText(sss) & "','" & SqlText(COST) & "'")


                        ' Setting WITHDRAWAL equal to AMOUNT marks the whole lot as used. Once all
                        ' of a drug's lots are used, the HAVING SUM(WITHDRAWAL) < SUM(A.AMOUNT)
                        ' filter in txtDNAME_KeyDown no longer offers that drug.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "WITHDRAWAL = AMOUNT ", " ROWID = '" & SqlText(drugrowid) & "'")
                    End If
                    ' This runs inside the loop, so ClearData and ShowData run once per ROWID
                    ' rather than once at the end.
                    cmdEdit.Enabled = True
                    ClearData()
                    txtDNAME.Select()
                    ShowData()
                Next

            End If
        End If
        ' Reached only by clicks that pass validation. It clears the bulk request so the next
        ' click follows tmpUpdate1; an early Exit Sub leaves FlagWithDraw and gICD2 set for a
        ' retry.
        FlagWithDraw = False
        gICD2 = ""



    End Sub

    Private Sub cmdSerachRegNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerachRegNo.Click


        txtPROVIDER.Text = ""
        txtPROVIDER2.Text = ""
        txtPROVIDER3.Text = ""
        txtPROVIDER4.Text = ""
        Dim frm As frmSearchWithdrawNo = New frmSearchWithdrawNo
        ' dDrugWithdraw is "1" only while the search dialog is open. The chosen slip number is
        ' then read from dRegisNO.
        dDrugWithdraw = "1"
        frm.ShowDialog()
        dDrugWithdraw = ""

        If dRegisNO <> "" Then

            ' IFNULL turns NULL DRUG columns into "", so assigning them to the text boxes doesn't
            ' meet DBNull.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WITHDRAW_NO,DATE_OUT,PAPER_NO,TYPE_OUT,PROVIDER,STATUS_AF,REMARK,IFNULL(DRUG1,'') AS DRUG1,IFNULL(DRUG2,'') AS DRUG2,IFNULL(DRUG3,'') AS DRUG3,IFNULL(DRUG4,'') AS DRUG4", " d_withdraw_no ", " WHERE WITHDRAW_NO = '" & SqlText(dRegisNO) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpWithdral = True
                lblRegNO.Text = ds.Tables(0).Rows(0).Item("WITHDRAW_NO")
                txtRegNo.Text = ds.Tables(0).Rows(0).Item("PAPER_NO")
                ' DATE_OUT is stored as yyyyMMdd and gets 543 added to its year before parsing.
                ' For example, "20240315" becomes "25670315" and is shown in dd/MM/yyyy form.
                txtDATE_OUT.Text = (Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_OUT").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")

                txtTYPE_OUT.Text = ds.Tables(0).Rows(0).Item("TYPE_OUT")
                ' TYPE_OUT is a 1-based code and the combo index is 0-based, so type "3" selects
                ' index 2. A non-numeric type makes CInt throw.
                cboTYPE_OUT.SelectedIndex = CInt(txtTYPE_OUT.Text) - 1
                txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                ' Setting SelectedValue to the stored code selects the combo entry with that
                ' value.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
                txtPROVIDER2.Text = ds.Tables(0).Rows(0).Item("DRUG2")
                cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
                txtPROVIDER3.Text = ds.Tables(0).Rows(0).Item("DRUG3")
                cboPROVIDER3.SelectedValue = txtPROVIDER3.Text
                txtPROVIDER4.Text = ds.Tables(0).Rows(0).Item("DRUG4")
                cboPROVIDER4.SelectedValue = txtPROVIDER4.Text
                txtREMARK.Text = ds.Tables(0).Rows(0).Item("REMARK")

                ShowData()
                ' dRegisNO is cleared only after ShowData, and only when the slip was found.
                dRegisNO = ""
                ' STATUS_AF "2" locks the slip: every editing control is off and tmpUpdate1 is
                ' False. Any other status leaves editing open with tmpUpdate1 True, so the next
                ' cmdAdd click allocates a new number.
                If ds.Tables(0).Rows(0).Item("STATUS_AF") = "2" Then
                    cmdDel.Enabled = False
                    GroupBox2.Enabled = False
                    cmdAdd2.Enabled = False
                    cmdAdd.Enabled = False
                    cmdEdit.Enabled = False
                    tmpUpdate1 = False
                    txtDNAME.Select()
                    txtTYPE_OUT.Enabled = False
                    cboTYPE_OUT.Enabled = False
                Else
                    cmdDel.Enabled = False
                    GroupBox2.Enabled = True
                    cmdAdd2.Enabled = True
                    cmdAdd.Enabled = True
                    cmdEdit.Enabled = True
                    tmpUpdate1 = True
                    txtDNAME.Select()
                End If
                ' The date of a loaded slip can't be changed in either case.
                txtDATE_OUT.Enabled = False
                cmdDATE_OUT.Enabled = False
            End If


        End If

    End Sub

    ''' <summary>
    ''' KeyDown fires before the pressed character reaches Text, so the query sees the text as it
    ''' was before this key. Setting txtDNAME.Text from code raises no KeyDown, so picking from the
    ''' list doesn't search again.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Try
            Dim dsData As DataSet

            If e.KeyCode = Keys.Escape Then
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
                Exit Sub
            End If

            ' Moves into the list and selects its first row. With an empty list, Items(0) throws
            ' and the Catch ignores it.
            If e.KeyCode = Keys.Down Then
                ListView8.Focus()
                ListView8.Items(0).Selected = True
                Exit Sub
            End If

            If txtDNAME.Text.Length < 0 Then
                Exit Sub
            End If

            Me.ListView8.Visible = True
            ' With no store type chosen, the search covers all stores.
            If cboCUP.SelectedValue = Nothing Then
                ' Lists drugs whose name starts with the typed text, that have a lot received on
                ' or before the withdrawal date, and that have STAFF filled. The HAVING keeps only
                ' drugs with less withdrawn than received across their lots. The date's year is
                ' reduced by 543, so 15/03/2567 compares as "20240315". An unparsable date makes
                ' CDate throw, and the list stays as it was.
                dsData = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_input_no C ON(A.REGIS_NO = C.REGIS_NO) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%'  AND DATE_IN <= '" & CDate(txtDATE_OUT.Text).AddYears(-543).ToString("yyyyMMdd") & "' AND IFNULL(A.STAFF,'') <> ''  GROUP BY DRUG_ID HAVING SUM(WITHDRAWAL) < SUM(A.AMOUNT)  ORDER BY DNAME")
            Else
                ' The same query, limited to lots whose STORE_TYPE matches cboCUP.
                dsData = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_input_no C ON(A.REGIS_NO = C.REGIS_NO) ", " WHERE DNAME LIKE '" & SqlText(txtDNAME.Text) & "%'  AND DATE_IN <= '" & CDate(txtDATE_OUT.Text).AddYears(-543).ToString("yyyyMMdd") & "' AND IFNULL(A.STAFF,'') <> ''  AND A.STORE_TYPE = '" & SqlText(CStr(cboCUP.SelectedValue)) & "' GROUP BY DRUG_ID HAVING SUM(WITHDRAWAL) < SUM(A.AMOUNT)  ORDER BY DNAME")
            End If

            If dsData.Tables(0).Rows.Count > 0 Then
                DisplayDataRx(dsData)
            Else
                ListView8.Items.Clear()
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills ListView8 with DNAME in the item text and DIDSTD in sub-item 1, the two positions
    ''' Listview8Action reads back.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            Dim dr As DataRow
            Dim lvw As ListViewItem
            Me.ListView8.Items.Clear()
            ' BeginUpdate holds redrawing until EndUpdate, so the list repaints once rather than
            ' once per row.
            Me.ListView8.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' A DBNull value is shown as "-" so that every row still has both columns.
                If Not IsDBNull(dr("DNAME")) Then
                    lvw = ListView8.Items.Add(dr("DNAME"))
                Else
                    lvw = ListView8.Items.Add("-")
                End If

                If Not IsDBNull(dr("DIDSTD")) Then
                    lvw.SubItems.Add(dr("DIDSTD"))
                Else
                    lvw.SubItems.Add("-")
                End If


                ' Rows with even indexes (0, 2, 4…) get Ivory, giving alternating stripes.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.Ivory
                End If

            Next i

            Me.ListView8.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the name and drug ID of the selected row. If several rows are selected, the last one
    ''' wins.
    ''' </summary>
    Private Sub Listview8Action()
        For J As Integer = 0 To ListView8.SelectedItems.Count - 1
            Dim lvw As ListViewItem
            lvw = ListView8.SelectedItems.Item(J)
            txtDNAME.Text = lvw.SubItems(0).Text
            lblDRUG_ID.Text = lvw.SubItems(1).Text
        Next J
    End Sub

    ''' <summary>
    ''' A click commits the choice: the list closes and ShowLot_no runs for the drug now in
    ''' lblDRUG_ID.
    ''' </summary>
    Private Sub Listview8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView8.Click
        Listview8Action()
        ListView8.Visible = False
        ShowLot_no()
    End Sub

    ''' <summary>
    ''' Fires as the arrow keys move the highlight, so txtDNAME and lblDRUG_ID follow it while the
    ''' list stays open. ShowLot_no waits for a click or Enter.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Listview8Action()

    End Sub

    Private Sub Listview8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown

        Try
            ' Enter commits the highlighted drug the same way a click does.
            If e.KeyCode = Keys.Return Then
                Listview8Action()
                ListView8.Visible = False
                ShowLot_no()

            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
