' Reports how well diabetic patients (chronic codes E10 to E14) are covered by foot examinations
' over a chosen date range, per village and per patient. cmdProcess_Click can first run FOOT,
' which rewrites each patient's stored FOOT and FOOT_DATE in m_chronic from follow-up records. It
' then runs ShowData, which groups the patients by village into ListView1, Chart2 and the dsRpt2
' report table. cmdShow2_Click lists single patients into ListView2 and dsRpt, filtered by village
' and by exam status. The print handlers hand dsRpt2 or dsRpt to a report viewer, so each list
' must be filled before its report is printed.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient

Public Class frmDm_FOOT
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-patient table that DisplayData2 builds. cmdPrintReport2_Click reads its first
    ''' table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village table that DisplayData builds. cmdPrintReport1_Click reads its first
    ''' table.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object reached by late binding. Both print handlers
    ''' share this one instance and reset its Name and Value before each use.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    Dim tmpUpdate As String = ""
    Dim tmpTambon As String = ""
    ''' <summary>
    ''' tmpDate1 and tmpDate2 hold the Gregorian yyyyMMdd bounds that FOOT builds and puts into its
    ''' follow-up queries.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    Private Sub frmDm_FOOT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- set control
        Me.cmdPrintReport1.Enabled = False
        Me.cmdPrintReport2.Enabled = False
        Me.Label4.Text = ""
        Me.Label5.Text = ""
        ' Default caption meaning the overall total. ListView1_Click replaces it with the name of
        ' the clicked village.
        Me.Label8.Text = "รวมทั้งหมด"
        With Me.ListView1
            ' These two zero-width columns hide the tambon code and the village code of each row.
            ' ListView1_Click reads them back by sub-item index 0 and 1, so they must stay first
            ' and in this order.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("ปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("ไม่ปกติ", 100, HorizontalAlignment.Right)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        With Me.ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจครั้งล่าสุด", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Center)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        '-- set cbo VILLAGE
        Dim ds As DataSet
        ' The first half of the union lists villages whose code is not '00' and labels them
        ' "ต.<tambon> ม.<village>", with TV as the 8-character code built from CHANGWAT, AMPUR,
        ' TAMBON and VILLAGE. The REPLACE turns the all-unknown label into just "นอกเขตฯ". The
        ' second half covers village '00' and appends VILLANAME to TV instead, which makes TV
        ' longer than 8 characters. cmdShow2_Click relies on that length to tell the two kinds
        ' apart.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' The combo is bound only when the query returns rows; otherwise it is left
                ' unbound.
                .SelectedIndex = 0
            End With
        End If
    End Sub
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Me.tmpTambon = ""
        ' When CheckBox1 is unchecked, stored FOOT results are not recomputed, and ShowData
        ' reports whatever FOOT and FOOT_DATE the last FOOT run left in m_chronic.
        If Me.CheckBox1.Checked = True Then
            Call FOOT()

        End If
        ' These labels must be set before ShowData, because DisplayData and DisplayData2 copy
        ' their text into the report header fields.
        Me.Label4.Text = Me.DateTimePicker1.Value.ToString("d MMM yyyy")
        Me.Label5.Text = Me.DateTimePicker2.Value.ToString("d MMM yyyy")
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub FOOT()
        ' The picker year, as the current culture formats it, is taken as Buddhist era and 543 is
        ' subtracted. For example "25670315" gives 2567 - 543 = 2024, and 2024 & "0315" gives
        ' "20240315".
        Me.tmpDate1 = CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        Me.tmpDate2 = CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Picks each diabetic patient once, because GROUP BY PID collapses several chronic rows of
        ' the same person.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') GROUP BY PID ")
        '-- FOOT
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim PID As String = SqlText(ds.Tables(0).Rows(i).Item("PID"))
                ' Each patient is first reset to FOOT '2' with an empty FOOT_DATE. A patient with
                ' no qualifying follow-up in the range therefore ends up as not examined, rather
                ' than keeping an older result.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FOOT_DATE = '',FOOT = '2'", " PID  = '" & PID & "'")
                ' Gets the latest follow-up in the range whose FOOT is '8'. DATE_SERV and the
                ' bounds are both yyyyMMdd strings, so the text comparison orders them as dates.
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,IFNULL(FOOT,2) AS FOOT ", " m_chronicfu ", "WHERE PID = '" & PID & "' AND STATUS_AF <> '8' AND FOOT ='8' AND (DATE_SERV >= '" & SqlText(tmpDate1) & "' AND DATE_SERV <= '" & SqlText(tmpDate2) & "') ORDER BY DATE_SERV DESC LIMIT 1 ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FOOT_DATE = '" & SqlText(ds2.Tables(0).Rows(0).Item("DATE_SERV")) & "',FOOT = '" & SqlText(ds2.Tables(0).Rows(0).Item("FOOT")) & "' ", " PID  = '" & PID & "'")
                End If
                ' This lookup runs after the '8' one and overwrites it, so a result of '1' or '3'
                ' wins even when the '8' visit is later. Example: visits on 20240110 with FOOT 1
                ' and on 20240301 with FOOT 8 end as FOOT 1 and FOOT_DATE 20240110.
                Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,IFNULL(FOOT,2) AS FOOT ", " m_chronicfu ", "WHERE PID = '" & PID & "' AND STATUS_AF <> '8' AND FOOT IN('1','3') AND (DATE_SERV >= '" & SqlText(tmpDate1) & "' AND DATE_SERV <= '" & SqlText(tmpDate2) & "') ORDER BY DATE_SERV DESC LIMIT 1 ")
                If ds3.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FOOT_DATE = '" & SqlText(ds3.Tables(0).Rows(0).Item("DATE_SERV")) & "',FOOT = '" & SqlText(ds3.Tables(0).Rows(0).Item("FOOT")) & "' ", " PID  = '" & PID & "'")
                End If
            Next
        Else
        End If
    End Sub
    ''' <summary>
    ''' Converts any value with Convert.ToString, so Nothing and DBNull become empty text. It then
    ''' escapes the result with the MySQL helper before it is inlined into the SQL strings.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
    ''' <summary>
    ''' Builds one aggregate row per hospital code and village and hands the rows to DisplayData.
    ''' Coverage counts depend on the FOOT and FOOT_DATE values that FOOT writes.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim sql As String = ""
        Me.ListView2.Items.Clear()
        ' CheckBox2 limits the patients to those whose HOSP_RX equals the current unit code
        ' vHcode. cmdShow2_Click applies the same filter.
        If CheckBox2.Checked = True Then
            sql = "AND HOSP_RX = '" & SqlText(vHcode) & "'"
        Else
            sql = ""
        End If
        ' TAGET1 counts the distinct diabetic patients in the group. C_COUNT counts those with
        ' FOOT other than '2' and FOOT_DATE inside the range. C_FOOT1 and C_FOOT3 split that count
        ' into results '1' and '3'. The range bounds use the same minus-543 conversion as FOOT,
        ' and VILLANAME+0 sorts village names numerically.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE," & _
                                                  "C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON," & _
                                                  "COUNT(DISTINCT(A.PID))  AS TAGET1," & _
                                                  "COUNT(DISTINCT(CASE WHEN FOOT <> '2' AND (FOOT_DATE >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND FOOT_DATE <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT," & _
                                                  "COUNT(DISTINCT(CASE WHEN FOOT = '1' AND (FOOT_DATE >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND FOOT_DATE <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_FOOT1," & _
                                                  "COUNT(DISTINCT(CASE WHEN FOOT = '3' AND (FOOT_DATE >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND FOOT_DATE <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_FOOT3" _
                                                    , "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  " _
                                                    , " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & sql & "  AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' cmdShow2 is enabled only when there is aggregate data, which ties the per-patient view
        ' to a processed range.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Me.cmdPrintReport1.Enabled = True
            Me.cmdShow2.Enabled = True
        Else
            Me.ListView1.Items.Clear()
            Me.cmdPrintReport1.Enabled = False
            Me.cmdShow2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per village plus a total row, draws the covered/uncovered pie
    ''' on Chart2, and builds DT1 into dsRpt2 for the village report.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Field() As String = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FEILD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim DR1 As DataRow
        Dim DR2 As DataRow
        Dim DT1 As DataTable
        Dim LvItm As ListViewItem
        Dim tTAGET1 As Integer = 0
        Dim tCase1 As Integer = 0
        Dim tcase2 As Integer = 0
        Dim tFOOT1 As Integer = 0
        Dim tFOOT3 As Integer = 0
        Dim tFOOT_previous As Integer = 0
        Dim iCountLved As Integer = 0
        Dim Villname As String = ""

        ' DT1 is a new table on every call, with ten string columns. FEILD5 is spelled that way
        ' both here and in its assignment below, so the two must change together.
        DT1 = New DataTable
        DT1.Clear()
        'Create Columns
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FEILD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        'Add Columns in Table
        DT1.Columns.Add(FIELD1)
        DT1.Columns.Add(FIELD2)
        DT1.Columns.Add(FIELD3)
        DT1.Columns.Add(FIELD4)
        DT1.Columns.Add(FEILD5)
        DT1.Columns.Add(FIELD6)
        DT1.Columns.Add(FIELD7)
        DT1.Columns.Add(FIELD8)
        DT1.Columns.Add(FIELD9)
        DT1.Columns.Add(FIELD10)

        Try
            Me.ListView1.Items.Clear()
            Me.Chart2.Series("Series1").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DR1 = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 drops the table from any earlier run, so after the loop
                ' Tables(0) is this run's DT1. Running the clear on every pass has no further
                ' effect.
                dsRpt2.Tables.Clear()
                DR2 = DT1.NewRow()

                LvItm = Me.ListView1.Items.Add(DR1("TAMBON"))
                With LvItm
                    .SubItems.Add(DR1("VILLAGE"))
                    ' A TAMBON of '000000' is the IFNULL fallback for a patient with no home
                    ' address and is shown as outside the area. Village '00' is named by its
                    ' tambon plus VILLANAME. Any other village is shown as its tambon plus "หมู่"
                    ' and the village number without leading zeros, so "05" becomes "5".
                    If DR1("TAMBON") <> "000000" Then
                        If DR1("VILLAGE") = "00" Then
                            Villname = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(DR1("TAMBON")) & " " & DR1("VILLANAME")
                            .SubItems.Add(Villname)
                        Else
                            Villname = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(DR1("TAMBON")) & " หมู่ " & CInt(DR1("VILLAGE")).ToString("0")
                            .SubItems.Add(Villname)
                        End If
                    Else
                        Villname = "นอกเขตฯ"
                        .SubItems.Add(Villname)
                    End If
                    .SubItems.Add(CInt(DR1("TAGET1")).ToString("#,##0"))

                    .SubItems.Add(CInt(DR1("C_COUNT")).ToString("#,##0"))
                    ' Coverage percent is C_COUNT * 100 / TAGET1. For example, 12 examined out of
                    ' 40 targets gives 30.00.
                    .SubItems.Add(CDbl((DR1("C_COUNT") * 100) / DR1("TAGET1")).ToString("#0.00"))

                    .SubItems.Add(CInt(DR1("C_FOOT1")).ToString("#,##0"))
                    .SubItems.Add(CInt(DR1("C_FOOT3")).ToString("#,##0"))
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If
                End With
                tTAGET1 = tTAGET1 + CInt(DR1("TAGET1"))
                tCase1 = tCase1 + CInt(DR1("C_COUNT"))
                ' tcase2 is recomputed from the running totals, so after the last row it is the
                ' number of uncovered patients. Totals of 100 targets and 65 examined give 35.
                tcase2 = tTAGET1 - tCase1
                tFOOT1 = tFOOT1 + CInt(DR1("C_FOOT1"))
                tFOOT3 = tFOOT3 + CInt(DR1("C_FOOT3"))

                ' The unit name and period header are repeated on every row because the report
                ' reads them from the same flat table. "รพ.สต." is expanded to the full unit
                ' title.
                DR2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                DR2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Me.Label4.Text & " ถึงวันที่ " & Me.Label5.Text
                DR2("FIELD3") = Villname
                DR2("FIELD4") = "แสดงความครอบคลุมการตรวจเท้าของผู้ป่วยเบาหวาน"
                DR2("FEILD5") = DR1("TAGET1")
                DR2("FIELD6") = DR1("C_COUNT")
                DR2("FIELD7") = DR1("C_FOOT1")
                DR2("FIELD8") = CDbl((DR1("C_COUNT") * 100) / DR1("TAGET1")).ToString("#0.00")
                DR2("FIELD9") = DR1("C_FOOT3")
                DT1.Rows.Add(DR2)
            Next i
            dsRpt2.Tables.Add(DT1)
            '-- Add รวม
            LvItm = Me.ListView1.Items.Add("")
            With LvItm
                .SubItems.Add("")
                .SubItems.Add("รวม")
                .SubItems.Add(tTAGET1.ToString("#,##0"))
                .SubItems.Add(tCase1.ToString("#,##0"))
                ' The total percent comes from the summed counts, not from an average of the row
                ' percentages. 65 of 100 gives 65.00 whatever the individual village rates are.
                .SubItems.Add(((tCase1 * 100) / tTAGET1).ToString("#0.00"))
                .SubItems.Add(tFOOT1.ToString("#,##0"))
                .SubItems.Add(tFOOT3.ToString("#,##0"))
            End With
            ' The pie has two points, covered (tCase1) and not covered (tcase2), so together they
            ' add up to the total target.
            Me.Chart2.Series("Series1").Points.AddXY("ครอบคลุม", tCase1)
            Me.Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", tcase2)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '***
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim pForm As New frmReportView
        Dim parm As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is loaded from the Reports folder under the program's startup path.
        pForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDm_FOOT.rdlc"
        pForm.ReportViewer1.LocalReport.DataSources.Clear()

        ' The data source name has to match the dataset name the rdlc file expects, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        pForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When the test flag is "1", the report is wired up but the dialog is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        pForm.ShowDialog()
    End Sub
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim pForm As New frmReportView
        Dim parm As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' Same pattern as the first report, using the per-patient layout and the dsRpt table that
        ' DisplayData2 fills.
        pForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDm_HB_name.rdlc"
        pForm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        pForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        pForm.ShowDialog()
    End Sub
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim dYears As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim sql1 As String = ""
        Dim sqlVill As String = ""
        Dim sqlVisit As String = ""
        Dim sqlPP As String = ""
        Dim sql3 As String
        ' A combo value longer than 8 characters comes from the village-'00' half of the Load
        ' query, so it is matched against the code plus VILLANAME. An 8-character value is matched
        ' against the code plus VILLAGE. The same IFNULL fallbacks are used so the two sides can
        ' compare equal.
        If Me.chkVill.Checked = True Then
            If Me.cboVillage.SelectedValue.ToString.Length > 8 Then
                sqlVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & SqlText(Me.cboVillage.SelectedValue) & "'"
            Else
                sqlVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(Me.cboVillage.SelectedValue) & "'"
            End If
        Else
            sqlVill = ""
            sqlVisit = ""
        End If

        '-- show data 
        If optShow1.Checked = True Then         '-- ทั้งหมด
            sqlPP = " "
        ElseIf optShow2.Checked = True Then    '-- ได้รับการตรวจแล้ว
            ' Options 2, 4 and 5 keep patients whose FOOT_DATE falls in the picker range. Options
            ' 4 and 5 further require FOOT '1' (normal) or '3' (abnormal). Option 1 adds no
            ' condition.
            sqlPP = " AND (FOOT_DATE >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND FOOT_DATE <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "
        ElseIf optShow3.Checked = True Then    '-- ยังไม่ได้รับการตรวจ
            ' "Not yet examined" excludes every PID that has a diabetic chronic row with FOOT_DATE
            ' in the range.
            sqlPP = " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND  (FOOT_DATE >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND FOOT_DATE <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") )  "
        ElseIf optShow4.Checked = True Then    '-- ผลการตรวจเท้า ปกติ
            sqlPP = " AND (FOOT_DATE >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND FOOT_DATE <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FOOT = '1' "
        ElseIf optShow5.Checked = True Then    '-- ผลการตรวจเท้า ผิดปกติ
            sqlPP = " AND (FOOT_DATE >= " & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND FOOT_DATE <= " & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FOOT = '3' "
        End If
        sql3 = ""
        If CheckBox2.Checked = True Then
            sql3 = " AND HOSP_RX = '" & SqlText(vHcode) & "'"
        Else
            sql3 = ""
        End If
        ' GROUP BY A.PID returns one row per patient. HOUSE+0 sorts house numbers numerically
        ' within a village before the rows are sorted by name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,FOOT_DATE,FOOT", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & sqlPP & sqlVill & sql3 & " AND DISCHARGE = '9' GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' The count shown is the number of patient rows returned, after all filters.
            Me.Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Me.cmdPrintReport2.Enabled = True
        Else
            Me.ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
            Me.cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per patient, decoding the ID and the names and working out the
    ''' age. It then builds the DT1 rows that go into dsRpt for the name-list report.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Field() As String = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim FIELD15 As DataColumn
        Dim FIELD16 As DataColumn
        Dim FIELD17 As DataColumn
        Dim FIELD18 As DataColumn
        Dim FIELD19 As DataColumn
        Dim FIELD20 As DataColumn
        Dim FIELD21 As DataColumn

        Dim DR1 As DataRow
        Dim DR2 As DataRow
        Dim DT1 As DataTable
        Dim LvItm As ListViewItem
        Dim HN As String = ""
        DT1 = New DataTable
        DT1.Clear()
        'Create Columns
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        FIELD16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        FIELD17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        FIELD18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        FIELD19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        FIELD20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        FIELD21 = New DataColumn("FIELD21", Type.GetType("System.String"))
        'Add Columns in Table
        DT1.Columns.Add(FIELD1)
        DT1.Columns.Add(FIELD2)
        DT1.Columns.Add(FIELD3)
        DT1.Columns.Add(FIELD4)
        DT1.Columns.Add(FIELD5)
        DT1.Columns.Add(FIELD6)
        DT1.Columns.Add(FIELD7)
        DT1.Columns.Add(FIELD8)
        DT1.Columns.Add(FIELD9)
        DT1.Columns.Add(FIELD10)
        DT1.Columns.Add(FIELD11)
        DT1.Columns.Add(FIELD12)
        DT1.Columns.Add(FIELD13)
        DT1.Columns.Add(FIELD14)
        DT1.Columns.Add(FIELD15)
        DT1.Columns.Add(FIELD16)
        DT1.Columns.Add(FIELD17)
        DT1.Columns.Add(FIELD18)
        DT1.Columns.Add(FIELD19)
        DT1.Columns.Add(FIELD20)
        DT1.Columns.Add(FIELD21)


        Dim name_ As String = ""
        Dim age As String = ""
        Dim address As String = ""
        Dim lastvisit As String = ""
        Dim glu As String = ""
        Dim fpg As String = ""
        Dim cid As String = ""
        Dim pid As String = ""
        Dim bp As String = ""
        Dim ht As String = ""
        Dim wt As String = ""
        Dim bmi As String = ""
        Dim hba1c As String = ""
        Dim ua As String = ""
        Dim lastvisit1 As String = ""
        Dim footdate As String = ""
        Dim bpdate As String = ""

        Try
            Me.ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from repainting on each added row until EndUpdate after
            ' the loop.
            Me.ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DR1 = ds.Tables(0).Rows(i)
                ' Same idea as in DisplayData: it removes the earlier table so that
                ' dsRpt.Tables(0) becomes this call's DT1 after the loop.
                dsRpt.Tables.Clear()
                DR2 = DT1.NewRow()

                If Not IsDBNull(DR1("PID")) Then
                    LvItm = Me.ListView2.Items.Add(DR1("PID"))
                Else
                    LvItm = Me.ListView2.Items.Add("")
                End If
                If Not IsDBNull(DR1("HN")) Then
                    LvItm.SubItems.Add(DR1("HN"))
                Else
                    LvItm.SubItems.Add("-")
                End If
                '-CID
                If Not IsDBNull(DR1("CID")) Then
                    Try
                        ' CID is stored encoded. If decoding fails, the cell shows an error text
                        ' and the report gets an empty CID instead of the exception stopping the
                        ' whole list.
                        LvItm.SubItems.Add(ModEnCrypt.Decode(DR1("CID")))
                        cid = ModEnCrypt.Decode(DR1("CID"))
                    Catch ex As Exception
                        LvItm.SubItems.Add("ข้อมูลผิดพลาด")
                        cid = ""
                    End Try
                Else
                    LvItm.SubItems.Add("-")
                End If
                '-Name
                If Not IsDBNull(DR1("PRENAME")) Then
                    ' HN is reused here to hold the decoded name prefix, which is then placed in
                    ' front of the decoded first and last names.
                    HN = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DR1("PRENAME"))
                End If
                Try
                    LvItm.SubItems.Add(HN & ModEnCrypt.Decode(DR1("NAME")) & " " & ModEnCrypt.Decode(DR1("LNAME")))
                    name_ = HN & ModEnCrypt.Decode(DR1("NAME")) & " " & ModEnCrypt.Decode(DR1("LNAME"))
                Catch ex As Exception
                    LvItm.SubItems.Add("ข้อมูลผิดพลาด")
                    name_ = ""
                End Try

                '-Birdata
                If IsDBNull(DR1("BIRTH")) Then
                    LvItm.SubItems.Add("")
                Else
                    ' BIRTH is stored with a Gregorian year, so 543 is added before parsing under
                    ' the current culture. For example 19800315 becomes 25230315.
                    Dim chkbirth As String = CDbl(DR1("BIRTH").ToString.Substring(0, 4)) + 543 & DR1("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(Date.ParseExact(chkbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dStart As Date = Date.ParseExact(chkbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim Y, M, D As Integer
                        Dim sDiff As String = Nothing
                        Dim objTs As New TimeSpan()
                        Y = 0
                        M = 0
                        D = 0
                        If (dStart < Date.Now) Then
                            objTs = Date.Now - dStart
                            ' The span from birth to now is turned into a DateTime counted from
                            ' 0001-01-01, so subtracting one from year, month and day gives the
                            ' elapsed amounts. A span of 400 days gives 0002-02-05, read as 1
                            ' year, 1 month and 4 days. Only the year count is copied into age for
                            ' the report.
                            Dim d_obj As New DateTime(objTs.Ticks)
                            Y = d_obj.Year - 1
                            M = d_obj.Month - 1
                            D = d_obj.Day - 1
                            sDiff = Y.ToString & " ปี " & M.ToString & " เดือน " & D.ToString & " วัน "
                            age = Y.ToString
                        Else
                            sDiff = "วันเดือนปีเกิดไม่ถูกต้อง"
                            age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        LvItm.SubItems.Add(Date.ParseExact(chkbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        LvItm.SubItems.Add(sDiff)
                    Else
                        LvItm.SubItems.Add("")
                        LvItm.SubItems.Add("")
                    End If
                End If

                '-address
                address = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(DR1("PID"))
                LvItm.SubItems.Add(address)

                '-FOOT_date
                lastvisit1 = DR1("FOOT_DATE")
                If DR1("FOOT_DATE") <> "" Then
                    lastvisit = Date.ParseExact(CDbl(lastvisit1.ToString.Substring(0, 4)) + 543 & lastvisit1.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    LvItm.SubItems.Add(lastvisit)
                Else
                    LvItm.SubItems.Add("")
                    lastvisit = ""
                End If

                '-FOOT
                If DR1("FOOT") = "2" Then
                    footdate = "ไม่ตรวจ"
                ElseIf DR1("FOOT") = "1" Then
                    footdate = "ปกติ"
                ElseIf DR1("FOOT") = "3" Then
                    footdate = "ผิดปกติ"
                End If
                LvItm.SubItems.Add(footdate)

                '--------------------------
                If LvItm.Index Mod 2 = 0 Then
                    LvItm.BackColor = Color.MintCream
                End If
                ' Rows whose last foot exam is empty or outside the picker range are painted
                ' orange. This is done after the alternating MintCream colour, so orange wins. The
                ' bounds are compared as yyyyMMdd text: with a range of 20240101 to 20241231,
                ' "20231115" counts as outside.
                If lastvisit1 < (CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or lastvisit1 > (CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Or lastvisit1 = "" Then
                    LvItm.BackColor = Color.Orange
                End If

                ' FIELD1 packs the unit name and the processing period into one header on two
                ' lines. The other fields hold the patient values collected above.
                DR2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Me.Label4.Text & " ถึงวันที่ " & Me.Label5.Text
                DR2("FIELD2") = DR1("HN")
                DR2("FIELD3") = "รายชื่อและข้อมูลการตรวจเท้าของผู้ป่วยเบาหวาน"
                DR2("FIELD4") = name_
                DR2("FIELD5") = cid
                DR2("FIELD6") = DR1("PID")
                DR2("FIELD7") = age
                DR2("FIELD8") = address
                DR2("FIELD9") = lastvisit
                DR2("FIELD10") = footdate

                DT1.Rows.Add(DR2)
            Next i
            Me.ListView2.EndUpdate()
            ' The table is added only after every row succeeds. If any row throws, the error is
            ' shown and dsRpt stays empty.
            dsRpt.Tables.Add(DT1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '*** click listview
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' Only the last selected item counts. Its hidden tambon and village codes are joined into
        ' tmpTambon, and its visible village name goes to Label8.
        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            Dim LvItem As ListViewItem = Me.ListView1.SelectedItems.Item(i)
            Me.tmpTambon = LvItem.SubItems.Item(0).Text & LvItem.SubItems.Item(1).Text
            Me.Label8.Text = LvItem.SubItems.Item(2).Text
        Next i
        ' Enables the per-patient listing once a village row has been clicked.
        Me.cmdShow2.Enabled = True
    End Sub
End Class
