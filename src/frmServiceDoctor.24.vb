' Screens a drug picked from ListView8 against the patient's recorded allergies, against every
' drug already listed in ListView4, and against drugs dispensed recently that interact with it,
' then lets the user pick a dose and enter an amount. Each check asks a Yes/No question where Yes
' cancels the pick, hides ListView8 and sends focus back to txtDNAME, while No moves on to the
' next check. Once every check is passed, dose rows for tmpDIDSTD fill ListView15, and choosing
' one copies its three columns into txtDoseCode, txtDose1 and txtDose2. Focus then moves through
' txtDrugAMOUNT to cmdDrugAdd, and leaving the amount box recomputes lblDrugPrice from
' tmpDRUGPRICE.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Confirms a drug chosen with the mouse. Listview8Action runs before the checks and again
    ''' after they all pass, and each check can end the handler early.
    ''' </summary>
    Private Sub Listview8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView8.Click
        Listview8Action()
        ' The allergy table is only queried when tmpDrugAllergy is set; a matching m_drugallergy
        ' row whose STATUS_AF is not '8' counts as an allergy for this patient.
        If tmpDrugAllergy Then 'กรณียานั้นแพ้มั้ย
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & SqlText(tmpDIDSTD) & "' AND STATUS_AF <> '8' AND PID = '" & SqlText(txtPID.Text) & "' ")
            If ds.Tables(0).Rows.Count > 0 Then
                ' The answers are reversed from what a reader may expect: Yes means do not give
                ' the drug, so it abandons the selection; No falls through to the interaction
                ' checks.
                If MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    ListView8.Visible = False
                    txtDNAME.Select() : txtDNAME.SelectAll()
                    Return
                End If
            End If
        End If
        ' Makes one query for each row in ListView4, using the row's text as the DRUG_INTER code.
        ' Only STATUS_AF '1' interaction rows count, and the first match that gets a Yes stops the
        ' whole confirmation.
        For i As Integer = 0 To ListView4.Items.Count - 1 'ตรวจสอบยาปฏิกิริิยา
            ' Joining l_drugprice on DRUG_INTER gives the interacting drug's DNAME, which is shown
            ' in the prompt together with the WARNNING advice.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,A.WARNNING", "d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD)", " WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "' AND DRUG_INTER = '" & SqlText(ListView4.Items.Item(i).Text) & "' AND A.STATUS_AF = '1' ")
            If ds.Tables(0).Rows.Count > 0 Then
                If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    ListView8.Visible = False
                    txtDNAME.Select() : txtDNAME.SelectAll()
                    Return
                End If
            End If
        Next

        ' Converts the service-date text to a Date using the current culture. Text that cannot be
        ' converted throws here, and this handler has no Try.
        Dim showdate As Date = txtDATE_SERV.Text
        Dim tmpdate As String = showdate.ToString("yyyyMMdd")
        ' Subtracts 543 from the four-digit year and keeps MMdd, so "25670315" becomes "2024" &
        ' "0315" = "20240315". The result is pasted unquoted into the SQL below.
        tmpdate = CType(tmpdate.ToString.Substring(0, 4), Double) - 543 & tmpdate.ToString.Substring(4, 4)
        Dim ds2 As New DataSet() 'ตรวจสอบยาปฏิกิริิยา
        ' Looks back through the patient's m_drug_opd history for drugs that interact with
        ' tmpDIDSTD. A past row counts when its DATE_SERV is on or after the service date minus
        ' that interaction's DAY_CHECK days, so each interaction pair has its own look-back
        ' window.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,DNAME,WARNNING", "m_drug_opd A JOIN d_drug_inter B ON(A.DIDSTD = B.DRUG_ID) ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND A.STATUS_AF <> '8' AND DIDSTD IN(SELECT DRUG_INTER FROM d_drug_inter WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "') AND DATE_SERV >= DATE_FORMAT(ADDDATE(DATE(" & tmpdate & "),- DAY_CHECK),'%Y%m%d')")
        If ds2.Tables(0).Rows.Count > 0 Then
            ' DATE_SERV comes back as yyyyMMdd and has 543 added to its year before it is parsed
            ' and shown as "d MMM yyyy". For example, "20240315" becomes "25670315" before
            ' parsing.
            If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds2.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "จ่ายเเมื่อ " & DateTime.ParseExact((CType(ds2.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4), Double) + 543) & ds2.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds2.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                ListView8.Visible = False
                txtDNAME.Select() : txtDNAME.SelectAll()
                Return
            End If
        End If

        ' Runs the selection action a second time once every check has passed, then hides the list
        ' and moves on to the dose step.
        Listview8Action()
        ListView8.Visible = False
        txtDose1.Select()
        SearchDrugDose()
    End Sub

    ''' <summary>
    ''' Fires on every highlight change, including arrow-key movement, so the selection action runs
    ''' before the user confirms with a click or Enter.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Listview8Action() 'ฟังก์ชั่นคลิกเลือกยา
    End Sub

    ''' <summary>
    ''' The Enter-key version of the Click handler. It runs the same three checks but does not call
    ''' Listview8Action first, and the empty Catch swallows any failure, including a service date
    ''' that cannot be parsed.
    ''' </summary>
    Private Sub Listview8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Try
            ' Key code 13 is Enter. Every other key is ignored, so arrow keys simply move the
            ' highlight.
            If e.KeyCode = 13 Then
                If tmpDrugAllergy Then 'กรณียานั้นแพ้มั้ย
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & SqlText(tmpDIDSTD) & "' AND STATUS_AF <> '8' AND PID = '" & SqlText(txtPID.Text) & "' ")
                    If ds.Tables(0).Rows.Count > 0 Then
                        If MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ListView8.Visible = False
                            txtDNAME.Select() : txtDNAME.SelectAll()
                            Return
                        End If
                    End If
                End If
                For i As Integer = 0 To ListView4.Items.Count - 1 'ตรวจสอบยาปฏิกิริิยา
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,A.WARNNING", "d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD)", " WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "' AND DRUG_INTER = '" & SqlText(ListView4.Items.Item(i).Text) & "' AND A.STATUS_AF = '1' ")
                    If ds.Tables(0).Rows.Count > 0 Then
                        If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ListView8.Visible = False
                            txtDNAME.Select() : txtDNAME.SelectAll()
                            Return
                        End If
                    End If
                Next
                Dim showdate As Date = txtDATE_SERV.Text
                Dim tmpdate As String = showdate.ToString("yyyyMMdd")
                tmpdate = CType(tmpdate.ToString.Substring(0, 4), Double) - 543 & tmpdate.ToString.Substring(4, 4)
                Dim ds2 As New DataSet() 'ตรวจสอบยาปฏิกิริิยา
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,DNAME,WARNNING", "m_drug_opd A JOIN d_drug_inter B ON(A.DIDSTD = B.DRUG_ID) ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND A.STATUS_AF <> '8' AND DIDSTD IN(SELECT DRUG_INTER FROM d_drug_inter WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "') AND DATE_SERV >= DATE_FORMAT(ADDDATE(DATE(" & tmpdate & "),- DAY_CHECK),'%Y%m%d')")
                If ds2.Tables(0).Rows.Count > 0 Then
                    If MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & ds2.Tables(0).Rows(0).Item("DNAME") & vbNewLine & "จ่ายเเมื่อ " & DateTime.ParseExact((CType(ds2.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4), Double) + 543) & ds2.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & vbNewLine & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbNewLine & "คำแนะนำ " & ds2.Tables(0).Rows(0).Item("WARNNING"), vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        ListView8.Visible = False
                        txtDNAME.Select() : txtDNAME.SelectAll()
                        Return
                    End If
                End If
                ' Unlike the Click handler, this fills the dose list before giving focus to
                ' txtDose1.
                Listview8Action()
                ListView8.Visible = False
                SearchDrugDose()
                txtDose1.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads every active dose for the chosen drug, ordered by DRUG_DOSE. If none exist, the dose
    ''' list is hidden and cleared so no stale rows from a previous drug remain.
    ''' </summary>
    Private Sub SearchDrugDose()
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
        If ds1.Tables(0).Rows.Count > 0 Then
            ListView15.Visible = True
            DisplayDataDose(ds1)
        Else
            ListView15.Visible = False
            ListView15.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView15 from a dose query result. The column order ROWID, DOSE_PREFIX, DRUG_DOSE
    ''' is the order Listview15Action reads back as SubItems 0, 1 and 2.
    ''' </summary>
    Private Sub DisplayDataDose(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim itm As ListViewItem

        Cursor.Current = Cursors.WaitCursor
        Try

            ListView15.Items.Clear()
            ListView15.BeginUpdate()
            'Add data to listview
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                ' A null ROWID is shown as "-". Null text columns become empty strings, so each
                ' row always has three cells.
                If Not IsDBNull(dr.Item("ROWID")) Then
                    itm = ListView15.Items.Add(dr.Item("ROWID"))
                Else
                    itm = ListView15.Items.Add("-")
                End If

                If Not IsDBNull(dr.Item("DOSE_PREFIX")) Then
                    itm.SubItems.Add(dr.Item("DOSE_PREFIX"))
                Else
                    itm.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DRUG_DOSE")) Then
                    itm.SubItems.Add(dr.Item("DRUG_DOSE"))
                Else
                    itm.SubItems.Add("")
                End If

                ' Colours rows with even index, meaning rows 0, 2, 4 and so on, Ivory to give
                ' alternate shading.
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.Ivory 'ใส่สีแถว
                End If

            Next

            ListView15.EndUpdate()
        Catch ex As Exception
            ' Shows the exception text under the caption "Error002" and returns before the cursor
            ' line below.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The Down arrow moves focus into the dose list and selects its first row. That raises
    ''' ItemSelectionChanged, which copies the row into the dose fields.
    ''' </summary>
    Private Sub txtDose1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDose1.KeyDown
        If e.KeyCode = Keys.Down Then
            ListView15.Focus()
            If ListView15.Items.Count > 0 Then
                ListView15.Items.Item(0).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters doses as the user types. Spaces are removed from both the typed text and
    ''' DOSE_PREFIX, so typing "1 x" matches a prefix of "1x3". An empty box leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub txtDose1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDose1.KeyUp
        Try
            If txtDose1.Text.Length > 0 Then
                Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "' AND (REPLACE(DOSE_PREFIX,' ','') LIKE '%" & SqlText(CStr(txtDose1.Text.Replace(" ", ""))) & "%') AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
                If ds1.Tables(0).Rows.Count > 0 Then
                    ListView15.Visible = True
                    DisplayDataDose(ds1)
                Else
                    ListView15.Visible = False
                    ListView15.Items.Clear()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected dose row into the three dose text boxes. If more than one row is
    ''' selected, the last one in SelectedItems wins.
    ''' </summary>
    Private Sub Listview15Action()
        Dim itm As Windows.Forms.ListViewItem
        For i As Integer = 0 To ListView15.SelectedItems.Count - 1
            itm = ListView15.SelectedItems.Item(i)
            txtDoseCode.Text = itm.SubItems(0).Text
            txtDose1.Text = itm.SubItems(1).Text
            txtDose2.Text = itm.SubItems(2).Text
        Next
    End Sub

    ''' <summary>
    ''' Confirms a dose with the mouse, hides the list and moves to the amount box with its text
    ''' selected so it can be typed over.
    ''' </summary>
    Private Sub ListView15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView15.Click
        Listview15Action()
        ListView15.Visible = False
        txtDrugAMOUNT.Select() : txtDrugAMOUNT.SelectAll()
    End Sub

    Private Sub Listview15_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView15.ItemSelectionChanged
        Listview15Action()
    End Sub

    ''' <summary>
    ''' Enter confirms the highlighted dose in the same way as a click, and other keys are ignored.
    ''' </summary>
    Private Sub Listview15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView15.KeyDown
        Try
            If e.KeyCode = 13 Then
                Listview15Action()
                ListView15.Visible = False
                txtDrugAMOUNT.Select() : txtDrugAMOUNT.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter accepts the amount. It is first reformatted as a whole number, so "2.6" becomes "3";
    ''' non-numeric text shows an error and keeps focus here.
    ''' </summary>
    Private Sub txtDrugAMOUNT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDrugAMOUNT.KeyDown
        Try
            If e.KeyCode = 13 Then
                Try
                    txtDrugAMOUNT.Text = CDbl(txtDrugAMOUNT.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugAMOUNT.SelectAll() : Return
                End Try
                ' Resets the price label, then moves focus to cmdDrugAdd. That move raises
                ' txtDrugAMOUNT_Leave, which recomputes the real price.
                lblDrugPrice.Text = "0.00" : cmdDrugAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs whenever focus leaves the amount box. It rounds the amount to a whole number, as the
    ''' Enter handler does, and on bad input shows the error and returns without touching the price.
    ''' </summary>
    Private Sub txtDrugAMOUNT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugAMOUNT.Leave
        Try
            txtDrugAMOUNT.Text = CDbl(txtDrugAMOUNT.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDrugAMOUNT.SelectAll() : Return
        End Try
        ' Both branches compute the same price: amount times tmpDRUGPRICE, formatted with
        ' thousands separators. For example, 3 × 12.5 gives "37.50", and 1250 gives "1,250.00".
        If tmpDRowID = "" Then
            lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00") : cmdDrugAdd.Focus()
        Else
            lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00") : cmdDrugAdd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Passes the current patient ID to the allergy dialog through pPID, shows the dialog modally,
    ''' and clears pPID once it closes.
    ''' </summary>
    Private Sub lblDrugAllergy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDrugAllergy.Click
        pPID = txtPID.Text
        Dim frm As New frmDrugAllergyService : frm.ShowDialog() : pPID = ""
    End Sub


End Class
