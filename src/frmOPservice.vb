''' <summary>
''' Builds outpatient service-charge listings and printed reports for the date range set in
''' DateTimePicker1 and DateTimePicker2. cmdProcess_Click first rolls the charge rows of
''' m_charge_opd up into the per-visit price columns of m_service, then fills the insurance-type
''' combo. Committing a type fills the main-unit combo, and RadioButton2 fills the provider combo
''' for the same range. cmdShow2_Click joins visits, persons, diagnoses and providers under the
''' chosen filters into ds2, and DisplayData shows the rows in ListView1 while building the report
''' table in dsRpt. The print buttons bind dsRpt, dsRpt2 (per-unit totals built by cmdPrintUC_Click
''' through DisplayData2) or dsRpt3 (per-visit detail built by Button4_Click from ds2) to a local
''' report file, and most of them stay disabled until a listing returns rows.
''' </summary>
Public Class frmOPservice
    ''' <summary>
    ''' Result of the last listing query in cmdShow2_Click. Button4_Click reads it again row by row
    ''' to build the per-visit detail report, so it must hold rows before that button runs.
    ''' </summary>
    Private ds2 As DataSet
    ''' <summary>
    ''' Holds the single report table built by DisplayData. cmdPrintReport2, Button1, Button2 and
    ''' Button3 all bind its first table, each with a different report layout.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-main-unit summary table that DisplayData2 builds for the report opened by
    ''' cmdPrintUC_Click.
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Holds the per-visit detail table built by Button4_Click.
    ''' </summary>
    Private dsRpt3 As New DataSet
    ''' <summary>
    ''' One report data source object shared by every print handler, which sets its Name and Value
    ''' again before adding it to a new viewer. It is typed As Object, so those property sets are
    ''' resolved at run time.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpPrint4 As Boolean = False

    ''' <summary>
    ''' Turns any value into text with Convert.ToString, so Nothing and DBNull become an empty
    ''' string, and escapes it with the MySQL connector helper. Every caller puts the result between
    ''' single quotes in hand-built SQL, so a quote inside a value is escaped instead of closing the
    ''' literal.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Prepares the form. It hides Panel1, defines the ListView1 columns and disables the provider
    ''' combo, the show button and the print buttons until a processing run and a selection enable
    ''' them. It also binds the provider-type combo that RadioButton4 uses.
    ''' </summary>
    Private Sub frmOPservice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        Panel1.Visible = False

        ' The column order must match the order in which DisplayData adds subitems, one for each
        ' column. A width of 0 hides the ROWID, birth-date and raw DATE_SERV columns while keeping
        ' every later column in its place.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)     '5
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("เลขที่บัตร", 120, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 300, HorizontalAlignment.Left)   '10
            .Columns.Add("ค่าบริการทางการแพทย์", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าบริการทันตกรรม", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่า LAB", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าหัตถการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่ายาและเวชภัณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("รวมค่าใช้จ่าย", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        cboProvider.Enabled = False
        cmdShow2.Enabled = False
        cmdPrintReport2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False

        ' Loads provider types for the RadioButton4 filter. PROVIDER_CODE becomes SelectedValue,
        ' which cmdShow2_Click compares with D.PROVIDERTYPE. When no rows come back, the combo
        ' stays unbound.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER_DESC AS PROVIDER,PROVIDER_CODE ", "l_providertype", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDERTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER"
                .ValueMember = "PROVIDER_CODE"
                .SelectedIndex = 0
            End With
        End If


    End Sub
    ''' <summary>
    ''' Recomputes per-visit price totals. It groups the m_charge_opd rows in the range by PID and
    ''' SEQ, sums PRICE into five categories by CHARGEITEM code and writes the five sums back onto
    ''' the m_service rows with the same SEQ. Codes outside the listed sets count in no category.
    ''' The range bounds come from each picker's yyyyMMdd text with 543 subtracted from the first
    ''' four digits, so a text of 25670115 becomes 20240115. The bounds are compared unquoted, as
    ''' numbers, with DATE_SERV; the other queries on this form build their bounds the same way.
    ''' </summary>
    Private Sub SumPriceService()
        Dim ds20 As DataSet
        Dim tmpDental, tmpProced, tmpLabs, tmpDrug, tmpDoctor, tmpSEQ As String

        'm_charge_opd
        ds20 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SEQ,CHARGEITEM,FORMAT(SUM(CASE WHEN CHARGEITEM IN ('04','05','02','03','10','06','17') THEN PRICE ELSE 0 END),2) AS PRICE_DRUG,FORMAT(SUM(CASE WHEN CHARGEITEM IN ('11','14','15') THEN PRICE ELSE 0 END),2) AS PRICE_PROCED,FORMAT(SUM(CASE WHEN CHARGEITEM IN ('07','08','09') THEN PRICE ELSE 0 END),2) AS PRICE_LAB,FORMAT(SUM(CASE WHEN CHARGEITEM IN ('13') THEN PRICE ELSE 0 END),2) AS PRICE_DENTAL,FORMAT(SUM(CASE WHEN CHARGEITEM IN ('18') THEN PRICE ELSE 0 END),2) AS PRICE_DOCTOR", _
                                               "m_charge_opd", " WHERE STATUS_AF <> '8' AND DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " GROUP BY PID,SEQ")
        ' Each PRICE_ value arrives as text from MySQL FORMAT with two decimals and comma
        ' grouping, so a drug total of 1234.5 arrives as 1,234.50. It is stored back as that text,
        ' and DisplayData later parses it with CDbl.
        If ds20.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds20.Tables(0).Rows.Count - 1
                tmpDrug = ds20.Tables(0).Rows(i).Item("PRICE_DRUG")
                tmpProced = ds20.Tables(0).Rows(i).Item("PRICE_PROCED")
                tmpLabs = ds20.Tables(0).Rows(i).Item("PRICE_LAB")
                tmpDental = ds20.Tables(0).Rows(i).Item("PRICE_DENTAL")
                tmpDoctor = ds20.Tables(0).Rows(i).Item("PRICE_DOCTOR")
                ' The update below matches m_service by SEQ alone and does not use the grouped
                ' PID. A SEQ with no charge rows in the range keeps its earlier price values.
                tmpSEQ = ds20.Tables(0).Rows(i).Item("SEQ")

                'm_service
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", "PRICE_DRUG = '" & EscapeSql(tmpDrug) & "',PRICE_PROCED = '" & EscapeSql(tmpProced) & "',PRICE_LAB = '" & EscapeSql(tmpLabs) & "',PRICE_DENTAL = '" & EscapeSql(tmpDental) & "',PRICE_DOCTOR = '" & EscapeSql(tmpDoctor) & "'", " SEQ = '" & EscapeSql(tmpSEQ) & "'")
            Next
        End If

    End Sub
    ''' <summary>
    ''' Runs the price recomputation before rebuilding the insurance-type list, so the prices stored
    ''' in m_service match the current charge rows when a listing is shown later.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' Panel1 stays hidden until cboINSTYPE_SelectionChangeCommitted sees type 0100 again.
        Panel1.Visible = False

        ' Processing resets the provider filter to all providers. Setting Checked in code does not
        ' raise RadioButton1's Click event, so the combo is disabled directly here.
        cboProvider.Enabled = False
        RadioButton1.Checked = True
        cmdShow2.Enabled = False

        'm_charge_opd
        SumPriceService()

        'm_service
        SelectRight()


        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Lists the distinct insurance types that have visits in the range and also pass the shared
    ''' ModVariable.vICD10OP condition, joins them to their descriptions and binds them to
    ''' cboINSTYPE. When no rows come back, the combo keeps its earlier list.
    ''' </summary>
    Private Sub SelectRight()
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.INSTYPE,B.INSTYPE_DESC", _
                                       " m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) ", _
                                       " WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND " & ModVariable.vICD10OP & " GROUP BY A.INSTYPE ")

        If ds.Tables(0).Rows.Count > 0 Then

            With cboINSTYPE

                .DataSource = ds.Tables(0)
                .DisplayMember = "INSTYPE_DESC"
                .ValueMember = "INSTYPE"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so
                ' cboHMAIN is filled only after the user commits a type.
                .SelectedIndex = 0
            End With

        End If

        cboProvider.Enabled = False
        RadioButton1.Checked = True

    End Sub

    ''' <summary>
    ''' Fills cboHMAIN with the main service units, each shown as code and hospital name, that
    ''' appear on visits of the committed insurance type in the range.
    ''' </summary>
    Private Sub cboINSTYPE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboINSTYPE.SelectionChangeCommitted
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.MAIN,CONCAT(A.MAIN,':',B.HOSPNAME) AS HMAIN", _
                                      " m_service A JOIN l_hospitals B ON(A.MAIN = B.HOSPCODE) ", _
                                      " WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND INSTYPE = '" & EscapeSql(cboINSTYPE.SelectedValue) & "' AND " & ModVariable.vICD10OP & " GROUP BY A.MAIN ")

        If ds.Tables(0).Rows.Count > 0 Then

            With cboHMAIN

                .DataSource = ds.Tables(0)
                .DisplayMember = "HMAIN"
                .ValueMember = "MAIN"
                ' As in SelectRight, this selection in code does not raise
                ' cboHMAIN_SelectionChangeCommitted. The show button therefore stays as it was
                ' until the user commits a unit or ticks CheckBox1.
                .SelectedIndex = 0
            End With

        Else

            ' When no units are found, the show button is enabled anyway and cboHMAIN is unbound.
            ' Its SelectedValue is then Nothing, so the later MAIN condition compares against an
            ' empty string after EscapeSql.
            cmdShow2.Enabled = True
            cboHMAIN.DataSource = Nothing
        End If

        cboProvider.Enabled = False
        RadioButton1.Checked = True

        ' Panel1 and its UC summary button apply only to type code 0100, which is also the code
        ' that cmdPrintUC_Click writes into its query. For any other type the summary button is
        ' turned off.
        If cboINSTYPE.SelectedValue = "0100" Then
            Panel1.Visible = True
        Else

            Panel1.Visible = False
            cmdPrintUC.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills cboProvider with the providers who recorded diagnoses on visits of the chosen type and
    ''' main unit in the range, each shown as code, title and name. The title comes through a LEFT
    ''' JOIN, so a missing title gives an empty prefix. The combo is enabled only when at least one
    ''' provider is found.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Dim ds As DataSet

        If RadioButton2.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.PROVIDER,CONCAT(B.PROVIDER,' : ',IFNULL(D.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                                          " m_service A JOIN m_diagnosis_opd B ON(A.SEQ = B.SEQ) JOIN m_provider C ON(B.PROVIDER = C.PROVIDER) LEFT JOIN l_prename D ON(C.PRENAME = D.PRENAME_CODE)  ", _
                                          " WHERE C.STATUS_AF <> '8' AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND INSTYPE = '" & EscapeSql(cboINSTYPE.SelectedValue) & "' AND MAIN = '" & EscapeSql(cboHMAIN.SelectedValue) & "' AND " & ModVariable.vICD10OP & " GROUP BY B.PROVIDER ")

            If ds.Tables(0).Rows.Count > 0 Then

                With cboProvider

                    .DataSource = ds.Tables(0)
                    .DisplayMember = "PROVIDER_NAME"
                    .ValueMember = "PROVIDER"
                    .SelectedIndex = 0
                End With

                cboProvider.Enabled = True
            Else
                cboProvider.Enabled = False

            End If

        End If


    End Sub

    ''' <summary>
    ''' Switching back to all providers disables the provider combo, and the RadioButton1 queries in
    ''' cmdShow2_Click add no provider condition.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        If RadioButton1.Checked = True Then
            cboProvider.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the visit listing. It gathers optional SQL fragments from the check boxes and option
    ''' buttons, then runs one of eight queries chosen by CheckBox1 (all types and units, or the
    ''' chosen type and unit) and by the four provider radio buttons. The result goes to ds2 and
    ''' then to DisplayData. When no provider radio button is checked, no query runs and ds2 keeps
    ''' its earlier rows.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor

        Dim tmpCHRONIC, tmpCHRONIC2, tmpDental, tmpDental2, tmpUC As String

        tmpCHRONIC = ""
        tmpCHRONIC2 = ""
        tmpDental = ""
        tmpDental2 = ""
        tmpUC = ""

        ' chkCHRONIC excludes, and chkCHRONIC2 keeps only, visits whose PDX contains any of the
        ' listed fragments anywhere; a PDX of E119, for instance, matches '%E11%'. The click
        ' handlers keep the two boxes exclusive, and chkCHRONIC wins if both are set. tmpCHRONIC2
        ' ends empty on every path.
        If chkCHRONIC.Checked = True Then
            'เบาหวาน,ความดันตัดออก
            tmpCHRONIC = " AND (PDX NOT LIKE '%I1%' AND PDX NOT LIKE '%E10%' AND PDX NOT LIKE '%E11%' AND PDX NOT LIKE '%E12%' AND PDX NOT LIKE '%E13%' AND PDX NOT LIKE '%E14%') "
            tmpCHRONIC2 = ""

        ElseIf chkCHRONIC2.Checked = True Then
            'เฉพาะเบาหวาน,ความดัน
            tmpCHRONIC2 = ""
            tmpCHRONIC = " AND (PDX LIKE '%I1%' OR PDX LIKE '%E10%' OR PDX LIKE '%E11%' OR PDX LIKE '%E12%' OR PDX LIKE '%E13%' OR PDX LIKE '%E14%') "

        Else
            tmpCHRONIC = ""
            tmpCHRONIC2 = ""
        End If

        ' chkDental1 removes provider types 02 and 06, and chkDental2 keeps only those two types.
        If chkDental1.Checked = True Then
            tmpDental = " AND (PROVIDERTYPE <> '02' AND PROVIDERTYPE <> '06') "
            tmpDental2 = ""
        ElseIf chkDental2.Checked = True Then
            tmpDental = ""
            tmpDental2 = " AND (PROVIDERTYPE = '02' OR PROVIDERTYPE = '06')"
        Else
            tmpDental = ""
            tmpDental2 = ""
        End If

        ' optUC1 keeps SUBINSTYPE 89 and optUC2 excludes it. When none of the three options is
        ' checked, no fragment is added.
        If optUCALL.Checked = True Then
            tmpUC = ""
        ElseIf optUC1.Checked = True Then
            tmpUC = " AND SUBINSTYPE = '89' "
        ElseIf optUC2.Checked = True Then
            tmpUC = " AND SUBINSTYPE <> '89' "
        End If

        ' With CheckBox1 ticked, the INSTYPE and MAIN conditions are left out, so every insurance
        ' type and main unit in the range is listed.
        If CheckBox1.Checked = True Then
            ' RadioButton1 adds no provider condition. Every variant groups by PID and DATE_SERV,
            ' giving one row per person per service day, ordered by date and then by the stored
            ' CID. Every variant also tests D.STATUS = '1' in WHERE, so visits whose diagnosing
            ' provider has no m_provider row with status 1 drop out even where the join is LEFT.
            If RadioButton1.Checked = True Then '--แบบ 1--
                'active 23/03/2018
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                             "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) LEFT JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                             "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND D.STATUS = '1' " & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")

                ' DisplayData runs only when the result has rows. It rebuilds dsRpt, which the
                ' print buttons enabled here then read.
                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    ' The count is formatted with grouping, so 1234 rows show as 1,234.
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    cmdPrintUC.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ' On an empty result the list is cleared and printing is disabled. dsRpt keeps
                    ' whatever table the previous successful listing left in it.
                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    cmdPrintUC.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If

            ElseIf RadioButton2.Checked = True Then
                ' RadioButton2 limits the diagnoses to the provider selected in cboProvider, which
                ' RadioButton2_Click filled.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                               "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) LEFT JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                               "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND C.PROVIDER = '" & EscapeSql(cboProvider.SelectedValue) & "'  AND D.STATUS = '1'" & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")

                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    Button2.Enabled = True
                    cmdPrintUC.Enabled = True
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    cmdPrintUC.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If

            ElseIf RadioButton3.Checked = True Then
                ' RadioButton3 drops provider types 01 and 02 and uses an inner join to
                ' m_provider.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                             "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                             "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND (D.PROVIDERTYPE <> '01' AND D.PROVIDERTYPE <> '02' ) AND D.STATUS = '1'" & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")

                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    ' In the RadioButton3 and RadioButton4 branches, cmdPrintUC is left in
                    ' whatever state it already had.
                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If

            ElseIf RadioButton4.Checked = True Then

                ' RadioButton4 keeps only the provider type chosen in cboPROVIDERTYPE, which
                ' frmOPservice_Load bound.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                               "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                               "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND (D.PROVIDERTYPE = '" & EscapeSql(cboPROVIDERTYPE.SelectedValue) & "' ) AND D.STATUS = '1'" & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")

                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If
            End If
        Else

            ' The same four provider variants as above, each also limited to the committed
            ' insurance type and main unit.
            If RadioButton1.Checked = True Then

                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                               "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) LEFT JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                               "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND INSTYPE = '" & EscapeSql(cboINSTYPE.SelectedValue) & "' AND MAIN = '" & EscapeSql(cboHMAIN.SelectedValue) & "' " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND D.STATUS = '1' " & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")


                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    cmdPrintUC.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    cmdPrintUC.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If

            ElseIf RadioButton2.Checked = True Then
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                               "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) LEFT JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                               "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND INSTYPE = '" & EscapeSql(cboINSTYPE.SelectedValue) & "' AND MAIN = '" & EscapeSql(cboHMAIN.SelectedValue) & "' " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND C.PROVIDER = '" & EscapeSql(cboProvider.SelectedValue) & "'  AND D.STATUS = '1'" & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")

                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    Button2.Enabled = True
                    cmdPrintUC.Enabled = True
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    cmdPrintUC.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If

            ElseIf RadioButton3.Checked = True Then
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                               "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                               "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND INSTYPE = '" & EscapeSql(cboINSTYPE.SelectedValue) & "' AND MAIN = '" & EscapeSql(cboHMAIN.SelectedValue) & "' " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND (D.PROVIDERTYPE <> '01' AND D.PROVIDERTYPE <> '02' ) AND D.STATUS = '1'" & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")

                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = False
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If

            ElseIf RadioButton4.Checked = True Then

                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,B.CID,B.PRENAME,B.NAME,B.LNAME,B.BIRTH,A.SEQ,A.DATE_SERV,INSID,PDX,PRICE,PRICE_DOCTOR,PRICE_DENTAL,PRICE_LAB,PRICE_PROCED,PRICE_DRUG,DESC_THAI,DESC_ENG,IFNULL(ILLREASON,'') AS ILLREASON,SUBINSTYPE,INSTYPE,MAIN,CHIEFCOMP,COST,ACTUALPAY", _
                                               "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ) JOIN m_provider D ON(C.PROVIDER = D.PROVIDER) LEFT JOIN l_icd10 ON(PDX = CODE) ", _
                                               "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND INSTYPE = '" & EscapeSql(cboINSTYPE.SelectedValue) & "' AND MAIN = '" & EscapeSql(cboHMAIN.SelectedValue) & "' " & tmpCHRONIC & tmpCHRONIC2 & tmpUC & tmpDental & tmpDental2 & " AND " & ModVariable.vICD10OP & " AND (D.PROVIDERTYPE = '" & EscapeSql(cboPROVIDERTYPE.SelectedValue) & "' ) AND D.STATUS = '1'" & " GROUP BY A.PID,A.DATE_SERV ORDER BY A.DATE_SERV,B.CID ")

                If ds2.Tables(0).Rows.Count > 0 Then

                    DisplayData(ds2)
                    Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

                    cmdPrintReport2.Enabled = True
                    Button1.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = False
                    Button3.Enabled = True
                    Button4.Enabled = True
                Else

                    ListView1.Items.Clear()
                    Label17.Text = "จำนวน 0 รายการ"
                    cmdPrintReport2.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                End If
            End If
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Walks the listing rows once. For each row it adds one item to ListView1 and one 19-column
    ''' string row to a new table, which becomes the only table in dsRpt. Titles, insurance type,
    ''' hospital and provider names are looked up through ClsBusiness for each row, so each row runs
    ''' several extra queries. On any exception the loop stops, a message names the PID and service
    ''' date reached, and dsRpt is left without a table.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpPrename, tmpcid, tmpPID, tmpSEQ, tmpDoctor, tmpAge, tmpDateserv As String
        Dim tmpPdx, tmpDateserv2, tmpHN As String
        Dim arg As String() = Nothing
        ' FIELD1 to FIELD19 are the column names that the report layouts read. DisplayData2 builds
        ' a table with the same names.
        Dim c1, c2, c3, c4, c5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15, c16, c17, c18, c19 As DataColumn
        Dim dr, dr3 As DataRow
        Dim dt As DataTable

        tmpAge = ""
        tmpPrename = ""
        tmpPdx = ""
        tmpDoctor = ""
        tmpSEQ = ""

        dt = New DataTable()
        dt.Clear()

        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        c5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        c16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        c17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        c18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        c19 = New DataColumn("FIELD19", Type.GetType("System.String"))

        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)
        dt.Columns.Add(c16)
        dt.Columns.Add(c17)
        dt.Columns.Add(c18)
        dt.Columns.Add(c19)

        tmpPID = ""
        tmpcid = ""
        tmpDateserv = ""
        tmpDateserv2 = ""
        tmpDoctor = ""
        tmpSEQ = ""

        'active 23/03/2018
        Try

            ' Clearing first and adding between BeginUpdate and EndUpdate repaints the list once,
            ' after all rows are in.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Clearing on every pass leaves dsRpt empty until the finished table is added
                ' after the loop, so dsRpt never holds two tables.
                dsRpt.Tables.Clear()

                dr3 = dt.NewRow()

                Dim li As ListViewItem

                ' Each field below adds exactly one subitem on every path, or two for BIRTH and
                ' DATE_SERV. This keeps subitem positions in line with the columns defined in
                ' frmOPservice_Load.
                If Not IsDBNull(dr("ROWID")) = True Then
                    li = ListView1.Items.Add(dr("ROWID"))
                Else
                    li = ListView1.Items.Add("")
                End If

                ' tmpPID and tmpDateserv keep the last values set and name the failing row in the
                ' error message. A null PID keeps the previous row's value.
                If Not IsDBNull(dr("PID")) = True Then
                    li.SubItems.Add(dr("PID"))
                    tmpPID = CStr(dr("PID"))
                Else
                    li.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) = True Then
                    li.SubItems.Add(dr("HN"))
                Else
                    li.SubItems.Add("-")
                End If

                ' The CID is decoded through ModEnCrypt.Decode. If decoding throws, the Add is
                ' never reached and the catch adds an error text instead, so there is still
                ' exactly one subitem. A null CID shows a dash but leaves tmpcid from the previous
                ' row for report FIELD5.
                If Not IsDBNull(dr("CID")) = True Then
                    Try
                        li.SubItems.Add(ModEnCrypt.Decode(CStr(dr("CID"))))
                        tmpcid = ModEnCrypt.Decode(CStr(dr("CID")))
                    Catch ex As Exception
                        li.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpcid = ""
                    End Try

                Else
                    li.SubItems.Add("-")
                End If

                ' A null PRENAME leaves tmpPrename as it was set for an earlier row, so that row's
                ' title is used again.
                If Not IsDBNull(dr("PRENAME")) = True Then
                    tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(dr("PRENAME")))
                End If

                ' The full name goes to the list and, through tmpHN, to report FIELD4, so tmpHN
                ' holds the name and not the HN.
                Try
                    li.SubItems.Add(tmpPrename & ModEnCrypt.Decode(CStr(dr("NAME"))) & " " & ModEnCrypt.Decode(CStr(dr("LNAME"))))
                    tmpHN = tmpPrename & ModEnCrypt.Decode(CStr(dr("NAME"))) & " " & ModEnCrypt.Decode(CStr(dr("LNAME")))
                Catch ex As Exception
                    li.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpHN = ""
                End Try

                ' BIRTH is read as yyyyMMdd text, and its year gets 543 added before parsing with
                ' the current culture, the reverse of the shift used in the queries; 19800101 is
                ' parsed from 25230101. An age is shown only when ModEnCrypt.CheckDate accepts the
                ' dd/MM/yyyy form. Otherwise, and for a null BIRTH, both subitems are empty and
                ' tmpAge keeps the previous row's value for report FIELD6.
                If IsDBNull(dr("BIRTH")) = True Then
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                Else

                    'คำนวณอายุ
                    Dim tmpDateBirth As String = CStr(CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)

                    'เช็คเบิร์ดเดย์ให้ผ่านกฎคำนวณของระบบ
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                        'รับค่าวันเกิด
                        Dim I_Birth As DateTime = DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                        'ประกาศตัวแปร
                        Dim I_Year As Integer = 0
                        Dim I_Month As Integer = 0
                        Dim I_Day As Integer = 0
                        Dim I_TotalDate As String = Nothing

                        'เช็ควันเกิดที่ส่งมา เทียบกับ วันเดือนปีปัจจุบัน
                        If I_Birth < DateTime.Now Then

                            Dim item As System.TimeSpan
                            item = DateTime.Now - I_Birth                               'ความต่างของค่าที่ส่ง ปีปัจจุบัน ลบ วันเกิด
                            ' A DateTime built from the span's ticks counts from 1 January of year
                            ' 1, so subtracting 1 from its year, month and day splits the span. A
                            ' span of 400 days gives 0002-02-05, which is 1 year, 1 month and 4
                            ' days. The month lengths used are those of years 1 and 2, not those
                            ' of the real dates.
                            Dim npDate As DateTime = New DateTime(item.Ticks)           'เมื่อได้ค่าวันเกิดและวันเดือนปี ปัจจุบันแล้ว นำค่าจาก item มาใส่ใน datetime


                            I_Year = npDate.Year - 1
                            I_Month = npDate.Month - 1
                            I_Day = npDate.Day - 1
                            I_TotalDate = I_Year.ToString & " ปี " & I_Month.ToString & " เดือน " & I_Day.ToString & " วัน "
                            ' Only the whole years reach the age column and report FIELD6.
                            tmpAge = I_Year.ToString
                        Else
                            ' A birth date that is not earlier than now gives an error text
                            ' instead of an age.
                            I_TotalDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If


                        li.SubItems.Add(DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        li.SubItems.Add(tmpAge)

                    Else
                        li.SubItems.Add("")
                        li.SubItems.Add("")

                    End If

                End If

                If Not IsDBNull(dr("INSID")) = True Then
                    li.SubItems.Add(dr("INSID"))
                Else
                    li.SubItems.Add("")
                End If

                ' DATE_SERV is added twice: raw into the hidden column, and formatted as d MMM
                ' yyyy after the same +543 year shift. The formatted text also goes to report
                ' FIELD8 through tmpDateserv, which keeps the previous row's value when DATE_SERV
                ' is null.
                If Not IsDBNull(dr("DATE_SERV")) = True Then

                    li.SubItems.Add(dr("DATE_SERV"))
                    li.SubItems.Add(DateTime.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDateserv = DateTime.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                Else
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                End If

                ' vICD10TH equal to 1 selects the Thai description and any other value selects the
                ' English one. The same rule fills report FIELD9.
                If Not IsDBNull(dr("PDX")) = True Then
                    If ModVariable.vICD10TH = "1" Then
                        li.SubItems.Add(dr("PDX") & " " & dr("DESC_THAI"))
                    Else
                        li.SubItems.Add(dr("PDX") & " " & dr("DESC_ENG"))
                    End If

                Else
                    li.SubItems.Add("")
                End If


                ' Each price arrives as text. A null or empty value shows as 0.00. Any other value
                ' is parsed with CDbl and shown with grouping and two decimals, so a stored 1250
                ' shows as 1,250.00.
                If Not IsDBNull(dr("PRICE_DOCTOR")) = True Then
                    If dr("PRICE_DOCTOR") <> "" Then
                        li.SubItems.Add(CDbl(dr("PRICE_DOCTOR")).ToString("#,##0.00"))
                    Else
                        li.SubItems.Add("0.00")
                    End If
                Else
                    li.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("PRICE_DENTAL")) = True Then
                    If dr("PRICE_DENTAL") <> "" Then
                        li.SubItems.Add(CDbl(dr("PRICE_DENTAL")).ToString("#,##0.00"))
                    Else
                        li.SubItems.Add("0.00")
                    End If
                Else
                    li.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("PRICE_LAB")) = True Then
                    If dr("PRICE_LAB") <> "" Then
                        li.SubItems.Add(CDbl(dr("PRICE_LAB")).ToString("#,##0.00"))
                    Else
                        li.SubItems.Add("0.00")
                    End If
                Else
                    li.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("PRICE_PROCED")) = True Then
                    If dr("PRICE_PROCED") <> "" Then
                        li.SubItems.Add(CDbl(dr("PRICE_PROCED")).ToString("#,##0.00"))
                    Else
                        li.SubItems.Add("0.00")
                    End If
                Else
                    li.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("PRICE_DRUG")) = True Then
                    If dr("PRICE_DRUG") <> "" Then
                        li.SubItems.Add(CDbl(dr("PRICE_DRUG")).ToString("#,##0.00"))
                    Else
                        li.SubItems.Add("0.00")
                    End If
                Else
                    li.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr("PRICE")) = True Then
                    If dr("PRICE") <> "" Then
                        li.SubItems.Add(CDbl(dr("PRICE")).ToString("#,##0.00"))
                    Else
                        li.SubItems.Add("0.00")
                    End If
                Else
                    li.SubItems.Add("0.00")
                End If

                ' Items at even indexes (the first, third and so on) get a tinted background.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If

                ' The report title names the insurance type through SELECT_NAME_INSTYPE_NEW of the
                ' combo value, even when CheckBox1 listed all types. chkCHRONIC2 adds a suffix
                ' marking the diabetes and hypertension subset.
                If chkCHRONIC2.Checked = True Then
                    dr3("FIELD1") = "รายงานสรุปค่ารักษาพยาบาลผู้ป่วยนอก : สิทธิ" & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(cboINSTYPE.SelectedValue) & " (เบาหวานและความดันฯ)"
                Else
                    dr3("FIELD1") = "รายงานสรุปค่ารักษาพยาบาลผู้ป่วยนอก : สิทธิ" & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(cboINSTYPE.SelectedValue)
                End If


                ' With RadioButton2 checked, the header also names the chosen provider and the
                ' SELECT_NAME_POSITION_ID result for that provider. Every header replaces the
                ' short unit prefix in ModVariable.vHname with its long form and shows the picker
                ' dates as d MMM yyyy. FIELD1 and FIELD2 carry the same text on every row, so the
                ' report can print them from any row.
                If RadioButton2.Checked = True Then
                    'เลือกผู้ให้บริการ
                    dr3("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & vbNewLine & "หน่วยบริการประจำ : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(cboHMAIN.SelectedValue) & "             ผู้ให้บริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(cboProvider.SelectedValue) & " เลขที่ใบประกอบวิชาชีพ " & ClsBusiness.Lc_Business.SELECT_NAME_POSITION_ID(cboProvider.SelectedValue)
                Else

                    dr3("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy") & vbNewLine & "หน่วยบริการประจำ : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(cboHMAIN.SelectedValue)

                End If


                ' FIELD3 is the row number in listing order, starting at 1.
                dr3("FIELD3") = (i + 1).ToString
                dr3("FIELD5") = tmpcid
                dr3("FIELD4") = tmpHN
                dr3("FIELD6") = tmpAge
                dr3("FIELD7") = dr("INSID")
                ' ILLREASON is never null here because the query wraps it in IFNULL.
                dr3("FIELD16") = dr("ILLREASON") 'การยกเว้น
                If ModVariable.vICD10TH = "1" Then
                    dr3("FIELD9") = dr("PDX") & " " & dr("DESC_THAI")
                Else
                    dr3("FIELD9") = dr("PDX") & " " & dr("DESC_ENG")
                End If

                dr3("FIELD8") = tmpDateserv

                ' Report price fields keep the stored text unchanged and fall back to 0.00 when it
                ' is null or empty. The list, by contrast, reformats each price through CDbl.
                If Not IsDBNull(dr("PRICE_DOCTOR")) = True Then
                    If dr("PRICE_DOCTOR") <> "" Then
                        dr3("FIELD10") = dr("PRICE_DOCTOR")
                    Else
                        dr3("FIELD10") = "0.00"
                    End If
                Else
                    dr3("FIELD10") = "0.00"
                End If

                If Not IsDBNull(dr("PRICE_DENTAL")) = True Then
                    If dr("PRICE_DENTAL") <> "" Then
                        dr3("FIELD11") = dr("PRICE_DENTAL")
                    Else
                        dr3("FIELD11") = "0.00"
                    End If
                Else
                    dr3("FIELD11") = "0.00"
                End If


                If Not IsDBNull(dr("PRICE_LAB")) = True Then
                    If dr("PRICE_LAB") <> "" Then
                        dr3("FIELD12") = dr("PRICE_LAB")
                    Else
                        dr3("FIELD12") = "0.00"
                    End If
                Else
                    dr3("FIELD12") = "0.00"
                End If

                If Not IsDBNull(dr("PRICE_PROCED")) = True Then
                    If dr("PRICE_PROCED") <> "" Then
                        dr3("FIELD13") = dr("PRICE_PROCED")
                    Else
                        dr3("FIELD13") = "0.00"
                    End If
                Else
                    dr3("FIELD13") = "0.00"
                End If

                If Not IsDBNull(dr("PRICE_DRUG")) = True Then
                    If dr("PRICE_DRUG") <> "" Then
                        dr3("FIELD14") = dr("PRICE_DRUG")
                    Else
                        dr3("FIELD14") = "0.00"
                    End If
                Else
                    dr3("FIELD14") = "0.00"
                End If

                If Not IsDBNull(dr("PRICE")) = True Then
                    If dr("PRICE") <> "" Then
                        dr3("FIELD15") = dr("PRICE")
                    Else
                        dr3("FIELD15") = "0.00"
                    End If
                Else
                    dr3("FIELD15") = "0.00"
                End If

                dr3("FIELD17") = dr("HN")  'HN
                ' Both provider fields are looked up by the visit's SEQ through two separate
                ' ClsBusiness calls.
                dr3("FIELD18") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_NO(CStr(dr("SEQ")))  'แพทย์
                dr3("FIELD19") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_NO2(CStr(dr("SEQ")))  'แพทย์


                dt.Rows.Add(dr3)
            Next

            ListView1.EndUpdate()
            ' The table joins dsRpt only after every row has been built.
            dsRpt.Tables.Add(dt)
            'ให้แสดงค่าก่อน แล้วค่อยมาทำการปิ้นได้ง่ายๆ

        Catch ex As Exception
            ' The title carries the last PID and formatted service date reached, which points to
            ' the failing row.
            MessageBox.Show(ex.Message, "Error002--" & tmpPID & "---" & tmpDateserv, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the main listing report. It loads rptOPservice.rdlc from the Reports folder beside the
    ''' executable and binds dsRpt's table under the name DataSet20F, which must match the dataset
    ''' name inside the report file. When ClsLicense.strForTest is 1, the viewer is prepared but not
    ''' shown.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptOPservice.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' chkCHRONIC and chkCHRONIC2 exclude each other, and ticking either one also clears both
    ''' dental boxes. A dental box can still be ticked afterwards, so a chronic filter and a dental
    ''' filter can be combined.
    ''' </summary>
    Private Sub chkCHRONIC2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCHRONIC2.Click
        If chkCHRONIC2.Checked = True Then
            chkCHRONIC.Checked = False
            chkDental1.Checked = False
            chkDental2.Checked = False

        End If
    End Sub

    Private Sub chkCHRONIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCHRONIC.Click
        If chkCHRONIC.Checked = True Then
            chkCHRONIC2.Checked = False
            chkDental1.Checked = False
            chkDental2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Committing a main unit is what normally enables the show button.
    ''' </summary>
    Private Sub cboHMAIN_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHMAIN.SelectionChangeCommitted
        cmdShow2.Enabled = True
    End Sub

    ''' <summary>
    ''' Uses the same binding as cmdPrintReport2_Click, with the rptOPservice2 layout over the same
    ''' dsRpt table.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmReportView
        Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptOPservice2.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Builds the UC summary without using the on-screen listing. It takes visits of type 0100 in
    ''' the range, with diagnoses of type 1 and providers with STATUS_AF 1, and groups them by main
    ''' unit. For four provider-type buckets (01, 02, 06 and all other types), each split by whether
    ''' SUBINSTYPE is 89, it counts distinct visits and sums PRICE. The chronic, dental, UC and
    ''' provider filters and the selected unit are not applied.
    ''' </summary>
    Private Sub cmdPrintUC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintUC.Click
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAIN,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE NOT IN('01','02','06') AND SUBINSTYPE = '89' THEN A.SEQ END)) AS COUNT1,SUM(CASE WHEN PROVIDERTYPE NOT IN('01','02','06') AND SUBINSTYPE = '89' THEN A.PRICE END) AS PRICE1,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE IN('01') AND SUBINSTYPE = '89' THEN A.SEQ END)) AS COUNT2,SUM(CASE WHEN PROVIDERTYPE IN('01') AND SUBINSTYPE = '89' THEN A.PRICE END) AS PRICE2,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE IN('02') AND SUBINSTYPE = '89' THEN A.SEQ END)) AS COUNT3,SUM(CASE WHEN PROVIDERTYPE IN('02') AND SUBINSTYPE = '89' THEN A.PRICE END) AS PRICE3,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE IN('06') AND SUBINSTYPE = '89' THEN A.SEQ END)) AS COUNT4,SUM(CASE WHEN PROVIDERTYPE IN('06') AND SUBINSTYPE = '89' THEN A.PRICE END) AS PRICE4,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE NOT IN('01','02','06') AND SUBINSTYPE <> '89' THEN A.SEQ END)) AS COUNT1_2,SUM(CASE WHEN PROVIDERTYPE NOT IN('01','02','06') AND SUBINSTYPE <>'89' THEN A.PRICE END) AS PRICE1_2,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE IN('01') AND SUBINSTYPE <> '89' THEN A.SEQ END)) AS COUNT2_2,SUM(CASE WHEN PROVIDERTYPE IN('01') AND SUBINSTYPE <> '89' THEN A.PRICE END) AS PRICE2_2,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE IN('02') AND SUBINSTYPE <> '89' THEN A.SEQ END)) AS COUNT3_2,SUM(CASE WHEN PROVIDERTYPE IN('02') AND SUBINSTYPE <> '89' THEN A.PRICE END) AS PRICE3_2,COUNT(DISTINCT(CASE WHEN PROVIDERTYPE IN('06') AND SUBINSTYPE <> '89' THEN A.SEQ END)) AS COUNT4_2,SUM(CASE WHEN PROVIDERTYPE IN('06') AND SUBINSTYPE <> '89' THEN A.PRICE END) AS PRICE4_2", _
                              "m_service A JOIN m_diagnosis_opd B ON(A.SEQ = B.SEQ) JOIN m_provider C ON(B.PROVIDER = C.PROVIDER)", _
                                               " WHERE A.STATUS_AF <> '8' AND C.STATUS_AF = '1' AND DIAGTYPE = '1' AND A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.INSTYPE = '0100' AND " & ModVariable.vICD10OP & "  GROUP BY MAIN")

        ' With no rows, nothing is shown and no message appears. A bucket with no visits gets 0
        ' from COUNT but NULL from SUM, which reaches the report as an empty field.
        If ds.Tables(0).Rows.Count > 0 Then

            ' DisplayData2 must run before the binding, because it replaces the table that is read
            ' from dsRpt2.
            DisplayData2(ds)

            Dim frm As New frmReportView
            Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptOPserviceUC.rdlc"
            frm.ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.Value = dsRpt2.Tables(0)
            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
                Exit Sub
            Else
                frm.ShowDialog()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Maps each grouped row from cmdPrintUC_Click to one report row. FIELD1 holds the title with
    ''' the date range and FIELD2 the unit name, both the same on every row, and FIELD3 names the
    ''' main unit. FIELD4 to FIELD11 hold the count and price pairs for SUBINSTYPE 89, in the bucket
    ''' order other types, 01, 02, 06. FIELD12 to FIELD19 hold the same pairs for the other
    ''' subtypes.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arg As String() = Nothing
        Dim c1, c2, c3, c4, c5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15, c16, c17, c18, c19 As DataColumn
        Dim dr, dr3 As DataRow
        Dim dt As DataTable

        Dim li As ListViewItem

        Dim tmpPrename, tmpcid, tmpPID, tmpSEQ, tmpDoctor, tmpAge, tmpDateserv As String
        Dim tmpPdx, tmpDateserv2, tmpHN As String

        tmpAge = ""
        tmpPrename = ""
        tmpPdx = ""
        tmpDoctor = ""
        tmpSEQ = ""

        dt = New DataTable()
        dt.Clear()

        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        c5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        c16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        c17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        c18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        c19 = New DataColumn("FIELD19", Type.GetType("System.String"))

        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)
        dt.Columns.Add(c16)
        dt.Columns.Add(c17)
        dt.Columns.Add(c18)
        dt.Columns.Add(c19)

        tmpPID = ""
        tmpcid = ""
        tmpDateserv = ""
        tmpDateserv2 = ""
        tmpDoctor = ""
        tmpSEQ = ""
        tmpHN = ""

        'active 23/03/2018
        Try

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' As in DisplayData, dsRpt2 is emptied on each pass and gets the finished table
                ' once, after the loop. An exception leaves it without a table.
                dsRpt2.Tables.Clear()

                dr3 = dt.NewRow()

                dr3("FIELD1") = "แบบสรุปรายงานหารให้บริหารบัตรประกันสุขภาพถ้วนหน้า ตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                dr3("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' SELECT_NAME_HOSPITAL turns the grouped MAIN code into a name.
                dr3("FIELD3") = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("MAIN"))

                dr3("FIELD4") = dr("COUNT1")
                dr3("FIELD5") = dr("PRICE1")
                dr3("FIELD6") = dr("COUNT2")
                dr3("FIELD7") = dr("PRICE2")
                dr3("FIELD8") = dr("COUNT3")
                dr3("FIELD9") = dr("PRICE3")
                dr3("FIELD10") = dr("COUNT4")
                dr3("FIELD11") = dr("PRICE4")

                dr3("FIELD12") = dr("COUNT1_2")
                dr3("FIELD13") = dr("PRICE1_2")
                dr3("FIELD14") = dr("COUNT2_2")
                dr3("FIELD15") = dr("PRICE2_2")
                dr3("FIELD16") = dr("COUNT3_2")
                dr3("FIELD17") = dr("PRICE3_2")
                dr3("FIELD18") = dr("COUNT4_2")
                dr3("FIELD19") = dr("PRICE4_2")

                dt.Rows.Add(dr3)
            Next

            dsRpt2.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The dental boxes exclude each other but, unlike the chronic boxes, leave the chronic choice
    ''' unchanged.
    ''' </summary>
    Private Sub chkDental1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDental1.Click
        If chkDental1.Checked = True Then
            chkDental2.Checked = False
        End If
    End Sub

    Private Sub chkDental2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDental2.Click
        If chkDental2.Checked = True Then
            chkDental1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the rptOPservice3 layout over the same dsRpt table.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmReportView
        Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptOPservice3.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' CheckBox1 switches the listing to all insurance types and main units. Ticking it enables
    ''' showing at once and locks cboINSTYPE, whose value cmdShow2_Click then ignores. Unticking it
    ''' disables showing until a unit, or a type with no units, is committed again.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            cmdShow2.Enabled = True
            cboINSTYPE.Enabled = False
        Else
            cmdShow2.Enabled = False
            cboINSTYPE.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Uses the rptOPservice4 layout over the same dsRpt table.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As New frmReportView
        Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptOPservice4.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Builds the per-visit detail report from ds2, the rows of the last listing, not from dsRpt.
    ''' For each visit it adds text blocks for the patient, insurance type, diagnoses, drugs,
    ''' procedures and costs, running three more queries per visit by SEQ. A failure shows the HN
    ''' reached and returns without opening the report.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Cursor.Current = Cursors.WaitCursor

        Dim tmpNO As String = ""
        Dim tmpHN As String = ""

        Dim arg As String() = Nothing
        ' Only FIELD1 to FIELD9 are filled; the other columns stay null.
        Dim c1, c2, c3, c4, c5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15 As DataColumn
        Dim dr, dr3 As DataRow
        Dim dt As DataTable

        Dim tmpAge, tmpProcedNameBox As String

        dt = New DataTable()
        dt.Clear()

        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        c5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)

        Dim tmpPrename As String = ""
        tmpAge = ""
        tmpProcedNameBox = ""

        Dim tmpPdx, tmpDrugNameBox As String
        tmpDrugNameBox = ""
        tmpPdx = ""

        Dim dsOpd, dsDrug, dsProced As DataSet
        'active 23/03/2018
        Try

            ' Rows follow ds2 order, so the FIELD2 numbers match the listing. dsRpt3 is emptied on
            ' each pass and gets the table only after the loop.
            For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1

                tmpNO = (i + 1).ToString
                dr = ds2.Tables(0).Rows(i)
                dsRpt3.Tables.Clear()

                dr3 = dt.NewRow()

                ' FIELD1 holds the unit name from SELECT_NAME_HCODE for ModVariable.vHcode, with
                ' the short prefix expanded, and the date range in the long d MMMM yyyy form.
                dr3("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ข้อมูลการให้บริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                dr3("FIELD2") = tmpNO

                ' DATE_SERV gets the same +543 year shift before it is parsed and formatted.
                dr3("FIELD3") = DateTime.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                dr3("FIELD4") = dr("HN")
                tmpHN = dr("HN")

                ' Age here is measured up to the service date, not up to now, and is written as
                ' years/months/days; a span of 400 days gives 1/1/4 by the same year-1
                ' construction used in DisplayData. A null or empty BIRTH gives a no-data text. A
                ' date rejected by ModEnCrypt.CheckDate gives an empty age, and a birth on or
                ' after the service date gives an error text.
                If IsDBNull(dr("BIRTH")) = True Then
                    tmpAge = "ไม่มีข้อมูล"
                Else

                    If dr("BIRTH") <> "" Then

                        Dim tmpDateBirth As String = CStr(CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)

                        'เช็คเบิร์ดเดย์ให้ผ่านกฎคำนวณของระบบ
                        If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            'รับค่าวันเดือนปีนี้

                            Dim tmpDateServ As String = CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4)
                            Dim I_Dateserv As DateTime = DateTime.ParseExact(tmpDateServ, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                            'รับค่าวันเกิด
                            Dim I_Birth As DateTime = DateTime.ParseExact(tmpDateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                            'ประกาศตัวแปร
                            Dim I_Year As Integer = 0
                            Dim I_Month As Integer = 0
                            Dim I_Day As Integer = 0
                            Dim I_TotalDate As String = Nothing

                            'เช็ควันเกิดที่ส่งมา เทียบกับ วันที่รับบริการ
                            If I_Birth < I_Dateserv Then

                                Dim item As System.TimeSpan
                                item = I_Dateserv - I_Birth 'ความต่างของวันที่รับบริการ ลบ วันเกิด
                                Dim npDate As DateTime = New DateTime(item.Ticks) 'เมื่อได้ค่าวันเกิดและวันที่รับบริการแล้ว นำค่าจาก item มาใส่ใน datetime

                                I_Year = npDate.Year - 1
                                I_Month = npDate.Month - 1
                                I_Day = npDate.Day - 1

                                tmpAge = I_Year.ToString & "/" & I_Month.ToString & "/" & I_Day.ToString
                            Else
                                tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            tmpAge = ""
                        End If
                    Else
                        tmpAge = "ไม่มีข้อมูล"
                    End If
                End If

                ' A null PRENAME reuses the title from an earlier visit.
                If Not IsDBNull(dr("PRENAME")) = True Then
                    tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(dr("PRENAME")))
                End If

                ' Any failure in a decode or in the address lookup replaces the whole patient
                ' block with an error text, so one bad field hides the rest of the block.
                Try
                    dr3("FIELD5") = tmpPrename & ModEnCrypt.Decode(CStr(dr("NAME"))) & " " & ModEnCrypt.Decode(CStr(dr("LNAME"))) & vbNewLine & "เลขประชาชน : " & ModEnCrypt.Decode(CStr(dr("CID"))) & vbNewLine & "อายุ : " & tmpAge & vbNewLine & "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(CStr(dr("PID")))
                Catch ex As Exception
                    dr3("FIELD5") = "มีข้อผิดพลาด!!!"
                End Try

                dr3("FIELD6") = "สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(CStr(dr("INSTYPE"))) & vbNewLine & "เลขบัตร : " & dr("INSID") & vbNewLine & "หน่วยบริการหลัก : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CStr(dr("MAIN")))

                ' The visit's diagnoses are read in DIAGTYPE order. The first is labelled PDx and
                ' its provider's name becomes the diagnosing provider; later ones are labelled SDx
                ' and numbered from 1. With no diagnosis rows the box is a single apostrophe, and
                ' tmpPdx keeps the provider from an earlier visit.
                dsOpd = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & EscapeSql(dr("SEQ")) & "' ORDER BY DIAGTYPE")
                If dsOpd.Tables(0).Rows.Count > 0 Then
                    For x = 0 To dsOpd.Tables(0).Rows.Count - 1
                        If x = 0 Then
                            tmpProcedNameBox = "PDx : " & dsOpd.Tables(0).Rows(x).Item("DIAGCODE") & " " & dsOpd.Tables(0).Rows(x).Item("DESC_THAI")
                            tmpPdx = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(CStr(dsOpd.Tables(0).Rows(x).Item("PROVIDER")))
                        Else
                            tmpProcedNameBox = tmpProcedNameBox & vbNewLine & "SDx : " & x.ToString & ". " & dsOpd.Tables(0).Rows(x).Item("DIAGCODE") & " " & dsOpd.Tables(0).Rows(x).Item("DESC_THAI")
                        End If
                    Next
                Else
                    tmpProcedNameBox = "'"
                End If

                ' FIELD7 must be built before the procedure query below, because that query reuses
                ' tmpProcedNameBox and overwrites the diagnosis text.
                dr3("FIELD7") = "อาการสำคัญ : " & dr("CHIEFCOMP") & vbNewLine & tmpProcedNameBox & vbNewLine & "ผู้วินิจฉัย/รักษา : " & tmpPdx

                ' The visit's drugs become a numbered list, each entry a name followed by its
                ' amount in parentheses. With no drugs the list is empty.
                dsDrug = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT", "m_drug_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & EscapeSql(dr("SEQ")) & "'")
                If dsDrug.Tables(0).Rows.Count > 0 Then
                    For l = 0 To dsDrug.Tables(0).Rows.Count - 1
                        If l = 0 Then
                            tmpDrugNameBox = (l + 1).ToString & ". " & dsDrug.Tables(0).Rows(l).Item("DNAME") & " (" & dsDrug.Tables(0).Rows(l).Item("AMOUNT") & ")"
                        Else
                            tmpDrugNameBox = tmpDrugNameBox & vbNewLine & (l + 1).ToString & ". " & dsDrug.Tables(0).Rows(l).Item("DNAME") & " (" & dsDrug.Tables(0).Rows(l).Item("AMOUNT") & ")"
                        End If
                    Next
                Else
                    tmpDrugNameBox = ""
                End If

                ' Procedures take their descriptions from l_icd9 and become a numbered list of
                ' code and description. With no procedures the list is empty.
                dsProced = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & EscapeSql(dr("SEQ")) & "'")
                If dsProced.Tables(0).Rows.Count > 0 Then
                    For k = 0 To dsProced.Tables(0).Rows.Count - 1
                        If k = 0 Then
                            tmpProcedNameBox = (k + 1).ToString & ". " & dsProced.Tables(0).Rows(k).Item("PROCEDCODE") & " " & dsProced.Tables(0).Rows(k).Item("DESC_THA")
                        Else
                            tmpProcedNameBox = tmpProcedNameBox & vbNewLine & (k + 1).ToString & ". " & dsProced.Tables(0).Rows(k).Item("PROCEDCODE") & " " & dsProced.Tables(0).Rows(k).Item("DESC_THA")
                        End If
                    Next
                Else
                    tmpProcedNameBox = ""
                End If

                dr3("FIELD8") = "ยา : " & vbNewLine & tmpDrugNameBox & vbNewLine & "หัตถการ : " & vbNewLine & tmpProcedNameBox
                ' Cost, price and actual pay are printed as stored, with no formatting.
                dr3("FIELD9") = "ต้นทุน : " & dr("COST") & vbNewLine & "ค่าบริการ : " & dr("PRICE") & vbNewLine & "จ่ายจริง : " & dr("ACTUALPAY")
                dt.Rows.Add(dr3)

            Next

            dsRpt3.Tables.Add(dt)

        Catch ex As Exception
            ' On failure the partly built table is dropped: dsRpt3 stays empty and the report is
            ' not opened.
            MessageBox.Show(ex.Message, "Error002 : " & tmpHN, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

        Dim frm As New frmReportView
        Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' Binds dsRpt3 to rptServiceReport.rdlc under the same DataSet20F name. The test flag
        ' again skips showing the viewer.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptServiceReport.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt3.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If

    End Sub
End Class
