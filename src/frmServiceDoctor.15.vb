Imports MySql.Data.MySqlClient
Imports System.Data
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Globalization
Imports com.dataone.utils
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    Private Sub cmdPDx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPDx.Click
        sPDx = True
        Dim frm As New frmICD10Select
        frm.ShowDialog()
        sPDx = False
        If sDIAGCODE <> "" Then
            txtPDx.Text = sDIAGCODE
            Dim sColumn As String = ""
            Dim sColumn2 As String = ""
            Dim sColumn3 As String = ""
            Dim sColumn4 As String = ""
            Dim sex As String = ""
            ' The letter built here is the one excluded by "SEX <> ..." below, so tmpSex "1" drops
            ' rows whose SEX is F. For any other tmpSex the value stays empty, so only rows with
            ' an empty SEX drop out.
            If tmpSex = "1" Then
                sex = "F"
            ElseIf tmpSex = "2" Then
                sex = "M"
            End If

            If vICD10 = "1" Then
                sColumn = " WHO = 'Y' "
            Else

            End If
            ' The " OR " prefix is used only when an earlier term exists, so the terms join into
            ' one valid disjunction. Example: vICD10 "1", vICD10TM "1", vICD10TMD "0" gives "( WHO
            ' = 'Y'  OR 10TM = 'Y' )".
            If vICD10TM = "1" And vICD10 = "1" Then
                sColumn2 = " OR 10TM = 'Y' "
            ElseIf vICD10TM = "1" And vICD10 = "0" Then
                sColumn2 = " 10TM = 'Y' "
            Else

            End If
            If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                sColumn3 = " OR 10TMD = 'Y' "
            ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                sColumn3 = " 10TMD = 'Y' "
            Else

            End If

            ' When both years and months are "0", the day-level minimum is also checked against
            ' tmpAgeD. An empty AGEDMIN counts as 0.
            If tmpAge = "0" And tmpAgeM = "0" Then
                sColumn4 = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
            End If
            ' The description is filled in before validation, so it shows even when the code later
            ' fails the check.
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
            Dim ds As DataSet
            ' An empty AGEMIN counts as 0 and an empty AGEMAX as 124, so a patient aged 30 passes
            ' a row with no limits. Unlike the secondary check, codes starting with V, W, X or Y
            ' are rejected here.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & sColumn & sColumn2 & sColumn3 & ") AND CODE = '" & EscapeSqlText(txtPDx.Text) & "' AND STATUS = '1' AND SEX <> '" & sex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & sColumn4 & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') ORDER BY CODE")
            ' A matching row means the code fits the patient and the chosen code sets. Otherwise
            ' the warning icon appears, and its tooltip gives the code's detail text.
            If ds.Tables(0).Rows.Count > 0 Then
                picPdx.Visible = False
            Else
                ListView5.Visible = False
                picPdx.Visible = True
                ToolTip1.SetToolTip(picPdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))
            End If
        End If
        ' Cleared even when the dialog returned nothing, so a stale code is not picked up by the
        ' next handler.
        sDIAGCODE = ""
    End Sub
    Private Sub cmdSdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSdx.Click
        Dim frm As New frmICD10Select
        frm.ShowDialog()
        If sDIAGCODE <> "" Then
            txtSDx.Text = sDIAGCODE
            Dim sColumn As String = ""
            Dim sColumn2 As String = ""
            Dim sColumn3 As String = ""
            Dim sColumn4 As String = ""
            Dim sex As String = ""
            If tmpSex = "1" Then
                sex = "F"
            ElseIf tmpSex = "2" Then
                sex = "M"
            End If

            If vICD10 = "1" Then
                sColumn = " WHO = 'Y' "
            Else

            End If
            If vICD10TM = "1" And vICD10 = "1" Then
                sColumn2 = " OR 10TM = 'Y' "
            ElseIf vICD10TM = "1" And vICD10 = "0" Then
                sColumn2 = " 10TM = 'Y' "
            Else

            End If
            If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                sColumn3 = " OR 10TMD = 'Y' "
            ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                sColumn3 = " 10TMD = 'Y' "
            Else

            End If

            If tmpAge = "0" And tmpAgeM = "0" Then
                sColumn4 = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
            End If
            txtSdxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtSDx.Text, icdTHAI)
            Dim ds As New DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & sColumn & sColumn2 & sColumn3 & ") AND CODE = '" & EscapeSqlText(txtSDx.Text) & "' AND STATUS = '1' AND SEX <> '" & sex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & sColumn4 & ") ORDER BY CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                PicSdx.Visible = False
            Else
                ListView6.Visible = False
                PicSdx.Visible = True
                ToolTip1.SetToolTip(PicSdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtSDx.Text, icdTHAI2))
            End If
        End If
        sDIAGCODE = ""
        txtDIAGTYPE.Select()
    End Sub

    ''' <summary>
    ''' Imports diagnoses from an earlier visit into this one. A person must be set first, and pPID
    ''' passes that person to frmDiagHx. The dialog is expected to leave the visit in hxSEQ and the
    ''' chosen codes in gICD2.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        'ตั้งค่าการใช้แป้นพิมพ์
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Switches to the diagnosis tab and the US English keyboard layout before typing codes.
        TabControl1.SelectedIndex = 1
        Dim objEN As New CultureInfo("EN-US")
        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objEN)
        txtPDx.Select()
        pPID = txtPID.Text
        Dim frm As New frmDiagHx
        frm.ShowDialog()
        ListView2.Items.Clear()
        If gICD2 <> "" Then
            Dim ds As New DataSet
            ' gICD2 goes into IN(...) verbatim, so it must already be a comma-separated list of
            ' quoted codes. Rows with STATUS_AF '8' are skipped.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DIAGTYPE", "m_diagnosis_opd", " WHERE SEQ = '" & EscapeSqlText(hxSEQ) & "' AND STATUS_AF <> '8' AND DIAGCODE IN(" & gICD2 & ") ORDER BY DIAGTYPE")
            ' Rows come ordered by DIAGTYPE, and the first becomes the principal diagnosis in
            ' txtPDx. Example: rows with types 1, 2 and 4 put the type-1 code in txtPDx and the
            ' other two in ListView2 as items 0 and 1. Provider and clinic for imported rows come
            ' from the current text boxes, not from the old visit.
            If ds.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    If i = 0 Then
                        txtPDx.Text = ds.Tables(0).Rows(i)("DIAGCODE")
                        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
                    Else
                        Dim item As New ListViewItem
                        ' With UseItemStyleForSubItems off, each cell keeps its own colour, so the
                        ' even-row shading below must be set on the item and on all eight cells.
                        item.UseItemStyleForSubItems = False
                        item.Text = ds.Tables(0).Rows(i)("DIAGCODE")
                        item.SubItems.Add(ds.Tables(0).Rows(i)("DIAGTYPE"))
                        item.SubItems.Add(ds.Tables(0).Rows(i)("DIAGTYPE") & ":" & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(ds.Tables(0).Rows(i)("DIAGTYPE")))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(ds.Tables(0).Rows(i)("DIAGCODE"), icdTHAI))
                        item.SubItems.Add(txtPROVIDER.Text)
                        item.SubItems.Add(txtCLINIC.Text)
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text))
                        item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(txtCLINIC.Text))

                        ListView2.Items.Add(item)
                        For j = 0 To ListView2.Items.Count - 1
                            If item.Index Mod 2 = 0 Then
                                item.BackColor = Color.Honeydew
                                item.SubItems(0).BackColor = Color.Honeydew
                                item.SubItems(1).BackColor = Color.Honeydew
                                item.SubItems(2).BackColor = Color.Honeydew
                                item.SubItems(3).BackColor = Color.Honeydew
                                item.SubItems(4).BackColor = Color.Honeydew
                                item.SubItems(5).BackColor = Color.Honeydew
                                item.SubItems(6).BackColor = Color.Honeydew
                                item.SubItems(7).BackColor = Color.Honeydew
                            End If
                        Next
                    End If
                Next
                ' Runs the chronic-disease check on the principal code and then on each imported
                ' secondary code.
                CheckChronic(txtPDx.Text)
                For i = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    CheckChronic(sDIAGCODE)
                Next
            End If
        End If
        ' Clears the dialog's outputs so the next import does not reuse this visit or code list.
        gICD2 = ""
        hxSEQ = ""
        pPID = ""
    End Sub
    ''' <summary>
    ''' Only Z131 and Z136 trigger a lookup. Any m_chronic row for tmpPID that joins to l_chronic
    ''' with DMHT 'Y', has TYPEDISCH '03' and a STATUS_AF other than '8' shows an error message. The
    ''' method only warns; callers carry on and keep the code.
    ''' </summary>
    Private Sub CheckChronic(ByVal strDiag As String)
        If strDiag = "Z131" Or strDiag = "Z136" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE PID = '" & EscapeSqlText(tmpPID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y' ")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ผู้ป่วยรายนี้เป็นโรคเบาหวานหรือความดันโลหติสูงแล้ว ไม่สามารถให้รหัสนี้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else

            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Key handling for the procedure box. Escape clears it and hides the suggestions. Down moves
    ''' into the list; when the list is empty, Items(0) throws and the empty Catch ignores it. Enter
    ''' either moves on or looks the code up.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                txtPROCEDCODE.Text = "" : ListView7.Visible = False
            End If
            If e.KeyCode = Keys.Down Then
                ListView7.Focus() : ListView7.Items(0).Selected = True
            End If
            If e.KeyCode = Keys.Enter Then
                If txtPROCEDCODE.Text = "" Then
                    ' With an empty code, Enter goes to the description box and switches the
                    ' keyboard to Thai or English, depending on vICD9TH.
                    If vICD9TH = "1" Then
                        Dim objTH As New CultureInfo("TH-TH")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objTH)
                    Else
                        Dim objEN As New CultureInfo("EN-US")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(objEN)
                    End If
                    txtProcedDesc.Select()
                Else
                    ListView7.Visible = False
                    txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)
                    txtSERVICEPRICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(txtPROCEDCODE.Text)
                    txtSERVICECOST.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9_COST(txtPROCEDCODE.Text)
                    Dim ds As DataSet
                    ' Spaces are stripped before matching, so "12 34" is looked up as "1234". The
                    ' code is valid only if it has a price row in l_procedprice joined to l_icd9.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & EscapeSqlText(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND A.STATUS = '1' ORDER BY CODE")
                    ' The first priced row supplies the charge item, dental flag and cost; this
                    ' cost replaces the one set just above. With no priced row the warning icon is
                    ' shown instead.
                    If ds.Tables(0).Rows.Count > 0 Then
                        picPx.Visible = False
                        txtCHARGEITEM.Text = ds.Tables(0).Rows(0)("CHARGEITEM").ToString
                        txtSERVICECOST.Text = ds.Tables(0).Rows(0)("SERVICECOST").ToString
                        txtDENTAL.Text = ds.Tables(0).Rows(0)("DENTAL").ToString

                    Else
                        picPx.Visible = True
                        ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                    End If
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS,DENTAL", "l_icd9 ", " WHERE VALIDCODE = 'T' AND CODE = '" & EscapeSqlText(Trim(txtPROCEDCODE.Text.Replace(" ", ""))) & "' AND STATUS = '1' ORDER BY CODE")
                    ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                    ToolTip1.SetToolTip(txtPROCEDCODE, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                    txtSERVICEPRICE.Select()
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Every key except Enter re-runs a prefix search, so typing "89" lists codes LIKE '89%'.
    ''' chkProPrice limits results to codes that join to l_procedprice. An empty box leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyUp
        Try
            If e.KeyCode = Keys.Escape Then
                txtPROCEDCODE.Text = "" : ListView7.Visible = False
            End If
            If e.KeyCode <> Keys.Enter Then
                If txtPROCEDCODE.Text.Length > 0 Then
                    ListView7.Visible = True
                    If chkProPrice.Checked = True Then
                        Dim ds As DataSet
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,B.STATUS", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE LIKE '" & EscapeSqlText(Trim(txtPROCEDCODE.Text)) & "%' AND B.STATUS = '1' AND CHARGEITEM <> '' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    Else
                        Dim ds As DataSet
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", "l_icd9 ", " WHERE VALIDCODE = 'T' AND CODE LIKE '" & EscapeSqlText(Trim(txtPROCEDCODE.Text)) & "%' AND STATUS = '1' AND CHARGEITEM <> '' ORDER BY CODE")
                        If ds.Tables(0).Rows.Count > 0 Then
                            DisplayDataPx(ds)
                        Else
                            ListView7.Items.Clear()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows in ListView3 with the same code, only for dental procedures. TextBox1 starts at
    ''' "1" and rises by one per match; with CountProced at 1, two matching rows give "3". The count
    ''' relies on CountProced being 1 on entry, which the last line restores.
    ''' </summary>
    Private Sub txtPROCEDCODE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROCEDCODE.Leave
        TextBox1.Text = "1"
        For i = 0 To ListView3.Items.Count - 1
            If ListView3.Items(i).Text = txtPROCEDCODE.Text And txtDENTAL.Text = "Y" Then
                If ListView3.Items(i).Text = txtPROCEDCODE.Text Then
                    CountProced = CountProced + 1
                    TextBox1.Text = CountProced.ToString
                End If

            End If
        Next
        CountProced = 1
    End Sub
    ''' <summary>
    ''' Fills the suggestion list with the columns CODE, VALIDCODE, DESC_THA and DESC_ENG; a null
    ''' column shows "-". BeginUpdate comes after Clear so the rows are drawn once at EndUpdate.
    ''' </summary>
    Private Sub DisplayDataPx(ByVal ds As DataSet)
        Dim item As System.Windows.Forms.ListViewItem
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView7.Items.Clear()
            ListView7.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    If Not IsDBNull(.Item("CODE")) Then
                        item = ListView7.Items.Add(.Item("CODE"))
                    Else
                        item = ListView7.Items.Add("-")
                    End If
                    If Not IsDBNull(.Item("VALIDCODE")) Then
                        item.SubItems.Add(.Item("VALIDCODE"))
                    Else
                        item.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("DESC_THA")) Then
                        item.SubItems.Add(.Item("DESC_THA"))
                    Else
                        item.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("DESC_ENG")) Then
                        item.SubItems.Add(.Item("DESC_ENG"))
                    Else
                        item.SubItems.Add("-")
                    End If
                    ' Even rows are shaded Ivory. A STATUS of "0" turns a row LightPink,
                    ' overriding the shading.
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.Ivory
                    End If
                    If .Item("STATUS") = "0" Then
                        item.BackColor = Color.LightPink
                    End If
                End With
            Next
            ListView7.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted MySQL literal. Nothing becomes "", and a'b\c becomes
    ''' a''b\\c. Backslashes are doubled because MySQL reads them as escape characters in string
    ''' literals by default.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
