' Prepares a dental-record entry form and fills it for one patient visit. On load it binds lookup
' lists to the combo boxes, sets up the history grid, and lists the patient's earlier dental rows
' through Showdata. It then reads a single m_dental row, chosen by pPID plus sSEQ or else by
' pROWID, and copies its columns into the text boxes. Shared variables carry the chosen keys in
' (sSEQ, pPID, pROWID, sPROVIDER, sDATE_SERV) and record the outcome (tmpRowID, tmpPID, tmpUPDATE)
' for the form's other handlers. Lookups must be bound before the row is read, because several
' fields also set a combo's SelectedValue.
Imports MySql.Data.MySqlClient

Partial Public Class frmDental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. The order of the steps matters: combos, then the grid, then
    ''' the history, then the single record.
    ''' </summary>
    Private Sub frmDental_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Adds sName in brackets to the window title, so the caption shows whose data is open.
        Me.Text = Me.Text & " (" & sName & ")"
        cmdPrintReport2.Enabled = False
        lblErrorCode.Text = ""

        Dim dsTmp, dsTmp2, ds1, ds2, ds3, ds4, ds5 As DataSet
        ' Save starts disabled when a sequence key is given. The record lookup below turns it on
        ' again in both of its branches.
        If Not (sSEQ = "") Then
            cmdSave.Enabled = False
        End If

        ' Each lookup query keeps only rows with STATUS '1' and shows them as "code :
        ' description". If no row comes back, the combo is left unbound with no selection.
        dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE("DENTTYPE_CODE,CONCAT(DENTTYPE_CODE,' : ',DENTTYPE_DESC) AS DENTTYPE_DESC", "l_denttype ", " WHERE STATUS = '1' ORDER BY DENTTYPE_CODE")
        If (dsTmp.Tables(0).Rows.Count > 0) Then
            With cboDENTTYPE
                .DataSource = dsTmp.Tables(0)
                .DisplayMember = "DENTTYPE_DESC"
                .ValueMember = "DENTTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' dsTmp and ds1 to ds5 run the same gum query six times, giving each of the six gum combos
        ' its own DataTable. In WinForms, combos bound to one shared table share a currency
        ' position, so choosing a value in one would move the others.
        dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE("GUm_CODE,CONCAT(GUm_CODE,' : ',GUm_DESC) AS GUm_DESC", "l_gum ", " WHERE STATUS = '1' ORDER BY GUm_CODE")
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("GUm_CODE,CONCAT(GUm_CODE,' : ',GUm_DESC) AS GUm_DESC", "l_gum ", " WHERE STATUS = '1' ORDER BY GUm_CODE")
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("GUm_CODE,CONCAT(GUm_CODE,' : ',GUm_DESC) AS GUm_DESC", "l_gum ", " WHERE STATUS = '1' ORDER BY GUm_CODE")
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("GUm_CODE,CONCAT(GUm_CODE,' : ',GUm_DESC) AS GUm_DESC", "l_gum ", " WHERE STATUS = '1' ORDER BY GUm_CODE")
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("GUm_CODE,CONCAT(GUm_CODE,' : ',GUm_DESC) AS GUm_DESC", "l_gum ", " WHERE STATUS = '1' ORDER BY GUm_CODE")
        ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("GUm_CODE,CONCAT(GUm_CODE,' : ',GUm_DESC) AS GUm_DESC", "l_gum ", " WHERE STATUS = '1' ORDER BY GUm_CODE")

        If (dsTmp.Tables(0).Rows.Count > 0) Then
            With cboGUM1
                .DataSource = dsTmp.Tables(0)
                .DisplayMember = "GUm_DESC"
                .ValueMember = "GUm_CODE"
                .SelectedIndex = 0
            End With
        End If

        If (ds1.Tables(0).Rows.Count > 0) Then
            With cboGUM2
                .DataSource = ds1.Tables(0)
                .DisplayMember = "GUm_DESC"
                .ValueMember = "GUm_CODE"
                .SelectedIndex = 0
            End With
        End If

        If (ds2.Tables(0).Rows.Count > 0) Then
            With cboGUM3
                .DataSource = ds2.Tables(0)
                .DisplayMember = "GUm_DESC"
                .ValueMember = "GUm_CODE"
                .SelectedIndex = 0
            End With
        End If

        If (ds3.Tables(0).Rows.Count > 0) Then
            With cboGUM4
                .DataSource = ds3.Tables(0)
                .DisplayMember = "GUm_DESC"
                .ValueMember = "GUm_CODE"
                .SelectedIndex = 0
            End With
        End If

        If (ds4.Tables(0).Rows.Count > 0) Then
            With cboGUM5
                .DataSource = ds4.Tables(0)
                .DisplayMember = "GUm_DESC"
                .ValueMember = "GUm_CODE"
                .SelectedIndex = 0
            End With
        End If

        If (ds5.Tables(0).Rows.Count > 0) Then
            With cboGUM6
                .DataSource = ds5.Tables(0)
                .DisplayMember = "GUm_DESC"
                .ValueMember = "GUm_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' Code '0' is left out of the school-type list, so it can never be picked here.
        dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE("SCHOOLTYPE_CODE,CONCAT(SCHOOLTYPE_CODE,' : ',SCHOOLTYPE_DESC) AS SCHOOLTYPE_DESC", "l_schooltype ", " WHERE STATUS = '1' AND SCHOOLTYPE_CODE <> '0' ORDER BY SCHOOLTYPE_CODE")
        If (dsTmp.Tables(0).Rows.Count > 0) Then
            With cboSCHOOLTYPE
                .DataSource = dsTmp.Tables(0)
                .DisplayMember = "SCHOOLTYPE_DESC"
                .ValueMember = "SCHOOLTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' With no provider passed in, vPROVIDER_ID is written into sPROVIDER. The default
        ' therefore stays in the shared variable after this handler ends.
        If (sPROVIDER = "") Then
            sPROVIDER = vPROVIDER_ID
        End If

        ' The LEFT JOIN with IFNULL keeps providers who have no matching prename. Their label
        ' starts straight with the name instead of being dropped or turning null.
        dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If (dsTmp.Tables(0).Rows.Count > 0) Then
            With cboPROVIDER
                .DataSource = dsTmp.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' The provider is selected by value rather than by index, so the combo lands on
                ' sPROVIDER when that code is in the list.
                .SelectedValue = sPROVIDER
            End With
        End If
        Me.txtPROVIDER.Text = sPROVIDER

        ' ROWID and DATE_SERV get width 0, so they are held on each row without being seen. The
        ' visible headings follow in the order the history grid shows them.
        With Me.ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 80, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่มี", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่ผุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่อุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่ถอน/หลุด", 80, HorizontalAlignment.Center)

            .Columns.Add("ฟันน้ำนมที่มี", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ผุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่อุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ถอน/หลุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟลูออไรด์", 80, HorizontalAlignment.Center)
            .Columns.Add("ขูดหินน้ำลาย", 80, HorizontalAlignment.Center)
            .Columns.Add("เคลือบหลุมร่องฟัน", 120, HorizontalAlignment.Center)

            .Columns.Add("ฟันแท้ที่ต้องอุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ต้องอุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่ต้องถอน", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ต้องถอน", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันเทียม", 80, HorizontalAlignment.Center)
            .Columns.Add("คู่สบฟันแท้-ฟันแท้", 120, HorizontalAlignment.Center)
            .Columns.Add("คู่สบฟันแท้-ฟันเทียม", 120, HorizontalAlignment.Center)
            .Columns.Add("คู่สบฟันเทียม-ฟันเทียม", 120, HorizontalAlignment.Center)
            .Columns.Add("สภาวะปริทันต์", 120, HorizontalAlignment.Center)

            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The history list is filled before the single record is read, so the grid is already
        ' current whichever branch follows.
        Call Me.Showdata()
        If Not (sSEQ = "") Then
            ' Keys are escaped with MySqlHelper.EscapeString and placed inside quotes in the WHERE
            ' text. The sequence lookup skips rows whose STATUS_AF is '8'. The ROWID lookup below
            ' has no such filter.
            dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_dental", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND SEQ = '" & MySqlHelper.EscapeString(sSEQ) & "' AND STATUS_AF <> '8' ")
        Else
            If Not (pROWID = "") Then
                dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_dental", " WHERE ROWID = '" & MySqlHelper.EscapeString(pROWID) & "'")
            Else
                ' With neither key given, nothing is loaded and Save stays off. dsTmp still holds
                ' the provider query, so the guard below must skip it.
                cmdSave.Enabled = False
            End If
        End If

        ' This guard keeps the code from reading fields out of the provider lookup still held in
        ' dsTmp when no record query ran.
        If Not (sSEQ = "") Or Not (pROWID = "") Then
            If (dsTmp.Tables(0).Rows.Count > 0) Then

                cmdSave.Enabled = True

                ' DATE_SERV is read as yyyyMMdd text. VB's + turns the first four characters into
                ' a number and adds 543, then & rejoins the month and day. A stored year of 2000
                ' becomes 2543. The result is parsed with the current culture and shown as
                ' dd/MM/yyyy.
                txtDATE_SERV.Text = DateTime.ParseExact((dsTmp.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543) & dsTmp.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' The row's ROWID and PID are kept in shared variables so the form can find the
                ' same row again after loading.
                tmpRowID = dsTmp.Tables(0).Rows(0).Item("ROWID")
                tmpPID = dsTmp.Tables(0).Rows(0).Item("PID")

                ' Every column is copied only when it is not DBNull, so a null field leaves the
                ' text box as it was. Coded fields also set their combo's SelectedValue from the
                ' text just copied.
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("DENTTYPE")) Then
                    txtDENTTYPE.Text = dsTmp.Tables(0).Rows(0).Item("DENTTYPE")
                    cboDENTTYPE.SelectedValue = txtDENTTYPE.Text
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PTEETH")) Then
                    txtPTEETH.Text = dsTmp.Tables(0).Rows(0).Item("PTEETH")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PCARIES")) Then
                    txtPCARIES.Text = dsTmp.Tables(0).Rows(0).Item("PCARIES")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PFILLING")) Then
                    txtPFILLING.Text = dsTmp.Tables(0).Rows(0).Item("PFILLING")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PEXTRACT")) Then
                    txtPEXTRACT.Text = dsTmp.Tables(0).Rows(0).Item("PEXTRACT")
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("DTEETH")) Then
                    txtDTEETH.Text = dsTmp.Tables(0).Rows(0).Item("DTEETH")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("DCARIES")) Then
                    txtDCARIES.Text = dsTmp.Tables(0).Rows(0).Item("DCARIES")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("DFILLING")) Then
                    txtDFILLING.Text = dsTmp.Tables(0).Rows(0).Item("DFILLING")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("DEXTRACT")) Then
                    txtDEXTRACT.Text = dsTmp.Tables(0).Rows(0).Item("DEXTRACT")
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_FLUORIDE")) Then
                    txtNEED_FLUORIDE.Text = dsTmp.Tables(0).Rows(0).Item("NEED_FLUORIDE")
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_SCALING")) Then
                    txtNEED_SCALING.Text = dsTmp.Tables(0).Rows(0).Item("NEED_SCALING")
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_SEALANT")) Then
                    txtNEED_SEALANT.Text = dsTmp.Tables(0).Rows(0).Item("NEED_SEALANT")
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_PFILLING")) Then
                    txtNEED_PFILLING.Text = dsTmp.Tables(0).Rows(0).Item("NEED_PFILLING")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_DFILLING")) Then
                    txtNEED_DFILLING.Text = dsTmp.Tables(0).Rows(0).Item("NEED_DFILLING")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_PEXTRACT")) Then
                    txtNEED_PEXTRACT.Text = dsTmp.Tables(0).Rows(0).Item("NEED_PEXTRACT")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_DEXTRACT")) Then
                    txtNEED_DEXTRACT.Text = dsTmp.Tables(0).Rows(0).Item("NEED_DEXTRACT")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NEED_DFILLING")) Then
                    txtNEED_DFILLING.Text = dsTmp.Tables(0).Rows(0).Item("NEED_DFILLING")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("NPROSTHESIS")) Then
                    txtNPROSTHESIS.Text = dsTmp.Tables(0).Rows(0).Item("NPROSTHESIS")
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PERMANENT_PERMA")) Then
                    txtPERMANENT_PERMA.Text = dsTmp.Tables(0).Rows(0).Item("PERMANENT_PERMA")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PERMANENT_PROST")) Then
                    txtPERMANENT_PROST.Text = dsTmp.Tables(0).Rows(0).Item("PERMANENT_PROST")
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PROSTHESIS_PROST")) Then
                    txtPROSTHESIS_PROST.Text = dsTmp.Tables(0).Rows(0).Item("PROSTHESIS_PROST")
                End If

                ' GUM holds six single-character codes, one per gum box, split by position. For
                ' example "123450" fills boxes 1 to 6 with 1,2,3,4,5,0. Any other length leaves
                ' all six boxes unchanged.
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("GUM")) Then
                    If (dsTmp.Tables(0).Rows(0).Item("GUM").ToString.Length = 6) Then
                        txtGUM1.Text = dsTmp.Tables(0).Rows(0).Item("GUM").ToString.Substring(0, 1)
                        txtGUM2.Text = dsTmp.Tables(0).Rows(0).Item("GUM").ToString.Substring(1, 1)
                        txtGUM3.Text = dsTmp.Tables(0).Rows(0).Item("GUM").ToString.Substring(2, 1)
                        txtGUM4.Text = dsTmp.Tables(0).Rows(0).Item("GUM").ToString.Substring(3, 1)
                        txtGUM5.Text = dsTmp.Tables(0).Rows(0).Item("GUM").ToString.Substring(4, 1)
                        txtGUM6.Text = dsTmp.Tables(0).Rows(0).Item("GUM").ToString.Substring(5, 1)
                    End If
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("SCHOOLTYPE")) Then
                    txtSCHOOLTYPE.Text = dsTmp.Tables(0).Rows(0).Item("SCHOOLTYPE")
                    cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
                End If
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("CLASS")) Then
                    txtCLASS.Text = dsTmp.Tables(0).Rows(0).Item("CLASS")
                    cboCLASS.SelectedValue = txtCLASS.Text
                End If

                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("PROVIDER")) Then
                    txtPROVIDER.Text = dsTmp.Tables(0).Rows(0).Item("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                End If

                ' A stored CODE_ID is shown in lblErrorCode and passed to LoadValidateResult. When
                ' it is null, the label keeps the empty text set at load.
                If Not IsDBNull(dsTmp.Tables(0).Rows(0).Item("CODE_ID")) Then
                    lblErrorCode.Text = dsTmp.Tables(0).Rows(0).Item("CODE_ID")
                    Call LoadValidateResult(lblErrorCode.Text)
                End If

                ' CheckData runs only after every field is filled, so it sees the loaded values.
                Call CheckData()

                ' tmpUPDATE True marks that an existing row was loaded. False, set in the branch
                ' below, marks that no matching row was found.
                tmpUPDATE = True
            Else
                ' No matching row, so the visit date comes from sDATE_SERV and Save is enabled for
                ' entering a new record.
                txtDATE_SERV.Text = sDATE_SERV
                tmpUPDATE = False

                cmdSave.Enabled = True

                Call CheckData()
            End If
        End If
        ' Puts the cursor in the dental type box, the first field to fill in.
        txtDENTTYPE.Select()
    End Sub

    ''' <summary>
    ''' Lists every row of the patient's dental history, newest DATE_SERV first, leaving out rows
    ''' whose STATUS_AF is '8'. DisplayData fills the grid, and the second print button is enabled
    ''' only when there is at least one row. With no rows, the grid is cleared and printing stays
    ''' off.
    ''' </summary>
    Private Sub Showdata()
        Dim dsResult As DataSet
        dsResult = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_dental ", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If (dsResult.Tables(0).Rows.Count > 0) Then
            Call DisplayData(dsResult)
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport2.Enabled = False
        End If
    End Sub

End Class
