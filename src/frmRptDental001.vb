' Builds a dental-examination report over a chosen date range, both as an on-screen list and as a
' printable local report. On load the form adds the columns to both list views and fills the
' exam-type combo. The process button runs a query grouped by DENTTYPE and fills ListView1 with
' one row per type plus a totals row. The show button runs a per-visit query, with optional type
' and condition filters, and fills ListView2. While each list is filled, a matching DataTable of
' FIELDn string columns is built and kept in dsRpt or dsRpt2, and the two print buttons later hand
' that table to frmReportView as the DataSet20F source of an .rdlc file.
Imports Microsoft.Reporting.WinForms


''' <summary>
''' Form holding both report paths; the print buttons rely on state left by the last successful
''' fill, so they start disabled and are enabled only after a query returns rows.
''' </summary>
Public Class frmRptDental001

    Dim tmpGroup As String = ""
    Dim tmpGroup2 As String = ""
    Dim tmpGroup3 As String = ""

    ''' <summary>
    ''' Holds the single summary table built by DisplayData; cmdPrintReport1 reads Tables(0), so it
    ''' must have been filled before that button is used.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single per-visit table built by DisplayData2, read as Tables(0) by
    ''' cmdPrintReport2.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource shared by both print buttons and late-bound through Object; each click
    ''' overwrites its Name and Value before adding it to a new viewer, so whichever button was
    ''' pressed last decides its contents.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Prepares both list views and both combos; no data is queried for the lists until a button is
    ''' pressed.
    ''' </summary>
    Private Sub frmRptDental001_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        ' Both print buttons stay off until ShowData or ShowDataName finds rows, since before that
        ' dsRpt and dsRpt2 hold no table.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label4.Text = ""
        Label5.Text = ""

        Dim dst As DataSet

        ' Nineteen columns: the type label plus eighteen figures, in the exact order DisplayData
        ' adds subitems, including the totals row; inserting a column here means adding the
        ' matching subitem in both places.
        With ListView1
            .Columns.Add("ประเภทผู้ได้รับการตรวจ", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวน (คน)", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมผุ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมผุ (ซี่)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ผุ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ผุ (ซี่)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องทา/เคือบฟลูออไรด์(คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องขูดหินน้ำลาย (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องเคลือบหลุมร่องฟัน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ต้องอุด (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมต้องอุด (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ต้องถอน/รักษารากฟัน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมต้องถอน/รักษารากฟัน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องใส่ฟันเทียม (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้สบ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้/ฟันเทียมสบ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันเทียม/ฟันเทียมสบ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("มีภาวะทันตปริทันต์ (คน)", 120, HorizontalAlignment.Right)
        End With

        ' Details view is needed for the added columns and subitems to be visible at all.
        ListView1.View = View.Details
        ListView1.GridLines = True



        'เพิ่มหัวรายการ 
        With ListView2
            ' ROWID is given width 0 so it is carried as the item text without being seen; the
            ' hidden DATE_SERV column further down keeps the raw yyyyMMdd value beside its
            ' formatted copy the same way.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 150, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 80, HorizontalAlignment.Center)

            ' These thirty-one headings line up one to one with the item text and subitems
            ' DisplayData2 adds per row, in that order.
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

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loads only active types (STATUS = '1'), showing "code : description" while the value is
        ' the bare code that ShowDataName puts in its DENTTYPE filter.
        dst = ClsBusiness.Lc_Business.SELECT_TABLE("DENTTYPE_CODE,CONCAT(DENTTYPE_CODE,' : ',DENTTYPE_DESC) AS DENTTYPE_DESC", "l_denttype ", " WHERE STATUS = '1' ORDER BY DENTTYPE_CODE") 'ดึงประเภทเข้าcombo
        ' When the lookup table has no active rows the combo is left unbound, and its
        ' SelectedValue is then empty when the type filter is built.
        If dst.Tables(0).Rows.Count > 0 Then
            With cboDENTTYPE
                .DataSource = dst.Tables(0)
                .DisplayMember = "DENTTYPE_DESC"
                .ValueMember = "DENTTYPE_CODE"
                .SelectedIndex = 0

            End With
        End If
        ' Index 0 is the choice that adds no extra condition in ShowDataName.
        cboDental2.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Runs the summary query with a wait cursor; the cursor is reset after ShowData returns,
    ''' because ShowData handles its own empty result.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The detail list and its print button are reset here so a detail list from an earlier run
        ' is not printed alongside a new summary.
        ListView2.Items.Clear()
        cmdPrintReport2.Enabled = False

        ShowData()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Queries the summary for the picked range, then either hands the rows to DisplayData or
    ''' clears the list and disables printing when nothing matched.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet

        ' One row per DENTTYPE joined to its description; every COUNT(DISTINCT ...) counts persons
        ' or visits (SEQ) once per group, while the SUMs add caries teeth across visits, so a
        ' person seen twice with DCARIES 2 each time adds 1 to DCARIES_COUNT and 4 to DCARIES_SUM.
        ' Each picker date is formatted yyyyMMdd, its first four characters have 543 subtracted
        ' and the month-day is appended, so "25670115" becomes the unquoted number 20240115,
        ' compared against DATE_SERV; only rows with STATUS_AF = '1' are counted.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DENTTYPE_CODE,DENTTYPE_DESC,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(DISTINCT(A.SEQ)) AS C_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(DCARIES,0) > 0 THEN A.PID END)) AS DCARIES_COUNT,SUM(IFNULL(DCARIES,0)) AS DCARIES_SUM,COUNT(DISTINCT(CASE WHEN IFNULL(PCARIES,0) > 0 THEN A.PID END)) AS PCARIES_COUNT,SUM(IFNULL(PCARIES,0)) AS PCARIES_SUM,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_FLUORIDE,'') = '1' THEN A.PID END)) AS FLUORIDE_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_SCALING,'') = '1' THEN A.PID END)) AS SCALING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_SEALANT,0) > 0 THEN A.PID END)) AS NEED_SEALANT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_PFILLING,0) > 0 THEN A.PID END)) AS NEED_PFILLING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_DFILLING,0) > 0 THEN A.PID END)) AS NEED_DFILLING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_PEXTRACT,0) > 0 THEN A.PID END)) AS NEED_PEXTRACT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_DEXTRACT,0) > 0 THEN A.PID END)) AS NEED_DEXTRACT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NPROSTHESIS,'') IN ('1','2','3') THEN A.PID END)) AS NPROSTHESIS_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PERMANENT_PERMA,0) > 0 THEN A.PID END)) AS PERMANENT_PERMA_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PERMANENT_PROST,0) > 0 THEN A.PID END)) AS PERMANENT_PROST_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PROSTHESIS_PROST,0) > 0 THEN A.PID END)) AS PROSTHESIS_PROST_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(GUM,'') LIKE '%1%' THEN A.PID END)) AS GUm_COUNT", "m_dental A JOIN l_denttype B ON(A.DENTTYPE = B.DENTTYPE_CODE)  ", " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND A.STATUS_AF = '1' GROUP BY DENTTYPE_CODE ORDER BY DENTTYPE_CODE ")

        ' COUNT never yields NULL and each group has at least one row, so every figure that
        ' reaches DisplayData is a number.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)

            ' The shown count is the number of exam-type rows returned, not the number of persons
            ' or visits.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

            cmdPrintReport1.Enabled = True
        Else
            ' On no rows dsRpt is left untouched, but the disabled print button keeps it from
            ' being shown.
            ListView1.Items.Clear()

            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Fills ListView1 from the grouped rows, keeps running totals for the final "รวม" row, and
    ''' builds the FIELD1 to FIELD21 table stored in dsRpt for the summary report.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dtRow As DataRow
        Dim values As String() = Nothing
        Dim lstLine As ListViewItem

        Dim tmpdENTTYPE_CODE As String = ""
        Dim tCID As String = ""
        Dim vProvinceName As String = ""
        Dim tDENTTYPE_DESC As String = ""
        Dim tKEY As String = ""

        ' Running totals across all type rows; Integer is enough since each is a sum of per-group
        ' counts.
        Dim P_COUNT, C_COUNT, DCARIES_COUNT, PCARIES_COUNT, FLUORIDE_COUNT, SCALING_COUNT, NEED_SEALANT_COUNT, NEED_PFILLING_COUNT, NEED_DFILLING_COUNT, NEED_PEXTRACT_COUNT, NEED_DEXTRACT_COUNT, NPROSTHESIS_COUNT, PERMANENT_PERMA_COUNT, PERMANENT_PROST_COUNT, PROSTHESIS_PROST_COUNT, GUm_COUNT, DCARIES_SUM, PCARIES_SUM As Integer
        P_COUNT = 0
        C_COUNT = 0
        DCARIES_COUNT = 0
        PCARIES_COUNT = 0
        FLUORIDE_COUNT = 0
        SCALING_COUNT = 0
        NEED_SEALANT_COUNT = 0
        NEED_PFILLING_COUNT = 0
        NEED_DFILLING_COUNT = 0
        NEED_PEXTRACT_COUNT = 0
        NEED_DEXTRACT_COUNT = 0
        NPROSTHESIS_COUNT = 0
        PERMANENT_PERMA_COUNT = 0
        PERMANENT_PROST_COUNT = 0
        PROSTHESIS_PROST_COUNT = 0
        GUm_COUNT = 0
        DCARIES_SUM = 0
        PCARIES_SUM = 0

        ' A new table per call, so each run's report table replaces rather than appends to the
        ' previous one.
        Dim dtTmp As New DataTable
        dtTmp.Clear()

        ' Every FIELDn column is a String; numeric counts are stored through implicit conversion
        ' and the report receives them as text.
        Dim col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim col15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim col16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim col17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim col18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim col19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim col20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim col21 As New DataColumn("FIELD21", Type.GetType("System.String"))

        dtTmp.Columns.Add(col1)
        dtTmp.Columns.Add(col2)
        dtTmp.Columns.Add(col3)
        dtTmp.Columns.Add(col4)
        dtTmp.Columns.Add(col5)
        dtTmp.Columns.Add(col6)
        dtTmp.Columns.Add(col7)
        dtTmp.Columns.Add(col8)
        dtTmp.Columns.Add(col9)
        dtTmp.Columns.Add(col10)
        dtTmp.Columns.Add(col11)
        dtTmp.Columns.Add(col12)
        dtTmp.Columns.Add(col13)
        dtTmp.Columns.Add(col14)
        dtTmp.Columns.Add(col15)
        dtTmp.Columns.Add(col16)
        dtTmp.Columns.Add(col17)
        dtTmp.Columns.Add(col18)
        dtTmp.Columns.Add(col19)
        dtTmp.Columns.Add(col20)
        dtTmp.Columns.Add(col21)

        Dim tPRENAME As String = ""
        Dim tABORTION As String = ""

        Dim tNAME As String = ""
        Dim tADDRESS As String = ""
        Dim tDATE As String = ""
        Dim tFUND_NAME As String = ""
        Dim tMONEY As String = ""

        Try

            ' The list is cleared inside the Try so a failed run leaves it empty rather than half
            ' old, half new.
            Me.ListView1.Items.Clear()

            ' BeginUpdate suspends repainting while all rows are added; EndUpdate near the end of
            ' the Try redraws once.
            Me.ListView1.BeginUpdate()

            Dim i As Integer = 0
            While i < ds.Tables(0).Rows.Count
                dtRow = ds.Tables(0).Rows(i)

                ' Clearing dsRpt on each pass leaves it empty until the loop ends, after which the
                ' finished dtTmp is added as its only table.
                Me.dsRpt.Tables.Clear()
                Dim drTmp As DataRow = dtTmp.NewRow

                Dim tCount As String = CStr(i + 1)

                ' The type description becomes the item text, so it sits in the first column.
                lstLine = ListView1.Items.Add(dtRow.Item("DENTTYPE_DESC"))

                ' Each count is converted with CInt and formatted with thousands separators, 1234
                ' showing as "1,234"; the order of these blocks must follow the ListView1
                ' headings, with each SUM placed right after its matching person count.
                If Not IsDBNull(CInt(dtRow.Item("P_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("P_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("-")
                End If

                If Not IsDBNull(CInt(dtRow.Item("C_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("C_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If

                If Not IsDBNull(CInt(dtRow.Item("DCARIES_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("DCARIES_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("DCARIES_SUM")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("DCARIES_SUM")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("PCARIES_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("PCARIES_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("PCARIES_SUM")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("PCARIES_SUM")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("FLUORIDE_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("FLUORIDE_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("SCALING_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("SCALING_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("NEED_SEALANT_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("NEED_SEALANT_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If

                If Not IsDBNull(CInt(dtRow.Item("NEED_PFILLING_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("NEED_PFILLING_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If

                If Not IsDBNull(CInt(dtRow.Item("NEED_DFILLING_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("NEED_DFILLING_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If

                If Not IsDBNull(CInt(dtRow.Item("NEED_PEXTRACT_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("NEED_PEXTRACT_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("NEED_DEXTRACT_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("NEED_DEXTRACT_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("NPROSTHESIS_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("NPROSTHESIS_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("PERMANENT_PERMA_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("PERMANENT_PERMA_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("PERMANENT_PROST_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("PERMANENT_PROST_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("PROSTHESIS_PROST_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("PROSTHESIS_PROST_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If
                If Not IsDBNull(CInt(dtRow.Item("GUm_COUNT")).ToString("#,##0")) Then
                    lstLine.SubItems.Add(CInt(dtRow.Item("GUm_COUNT")).ToString("#,##0"))
                Else
                    lstLine.SubItems.Add("0")
                End If

                ' Shades every even-indexed row; the totals row is added later and so is not
                ' shaded by this line.
                If lstLine.Index Mod 2 = 0 Then lstLine.BackColor = Color.MintCream

                'บวกเพื่อหาผลรวม จำนวน visit 
                P_COUNT = P_COUNT + CInt(dtRow.Item("P_COUNT"))
                ' Totals add the per-type counts, so a PID recorded under two different types
                ' counts once in each group and twice in the total.
                C_COUNT = C_COUNT + CInt(dtRow.Item("C_COUNT"))
                DCARIES_COUNT = DCARIES_COUNT + CInt(dtRow.Item("DCARIES_COUNT"))
                PCARIES_COUNT = PCARIES_COUNT + CInt(dtRow.Item("PCARIES_COUNT"))
                FLUORIDE_COUNT = FLUORIDE_COUNT + CInt(dtRow.Item("FLUORIDE_COUNT"))
                SCALING_COUNT = SCALING_COUNT + CInt(dtRow.Item("SCALING_COUNT"))
                NEED_SEALANT_COUNT = NEED_SEALANT_COUNT + CInt(dtRow.Item("NEED_SEALANT_COUNT"))
                NEED_PFILLING_COUNT = NEED_PFILLING_COUNT + CInt(dtRow.Item("NEED_PFILLING_COUNT"))
                NEED_DFILLING_COUNT = NEED_DFILLING_COUNT + CInt(dtRow.Item("NEED_DFILLING_COUNT"))
                NEED_PEXTRACT_COUNT = NEED_PEXTRACT_COUNT + CInt(dtRow.Item("NEED_PEXTRACT_COUNT"))

                NEED_DEXTRACT_COUNT = NEED_DEXTRACT_COUNT + CInt(dtRow.Item("NEED_DEXTRACT_COUNT"))
                NPROSTHESIS_COUNT = NPROSTHESIS_COUNT + CInt(dtRow.Item("NPROSTHESIS_COUNT"))
                PERMANENT_PERMA_COUNT = PERMANENT_PERMA_COUNT + CInt(dtRow.Item("PERMANENT_PERMA_COUNT"))
                PERMANENT_PROST_COUNT = PERMANENT_PROST_COUNT + CInt(dtRow.Item("PERMANENT_PROST_COUNT"))
                PROSTHESIS_PROST_COUNT = PROSTHESIS_PROST_COUNT + CInt(dtRow.Item("PROSTHESIS_PROST_COUNT"))
                GUm_COUNT = GUm_COUNT + CInt(dtRow.Item("GUm_COUNT"))
                DCARIES_SUM = DCARIES_SUM + CInt(dtRow.Item("DCARIES_SUM"))
                PCARIES_SUM = PCARIES_SUM + CInt(dtRow.Item("PCARIES_SUM"))



                ' The unit name is looked up again on every row and the abbreviation "รพ.สต." is
                ' replaced by its full form; each report row carries the same header text.
                drTmp.Item("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The report header shows the picker dates as picked, formatted in the current
                ' culture, not the shifted numbers used in the query.
                drTmp.Item("FIELD2") = "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                ' FIELD3 to FIELD19 follow the query's column order, and the two caries sums go
                ' last into FIELD20 and FIELD21, unlike in the list where each sum sits beside its
                ' count.
                drTmp.Item("FIELD3") = dtRow.Item("DENTTYPE_DESC")
                drTmp.Item("FIELD4") = dtRow.Item("P_COUNT")
                drTmp.Item("FIELD5") = dtRow.Item("C_COUNT")
                drTmp.Item("FIELD6") = dtRow.Item("DCARIES_COUNT")
                drTmp.Item("FIELD7") = dtRow.Item("PCARIES_COUNT")
                drTmp.Item("FIELD8") = dtRow.Item("FLUORIDE_COUNT")
                drTmp.Item("FIELD9") = dtRow.Item("SCALING_COUNT")
                drTmp.Item("FIELD10") = dtRow.Item("NEED_SEALANT_COUNT")
                drTmp.Item("FIELD11") = dtRow.Item("NEED_PFILLING_COUNT")
                drTmp.Item("FIELD12") = dtRow.Item("NEED_DFILLING_COUNT")
                drTmp.Item("FIELD13") = dtRow.Item("NEED_PEXTRACT_COUNT")

                drTmp.Item("FIELD14") = dtRow.Item("NEED_DEXTRACT_COUNT")
                drTmp.Item("FIELD15") = dtRow.Item("NPROSTHESIS_COUNT")
                drTmp.Item("FIELD16") = dtRow.Item("PERMANENT_PERMA_COUNT")
                drTmp.Item("FIELD17") = dtRow.Item("PERMANENT_PROST_COUNT")
                drTmp.Item("FIELD18") = dtRow.Item("PROSTHESIS_PROST_COUNT")
                drTmp.Item("FIELD19") = dtRow.Item("GUm_COUNT")
                drTmp.Item("FIELD20") = dtRow.Item("DCARIES_SUM")
                drTmp.Item("FIELD21") = dtRow.Item("PCARIES_SUM")

                ' NewRow only builds a row shaped like dtTmp; it becomes part of the table here.
                dtTmp.Rows.Add(drTmp)
                i = i + 1
            End While

            'เพิ่มผลรวม 

            lstLine = ListView1.Items.Add("รวม")
            ' The totals row adds eighteen subitems in the same order as the data rows, so each
            ' total sits under its own heading.
            lstLine.SubItems.Add(CInt(P_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(C_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(DCARIES_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(DCARIES_SUM).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(PCARIES_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(PCARIES_SUM).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(FLUORIDE_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(SCALING_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(NEED_SEALANT_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(NEED_PFILLING_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(NEED_DFILLING_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(NEED_PEXTRACT_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(NEED_DEXTRACT_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(NPROSTHESIS_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(PERMANENT_PERMA_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(PERMANENT_PROST_COUNT).ToString("#,##0"))

            lstLine.SubItems.Add(CInt(PROSTHESIS_PROST_COUNT).ToString("#,##0"))
            lstLine.SubItems.Add(CInt(GUm_COUNT).ToString("#,##0"))

            ' Repainting resumes only after the totals row exists, so the list is never drawn
            ' without it.
            Me.ListView1.EndUpdate()
            ' dsRpt.Tables(0) now refers to this run's table, which is what cmdPrintReport1 binds.
            dsRpt.Tables.Add(dtTmp)
        Catch ex As Exception
            ' Any failure while reading or converting a row ends the fill and is reported in a
            ' message box titled Error002; the rows already added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the per-visit query and fills ListView2; ShowDataName sets and resets the wait cursor
    ''' itself.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        ShowDataName()
    End Sub

    ''' <summary>
    ''' Builds the type and condition filters from the form controls, runs the per-visit query
    ''' joined to m_person, and either fills ListView2 or clears it and disables its print button.
    ''' </summary>
    Private Sub ShowDataName()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim tDisease As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim tDENTTYPE As String = ""
        Dim tSERVPLACE As String = ""
        Dim tDate As String = ""
        Dim tCONDITIONDENT As String = ""
        Dim tCONDITION As String = ""

        ' With CheckBox1 ticked every exam type is included, and the combo selection is ignored.
        If CheckBox1.Checked = True Then
            tCONDITIONDENT = ""
        Else
            ' Backslashes are doubled before single quotes are doubled, the escaping a MySQL
            ' string literal needs, so a code such as a\b' becomes 'a\\b'''.
            tCONDITIONDENT = " AND DENTTYPE = '" & Replace(Replace(CStr(cboDENTTYPE.SelectedValue), "\", "\\"), "'", "''") & "'"
        End If

        ' Each index adds the same test the summary query uses for the matching column, so a
        ' detail list for, say, index 1 lists the visits behind DCARIES_COUNT; the index order
        ' must stay in step with the item order of cboDental2, and any index above 14 adds no
        ' condition.
        If cboDental2.SelectedIndex = 0 Then
            tCONDITION = ""
        ElseIf cboDental2.SelectedIndex = 1 Then
            tCONDITION = " AND IFNULL(DCARIES,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 2 Then
            tCONDITION = " AND IFNULL(PCARIES,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 3 Then
            tCONDITION = " AND IFNULL(NEED_FLUORIDE,'') = '1' "
        ElseIf cboDental2.SelectedIndex = 4 Then
            tCONDITION = " AND IFNULL(NEED_SCALING,'') = '1' "
        ElseIf cboDental2.SelectedIndex = 5 Then
            tCONDITION = " AND IFNULL(NEED_SEALANT,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 6 Then
            tCONDITION = " AND IFNULL(NEED_PFILLING,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 7 Then
            tCONDITION = " AND IFNULL(NEED_DFILLING,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 8 Then
            tCONDITION = " AND IFNULL(NEED_PEXTRACT,0) > 0  "
        ElseIf cboDental2.SelectedIndex = 9 Then
            tCONDITION = " AND IFNULL(NEED_DEXTRACT,0) > 0  "
        ElseIf cboDental2.SelectedIndex = 10 Then
            tCONDITION = " AND IFNULL(NPROSTHESIS,'') IN ('1','2','3')  "
        ElseIf cboDental2.SelectedIndex = 11 Then
            tCONDITION = " AND IFNULL(PERMANENT_PERMA,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 12 Then
            tCONDITION = " AND IFNULL(PERMANENT_PROST,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 13 Then
            tCONDITION = " AND IFNULL(PROSTHESIS_PROST,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 14 Then
            tCONDITION = " AND IFNULL(GUM,'') LIKE '%1%' "
        End If

        ' Uses the same 543-year shift and STATUS_AF = '1' rule as the summary, then appends the
        ' optional filters; the latest service dates are listed first.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM", "m_dental A JOIN m_person B ON(A.PID = B.PID)", "WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND  A.STATUS_AF = '1'  " & tCONDITIONDENT & tCONDITION & "  ORDER BY DATE_SERV DESC ")

        ' Only a non-empty result reaches DisplayData2 and enables printing; otherwise the list is
        ' cleared and the old dsRpt2 is left as it was, behind a disabled button.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)

            ' The count is of visit rows returned, so one person with three visits counts three
            ' times.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()

            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one line per visit and builds the FIELD1 to FIELD28 table stored in
    ''' dsRpt2 for the per-visit report.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim dtRow As DataRow
        Dim values As String() = Nothing
        Dim lstLine As ListViewItem

        ' These values are set on every path for each row and then copied into the report row, so
        ' the report receives the same name, ID, age and date the list shows, or an empty string.
        Dim CID1, NAME1, BIRTH1, ADDRESS1, DATE_SERV1 As String
        Dim tPRENAME As String = ""

        Dim tDATE As String

        ' Built fresh on each call and added to dsRpt2 only after the loop finishes.
        Dim dtTmp As New DataTable
        dtTmp.Clear()


        Dim col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim col15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim col16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim col17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim col18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim col19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim col20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim col21 As New DataColumn("FIELD21", Type.GetType("System.String"))
        Dim col22 As New DataColumn("FIELD22", Type.GetType("System.String"))
        Dim col23 As New DataColumn("FIELD23", Type.GetType("System.String"))
        Dim col24 As New DataColumn("FIELD24", Type.GetType("System.String"))
        Dim col25 As New DataColumn("FIELD25", Type.GetType("System.String"))
        Dim col26 As New DataColumn("FIELD26", Type.GetType("System.String"))
        Dim col27 As New DataColumn("FIELD27", Type.GetType("System.String"))
        Dim col28 As New DataColumn("FIELD28", Type.GetType("System.String"))

        dtTmp.Columns.Add(col1)
        dtTmp.Columns.Add(col2)
        dtTmp.Columns.Add(col3)
        dtTmp.Columns.Add(col4)
        dtTmp.Columns.Add(col5)
        dtTmp.Columns.Add(col6)
        dtTmp.Columns.Add(col7)
        dtTmp.Columns.Add(col8)
        dtTmp.Columns.Add(col9)
        dtTmp.Columns.Add(col10)
        dtTmp.Columns.Add(col11)
        dtTmp.Columns.Add(col12)
        dtTmp.Columns.Add(col13)
        dtTmp.Columns.Add(col14)
        dtTmp.Columns.Add(col15)
        dtTmp.Columns.Add(col16)
        dtTmp.Columns.Add(col17)
        dtTmp.Columns.Add(col18)
        dtTmp.Columns.Add(col19)
        dtTmp.Columns.Add(col20)
        dtTmp.Columns.Add(col21)
        dtTmp.Columns.Add(col22)
        dtTmp.Columns.Add(col23)
        dtTmp.Columns.Add(col24)
        dtTmp.Columns.Add(col25)
        dtTmp.Columns.Add(col26)
        dtTmp.Columns.Add(col27)
        dtTmp.Columns.Add(col28)

        NAME1 = ""
        BIRTH1 = ""
        ADDRESS1 = ""
        CID1 = ""
        DATE_SERV1 = ""


        Try

            ' Cleared inside the Try so a failure partway leaves no rows from a previous run.
            Me.ListView2.Items.Clear()

            Me.ListView2.BeginUpdate()

            Dim i As Integer = 0

            While i < ds.Tables(0).Rows.Count
                dtRow = ds.Tables(0).Rows(i)
                ' As in DisplayData, dsRpt2 holds no table while rows are being built and receives
                ' dtTmp only once the loop ends.
                Me.dsRpt2.Tables.Clear()
                Dim drTmp As DataRow = dtTmp.NewRow

                ' ROWID becomes the item text in the zero-width first column.
                If Not IsDBNull(dtRow.Item("ROWID")) Then
                    lstLine = ListView2.Items.Add(dtRow.Item("ROWID"))
                Else
                    lstLine = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dtRow.Item("PID")) Then
                    lstLine.SubItems.Add(dtRow.Item("PID"))
                Else
                    lstLine.SubItems.Add("-")
                End If

                If Not IsDBNull(dtRow.Item("HN")) Then
                    lstLine.SubItems.Add(dtRow.Item("HN"))
                Else
                    lstLine.SubItems.Add("-")
                End If

                ' CID and the name parts go through Decode; if it throws, the Thai error text is
                ' shown and an empty value goes to the report row while the rest of the row is
                ' still filled.
                If Not IsDBNull(dtRow.Item("CID")) Then
                    Try
                        lstLine.SubItems.Add(Decode(dtRow.Item("CID")))

                        CID1 = Decode(dtRow.Item("CID"))
                    Catch ex As Exception
                        lstLine.SubItems.Add("ข้อมูลผิดพลาด")
                        CID1 = ""
                    End Try
                Else
                    lstLine.SubItems.Add("-")
                    CID1 = ""
                End If
                ' The prefix is looked up from the PRENAME code and joined directly to the first
                ' name with no space.
                If Not IsDBNull(dtRow.Item("PRENAME")) Then
                    tPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dtRow.Item("PRENAME"))
                End If
                Try
                    lstLine.SubItems.Add(tPRENAME & Decode(dtRow.Item("NAME")) & " " & Decode(dtRow.Item("LNAME")))

                    NAME1 = tPRENAME & Decode(dtRow.Item("NAME")) & " " & Decode(dtRow.Item("LNAME"))
                Catch ex As Exception
                    lstLine.SubItems.Add("ข้อมูลผิดพลาด")
                    NAME1 = ""
                End Try

                ' A NULL BIRTH adds a single empty subitem and leaves BIRTH1 empty.
                If IsDBNull(dtRow.Item("BIRTH")) Then
                    lstLine.SubItems.Add("")
                    BIRTH1 = ""
                Else
                    ' The stored year gets 543 added before ParseExact with the current culture,
                    ' so "19900215" becomes "25330215" before parsing.
                    tDate = (CDbl(dtRow.Item("BIRTH").ToString.Substring(0, 4)) + 543) & _
                       dtRow.Item("BIRTH").ToString.Substring(4, 4)
                    ' Date of birth and age are shown only when ModEnCrypt.CheckDate accepts the
                    ' date as dd/MM/yyyy; otherwise two empty subitems are added.
                    If ModEnCrypt.CheckDate(Date.ParseExact(tDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dob As Date = Date.ParseExact(tDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim age1 As Integer = 0
                        Dim age2 As Integer = 0
                        Dim age3 As Integer = 0
                        Dim dateResult As String = Nothing
                        'ตรวจสอบกรณีระบุวันเดือนปีเกิด
                        If dob < Date.Now Then
                            ' The elapsed time is turned into a Date counted from 1 January of
                            ' year 1, so subtracting 1 from year, month and day gives whole years,
                            ' months and days; for 400 days the Date is 5 February of year 2,
                            ' giving 1 year, 1 month and 4 days.
                            Dim ts As TimeSpan = (Date.Now - dob)
                            Dim dt As New Date(ts.Ticks)
                            age1 = dt.Year - 1
                            age2 = dt.Month - 1
                            age3 = dt.Day - 1
                            dateResult = (age1).ToString & " ปี " & (age2).ToString & " เดือน " & (age3).ToString & " วัน "
                            ' Only the whole-year part is kept as the age shown in the list and
                            ' sent to the report.
                            BIRTH1 = age1.ToString
                        Else
                            ' A birth date that is not before now shows the Thai message for an
                            ' invalid date in both the list and the report.
                            dateResult = "วันเดือนปีเกิดไม่ถูกต้อง"
                            BIRTH1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        ' Parsed again from the same tDate, so the displayed birth date uses the
                        ' same 543-year shift as the age.
                        lstLine.SubItems.Add(Date.ParseExact(tDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lstLine.SubItems.Add(BIRTH1)
                    Else
                        lstLine.SubItems.Add("")
                        lstLine.SubItems.Add("")
                        BIRTH1 = ""
                    End If
                End If

                ' The address is fetched by PID twice, once for the list and once for ADDRESS1; a
                ' NULL PID shows the Thai "not recorded" text.
                If Not IsDBNull(dtRow.Item("PID")) Then
                    lstLine.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dtRow.Item("PID")))
                    ADDRESS1 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dtRow.Item("PID"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                    ADDRESS1 = ""
                End If

                ' The raw DATE_SERV goes into the hidden column and a formatted copy into the
                ' visible one; the report gets a two-digit-year form, built with the same 543
                ' shift.
                If Not IsDBNull(dtRow.Item("DATE_SERV")) Then
                    lstLine.SubItems.Add(dtRow.Item("DATE_SERV"))
                    lstLine.SubItems.Add(Date.ParseExact((CDbl(dtRow.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & dtRow.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    DATE_SERV1 = Date.ParseExact((CDbl(dtRow.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & dtRow.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    DATE_SERV1 = ""
                    lstLine.SubItems.Add("")
                    lstLine.SubItems.Add("")
                End If

                ' Codes "1" to "5" are shown as Thai group labels, any other code as an empty
                ' cell, and NULL as "not recorded"; the report row receives the raw code instead
                ' of the label.
                If Not IsDBNull(dtRow.Item("DENTTYPE")) Then
                    If dtRow.Item("DENTTYPE") = "1" Then
                        lstLine.SubItems.Add("หญิงตั้งครรภ์")
                    ElseIf dtRow.Item("DENTTYPE") = "2" Then
                        lstLine.SubItems.Add("ก่อนวัยเรียน")
                    ElseIf dtRow.Item("DENTTYPE") = "3" Then
                        lstLine.SubItems.Add("วัยเรียน")
                    ElseIf dtRow.Item("DENTTYPE") = "4" Then
                        lstLine.SubItems.Add("สูงอายุ")
                    ElseIf dtRow.Item("DENTTYPE") = "5" Then
                        lstLine.SubItems.Add("อื่นๆ")
                    Else
                        lstLine.SubItems.Add("")
                    End If
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                ' Counts are shown as stored; a NULL shows "not recorded" in the list, while the
                ' report row later gets an empty string for the same value.
                If Not IsDBNull(dtRow.Item("PTEETH")) Then
                    lstLine.SubItems.Add(dtRow.Item("PTEETH"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("PCARIES")) Then
                    lstLine.SubItems.Add(dtRow.Item("PCARIES"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("PFILLING")) Then
                    lstLine.SubItems.Add(dtRow.Item("PFILLING"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("PEXTRACT")) Then
                    lstLine.SubItems.Add(dtRow.Item("PEXTRACT"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If


                If Not IsDBNull(dtRow.Item("DTEETH")) Then
                    lstLine.SubItems.Add(dtRow.Item("DTEETH"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtRow.Item("DCARIES")) Then
                    lstLine.SubItems.Add(dtRow.Item("DCARIES"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtRow.Item("DFILLING")) Then
                    lstLine.SubItems.Add(dtRow.Item("DFILLING"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtRow.Item("DEXTRACT")) Then
                    lstLine.SubItems.Add(dtRow.Item("DEXTRACT"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                ' Only "1" and "2" have labels here, in both list and report; any other value
                ' shows an empty cell.
                If Not IsDBNull(dtRow.Item("NEED_FLUORIDE")) Then
                    If dtRow.Item("NEED_FLUORIDE") = "1" Then
                        lstLine.SubItems.Add("ทา/เคลือบ")
                    ElseIf dtRow.Item("NEED_FLUORIDE") = "2" Then
                        lstLine.SubItems.Add("ไม่ทา/เคลือบ")
                    Else
                        lstLine.SubItems.Add("")
                    End If
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("NEED_SCALING")) Then
                    If dtRow.Item("NEED_SCALING") = "1" Then
                        lstLine.SubItems.Add("ขูด")
                    ElseIf dtRow.Item("NEED_SCALING") = "2" Then
                        lstLine.SubItems.Add("ไม่ขูด")
                    Else
                        lstLine.SubItems.Add("")
                    End If
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If


                If Not IsDBNull(dtRow.Item("NEED_SEALANT")) Then
                    lstLine.SubItems.Add(dtRow.Item("NEED_SEALANT"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("NEED_PFILLING")) Then
                    lstLine.SubItems.Add(dtRow.Item("NEED_PFILLING"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("NEED_DFILLING")) Then
                    lstLine.SubItems.Add(dtRow.Item("NEED_DFILLING"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("NEED_PEXTRACT")) Then
                    lstLine.SubItems.Add(dtRow.Item("NEED_PEXTRACT"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtRow.Item("NEED_DEXTRACT")) Then
                    lstLine.SubItems.Add(dtRow.Item("NEED_DEXTRACT"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                ' Codes "1" to "4" map to Thai text; the summary query counts only "1", "2" and
                ' "3" as needing a prosthesis.
                If Not IsDBNull(dtRow.Item("NPROSTHESIS")) Then
                    If dtRow.Item("NPROSTHESIS") = "1" Then
                        lstLine.SubItems.Add("บนและล่าง")
                    ElseIf dtRow.Item("NPROSTHESIS") = "2" Then
                        lstLine.SubItems.Add("บน")
                    ElseIf dtRow.Item("NPROSTHESIS") = "3" Then
                        lstLine.SubItems.Add("ล่าง")
                    ElseIf dtRow.Item("NPROSTHESIS") = "4" Then
                        lstLine.SubItems.Add("ไม่ต้องใส่")
                    Else
                        lstLine.SubItems.Add("")
                    End If
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtRow.Item("PERMANENT_PERMA")) Then
                    lstLine.SubItems.Add(dtRow.Item("PERMANENT_PERMA"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtRow.Item("PERMANENT_PROST")) Then
                    lstLine.SubItems.Add(dtRow.Item("PERMANENT_PROST"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dtRow.Item("PROSTHESIS_PROST")) Then
                    lstLine.SubItems.Add(dtRow.Item("PROSTHESIS_PROST"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dtRow.Item("GUM")) Then
                    lstLine.SubItems.Add(dtRow.Item("GUM"))
                Else
                    lstLine.SubItems.Add("ไม่บันทึก")
                End If


                ' Same even-row shading as the summary list.
                If lstLine.Index Mod 2 = 0 Then lstLine.BackColor = Color.MintCream

                ' The unit name comes from vHname, not from the SELECT_NAME_HCODE lookup the
                ' summary uses.
                drTmp.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drTmp.Item("FIELD2") = "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                ' FIELD3 to FIELD8 take the identity, age and service-date values prepared above,
                ' and FIELD8 takes the raw DENTTYPE code.
                drTmp.Item("FIELD3") = dtRow.Item("PID")
                drTmp.Item("FIELD4") = CID1
                drTmp.Item("FIELD5") = NAME1
                drTmp.Item("FIELD6") = BIRTH1
                drTmp.Item("FIELD7") = DATE_SERV1

                drTmp.Item("FIELD8") = dtRow.Item("DENTTYPE")


                ' Report fields FIELD9 onward follow the list's column order, with NULLs written
                ' as empty strings so the report never sees DBNull.
                If Not IsDBNull(dtRow.Item("PTEETH")) Then
                    drTmp.Item("FIELD9") = dtRow.Item("PTEETH")
                Else
                    drTmp.Item("FIELD9") = ""
                End If

                If Not IsDBNull(dtRow.Item("PCARIES")) Then
                    drTmp.Item("FIELD10") = dtRow.Item("PCARIES")
                Else
                    drTmp.Item("FIELD10") = ""
                End If

                If Not IsDBNull(dtRow.Item("PFILLING")) Then
                    drTmp.Item("FIELD11") = dtRow.Item("PFILLING")
                Else
                    drTmp.Item("FIELD11") = ""
                End If

                If Not IsDBNull(dtRow.Item("PEXTRACT")) Then
                    drTmp.Item("FIELD12") = dtRow.Item("PEXTRACT")
                Else
                    drTmp.Item("FIELD12") = ""
                End If

                If Not IsDBNull(dtRow.Item("DTEETH")) Then
                    drTmp.Item("FIELD13") = dtRow.Item("DTEETH")
                Else
                    drTmp.Item("FIELD13") = ""
                End If


                If Not IsDBNull(dtRow.Item("DCARIES")) Then
                    drTmp.Item("FIELD14") = dtRow.Item("DCARIES")
                Else
                    drTmp.Item("FIELD14") = ""
                End If

                If Not IsDBNull(dtRow.Item("DFILLING")) Then
                    drTmp.Item("FIELD15") = dtRow.Item("DFILLING")
                Else
                    drTmp.Item("FIELD15") = ""
                End If

                If Not IsDBNull(dtRow.Item("DEXTRACT")) Then
                    drTmp.Item("FIELD16") = dtRow.Item("DEXTRACT")
                Else
                    drTmp.Item("FIELD16") = ""
                End If

                ' The same code-to-text choices as the list are applied again for the report row.
                If Not IsDBNull(dtRow.Item("NEED_FLUORIDE")) Then
                    If dtRow.Item("NEED_FLUORIDE") = "1" Then
                        drTmp.Item("FIELD17") = "ทา/เคลือบ"
                    ElseIf dtRow.Item("NEED_FLUORIDE") = "2" Then
                        drTmp.Item("FIELD17") = "ไม่ทา/เคลือบ"
                    Else
                        drTmp.Item("FIELD17") = ""
                    End If
                Else
                    drTmp.Item("FIELD17") = ""
                End If

                If Not IsDBNull(dtRow.Item("NEED_SCALING")) Then
                    If dtRow.Item("NEED_SCALING") = "1" Then
                        drTmp.Item("FIELD18") = "ขูด"
                    ElseIf dtRow.Item("NEED_SCALING") = "2" Then
                        drTmp.Item("FIELD18") = "ไม่ขูด"
                    Else
                        drTmp.Item("FIELD18") = ""
                    End If
                Else
                    drTmp.Item("FIELD18") = ""
                End If

                If Not IsDBNull(dtRow.Item("NEED_SEALANT")) Then
                    drTmp.Item("FIELD19") = dtRow.Item("NEED_SEALANT")
                Else
                    drTmp.Item("FIELD19") = ""
                End If

                If Not IsDBNull(dtRow.Item("NEED_PFILLING")) Then
                    drTmp.Item("FIELD20") = dtRow.Item("NEED_PFILLING")
                Else
                    drTmp.Item("FIELD20") = ""
                End If

                If Not IsDBNull(dtRow.Item("NEED_DFILLING")) Then
                    drTmp.Item("FIELD21") = dtRow.Item("NEED_DFILLING")
                Else
                    drTmp.Item("FIELD21") = ""
                End If

                If Not IsDBNull(dtRow.Item("NEED_PEXTRACT")) Then
                    drTmp.Item("FIELD22") = dtRow.Item("NEED_PEXTRACT")
                Else
                    drTmp.Item("FIELD22") = ""
                End If
                If Not IsDBNull(dtRow.Item("NEED_DEXTRACT")) Then
                    drTmp.Item("FIELD23") = dtRow.Item("NEED_DEXTRACT")
                Else
                    drTmp.Item("FIELD23") = ""
                End If

                If Not IsDBNull(dtRow.Item("NPROSTHESIS")) Then
                    If dtRow.Item("NPROSTHESIS") = "1" Then
                        drTmp.Item("FIELD24") = "บนแ,ล่าง"
                    ElseIf dtRow.Item("NPROSTHESIS") = "2" Then
                        drTmp.Item("FIELD24") = "บน"
                    ElseIf dtRow.Item("NPROSTHESIS") = "3" Then
                        drTmp.Item("FIELD24") = "ล่าง"
                    ElseIf dtRow.Item("NPROSTHESIS") = "4" Then
                        drTmp.Item("FIELD24") = "ไม่ต้องใส่"
                    Else
                        drTmp.Item("FIELD24") = ""
                    End If
                Else
                    drTmp.Item("FIELD24") = ""
                End If

                If Not IsDBNull(dtRow.Item("PERMANENT_PERMA")) Then
                    drTmp.Item("FIELD25") = dtRow.Item("PERMANENT_PERMA")
                Else
                    drTmp.Item("FIELD25") = ""
                End If

                If Not IsDBNull(dtRow.Item("PERMANENT_PROST")) Then
                    drTmp.Item("FIELD26") = dtRow.Item("PERMANENT_PROST")
                Else
                    drTmp.Item("FIELD26") = ""
                End If

                If Not IsDBNull(dtRow.Item("PROSTHESIS_PROST")) Then
                    drTmp.Item("FIELD27") = dtRow.Item("PROSTHESIS_PROST")
                Else
                    drTmp.Item("FIELD27") = ""
                End If

                If Not IsDBNull(dtRow.Item("GUM")) Then
                    drTmp.Item("FIELD28") = dtRow.Item("GUM")
                Else
                    drTmp.Item("FIELD28") = ""
                End If


                ' The row joins dtTmp only after all twenty-eight fields are set.
                dtTmp.Rows.Add(drTmp)
                i = i + 1
            End While

            Me.ListView2.EndUpdate()
            ' dsRpt2.Tables(0) now holds this run's table, which cmdPrintReport2 binds.
            dsRpt2.Tables.Add(dtTmp)
        Catch ex As Exception
            ' A failure ends the fill with an Error002 message box, leaving the rows already added
            ' in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the summary report, built from the table left in dsRpt by the last DisplayData call.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim rptParam20F As New ReportParameter("RateId")

        ' The .rdlc file is looked up in a Reports folder under the application's startup folder.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptDentalcheck01.rdlc"
        ' The new viewer's sources are cleared so only DataSet20F is bound.
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        'ชุด temp
        CurrentReportDataSource.Name = "DataSet20F"
        ' The late-bound value property is set on the shared source, replacing whatever table a
        ' previous print left in it.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1" the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens the per-visit report, built from the table left in dsRpt2 by the last DisplayData2
    ''' call.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim rptParam20F As New ReportParameter("RateId")

        ' A different .rdlc file from the summary, read from the same Reports folder.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptDentalcheck01Name.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        'ชุด temp
        CurrentReportDataSource.Name = "DataSet20F"
        ' The same shared source and DataSet20F name as the summary, now pointed at the per-visit
        ' table.
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' The same strForTest rule as the summary print: with "1" the dialog is not opened.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub

End Class
