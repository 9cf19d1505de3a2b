' Prepares the patient service form and handles two user actions on it. On load it sets the ICD
' language flags and hides or disables controls that need a loaded patient or visit. It then lays
' out the columns of every list view and fills the lookup combo boxes from code tables through
' Lc_Business.SELECT_TABLE. Last, it applies defaults taken from shared variables such as
' vPROVIDER_ID and vCLINIC. TabControl1_Click switches the keyboard input language, moves focus
' and resets entry fields for each tab; the payment tab also rebuilds the charge summary through
' SumChargeItem. cmdSearchAppoint_Click opens an appointment picker, then reads shared variables
' (pPID, tmpPID, apAPTYPE) to load the patient and open a service. It clears pPID once it is done.
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Sockets
Imports System.Globalization

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    Private Sub frmServiceDoctor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' icdTHAI and icdTHAI2 are set as a complementary pair, so one is "1" and the other "0".
        ' Any vICD10TH value other than "1", including an empty string, takes the Else branch.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If

        If dDrugStore = "0" Then
        Else
        End If

        ' The indicator pictures and the drug allergy label start hidden; only PictureBox1 is
        ' shown at load.
        PicSdx.Visible = False
        picPdx.Visible = False
        picPx.Visible = False
        PictureBox1.Visible = True
        lblDrugAllergy.Visible = False
        ' Substring(0,4) & Substring(4,10) rejoins the first 14 characters of the server time
        ' text, which are parsed as yyyyMMddHHmmss and rewritten as dd/MM/yyyy. Text shorter than
        ' 14 characters throws here. Parsing and formatting both use the current culture, so the
        ' year is read and written in the same calendar.
        txtDATE_SERV.Text = DateTime.ParseExact(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ' Labels and buttons that act on a visit are blanked or disabled at load.
        lblINTYPE_NEW.Text = ""
        cmdPrintMoney.Enabled = False
        lblMAIN.Text = ""
        lblINSID.Text = ""
        editRefer.Visible = False
        editAccident.Visible = False
        DateTimePicker1.Visible = False
        cmdSave.Enabled = False
        PanelReferOut.Visible = False
        cmdService.Enabled = False
        cmdNewService.Enabled = False
        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdMedCer.Enabled = False
        cmdAppoint.Enabled = False
        cboLabResult.Visible = False

        txtCHIEFCOMP.Enabled = False
        ' The lookup lists (diagnosis, procedure, drug, lab and code lists) start hidden.
        ListView5.Visible = False
        ListView6.Visible = False
        ListView7.Visible = False
        ListView8.Visible = False
        ListView11.Visible = False
        ListView12.Visible = False
        ListView14.Visible = False
        ListView15.Visible = False
        ListView99.Visible = False

        Label44.Text = ""
        Label94.Text = ""
        Label99.Text = ""
        chkDelete.Enabled = False
        ' Only when dDrugStore is "1" is chkDelService disabled; otherwise it keeps its designer
        ' state.
        If dDrugStore = "1" Then
            chkDelService.Enabled = False
        End If
        Panel2.Visible = False
        cmdHxDrugOther.Enabled = False

        ' Visit history list. Zero-width columns stay invisible but still hold subitem values, so
        ' the order of Columns.Add calls fixes the subitem index of every value, including the
        ' hidden ROWID and DATE_SERV.
        With ListView1
            .Columns.Add("SEQ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 250, HorizontalAlignment.Left)
            .Columns.Add("การวินิจฉัย", 250, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 60, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 60, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 60, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 60, HorizontalAlignment.Center)
            .Columns.Add("ผลการรักษา", 100, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Diagnosis list: the DIAGTYPE, PROVIDER and CLINIC codes sit in hidden columns beside
        ' their visible descriptions.
        With ListView2
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("DIAGTYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทการวินิจฉัย", 140, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 500, HorizontalAlignment.Left)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Left)
            .Columns.Add("CLINIC", 0, HorizontalAlignment.Left)
            .Columns.Add("ผู้วินิจฉัย", 150, HorizontalAlignment.Left)
            .Columns.Add("คลินิก", 80, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Procedure list with quantity, service price, extra payment and cost. The provider code,
        ' category and dental flag are kept in zero-width columns.
        With ListView3
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Right)
            .Columns.Add("ผู้ให้บริการ", 120, HorizontalAlignment.Left)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("dental", 0, HorizontalAlignment.Center)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ' Drug order list. The first 20-pixel column has no header. Unit, price, cost, lot,
        ' withdrawal number, ROWID, dose code and payment amount are carried in hidden columns.
        With ListView4
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Right)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 0, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Right)
            .Columns.Add("ผู้ให้บริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมายวิธีใช้", 400, HorizontalAlignment.Left)
            .Columns.Add("LOT_NO", 0, HorizontalAlignment.Center)
            .Columns.Add("WITHDRAW_NO", 0, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DNAME", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่เบิก", 0, HorizontalAlignment.Center)
            .Columns.Add("DOSE_CODE", 0, HorizontalAlignment.Center)
            .Columns.Add("PAYPRICEAMOUNT", 0, HorizontalAlignment.Center)
        End With
        ListView4.View = View.Details
        ListView4.GridLines = True

        ' Lab order list. Its two result columns share a header and are both zero-width, as are
        ' the order, type, profile and follow-up fields.
        With ListView9
            .Columns.Add("รหัส", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 300, HorizontalAlignment.Left)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("ผลการตรวจ", 0, HorizontalAlignment.Right)
            .Columns.Add("ผลการตรวจ", 0, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 0, HorizontalAlignment.Right)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("LAB_ORDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("LAB_TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("PROFILE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABFU", 0, HorizontalAlignment.Center)
        End With
        ListView9.View = View.Details
        ListView9.GridLines = True

        ' Other-charges list with code, item, price and extra payment; cost and category are
        ' hidden.
        With ListView10
            .Columns.Add("รหัส", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 300, HorizontalAlignment.Left)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
        End With
        ListView10.View = View.Details
        ListView10.GridLines = True

        ' Single wide column listing chief complaint text.
        With ListView14
            .Columns.Add("อาการสำคัญ", 690, HorizontalAlignment.Center)
        End With
        ListView14.View = View.Details
        ListView14.GridLines = True

        ' Initial focus follows vPSEARCH: 1 goes to PID, 2 to HN, 3 to CID and 4 to name. Any
        ' other value leaves focus where the form puts it.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' ICD-10 lookup list. Sex and age limits are loaded into hidden columns.
        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            ' Both description columns are always added; vICD10TH only decides which one gets the
            ' 450-pixel width. The subitem order stays the same in either language.
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
            .Columns.Add("เพศ ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 0, HorizontalAlignment.Center)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        ' Second ICD-10 lookup with the same layout and the same language rule as ListView5.
        With ListView6
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
            .Columns.Add("เพศ ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 0, HorizontalAlignment.Center)
        End With
        ListView6.View = View.Details
        ListView6.GridLines = True

        With ListView7
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            ' The procedure lookup chooses its visible description column by vICD9TH rather than
            ' vICD10TH.
            If vICD9TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
        End With
        ListView7.View = View.Details
        ListView7.GridLines = True

        ' Drug search list. Package unit, default amount, price, cost, standard code, charge item
        ' and unit are hidden; the stock on hand and its unit are visible.
        With ListView8
            .Columns.Add("หมวด", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
            .Columns.Add("UNIT_PACKAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
        End With
        ListView8.View = View.Details
        ListView8.GridLines = True

        ' Lab search list with price, cost, unit, result type and follow-up flag in hidden
        ' columns.
        With ListView11
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 400, HorizontalAlignment.Left)
            .Columns.Add("LABPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("RESULT_TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABFU", 0, HorizontalAlignment.Center)
        End With
        ListView11.View = View.Details
        ListView11.GridLines = True

        With ListView12
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 400, HorizontalAlignment.Left)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
        End With
        ListView12.View = View.Details
        ListView12.GridLines = True

        ' Charge summary per category: code, name, hidden item list, quantity, charge, self-paid
        ' charge and cost.
        With ListView13
            .Columns.Add("รหัสหมวด", 60, HorizontalAlignment.Center)
            .Columns.Add("หมวดค่าบริการ", 300, HorizontalAlignment.Left)
            .Columns.Add("รายการค่าบริการ", 0, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 60, HorizontalAlignment.Center)
            .Columns.Add("ค่าบริการ", 120, HorizontalAlignment.Right)
            .Columns.Add("ค่าบริการจ่ายเอง", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้นทุน", 120, HorizontalAlignment.Right)
        End With
        ListView13.View = View.Details
        ListView13.GridLines = True

        ' Code lookup list whose raw code column is hidden; only the short code or abbreviation
        ' and its meaning show.
        With ListView15
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส/คำย่อ", 120, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 510, HorizontalAlignment.Left)
        End With
        ListView15.View = View.Details
        ListView15.GridLines = True

        With ListView99
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส/คำย่อ", 120, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 510, HorizontalAlignment.Left)
        End With
        ListView99.View = View.Details
        ListView99.GridLines = True


        ' Each SELECT_TABLE call takes a column list, a table or join, and a trailing clause.
        ' CONCAT builds display text in the form "code = description", while ValueMember keeps the
        ' raw code for SelectedValue. A combo is bound only when rows exist, so an empty table
        ' leaves it unbound.
        Dim ds, dsDocType As DataSet
        ds = Lc_Business.SELECT_TABLE("CONCAT(TRIM(TYPEIN_CODE),' = ',TYPEIN_DESC) AS TYPEIN_DESC,TYPEIN_CODE", "l_typein", "ORDER BY TYPEIN_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboTYPEIN
                .DataSource = ds.Tables(0)
                .DisplayMember = "TYPEIN_DESC"
                .ValueMember = "TYPEIN_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' Clinic text is "description(sub description)", with "-" in place of a null sub
        ' description.
        ds = Lc_Business.SELECT_TABLE("CONCAT(CLINIC_DESC,'(',IFNULL(CLINIC_SUB_DESC,'-'),')') AS CLINIC_DESC,CLINIC_CODE", "l_clinic_hosp", "ORDER BY CLINIC_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCILNIC
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLINIC_DESC"
                .ValueMember = "CLINIC_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' Only providers with STATUS '1' are listed. The LEFT JOIN keeps providers whose prefix
        ' code has no match, and IFNULL then leaves the prefix empty. The prefix is joined
        ' directly to NAME with no space.
        ds = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' The same provider query is run again into a separate DataSet. Two combos bound to one
        ' DataTable under the form's BindingContext would move their selection together, so this
        ' keeps cboPROVIDER2 independent of cboPROVIDER.
        dsDocType = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsDocType.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER2
                .DataSource = dsDocType.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' Only active diagnosis types are offered, ordered by code.
        ds = Lc_Business.SELECT_TABLE("CONCAT(TRIM(DIAGTYPE_CODE),' = ',DIAGTYPE_DESC) AS DIAGTYPE_DESC,DIAGTYPE_CODE", "l_diagtype", " WHERE STATUS = '1' ORDER BY DIAGTYPE_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboDIAGTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "DIAGTYPE_DESC"
                .ValueMember = "DIAGTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' No ORDER BY is given, so index 0 is whichever row the database returns first; the
        ' default is set by value further down.
        ds = Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", "l_instype_new", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboINSTYPE_NEW
                .DataSource = ds.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        ds = Lc_Business.SELECT_TABLE("CONCAT(TYPEOUT_CODE,' = ',TYPEOUT_DESC) AS TYPEOUT_DESC,TYPEOUT_CODE", "l_typeout", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboTYPEOUT
                .DataSource = ds.Tables(0)
                .DisplayMember = "TYPEOUT_DESC"
                .ValueMember = "TYPEOUT_CODE"
                .SelectedIndex = 0
            End With
        End If

        ds = Lc_Business.SELECT_TABLE("CONCAT(CAUSEOUT_CODE,' = ',CAUSEOUT_DESC) AS CAUSEOUT_DESC,CAUSEOUT_CODE", "l_causeout", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCAUSEOUT
                .DataSource = ds.Tables(0)
                .DisplayMember = "CAUSEOUT_DESC"
                .ValueMember = "CAUSEOUT_CODE"
                .SelectedIndex = 0
            End With
        End If


        ' The default provider is applied to both combos and both text boxes only when
        ' vPROVIDER_ID is non-empty.
        If vPROVIDER_ID <> "" Then
            cboPROVIDER.SelectedValue = vPROVIDER_ID
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER2.SelectedValue = vPROVIDER_ID
            txtPROVIDER2.Text = vPROVIDER_ID
        End If


        ' The clinic default is applied whether or not vCLINIC is empty.
        txtCLINIC.Text = vCLINIC
        cboCILNIC.SelectedValue = vCLINIC

        ' The insurance default is written to the text box first, and the combo is then selected
        ' from that text.
        txtINSTYPE_NEW.Text = "9100"
        cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text


        ' Only the text box gets the discharge type default; cboTYPEOUT keeps index 0 from its
        ' binding.
        txtTYPEOUT.Text = "1"

    End Sub

    ''' <summary>
    ''' This handles Click, not SelectedIndexChanged, so the resets below run when the tab strip is
    ''' clicked. Each tab's branch sets the input language for the kind of text typed there and
    ''' moves focus to that tab's first field.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedIndex = 0 Then
            ' The chief complaint tab switches to a Thai keyboard layout; the code tabs switch to
            ' US English.
            Dim culture As New Globalization.CultureInfo("TH-TH")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(culture)
            txtCHIEFCOMP.Select()
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim culture As New Globalization.CultureInfo("EN-US")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(culture)
            txtPDx.Select()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim culture As New Globalization.CultureInfo("EN-US")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(culture)
            txtPROCEDCODE.Select()
            ' Each visit to the procedure tab resets the price to 0.00 and both provider fields to
            ' vPROVIDER_ID. Any provider picked earlier is replaced.
            txtSERVICEPRICE.Text = "0.00"
            txtPROVIDER2.Text = vPROVIDER_ID
            cboPROVIDER2.SelectedValue = vPROVIDER_ID
        ElseIf TabControl1.SelectedIndex = 3 Then
            Dim culture As New Globalization.CultureInfo("EN-US")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(culture)
            txtDNAME.Select()
            ' Each visit to the drug tab resets the amount and the shown price to zero.
            txtDrugAMOUNT.Text = "0"
            lblDrugPrice.Text = "0.00"

        ElseIf TabControl1.SelectedIndex = 4 Then
            ' Tabs 4 to 6 do not change the input language, so the previous layout stays active.
            txtLABCODE.Select()
            txtLABRESULT.Text = "0.00"
        ElseIf TabControl1.SelectedIndex = 5 Then
            txtOther.Select()
        ElseIf TabControl1.SelectedIndex = 6 Then
            ' On the payment tab the bill book and number are cleared, and ListView13 is emptied
            ' before SumChargeItem runs so the list holds only the rows added this time. The
            ' actual payment is reset to 0.00 only when there is no visit sequence; with a visit,
            ' the entered amount is kept.
            sBILL_BOOK = ""
            sBILL_NO = ""
            txtACTUALPAY.Select()
            If sSEQ = "" Then
                ListView13.Items.Clear()
                txtACTUALPAY.Text = "0.00"
                Call SumChargeItem()
            Else
                ListView13.Items.Clear()
                Call SumChargeItem()
            End If
        End If
    End Sub
    Private Sub cmdSearchAppoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchAppoint.Click
        ' ShowDialog blocks until the picker closes, and its DialogResult is ignored. What follows
        ' depends only on pPID being non-empty afterwards.
        Dim frmx As New frmAppointShow
        frmx.ShowDialog()
        Dim ds As DataSet
        If pPID <> "" Then
            ' The filter uses tmpPID with backslashes and single quotes doubled, so the value
            ' stays inside the MySQL string literal. Person rows with STATUS_AF '8' are excluded.
            ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & Replace(Replace(tmpPID, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'")
            ' Only an exact single match continues. Its CID goes to tmpCID before SearchData runs,
            ' and cmdService_Click is then called directly with cmdService as sender, as a button
            ' click would. The chief complaint and admission type "2" are set after that call, so
            ' they replace whatever it put in those fields.
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString()
                Call SearchData()
                cmdService_Click(cmdService, New System.EventArgs())
                txtCHIEFCOMP.Text = Lc_Business.SELECT_NAME_APTYPE(apAPTYPE)
                txtTYPEIN.Text = "2"
                cboTYPEIN.SelectedValue = "2"
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' Clearing pPID means a later call whose dialog sets nothing will skip the lookup instead
        ' of loading the same patient again.
        pPID = ""
    End Sub


End Class
