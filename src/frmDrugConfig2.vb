''' <summary>
''' Edits one drug record in the l_drugprice table: it either inserts a new row or updates an
''' existing one, and it can push a new selling price into related stock and service tables. The
''' mode is set at load from the shared dD_ID. A non-empty value loads that ROWID, sets tmpUpdate
''' and locks the drug code, so cmdSave routes to SaveData; otherwise AddData inserts after
''' duplicate checks. Modal search forms hand their results back through shared globals (dDIDSTD,
''' dDNAME, dD_ID2), which the click handlers read after ShowDialog returns. Text boxes and combo
''' boxes are kept in step, Enter moves focus along fixed field chains, and the shared dDrugStore
''' flag decides whether two numeric boxes hold whole-number warning amounts or two-decimal cost and
''' price.
''' </summary>
Public Class frmDrugConfig2
    ''' <summary>
    ''' Form-level DataSet; the load and reload handlers declare their own local ds2, so this field
    ''' is not the one they fill.
    ''' </summary>
    Dim ds2 As DataSet
    ''' <summary>
    ''' Also hidden by locals of the same name in the load handler and in AddData.
    ''' </summary>
    Dim ds3 As New DataSet
    Dim tmpSelectItem As Integer = 0
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Holds the drug code as read from the loaded record; AddData declares a local of the same
    ''' name, which hides this field inside that method.
    ''' </summary>
    Dim tmpDIDSTD As String = ""
    Dim tmpCHARGEITEM As String = ""
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim bCancelEdit As Boolean
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    ''' <summary>
    ''' True only after a row has been read by ROWID, either at load or after the online-mapping
    ''' dialog; cmdSave_Click uses it to pick SaveData over AddData. AddData never sets it, so
    ''' saving twice after an insert runs AddData again, and its duplicate-name check then stops the
    ''' second attempt.
    ''' </summary>
    Dim tmpUpdate As Boolean = False

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling backslashes first and then
    ''' prefixing single quotes with a backslash. The order matters: escaping quotes first would let
    ''' the second Replace double the added backslash, turning it into \\' and ending the literal
    ''' early. Example: O'Neil becomes O\'Neil and a\b becomes a\\b. A Nothing argument throws,
    ''' because Replace is called on it directly.
    ''' </summary>
    Private Function SqlEsc(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    ''' <summary>
    ''' Fills the two lookup combos and the autocomplete list, then switches between edit and new
    ''' mode depending on whether the shared dD_ID is empty. In edit mode it copies every column of
    ''' the record into the controls and reads the current price from d_drug_amount.
    ''' </summary>
    Private Sub frmDrugConfig_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' Only charge item codes 04, 03 and 17 are offered, shown as "code = description" and
        ' valued by the code; txtCHARGEITEm_KeyDown accepts the same three codes.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(CHARGEITEm_CODE),' = ',CHARGEITEm_DESC) AS CHARGEITEm_DESC,CHARGEITEm_CODE", "l_chargeitem", " WHERE CHARGEITEm_CODE IN('04','03','17') ORDER BY CHARGEITEm_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCHARGEITEM
                .DataSource = ds.Tables(0)
                .DisplayMember = "CHARGEITEm_DESC"
                .ValueMember = "CHARGEITEm_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' Fills the suggestion list of lblDIDSTD (a TextBox) with the distinct UNIT_PACKING values
        ' found in l_drugprice.
        AutoComplete("l_drugprice", lblDIDSTD)
        Dim ds4 As DataSet
        ' Units are shown as "description = code" and valued by the code, so txtUNIT and cboUNIT1
        ' can be matched through SelectedValue.
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If ds4.Tables(0).Rows.Count > 0 Then
            With cboUNIT1
                .DataSource = ds4.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' A non-empty shared dD_ID means edit mode, and it is used as a ROWID here. cmdUSED_Click
        ' later overwrites it with the drug code, and SaveData and cmdDrugOnline_Click read it
        ' afterwards.
        If dD_ID <> "" Then
            Dim ds2 As DataSet
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_drugprice", " WHERE ROWID = '" & SqlEsc(dD_ID) & "'")
            If ds2.Tables(0).Rows.Count > 0 Then
                ' Edit mode only starts when the row exists; if the lookup returns nothing,
                ' tmpUpdate stays False and saving goes through AddData.
                tmpUpdate = True

                ' The check box is ticked only for a stored CLAIM of "Y"; both save paths write
                ' "1" or "0" to this column.
                If ds2.Tables(0).Rows(0).Item("CLAIM") = "Y" Then
                    ChkClaim.Checked = True
                Else
                    ChkClaim.Checked = False
                End If
                Me.lblDIDSTD.Text = ds2.Tables(0).Rows(0).Item("DIDSTD")
                tmpDIDSTD = Me.lblDIDSTD.Text

                ' BARCODE is the only column checked for DBNull before it is assigned; the other
                ' columns are assigned directly and rely on the row holding values.
                If Not IsDBNull(ds2.Tables(0).Rows(0).Item("BARCODE")) Then
                    Me.txtBARCODE.Text = ds2.Tables(0).Rows(0).Item("BARCODE")
                End If

                Me.txtDNAME.Text = ds2.Tables(0).Rows(0).Item("DNAME")
                Me.txtUNIT.Text = ds2.Tables(0).Rows(0).Item("UNIT")
                ' Setting SelectedValue by code selects the matching unit in the combo, because
                ' the combo's ValueMember is UNIT_CODE.
                Me.cboUNIT1.SelectedValue = Me.txtUNIT.Text
                Me.txtUNIT_PACKING.Text = ds2.Tables(0).Rows(0).Item("UNIT_PACKING")
                Me.txtIndication.Text = ds2.Tables(0).Rows(0).Item("UNIT_PACKING")
                Me.txtWarning.Text = ds2.Tables(0).Rows(0).Item("WARNING")
                Me.txtIndication.Text = ds2.Tables(0).Rows(0).Item("INDICATION")
                Me.txtCHARGEITEM.Text = ds2.Tables(0).Rows(0).Item("CHARGEITEM")
                Me.cboCHARGEITEM.SelectedValue = Me.txtCHARGEITEM.Text
                Me.txtDNAME_TH.Text = ds2.Tables(0).Rows(0).Item("PRINT_TH")
                Me.txtAMOUNT_DEFAULT.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_DEFAULT")
                ' STATUS "0" marks the record as cancelled; SaveData writes the inverse mapping
                ' back, and new records are always inserted with STATUS "1".
                If ds2.Tables(0).Rows(0).Item("STATUS") = "0" Then
                    Me.chkCancle.Checked = True
                Else
                    Me.chkCancle.Checked = False
                End If
                Me.cmdUSED.Enabled = True
                Me.txtAMOUNT_WARNING.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_WARNING")
                Me.txtWARNING_ALL.Text = ds2.Tables(0).Rows(0).Item("WARNING_ALL")
                Me.txtEclaimCode.Text = ds2.Tables(0).Rows(0).Item("HOSPDRUGCODE")
                Me.txtTMT.Text = ds2.Tables(0).Rows(0).Item("TMTCODE")
                ' ANTIBIOTIC holds one code from "1" to "7", one for each category check box. Each
                ' box is compared with its own code, so at most one ends up checked; any other
                ' value, including "0", leaves all seven clear.
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "1" Then
                    Me.chkAnti.Checked = True
                Else
                    Me.chkAnti.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "2" Then
                    Me.chkFP1.Checked = True
                Else
                    Me.chkFP1.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "3" Then
                    Me.chkFP2.Checked = True
                Else
                    Me.chkFP2.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "4" Then
                    Me.chkAddic.Checked = True
                Else
                    Me.chkAddic.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "5" Then
                    Me.chkFe.Checked = True
                Else
                    Me.chkFe.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "6" Then
                    Me.chkIodine.Checked = True
                Else
                    Me.chkIodine.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "7" Then
                    Me.chkVaccine.Checked = True
                Else
                    Me.chkVaccine.Checked = False
                End If
                txtDRUG_CODE.Text = ds2.Tables(0).Rows(0).Item("DRUG_CODE")
                Dim ds3 As DataSet
                ' The selling price comes from the first d_drug_amount row whose DRUG_ID equals
                ' the drug code; when there is none, the box shows 0.00.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_amount ", " WHERE DRUG_ID = '" & SqlEsc(Me.lblDIDSTD.Text) & "'")
                If ds3.Tables(0).Rows.Count > 0 Then
                    txtPRICE.Text = ds3.Tables(0).Rows(0).Item("DRUG_PRICE")
                Else
                    txtPRICE.Text = "0.00"
                End If

            End If
            ' These locks run whenever dD_ID is set, even if no row was found. They keep the drug
            ' code fixed and hide both lookups that could replace it.
            Me.lblDIDSTD.Enabled = False
            Me.cmdDrugSearch.Visible = False
            cmdMyData.Visible = False
        Else
            ' In new mode the online-mapping reload has no ROWID to work with, and the dose form
            ' stays disabled until AddData succeeds.
            cmdDrugOnline.Visible = False
            Me.cmdUSED.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Replaces the text box's custom autocomplete source with every non-blank UNIT_PACKING value,
    ''' one per GROUP BY group, from the given table. When the query returns no rows, the list is
    ''' not cleared and keeps its earlier entries.
    ''' </summary>
    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As TextBox)
        strTable = strTable
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_DATA(strTable, " WHERE IFNULL(UNIT_PACKING,'') <> '' GROUP BY UNIT_PACKING")
        If ds.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(ds.Tables(0).Rows(i)("UNIT_PACKING").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends the save to SaveData or AddData according to tmpUpdate, which is set only when a
    ''' record was loaded.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If tmpUpdate Then
            SaveData()
        Else
            AddData()
        End If
    End Sub
    ''' <summary>
    ''' Updates the l_drugprice row whose ROWID equals the shared dD_ID. It first checks the name
    ''' and then the drug code, stopping at the first empty one with a message and focus on that
    ''' field.
    ''' </summary>
    Private Sub SaveData()

        If Me.txtDNAME.Text = "" Then
            MessageBox.Show("กรุณากำหนดชื่่อยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtDNAME.Select()
        ElseIf Me.lblDIDSTD.Text = "" Then
            MessageBox.Show("กรุณากำหนดรหัส 24 หลักยาของยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.lblDIDSTD.Select()
        Else
            Dim tmpCANCEL As String = ""
            ' A ticked cancel box stores STATUS "0" and an unticked one stores "1", matching how
            ' the load code reads the column.
            If Me.chkCancle.Checked Then
                tmpCANCEL = "0"
            Else
                tmpCANCEL = "1"
            End If
            Dim strANTIBIOTIC As String = ""
            ' The ElseIf chain encodes the first ticked category in the order "1" to "7", or "0"
            ' if none is ticked. The click handlers normally keep at most one box ticked.
            If Me.chkAnti.Checked Then
                strANTIBIOTIC = "1"
            ElseIf Me.chkFP1.Checked Then
                strANTIBIOTIC = "2"
            ElseIf Me.chkFP2.Checked Then
                strANTIBIOTIC = "3"
            ElseIf Me.chkAddic.Checked Then
                strANTIBIOTIC = "4"
            ElseIf Me.chkFe.Checked Then
                strANTIBIOTIC = "5"
            ElseIf Me.chkIodine.Checked Then
                strANTIBIOTIC = "6"
            ElseIf Me.chkVaccine.Checked Then
                strANTIBIOTIC = "7"
            Else
                strANTIBIOTIC = "0"
            End If
            Dim strCLAIM As String = ""
            ' CLAIM is written as "1" or "0" here.
            If Me.ChkClaim.Checked Then
                strCLAIM = "1"
            Else
                strCLAIM = "0"
            End If
            ' Empty boxes become "0" so that the CInt and CDbl conversions below have numeric
            ' text.
            If Me.txtAMOUNT_WARNING.Text = "" Then
                Me.txtAMOUNT_WARNING.Text = "0"
            End If
            If Me.txtWARNING_ALL.Text = "" Then
                Me.txtWARNING_ALL.Text = "0"
            End If
            ' With dDrugStore "1", the two numeric boxes are stored as whole numbers in
            ' AMOUNT_WARNING and WARNING_ALL. Any other value sends them, with two decimals, to
            ' DRUGCOST and DRUGPRICE.
            If dDrugStore = "1" Then
                Dim sysdate As String
                ' Reads the server time as text, treats its first four characters as a number and
                ' subtracts 543, then appends the 10 characters starting at index 4. For example,
                ' a leading 2600 becomes 2057 followed by the rest. The text must be at least 14
                ' characters long or Substring throws.
                sysdate = (CDbl((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString).Substring(0, 4)) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString).Substring(4, 10)
                ' Every free-text value passes through SqlEsc. UNIT has underscores stripped, and
                ' USER_REC, sysdate and the coded flags are written as they are.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "DNAME = '" & SqlEsc(Me.txtDNAME.Text) _
                & "',DRUG_CODE = '" & SqlEsc(Me.txtDRUG_CODE.Text) _
                & "',BARCODE = '" & SqlEsc(Me.txtBARCODE.Text) _
                & "',AMOUNT_DEFAULT = '" & SqlEsc(Me.txtAMOUNT_DEFAULT.Text) _
                & "',UNIT = '" & SqlEsc(Me.txtUNIT.Text.Replace("_", "")) _
                & "',UNIT_PACKING = '" & SqlEsc(Me.txtUNIT_PACKING.Text) _
                & "',CHARGEITEM = '" & SqlEsc(Me.txtCHARGEITEM.Text) _
                & "',INDICATION = '" & SqlEsc(Me.txtIndication.Text) _
                & "',WARNING = '" & SqlEsc(Me.txtWarning.Text) _
                & "',USER_REC = '" & vUSERID _
                & "',D_UPDATE = '" & sysdate _
                & "',CLAIM = '" & strCLAIM _
                & "',PRINT_TH = '" & SqlEsc(Me.txtDNAME_TH.Text) _
                & "',STATUS = '" & tmpCANCEL _
                & "',DIDSTD = '" & SqlEsc(Me.lblDIDSTD.Text) _
                & "',AMOUNT_WARNING = '" & CInt(Me.txtAMOUNT_WARNING.Text).ToString("0") _
                & "',WARNING_ALL = '" & CInt(Me.txtWARNING_ALL.Text).ToString("0") _
                & "',ANTIBIOTIC = '" & strANTIBIOTIC _
                & "',HOSPDRUGCODE = '" & SqlEsc(Me.txtEclaimCode.Text) _
                & "',TMTCODE = '" & SqlEsc(Me.txtTMT.Text) _
                & "'", "ROWID = '" & SqlEsc(dD_ID) & "'")
            Else
                Dim sysdate As String
                ' Same date text as in the other branch: the first four characters minus 543,
                ' followed by the 10 characters after them.
                sysdate = (CDbl((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString).Substring(0, 4)) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString).Substring(4, 10)
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "DNAME = '" & SqlEsc(Me.txtDNAME.Text) _
                & "',DRUG_CODE = '" & SqlEsc(Me.txtDRUG_CODE.Text) _
                & "',BARCODE = '" & SqlEsc(Me.txtBARCODE.Text) _
                & "',AMOUNT_DEFAULT = '" & SqlEsc(Me.txtAMOUNT_DEFAULT.Text) _
                & "',UNIT = '" & SqlEsc(Me.txtUNIT.Text.Replace("_", "")) _
                & "',UNIT_PACKING = '" & SqlEsc(Me.txtUNIT_PACKING.Text) _
                & "',CHARGEITEM = '" & SqlEsc(Me.txtCHARGEITEM.Text) _
                & "',INDICATION = '" & SqlEsc(Me.txtIndication.Text) _
                & "',WARNING = '" & SqlEsc(Me.txtWarning.Text) _
                & "',USER_REC = '" & vUSERID _
                & "',D_UPDATE = '" & sysdate _
                & "',CLAIM = '" & strCLAIM _
                & "',PRINT_TH = '" & SqlEsc(Me.txtDNAME_TH.Text) _
                & "',STATUS = '" & tmpCANCEL _
                & "',DIDSTD = '" & SqlEsc(Me.lblDIDSTD.Text) _
                & "',DRUGCOST = '" & CDbl(Me.txtAMOUNT_WARNING.Text).ToString("0.00") _
                & "',DRUGPRICE = '" & CDbl(Me.txtWARNING_ALL.Text).ToString("0.00") _
                & "',ANTIBIOTIC = '" & strANTIBIOTIC _
                & "',HOSPDRUGCODE = '" & SqlEsc(Me.txtEclaimCode.Text) _
                & "',TMTCODE = '" & SqlEsc(Me.txtTMT.Text) _
                & "'", "ROWID = '" & SqlEsc(dD_ID) & "'")
            End If
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus along the chain name, Thai name, unit, packing, default amount,
    ''' indication, warning, warning amount, warning total. The empty Catch blocks discard any error
    ''' that focusing raises.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDNAME_TH.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtDNAME_TH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME_TH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtUNIT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Attached to lblDIDSTD despite its name: Enter on the drug code moves to the barcode, and
    ''' Enter on the barcode moves on to the name.
    ''' </summary>
    Private Sub txtUNIT_PACKING_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblDIDSTD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtBARCODE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtBARCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBARCODE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDNAME.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, rounds the text to a whole number and moves focus on; for example, 3.6 becomes 4.
    ''' Text that isn't numeric shows an error and Exit Sub keeps focus in the box.
    ''' </summary>
    Private Sub txtAMOUNT_DEFAULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMOUNT_DEFAULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtAMOUNT_DEFAULT.Text = CDbl(txtAMOUNT_DEFAULT.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAMOUNT_DEFAULT.SelectAll()
                    Exit Sub
                End Try
                txtIndication.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box applies the same rounding; the "##0" format still prints a single 0 for
    ''' values below one half.
    ''' </summary>
    Private Sub txtAMOUNT_DEFAULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMOUNT_DEFAULT.Leave
        Try
            txtAMOUNT_DEFAULT.Text = CDbl(txtAMOUNT_DEFAULT.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAMOUNT_DEFAULT.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the drug code into the shared dD_ID before opening the dose form, so any later read of
    ''' dD_ID in this form gets the code instead of the original ROWID.
    ''' </summary>
    Private Sub cmdUSED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUSED.Click
        dD_ID = Me.lblDIDSTD.Text
        Dim f As New frmDrugDose
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' On Enter, a code that CheckUNIT accepts selects the matching combo item and focus moves to
    ''' packing. A rejected code shows an error and keeps focus.
    ''' </summary>
    Private Sub txtUNIT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' The inner Try swallows any error from CheckUNIT or from setting
                    ' SelectedValue, and focus then moves on as if the check had passed.
                    If CheckUNIT(txtUNIT.Text) Then
                        cboUNIT1.SelectedValue = txtUNIT.Text
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtUNIT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                txtUNIT_PACKING.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtUNIT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUNIT.Leave
        ' Text that is empty, or made only of underscores, skips the check, so the box can be left
        ' blank; AddData refuses that case later.
        If txtUNIT.Text.Replace("_", "") = "" Then
        Else
            If CheckUNIT(txtUNIT.Text) Then
                cboUNIT1.SelectedValue = txtUNIT.Text
            Else
                MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtUNIT.SelectAll()
            End If
        End If

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks an item, not when the code sets
    ''' SelectedValue, so copying back to txtUNIT does not start a loop with the text handlers.
    ''' </summary>
    Private Sub cboUNIT1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUNIT1.SelectionChangeCommitted
        txtUNIT.Text = cboUNIT1.SelectedValue
        txtUNIT_PACKING.Select()
    End Sub

    ''' <summary>
    ''' Enter on packing moves to the default amount.
    ''' </summary>
    Private Sub txtUNIT_PACKING_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT_PACKING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtAMOUNT_DEFAULT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a new l_drugprice row. It first requires a charge item, a name, a drug code and a
    ''' unit (ignoring underscores), in that order, stopping at the first missing one. It then
    ''' refuses a name or a drug code that already exists.
    ''' </summary>
    Private Sub AddData()
        If txtCHARGEITEM.Text = "" Then
            MessageBox.Show("กรุณากำหนดหมวดค่าบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHARGEITEM.Select()
        ElseIf Me.txtDNAME.Text = "" Then
            MessageBox.Show("กรุณากำหนดชื่่อเวชภัณฑ์หรืออุปการณ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtDNAME.Select()
        ElseIf Me.lblDIDSTD.Text = "" Then
            MessageBox.Show("กรุณากำหนดรหัส 24 หลักยาของยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.lblDIDSTD.Select()
        ElseIf Me.txtUNIT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดหน่วยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtDNAME.Select()
        Else

            Dim ds2 As DataSet
            ' The duplicate check on name is an exact match on DNAME, so a case or spacing
            ' difference may pass, depending on the database collation.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME", " l_drugprice ", " WHERE DNAME = '" & SqlEsc(Me.txtDNAME.Text) & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("มีการบันทึกไว้แล้วไม่สามารถบันทึกซ้ำได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtDNAME.Select()
            Else
                Dim ds3 As DataSet
                ' The second check matches the trimmed drug code and names the existing drug in
                ' the message.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME", " l_drugprice ", " WHERE DIDSTD = '" & SqlEsc(Me.lblDIDSTD.Text.Trim) & "' ")
                If ds3.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("มีการบันทึกไว้แล้วไม่สามารถบันทึกซ้ำได้!!! ซ้ำกับยา " & ds3.Tables(0).Rows(0).Item("DNAME"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtDNAME.Select()
                Else

                    Dim strBARCODE As String = Me.txtBARCODE.Text
                    ' This local stays empty and is written into CHARGELIST, because the insert's
                    ' values follow the column list by position.
                    Dim DIDSTD As String = ""
                    Dim tmpDIDSTD As String = Me.lblDIDSTD.Text
                    Dim AMOUNT_DEFAULT As String = ""
                    ' Assigned from txtUNIT_PACKING; the insert reads the default amount straight
                    ' from txtAMOUNT_DEFAULT instead.
                    AMOUNT_DEFAULT = Me.txtUNIT_PACKING.Text
                    Dim UNIT_PACKING As String = ""
                    UNIT_PACKING = Me.txtUNIT_PACKING.Text
                    Dim UNIT_CODE As String = ""
                    UNIT_CODE = Me.txtUNIT.Text
                    Dim CHARGEITEM As String = Me.txtCHARGEITEM.Text
                    Dim strANTIBIOTIC As String = ""
                    If Me.chkAnti.Checked Then
                        strANTIBIOTIC = "1"
                    ElseIf Me.chkFP1.Checked Then
                        strANTIBIOTIC = "2"
                    ElseIf Me.chkFP2.Checked Then
                        strANTIBIOTIC = "3"
                    ElseIf Me.chkAddic.Checked Then
                        strANTIBIOTIC = "4"
                    ElseIf Me.chkFe.Checked Then
                        strANTIBIOTIC = "5"
                    ElseIf Me.chkIodine.Checked Then
                        strANTIBIOTIC = "6"
                    ElseIf Me.chkVaccine.Checked Then
                        strANTIBIOTIC = "7"
                    Else
                        strANTIBIOTIC = "0"
                    End If
                    Dim strCLAIM As String = ""
                    If Me.ChkClaim.Checked Then
                        strCLAIM = "1"
                    Else
                        strCLAIM = "0"
                    End If
                    ' Same zero-fill as in SaveData, so the number conversions in the insert have
                    ' text to parse.
                    If Me.txtAMOUNT_WARNING.Text = "" Then
                        Me.txtAMOUNT_WARNING.Text = "0"
                    End If
                    If Me.txtWARNING_ALL.Text = "" Then
                        Me.txtWARNING_ALL.Text = "0"
                    End If
                    Dim sysdate As String
                    ' Same date text as in SaveData: the first four characters minus 543, followed
                    ' by the next 10.
                    sysdate = (CDbl((ClsBusiness.Lc_Business.MySQL_Sysdate().ToString).Substring(0, 4)) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString).Substring(4, 10)
                    If dDrugStore = "1" Then
                        ' The values are positional against the 23 columns listed. CHARGELIST gets
                        ' the empty local DIDSTD, DIDSTD gets the label's code, AMOUNT gets "0"
                        ' and STATUS gets "1". The Thai name appears twice: once in the USED
                        ' position and once for PRINT_TH.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM," _
                    & "CHARGELIST," _
                    & "DIDSTD," _
                    & "DNAME," _
                    & "DRUG_CODE," _
                    & "AMOUNT_DEFAULT," _
                    & "AMOUNT," _
                    & "UNIT," _
                    & "UNIT_PACKING," _
                    & "INDICATION," _
                    & "WARNING," _
                    & "D_UPDATE," _
                    & "USER_REC," _
                    & "STATUS," _
                    & "AMOUNT_WARNING," _
                    & "WARNING_ALL," _
                    & "ANTIBIOTIC," _
                    & "CLAIM," _
                    & "USED," _
                    & "HOSPDRUGCODE," _
                    & "TMTCODE," _
                    & "BARCODE," _
                    & "PRINT_TH)", "'" & SqlEsc(CHARGEITEM) _
                                    & "','" & DIDSTD _
                                    & "','" & SqlEsc(tmpDIDSTD) _
                                    & "','" & SqlEsc(Me.txtDNAME.Text) _
                                    & "','" & SqlEsc(Me.txtDRUG_CODE.Text) _
                                    & "','" & SqlEsc(Me.txtAMOUNT_DEFAULT.Text) _
                                    & "','" & "0" _
                                    & "','" & SqlEsc(UNIT_CODE) _
                                    & "','" & SqlEsc(UNIT_PACKING) _
                                    & "','" & SqlEsc(Me.txtIndication.Text) _
                                    & "','" & SqlEsc(Me.txtWarning.Text) _
                                    & "','" & sysdate _
                                    & "','" & vUSERID _
                                    & "','" & "1" _
                                    & "','" & CInt(Me.txtAMOUNT_WARNING.Text).ToString("0") _
                                    & "','" & CInt(Me.txtWARNING_ALL.Text).ToString("0") _
                                    & "','" & strANTIBIOTIC _
                                    & "','" & strCLAIM _
                                    & "','" & SqlEsc(Me.txtDNAME_TH.Text) _
                                    & "','" & SqlEsc(Me.txtEclaimCode.Text) _
                                    & "','" & SqlEsc(Me.txtTMT.Text) _
                                    & "','" & SqlEsc(Me.txtBARCODE.Text) _
                                    & "','" & SqlEsc(Me.txtDNAME_TH.Text) _
                                    & "'")
                    Else
                        ' Same column order as the other branch, except that the warning boxes go
                        ' to DRUGCOST and DRUGPRICE with two decimals.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM," _
                    & "CHARGELIST," _
                    & "DIDSTD," _
                    & "DNAME," _
                    & "DRUG_CODE," _
                    & "AMOUNT_DEFAULT," _
                    & "AMOUNT," _
                    & "UNIT," _
                    & "UNIT_PACKING," _
                    & "INDICATION," _
                    & "WARNING," _
                    & "D_UPDATE," _
                    & "USER_REC," _
                    & "STATUS," _
                    & "DRUGCOST," _
                    & "DRUGPRICE," _
                    & "ANTIBIOTIC," _
                    & "CLAIM," _
                    & "USED," _
                    & "HOSPDRUGCODE," _
                    & "TMTCODE," _
                    & "BARCODE," _
                    & "PRINT_TH)", "'" & SqlEsc(CHARGEITEM) _
                & "','" & DIDSTD _
                & "','" & SqlEsc(tmpDIDSTD) _
                & "','" & SqlEsc(Me.txtDNAME.Text) _
                & "','" & SqlEsc(Me.txtDRUG_CODE.Text) _
                & "','" & SqlEsc(Me.txtAMOUNT_DEFAULT.Text) _
                & "','" & "0" _
                & "','" & SqlEsc(UNIT_CODE) _
                & "','" & SqlEsc(UNIT_PACKING) _
                & "','" & SqlEsc(Me.txtIndication.Text) _
                & "','" & SqlEsc(Me.txtWarning.Text) _
                & "','" & sysdate _
                & "','" & vUSERID _
                & "','" & "1" _
                & "','" & CDbl(Me.txtAMOUNT_WARNING.Text).ToString("0.00") _
                & "','" & CDbl(Me.txtWARNING_ALL.Text).ToString("0.00") _
                & "','" & strANTIBIOTIC _
                & "','" & strCLAIM _
                & "','" & SqlEsc(Me.txtDNAME_TH.Text) _
                & "','" & SqlEsc(Me.txtEclaimCode.Text) _
                & "','" & SqlEsc(Me.txtTMT.Text) _
                & "','" & SqlEsc(Me.txtBARCODE.Text) _
                & "','" & SqlEsc(Me.txtDNAME_TH.Text) _
                & "'")
                    End If
                    ' The dose form becomes available once the insert has been sent, but tmpUpdate
                    ' is not set.
                    Me.cmdUSED.Enabled = True
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the entry fields to a blank new-record state: the default amount becomes 1, the
    ''' warning numbers become 0 and all category and claim boxes are cleared. The cancel box, Thai
    ''' name, charge item, drug code and price are left as they are.
    ''' </summary>
    Private Sub Cleardata()
        lblDIDSTD.Text = ""
        txtDNAME.Text = ""
        txtBARCODE.Text = ""
        txtAMOUNT_DEFAULT.Text = "1"
        txtUNIT_PACKING.Text = ""
        txtUNIT.Text = ""
        txtDNAME.Select()
        txtIndication.Text = ""
        txtWarning.Text = ""
        txtAMOUNT_WARNING.Text = "0"
        txtWARNING_ALL.Text = "0"
        chkAnti.Checked = False
        chkFP1.Checked = False
        chkFP2.Checked = False
        chkAddic.Checked = False
        chkFe.Checked = False
        chkVaccine.Checked = False
        chkIodine.Checked = False
        ChkClaim.Checked = False
        txtEclaimCode.Text = ""
        txtTMT.Text = ""
    End Sub

    ''' <summary>
    ''' Enter on indication moves to warning, and Enter on warning moves to the warning amount.
    ''' </summary>
    Private Sub txtIndication_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIndication.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtWarning.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtWarning_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWarning.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtAMOUNT_WARNING.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' frmDrugSearch returns its choice through the shared dDIDSTD and dDNAME; an empty code means
    ''' nothing was chosen.
    ''' </summary>
    Private Sub cmdDrugSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugSearch.Click
        Dim f As New frmDrugSearch
        f.ShowDialog()
        If dDIDSTD <> "" Then
            Me.lblDIDSTD.Text = dDIDSTD
            Me.txtDNAME.Text = dDNAME
            ' The shared values are cleared after copying, so a later search that returns nothing
            ' cannot bring back this result.
            dDIDSTD = ""
            dDNAME = ""
        End If
    End Sub

    ''' <summary>
    ''' Formats on Enter with two decimals when dDrugStore is "0" and as a whole number otherwise,
    ''' then moves to the warning total. Any dDrugStore other than "0" gets whole numbers here,
    ''' while the save code uses whole numbers only for "1".
    ''' </summary>
    Private Sub txtAMOUNT_WARNING_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMOUNT_WARNING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If dDrugStore = "0" Then
                        txtAMOUNT_WARNING.Text = CDbl(txtAMOUNT_WARNING.Text).ToString("0.00")
                    Else
                        txtAMOUNT_WARNING.Text = CDbl(txtAMOUNT_WARNING.Text).ToString("0")
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAMOUNT_WARNING.SelectAll()
                    Exit Sub
                End Try
                txtWARNING_ALL.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving reformats with the same rule; text that isn't numeric shows an error and is selected
    ''' for correction.
    ''' </summary>
    Private Sub txtAMOUNT_WARNING_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMOUNT_WARNING.Leave
        Try
            If dDrugStore = "0" Then
                txtAMOUNT_WARNING.Text = CDbl(txtAMOUNT_WARNING.Text).ToString("0.00")
            Else
                txtAMOUNT_WARNING.Text = CDbl(txtAMOUNT_WARNING.Text).ToString("0")
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAMOUNT_WARNING.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' The last box in the Enter chain: it formats by the same dDrugStore rule but does not move
    ''' focus.
    ''' </summary>
    Private Sub txtWARNING_ALL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWARNING_ALL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If dDrugStore = "0" Then
                        txtWARNING_ALL.Text = CDbl(txtWARNING_ALL.Text).ToString("0.00")
                    Else
                        txtWARNING_ALL.Text = CDbl(txtWARNING_ALL.Text).ToString("0")
                    End If

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWARNING_ALL.SelectAll()
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same reformatting on Leave as the Enter handler.
    ''' </summary>
    Private Sub txtWARNING_ALL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWARNING_ALL.Leave
        Try
            If dDrugStore = "0" Then
                txtWARNING_ALL.Text = CDbl(txtWARNING_ALL.Text).ToString("0.00")
            Else
                txtWARNING_ALL.Text = CDbl(txtWARNING_ALL.Text).ToString("0")
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWARNING_ALL.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmCheckDrug modally; no Handles clause attaches it in this class.
    ''' </summary>
    Private Sub cmdAmount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmCheckDrug
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the wait cursor and then opens frmDrug24Edit modally; like cmdAmount_Click, it has no
    ''' Handles clause.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim f As New frmDrug24Edit
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' A user pick in the charge-item combo copies its code into the text box; setting
    ''' SelectedValue from code does not fire this event.
    ''' </summary>
    Private Sub cboCHARGEITEm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHARGEITEM.SelectionChangeCommitted
        txtCHARGEITEM.Text = cboCHARGEITEM.SelectedValue
    End Sub

    ''' <summary>
    ''' CheckBox toggles Checked before raising Click, so this sees the new state. Ticking a box
    ''' clears the other six, and setting Checked from code raises no Click, so the handlers don't
    ''' trigger each other. Unticking clears nothing.
    ''' </summary>
    Private Sub chkAnti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnti.Click
        If Me.chkAnti.Checked Then
            chkFP1.Checked = False
            chkFP2.Checked = False
            chkAddic.Checked = False
            chkFe.Checked = False
            chkIodine.Checked = False
            chkVaccine.Checked = False
        End If
    End Sub

    Private Sub chkFP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFP1.Click
        If Me.chkFP1.Checked Then
            chkAnti.Checked = False
            chkFP2.Checked = False
            chkAddic.Checked = False
            chkFe.Checked = False
            chkIodine.Checked = False
            chkVaccine.Checked = False
        End If
    End Sub

    Private Sub chkFP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFP2.Click
        If Me.chkFP2.Checked Then
            chkAnti.Checked = False
            chkFP1.Checked = False
            chkAddic.Checked = False
            chkFe.Checked = False
            chkIodine.Checked = False
            chkVaccine.Checked = False
        End If
    End Sub

    Private Sub chkAddic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddic.Click
        If Me.chkAddic.Checked Then
            chkAnti.Checked = False
            chkFP1.Checked = False
            chkFP2.Checked = False
            chkFe.Checked = False
            chkIodine.Checked = False
            chkVaccine.Checked = False
        End If
    End Sub

    Private Sub chkFe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFe.Click
        If Me.chkFe.Checked Then
            chkAnti.Checked = False
            chkFP1.Checked = False
            chkFP2.Checked = False
            chkAddic.Checked = False
            chkIodine.Checked = False
            chkVaccine.Checked = False
        End If
    End Sub

    Private Sub chkIodine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIodine.Click
        If Me.chkIodine.Checked Then
            chkAnti.Checked = False
            chkFP1.Checked = False
            chkFP2.Checked = False
            chkAddic.Checked = False
            chkFe.Checked = False
            chkVaccine.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens frmDrugInteraction modally; it has no Handles clause either.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmDrugInteraction
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' On Enter, accepts only 04, 03 or 17, the codes the combo was filled with, and moves to the
    ''' unit box. Other codes show an error and keep focus.
    ''' </summary>
    Private Sub txtCHARGEITEm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHARGEITEM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If txtCHARGEITEM.Text = "04" Or txtCHARGEITEM.Text = "03" Or txtCHARGEITEM.Text = "17" Then
                        cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
                    Else
                        MessageBox.Show("บันทึกหมวดค่าบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCHARGEITEM.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                txtUNIT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkVaccine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVaccine.Click
        If Me.chkVaccine.Checked Then
            chkAnti.Checked = False
            chkFP1.Checked = False
            chkFP2.Checked = False
            chkAddic.Checked = False
            chkFe.Checked = False
            chkIodine.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the current drug code into the e-claim code when ticked and clears it when unticked;
    ''' later edits to the drug code are not followed.
    ''' </summary>
    Private Sub chk24code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk24code.Click
        If chk24code.Checked Then
            txtEclaimCode.Text = lblDIDSTD.Text
        Else
            txtEclaimCode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' After the modal mapping dialog closes, reloads the same ROWID and refreshes the controls
    ''' using the same column mapping as the load handler. It does not reload the price or change
    ''' which controls are locked or hidden.
    ''' </summary>
    Private Sub cmdDrugOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugOnline.Click
        If dD_ID <> "" Then
            Dim ff As New frmDrugOnlineMapDetail
            ff.ShowDialog()

            Dim ds2 As DataSet
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_drugprice", " WHERE ROWID = '" & SqlEsc(dD_ID) & "'")
            If ds2.Tables(0).Rows.Count > 0 Then
                tmpUpdate = True
                If ds2.Tables(0).Rows(0).Item("CLAIM") = "Y" Then
                    ChkClaim.Checked = True
                Else
                    ChkClaim.Checked = False
                End If
                Me.lblDIDSTD.Text = ds2.Tables(0).Rows(0).Item("DIDSTD")
                tmpDIDSTD = Me.lblDIDSTD.Text

                If Not IsDBNull(ds2.Tables(0).Rows(0).Item("BARCODE")) Then
                    Me.txtBARCODE.Text = ds2.Tables(0).Rows(0).Item("BARCODE")
                End If

                Me.txtDNAME.Text = ds2.Tables(0).Rows(0).Item("DNAME")
                Me.txtUNIT.Text = ds2.Tables(0).Rows(0).Item("UNIT")
                Me.cboUNIT1.SelectedValue = Me.txtUNIT.Text
                Me.txtUNIT_PACKING.Text = ds2.Tables(0).Rows(0).Item("UNIT_PACKING")
                Me.txtIndication.Text = ds2.Tables(0).Rows(0).Item("UNIT_PACKING")
                Me.txtWarning.Text = ds2.Tables(0).Rows(0).Item("WARNING")
                Me.txtIndication.Text = ds2.Tables(0).Rows(0).Item("INDICATION")
                Me.txtCHARGEITEM.Text = ds2.Tables(0).Rows(0).Item("CHARGEITEM")
                Me.cboCHARGEITEM.SelectedValue = Me.txtCHARGEITEM.Text
                Me.txtDNAME_TH.Text = ds2.Tables(0).Rows(0).Item("PRINT_TH")
                Me.txtAMOUNT_DEFAULT.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_DEFAULT")
                If ds2.Tables(0).Rows(0).Item("STATUS") = "0" Then
                    Me.chkCancle.Checked = True
                Else
                    Me.chkCancle.Checked = False
                End If
                Me.cmdUSED.Enabled = True
                Me.txtAMOUNT_WARNING.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_WARNING")
                Me.txtWARNING_ALL.Text = ds2.Tables(0).Rows(0).Item("WARNING_ALL")
                Me.txtEclaimCode.Text = ds2.Tables(0).Rows(0).Item("HOSPDRUGCODE")
                Me.txtTMT.Text = ds2.Tables(0).Rows(0).Item("TMTCODE")
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "1" Then
                    Me.chkAnti.Checked = True
                Else
                    Me.chkAnti.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "2" Then
                    Me.chkFP1.Checked = True
                Else
                    Me.chkFP1.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "3" Then
                    Me.chkFP2.Checked = True
                Else
                    Me.chkFP2.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "4" Then
                    Me.chkAddic.Checked = True
                Else
                    Me.chkAddic.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "5" Then
                    Me.chkFe.Checked = True
                Else
                    Me.chkFe.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "6" Then
                    Me.chkIodine.Checked = True
                Else
                    Me.chkIodine.Checked = False
                End If
                If ds2.Tables(0).Rows(0).Item("ANTIBIOTIC") = "7" Then
                    Me.chkVaccine.Checked = True
                Else
                    Me.chkVaccine.Checked = False
                End If
                txtDRUG_CODE.Text = ds2.Tables(0).Rows(0).Item("DRUG_CODE")
            End If
        End If
    End Sub

    ''' <summary>
    ''' frmSearchDrugOnline returns a code through the shared dD_ID2, which is then matched against
    ''' my_drug_item.DRUG_CODE to prefill the form. tmpUpdate is not set, so saving afterwards
    ''' inserts.
    ''' </summary>
    Private Sub cmdMyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMyData.Click
        Dim f As New frmSearchDrugOnline
        f.ShowDialog()
        If dD_ID2 <> "" Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "my_drug_item", " WHERE DRUG_CODE = '" & SqlEsc(dD_ID2) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Me.lblDIDSTD.Text = ds.Tables(0).Rows(0).Item("DIDSTD")
                Me.txtDNAME.Text = ds.Tables(0).Rows(0).Item("DNAME")
                Me.txtUNIT.Text = ds.Tables(0).Rows(0).Item("UNIT")
                Me.cboUNIT1.SelectedValue = Me.txtUNIT.Text
                Me.txtUNIT_PACKING.Text = ds.Tables(0).Rows(0).Item("UNIT_PACKING")
                Me.txtIndication.Text = ds.Tables(0).Rows(0).Item("UNIT_PACKING")
                Me.txtWarning.Text = ds.Tables(0).Rows(0).Item("WARNING")
                Me.txtIndication.Text = ds.Tables(0).Rows(0).Item("INDICATION")
                Me.txtCHARGEITEM.Text = ds.Tables(0).Rows(0).Item("CHARGEITEM")
                Me.cboCHARGEITEM.SelectedValue = Me.txtCHARGEITEM.Text
                If ds.Tables(0).Rows(0).Item("STATUS") = "0" Then
                    Me.chkCancle.Checked = True
                Else
                    Me.chkCancle.Checked = False
                End If

                Me.cmdUSED.Enabled = True
                ' This source table names the column TMT_CODE, not TMTCODE as in l_drugprice.
                txtTMT.Text = ds.Tables(0).Rows(0).Item("TMT_CODE")
                txtDRUG_CODE.Text = ds.Tables(0).Rows(0).Item("DRUG_CODE")
            End If


        End If

    End Sub

    ''' <summary>
    ''' On Enter, formats the price with two decimals; for example, 5 becomes 5.00 and .5 becomes
    ''' 0.50. Text that isn't numeric shows an error and keeps focus.
    ''' </summary>
    Private Sub txtPRICE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPRICE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPRICE.Text = CDbl(txtPRICE.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPRICE.SelectAll()
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same formatting on Leave, so the price text is normally numeric before cmdAdjustPrice uses
    ''' it.
    ''' </summary>
    Private Sub txtPRICE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPRICE.Leave
        Try
            txtPRICE.Text = CDbl(txtPRICE.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPRICE.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, writes the price box into four tables for this drug code. The
    ''' catalog and stock price are set unconditionally, and service and withdrawal lines are
    ''' changed only from the picked date onward.
    ''' </summary>
    Private Sub cmdAdjustPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdjustPrice.Click
        If MessageBox.Show("คุณต้องการปรับราคาขายต่อหน่วยใช่หรือไม่? การปรับปรุงอาจมีผลต่อการบันทึกค่าใช้จ่ายที่บันทึกไปแล้ว กรุณาไปตรวจสอบหรือบันทึกข้อมลบริการอีกครั้ง", vProgram, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Dim sysdate As String
            ' Formats the picked date as yyyyMMdd, subtracts 543 from the first four digits and
            ' appends MMdd. For example, leading digits 2600 become 2057, giving an
            ' eight-character key for the date comparisons.
            sysdate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4))
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The price text is escaped but not converted, so it is stored exactly as shown. The
            ' four updates run one after another with no rollback here, so a failure part-way
            ' leaves the earlier tables already changed.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", " DRUGPRICE = '" & SqlEsc(txtPRICE.Text) & "'", " DIDSTD = '" & SqlEsc(lblDIDSTD.Text) & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", " DRUG_PRICE = '" & SqlEsc(txtPRICE.Text) & "'", " DRUG_ID = '" & SqlEsc(lblDIDSTD.Text) & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " DRUGPRICE = '" & SqlEsc(txtPRICE.Text) & "'", " DIDSTD = '" & SqlEsc(lblDIDSTD.Text) & "' AND DATE_SERV >= '" & sysdate & "' ")
            ' The join lets the DATE_OUT filter from d_withdraw_no limit which d_drug_withdraw
            ' lines get the new UNIT_PRICE.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN d_withdraw_no b ON(a.WITHDRAW_NO = b.WITHDRAW_NO) ", " UNIT_PRICE = '" & SqlEsc(txtPRICE.Text) & "'", " DRUG_ID = '" & SqlEsc(lblDIDSTD.Text) & "' AND DATE_OUT >= '" & sysdate & "' ")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
