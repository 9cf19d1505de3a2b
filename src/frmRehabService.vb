''' <summary>
''' Records rehabilitation services for one patient: it lists their services from m_rehabilitation,
''' adds new ones, edits them and marks them deleted. Load fills the provider combo and calls
''' ShowDataPID, which queries the rows and passes them to DisplayData to build the grid. Clicking a
''' grid row stores its ROWID in tmpRowID, fills the editors and enables Save and Delete. Save and
''' Delete act only on that stored ROWID. The field handlers keep chkData current through CheckData.
''' Add, Save and Delete then clear the editors and call ShowDataPID again so the grid matches the
''' table.
''' </summary>
Public Class frmRehabService
    ''' <summary>
    ''' Set only by CheckData, and true only when the rehab code is filled in and passes CheckREHAB.
    ''' cmdSave_Click reads it to decide whether to ask for confirmation first.
    ''' </summary>
    Dim chkData As Boolean = False
    ''' <summary>
    ''' ROWID of the grid row last clicked. It is the only key that cmdSave_Click and cmdDel_Click
    ''' use in their UPDATE WHERE clause.
    ''' </summary>
    Dim tmpRowID As String = ""
    Private Sub frmRehabService_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Save and Delete need a chosen row, so they start disabled and ListView1_Click enables
        ' them.
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        With ListView1
            ' ROWID, SEQ, PID and CODE_ID have zero width, so they are hidden but still readable.
            ' ListView1_Click reads ROWID back as SubItems(0), so this column must stay first, and
            ' DisplayData must add subitems in this exact column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การฟื้นฟู", 200, HorizontalAlignment.Left)
            .Columns.Add("อุปกรณ์", 200, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        '------------------------------------------ผู้ให้บริการ
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
        ElseIf sPROVIDER <> "" Then
            txtPROVIDER.Text = sPROVIDER
        End If
        Dim ds As DataSet

        ' Only providers with STATUS '1' are listed. The display text is "code : prename name
        ' lname", and IFNULL keeps a missing prename from making the whole CONCAT null.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' If no provider matches, the combo is left unbound and the typed provider code is not
        ' checked against it here.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Selects the default provider's entry when its code is in the list.
                .SelectedValue = txtPROVIDER.Text
            End With
        End If
        '------------------------------------------------
        ShowDataPID()
        txtREHABCODE.Select()
    End Sub
    Private Sub ShowDataPID()
        Dim dsDate As String
        dsDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim ds As DataSet

        ' Loads the patient's services that are not marked deleted (STATUS_AF '8'), newest
        ' DATE_SERV first. The join adds the Thai and English descriptions of each rehab code.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF,REHABCODE_DESC_T,REHABCODE_DESC_E" _
                                     , "m_rehabilitation A LEFT JOIN l_rehabcode D ON(A.REHABCODE = D.REHABCODE_CODE)" _
                                     , "WHERE A.PID = '" & SqlText(pPID) & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count uses a thousands separator, so 1234 rows display as 1,234.
            Label16.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ' The grid is cleared here too, so a record removed by the last delete does not stay
            ' visible.
            ListView1.Items.Clear()
            Label16.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Dim sStatus_Answer_Aim As String = ""
        Dim sTime As String = ""
        Dim sDiseaseCode As String = ""
        Dim dssDateTime As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        Dim sPIDIDCard As String = Nothing
        Dim i As Integer = 0, sRowids As Integer = 0
        Dim NO As Integer = 0, xDate As String = "", Diseasename As String = "", DateServ As String = "", dateNOW As String = ""
        Dim created As String = "", codeName As String = "", PROVIDERname As String = ""
        Try
            ' BeginUpdate holds back redrawing while rows are added one by one, and EndUpdate at
            ' the end repaints once.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim dsRow As DataRow = ds.Tables(0).Rows(i)
                xDate = i + 1
                With dsRow
                    Dim item As ListViewItem
                    ' Every column has a DBNull check with its own fallback text, so each row
                    ' still gets one cell per column when fields are missing.
                    If Not (IsDBNull(dsRow("ROWID"))) Then
                        item = ListView1.Items.Add(.Item("ROWID"))
                    Else
                        item = ListView1.Items.Add("")
                    End If
                    If Not (IsDBNull(dsRow("SEQ"))) Then
                        item.SubItems.Add(.Item("SEQ"))
                    Else
                        item.SubItems.Add("")
                    End If
                    If Not (IsDBNull(dsRow("PID"))) Then
                        item.SubItems.Add(.Item("PID"))
                    Else
                        item.SubItems.Add("-")
                    End If
                    ' A null DATE_SERV shows "-". A non-empty DATE_SERV is parsed, and if that
                    ' fails the row shows the warning text instead of a date.
                    If Not (IsDBNull(dsRow("DATE_SERV"))) Then
                        If dsRow("DATE_SERV") <> "" Then
                            ' DATE_SERV holds yyyyMMdd with the year 543 lower than shown. The
                            ' year is raised by 543 before parsing with the current culture, so
                            ' 2057 is rebuilt as 2600. If the value is shorter than eight
                            ' characters, Substring throws and the outer handler stops filling the
                            ' grid.
                            Dim sDatearrTemp As DateTime = Date.ParseExact(CDbl(dsRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            ' CheckDate receives the parsed date as dd/MM/yyyy, and only a date it
                            ' accepts is displayed, in d MMM yyyy form.
                            If CheckDate(sDatearrTemp.ToString("dd/MM/yyyy")) = True Then
                                Dim sDatearr As DateTime = Date.ParseExact(CDbl(dsRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                                DateServ = sDatearr.ToString("d MMM yyyy")
                                item.SubItems.Add(DateServ)
                            Else
                                item.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            End If
                        Else
                            DateServ = ""
                            item.SubItems.Add("-")
                        End If
                    Else
                        item.SubItems.Add("-")
                    End If
                    If Not (IsDBNull(dsRow("REHABCODE"))) Then
                        ' vICD10TH "1" picks the Thai description, and any other value picks the
                        ' English one. Either way the cell reads "code (description)".
                        If vICD10TH = "1" Then
                            Diseasename = dsRow("REHABCODE") & " (" & dsRow("REHABCODE_DESC_T") & ")"
                            item.SubItems.Add(Diseasename)
                        Else
                            Diseasename = dsRow("REHABCODE") & " (" & dsRow("REHABCODE_DESC_E") & ")"
                            item.SubItems.Add(Diseasename)
                        End If
                    Else
                        Diseasename = ""
                        item.SubItems.Add("")
                    End If
                    If Not (IsDBNull(dsRow("at_DEVICE"))) Then
                        ' Looks up the device name once per row with a separate call, so a long
                        ' list makes one lookup per device cell.
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_at_DEVICE(dsRow("at_DEVICE")))
                    Else
                        item.SubItems.Add("-")
                    End If
                    If Not (IsDBNull(dsRow("at_NO"))) Then
                        item.SubItems.Add(.Item("at_NO"))
                    Else
                        item.SubItems.Add("-")
                    End If
                    If Not (IsDBNull(dsRow("PROVIDER"))) Then
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsRow("PROVIDER")))
                    Else
                        item.SubItems.Add("")
                    End If
                    If Not (IsDBNull(dsRow("D_UPDATE"))) Then
                        Try
                            ' D_UPDATE is yyyyMMddHHmmss. The first four characters are the year,
                            ' raised by 543, and the next ten keep month through seconds. A
                            ' malformed value is caught here so it leaves only this cell blank.
                            Dim modifiedarr As Date = Date.ParseExact(CDbl(dsRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & dsRow("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
                            item.SubItems.Add(modifiedarr.ToString("d MMM yyyy HH:mm:ss"))
                        Catch ex As Exception
                            item.SubItems.Add("")
                        End Try
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add("")
                    End If
                    If Not (IsDBNull(dsRow("CODE_ID"))) Then
                        item.SubItems.Add(.Item("CODE_ID"))
                    Else
                        item.SubItems.Add("")
                    End If
                    ' Even-indexed rows get a light background for striping.
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.MintCream
                    End If
                    ' STATUS_AF "0" turns the row orange, which overrides the striping because it
                    ' is set after it.
                    If Not (IsDBNull(dsRow("STATUS_AF"))) Then
                        If dsRow("STATUS_AF") = "0" Then
                            item.BackColor = Color.Orange
                        End If
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure ends the loop, so rows after the bad one are not added.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CheckData()
        chkData = True

        ' Only the rehab code is checked. Provider, device and quantity never affect chkData.
        If txtREHABCODE.Text = "" Then
            txtREHABCODE.BackColor = Color.LightPink
            chkData = False
        Else
            If CheckREHAB(txtREHABCODE.Text) = False Then
                txtREHABCODE.BackColor = Color.LightPink
                chkData = False
            Else
                ' This is a light yellow (255,255,128), which marks the code as valid and replaces
                ' the pink of an earlier failed check.
                txtREHABCODE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal by doubling backslashes and quotes, so
    ''' O'Brien becomes O''Brien and a\b becomes a\\b. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        ' The picker dialog is modal. On return, sREHAB_CODE is read as the chosen code, and an
        ' empty value leaves the current code as it is.
        Dim detail As New frmRehabCode
        detail.ShowDialog()
        If sREHAB_CODE <> "" Then
            txtREHABCODE.Text = sREHAB_CODE
            lblREHABCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_REHAB(txtREHABCODE.Text)
        End If
        txtat_DEVICE.Select()

        CheckData()
    End Sub
    Private Sub txtREHABCODE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREHABCODE.KeyDown
        ' Enter fills the description label and moves to the device field. CheckData runs on every
        ' key, so the highlight follows the text as it is typed.
        If e.KeyCode = Keys.Enter Then
            lblREHABCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_REHAB(txtREHABCODE.Text)
            txtat_DEVICE.Select()
        End If
        CheckData()
    End Sub
    Private Sub txtREHABCODE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtREHABCODE.Leave
        CheckData()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Works the same way as the rehab-code picker, reading sat_DEVICE_CODE after the dialog
        ' closes. It does not call CheckData, because the device is not validated.
        Dim detail As New frmat_Device_code
        detail.ShowDialog()
        If sat_DEVICE_CODE <> "" Then
            txtat_DEVICE.Text = sat_DEVICE_CODE
            lblat_DEVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_at_DEVICE(txtat_DEVICE.Text)
        End If
        txtat_NO.Select()
    End Sub
    Private Sub txtat_NO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtat_NO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The quantity is checked only when a device is entered. CDbl then "#0" rounds it
                ' to a whole number, so "2.6" becomes "3". Blank or non-numeric text throws, shows
                ' the message and keeps focus here.
                If txtat_DEVICE.Text <> "" Then
                    Try
                        txtat_NO.Text = CDbl(txtat_NO.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("ยังไม่บันทึกจำนวนอุปกรณ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtat_NO.SelectAll()
                        Exit Sub
                    End Try
                End If
                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtat_NO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtat_NO.Leave
        ' Repeats the quantity normalisation when the field loses focus, so a value typed without
        ' pressing Enter is still rounded.
        If txtat_DEVICE.Text <> "" Then
            Try
                txtat_NO.Text = CDbl(txtat_NO.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtat_NO.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub
    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Text made only of underscores and spaces counts as blank and skips the provider
                ' check.
                If txtPROVIDER.Text.Replace("_", "").Replace(" ", "") <> "" Then
                    Try
                        If CheckPROVIDER(txtPROVIDER.Text) = True Then
                            ' A valid code moves the combo to the matching provider and jumps to
                            ' Save when editing an existing row. An invalid code returns before
                            ' CheckData.
                            cboPROVIDER.SelectedValue = txtPROVIDER.Text
                            If cmdSave.Enabled Then cmdSave.Focus()
                        Else
                            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtPROVIDER.SelectAll()
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
                CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        ' Same provider check as the Enter handler, run when the field loses focus.
        If txtPROVIDER.Text.Replace("_", "").Replace(" ", "") <> "" Then
            Try
                If CheckPROVIDER(txtPROVIDER.Text) = True Then
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    If cmdSave.Enabled Then cmdSave.Focus()
                Else
                    MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPROVIDER.SelectAll()
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        CheckData()
    End Sub
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on user picks, not when code sets SelectedValue.
        ' Because of that, the text box and combo can update each other without looping.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub
    ''' <summary>
    ''' The provider is kept, so the next entry reuses it.
    ''' </summary>
    Private Sub ClearDataREHAB()
        txtREHABCODE.Text = ""
        lblREHABCODE.Text = ""

        txtREHABCODE.Text = ""
        lblREHABCODE.Text = ""
        txtat_DEVICE.Text = ""
        lblat_DEVICE.Text = Nothing
        txtat_NO.Text = ""
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' A rehab code is the only field required before inserting.
        If txtREHABCODE.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("กรุณาบันทึกบริการฟื้นฟูสมรรถภาพก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtREHABCODE.Select()
            Exit Sub
        End If
        Dim ds As DataSet
        Dim REHABCODE, at_DEVICE, at_NO, Hcode, DateServ, PROVIDER, Modified As String
        '-------------------
        Dim xdate As DateTime
        ' The service date comes from sDATE_SERV, not from this form. It is written as yyyyMMdd
        ' with the year lowered by 543, matching how DisplayData raises it back.
        xdate = sDATE_SERV
        DateServ = xdate.ToString("yyyyMMdd")
        DateServ = CDbl(DateServ.ToString.Substring(0, 4)) - 543 & DateServ.ToString.Substring(4, 4)
        '-----------------------
        REHABCODE = txtREHABCODE.Text.Replace("_", "").Replace(" ", "")
        at_DEVICE = txtat_DEVICE.Text.Replace("_", "").Replace(" ", "")
        at_NO = txtat_NO.Text.Replace("_", "").Replace(" ", "")
        Hcode = vHcode
        PROVIDER = txtPROVIDER.Text
        ' The current server timestamp with its year lowered by 543. The next ten characters carry
        ' month through seconds.
        Modified = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' A record counts as a duplicate when it has the same SEQ and rehab code and is not marked
        ' deleted. Deleted rows therefore never block re-adding the same code.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", "m_rehabilitation", " WHERE SEQ = '" & SqlText(sSEQ) & "' AND STATUS_AF <> '8' AND REHABCODE = '" & SqlText(REHABCODE) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' New rows get STATUS_AF '2'. The hospital code fills both HOSPCODE and REHABPLACE,
            ' and the provider text is stored as typed.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_rehabilitation (HOSPCODE,PID,SEQ,DATE_SERV,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(sPID) & "','" & SqlText(sSEQ) & "','" & DateServ & "','" & SqlText(REHABCODE) & "','" & SqlText(at_DEVICE) & "','" & SqlText(at_NO) & "','" & SqlText(Hcode) & "','" & SqlText(PROVIDER) & "','" & Modified & "','" & SqlText(vUSERID) & "','2'")
            ClearDataREHAB()
            ShowDataPID()
        End If
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim ds As DataSet
        ' Each selected item overwrites tmpRowID, so the last one wins. If nothing is selected,
        ' tmpRowID keeps the previous row and that row is reloaded.
        For z As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim selected As ListViewItem = ListView1.SelectedItems(z)
            tmpRowID = selected.SubItems(0).Text
        Next
        ' Rereads the full record by ROWID instead of using the grid cells. This gives the raw
        ' codes rather than the display names.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_rehabilitation", " WHERE ROWID = '" & SqlText(tmpRowID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0)
                txtREHABCODE.Text = .Rows(0).Item("REHABCODE")
                lblREHABCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_REHAB(txtREHABCODE.Text)
                txtat_DEVICE.Text = .Rows(0).Item("at_DEVICE")
                lblat_DEVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_at_DEVICE(txtat_DEVICE.Text)
                txtat_NO.Text = .Rows(0).Item("at_NO")
                txtPROVIDER.Text = .Rows(0).Item("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End With
        End If
        CheckData()
        ' Enabled only after a row has been clicked, so Save and Delete always have a tmpRowID to
        ' target.
        cmdSave.Enabled = True
        cmdDel.Enabled = True
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Incomplete data does not block the save. It only adds a Yes/No prompt, and No cancels.
        If chkData = False Then
            If (MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If
        End If
        Dim REHABCODE, at_DEVICE, at_NO, PROVIDER As String, Modified As String
        REHABCODE = txtREHABCODE.Text.Replace("_", "").Replace(" ", "")
        at_DEVICE = txtat_DEVICE.Text.Replace("_", "").Replace(" ", "")
        at_NO = txtat_NO.Text.Replace("_", "").Replace(" ", "")
        PROVIDER = txtPROVIDER.Text
        Modified = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Overwrites the four editable fields of the clicked row and resets STATUS_AF to '2',
        ' which also clears the orange "0" highlight.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_rehabilitation", "REHABCODE = '" & SqlText(REHABCODE) & "',at_DEVICE = '" & SqlText(at_DEVICE) & "', at_NO = '" & SqlText(at_NO) & "', PROVIDER = '" & SqlText(PROVIDER) & "',D_UPDATE = '" & Modified & "',STATUS_AF = '2' ", "ROWID = '" & SqlText(tmpRowID) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Disabling both buttons forces another row click before the next edit, so a stale
        ' tmpRowID is not reused.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearDataREHAB()
        ShowDataPID()
    End Sub
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim ModifiedArr As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Deletion is a soft delete. STATUS_AF '8' hides the row from ShowDataPID and from the
        ' duplicate check in cmdAdd_Click, and the current user and time are stamped on it.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_rehabilitation", " STATUS_AF = '8', D_UPDATE = '" & ModifiedArr & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(tmpRowID) & "'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearDataREHAB()
        ShowDataPID()
    End Sub
End Class
