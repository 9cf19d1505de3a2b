' Builds four lab-result registers for a chosen service-date range, shows them in ListView1 and
' hands the same rows to a local RDLC report. A radio button picks the layout. Its handler
' rebuilds the list columns and disables printing, cmdProcess_Click runs the matching ShowData
' query, and ShowData passes the rows to the matching DisplayData method. That method fills the
' list and a string-only DataTable of FIELDn columns, which it leaves in the form-level dsRpt for
' cmdPrintReport1_Click to bind as report data source "DataSet20F". Printing is enabled only after
' a query returns rows.
Imports Microsoft.Reporting.WinForms

''' <summary>
''' The option-to-method mapping crosses for the first two layouts. RadioButton1 runs ShowData2 and
''' DisplayData2 and prints rptLabReport1.rdlc, while RadioButton2 runs ShowData1 and DisplayData1
''' and prints rptLabReport2.rdlc. RadioButton4 pairs with ShowData3 and rptLabReport3.rdlc, and
''' RadioButton6 with ShowData4 and rptLabReport4.rdlc. A new layout needs changes in
''' cmdProcess_Click, cmdPrintReport1_Click and a column-building handler together, with the list
''' columns in the order the DisplayData method adds cells.
''' </summary>
Public Class frmLabReport1
    ''' <summary>
    ''' dsRpt carries the report table from a query run to a print. Each DisplayData method clears
    ''' its Tables collection and, once its loop completes, adds one new table, so after a completed
    ''' run Tables(0) is that run's table. Being a form-level instance, it keeps that table until
    ''' the next run or until the form closes.
    ''' </summary>
    Dim ds As DataSet, dsRpt As New DataSet, dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without an As clause, so it is typed Object and its Name and value members are
    ''' reached through late binding. The one instance is reused by every print, with value pointed
    ''' at the current dsRpt table each time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Builds the default column layout, which is identical to the RadioButton1 layout, so the form
    ''' opens ready for the cell order DisplayData2 produces. Printing starts disabled because dsRpt
    ''' has no table until a query succeeds. PID and CID get width 0, so their cells are still
    ''' filled by DisplayData1 and DisplayData2 but stay invisible.
    ''' </summary>
    Private Sub frmLabReport1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cmdPrintReport1.Enabled = False

        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("FBS", 80, HorizontalAlignment.Center)
            .Columns.Add("CHOL", 80, HorizontalAlignment.Center)
            .Columns.Add("TG", 80, HorizontalAlignment.Center)
            .Columns.Add("URIC", 80, HorizontalAlignment.Center)
            .Columns.Add("BUN", 80, HorizontalAlignment.Center)
            .Columns.Add("CR", 80, HorizontalAlignment.Center)
            .Columns.Add("HDL", 80, HorizontalAlignment.Center)
            .Columns.Add("LDL", 80, HorizontalAlignment.Center)
            .Columns.Add("HBA1C", 80, HorizontalAlignment.Center)
        End With
        ' Columns and sub-items are displayed only in Details view; every layout handler sets this
        ' again after rebuilding the columns.
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    ''' <summary>
    ''' Runs the query for the RadioButton2 layout: one row per person and service date with 23 lab
    ''' results spread into named columns. It passes the rows to DisplayData1, updates the count
    ''' label and enables printing when anything was found. The form-level dsRpt is filled as a side
    ''' effect of DisplayData1.
    ''' </summary>
    Private Sub ShowData1()

        Dim ds As DataSet
        Dim vCurrentDate, v_year_formated As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Substring returns text, and VB's minus between a String and an Integer converts the text
        ' to a number, so "2556" - 543 is 2013, stored back as the string "2013". The WHERE clause
        ' below applies the same step to both picker values: a picker text "25560308" becomes
        ' "2013" followed by "0308", giving "20130308". The pickers are formatted with the current
        ' culture, so the digits that arrive here depend on it.
        v_year_formated = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543
        vCurrentDate = v_year_formated & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim vsql = ""
        Dim vSqlDept = ""
        Dim vSqlFilter = ""
        Dim vSqlFilter2 = ""

        Dim sqlLimit = ""

        ' RadioButton3 chooses ascending service dates; anything else gives newest first.
        ' B.D_UPDATE is ascending in both cases, so rows sharing a DATE_SERV stay in update order.
        ' The chosen text is appended after GROUP BY, which is why it starts with a space and
        ' ORDER BY.
        If RadioButton3.Checked = True Then
            sqlLimit = " ORDER BY DATE_SERV,B.D_UPDATE "
        Else
            sqlLimit = " ORDER BY DATE_SERV DESC,B.D_UPDATE"
        End If

        ' Each SUM(CASE ...) turns the lab rows of one PID and DATE_SERV group into one column per
        ' l_lab_report ROWID: rows of other codes yield NULL, which SUM ignores. A code absent
        ' from the group leaves the column NULL, shown as a blank cell by DisplayData1, while two
        ' results of the same code on one day add up, so FBS 95 and 105 give 200. BIRTH and SEQ
        ' are selected for the age and per-visit lookups in DisplayData1. The three arguments are
        ' the select list, the FROM and JOIN text, and the WHERE-onward tail.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,DATE_SERV,SEQ,BIRTH, " & _
                                      "SUM(CASE WHEN C.ROWID = '1' THEN LABRESULT END) AS FBS, " & _
                                      "SUM(CASE WHEN C.ROWID = '2' THEN LABRESULT END) AS DTX, " & _
                                      "SUM(CASE WHEN C.ROWID = '3' THEN LABRESULT END) AS HbA1C, " & _
                                      "SUM(CASE WHEN C.ROWID = '4' THEN LABRESULT END) AS Hb, " & _
                                      "SUM(CASE WHEN C.ROWID = '5' THEN LABRESULT END) AS Hct, " & _
                                      "SUM(CASE WHEN C.ROWID = '6' THEN LABRESULT END) AS BUN, " & _
                                      "SUM(CASE WHEN C.ROWID = '7' THEN LABRESULT END) AS CR, " & _
                                      "SUM(CASE WHEN C.ROWID = '8' THEN LABRESULT END) AS eGFR, " & _
                                      "SUM(CASE WHEN C.ROWID = '9' THEN LABRESULT END) AS TRI, " & _
                                      "SUM(CASE WHEN C.ROWID = '10' THEN LABRESULT END) AS CHO, " & _
                                      "SUM(CASE WHEN C.ROWID = '11' THEN LABRESULT END) AS HDL, " & _
                                      "SUM(CASE WHEN C.ROWID = '12' THEN LABRESULT END) AS LDL, " & _
                                      "SUM(CASE WHEN C.ROWID = '13' THEN LABRESULT END) AS D_LDL, " & _
                                      "SUM(CASE WHEN C.ROWID = '14' THEN LABRESULT END) AS URIC, " & _
                                      "SUM(CASE WHEN C.ROWID = '15' THEN LABRESULT END) AS FT3, " & _
                                      "SUM(CASE WHEN C.ROWID = '16' THEN LABRESULT END) AS FT4, " & _
                                      "SUM(CASE WHEN C.ROWID = '17' THEN LABRESULT END) AS TSH, " & _
                                      "SUM(CASE WHEN C.ROWID = '18' THEN LABRESULT END) AS Na, " & _
                                      "SUM(CASE WHEN C.ROWID = '19' THEN LABRESULT END) AS K, " & _
                                      "SUM(CASE WHEN C.ROWID = '20' THEN LABRESULT END) AS Cl, " & _
                                      "SUM(CASE WHEN C.ROWID = '21' THEN LABRESULT END) AS CO2, " & _
                                      "SUM(CASE WHEN C.ROWID = '22' THEN LABRESULT END) AS UMB, " & _
                                      "SUM(CASE WHEN C.ROWID = '23' THEN LABRESULT END) AS UA", _
                                      "m_person A JOIN m_labfu B ON(A.PID = B.PID) JOIN l_lab_report C ON(B.LAB_CODE = C.LAB_CODE)", _
                                      " WHERE B.STATUS_AF <> '8' AND (DATE_SERV >= '" & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(4, 4) & "'" & _
                                      " AND DATE_SERV <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(4, 4) & "' ) " & _
                                      " GROUP BY PID,DATE_SERV " & sqlLimit & " ")


        ' DisplayData1 runs only for a non-empty result. The label uses "#,##0", so 1234 rows show
        ' as 1,234. On an empty result the list is cleared and printing disabled, so the previous
        ' table still sitting in dsRpt cannot be reached through this button.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData1(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Me.cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            Me.cmdPrintReport1.Enabled = False
        End If

        ' Pairs with the WaitCursor set at the start; it is reached only when no exception escapes
        ' the query or the display call.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Query for the RadioButton1 layout, which prints with rptLabReport1.rdlc. It returns nine
    ''' result columns per person and service date and feeds them to DisplayData2. Apart from the
    ''' select list it shares the filter, grouping and ordering of ShowData1.
    ''' </summary>
    Private Sub ShowData2()

        Dim ds As DataSet
        Dim vCurrentDate, v_year_formated As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        v_year_formated = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543
        vCurrentDate = v_year_formated & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim vsql = ""
        Dim vSqlDept = ""
        Dim vSqlFilter = ""
        Dim vSqlFilter2 = ""

        Dim sqlLimit = ""

        If RadioButton3.Checked = True Then
            sqlLimit = " ORDER BY DATE_SERV,B.D_UPDATE "
        Else
            sqlLimit = " ORDER BY DATE_SERV DESC,B.D_UPDATE"
        End If

        ' FBS here adds ROWID 1 and ROWID 2 together: a day with only one of them shows that
        ' value, and a day with both, say 100 and 110, shows 210. ROWID 3 is read into the HB
        ' column, the last cell of the list. Both date bounds are inclusive, and m_labfu rows
        ' whose STATUS_AF is '8' are excluded, as in every ShowData method.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,DATE_SERV,SEQ, " & _
                                      "SUM(CASE WHEN C.ROWID = '1' OR C.ROWID = '2'  THEN LABRESULT END) AS FBS, " & _
                                      "SUM(CASE WHEN C.ROWID = '10' THEN LABRESULT END) AS CHOL, " & _
                                      "SUM(CASE WHEN C.ROWID = '9' THEN LABRESULT END) AS TG, " & _
                                      "SUM(CASE WHEN C.ROWID = '14' THEN LABRESULT END) AS URIC, " & _
                                      "SUM(CASE WHEN C.ROWID = '6' THEN LABRESULT END) AS BUN, " & _
                                      "SUM(CASE WHEN C.ROWID = '7' THEN LABRESULT END) AS CR, " & _
                                      "SUM(CASE WHEN C.ROWID = '11' THEN LABRESULT END) AS HDL, " & _
                                      "SUM(CASE WHEN C.ROWID = '12' THEN LABRESULT END) AS LDL, " & _
                                      "SUM(CASE WHEN C.ROWID = '3' THEN LABRESULT END) AS HB", _
                                      "m_person A JOIN m_labfu B ON(A.PID = B.PID) JOIN l_lab_report C ON(B.LAB_CODE = C.LAB_CODE)", _
                                      " WHERE B.STATUS_AF <> '8' AND (DATE_SERV >= '" & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(4, 4) & "'" & _
                                      " AND DATE_SERV <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(4, 4) & "' ) " & _
                                      " GROUP BY PID,DATE_SERV " & sqlLimit & " ")

        ' Same outcome handling as ShowData1, but the rows go to DisplayData2, whose cell order
        ' matches the RadioButton1 columns.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Me.cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            Me.cmdPrintReport1.Enabled = False
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Query for the RadioButton4 layout: one row per person and service date. Each row marks which
    ''' of 20 lab codes were recorded and which COLOR values from l_labprice appear among them, and
    ''' is fed to DisplayData3. The IN list restricts rows to the same 20 ROWIDs that have L
    ''' columns, so a group made only of other codes does not appear.
    ''' </summary>
    Private Sub ShowData3()

        Dim ds As DataSet
        Dim vCurrentDate, v_year_formated As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        v_year_formated = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543
        vCurrentDate = v_year_formated & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim vsql = ""
        Dim vSqlDept = ""
        Dim vSqlFilter = ""
        Dim vSqlFilter2 = ""

        Dim sqlLimit = ""

        If RadioButton3.Checked = True Then
            sqlLimit = " ORDER BY DATE_SERV,B.D_UPDATE "
        Else
            sqlLimit = " ORDER BY DATE_SERV DESC,B.D_UPDATE"
        End If

        ' Here the SUM(CASE ...) columns sum DATE_SERV instead of a result. DisplayData3 only
        ' checks them for NULL, so an L column is non-NULL exactly when that code was recorded in
        ' the group, and the summed number is never shown. The T columns apply COUNT(DISTINCT ...)
        ' to a single possible value, so each is 1 when any lab in the group has that D.COLOR and
        ' 0 otherwise, never NULL. The join to l_labprice can repeat rows per lab code without
        ' changing either outcome.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,DATE_SERV,SEQ,BIRTH, " & _
                                      "SUM(CASE WHEN C.ROWID = '1' THEN DATE_SERV END) AS L1, " & _
                                      "SUM(CASE WHEN C.ROWID = '6' THEN DATE_SERV END) AS L6, " & _
                                      "SUM(CASE WHEN C.ROWID = '7' THEN DATE_SERV END) AS L7, " & _
                                      "SUM(CASE WHEN C.ROWID = '14' THEN DATE_SERV END) AS L14, " & _
                                      "SUM(CASE WHEN C.ROWID = '10' THEN DATE_SERV END) AS L10, " & _
                                      "SUM(CASE WHEN C.ROWID = '11' THEN DATE_SERV END) AS L11, " & _
                                      "SUM(CASE WHEN C.ROWID = '12' THEN DATE_SERV END) AS L12, " & _
                                      "SUM(CASE WHEN C.ROWID = '9' THEN DATE_SERV END) AS L9, " & _
                                      "SUM(CASE WHEN C.ROWID = '25' THEN DATE_SERV END) AS L25, " & _
                                      "SUM(CASE WHEN C.ROWID = '26' THEN DATE_SERV END) AS L26, " & _
                                      "SUM(CASE WHEN C.ROWID = '27' THEN DATE_SERV END) AS L27, " & _
                                      "SUM(CASE WHEN C.ROWID = '3' THEN DATE_SERV END) AS L3, " & _
                                      "SUM(CASE WHEN C.ROWID = '28' THEN DATE_SERV END) AS L28, " & _
                                      "SUM(CASE WHEN C.ROWID = '29' THEN DATE_SERV END) AS L29, " & _
                                      "SUM(CASE WHEN C.ROWID = '17' THEN DATE_SERV END) AS L17, " & _
                                      "SUM(CASE WHEN C.ROWID = '15' THEN DATE_SERV END) AS L15, " & _
                                      "SUM(CASE WHEN C.ROWID = '16' THEN DATE_SERV END) AS L16, " & _
                                      "SUM(CASE WHEN C.ROWID = '30' THEN DATE_SERV END) AS L30, " & _
                                      "SUM(CASE WHEN C.ROWID = '31' THEN DATE_SERV END) AS L31, " & _
                                      "SUM(CASE WHEN C.ROWID = '32' THEN DATE_SERV END) AS L32, " & _
                                      "COUNT(DISTINCT(CASE WHEN D.COLOR = '5' THEN COLOR END)) AS T5, " & _
                                      "COUNT(DISTINCT(CASE WHEN D.COLOR = '3' THEN COLOR END)) AS T3, " & _
                                      "COUNT(DISTINCT(CASE WHEN D.COLOR = '4' THEN COLOR END)) AS T4, " & _
                                      "COUNT(DISTINCT(CASE WHEN D.COLOR = '2' THEN COLOR END)) AS T2", _
                                      "m_person A JOIN m_labfu B ON(A.PID = B.PID) JOIN l_lab_report C ON(B.LAB_CODE = C.LAB_CODE) JOIN l_labprice D ON(C.LAB_CODE = D.LAB_CODE)", _
                                       " WHERE B.STATUS_AF <> '8' AND (DATE_SERV >= '" & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(4, 4) & "'" & _
                                      " AND DATE_SERV <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(4, 4) & "' ) AND C.ROWID IN('1','6','7','14','10','11','12','9','25','26','27','3','28','29','17','15','16','30','31','32') " & _
                                      " GROUP BY A.PID,DATE_SERV " & sqlLimit & " ")

        ' Rows reach DisplayData3; the count shown is of person-and-date groups, not of individual
        ' lab rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Me.cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            Me.cmdPrintReport1.Enabled = False
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Query for the RadioButton6 layout: one row per person over the whole date range, marking
    ''' whether lab ROWIDs 29, 33, 34 and 23 were recorded, fed to DisplayData4. The join to m_anc
    ''' on SEQ keeps only lab rows whose service SEQ also has an m_anc row.
    ''' </summary>
    Private Sub ShowData4()

        Dim ds As DataSet
        Dim vCurrentDate, v_year_formated As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        v_year_formated = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543
        vCurrentDate = v_year_formated & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim vsql = ""
        Dim vSqlDept = ""
        Dim vSqlFilter = ""
        Dim vSqlFilter2 = ""

        Dim sqlLimit = ""

        If RadioButton3.Checked = True Then
            sqlLimit = " ORDER BY B.DATE_SERV,B.D_UPDATE "
        Else
            sqlLimit = " ORDER BY B.DATE_SERV DESC,B.D_UPDATE"
        End If

        ' The aliases L1, L6, L7 and L14 are reused from ShowData3, but here they hold ROWIDs 29,
        ' 33, 34 and 23 in that order; DisplayData4 reads them by these alias names. Because
        ' grouping is by A.PID only, a code recorded on any date in the range marks that person
        ' once, and the label's count is a count of people.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME, " & _
                                       "SUM(CASE WHEN C.ROWID = '29' THEN B.DATE_SERV END) AS L1, " & _
                                       "SUM(CASE WHEN C.ROWID = '33' THEN B.DATE_SERV END) AS L6, " & _
                                       "SUM(CASE WHEN C.ROWID = '34' THEN B.DATE_SERV END) AS L7, " & _
                                       "SUM(CASE WHEN C.ROWID = '23' THEN B.DATE_SERV END) AS L14", _
                                       "m_person A JOIN m_labfu B ON(A.PID = B.PID) JOIN l_lab_report C ON(B.LAB_CODE = C.LAB_CODE) " & _
                                      "JOIN l_labprice D ON(C.LAB_CODE = D.LAB_CODE) JOIN m_anc E ON(B.SEQ = E.SEQ)", _
                                       " WHERE B.STATUS_AF <> '8' AND (B.DATE_SERV >= '" & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(4, 4) & "'" & _
                                      " AND B.DATE_SERV <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(4, 4) & "' ) AND C.ROWID IN('29','33','34','23') " & _
                                      " GROUP BY A.PID " & sqlLimit & " ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData4(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Me.cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            Me.cmdPrintReport1.Enabled = False
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns each ShowData1 row into a 29-cell list item and a report row of FIELD1–FIELD40
    ''' strings. It adds per-row lookups for age, the m_service values WEIGHT, HEIGHT, SBP and DBP,
    ''' and three "/" flags. Cells are added in the fixed order of the RadioButton2 columns, so a
    ''' result must be inserted in both places at the same position. Each row can cost up to six
    ''' business-layer calls: prefix, unit name, service values and three flag queries.
    ''' </summary>
    Private Sub DisplayData1(ByVal ds As DataSet)

        Dim i As Integer
        Dim dt() As String = Nothing

        Dim tmpPID As String = ""
        Dim tmpPreName As String = ""
        Dim tmpName As String = ""
        Dim tmpLastName As String = ""
        Dim tmpCID As String = ""
        Dim tmpDate_Serv As String = ""
        Dim tmpCHOL As String = ""
        Dim tmpTG As String = ""
        Dim tmpURIC As String = ""
        Dim tmpUC As String = "0.00"
        Dim tmpBUN As String = ""
        Dim tmpCR As String = ""
        Dim tmpHDL As String = ""
        Dim tmpLDL As String = ""
        Dim tmpHbA1C As String = ""
        Dim tmpFBS As String = ""
        Dim tmpDTX As String = ""
        Dim tmpHb As String = ""
        Dim tmpHct As String = ""

        Dim tmpFT3 As String = ""
        Dim tmpFT4 As String = ""
        Dim tmpD_LDL As String = ""
        Dim tmpTSH As String = ""
        Dim tmpNa As String = ""
        Dim tmpK As String = ""
        Dim tmpCl As String = ""
        Dim tmpCO2 As String = ""
        Dim tmpUMB As String = ""
        Dim tmpUA As String = ""

        Dim tmpdatediff As String

        Dim dt_RPT As DataTable
        Dim dr As DataRow
        Dim dr_RPT As DataRow

        Dim No As String = ""

        ' All 40 columns are strings named FIELD1–FIELD40, and the report binds by these names.
        ' The variable names (Col_Month, Col_Age and so on) do not describe what is stored: FIELD2
        ' holds the header text and FIELD35 the service date.
        Dim Col_NO As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col_Month As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col_DATE_SERV As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col_NAME As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Col_Age As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Col_F2 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col_F3 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col_F4 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col_F5 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col_F6 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim Col_F7 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim Col_F8 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim Col_F9 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim Col_F10 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim Col_F11 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim Col_F12 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim Col_F13 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim Col_F14 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim Col_F15 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim Col_F16 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim Col_F17 As New DataColumn("FIELD21", Type.GetType("System.String"))
        Dim Col_F18 As New DataColumn("FIELD22", Type.GetType("System.String"))
        Dim Col_F19 As New DataColumn("FIELD23", Type.GetType("System.String"))
        Dim Col_F20 As New DataColumn("FIELD24", Type.GetType("System.String"))
        Dim Col_F21 As New DataColumn("FIELD25", Type.GetType("System.String"))
        Dim Col_F22 As New DataColumn("FIELD26", Type.GetType("System.String"))
        Dim Col_F23 As New DataColumn("FIELD27", Type.GetType("System.String"))

        Dim Col_F24 As New DataColumn("FIELD28", Type.GetType("System.String"))
        Dim Col_F25 As New DataColumn("FIELD29", Type.GetType("System.String"))
        Dim Col_F26 As New DataColumn("FIELD30", Type.GetType("System.String"))
        Dim Col_F27 As New DataColumn("FIELD31", Type.GetType("System.String"))
        Dim Col_F28 As New DataColumn("FIELD32", Type.GetType("System.String"))
        Dim Col_F29 As New DataColumn("FIELD33", Type.GetType("System.String"))
        Dim Col_F30 As New DataColumn("FIELD34", Type.GetType("System.String"))
        Dim Col_F31 As New DataColumn("FIELD35", Type.GetType("System.String"))
        Dim Col_F32 As New DataColumn("FIELD36", Type.GetType("System.String"))
        Dim Col_F33 As New DataColumn("FIELD37", Type.GetType("System.String"))
        Dim Col_F34 As New DataColumn("FIELD38", Type.GetType("System.String"))
        Dim Col_F35 As New DataColumn("FIELD39", Type.GetType("System.String"))
        Dim Col_F36 As New DataColumn("FIELD40", Type.GetType("System.String"))


        ' A new table per call, so each run starts with this schema and no rows; at the end it
        ' becomes the only table in dsRpt.
        dt_RPT = New DataTable

        dt_RPT.Clear()
        dt_RPT.Columns.Add(Col_NO)
        dt_RPT.Columns.Add(Col_Month)
        dt_RPT.Columns.Add(Col_DATE_SERV)
        dt_RPT.Columns.Add(Col_NAME)
        dt_RPT.Columns.Add(Col_Age)
        dt_RPT.Columns.Add(Col_F2)
        dt_RPT.Columns.Add(Col_F3)
        dt_RPT.Columns.Add(Col_F4)
        dt_RPT.Columns.Add(Col_F5)
        dt_RPT.Columns.Add(Col_F6)
        dt_RPT.Columns.Add(Col_F7)
        dt_RPT.Columns.Add(Col_F8)
        dt_RPT.Columns.Add(Col_F9)
        dt_RPT.Columns.Add(Col_F10)
        dt_RPT.Columns.Add(Col_F11)
        dt_RPT.Columns.Add(Col_F12)
        dt_RPT.Columns.Add(Col_F13)
        dt_RPT.Columns.Add(Col_F14)
        dt_RPT.Columns.Add(Col_F15)
        dt_RPT.Columns.Add(Col_F16)
        dt_RPT.Columns.Add(Col_F17)
        dt_RPT.Columns.Add(Col_F18)
        dt_RPT.Columns.Add(Col_F19)
        dt_RPT.Columns.Add(Col_F20)
        dt_RPT.Columns.Add(Col_F21)
        dt_RPT.Columns.Add(Col_F22)
        dt_RPT.Columns.Add(Col_F23)
        dt_RPT.Columns.Add(Col_F24)
        dt_RPT.Columns.Add(Col_F25)
        dt_RPT.Columns.Add(Col_F26)
        dt_RPT.Columns.Add(Col_F27)
        dt_RPT.Columns.Add(Col_F28)
        dt_RPT.Columns.Add(Col_F29)
        dt_RPT.Columns.Add(Col_F30)
        dt_RPT.Columns.Add(Col_F31)
        dt_RPT.Columns.Add(Col_F32)
        dt_RPT.Columns.Add(Col_F33)
        dt_RPT.Columns.Add(Col_F34)
        dt_RPT.Columns.Add(Col_F35)
        dt_RPT.Columns.Add(Col_F36)

        Dim ds3, ds4, ds5 As DataSet

        Try

            ' Clearing first leaves only this run's rows in the list. BeginUpdate suspends
            ' redrawing while the items are added and is paired with EndUpdate after the loop.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            ' i is the zero-based row index; i + 1 is used both as the visible number cell and as
            ' FIELD3, so list and report numbering agree.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' Emptying dsRpt on every pass means that after the loop only the table added at
                ' the end is in it; if an exception stops the loop, dsRpt stays empty.
                dsRpt.Tables.Clear()
                dr_RPT = dt_RPT.NewRow

                No = (i + 1).ToString


                ' The number becomes the item text, and each SubItems.Add that follows fills the
                ' next column. The count and order of Add calls below must match the RadioButton2
                ' header, 29 cells in all.
                Dim lvwFile As ListViewItem = ListView1.Items.Add(No)

                If Not IsDBNull(dr("PID")) Then
                    lvwFile.SubItems.Add(dr("PID"))
                Else
                    lvwFile.SubItems.Add("-")
                End If

                ' The value SELECT_NAME_PRENAME returns for the PRENAME code is placed directly
                ' before the decoded first name, with no space between them.
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                ' NAME and LNAME pass through ModEnCrypt.Decode. If decoding throws, the list
                ' shows a Thai error text, the report's name field is left blank and the row still
                ' continues. tmpPID, despite its name, holds this full name for FIELD4.
                Try
                    lvwFile.SubItems.Add(tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpPID = tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    lvwFile.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpPID = ""
                End Try


                If Not IsDBNull(dr("HN")) Then
                    lvwFile.SubItems.Add(dr("HN"))
                Else
                    lvwFile.SubItems.Add("-")
                End If

                ' CID is decoded the same way for the zero-width CID column; a decode failure only
                ' affects that cell.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        lvwFile.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        tmpCID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        lvwFile.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvwFile.SubItems.Add("-")
                End If

                ' DATE_SERV is read as yyyyMMdd text: for "20130308", "2013" + 543 gives 2556,
                ' because VB adds numerically when one operand is a number. "25560308" is then
                ' parsed with the current culture and rewritten as "d MMM yyyy" for both the cell
                ' and tmpDate_Serv. A value shorter than eight characters or not a valid date
                ' throws, and the outer Try ends the loop.
                If Not IsDBNull(dr("DATE_SERV")) Then
                    lvwFile.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDate_Serv = Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    lvwFile.SubItems.Add("")
                    tmpDate_Serv = ""
                End If

                ' Each result follows one pattern: the value's ToString goes to both the list cell
                ' and the matching tmp variable. A NULL, meaning no lab of that code in the group,
                ' becomes an empty string in both. Every tmp variable is assigned in both
                ' branches, so no value carries over from the previous row.
                If Not IsDBNull(dr("FBS")) Then
                    lvwFile.SubItems.Add(dr("FBS").ToString)
                    tmpFBS = dr("FBS").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpFBS = ""
                End If


                If Not IsDBNull(dr("DTX")) Then
                    lvwFile.SubItems.Add(dr("DTX").ToString)
                    tmpDTX = dr("DTX").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpDTX = ""
                End If


                If Not IsDBNull(dr("HbA1C")) Then
                    lvwFile.SubItems.Add(dr("HbA1C").ToString)
                    tmpHbA1C = dr("HbA1C").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpHbA1C = ""
                End If

                If Not IsDBNull(dr("Hb")) Then
                    lvwFile.SubItems.Add(dr("Hb").ToString)
                    tmpHb = dr("Hb").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpHb = ""
                End If

                If Not IsDBNull(dr("Hct")) Then
                    lvwFile.SubItems.Add(dr("Hct").ToString)
                    tmpHct = dr("Hct").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpHct = ""
                End If

                If Not IsDBNull(dr("BUN")) Then
                    lvwFile.SubItems.Add(dr("BUN").ToString)
                    tmpBUN = dr("BUN").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpBUN = ""
                End If

                If Not IsDBNull(dr("CR")) Then
                    lvwFile.SubItems.Add(dr("CR").ToString)
                    tmpCR = dr("CR").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpCR = ""
                End If


                ' Unlike the other results, a missing eGFR leaves the list cell blank but sets
                ' tmpUC to "0.00", which is what FIELD13 receives.
                If Not IsDBNull(dr("eGFR")) Then
                    lvwFile.SubItems.Add(dr("eGFR").ToString)
                    tmpUC = dr("eGFR").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpUC = "0.00"
                End If

                If Not IsDBNull(dr("TRI")) Then
                    lvwFile.SubItems.Add(dr("TRI").ToString)
                    tmpTG = dr("TRI").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpTG = ""
                End If

                If Not IsDBNull(dr("CHO")) Then
                    lvwFile.SubItems.Add(dr("CHO").ToString)
                    tmpCHOL = dr("CHO").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpCHOL = ""
                End If

                If Not IsDBNull(dr("HDL")) Then
                    lvwFile.SubItems.Add(dr("HDL").ToString)
                    tmpHDL = dr("HDL").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpHDL = ""
                End If

                If Not IsDBNull(dr("LDL")) Then
                    lvwFile.SubItems.Add(dr("LDL").ToString)
                    tmpLDL = dr("LDL").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpLDL = ""
                End If

                If Not IsDBNull(dr("D_LDL")) Then
                    lvwFile.SubItems.Add(dr("D_LDL").ToString)
                    tmpD_LDL = dr("D_LDL").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpD_LDL = ""
                End If

                If Not IsDBNull(dr("URIC")) Then
                    lvwFile.SubItems.Add(dr("URIC").ToString)
                    tmpURIC = dr("URIC").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpURIC = ""
                End If

                If Not IsDBNull(dr("FT3")) Then
                    lvwFile.SubItems.Add(dr("FT3").ToString)
                    tmpFT3 = dr("FT3").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpFT3 = ""
                End If

                If Not IsDBNull(dr("FT4")) Then
                    lvwFile.SubItems.Add(dr("FT4").ToString)
                    tmpFT4 = dr("FT4").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpFT4 = ""
                End If

                If Not IsDBNull(dr("TSH")) Then
                    lvwFile.SubItems.Add(dr("TSH").ToString)
                    tmpTSH = dr("TSH").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpTSH = ""
                End If

                If Not IsDBNull(dr("Na")) Then
                    lvwFile.SubItems.Add(dr("Na").ToString)
                    tmpNa = dr("Na").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpNa = ""
                End If

                If Not IsDBNull(dr("K")) Then
                    lvwFile.SubItems.Add(dr("K").ToString)
                    tmpK = dr("K").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpK = ""
                End If

                If Not IsDBNull(dr("Cl")) Then
                    lvwFile.SubItems.Add(dr("Cl").ToString)
                    tmpCl = dr("Cl").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpCl = ""
                End If

                If Not IsDBNull(dr("CO2")) Then
                    lvwFile.SubItems.Add(dr("CO2").ToString)
                    tmpCO2 = dr("CO2").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpCO2 = ""
                End If


                If Not IsDBNull(dr("UMB")) Then
                    lvwFile.SubItems.Add(dr("UMB").ToString)
                    tmpUMB = dr("UMB").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpUMB = ""
                End If


                If Not IsDBNull(dr("UA")) Then
                    lvwFile.SubItems.Add(dr("UA").ToString)
                    tmpUA = dr("UA").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpUA = ""
                End If

                ' Items at even indexes, the 1st, 3rd, 5th rows and so on, get a MintCream
                ' background to band the list.
                If (lvwFile.Index Mod 2 = 0) Then
                    lvwFile.BackColor = Color.MintCream
                End If

                ' FIELD1 and FIELD2 carry the same title and header text on every row, so the
                ' report can take them from any row.
                dr_RPT("FIELD1") = "ทะเบียนการส่งตรวจทางห้องปฎิบัติการ"
                ' FIELD2 starts with the service unit name from SELECT_NAME_HCODE(vHcode), with
                ' the text "รพ.สต." replaced by the longer wording, then a line break and the
                ' picker dates. These dates are formatted "d MMMM yyyy" straight from the pickers
                ' in the current culture, without the 543 step used in the query. The unit lookup
                ' runs again for every row.
                dr_RPT("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & _
                                    "แสดงข้อมูลรับบริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & "  ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                ' FIELD3–FIELD5 carry the row number, the composed name and HN. Results fill
                ' FIELD6–FIELD27 as assigned below, and the per-row extras fill FIELD28–FIELD36:
                ' service values 28–31, flags 32, 33 and 36, age 34 and service date 35.
                ' FIELD37–FIELD40 are not set here and stay null.
                dr_RPT("FIELD3") = (i + 1).ToString
                dr_RPT("FIELD4") = tmpPID
                dr_RPT("FIELD5") = (dr("HN"))
                dr_RPT("FIELD35") = tmpDate_Serv


                dr_RPT("FIELD6") = tmpFBS
                dr_RPT("FIELD7") = tmpDTX
                dr_RPT("FIELD8") = tmpHbA1C
                dr_RPT("FIELD9") = tmpHb
                dr_RPT("FIELD10") = tmpHct
                dr_RPT("FIELD11") = tmpBUN
                dr_RPT("FIELD12") = tmpCR
                dr_RPT("FIELD13") = tmpUC
                dr_RPT("FIELD14") = tmpTG
                dr_RPT("FIELD15") = tmpCHOL
                dr_RPT("FIELD16") = tmpHDL
                dr_RPT("FIELD17") = tmpLDL
                dr_RPT("FIELD18") = tmpD_LDL
                dr_RPT("FIELD19") = tmpURIC
                dr_RPT("FIELD20") = tmpFT3
                dr_RPT("FIELD21") = tmpFT4
                dr_RPT("FIELD22") = tmpNa
                dr_RPT("FIELD23") = tmpK
                dr_RPT("FIELD24") = tmpCl
                dr_RPT("FIELD25") = tmpCO2
                dr_RPT("FIELD26") = tmpUMB
                dr_RPT("FIELD27") = tmpUA

                ' Reset at the start of every row, so a row whose birth date cannot be used gets a
                ' blank FIELD34 instead of the previous person's age.
                tmpdatediff = ""
                If Not IsDBNull(dr("BIRTH")) Then
                    ' An empty BIRTH is skipped before Substring, which would throw on text
                    ' shorter than eight characters. BIRTH gets the same +543 step as DATE_SERV,
                    ' so both dates are parsed the same way before they are subtracted.
                    If dr("BIRTH") <> "" Then
                        Dim birth = (dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                        '22:13 08/03/2556 fix bug case not found
                        Dim datebirth = Date.ParseExact(birth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' The age is worked out only when ModEnCrypt.CheckDate returns True for
                        ' the birth date written as dd/MM/yyyy; otherwise FIELD34 stays blank.
                        If ModEnCrypt.CheckDate(datebirth.ToString("dd/MM/yyyy")) Then
                            '22:13 08/03/2556 fix bug case not found

                            Dim datex = (dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4)
                            Dim datex2 = Date.ParseExact(datex, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim baseDate = Date.ParseExact(birth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            ' Declare and initialize variable to hold the age.
                            Dim age As New Date
                            Dim tmpweight As Integer = 0
                            Dim tmpheight As Integer = 0
                            Dim tmpDbpSbp As Integer = 0
                            Dim sMonth As String = Nothing

                            ' Age is computed only when the birth date is strictly earlier than
                            ' the service date; an equal or later birth date leaves FIELD34 blank.
                            If Date.Compare(baseDate, datex2) < 0 Then
                                ' The span's ticks are turned into a Date counted from 1 January
                                ' of year 1, so Year - 1 is the number of whole years elapsed. A
                                ' span of 12051 days, as between 10 Mar 1980 and 8 Mar 2013, lands
                                ' on 30 Dec of year 33, giving 32. tmpweight receives those years
                                ' and is copied to tmpdatediff for FIELD34.
                                Dim calculateAge As TimeSpan = datex2 - baseDate
                                age = New Date(calculateAge.Ticks)
                                tmpweight = age.Year - 1
                                tmpheight = age.Month - 1
                                tmpDbpSbp = age.Day - 1

                                tmpdatediff = tmpweight
                            Else
                                tmpdatediff = ""
                            End If
                        Else
                            tmpdatediff = ""
                        End If
                    Else
                        tmpdatediff = ""
                    End If
                Else
                    tmpdatediff = ""
                End If
                dr_RPT("FIELD34") = tmpdatediff

                ' The service values come from the m_service row whose SEQ matches this visit. The
                ' first such row supplies WEIGHT, HEIGHT, SBP and DBP for FIELD28–FIELD31, a NULL
                ' value is stored as DBNull, and a missing row leaves all four as empty strings.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("WEIGHT,HEIGHT,SBP,DBP", " m_service", " WHERE SEQ = '" & dr("SEQ") & "'")

                If ds3.Tables(0).Rows.Count > 0 Then
                    dr_RPT("FIELD28") = ds3.Tables(0).Rows(0)("WEIGHT")
                    dr_RPT("FIELD29") = ds3.Tables(0).Rows(0)("HEIGHT")
                    dr_RPT("FIELD30") = ds3.Tables(0).Rows(0)("SBP")
                    dr_RPT("FIELD31") = ds3.Tables(0).Rows(0)("DBP")
                Else
                    dr_RPT("FIELD28") = ""
                    dr_RPT("FIELD29") = ""
                    dr_RPT("FIELD30") = ""
                    dr_RPT("FIELD31") = ""
                End If

                ' FIELD32 gets "/" when this person has any m_chronic row with a CHRONIC code
                ' starting I10, TYPEDISCH '03' and STATUS_AF other than '8'. The match is by PID,
                ' not by visit, and the number of matching rows does not matter.
                ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic", " WHERE PID = '" & dr("PID") & "' AND CHRONIC LIKE 'I10%' AND TYPEDISCH = '03' AND STATUS_AF <> '8' ")

                If ds4.Tables(0).Rows.Count > 0 Then
                    dr_RPT("FIELD32") = "/"
                Else
                    dr_RPT("FIELD32") = ""
                End If

                ' FIELD33 uses the same person-level test for CHRONIC codes starting E10 through
                ' E14; a match on any one of the five prefixes is enough.
                ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic", " WHERE PID = '" & dr("PID") & "' AND (CHRONIC LIKE 'E10%' OR CHRONIC LIKE 'E11%' OR CHRONIC LIKE 'E12%' OR CHRONIC LIKE 'E13%' OR CHRONIC LIKE 'E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8' ")

                If ds5.Tables(0).Rows.Count > 0 Then
                    dr_RPT("FIELD33") = "/"
                Else
                    dr_RPT("FIELD33") = ""
                End If

                Dim ds6 As DataSet

                ' FIELD36 differs from the two flags above: it checks m_diagnosis_opd by SEQ, so
                ' it marks only a DIAGCODE starting E78 recorded on this visit.
                ds6 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_diagnosis_opd", " WHERE SEQ = '" & dr("SEQ") & "' AND (DIAGCODE LIKE 'E78%') AND STATUS_AF <> '8' ")

                If ds6.Tables(0).Rows.Count > 0 Then
                    dr_RPT("FIELD36") = "/"
                Else
                    dr_RPT("FIELD36") = ""
                End If


                ' The report row is added only after every field is set, so report order equals
                ' query order and FIELD3 matches the list numbering.
                dt_RPT.Rows.Add(dr_RPT)


            Next

            ListView1.EndUpdate()

            ' dsRpt receives the finished table only now; it has been empty since the first row
            ' cleared it.
            dsRpt.Tables.Add(dt_RPT)


        Catch ex As Exception
            ' Any failure inside the loop, such as a bad date or a failing lookup, ends the whole
            ' run. Rows already added stay in ListView1, dsRpt keeps no table, and the message box
            ' uses the caption Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Fills the RadioButton1 layout from ShowData2's rows, with 15 list cells and 15 report fields
    ''' per row. Apart from the prefix and unit-name calls it runs no per-row database lookups.
    ''' Identity, name and date handling follow DisplayData1; results go to FIELD6–FIELD14 and the
    ''' service date to FIELD15.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim i As Integer
        Dim dt() As String = Nothing

        Dim tmpPID As String = ""
        Dim tmpPreName As String = ""
        Dim tmpName As String = ""
        Dim tmpLastName As String = ""
        Dim tmpCID As String = ""
        Dim tmpDate_Serv As String = ""
        Dim tmpCHOL As String = ""
        Dim tmpTG As String = ""
        Dim tmpURIC As String = ""
        Dim tmpBUN As String = ""
        Dim tmpCR As String = ""
        Dim tmpHDL As String = ""
        Dim tmpLDL As String = ""
        Dim tmpFBS As String = ""

        Dim tmpHB As String = ""

        Dim dt_RPT As DataTable
        Dim dr As DataRow
        Dim dr_RPT As DataRow

        Dim No As String = ""

        ' Only FIELD1–FIELD15 exist in this table, so rptLabReport1.rdlc can read no other fields.
        ' Adding a result means adding a column, a list cell and a field assignment together.
        Dim Col_NO As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col_Month As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col_DATE_SERV As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col_NAME As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Col_Age As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Col_F2 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col_F3 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col_F4 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col_F5 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col_F6 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim Col_F7 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim Col_F8 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim Col_F9 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim Col_F10 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim Col_F11 As New DataColumn("FIELD15", Type.GetType("System.String"))

        dt_RPT = New DataTable

        dt_RPT.Clear()
        dt_RPT.Columns.Add(Col_NO)
        dt_RPT.Columns.Add(Col_Month)
        dt_RPT.Columns.Add(Col_DATE_SERV)
        dt_RPT.Columns.Add(Col_NAME)
        dt_RPT.Columns.Add(Col_Age)
        dt_RPT.Columns.Add(Col_F2)
        dt_RPT.Columns.Add(Col_F3)
        dt_RPT.Columns.Add(Col_F4)
        dt_RPT.Columns.Add(Col_F5)
        dt_RPT.Columns.Add(Col_F6)
        dt_RPT.Columns.Add(Col_F7)
        dt_RPT.Columns.Add(Col_F8)
        dt_RPT.Columns.Add(Col_F9)
        dt_RPT.Columns.Add(Col_F10)
        dt_RPT.Columns.Add(Col_F11)

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                dsRpt.Tables.Clear()
                dr_RPT = dt_RPT.NewRow

                No = (i + 1).ToString


                ' Cells below follow the RadioButton1 header order: number, PID, name, HN, CID,
                ' date, then FBS, CHOL, TG, URIC, BUN, CR, HDL, LDL, HB.
                Dim lvwFile As ListViewItem = ListView1.Items.Add(No)

                If Not IsDBNull(dr("PID")) Then
                    lvwFile.SubItems.Add(dr("PID"))
                Else
                    lvwFile.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    lvwFile.SubItems.Add(tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpPID = tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    lvwFile.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpPID = ""
                End Try


                If Not IsDBNull(dr("HN")) Then
                    lvwFile.SubItems.Add(dr("HN"))
                Else
                    lvwFile.SubItems.Add("-")
                End If


                If Not IsDBNull(dr("CID")) Then
                    Try
                        lvwFile.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        tmpCID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        lvwFile.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvwFile.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("DATE_SERV")) Then
                    lvwFile.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDate_Serv = Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    lvwFile.SubItems.Add("")
                    tmpDate_Serv = ""
                End If

                If Not IsDBNull(dr("FBS")) Then
                    lvwFile.SubItems.Add(dr("FBS").ToString)
                    tmpFBS = dr("FBS").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpFBS = ""
                End If

                If Not IsDBNull(dr("CHOL")) Then
                    lvwFile.SubItems.Add(dr("CHOL").ToString)
                    tmpCHOL = dr("CHOL").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpCHOL = ""
                End If

                If Not IsDBNull(dr("TG")) Then
                    lvwFile.SubItems.Add(dr("TG").ToString)
                    tmpTG = dr("TG").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpTG = ""
                End If

                If Not IsDBNull(dr("URIC")) Then
                    lvwFile.SubItems.Add(dr("URIC").ToString)
                    tmpURIC = dr("URIC").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpURIC = ""
                End If

                If Not IsDBNull(dr("BUN")) Then
                    lvwFile.SubItems.Add(dr("BUN").ToString)
                    tmpBUN = dr("BUN").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpBUN = ""
                End If

                If Not IsDBNull(dr("CR")) Then
                    lvwFile.SubItems.Add(dr("CR").ToString)
                    tmpCR = dr("CR").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpCR = ""
                End If

                If Not IsDBNull(dr("HDL")) Then
                    lvwFile.SubItems.Add(dr("HDL").ToString)
                    tmpHDL = dr("HDL").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpHDL = ""
                End If

                If Not IsDBNull(dr("LDL")) Then
                    lvwFile.SubItems.Add(dr("LDL").ToString)
                    tmpLDL = dr("LDL").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpLDL = ""
                End If

                ' HB holds ROWID 3 from ShowData2 and fills the fifteenth and last cell.
                If Not IsDBNull(dr("HB")) Then
                    lvwFile.SubItems.Add(dr("HB").ToString)
                    tmpHB = dr("HB").ToString
                Else
                    lvwFile.SubItems.Add("")
                    tmpHB = ""
                End If

                If (lvwFile.Index Mod 2 = 0) Then
                    lvwFile.BackColor = Color.MintCream
                End If

                dr_RPT("FIELD1") = "ทะเบียนการส่งตรวจทางห้องปฎิบัติการ"
                dr_RPT("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & _
                                    "แสดงข้อมูลรับบริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & "  ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                dr_RPT("FIELD3") = (i + 1).ToString
                dr_RPT("FIELD4") = tmpPID
                dr_RPT("FIELD5") = (dr("HN"))
                dr_RPT("FIELD6") = tmpFBS
                dr_RPT("FIELD7") = tmpCHOL
                dr_RPT("FIELD8") = tmpTG
                dr_RPT("FIELD9") = tmpURIC
                dr_RPT("FIELD10") = tmpBUN
                dr_RPT("FIELD11") = tmpCR
                dr_RPT("FIELD12") = tmpHDL
                dr_RPT("FIELD13") = tmpLDL
                dr_RPT("FIELD14") = tmpHB
                ' DisplayData1 puts the date in FIELD35, but this table's date goes to FIELD15,
                ' its last column.
                dr_RPT("FIELD15") = tmpDate_Serv

                dt_RPT.Rows.Add(dr_RPT)

            Next

            ListView1.EndUpdate()

            ' Same hand-over as DisplayData1: dsRpt ends with this single 15-column table.
            dsRpt.Tables.Add(dt_RPT)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the RadioButton4 checklist from ShowData3's rows. Each of the 20 L columns becomes "X"
    ''' when that code was recorded for the person on that date, and the four T counts are shown as
    ''' returned. The same values go to FIELD6–FIELD29 of a 40-column table. Apart from the prefix
    ''' and unit-name calls it runs no per-row database lookups, and it computes no date or age.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)

        Dim i As Integer
        Dim dt() As String = Nothing

        Dim tmpPID As String = ""
        Dim tmpPreName As String = ""
        Dim tmpName As String = ""
        Dim tmpLastName As String = ""
        Dim tmpCID As String = ""
        Dim tmpProvince As String = ""

        Dim L1 As String = ""
        Dim L3 As String = ""
        Dim L6 As String = ""
        Dim L7 As String = ""
        Dim L9 As String = ""
        Dim L10 As String = ""
        Dim L11 As String = ""
        Dim L12 As String = ""
        Dim L14 As String = ""
        Dim L15 As String = ""
        Dim L16 As String = ""
        Dim L17 As String = ""
        Dim L25 As String = ""
        Dim L26 As String = ""
        Dim L27 As String = ""
        Dim L28 As String = ""
        Dim L29 As String = ""
        Dim L30 As String = ""
        Dim L31 As String = ""
        Dim L32 As String = ""

        Dim T2 As String = ""
        Dim T3 As String = ""
        Dim T4 As String = ""
        Dim T5 As String = ""

        Dim dt_RPT As DataTable
        Dim dr As DataRow
        Dim dr_RPT As DataRow

        Dim No As String = ""

        Dim Col_NO As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col_Month As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col_DATE_SERV As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col_NAME As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Col_Age As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Col_F2 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col_F3 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col_F4 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col_F5 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col_F6 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim Col_F7 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim Col_F8 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim Col_F9 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim Col_F10 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim Col_F11 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim Col_F12 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim Col_F13 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim Col_F14 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim Col_F15 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim Col_F16 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim Col_F17 As New DataColumn("FIELD21", Type.GetType("System.String"))
        Dim Col_F18 As New DataColumn("FIELD22", Type.GetType("System.String"))
        Dim Col_F19 As New DataColumn("FIELD23", Type.GetType("System.String"))
        Dim Col_F20 As New DataColumn("FIELD24", Type.GetType("System.String"))
        Dim Col_F21 As New DataColumn("FIELD25", Type.GetType("System.String"))
        Dim Col_F22 As New DataColumn("FIELD26", Type.GetType("System.String"))
        Dim Col_F23 As New DataColumn("FIELD27", Type.GetType("System.String"))

        Dim Col_F24 As New DataColumn("FIELD28", Type.GetType("System.String"))
        Dim Col_F25 As New DataColumn("FIELD29", Type.GetType("System.String"))
        Dim Col_F26 As New DataColumn("FIELD30", Type.GetType("System.String"))
        Dim Col_F27 As New DataColumn("FIELD31", Type.GetType("System.String"))
        Dim Col_F28 As New DataColumn("FIELD32", Type.GetType("System.String"))
        Dim Col_F29 As New DataColumn("FIELD33", Type.GetType("System.String"))
        Dim Col_F30 As New DataColumn("FIELD34", Type.GetType("System.String"))
        Dim Col_F31 As New DataColumn("FIELD35", Type.GetType("System.String"))
        Dim Col_F32 As New DataColumn("FIELD36", Type.GetType("System.String"))
        Dim Col_F33 As New DataColumn("FIELD37", Type.GetType("System.String"))
        Dim Col_F34 As New DataColumn("FIELD38", Type.GetType("System.String"))
        Dim Col_F35 As New DataColumn("FIELD39", Type.GetType("System.String"))
        Dim Col_F36 As New DataColumn("FIELD40", Type.GetType("System.String"))


        dt_RPT = New DataTable

        dt_RPT.Clear()
        dt_RPT.Columns.Add(Col_NO)
        dt_RPT.Columns.Add(Col_Month)
        dt_RPT.Columns.Add(Col_DATE_SERV)
        dt_RPT.Columns.Add(Col_NAME)
        dt_RPT.Columns.Add(Col_Age)
        dt_RPT.Columns.Add(Col_F2)
        dt_RPT.Columns.Add(Col_F3)
        dt_RPT.Columns.Add(Col_F4)
        dt_RPT.Columns.Add(Col_F5)
        dt_RPT.Columns.Add(Col_F6)
        dt_RPT.Columns.Add(Col_F7)
        dt_RPT.Columns.Add(Col_F8)
        dt_RPT.Columns.Add(Col_F9)
        dt_RPT.Columns.Add(Col_F10)
        dt_RPT.Columns.Add(Col_F11)
        dt_RPT.Columns.Add(Col_F12)
        dt_RPT.Columns.Add(Col_F13)
        dt_RPT.Columns.Add(Col_F14)
        dt_RPT.Columns.Add(Col_F15)
        dt_RPT.Columns.Add(Col_F16)
        dt_RPT.Columns.Add(Col_F17)
        dt_RPT.Columns.Add(Col_F18)
        dt_RPT.Columns.Add(Col_F19)
        dt_RPT.Columns.Add(Col_F20)
        dt_RPT.Columns.Add(Col_F21)
        dt_RPT.Columns.Add(Col_F22)
        dt_RPT.Columns.Add(Col_F23)
        dt_RPT.Columns.Add(Col_F24)
        dt_RPT.Columns.Add(Col_F25)
        dt_RPT.Columns.Add(Col_F26)
        dt_RPT.Columns.Add(Col_F27)
        dt_RPT.Columns.Add(Col_F28)
        dt_RPT.Columns.Add(Col_F29)
        dt_RPT.Columns.Add(Col_F30)
        dt_RPT.Columns.Add(Col_F31)
        dt_RPT.Columns.Add(Col_F32)
        dt_RPT.Columns.Add(Col_F33)
        dt_RPT.Columns.Add(Col_F34)
        dt_RPT.Columns.Add(Col_F35)
        dt_RPT.Columns.Add(Col_F36)

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                dsRpt.Tables.Clear()
                dr_RPT = dt_RPT.NewRow

                No = (i + 1).ToString


                Dim lvwFile As ListViewItem = ListView1.Items.Add(No)

                lvwFile.SubItems.Add(dr("PID"))

                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    lvwFile.SubItems.Add(tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpPID = tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    lvwFile.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpPID = ""
                End Try

                ' Only whether an L column is NULL matters. ShowData3 fills it with a sum of
                ' DATE_SERV, so any non-NULL number becomes "X" and the number itself is
                ' discarded. The checks run in the order of the RadioButton4 columns (1, 6, 7, 14,
                ' 10, 11, 12, 9, 25 and so on), not in numeric order.
                If Not IsDBNull(dr("L1")) Then
                    lvwFile.SubItems.Add("X")
                    L1 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L1 = ""
                End If

                If Not IsDBNull(dr("L6")) Then
                    lvwFile.SubItems.Add("X")
                    L6 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L6 = ""
                End If

                If Not IsDBNull(dr("L7")) Then
                    lvwFile.SubItems.Add("X")
                    L7 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L7 = ""
                End If

                If Not IsDBNull(dr("L14")) Then
                    lvwFile.SubItems.Add("X")
                    L14 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L14 = ""
                End If

                If Not IsDBNull(dr("L10")) Then
                    lvwFile.SubItems.Add("X")
                    L10 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L10 = ""
                End If

                If Not IsDBNull(dr("L11")) Then
                    lvwFile.SubItems.Add("X")
                    L11 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L11 = ""
                End If

                If Not IsDBNull(dr("L12")) Then
                    lvwFile.SubItems.Add("X")
                    L12 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L12 = ""
                End If

                If Not IsDBNull(dr("L9")) Then
                    lvwFile.SubItems.Add("X")
                    L9 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L9 = ""
                End If


                If Not IsDBNull(dr("L25")) Then
                    lvwFile.SubItems.Add("X")
                    L25 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L25 = ""
                End If

                If Not IsDBNull(dr("L26")) Then
                    lvwFile.SubItems.Add("X")
                    L26 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L26 = ""
                End If

                If Not IsDBNull(dr("L27")) Then
                    lvwFile.SubItems.Add("X")
                    L27 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L27 = ""
                End If

                If Not IsDBNull(dr("L3")) Then
                    lvwFile.SubItems.Add("X")
                    L3 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L3 = ""
                End If

                If Not IsDBNull(dr("L28")) Then
                    lvwFile.SubItems.Add("X")
                    L28 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L28 = ""
                End If

                If Not IsDBNull(dr("L29")) Then
                    lvwFile.SubItems.Add("X")
                    L29 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L29 = ""
                End If


                If Not IsDBNull(dr("L17")) Then
                    lvwFile.SubItems.Add("X")
                    L17 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L17 = ""
                End If

                If Not IsDBNull(dr("L15")) Then
                    lvwFile.SubItems.Add("X")
                    L15 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L15 = ""
                End If

                If Not IsDBNull(dr("L16")) Then
                    lvwFile.SubItems.Add("X")
                    L16 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L16 = ""
                End If

                If Not IsDBNull(dr("L30")) Then
                    lvwFile.SubItems.Add("X")
                    L30 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L30 = ""
                End If

                If Not IsDBNull(dr("L31")) Then
                    lvwFile.SubItems.Add("X")
                    L31 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L31 = ""
                End If


                If Not IsDBNull(dr("L32")) Then
                    lvwFile.SubItems.Add("X")
                    L32 = "X"
                Else
                    lvwFile.SubItems.Add("")
                    L32 = ""
                End If

                ' COUNT yields 0 rather than NULL, so these cells show 0 or 1 as returned by
                ' ShowData3. The order T5, T3, T4, T2 matches the last four RadioButton4 columns.
                If Not IsDBNull(dr("T5")) Then
                    lvwFile.SubItems.Add(dr("T5"))
                    T5 = dr("T5")
                Else
                    lvwFile.SubItems.Add("")
                    T5 = ""
                End If

                If Not IsDBNull(dr("T3")) Then
                    lvwFile.SubItems.Add(dr("T3"))
                    T3 = dr("T3")
                Else
                    lvwFile.SubItems.Add("")
                    T3 = ""
                End If

                If Not IsDBNull(dr("T4")) Then
                    lvwFile.SubItems.Add(dr("T4"))
                    T4 = dr("T4")
                Else
                    lvwFile.SubItems.Add("")
                    T4 = ""
                End If

                If Not IsDBNull(dr("T2")) Then
                    lvwFile.SubItems.Add(dr("T2"))
                    T2 = dr("T2")
                Else
                    lvwFile.SubItems.Add("")
                    T2 = ""
                End If

                If (lvwFile.Index Mod 2 = 0) Then
                    lvwFile.BackColor = Color.MintCream
                End If

                dr_RPT("FIELD1") = "ทะเบียนการส่งตรวจทางห้องปฎิบัติการ"
                dr_RPT("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & _
                                    "แสดงข้อมูลรับบริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & "  ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                dr_RPT("FIELD3") = (i + 1).ToString
                dr_RPT("FIELD4") = tmpPID
                dr_RPT("FIELD5") = (dr("HN"))
                dr_RPT("FIELD35") = tmpProvince
                ' FIELD6–FIELD25 receive the marks in the same order as the list cells, so
                ' rptLabReport3.rdlc reads FIELD6 as ROWID 1, FIELD7 as ROWID 6, and so on through
                ' FIELD25 as ROWID 32.
                dr_RPT("FIELD6") = L1
                dr_RPT("FIELD7") = L6
                dr_RPT("FIELD8") = L7
                dr_RPT("FIELD9") = L14
                dr_RPT("FIELD10") = L10
                dr_RPT("FIELD11") = L11
                dr_RPT("FIELD12") = L12
                dr_RPT("FIELD13") = L9
                dr_RPT("FIELD14") = L25
                dr_RPT("FIELD15") = L26
                dr_RPT("FIELD16") = L27
                dr_RPT("FIELD17") = L3
                dr_RPT("FIELD18") = L28
                dr_RPT("FIELD19") = L29
                dr_RPT("FIELD20") = L17
                dr_RPT("FIELD21") = L15
                dr_RPT("FIELD22") = L16
                dr_RPT("FIELD23") = L30
                dr_RPT("FIELD24") = L31
                dr_RPT("FIELD25") = L32

                ' The COLOR counts for '5', '3', '4' and '2' go to FIELD26–FIELD29 in that order.
                dr_RPT("FIELD26") = T5
                dr_RPT("FIELD27") = T3
                dr_RPT("FIELD28") = T4
                dr_RPT("FIELD29") = T2
                dt_RPT.Rows.Add(dr_RPT)

            Next

            ListView1.EndUpdate()

            dsRpt.Tables.Add(dt_RPT)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the RadioButton6 list from ShowData4's per-person rows: the name plus four "/" marks,
    ''' one per lab ROWID. The report table has 10 columns, and FIELD6–FIELD9 hold the marks. No
    ''' PID, HN or CID cells are added, which matches the six columns of that layout, but HN still
    ''' goes to FIELD5.
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)

        Dim i As Integer
        Dim dt() As String = Nothing

        Dim tmpPID As String = ""
        Dim tmpPreName As String = ""
        Dim tmpName As String = ""
        Dim tmpLastName As String = ""
        Dim tmpCID As String = ""
        Dim tmpProvince As String = ""

        Dim L2 As String = ""
        Dim L3 As String = ""
        Dim L4 As String = ""
        Dim L5 As String = ""
        Dim L6 As String = ""
        Dim L7 As String = ""
        Dim L8 As String = ""
        Dim L9 As String = ""
        Dim L10 As String = ""
        Dim L11 As String = ""
        Dim L12 As String = ""
        Dim L13 As String = ""
        Dim L14 As String = ""
        Dim L15 As String = ""
        Dim L16 As String = ""
        Dim L17 As String = ""
        Dim L18 As String = ""
        Dim L19 As String = ""
        Dim L20 As String = ""
        Dim L21 As String = ""
        Dim L22 As String = ""
        Dim L23 As String = ""
        Dim L24 As String = ""
        Dim L25 As String = ""

        Dim dt_RPT As DataTable
        Dim dr As DataRow
        Dim dr_RPT As DataRow

        Dim No As String = ""

        Dim Col_NO As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col_Month As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col_DATE_SERV As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col_NAME As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Col_Age As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Col_F2 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col_F3 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col_F4 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col_F5 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col_F6 As New DataColumn("FIELD10", Type.GetType("System.String"))


        dt_RPT = New DataTable

        dt_RPT.Clear()
        dt_RPT.Columns.Add(Col_NO)
        dt_RPT.Columns.Add(Col_Month)
        dt_RPT.Columns.Add(Col_DATE_SERV)
        dt_RPT.Columns.Add(Col_NAME)
        dt_RPT.Columns.Add(Col_Age)
        dt_RPT.Columns.Add(Col_F2)
        dt_RPT.Columns.Add(Col_F3)
        dt_RPT.Columns.Add(Col_F4)
        dt_RPT.Columns.Add(Col_F5)
        dt_RPT.Columns.Add(Col_F6)

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                dsRpt.Tables.Clear()
                dr_RPT = dt_RPT.NewRow

                No = (i + 1).ToString


                ' The number is the item text and the name the only identity cell; the
                ' RadioButton6 header has no PID or HN column before the marks.
                Dim lvwFile As ListViewItem = ListView1.Items.Add(No)

                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    lvwFile.SubItems.Add(tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpPID = tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    lvwFile.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpPID = ""
                End Try

                ' The query alias L1 holds ROWID 29; its mark is stored in the variable L2 and
                ' ends up in FIELD6. Likewise alias L6 (ROWID 33) goes to L7 and FIELD7, alias L7
                ' (ROWID 34) to L8 and FIELD8, and alias L14 (ROWID 23) to L14 and FIELD9.
                If Not IsDBNull(dr("L1")) Then
                    lvwFile.SubItems.Add("/")
                    L2 = "/"
                Else
                    lvwFile.SubItems.Add("")
                    L2 = ""
                End If

                If Not IsDBNull(dr("L6")) Then
                    lvwFile.SubItems.Add("/")
                    L7 = "/"
                Else
                    lvwFile.SubItems.Add("")
                    L7 = ""
                End If

                If Not IsDBNull(dr("L7")) Then
                    lvwFile.SubItems.Add("/")
                    L8 = "/"
                Else
                    lvwFile.SubItems.Add("")
                    L8 = ""
                End If

                If Not IsDBNull(dr("L14")) Then
                    lvwFile.SubItems.Add("/")
                    L14 = "/"
                Else
                    lvwFile.SubItems.Add("")
                    L14 = ""
                End If

                If (lvwFile.Index Mod 2 = 0) Then
                    lvwFile.BackColor = Color.MintCream
                End If

                dr_RPT("FIELD1") = "ทะเบียนการส่งตรวจทางห้องปฎิบัติการ"
                dr_RPT("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & _
                                    "แสดงข้อมูลรับบริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & "  ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                dr_RPT("FIELD3") = (i + 1).ToString
                dr_RPT("FIELD4") = tmpPID
                dr_RPT("FIELD5") = (dr("HN"))
                dr_RPT("FIELD6") = L2
                dr_RPT("FIELD7") = L7
                dr_RPT("FIELD8") = L8
                dr_RPT("FIELD9") = L14
                dt_RPT.Rows.Add(dr_RPT)
            Next

            ListView1.EndUpdate()

            dsRpt.Tables.Add(dt_RPT)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the query for whichever layout radio button is checked; RadioButton1 runs ShowData2 and
    ''' RadioButton2 runs ShowData1. With none of the four checked nothing happens, and the print
    ''' button keeps its state.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        If RadioButton1.Checked = True Then
            ShowData2()
        ElseIf RadioButton2.Checked = True Then
            ShowData1()
        ElseIf RadioButton4.Checked = True Then
            ShowData3()
        ElseIf RadioButton6.Checked = True Then
            ShowData4()

        End If

    End Sub

    ''' <summary>
    ''' Opens the local report for the current layout with dsRpt's table as its only data source. It
    ''' depends on a prior query having left a table in dsRpt, which is why the button is enabled
    ''' only after a query returns rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim f As New frmReportView

        Dim pBYGroupMonth As ReportParameter = _
                    New ReportParameter("RateId")

        ' The .rdlc file is chosen from the current radio button and must read the FIELD columns
        ' the matching DisplayData method filled. Each layout handler disables this button, and
        ' only a query with rows enables it, so the file chosen here normally matches the last
        ' query.
        If RadioButton1.Checked = True Then
            f.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\" & "rptLabReport1.rdlc"
        ElseIf RadioButton2.Checked = True Then
            f.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\" & "rptLabReport2.rdlc"
        ElseIf RadioButton4.Checked = True Then
            f.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\" & "rptLabReport3.rdlc"
        ElseIf RadioButton6.Checked = True Then
            f.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\" & "rptLabReport4.rdlc"
        End If

        ' The viewer's data sources are cleared so that the single "DataSet20F" source is the only
        ' one. ReportViewer matches sources to report datasets by name, so each of the four .rdlc
        ' files must define its dataset under that name.
        f.ReportViewer1.LocalReport.DataSources.Clear()
        With CurrentReportDataSource
            .Name = "DataSet20F"
            ' Assigned through late binding because the field is typed Object; the table is the
            ' one the last completed DisplayData run added to dsRpt.
            .value = dsRpt.Tables(0)
        End With

        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1" the viewer is fully prepared but never shown; any
        ' other value opens it modally.
        If ClsLicense.strForTest = "1" Then

            Exit Sub
        Else

            f.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Opens frmLabReportConfig as a modal dialog; this form does not re-run its query when the
    ''' dialog closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New frmLabReportConfig
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the RadioButton1 layout, identical to the one built at load: 15 columns matching
    ''' the cells DisplayData2 adds. Columns and items are cleared and printing disabled, so a list
    ''' and dsRpt built for another layout cannot be printed against rptLabReport1.rdlc.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        cmdPrintReport1.Enabled = False
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("FBS", 80, HorizontalAlignment.Center)
            .Columns.Add("CHOL", 80, HorizontalAlignment.Center)
            .Columns.Add("TG", 80, HorizontalAlignment.Center)
            .Columns.Add("URIC", 80, HorizontalAlignment.Center)
            .Columns.Add("BUN", 80, HorizontalAlignment.Center)
            .Columns.Add("CR", 80, HorizontalAlignment.Center)
            .Columns.Add("HDL", 80, HorizontalAlignment.Center)
            .Columns.Add("LDL", 80, HorizontalAlignment.Center)
            .Columns.Add("HBA1C", 80, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    ''' <summary>
    ''' Rebuilds the 29-column RadioButton2 layout that DisplayData1 fills. Unlike the other layout
    ''' handlers this runs on CheckedChanged, so it also fires when RadioButton2 loses its check.
    ''' WinForms raises a radio button's Click after updating Checked, so when another option is
    ''' clicked its own handler runs last and leaves its own columns.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        cmdPrintReport1.Enabled = False
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("FBS", 80, HorizontalAlignment.Center)
            .Columns.Add("DTX", 80, HorizontalAlignment.Center)
            .Columns.Add("HbA1C", 80, HorizontalAlignment.Center)
            .Columns.Add("HB", 80, HorizontalAlignment.Center)
            .Columns.Add("HCT", 80, HorizontalAlignment.Center)
            .Columns.Add("BUN", 80, HorizontalAlignment.Center)
            .Columns.Add("Cr", 80, HorizontalAlignment.Center)
            .Columns.Add("eGFR", 80, HorizontalAlignment.Center)
            .Columns.Add("TRI", 80, HorizontalAlignment.Center)
            .Columns.Add("CHO", 80, HorizontalAlignment.Center)
            .Columns.Add("HDL", 80, HorizontalAlignment.Center)
            .Columns.Add("LDL", 80, HorizontalAlignment.Center)
            .Columns.Add("D-LDL", 80, HorizontalAlignment.Center)
            .Columns.Add("URIC", 80, HorizontalAlignment.Center)
            .Columns.Add("FT3", 80, HorizontalAlignment.Center)
            .Columns.Add("FT4", 80, HorizontalAlignment.Center)
            .Columns.Add("TSH", 80, HorizontalAlignment.Center)
            .Columns.Add("Na", 80, HorizontalAlignment.Center)
            .Columns.Add("K", 80, HorizontalAlignment.Center)
            .Columns.Add("Cl", 80, HorizontalAlignment.Center)
            .Columns.Add("CO2", 80, HorizontalAlignment.Center)
            .Columns.Add("UMB", 80, HorizontalAlignment.Center)
            .Columns.Add("U/A", 80, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    ''' <summary>
    ''' Rebuilds the 27-column RadioButton4 layout that DisplayData3 fills: number, PID value in the
    ''' second column, name, 20 lab marks, then the four COLOR counts. Clearing and disabling
    ''' printing follow the same reason as the other layout handlers.
    ''' </summary>
    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        cmdPrintReport1.Enabled = False
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("HN", 80, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("FBS", 80, HorizontalAlignment.Center)
            .Columns.Add("BUN", 80, HorizontalAlignment.Center)
            .Columns.Add("Cr", 80, HorizontalAlignment.Center)
            .Columns.Add("Uric", 80, HorizontalAlignment.Center)
            .Columns.Add("Chol", 80, HorizontalAlignment.Center)
            .Columns.Add("HDL", 80, HorizontalAlignment.Center)
            .Columns.Add("LDL", 80, HorizontalAlignment.Center)
            .Columns.Add("TG", 80, HorizontalAlignment.Center)
            .Columns.Add("LFT", 80, HorizontalAlignment.Center)
            .Columns.Add("AST", 80, HorizontalAlignment.Center)
            .Columns.Add("ALT", 80, HorizontalAlignment.Center)
            .Columns.Add("HbA1C", 80, HorizontalAlignment.Center)
            .Columns.Add("E-Lyte", 80, HorizontalAlignment.Center)
            .Columns.Add("CBC", 80, HorizontalAlignment.Center)
            .Columns.Add("TSH", 80, HorizontalAlignment.Center)
            .Columns.Add("T3", 80, HorizontalAlignment.Center)
            .Columns.Add("T4", 80, HorizontalAlignment.Center)
            .Columns.Add("antiHIV", 80, HorizontalAlignment.Center)
            .Columns.Add("VDRL", 80, HorizontalAlignment.Center)
            .Columns.Add("HBsAg", 80, HorizontalAlignment.Center)
            .Columns.Add("เทา", 80, HorizontalAlignment.Center)
            .Columns.Add("เขียว", 80, HorizontalAlignment.Center)
            .Columns.Add("ม่วง", 80, HorizontalAlignment.Center)
            .Columns.Add("แดง", 80, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub


    ''' <summary>
    ''' Rebuilds the six-column RadioButton6 layout that DisplayData4 fills: number, name and four
    ''' "/" marks, with no identity columns. Printing stays disabled until ShowData4 returns rows.
    ''' </summary>
    Private Sub RadioButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
        cmdPrintReport1.Enabled = False
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("CBC", 80, HorizontalAlignment.Center)
            .Columns.Add("OF", 80, HorizontalAlignment.Center)
            .Columns.Add("DCIP", 80, HorizontalAlignment.Center)
            .Columns.Add("UA", 80, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub
End Class
