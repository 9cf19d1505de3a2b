' Records vaccinations for one person. Load fills the lookup combos and shows the person's past
' vaccine records in ListView1. The user then builds a pending list of new doses in ListView2, and
' saving writes that list to m_epi. Vaccine code, lot and provider can each be typed as a code or
' picked from a bound combo box, and the handlers keep each text box and its combo in step.
' Choosing a vaccine triggers ShowLot, and the chosen lot goes into lblLotNo, which cmdAdd copies
' into the pending row. Saving inserts each pending row, clears the pending list and reloads the
' history through ShowData.
Imports MySql.Data.MySqlClient
Public Class frmEpiService
    ''' <summary>
    ''' Person id used by every history query and insert; set once in Load, where a non-empty pPID
    ''' takes precedence over sPID.
    ''' </summary>
    Dim tmpPID As String = ""
    Private Sub frmEpiService_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+S runs the same save path as the Save button.
        If e.KeyCode = Keys.S AndAlso e.Control Then
            Call SaveData()
        End If
    End Sub
    Private Sub frmEpiService_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Each vaccine item shows its trimmed code with both descriptions, while the bare code is
        ' the bound value that the text box writes into SelectedValue.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(VACCINE_CODE),' = ',VACCINE_DESC_T,' (',VACCINE_DESC_E,')') AS VACCINE_DESC,VACCINE_CODE", _
                                                     "l_vaccinetype", _
                                                     " WHERE STATUS = '1' ORDER BY VACCINE_CODE")
        ' When no active vaccine types come back, the combo is left unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboVACCINETYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "VACCINE_DESC"
                .ValueMember = "VACCINE_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' Column order fixes the SubItems indexes that SaveData reads: 0 is the vaccine code, 2
        ' the lot, 3 the bottle and 5 the provider code.
        With Me.ListView2
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("ขวดที่", 60, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            ' This zero-width column holds the provider code for the insert, while column 4 only
            ' shows the provider's name.
            .Columns.Add("Provider", 0, HorizontalAlignment.Left)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        ' The third column (SubItems(2)) holds the vaccine code, which cmdAdd scans to warn about
        ' doses already recorded.
        With Me.ListView1
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("ขวดที่", 60, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' The second assignment wins, so pPID replaces sPID when both are set; if both are empty,
        ' tmpPID stays empty.
        If Not sPID = "" Then tmpPID = sPID
        If Not pPID = "" Then tmpPID = pPID

        ' History must load after tmpPID is set, because ShowData filters on it.
        Call ShowData()

        Me.txtVACCINETYPE.Select()
        ' Without a visit sequence there is no value for the insert's SEQ field, so adding,
        ' deleting and saving are all disabled.
        If sSEQ = "" Then
            Me.cmdAdd.Enabled = False
            Me.cmdDel.Enabled = False
            Me.cmdSave.Enabled = False
        Else
            Me.cmdAdd.Enabled = True
            Me.cmdDel.Enabled = True
            Me.cmdSave.Enabled = True
        End If

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME",
                                      "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)",
                                      " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' The selection is reset here before the default provider is applied below.
                .SelectedValue = 0
            End With
        End If
        ' Both the text box and the combo start on the default provider.
        Me.txtPROVIDER.Text = sPROVIDER
        Me.cboPROVIDER.SelectedValue = sPROVIDER
    End Sub
    Private Sub ShowData()
        ' Records with STATUS_AF '8' are left out and the latest service date comes first, so row
        ' 0 of ListView1 is the most recent dose.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,VACCINETYPE,LOT_NO,VACCINEPLACE,PROVIDER,BIRTH,BOTTLE",
                                                     "m_epi A JOIN m_person B ON(A.PID = B.PID) ",
                                                     " WHERE A.PID = '" & MySqlHelper.EscapeString(tmpPID) & "' AND A.STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")

        ' An empty result only clears the list, since DisplayData is not called.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            Me.ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per record. Every branch adds exactly one subitem per column,
    ''' so the columns stay aligned even when fields are null.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpDATE_SERV As String = ""
        Dim dr As DataRow, lst As ListViewItem, tmpBIRTH As String = ""
        Dim Dayappoint As Int32
        Dim dbegin As Date
        Dim dDATE_SERV As Date, strDateBegin As String
        Dim Date1 As Date
        Dim IntYear As Int32, IntMonth As Int32, IntDay As Int32
        Dim NumIssue As String
        Dim Result As New TimeSpan
        Dim atr As String

        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i As Int32 = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' DATE_SERV is read as an eight-character yyyyMMdd string, and 543 is added to its
                ' first four characters before parsing. For example, 20240115 becomes 25670115,
                ' which is then shown as day, short month and year.
                If dr.Item("DATE_SERV") <> "" Then
                    lst = Me.ListView1.Items.Add(Date.ParseExact((dr!DATE_SERV.ToString.Substring(0, 4) + 543) & dr!DATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lst = Me.ListView1.Items.Add("")
                End If

                If IsDBNull(dr!BIRTH) Then
                    tmpBIRTH = "ไม่มีข้อมูล"
                    lst.SubItems.Add("")
                Else
                    If dr!BIRTH <> "" Then
                        ' The birth date gets the same year shift, so both dates are on one scale
                        ' before they are subtracted.
                        strDateBegin = (dr!BIRTH.ToString.Substring(0, 4) + 543) & dr!BIRTH.ToString.Substring(4, 4)
                        Date1 = Date.ParseExact(strDateBegin, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' CheckDate decides, from the dd/MM/yyyy text, whether an age is computed;
                        ' when it returns False the age cell is left blank.
                        If CheckDate(Date1.ToString("dd/MM/yyyy")) Then
                            atr = (dr!DATE_SERV.ToString.Substring(0, 4) + 543) & dr!DATE_SERV.ToString.Substring(4, 4)
                            dDATE_SERV = Date.ParseExact(atr, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            dbegin = Date.ParseExact(strDateBegin, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            IntYear = 0 : IntMonth = 0 : IntDay = 0
                            NumIssue = Nothing
                            If dbegin < dDATE_SERV Then
                                ' Age is the elapsed time turned into a Date counted from 1
                                ' January of year 1, minus one from each of year, month and day.
                                ' For example, 400 days gives 5 February of year 2, which is shown
                                ' as 1/1/4.
                                Result = dDATE_SERV - dbegin
                                Date1 = New Date(Result.Ticks)
                                IntYear = Date1.Year - 1 : IntMonth = Date1.Month - 1 : IntDay = Date1.Day - 1
                                tmpBIRTH = IntYear.ToString & "/" & IntMonth.ToString & "/" & IntDay.ToString
                            Else
                                ' A birth date on or after the service date gives a zero age
                                ' instead of a negative one.
                                tmpBIRTH = "0/0/0"
                            End If
                            lst.SubItems.Add(tmpBIRTH)
                        Else
                            lst.SubItems.Add("")
                            tmpBIRTH = ""
                        End If
                    Else
                        tmpBIRTH = "ไม่มีข้อมูล"
                        lst.SubItems.Add("")
                    End If
                End If

                If Not IsDBNull(dr!VACCINETYPE) Then
                    lst.SubItems.Add(dr!VACCINETYPE)
                    ' The vaccine name comes from a separate lookup for each row.
                    lst.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(dr!VACCINETYPE))
                Else
                    lst.SubItems.Add("")
                    lst.SubItems.Add("")
                End If

                If Not IsDBNull(dr!LOT_NO) Then
                    lst.SubItems.Add(dr!LOT_NO)
                Else
                    lst.SubItems.Add("")
                End If

                If Not IsDBNull(dr!BOTTLE) Then
                    lst.SubItems.Add(dr!BOTTLE)
                Else
                    lst.SubItems.Add("")
                End If

                If Not IsDBNull(dr!VACCINEPLACE) Then
                    ' The place cell joins the stored code with the hospital name looked up from
                    ' it.
                    lst.SubItems.Add(dr!VACCINEPLACE & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr!VACCINEPLACE))
                Else
                    lst.SubItems.Add("")
                End If
                If Not IsDBNull(dr!PROVIDER) Then
                    lst.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr!PROVIDER))
                Else
                    lst.SubItems.Add("")
                End If

                ' Even-indexed rows are shaded so the list is striped.
                If lst.Index Mod 2 = 0 Then lst.BackColor = Color.MintCream

            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure stops the loop and is reported; rows already added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtVACCINETYPE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVACCINETYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' An empty code skips validation and goes to the Else branch, which writes the
                ' empty code to the combo and still calls ShowLot.
                If Me.txtVACCINETYPE.Text <> "" And Not CheckVACCINETYPE(Me.txtVACCINETYPE.Text) Then
                    MessageBox.Show("บันทึกรหัสสวัคซีนไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtVACCINETYPE.Select()
                    Me.txtVACCINETYPE.SelectAll()
                Else
                    ' The code is upper-cased before it is written to the combo and, later, into
                    ' the pending row.
                    Me.txtVACCINETYPE.Text = Me.txtVACCINETYPE.Text.ToUpper
                    Me.cboVACCINETYPE.SelectedValue = Me.txtVACCINETYPE.Text
                    Call ShowLot()
                End If
            End If
        Catch ex As Exception
            ' Errors while syncing or loading lots are ignored, and the form stays as it was at
            ' the point of failure.
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the Enter validation when focus leaves, but does not reload the lot list.
    ''' </summary>
    Private Sub txtVACCINETYPE_Leave(sender As Object, e As EventArgs) Handles txtVACCINETYPE.Leave
        If Me.txtVACCINETYPE.Text <> "" And Not CheckVACCINETYPE(Me.txtVACCINETYPE.Text) Then
            MessageBox.Show("บันทึกรหัสสวัคซีนไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtVACCINETYPE.Select()
            Me.txtVACCINETYPE.SelectAll()
        Else
            Me.txtVACCINETYPE.Text = Me.txtVACCINETYPE.Text.ToUpper
            Me.cboVACCINETYPE.SelectedValue = Me.txtVACCINETYPE.Text
        End If
    End Sub
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        ' This runs before the key is tested, so any key pressed while the box is empty sends
        ' focus to the provider combo.
        If txtPROVIDER.Text = "" Then
            cboPROVIDER.Focus()
            Exit Sub
        End If

        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' A valid code syncs the combo and moves focus to Add; an invalid one keeps
                    ' focus here with the text selected.
                    If CheckPROVIDER(Me.txtPROVIDER.Text) Then
                        Me.cboPROVIDER.SelectedValue = Me.txtPROVIDER.Text
                        Me.cmdAdd.Focus()
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtPROVIDER_Leave(sender As Object, e As EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(Me.txtPROVIDER.Text) Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        Else

        End If
    End Sub


    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Picking from the combo writes the provider code back to the text box, which is where
        ' cmdAdd reads it.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' The vaccine code is the only required field; an empty lot or provider is added as it is.
        If Me.txtVACCINETYPE.Text = "" Then
            MessageBox.Show("กรุณากำหนดรหัสวัคซีนก่อนบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtVACCINETYPE.Select()
            Exit Sub
        Else
            ' The same code may appear only once in the pending list.
            For i As Int32 = 0 To Me.ListView2.Items.Count - 1
                If Me.ListView2.Items(i).Text = Me.txtVACCINETYPE.Text Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtVACCINETYPE.Select()
                    Me.txtVACCINETYPE.SelectAll()
                    Exit Sub
                End If
            Next

            ' Each history row with this code raises its own prompt, and answering No to any one
            ' of them cancels the add.
            For i As Int32 = 0 To Me.ListView1.Items.Count - 1
                If Me.ListView1.Items(i).SubItems(2).Text = Me.txtVACCINETYPE.Text Then
                    If MessageBox.Show("เคยมีการบันทึกกิจกกรมการให้วัคซีนนี้ไปแล้ว! จะบันทึกอีกหรือไม่" & _
                                         "หากยืนยันที่จะบันทึกกด Yes หากไม่ต้องการบันทึกกด No", vProgram, _
                                         MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                        Me.txtVACCINETYPE.Select()
                        Me.txtVACCINETYPE.SelectAll()
                        Exit Sub
                    End If
                End If
            Next


            Dim lst As New ListViewItem
            ' Needed so that the per-subitem colours set below are applied instead of the item's
            ' own style.
            lst.UseItemStyleForSubItems = False
            lst.Text = Me.txtVACCINETYPE.Text
            lst.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(Me.txtVACCINETYPE.Text))
            lst.SubItems.Add(Me.lblLotNo.Text)
            ' The spinner value becomes column 3, which SaveData writes to the BOTTLE field.
            lst.SubItems.Add(Me.NumericUpDown1.Value)
            lst.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(Me.txtPROVIDER.Text))
            lst.SubItems.Add(Me.txtPROVIDER.Text)
            Me.ListView2.Items.Add(lst)

            ' Shades the new row when its index is even; the loop repeats the same assignments on
            ' that one new item.
            For j As Int32 = 0 To Me.ListView2.Items.Count - 1
                If lst.Index Mod 2 = 0 Then
                    lst.BackColor = Color.Honeydew
                    lst.SubItems(0).BackColor = Color.Honeydew
                    lst.SubItems(1).BackColor = Color.Honeydew
                    lst.SubItems(2).BackColor = Color.Honeydew
                    lst.SubItems(3).BackColor = Color.Honeydew
                    lst.SubItems(4).BackColor = Color.Honeydew
                    lst.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ' Inputs reset to the first vaccine, no lot, the default provider and bottle 1, ready
            ' for the next entry.
            Me.txtVACCINETYPE.Text = ""
            Me.cboVACCINETYPE.SelectedIndex = 0
            Me.lblLotNo.Text = ""
            Me.txtPROVIDER.Text = sPROVIDER
            Me.cboPROVIDER.SelectedValue = sPROVIDER
            Me.NumericUpDown1.Value = 1
        End If
    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        ' Walks from the end so that removing an item does not shift the indexes still to be
        ' visited.
        For i As Int32 = Me.ListView2.Items.Count - 1 To 0 Step -1
            If Me.ListView2.Items(i).Selected Then
                Me.ListView2.Items.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub SaveData()
        ' Nothing is written unless CheckPERSON accepts sPID.
        If Not CheckPERSON(sPID) Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim dateNow As DateTime
        ' The visit date is parsed, formatted as yyyyMMdd and has 543 taken off its year. For
        ' example, 25670115 becomes 20240115, the form stored in DATE_SERV.
        dateNow = CDate(sDATE_SERV)
        Dim tmpDATE_SERV As String = dateNow.ToString("yyyyMMdd")
        tmpDATE_SERV = tmpDATE_SERV.ToString.Substring(0, 4) - 543 & tmpDATE_SERV.ToString.Substring(4, 4)
        ' D_Update takes the database clock value, lowers its first four characters by 543 and
        ' keeps the next ten characters unchanged.
        Dim xsql As String, dsCount As DataSet, D_Update As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        For i As Int32 = 0 To Me.ListView2.Items.Count - 1
            ' An active record for this person and vaccine that matches DUP '1' blocks the save.
            xsql = " WHERE DUP = '1' AND PID = '" & MySqlHelper.EscapeString(tmpPID) & "' AND VACCINETYPE = '" & MySqlHelper.EscapeString(Me.ListView2.Items(i).SubItems(0).Text) & "' AND A.STATUS_AF <> '8'"
            dsCount = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_epi A JOIN l_vaccinetype B ON(A.VACCINETYPE = B.VACCINE_CODE)", xsql)
            If dsCount.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากมีการบันทึกข้อมูลไว้แล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Return stops at the first blocked row. Rows before it have already been
                ' inserted, and the pending list and history are not refreshed.
                Return
            End If
            ' Each row is inserted with vHcode as both HOSPCODE and VACCINEPLACE, the visit
            ' sequence sSEQ, and STATUS_AF set to '2'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,LOT_NO,BOTTLE)", _
                                            "'" & vHcode & "','" & MySqlHelper.EscapeString(tmpPID) & "','" & sSEQ & "','" & tmpDATE_SERV & "','" & MySqlHelper.EscapeString(Me.ListView2.Items(i).SubItems(0).Text) & _
                                            "','" & vHcode & "','" & MySqlHelper.EscapeString(Me.ListView2.Items(i).SubItems(5).Text) & "','" & D_Update & _
                                            "','" & vUSERID & "','2','" & MySqlHelper.EscapeString(Me.ListView2.Items(i).SubItems(2).Text) & "','" & MySqlHelper.EscapeString(Me.ListView2.Items(i).SubItems(3).Text) & "'")
        Next
        ' Clearing the pending list and reloading the history make the new doses appear in
        ' ListView1.
        Me.ListView2.Items.Clear()
        Call ShowData()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Call SaveData()
    End Sub

    Private Sub cboVACCINETYPE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboVACCINETYPE.SelectionChangeCommitted
        ' Choosing from the combo copies the code into the text box, which cmdAdd reads, and then
        ' loads the lots.
        Me.txtVACCINETYPE.Text = Me.cboVACCINETYPE.SelectedValue
        Call ShowLot()
    End Sub
    Private Sub cboLot_No_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLot_No.SelectionChangeCommitted
        ' The chosen lot goes into lblLotNo, the label that cmdAdd copies into the pending row.
        Me.lblLotNo.Text = Me.cboLot_No.SelectedValue
        Me.txtPROVIDER.Select()
    End Sub
    Private Sub ShowLot()
        ' Today's date gets its year lowered by 543 and is cut to eight characters, so it can be
        ' compared with DATE_EXPIRED in the query.
        Dim dateNow As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        ' Lots come from withdrawn stock whose drug id starts with 0502 or whose ANTIBIOTIC is
        ' '7'. Each lot must be unexpired, have STATUS_AF '2' and not be listed in d_vaccine_off;
        ' there is one row per lot, soonest expiry first. The label shows the expiry as
        ' day/month/year with 543 added to the year.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO,CONCAT(LOT_NO,' (Exp. ',SUBSTR(DATE_EXPIRED,7,2),'/',SUBSTR(DATE_EXPIRED,5,2),'/',SUBSTR(DATE_EXPIRED,1,4)+543,')',' - ',DNAME) AS DATE_EXP,DATE_EXPIRED,DNAME", _
                                                     "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", _
                                                     " WHERE (DRUG_ID LIKE '0502%' OR ANTIBIOTIC = '7') " & _
                                                     " AND DATE_EXPIRED >= '" & dateNow & "' AND STATUS_AF = '2' AND LOT_NO NOT IN(SELECT LOT_NO FROM d_vaccine_off) " & _
                                                     " GROUP BY LOT_NO ORDER BY DATE_EXPIRED")

        If ds.Tables(0).Rows.Count > 0 Then
            Me.cboLot_No.Enabled = True
            With Me.cboLot_No
                .DataSource = ds.Tables(0)
                .DisplayMember = "DATE_EXP"
                .ValueMember = "LOT_NO"
                ' Setting the index in code only highlights the first lot; lblLotNo is set only
                ' when the user commits a choice.
                .SelectedIndex = 0
            End With
            Me.cboLot_No.Focus()
            Me.cboLot_No.DroppedDown = True
        Else
            ' With no usable lot, the combo is disabled and focus skips to the provider.
            Me.cboLot_No.Enabled = False
            Me.txtPROVIDER.Select()
        End If

    End Sub

    
End Class
