''' <summary>
''' Edits one entry of the l_drugprice table for items in service categories 02, 05 and 10. The Load
''' handler fills the category and unit lists, then, when the shared dD_ID holds a ROWID, reads that
''' row and its d_drug_amount price into the controls and sets tmpUpdate. The Save button calls
''' SaveData for a loaded row or AddData for a new one; both validate the fields, build the item
''' code DIDSTD from the category, a sub-category for 05 and the next CHARGELIST number, and write
''' the row with literals escaped by SqlText. Enter keys move focus from field to field, and Leave
''' handlers normalise numbers and check units. Price changes go separately through cmdAdjustPrice,
''' which writes the price into the master row and into stock, service and withdrawal tables from a
''' chosen date onward.
''' </summary>
Public Class frmMedicalEquip2
    Dim ds2 As DataSet
    Dim ds3 As New DataSet
    Dim tmpSelectItem As Integer = 0
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Keeps the DIDSTD read from the record when the form opens in edit mode or is refreshed by
    ''' cmdDrugOnline_Click.
    ''' </summary>
    Dim tmpDIDSTD As String = ""
    Dim tmpCHARGEITEM As String = ""
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim bCancelEdit As Boolean
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    ''' <summary>
    ''' Set to True only when an existing l_drugprice row was found at load or refresh;
    ''' cmdSave_Click uses it to choose between SaveData (update by ROWID) and AddData (insert).
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Fills the sub-category, category and unit lists before loading the record, so that the
    ''' SelectedValue assignments below can find their entries. An empty dD_ID means a new item, and
    ''' only the online-mapping button is hidden; otherwise the record is loaded, the code label is
    ''' disabled and the own-data lookup button is hidden.
    ''' </summary>
    Private Sub frmMedicalEquip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' The sub-category list stays disabled until category 05 is chosen. Its four entries are
        ' added in a fixed order because SaveData and AddData turn SelectedIndex 0..3 into the
        ' code digits 01..04.
        cboSUBITEM.Enabled = False
        AutoComplete("l_drugprice", txtUNIT_PACKING)
        'เวชภัณฑ์คุมกำเนิด
        'วัคซีน
        'สารอาหาร สารน้ำ
        'เวชภัณฑ์ทันตกรรม
        With cboSUBITEM
            .Items.Add("เวชภัณฑ์คุมกำเนิด")
            .Items.Add("วัคซีน")
            .Items.Add("สารอาหาร สารน้ำ")
            .Items.Add("เวชภัณฑ์ทันตกรรม")
        End With
        ' Only categories 02, 05 and 10 are offered, shown as "code = description" with the code
        ' as value. When the query returns no rows the combo is left unbound.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(CHARGEITEm_CODE),' = ',CHARGEITEm_DESC) AS CHARGEITEm_DESC,CHARGEITEm_CODE", "l_chargeitem", " WHERE CHARGEITEm_CODE IN('02','05','10') ORDER BY CHARGEITEm_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCHARGEITEM
                .DataSource = ds.Tables(0)
                .DisplayMember = "CHARGEITEm_DESC"
                .ValueMember = "CHARGEITEm_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' Units are shown as "description = code" but bound by code, so setting SelectedValue to
        ' the text of txtUNIT selects the matching unit.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(UNIT_DESC),' = ',UNIT_CODE) AS UNIT_DESC,UNIT_CODE", "l_unit", "ORDER BY UNIT_DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboUNIT1
                .DataSource = ds.Tables(0)
                .DisplayMember = "UNIT_DESC"
                .ValueMember = "UNIT_CODE"
                .SelectedIndex = 0
            End With
        End If
        If dD_ID <> "" Then 'Update Data
            ' These local ds2 and ds3 hide the class fields of the same names, which stay
            ' untouched here.
            Dim ds2 As DataSet
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_drugprice", " WHERE ROWID = '" & SqlText(dD_ID) & "'")
            If ds2.Tables(0).Rows.Count > 0 Then
                tmpUpdate = True
                ' The Claim box is ticked only when the stored CLAIM is exactly "Y"; any other
                ' value leaves it clear.
                If ds2.Tables(0).Rows(0).Item("CLAIM") = "Y" Then
                    ChkClaim.Checked = True
                Else
                    ChkClaim.Checked = False
                End If
                lblDIDSTD.Text = ds2.Tables(0).Rows(0).Item("DIDSTD")
                tmpDIDSTD = lblDIDSTD.Text
                ' Only BARCODE, DRUG_CODE and TMTCODE are checked for DBNull; the other columns
                ' below are assigned directly, so a NULL in one of them raises a cast error.
                If Not IsDBNull(ds2.Tables(0).Rows(0).Item("BARCODE")) Then
                    txtBARCODE.Text = ds2.Tables(0).Rows(0).Item("BARCODE")
                End If
                If IsDBNull(ds2.Tables(0).Rows(0).Item("DRUG_CODE")) = False Then
                    txtDRUGCODE.Text = ds2.Tables(0).Rows(0).Item("DRUG_CODE")
                End If
                If IsDBNull(ds2.Tables(0).Rows(0).Item("TMTCODE")) = False Then
                    txtCSMBS.Text = ds2.Tables(0).Rows(0).Item("TMTCODE")
                End If
                txtDNAME.Text = ds2.Tables(0).Rows(0).Item("DNAME")
                txtUNIT.Text = ds2.Tables(0).Rows(0).Item("UNIT")
                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the
                ' handlers that rebuild the text boxes or the sub-category list do not run during
                ' load.
                cboUNIT1.SelectedValue = txtUNIT.Text
                txtUNIT_PACKING.Text = ds2.Tables(0).Rows(0).Item("UNIT_PACKING")
                txtCHARGEITEM.Text = ds2.Tables(0).Rows(0).Item("CHARGEITEM")
                cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
                txtAMOUNT_DEFAULT.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_DEFAULT")
                ' STATUS "0" marks a cancelled item and ticks chkCancle; SaveData writes the box
                ' back the same way.
                If ds2.Tables(0).Rows(0).Item("STATUS") = "0" Then
                    chkCancle.Checked = True
                Else
                    chkCancle.Checked = False
                End If
                txtAMOUNT_WARNING.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_WARNING")
                txtWARNING_ALL.Text = ds2.Tables(0).Rows(0).Item("WARNING_ALL")

                ' The current price comes from the first stock row whose DRUG_ID equals the loaded
                ' DIDSTD; with no such row the price box shows 0.00.
                Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_amount ", " WHERE DRUG_ID = '" & SqlText(lblDIDSTD.Text) & "'")
                If ds3.Tables(0).Rows.Count > 0 Then
                    txtPRICE.Text = ds3.Tables(0).Rows(0).Item("DRUG_PRICE")
                Else
                    txtPRICE.Text = "0.00"
                End If
            End If
            lblDIDSTD.Enabled = False
            cmdMyData.Visible = False
        Else
            cmdDrugOnline.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Loads each distinct non-empty UNIT_PACKING of the given table into the text box's suggestion
    ''' list, with GROUP BY removing duplicates. The old list is cleared only when the query returns
    ''' rows, so an empty result keeps the earlier suggestions.
    ''' </summary>
    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As TextBox)
        strTable = strTable
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(strTable, " WHERE IFNULL(UNIT_PACKING,'') <> '' GROUP BY UNIT_PACKING")
        If ds.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(ds.Tables(0).Rows(n).Item("UNIT_PACKING").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' tmpUpdate is fixed at load, so a new item saved through AddData stays in insert mode; a
    ''' second click runs AddData again and its duplicate-name check then rejects the save.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If tmpUpdate = True Then
            SaveData()
        Else
            AddData()
        End If
    End Sub
    ''' <summary>
    ''' Updates the loaded row identified by ROWID = dD_ID. When the category is unchanged it keeps
    ''' the existing code. When the category changes it allocates a new code in the new category and
    ''' moves stock-in and withdrawal rows to that code before writing l_drugprice. The price box is
    ''' not written here.
    ''' </summary>
    Private Sub SaveData()
        Dim CHARGELIST As String
        Dim DIDSTD As String
        Dim CANCEL As String
        Dim dDate As String
        Dim CLAIM As String
        If txtCHARGEITEM.Text = "" Then
            MessageBox.Show("กรุณากำหนดหมวดค่าบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHARGEITEM.Select()
            Exit Sub
        ElseIf txtDNAME.Text = "" Then
            MessageBox.Show("กรุณากำหนดชื่่อเวชภัณฑ์หรืออุปการณ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDNAME.Select()
            Exit Sub
        End If
        If txtCHARGEITEM.Text = "05" Then
            ' With nothing selected, SelectedItem is Nothing, which VB's late-bound comparison
            ' treats as equal to "", so an unchosen sub-category is caught here.
            If cboSUBITEM.SelectedItem = "" Then
                MessageBox.Show("กำหนดหมวดย่อยของเวชภัณฑ์ที่ไม่ใช่ยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cboSUBITEM.Focus()
                Exit Sub
            End If
        End If
        ' Removing underscores first makes a box that holds only underscores count as empty.
        If txtUNIT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดหน่วยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDNAME.Select()
            Exit Sub
        End If
        ' chkCancle ticked stores STATUS "0" (cancelled); unticked stores "1".
        CANCEL = ""
        If chkCancle.Checked = True Then
            CANCEL = "0"
        Else
            CANCEL = "1"
        End If
        Dim strDIDSTD As String = lblDIDSTD.Text
        Dim tmp_DNAME As String = ""
        CHARGELIST = ""
        DIDSTD = ""
        ' Compares the first two characters of the current code with the category. lblDIDSTD must
        ' hold at least two characters, or Substring throws. Example: code 02000042 with the
        ' category now 05 takes the re-coding branch.
        If strDIDSTD.Substring(0, 2) <> txtCHARGEITEM.Text Then 'ถ้่าต่างกาน
            Dim ds As DataSet
            Dim tmpCHARGELIST As Integer
            If txtCHARGEITEM.Text = "02" Then
                ' The next number is the stored maximum CHARGELIST plus one, padded to six digits:
                ' a maximum of 41 gives 000042 and DIDSTD 02000042, and with no rows the number is
                ' 000001. Past 999999 the padding no longer fixes the width, and the code grows
                ' beyond eight characters.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,MAX(CHARGELIST) AS CHARGELIST", " l_drugprice ", " WHERE CHARGEITEM = '02' GROUP BY CHARGEITEM")
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpCHARGELIST = ds.Tables(0).Rows(0).Item("CHARGELIST") + 1
                    CHARGELIST = tmpCHARGELIST.ToString("000000")
                Else
                    CHARGELIST = "000001"
                End If
                DIDSTD = "02" & CHARGELIST
            ElseIf txtCHARGEITEM.Text = "05" Then
                ' Category 05 numbers use four digits and one counter shared by all four
                ' sub-categories, because the maximum is taken over CHARGEITEM = '05' alone.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,MAX(CHARGELIST) AS CHARGELIST", " l_drugprice ", " WHERE CHARGEITEM = '05' GROUP BY CHARGEITEM")
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpCHARGELIST = ds.Tables(0).Rows(0).Item("CHARGELIST") + 1
                    CHARGELIST = tmpCHARGELIST.ToString("0000")
                Else
                    CHARGELIST = "0001"
                End If
                ' The sub-category digits come from the list position. The second entry (index 1)
                ' with number 0042 yields 05020042, the same eight characters as the other
                ' categories.
                DIDSTD = "05" & (cboSUBITEM.SelectedIndex + 1).ToString("00") & CHARGELIST
            ElseIf txtCHARGEITEM.Text = "10" Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,MAX(CHARGELIST) AS CHARGELIST", " l_drugprice ", " WHERE CHARGEITEM = '10' GROUP BY CHARGEITEM")
                If ds.Tables(0).Rows.Count > 0 Then
                    tmpCHARGELIST = ds.Tables(0).Rows(0).Item("CHARGELIST") + 1
                    CHARGELIST = tmpCHARGELIST.ToString("000000")
                Else
                    CHARGELIST = "000001"
                End If
                DIDSTD = "10" & CHARGELIST
            End If
            ' Stock-in and withdrawal rows still carry the old code in DRUG_ID, so they are
            ' pointed to the new code before l_drugprice changes; lblDIDSTD still shows the old
            ' code at this point.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " DRUG_ID = '" & SqlText(DIDSTD) & "' ", " DRUG_ID = '" & SqlText(lblDIDSTD.Text) & "' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", " DRUG_ID = '" & SqlText(DIDSTD) & "' ", " DRUG_ID = '" & SqlText(lblDIDSTD.Text) & "' ")
        Else
            ' With the same category the code is kept and CHARGELIST is read back from it:
            ' characters 5 to 8 for 05, after the two sub-category digits, and characters 3 to 8
            ' otherwise. For example, 05020042 gives 0042 and 10000007 gives 000007.
            DIDSTD = lblDIDSTD.Text
            If txtCHARGEITEM.Text = "05" Then
                CHARGELIST = lblDIDSTD.Text.Substring(4, 4)
            Else
                CHARGELIST = lblDIDSTD.Text.Substring(2, 6)
            End If
        End If
        CLAIM = ""
        If ChkClaim.Checked = True Then
            CLAIM = "1"
        Else
            CLAIM = "0"
        End If
        ' D_UPDATE text takes MySQL_Sysdate as a string, subtracts 543 from its first four
        ' characters read as a number, and appends the next ten characters unchanged; a string
        ' starting 2567 gives 2024. The string must be at least fourteen characters long.
        dDate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' One UPDATE by ROWID writes every edited column, including a possibly new CHARGEITEM,
        ' CHARGELIST and DIDSTD. CLAIM is stored as 1 or 0, and USER_REC takes vUSERID.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "CHARGEITEM = '" & SqlText(txtCHARGEITEM.Text) & "',CHARGELIST = '" & SqlText(CHARGELIST) & "',TMTCODE = '" & SqlText(txtCSMBS.Text) & "',DIDSTD = '" & SqlText(DIDSTD) & "',DNAME = '" & SqlText(txtDNAME.Text) & "',BARCODE = '" & SqlText(txtBARCODE.Text) & "',AMOUNT_DEFAULT = '" & SqlText(txtAMOUNT_DEFAULT.Text) & "',UNIT = '" & SqlText(txtUNIT.Text) & "', UNIT_PACKING = '" & SqlText(txtUNIT_PACKING.Text) & "', DRUG_CODE = '" & SqlText(txtDRUGCODE.Text) & "', CLAIM = '" & CLAIM & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & dDate & "',STATUS = '" & CANCEL & "',AMOUNT_WARNING = '" & SqlText(txtAMOUNT_WARNING.Text) & "',WARNING_ALL = '" & SqlText(txtWARNING_ALL.Text) & "'", "ROWID = '" & SqlText(dD_ID) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Inserts a new l_drugprice row. It validates the category, name, sub-category and unit,
    ''' refuses a name that already exists, and allocates the next code in the category the same way
    ''' as SaveData.
    ''' </summary>
    Private Sub AddData()
        Dim CHARGEITEm As String
        Dim CHARGELIST As String
        Dim DIDSTD As String
        Dim UNITPACKING As String
        Dim UNIT As String
        Dim dDate As String
        Dim CLAIM As String
        If txtCHARGEITEM.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณาเลือกหมวดค่าบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHARGEITEM.Select()
            Exit Sub
        ElseIf txtCHARGEITEM.Text = "" Then
            MessageBox.Show("กรุณากำหนดหมวดค่าบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHARGEITEM.Select()
            Exit Sub
        ElseIf txtDNAME.Text = "" Then
            MessageBox.Show("กรุณากำหนดชื่่อเวชภัณฑ์หรืออุปการณ์ฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDNAME.Select()
            Exit Sub
        End If
        If txtCHARGEITEM.Text.Replace("_", "") = "05" Then
            If cboSUBITEM.SelectedItem = "" Then
                MessageBox.Show("กำหนดหมวดย่อยของเวชภัณฑ์ที่ไม่ใช่ยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cboSUBITEM.Focus()
                Exit Sub
            End If
        End If
        If txtUNIT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดหน่วยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDNAME.Select()
            Exit Sub
        End If
        ' The duplicate check is an exact match on the trimmed name, while the insert below stores
        ' the untrimmed text.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME", " l_drugprice ", " WHERE DNAME = '" & SqlText(txtDNAME.Text.Trim) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการบันทึกไว้แล้วไม่สามารถบันทึกซ้ำได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDNAME.Select()
            Exit Sub
        End If

        CHARGEITEm = txtCHARGEITEM.Text
        Dim BARCODE As String = txtBARCODE.Text
        CHARGELIST = ""
        DIDSTD = ""
        ' Category text other than 02, 05 or 10 leaves CHARGELIST and DIDSTD as empty strings in
        ' the insert.
        If txtCHARGEITEM.Text = "02" Then
            Dim ds2 As DataSet
            Dim tmpCHARGELIST As Integer
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,MAX(CHARGELIST) AS CHARGELIST", " l_drugprice ", " WHERE CHARGEITEM = '02' GROUP BY CHARGEITEM")
            If ds2.Tables(0).Rows.Count > 0 Then
                tmpCHARGELIST = ds2.Tables(0).Rows(0).Item("CHARGELIST") + 1
                CHARGELIST = tmpCHARGELIST.ToString("000000")
            Else
                CHARGELIST = "000001"
            End If
            DIDSTD = "02" & CHARGELIST
        ElseIf txtCHARGEITEM.Text = "05" Then
            Dim ds2 As DataSet
            Dim tmpCHARGELIST As Integer
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,MAX(CHARGELIST) AS CHARGELIST", " l_drugprice ", " WHERE CHARGEITEM = '05' GROUP BY CHARGEITEM")
            If ds2.Tables(0).Rows.Count > 0 Then
                tmpCHARGELIST = ds2.Tables(0).Rows(0).Item("CHARGELIST") + 1
                CHARGELIST = tmpCHARGELIST.ToString("0000")
            Else
                CHARGELIST = "0001"
            End If
            DIDSTD = "05" & (cboSUBITEM.SelectedIndex + 1).ToString("00") & CHARGELIST
        ElseIf txtCHARGEITEM.Text = "10" Then
            Dim ds2 As DataSet
            Dim tmpCHARGELIST As Integer
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,MAX(CHARGELIST) AS CHARGELIST", " l_drugprice ", " WHERE CHARGEITEM = '10' GROUP BY CHARGEITEM")
            If ds2.Tables(0).Rows.Count > 0 Then
                tmpCHARGELIST = ds2.Tables(0).Rows(0).Item("CHARGELIST") + 1
                CHARGELIST = tmpCHARGELIST.ToString("000000")
            Else
                CHARGELIST = "000001"
            End If
            DIDSTD = "10" & CHARGELIST
        End If
        UNITPACKING = ""
        UNITPACKING = txtUNIT_PACKING.Text
        UNIT = ""
        UNIT = txtUNIT.Text
        CLAIM = ""
        If ChkClaim.Checked = True Then
            CLAIM = "1"
        Else
            CLAIM = "0"
        End If
        dDate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' The column list and the value list must stay in the same order. New rows start with
        ' AMOUNT '0' and STATUS '1' whatever chkCancle shows, and the price box is not stored.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD,DNAME,DRUG_CODE,AMOUNT_DEFAULT,AMOUNT,UNIT,UNIT_PACKING,D_UPDATE,USER_REC,STATUS,AMOUNT_WARNING,WARNING_ALL,CLAIM,BARCODE,TMTCODE)", "'" & SqlText(CHARGEITEm) & "','" & SqlText(CHARGELIST) & "','" & SqlText(DIDSTD) & "','" & SqlText(txtDNAME.Text) & "','" & SqlText(txtDRUGCODE.Text) & "','" & SqlText(txtAMOUNT_DEFAULT.Text) & "','0','" & SqlText(UNIT) & "','" & SqlText(UNITPACKING) & "','" & dDate & "','" & vUSERID & "','1','" & SqlText(txtAMOUNT_WARNING.Text) & "','" & SqlText(txtWARNING_ALL.Text) & "','" & CLAIM & "','" & SqlText(txtBARCODE.Text) & "','" & SqlText(txtCSMBS.Text) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Enter moves to the sub-category list for category 05 and straight to the unit otherwise. The
    ''' chain continues unit, packing, barcode, default amount, warning amount, overall warning,
    ''' then Save.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCHARGEITEM.Text = "05" Then
                    cboSUBITEM.Focus()
                Else
                    txtUNIT.Select()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Enter accepts the unit only when CheckUNIT returns True, then selects it in the unit combo
    ''' and moves on. On rejection, focus stays and the text is selected.
    ''' </summary>
    Private Sub txtUNIT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckUNIT(txtUNIT.Text) Then
                        cboUNIT1.SelectedValue = txtUNIT.Text
                    Else
                        MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtUNIT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                ' Also reached when the inner Try caught an error from CheckUNIT or the combo, so
                ' focus still moves on.
                txtUNIT_PACKING.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same check when leaving the box, skipped for an empty or underscore-only box. A
    ''' rejected unit shows a message but does not keep focus.
    ''' </summary>
    Private Sub txtUNIT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUNIT.Leave
        If txtUNIT.Text.Replace("_", "") <> "" Then
            If CheckUNIT(txtUNIT.Text) Then
                cboUNIT1.SelectedValue = txtUNIT.Text
            Else
                MessageBox.Show("บันทึกหน่วยยาและเวชภัณฑ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUNIT.SelectAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen unit code into txtUNIT. This event fires only for user choices, not for
    ''' SelectedValue set in code.
    ''' </summary>
    Private Sub cboUNIT1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUNIT1.SelectionChangeCommitted
        txtUNIT.Text = cboUNIT1.SelectedValue
        txtUNIT_PACKING.Select()
    End Sub
    Private Sub txtBARCODE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBARCODE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtAMOUNT_DEFAULT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rounds to a whole number with ##0, so 12.6 becomes 13. Text that CDbl cannot parse,
    ''' including an empty box, shows an error and keeps focus here.
    ''' </summary>
    Private Sub txtAMOUNT_DEFAULT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMOUNT_DEFAULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtAMOUNT_DEFAULT.Text = CDbl(txtAMOUNT_DEFAULT.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAMOUNT_DEFAULT.SelectAll()
                    Exit Sub
                End Try
                txtAMOUNT_WARNING.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Normalises in the same way when leaving, but focus still moves after the error.
    ''' </summary>
    Private Sub txtAMOUNT_DEFAULT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAMOUNT_DEFAULT.Leave
        Try
            txtAMOUNT_DEFAULT.Text = CDbl(txtAMOUNT_DEFAULT.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAMOUNT_DEFAULT.SelectAll()
        End Try
    End Sub
    ''' <summary>
    ''' Disables Save and empties and disables the sub-category list.
    ''' </summary>
    Private Sub optChk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdSave.Enabled = False
        cboSUBITEM.Enabled = False
        cboSUBITEM.Items.Clear()
        cboSUBITEM.Text = ""
        txtDNAME.Select()
    End Sub
    ''' <summary>
    ''' Disables Save, then enables the sub-category list and refills it with the same four entries
    ''' as Load, in the order the code digits rely on.
    ''' </summary>
    Private Sub optChk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdSave.Enabled = False
        cboSUBITEM.Enabled = True
        cboSUBITEM.Items.Clear()
        cboSUBITEM.Text = ""
        With cboSUBITEM
            .Items.Add("เวชภัณฑ์คุมกำเนิด")
            .Items.Add("วัคซีน")
            .Items.Add("สารอาหาร สารน้ำ")
            .Items.Add("เวชภัณฑ์ทันตกรรม")
        End With
        txtDNAME.Select()
    End Sub
    ''' <summary>
    ''' Disables Save and enables the sub-category list but leaves it empty.
    ''' </summary>
    Private Sub optChk3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdSave.Enabled = False
        cboSUBITEM.Enabled = True
        cboSUBITEM.Items.Clear()
        cboSUBITEM.Text = ""
        txtDNAME.Select()
    End Sub
    ''' <summary>
    ''' Resets the entry fields to new-item defaults: default amount 1, both warnings 0, Claim
    ''' ticked, category and unit empty.
    ''' </summary>
    Private Sub Cleardata()
        lblDIDSTD.Text = ""
        txtDNAME.Text = ""
        txtBARCODE.Text = ""
        txtAMOUNT_DEFAULT.Text = "1"
        txtUNIT_PACKING.Text = ""
        txtUNIT.Text = ""
        txtDNAME.Select()
        txtAMOUNT_WARNING.Text = "0"
        txtWARNING_ALL.Text = "0"
        txtCHARGEITEM.Text = ""
        ChkClaim.Checked = True
    End Sub
    ''' <summary>
    ''' After a sub-category is picked, focus moves to the unit box.
    ''' </summary>
    Private Sub cboSUBITEm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSUBITEM.SelectionChangeCommitted
        txtUNIT.Select()
    End Sub
    Private Sub txtUNIT_PACKING_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUNIT_PACKING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtBARCODE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Warning amounts use format 0, which rounds to an integer, so 7.8 becomes 8. Unparsable text
    ''' keeps focus here.
    ''' </summary>
    Private Sub txtAMOUNT_WARNING_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMOUNT_WARNING.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtAMOUNT_WARNING.Text = CDbl(txtAMOUNT_WARNING.Text).ToString("0")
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
    Private Sub txtAMOUNT_WARNING_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAMOUNT_WARNING.Leave
        Try
            txtAMOUNT_WARNING.Text = CDbl(txtAMOUNT_WARNING.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAMOUNT_WARNING.SelectAll()
        End Try
    End Sub
    ''' <summary>
    ''' The last field in the Enter chain: a valid number sends focus to the Save button.
    ''' </summary>
    Private Sub txtWARNING_ALL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWARNING_ALL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWARNING_ALL.Text = CDbl(txtWARNING_ALL.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWARNING_ALL.SelectAll()
                    Exit Sub
                End Try
                cmdSave.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtWARNING_ALL_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWARNING_ALL.Leave
        Try
            txtWARNING_ALL.Text = CDbl(txtWARNING_ALL.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWARNING_ALL.SelectAll()
        End Try
    End Sub
    ''' <summary>
    ''' Enter accepts only 02, 05 or 10, selects that category in the combo, and rebuilds the
    ''' sub-category list: enabled with the four entries for 05, cleared and disabled otherwise.
    ''' Rebuilding drops any earlier selection, so a sub-category must be chosen again. Other text
    ''' shows an error and keeps focus.
    ''' </summary>
    Private Sub txtCHARGEITEm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHARGEITEM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If txtCHARGEITEM.Text = "02" Or txtCHARGEITEM.Text = "05" Or txtCHARGEITEM.Text = "10" Then
                        cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
                        If txtCHARGEITEM.Text = "05" Then 'ถ้าเป็นเวชภัณฑ์ที่ไม่ใช่ยา
                            cboSUBITEM.Enabled = True
                            cboSUBITEM.Items.Clear()
                            cboSUBITEM.Text = ""
                            With cboSUBITEM
                                .Items.Add("เวชภัณฑ์คุมกำเนิด")
                                .Items.Add("วัคซีน")
                                .Items.Add("สารอาหาร สารน้ำ")
                                .Items.Add("เวชภัณฑ์ทันตกรรม")
                            End With
                        Else
                            cboSUBITEM.Enabled = False
                            cboSUBITEM.Items.Clear()
                            cboSUBITEM.Text = ""
                        End If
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
    ''' <summary>
    ''' A user choice in the category combo copies its code into txtCHARGEITEM and rebuilds the
    ''' sub-category list the same way as the Enter handler.
    ''' </summary>
    Private Sub cboCHARGEITEm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHARGEITEM.SelectionChangeCommitted
        txtCHARGEITEM.Text = cboCHARGEITEM.SelectedValue
        If txtCHARGEITEM.Text = "05" Then 'ถ้าเป็นเวชภัณฑ์ที่ไม่ใช่ยา
            cboSUBITEM.Enabled = True
            cboSUBITEM.Items.Clear()
            cboSUBITEM.Text = ""
            With cboSUBITEM
                .Items.Add("เวชภัณฑ์คุมกำเนิด")
                .Items.Add("วัคซีน")
                .Items.Add("สารอาหาร สารน้ำ")
                .Items.Add("เวชภัณฑ์ทันตกรรม")
            End With
        Else
            cboSUBITEM.Enabled = False
            cboSUBITEM.Items.Clear()
            cboSUBITEM.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' When dD_ID is set, opens the mapping dialog modally, then reads the l_drugprice row by dD_ID
    ''' again and refreshes the fields from it. The price and TMT code boxes keep their values.
    ''' </summary>
    Private Sub cmdDrugOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugOnline.Click
        Dim ds2 As DataSet
        If dD_ID <> "" Then
            Dim frm = New frmNondrugOnlineMapDetail
            frm.ShowDialog()
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_drugprice", " WHERE ROWID = '" & SqlText(dD_ID) & "'")
            If ds2.Tables(0).Rows.Count > 0 Then
                tmpUpdate = True
                If ds2.Tables(0).Rows(0).Item("CLAIM") = "Y" Then
                    ChkClaim.Checked = True
                Else
                    ChkClaim.Checked = False
                End If
                lblDIDSTD.Text = ds2.Tables(0).Rows(0).Item("DIDSTD")
                tmpDIDSTD = lblDIDSTD.Text
                If Not IsDBNull(ds2.Tables(0).Rows(0).Item("BARCODE")) Then
                    txtBARCODE.Text = ds2.Tables(0).Rows(0).Item("BARCODE")
                End If
                If IsDBNull(ds2.Tables(0).Rows(0).Item("DRUG_CODE")) = False Then
                    txtDRUGCODE.Text = ds2.Tables(0).Rows(0).Item("DRUG_CODE")
                End If
                txtDNAME.Text = ds2.Tables(0).Rows(0).Item("DNAME")
                txtUNIT.Text = ds2.Tables(0).Rows(0).Item("UNIT")
                cboUNIT1.SelectedValue = txtUNIT.Text
                txtUNIT_PACKING.Text = ds2.Tables(0).Rows(0).Item("UNIT_PACKING")
                txtCHARGEITEM.Text = ds2.Tables(0).Rows(0).Item("CHARGEITEM")
                cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
                txtAMOUNT_DEFAULT.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_DEFAULT")
                If ds2.Tables(0).Rows(0).Item("STATUS") = "0" Then
                    chkCancle.Checked = True
                Else
                    chkCancle.Checked = False
                End If
                txtAMOUNT_WARNING.Text = ds2.Tables(0).Rows(0).Item("AMOUNT_WARNING")
                txtWARNING_ALL.Text = ds2.Tables(0).Rows(0).Item("WARNING_ALL")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the search dialog modally. When dD_ID2 is non-empty afterwards, fills the fields,
    ''' including the code label, from the first my_nondrug_item row with that DRUG_CODE. Barcode,
    ''' amounts and claim are left unchanged, and for category 05 the sub-category list is enabled
    ''' without a selection being set.
    ''' </summary>
    Private Sub cmdMyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMyData.Click
        Dim frm = New frmSearchNonDrugOnline
        frm.ShowDialog()
        Dim dshos As DataSet
        If dD_ID2 <> "" Then
            dshos = ClsBusiness.Lc_Business.SELECT_TABLE("*", "my_nondrug_item", " WHERE DRUG_CODE = '" & SqlText(dD_ID2) & "'")
            If dshos.Tables(0).Rows.Count > 0 Then
                lblDIDSTD.Text = dshos.Tables(0).Rows(0).Item("DIDSTD")
                txtDNAME.Text = dshos.Tables(0).Rows(0).Item("DNAME")
                txtUNIT.Text = dshos.Tables(0).Rows(0).Item("UNIT")
                txtDRUGCODE.Text = dshos.Tables(0).Rows(0).Item("DRUG_CODE")
                cboUNIT1.SelectedValue = txtUNIT.Text
                txtUNIT_PACKING.Text = dshos.Tables(0).Rows(0).Item("UNIT_PACKING")
                txtCHARGEITEM.Text = dshos.Tables(0).Rows(0).Item("CHARGEITEM")
                cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
                If txtCHARGEITEM.Text = "05" Then
                    cboSUBITEM.Enabled = True
                End If
                If dshos.Tables(0).Rows(0).Item("STATUS") = "0" Then
                    chkCancle.Checked = True
                Else
                    chkCancle.Checked = False
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Formats the price to two decimals, so 5 becomes 5.00 and 0.456 becomes 0.46. Enter does not
    ''' move focus, and the value is stored only through cmdAdjustPrice.
    ''' </summary>
    Private Sub txtPRICE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPRICE.KeyDown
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
    Private Sub txtPRICE_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPRICE.Leave
        Try
            txtPRICE.Text = CDbl(txtPRICE.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPRICE.SelectAll()
        End Try
    End Sub
    ''' <summary>
    ''' After confirmation, writes txtPRICE as the price of the item in lblDIDSTD in four tables.
    ''' Master and stock rows change unconditionally; service and withdrawal rows change only from
    ''' the picked date onward.
    ''' </summary>
    Private Sub cmdAdjustPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdjustPrice.Click
        If MessageBox.Show("คุณต้องการปรับราคาขายต่อหน่วยใช่หรือไม่? การปรับปรุงอาจมีผลต่อการบันทึกค่าใช้จ่ายที่บันทึกไปแล้ว กรุณาไปตรวจสอบหรือบันทึกข้อมลบริการอีกครั้ง", vProgram, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Dim dDATE As String
            ' Cutoff date is the picker's yyyyMMdd text with 543 taken from the year, so 25670315
            ' becomes 20240315. It is passed as a quoted literal to the DATE_SERV and DATE_OUT
            ' conditions.
            dDATE = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", " DRUGPRICE = '" & SqlText(txtPRICE.Text) & "'", " DIDSTD = '" & SqlText(lblDIDSTD.Text) & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_amount", " DRUG_PRICE = '" & SqlText(txtPRICE.Text) & "'", " DRUG_ID = '" & SqlText(lblDIDSTD.Text) & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " DRUGPRICE = '" & SqlText(txtPRICE.Text) & "'", " DIDSTD = '" & SqlText(lblDIDSTD.Text) & "' AND DATE_SERV >= '" & dDATE & "' ")
            ' Withdrawal lines are joined to their header rows on WITHDRAW_NO, so the date
            ' condition can use columns from both tables.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN d_withdraw_no b ON(a.WITHDRAW_NO = b.WITHDRAW_NO) ", " UNIT_PRICE = '" & SqlText(txtPRICE.Text) & "'", " DRUG_ID = '" & SqlText(lblDIDSTD.Text) & "' AND DATE_OUT >= '" & dDATE & "' ")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Escapes text through MySqlHelper.EscapeString for use inside the single-quoted literals
    ''' built in this class. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
End Class
