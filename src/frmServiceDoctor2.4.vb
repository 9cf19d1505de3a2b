' Sets up a service form for a visit and switches typing context as the user moves between tabs.
' On load it hides several lists and panels, clears labels and disables three buttons. It then
' fills the combo boxes from lookup queries made with Lc_Business.SELECT_TABLE, preselects the
' provider held in vPROVIDER_ID, and builds the column layout of every list view. The layout of
' one list depends on vICD9TH. The tab click handler depends on those layouts and on sSEQ: it sets
' the keyboard input language, moves focus to the tab's first entry box and, for tab index 5,
' rebuilds ListView13 through SumChargeItem.
Imports MySql.Data.MySqlClient
Imports System.Math
Imports DPUruNet
Imports System.Runtime.InteropServices
Imports ThaiIDCard
Imports GemCard
Imports ICSharpCode.SharpZipLib.Zip
Imports System.BitConverter

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    Private Sub frmServiceDoctor2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' These controls start hidden, cleared or disabled, so the form opens with nothing shown
        ' from a previous visit.
        PanelReferOut.Visible = False
        lblINTYPE_NEW.Text = ""
        lblINTYPE_OLD.Text = ""

        lblMAIN.Text = ""
        lblSUB.Text = ""
        lblINSID.Text = ""
        Label44.Text = ""

        ListView5.Visible = False
        ListView6.Visible = False
        ListView8.Visible = False
        ListView7.Visible = False
        ListView99.Visible = False
        ListView1.Visible = False
        ListView11.Visible = False
        picPdx.Visible = False
        PicSdx.Visible = False

        cmdDental.Enabled = False
        cmdLABappoint.Enabled = False
        cmdAppoint.Enabled = False


        ' The three arguments are SQL fragments for the select list, the FROM clause and the WHERE
        ' clause. The display text joins code, prename and full name. The LEFT JOIN with IFNULL
        ' keeps providers that have no matching prename, showing an empty prefix rather than
        ' dropping the row.
        Dim dsPROVIDER As DataSet = Lc_Business.SELECT_TABLE( _
                        "PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                        "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                        " WHERE A.STATUS = '1' ORDER BY NAME")

        ' When the query returns no rows the combo is left unbound. Setting SelectedIndex = 0 on
        ' an empty list would throw, so every lookup below keeps this guard.
        If dsPROVIDER.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsPROVIDER.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If
        ' The provider is preselected here, and again after all lookups load. Only a value
        ' matching some PROVIDER in the bound table can become the selection.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If

        ' The same query runs a second time so cboPROVIDER2 gets its own DataTable. Binding both
        ' combos to one table would share the form's currency manager, and picking a provider in
        ' one combo would move the other.
        Dim dsPROVIDER2 As DataSet = Lc_Business.SELECT_TABLE( _
                      "PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                      "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                      " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsPROVIDER2.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER2
                .DataSource = dsPROVIDER2.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ''ประเภทการวินิจฉัย
        Dim dsDIAGTYPE As DataSet = Lc_Business.SELECT_TABLE( _
                             "CONCAT(TRIM(DIAGTYPE_CODE),' = ',DIAGTYPE_DESC) AS DIAGTYPE_DESC,DIAGTYPE_CODE", _
                             "l_diagtype", _
                             " WHERE STATUS = '1' ORDER BY DIAGTYPE_CODE")
        ' The display column trims DIAGTYPE_CODE, but ValueMember uses the untrimmed column.
        ' SelectedValue therefore returns the code exactly as stored.
        If dsDIAGTYPE.Tables(0).Rows.Count > 0 Then
            With cboDIAGTYPE
                .DataSource = dsDIAGTYPE.Tables(0)
                .DisplayMember = "DIAGTYPE_DESC"
                .ValueMember = "DIAGTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If


        ' An empty WHERE argument loads every row of the table, with no STATUS filter, unlike the
        ' provider and diagnosis type lookups.
        Dim dsINSTYPE As DataSet = Lc_Business.SELECT_TABLE( _
                     "CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", _
                             "l_instype_new", _
                             "")
        If dsINSTYPE.Tables(0).Rows.Count > 0 Then
            With cboINSTYPE_NEW
                .DataSource = dsINSTYPE.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        Dim dsTYPEOUT As DataSet = Lc_Business.SELECT_TABLE( _
              "CONCAT(TYPEOUT_CODE,' = ',TYPEOUT_DESC) AS TYPEOUT_DESC,TYPEOUT_CODE", _
                             "l_typeout", _
                             "")
        If dsTYPEOUT.Tables(0).Rows.Count > 0 Then
            With cboTYPEOUT
                .DataSource = dsTYPEOUT.Tables(0)
                .DisplayMember = "TYPEOUT_DESC"
                .ValueMember = "TYPEOUT_CODE"
                .SelectedIndex = 0
            End With
        End If

        Dim dsCAUSEOUT As DataSet = Lc_Business.SELECT_TABLE( _
            "CONCAT(CAUSEOUT_CODE,' = ',CAUSEOUT_DESC) AS CAUSEOUT_DESC,CAUSEOUT_CODE", _
                            "l_causeout", _
                            "")
        If dsCAUSEOUT.Tables(0).Rows.Count > 0 Then
            With cboCAUSEOUT
                .DataSource = dsCAUSEOUT.Tables(0)
                .DisplayMember = "CAUSEOUT_DESC"
                .ValueMember = "CAUSEOUT_CODE"
                .SelectedIndex = 0
            End With
        End If


        ' Both provider combos and their text boxes are synced to vPROVIDER_ID only after all
        ' lookups are bound. This leaves both combos on the same provider at the end of load.
        If vPROVIDER_ID <> "" Then
            cboPROVIDER.SelectedValue = vPROVIDER_ID
            txtPROVIDER.Text = vPROVIDER_ID

            cboPROVIDER2.SelectedValue = vPROVIDER_ID
            txtPROVIDER2.Text = vPROVIDER_ID

        End If

        ' Each Columns.Add call fixes the sub-item index of that column, so inserting or removing
        ' a column shifts every index after it. Width-0 columns stay invisible but still hold
        ' values per row. Here index 1 keeps the diagnosis type code next to its visible
        ' description, and indexes 4 and 5 keep provider and clinic codes beside their visible
        ' names.
        With ListView2
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("DIAGTYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทการวินิจฉัย", 140, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 500, HorizontalAlignment.Left)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Left)
            .Columns.Add("CLINIC", 0, HorizontalAlignment.Left)
            .Columns.Add("ผู้วินิจฉัย", 150, HorizontalAlignment.Left)
            .Columns.Add("คลินิก", 80, HorizontalAlignment.Left) ''ชื่อคลินิก
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' The layout has ten columns. Indexes 6, 8 and 9 are hidden carriers for the provider
        ' code, the category and the dental value, while the service price, extra payment and cost
        ' stay visible.
        With ListView3
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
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

        ' This list has 22 columns, and most of them are hidden. The header text appears at both
        ' index 1 and index 14, so columns must be found by index and not by header text.
        With ListView4
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Right)
            .Columns.Add("ราคาค่าบริการ", 0, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 0, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)

            ' The hidden columns from here on carry per-row data without showing it, such as unit,
            ' price, cost, lot and withdrawal numbers, a row id, a dose code and a pay amount.
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Right)
            .Columns.Add("ผู้ให้บริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้", 100, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 400, HorizontalAlignment.Left)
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

        ' Indexes 5 and 6 share the same header and are both hidden, so only their position tells
        ' them apart. LAB_ORDER, ROWID, LAB_TYPE, PROFILE and LABFU follow as hidden columns at
        ' indexes 9 to 13.
        With ListView9  '' ตรวจแลป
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

        ' ListView5 and ListView6 get identical layouts: a visible code and description plus
        ' hidden VALID, sex and age-limit columns. Several header strings end in a space, so any
        ' code that compares header text must include that space.
        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 800, HorizontalAlignment.Left)
            .Columns.Add("เพศ ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 0, HorizontalAlignment.Center)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        With ListView6
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 800, HorizontalAlignment.Left)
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
            ' Both description columns are always added, so the sub-item indexes stay the same
            ' either way. Only the widths swap. With vICD9TH = "1", index 2 is shown at 450 and
            ' index 3 is hidden; with any other value, index 3 is shown and index 2 is hidden.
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

        ' Of the 11 columns, only the category, the item name, the available amount and the unit
        ' are visible. Package unit, default amount, price, cost, standard id, charge item and
        ' unit code ride along hidden at indexes 2 to 8.
        With ListView8
            .Columns.Add("หมวด", 120, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 300, HorizontalAlignment.Left)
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
        ''ListView table เวชภัณฑ์มิใช่ยา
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

        ' This layout has hidden price, cost, unit, result type and LABFU columns after the
        ' visible code and test name. It matches the data ListView9 needs, except that ListView9
        ' has no RESULT_TYPE column.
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

        ''ค่ารักษาพยาบาล
        With ListView13
            ' The column at index 2 is hidden. The count and the three money columns that follow
            ' are visible, and the money columns are right-aligned.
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

        ' ListView1 and ListView99 share one layout. A hidden code sits at index 0, ahead of the
        ' visible code or abbreviation and its meaning.
        With ListView1
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส/คำย่อ", 120, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 510, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView99
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส/คำย่อ", 120, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 510, HorizontalAlignment.Left)
        End With
        ListView99.View = View.Details
        ListView99.GridLines = True

    End Sub

    ''' <summary>
    ''' This handles Click, not SelectedIndexChanged, so it runs when a tab header is clicked but
    ''' not when the tab changes by keyboard or from code. Indexes above 5 do nothing.
    ''' </summary>
    Private Sub TabControl1_Click(sender As Object, e As System.EventArgs) Handles TabControl1.Click

        ' Tab 0 switches input to the Thai culture, and tabs 1 to 4 switch it to US English before
        ' focusing the first entry box. For example, clicking tab 2 sets EN-US and puts the cursor
        ' in txtDNAME.
        If TabControl1.SelectedIndex = 0 Then
            Dim California As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("TH-TH")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(California)
            txtCHIEFCOMP.Select()
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim California As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("EN-US")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(California)
            txtPDx.Select()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim California As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("EN-US")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(California)
            txtDNAME.Select()
        ElseIf TabControl1.SelectedIndex = 3 Then
            Dim California As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("EN-US")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(California)
            txtPROCEDCODE.Select()
        ElseIf TabControl1.SelectedIndex = 4 Then
            Dim California As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("EN-US")
            InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(California)
            txtLABCODE.Select()
        ElseIf TabControl1.SelectedIndex = 5 Then
            ' Tab 5 leaves the input language unchanged. Both branches clear ListView13 before
            ' calling SumChargeItem, so repeated clicks rebuild the list instead of appending
            ' duplicate rows.
            txtACTUALPAY.Select()
            ' When sSEQ is empty, txtACTUALPAY is reset to "0.00" before the recount. When sSEQ is
            ' not empty, the existing amount is kept.
            If sSEQ = "" Then
                ListView13.Items.Clear()
                txtACTUALPAY.Text = "0.00"
                SumChargeItem()
            Else


                ListView13.Items.Clear()
                SumChargeItem()
            End If
        End If

    End Sub

End Class
