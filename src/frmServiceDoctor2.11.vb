' Screens a drug picked from the drug list against the patient's allergy and interaction records,
' then offers that drug's dose choices and prices the quantity entered. The selected drug code in
' tmpDIDSTD ties the steps together: the Enter handler on ListView8 checks it, calls
' Listview8Action, then SearchDrugDose loads its doses into ListView1. Picking a dose copies its
' columns into txtDoseCode, txtDose1 and txtDose2 and moves focus to txtDrugAMOUNT. On leaving
' that box, the quantity is rounded and multiplied by tmpDRUGPRICE into lblDrugPrice.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    Private Sub Listview8_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Try
            ' Three checks run in turn before the drug is accepted. In each prompt Yes means "do
            ' not give": it hides the list and sends focus back to txtDNAME for a new search,
            ' while No moves on to the next check.
            If e.KeyCode = Keys.Enter Then
                ' The allergy lookup runs only when tmpDrugAllergy is set. It matches this
                ' patient's allergy rows for the drug whose STATUS_AF is not '8'.
                If tmpDrugAllergy = True Then
                    Dim DAt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGALLERGY", "m_drugallergy", " WHERE DRUGALLERGY = '" & EscapeSqlText(tmpDIDSTD) & "' AND STATUS_AF <> '8' AND PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' ")
                    If DAt.Tables(0).Rows.Count > 0 Then
                        If Windows.Forms.MessageBox.Show("เป็นยาที่กำหนดว่าผู้ป่วยแพ้ คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ListView8.Visible = False
                            Me.txtDNAME.Select()
                            Me.txtDNAME.SelectAll()
                            Exit Sub
                        End If
                    End If
                End If

                'check drug inter Listview4
                For h As Integer = 0 To ListView4.Items.Count - 1
                    ' Each drug already in ListView4, taken from its first-column text, is checked
                    ' against active (STATUS_AF '1') interactions of the selected drug. Only the
                    ' first matching row's name and warning are shown.
                    Dim dit As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,A.WARNNING", "d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD)", " WHERE DRUG_ID = '" & EscapeSqlText(tmpDIDSTD) & "'" & " AND DRUG_INTER = '" & EscapeSqlText(ListView4.Items(h).Text) & "' AND A.STATUS_AF = '1' ")
                    If dit.Tables(0).Rows.Count > 0 Then
                        If Windows.Forms.MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & dit.Tables(0).Rows(0).Item("DNAME") & vbCrLf & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbCrLf & "คำแนะนำ " & dit.Tables(0).Rows(0).Item("WARNNING"), ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ListView8.Visible = False
                            Me.txtDNAME.Select()
                            Me.txtDNAME.SelectAll()
                            Exit Sub
                        End If
                    End If
                Next

                'check drug inter m_drug_opd
                Dim DateSystem As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                ' Takes 543 off the year of the formatted service date, e.g. "25670315" becomes
                ' "20240315". The result goes unquoted into the SQL DATE() call below.
                DateSystem = CDbl(DateSystem.ToString.Substring(0, 4)) - 543 & DateSystem.ToString.Substring(4, 4)
                Dim dt As New DataSet
                ' Finds this patient's earlier drug orders, except those with STATUS_AF '8', whose
                ' drug interacts with the selected one. An order counts if DATE_SERV is on or
                ' after the service date minus that interaction's DAY_CHECK days.
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,DNAME,WARNNING", "m_drug_opd A JOIN d_drug_inter B ON(A.DIDSTD = B.DRUG_ID) ", " WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND A.STATUS_AF <> '8' AND DIDSTD IN(SELECT DRUG_INTER FROM d_drug_inter WHERE DRUG_ID = '" & EscapeSqlText(tmpDIDSTD) & "') AND DATE_SERV >= DATE_FORMAT(ADDDATE(DATE(" & DateSystem & "),- DAY_CHECK),'%Y%m%d')")
                If dt.Tables(0).Rows.Count > 0 Then
                    ' Adds 543 back to the stored DATE_SERV year before parsing with the current
                    ' culture, e.g. "20240315" becomes "25670315". It is shown as "d MMM yyyy".
                    ' Only the first row is reported.
                    If Windows.Forms.MessageBox.Show("ยานี้มีปฏิกิริยากับยา " & dt.Tables(0).Rows(0).Item("DNAME") & vbCrLf & "จ่ายเเมื่อ " & DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & vbCrLf & "คุณต้องการจะให้หรือไม่ ถ้าไม่ต้องการให้กด Yes ถ้าต้องการให้กด No" & vbCrLf & "คำแนะนำ " & dt.Tables(0).Rows(0).Item("WARNNING"), ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        ListView8.Visible = False
                        Me.txtDNAME.Select()
                        Me.txtDNAME.SelectAll()
                        Exit Sub
                    End If
                End If

                ' Reached only when every check found nothing or the user chose No. It fills the
                ' drug, then opens the dose list for it.
                Call Listview8Action()
                ListView8.Visible = False
                txtDose1.Select()
                Call SearchDrugDose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the active doses for tmpDIDSTD, sorted by DRUG_DOSE. An empty result hides and clears
    ''' ListView1 so stale doses of a previous drug cannot be picked.
    ''' </summary>
    Private Sub SearchDrugDose()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & EscapeSqlText(tmpDIDSTD) & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
        If ds.Tables(0).Rows.Count > 0 Then
            ListView1.Visible = True
            Call DisplayDataDose(ds)
        Else
            ListView1.Visible = False
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Column order ROWID, DOSE_PREFIX, DRUG_DOSE must match the SubItems(0..2) that
    ''' Listview1Action reads back. A null ROWID shows "-" and a null text column shows "".
    ''' Even-indexed rows are shaded ivory.
    ''' </summary>
    Private Sub DisplayDataDose(ds As DataSet)
        Dim dt As String() = Nothing
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow
                dr = ds.Tables(0).Rows(i)
                Dim nl As ListViewItem
                If Not IsDBNull(dr("ROWID")) Then
                    nl = ListView1.Items.Add(dr("ROWID"))
                Else
                    nl = ListView1.Items.Add("-")
                End If

                If Not IsDBNull(dr("DOSE_PREFIX")) Then
                    nl.SubItems.Add(dr("DOSE_PREFIX"))
                Else
                    nl.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DRUG_DOSE")) Then
                    nl.SubItems.Add(dr("DRUG_DOSE"))
                Else
                    nl.SubItems.Add("")
                End If

                If (nl.Index Mod 2 = 0) Then
                    nl.BackColor = Drawing.Color.Ivory
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Private Sub txtDose1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDose1.KeyDown
        ' Down arrow moves into the dose list and selects its first item. That raises
        ' ItemSelectionChanged, which copies the dose into the text boxes.
        If e.KeyCode = Keys.Down Then
            ListView1.Focus()
            If ListView1.Items.Count > 0 Then
                ListView1.Items(0).Selected = True
            End If
        End If
    End Sub

    Private Sub txtDose1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDose1.KeyUp
        Try
            ' Typing filters doses with spaces stripped from both the input and DOSE_PREFIX, so "1
            ' tab" matches "1tab". An empty box leaves the list unchanged.
            If txtDose1.Text.Length > 0 Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & EscapeSqlText(tmpDIDSTD) & "' AND (REPLACE(DOSE_PREFIX,' ','') LIKE '%" & txtDose1.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''") & "%') AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
                If ds.Tables(0).Rows.Count > 0 Then
                    ListView1.Visible = True
                    Call DisplayDataDose(ds)
                Else
                    ListView1.Visible = False
                    ListView1.Items.Clear()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Listview1Action()
        ' When several items are selected, the last one's values end up in the boxes.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim itemz = ListView1.SelectedItems.Item(i)
            txtDoseCode.Text = itemz.SubItems(0).Text
            txtDose1.Text = itemz.SubItems(1).Text
            txtDose2.Text = itemz.SubItems(2).Text
        Next
    End Sub

    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Call Listview1Action()
        ListView1.Visible = False
        txtDrugAMOUNT.Select()
        txtDrugAMOUNT.SelectAll()
    End Sub

    ''' <summary>
    ''' Fires on every select and deselect, so moving through the list with the arrows previews each
    ''' dose in the text boxes.
    ''' </summary>
    Private Sub Listview1_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call Listview1Action()
    End Sub

    Private Sub Listview1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Listview1Action()
                ListView1.Visible = False
                txtDrugAMOUNT.Select()
                txtDrugAMOUNT.SelectAll()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hands the drug code and name to the dose dialog through ModVariable. It reloads the dose
    ''' list after the dialog closes, since doses may have changed, and then clears the shared
    ''' values.
    ''' </summary>
    Private Sub cmdDrugDoseEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrugDoseEdit.Click
        ModVariable.dDIDSTD = tmpDIDSTD
        ModVariable.dDNAME = txtDNAME.Text
        Dim f As New frmDrugSelectDose
        f.ShowDialog()
        Call SearchDrugDose()
        ModVariable.dDIDSTD = ""
        ModVariable.dDNAME = ""
    End Sub

    Private Sub txtDrugAMOUNT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDrugAMOUNT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CDbl then format "0" rounds to a whole number, e.g. "2.6" becomes "3".
                    ' Non-numeric input raises, shows the error and keeps focus for correction.
                    txtDrugAMOUNT.Text = CDbl(txtDrugAMOUNT.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugAMOUNT.SelectAll()
                    Exit Sub
                End Try
                ' Focusing cmdDrugAdd makes the box lose focus, so its Leave handler runs and
                ' replaces this "0.00" with the computed price.
                lblDrugPrice.Text = "0.00"
                cmdDrugAdd.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDrugAMOUNT_Leave(sender As Object, e As System.EventArgs) Handles txtDrugAMOUNT.Leave
        Try
            txtDrugAMOUNT.Text = CDbl(txtDrugAMOUNT.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDrugAMOUNT.SelectAll()
            Exit Sub
        End Try

        If tmpDRowID = "" Then
            ' Price is quantity times the unit price, e.g. 3 × 12.5 shows "37.50". Both branches
            ' do the same whether or not tmpDRowID is set.
            lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00")
            cmdDrugAdd.Focus()
        Else
            lblDrugPrice.Text = (CDbl(txtDrugAMOUNT.Text) * tmpDRUGPRICE).ToString("#,##0.00")
            cmdDrugAdd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Passes the patient ID to the allergy dialog through ModVariable.pPID and clears it once the
    ''' dialog closes.
    ''' </summary>
    Private Sub lblDrugAllergy_Click(sender As System.Object, e As System.EventArgs) Handles lblDrugAllergy.Click
        ModVariable.pPID = txtPID.Text
        Dim f As New frmDrugAllergyService()
        f.ShowDialog()
        ModVariable.pPID = ""
    End Sub


End Class
