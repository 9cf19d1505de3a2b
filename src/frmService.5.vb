' Sets up the patient-service form when it loads, then watches a Thai national ID card reader. The
' Load handler hides or disables most controls and stamps the service date from the database
' clock. It then lays out the list view columns and binds the lookup combo boxes to lookup tables.
' Last, it copies the session defaults for provider, clinic, insurance type and discharge type
' into their text boxes and combos, and calls CheckError. Load reads globals such as vICD10TH,
' vICD9TH, dDrugStore, vPSEARCH, vPROVIDER_ID and vCLINIC, so their values at that moment fix the
' layout and defaults. The timer handler reads the inserted card and, when its ID number differs
' from txtCID, runs cmdResult_Click.
Imports System.Data.OleDb

Imports System.Globalization
Imports DPUruNet
Imports System.Drawing.Imaging
Imports ThaiIDCard
Imports GemCard
Imports com.idcard.data
Imports com.idcard.card
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the form into a blank starting state before any patient is shown. One ordering rule
    ''' matters: the combo boxes must be bound before the SelectedValue defaults near the end are
    ''' set, because SelectedValue is matched against the bound table's ValueMember column.
    ''' </summary>
    Private Sub frmService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Panel4.Visible = False

        ' Three DataSet variables let each provider combo bind to its own DataTable. ds is reused
        ' for every other lookup, and each combo keeps a reference to the table it was bound to.
        Dim respTB As DataSet
        Dim ds As DataSet
        Dim ds22 As DataSet

        ' icdTHAI and icdTHAI2 always end up as opposites. vICD10TH = "1" gives "1" and "0"; any
        ' other value gives "0" and "1".
        If vICD10TH = "1" Then
            icdTHAI = "1"

            icdTHAI2 = "0"
        Else
            icdTHAI = "0"

            icdTHAI2 = "1"
        End If


        ' These action buttons all start disabled, and none of them is re-enabled anywhere in this
        ' handler.
        cmdRight.Enabled = False
        cmdDental2.Enabled = False
        PicSdx.Visible = False
        picPdx.Visible = False
        picPx.Visible = False
        PictureBox1.Visible = True
        ' Substring(0,4) plus Substring(4,10) covers positions 0 to 13, so the first 14 characters
        ' of the database time stamp are parsed as yyyyMMddHHmmss. Only the day, month and year
        ' are then shown, as dd/MM/yyyy. A string shorter than 14 characters throws
        ' ArgumentOutOfRangeException and non-digit content throws FormatException; neither is
        ' caught here. Parsing and formatting both use CurrentCulture, so the year digits are read
        ' and written in that culture's calendar.
        txtDATE_SERV.Text = Date.ParseExact(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) + Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        lblINTYPE_NEW.Text = ""
        lblINTYPE_OLD.Text = ""
        lblMAIN.Text = ""
        lblSUB.Text = ""
        lblINSID.Text = ""
        lblEXPIREDATE.Text = ""
        editRefer.Visible = False
        editAccident.Visible = False
        cmdSave.Enabled = False
        PanelReferOut.Visible = False
        cmdService.Enabled = False
        cmdNewService.Enabled = False
        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdMedCer.Enabled = False
        cmdAppoint.Enabled = False
        cmdEPI.Enabled = False
        cmdFP.Enabled = False
        cmdAnc.Enabled = False
        cmdPostnatal.Enabled = False
        cmdNutrition.Enabled = False
        cmdSurveillance.Enabled = False
        cmdNCDSCREEN.Enabled = False
        cmdChronicFU.Enabled = False
        cmdDental.Enabled = False
        cmdComServ.Enabled = False
        cmdSpecialPP.Enabled = False
        cmdChecklist.Enabled = False
        cboLabResult.Visible = False
        cmdObserv.Enabled = False
        cmdRehab.Enabled = False

        Panel2.Visible = False
        Label94.Text = ""
        Panel3.Visible = False
        cmdThaiRefer.Visible = False

        txtCHIEFCOMP.Enabled = False
        Label88.Text = ""
        Label97.Text = ""
        Label99.Text = ""

        cmdChronic.Visible = False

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
        chkDelete.Enabled = False
        lblAddress.Text = ""
        cmdLableLab.Enabled = False

        ' Only the exact value "1" disables chkDelService. The ListView8 layout below tests for
        ' "0" instead, so any other value leaves the check box enabled but still gets the second
        ' ListView8 layout.
        If dDrugStore = "1" Then
            chkDelService.Enabled = False
        End If

        lblDeath.Visible = False
        picSmoke.Visible = False
        picAlcohol.Visible = False


        ' ListView subitems are addressed by position, so this column order is the index map for
        ' ListView1 rows: inserting or moving a column shifts every later index. Zero-width
        ' columns such as ROWID and DATE_SERV hold values in the row without showing them.
        With ListView1
            .Columns.Add("SEQ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 250, HorizontalAlignment.Left)
            .Columns.Add("การวินิจฉัย", 250, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 60, HorizontalAlignment.Center)
            .Columns.Add("ชีพจร", 60, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 60, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 60, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 60, HorizontalAlignment.Center)
            .Columns.Add("ผลการรักษา", 100, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("ผู้บันทึกข้อมูล", 150, HorizontalAlignment.Center)

        End With
        ' Column headers only appear in View.Details; in the other views the columns added above
        ' are not displayed.
        With ListView1
            .View = View.Details
            .GridLines = True
        End With
        With ListView2

            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            ' DIAGTYPE, PROVIDER and CLINIC are zero-width, so a row carries these codes out of
            ' sight next to the visible text columns at indices 2, 6 and 7.
            .Columns.Add("DIAGTYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทการวินิจฉัย", 140, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Left)
            .Columns.Add("CLINIC", 0, HorizontalAlignment.Left)
            .Columns.Add("ผู้วินิจฉัย", 150, HorizontalAlignment.Left)
            .Columns.Add("คลินิก", 80, HorizontalAlignment.Left)

        End With
        With ListView2
            .View = View.Details
            .GridLines = True
        End With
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
        With ListView3
            .View = View.Details
            .GridLines = True
        End With
        ' ListView4 rows have 22 subitem positions, 0 to 21. Past the usage text at 14, only
        ' LOT_NO at 15 is visible; hidden values such as ROWID at 17 and PAYPRICEAMOUNT at 21 ride
        ' along unseen.
        With ListView4
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Right)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Right)
            .Columns.Add("ผู้ให้บริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัสวิธีใช้", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้", 400, HorizontalAlignment.Left)
            .Columns.Add("LOT_NO", 100, HorizontalAlignment.Center)
            .Columns.Add("WITHDRAW_NO", 0, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DNAME", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่เบิก", 0, HorizontalAlignment.Center)
            .Columns.Add("DOSE_CODE", 0, HorizontalAlignment.Center)
            .Columns.Add("PAYPRICEAMOUNT", 0, HorizontalAlignment.Center)
        End With
        With ListView4
            .View = View.Details
            .GridLines = True
        End With
        With ListView9
            .Columns.Add("รหัส", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 300, HorizontalAlignment.Left)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("ผลการตรวจ", 0, HorizontalAlignment.Right)
            ' Both columns carry the same header text and have no key, so they can only be told
            ' apart by position, 5 and 6.
            .Columns.Add("ผลการตรวจ", 0, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 0, HorizontalAlignment.Right)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("LAB_ORDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("LAB_TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("PROFILE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABFU", 0, HorizontalAlignment.Center)
        End With
        With ListView9
            .View = View.Details
            .GridLines = True
        End With
        With ListView10
            .Columns.Add("รหัส", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 300, HorizontalAlignment.Left)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
        End With
        With ListView10
            .View = View.Details
            .GridLines = True
        End With


        With ListView14
            .Columns.Add("อาการสำคัญ", 690, HorizontalAlignment.Center)

        End With
        With ListView14
            .View = View.Details
            .GridLines = True
        End With

        ' Focus goes to the search box chosen by vPSEARCH: "1" to txtPID, "2" to txtHN, "3" to
        ' txtCID, "4" to txtName. Any other value moves focus to none of them.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        ' ListView5 and ListView6 always get both description columns, one 450 wide and one 0
        ' wide, so indices 2 and 3 keep their meaning whichever description is visible; only the
        ' widths swap. With vICD10TH = "1", index 2 is shown; otherwise index 3 is. Rows have
        ' eight positions, with AGEDMIN at 7.
        With ListView5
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

        With ListView5
            .View = View.Details
            .GridLines = True
        End With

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
        With ListView6
            .View = View.Details
            .GridLines = True
        End With
        With ListView7

            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)

            ' ListView7 follows vICD9TH rather than vICD10TH. Its columns stop after the two
            ' descriptions, so its rows have four positions, not eight.
            If vICD9TH = "1" Then

                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)

            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)

            End If


        End With
        With ListView7
            .View = View.Details
            .GridLines = True
        End With

        ' The ListView8 layout depends on dDrugStore, and the indices differ between the two
        ' layouts. With "0", UNIT_PACKAGE sits at 2, so AMOUNT_DEFAULT is 3, DRUGPRICE 4 and
        ' CHARGEITEM 7. With any other value there is no UNIT_PACKAGE, so AMOUNT_DEFAULT is 2,
        ' DRUGPRICE 3 and CHARGEITEM 6. UNIT is index 8 in both layouts.
        If dDrugStore = "0" Then
            With ListView8

                .Columns.Add("หมวด", 80, HorizontalAlignment.Center)
                .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
                .Columns.Add("UNIT_PACKAGE", 0, HorizontalAlignment.Center)
                .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
                .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
                .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
                .Columns.Add("UNIT", 0, HorizontalAlignment.Center)

            End With
            With ListView8
                .View = View.Details
                .GridLines = True
            End With
        Else


            With ListView8

                .Columns.Add("หมวด", 80, HorizontalAlignment.Center)
                .Columns.Add("รายการยา/เวชภัณฑ์", 300, HorizontalAlignment.Left)
                .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
                .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
                .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
                .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
                ' The visible columns คงเหลือ (index 7) and หน่วย (index 9) exist only in this
                ' layout. The item column here is 300 wide instead of 400.
                .Columns.Add("คงเหลือ", 90, HorizontalAlignment.Right)
                .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
                .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)

            End With
            With ListView8
                .View = View.Details
                .GridLines = True
            End With
        End If

        With ListView11
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 400, HorizontalAlignment.Left)
            .Columns.Add("LABPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("RESULT_TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("LABFU", 0, HorizontalAlignment.Center)
        End With
        With ListView11
            .View = View.Details
            .GridLines = True
        End With

        With ListView12
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 400, HorizontalAlignment.Left)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
        End With
        With ListView12
            .View = View.Details
            .GridLines = True
        End With

        With ListView13
            .Columns.Add("รหัสหมวด", 60, HorizontalAlignment.Center)
            .Columns.Add("หมวดค่าบริการ", 300, HorizontalAlignment.Left)
            .Columns.Add("รายการค่าบริการ", 0, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 60, HorizontalAlignment.Center)
            .Columns.Add("ค่าบริการ", 120, HorizontalAlignment.Right)
            .Columns.Add("ค่าบริการจ่ายเอง", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้นทุน", 120, HorizontalAlignment.Right)
        End With
        With ListView13
            .View = View.Details
            .GridLines = True
        End With

        ' ListView15 and ListView99 get identical columns: a hidden code at 0 beside a visible
        ' code at 1 and a description at 2. A row built for one therefore fits the other.
        With ListView15
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส/คำย่อ", 120, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 510, HorizontalAlignment.Left)
        End With
        With ListView15
            .View = View.Details
            .GridLines = True
        End With

        With ListView99

            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส/คำย่อ", 120, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 510, HorizontalAlignment.Left)

        End With
        With ListView99
            .View = View.Details
            .GridLines = True
        End With

        ' SELECT_TABLE takes a column list, a FROM expression and a trailing clause. Each combo is
        ' bound only when the first result table has rows, so an empty lookup table leaves that
        ' combo unbound with no selection. The display text reads "code = description", while
        ' ValueMember keeps the bare code.
        ds = Lc_Business.SELECT_TABLE("CONCAT(TRIM(TYPEIN_CODE),' = ',TYPEIN_DESC) AS TYPEIN_DESC,TYPEIN_CODE", "l_typein", "ORDER BY TYPEIN_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboTYPEIN
                .DataSource = ds.Tables(0)
                .DisplayMember = "TYPEIN_DESC"
                .ValueMember = "TYPEIN_CODE"
                ' SelectedIndex 0 picks the first row in ORDER BY order. On an empty list this
                ' assignment would throw, which is why it sits inside the row-count test.
                .SelectedIndex = 0
            End With
        End If
        ' IFNULL turns a missing sub-description into '-', because MySQL CONCAT returns NULL when
        ' any argument is NULL.
        ds = Lc_Business.SELECT_TABLE("CONCAT(CLINIC_DESC,'(',IFNULL(CLINIC_SUB_DESC,'-'),')') AS CLINIC_DESC,CLINIC_CODE", "l_clinic_hosp", "ORDER BY CLINIC_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCILNIC
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLINIC_DESC"
                .ValueMember = "CLINIC_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' The LEFT JOIN keeps providers that have no matching prename row, and IFNULL makes the
        ' missing prename an empty string so the display text still builds. Only STATUS '1'
        ' providers are listed, ordered by NAME.
        ds = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' This repeats the cboPROVIDER query into ds22 so cboPROVIDER2 gets a separate DataTable.
        ' Combos bound to one DataTable on the same form share a position through the form's
        ' BindingContext, so a choice in one would move the other.
        ds22 = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds22.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER2
                .DataSource = ds22.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ds = Lc_Business.SELECT_TABLE("CONCAT(TRIM(DIAGTYPE_CODE),' = ',DIAGTYPE_DESC) AS DIAGTYPE_DESC,DIAGTYPE_CODE", "l_diagtype", " WHERE STATUS = '1' ORDER BY DIAGTYPE_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboDIAGTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "DIAGTYPE_DESC"
                .ValueMember = "DIAGTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' This lookup, and the two after it, pass no trailing clause, so row order is whatever the
        ' database returns and index 0 is simply the first of those rows.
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

        'Lab
        respTB = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' A third, separate copy of the provider list for cboProviderLab, for the same
        ' shared-position reason as cboPROVIDER2.
        If respTB.Tables(0).Rows.Count > 0 Then
            With cboProviderLab
                .DataSource = respTB.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' When a session provider ID is set, all three provider combos and their text boxes take
        ' it as the default. Otherwise each combo keeps the first row selected above.
        If vPROVIDER_ID <> "" Then
            cboPROVIDER.SelectedValue = vPROVIDER_ID
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER2.SelectedValue = vPROVIDER_ID
            txtPROVIDER2.Text = vPROVIDER_ID

            txtProviderLab.Text = vPROVIDER_ID
            cboProviderLab.SelectedValue = vPROVIDER_ID
        End If

        ' The clinic default is applied without any check, unlike the provider default.
        txtCLINIC.Text = vCLINIC
        cboCILNIC.SelectedValue = vCLINIC

        ' The insurance type defaults to "9100", and the combo is set from the text box so both
        ' hold the same code.
        txtINSTYPE_NEW.Text = "9100"
        cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text

        ' Only the text box gets the discharge type here; cboTYPEOUT keeps the first row selected
        ' when it was bound.
        txtTYPEOUT.Text = "1"

        ' CheckError runs last, after every default above is in place.
        CheckError()
    End Sub

    ''' <summary>
    ''' Polls the card reader on each tick and compares the card's ID number with txtCID. While they
    ''' differ, it calls cmdResult_Click as if that button were pressed, so the loop ends only when
    ''' that handler leaves txtCID equal to the card's number. Timer1 is switched off only inside
    ''' the loop, that is, after a card with a different number has been handled. When the numbers
    ''' already match, the timer keeps polling.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Any exception, such as no reader, no card, a failed read or an error inside
        ' cmdResult_Click before the timer is disabled, is swallowed. The timer then stays enabled
        ' and the next tick tries again.
        Try
            ' The card is read once per tick, before the loop, so every pass compares txtCID
            ' against the same number.
            Dim dataActive As ThaiCitizenData = SmartCard.getThaiIDCardInfo(ThaiCardFactory.getCardDataReader())
            While (txtCID.Text <> dataActive.CitizenIdNumber)
                Call cmdResult_Click(cmdResult, New System.EventArgs())
                ' DoEvents lets the form handle pending messages between passes, so the window
                ' repaints while the loop runs.
                Application.DoEvents()
                Timer1.Enabled = False
            End While
        Catch ex As Exception

        End Try

    End Sub


End Class
