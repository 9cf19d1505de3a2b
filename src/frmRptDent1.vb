' Builds a dental-service report screen with two grids. ListView1 shows a monthly summary of
' procedure counts. ListView2 shows a per-visit detail list for the procedure group picked in
' cboProced. cmdProcess_Click runs ShowData, which queries counts grouped by service month and
' passes them to DisplayData; choosing an entry in cboProced runs the detail query and passes its
' rows to DisplayData2. Both display methods empty the shared dsRpt and leave only their own table
' in it, and the two print handlers bind dsRpt.Tables(0) to a local report, so whichever display
' method ran last decides what is printed. Picker years have 543 subtracted before they are
' compared with stored dates, and 543 is added back when stored dates are parsed for display.
Imports Microsoft.Reporting.WinForms

Public Class frmRptDent1
    ''' <summary>
    ''' Holds at most one table at a time: the report rows last built by DisplayData or
    ''' DisplayData2. Both print handlers read its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet

    ''' <summary>
    ''' Declared As Object, so the .Name and .value assignments in the print handlers are
    ''' late-bound. The same instance is shared by both print handlers, and each handler renames it
    ''' to the dataset name its .rdlc file expects.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Sets up the columns of both grids and binds the provider combo. The print buttons start
    ''' disabled because dsRpt holds no table until a query has filled it.
    ''' </summary>
    Private Sub frmRptDent1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False
        cmdPrintReport2.Enabled = False

        ' These 22 headers must stay in the same order as the sub-items DisplayData adds for each
        ' month: the month label, COUNT_ALL, COUNT_UC, then the P_/C_ counts in query order. C_EX3
        ' and C_EX4 have no column here, although they do go into the report table.
        With ListView1
            .Columns.Add("เดือน", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวนผู้รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("บัตรทอง", 100, HorizontalAlignment.Center)
            .Columns.Add("ถอนฟัน(ราย)", 100, HorizontalAlignment.Center)
            .Columns.Add("ถอนฟัน(ซี่)", 100, HorizontalAlignment.Center)
            .Columns.Add("อุดฟัน(ราย)", 100, HorizontalAlignment.Center)
            .Columns.Add("อุดฟัน(ซี่)", 100, HorizontalAlignment.Center)
            .Columns.Add("ขูดหินปูน(ราย)", 100, HorizontalAlignment.Center)
            .Columns.Add("รักษารากฟัน(ราย)", 100, HorizontalAlignment.Center)
            .Columns.Add("ใส่ฟัน(TP) ราย", 100, HorizontalAlignment.Center) '10
            .Columns.Add("ใส่ฟัน(TP) ซี่", 100, HorizontalAlignment.Center) '11
            .Columns.Add("ใส่ฟัน(CD) ราย", 100, HorizontalAlignment.Center) '12
            .Columns.Add("ใส่ฟัน(CD) ซี่", 100, HorizontalAlignment.Center) '13
            .Columns.Add("ผ่าฟันคุด", 100, HorizontalAlignment.Center) '14
            .Columns.Add("ศัลยกรรมอื่นๆ", 100, HorizontalAlignment.Center) '15
            .Columns.Add("เคลือบฟลูออไรด์(ชุมชน)", 100, HorizontalAlignment.Center) '16
            .Columns.Add("เคลือบฟลูออไรด์(คลินิก)", 100, HorizontalAlignment.Center) '17
            .Columns.Add("เคลือบหลุมร่องฟัน(ชุมชน/ราย)", 100, HorizontalAlignment.Center) '18
            .Columns.Add("เคลือบหลุมร่องฟัน(ชุมชน/ซี่)", 100, HorizontalAlignment.Center) '19
            .Columns.Add("เคลือบหลุมร่องฟัน(คลินิก/ราย)", 100, HorizontalAlignment.Center) '20
            .Columns.Add("เคลือบหลุมร่องฟัน(คลินิก/ซี่)", 100, HorizontalAlignment.Center) '21
            .Columns.Add("อื่นๆ", 100, HorizontalAlignment.Center) '22
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ROWID, HN and DATE_SERV have width 0, so DisplayData2 still fills them but they stay
        ' hidden. The order in which DisplayData2 adds sub-items must match these 13 columns.
        With ListView2
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("กิจกรรม", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึกข้อมูล", 100, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loads providers with STATUS '1' and STATUS_AF not '8', sorted by name, with the prename
        ' text prefixed through the left join. PROVIDER is the value that the provider filters in
        ' ShowData and in the detail query compare against.
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(B.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' AND STATUS_AF <> '8' ORDER BY NAME")
        ' With no rows the combo stays unbound, so SelectedValue is Nothing and Convert.ToString
        ' turns it into an empty string in the provider filters.
        If dsData.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsData.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Runs the monthly summary. ListView2 is cleared and the detail print button disabled because
    ''' DisplayData replaces the detail table in dsRpt with the summary table.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        cmdPrintReport2.Enabled = False
        ListView2.Items.Clear()
        Call ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds and runs the monthly summary query for the picked date range and the optional
    ''' provider. It then fills ListView1 through DisplayData, or blanks ListView1 when nothing
    ''' matches.
    ''' </summary>
    Private Sub ShowData()
        Dim Criteria As String = ""
        If CheckBox1.Checked = True Then
            ' In this query m_procedure_opd is aliased B, so the filter applies to the provider
            ' recorded on the procedure. Backslashes and single quotes are doubled before the
            ' value is placed inside the quoted literal.
            Criteria = " AND B.PROVIDER = '" & Convert.ToString(cboPROVIDER.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
        Else
            Criteria = ""
        End If

        ' Returns one row per service month (the first six characters of DATE_SERV) for procedures
        ' whose catalogue entry has DENTAL 'Y'. COUNT_ALL counts distinct visits (SEQ) and
        ' COUNT_UC counts those with INSTYPE '0100'. Most P_ columns count distinct persons and C_
        ' columns count procedure rows per code group. P_EX8 and C_EX8 are both distinct persons,
        ' split by SERVPLACE '2' and '1'. C_EX7 counts distinct persons with prefix '00000'.
        ' Bounds are inclusive unquoted numbers, so picker 25671001 becomes 20241001.
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUBSTR(A.DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(A.DATE_SERV,1,4)+543 AS YEAR_SERV,SUBSTR(A.DATE_SERV,5,2) AS MONTH_SERV2,COUNT(DISTINCT(B.SEQ)) AS COUNT_ALL,COUNT(DISTINCT(CASE WHEN INSTYPE = '0100' THEN B.SEQ END)) AS COUNT_UC,COUNT(DISTINCT(CASE WHEN PROCEDCODE IN('2372700','2382770') THEN B.PID END)) AS P_EX,COUNT(CASE WHEN PROCEDCODE IN('2372700','2382770') THEN B.PID END) AS C_EX,COUNT(DISTINCT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('23771','23871') THEN B.PID END)) AS P_EX2,COUNT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('23771','23871') THEN B.PID END) AS C_EX2,COUNT(DISTINCT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('22773','22873') THEN B.PID END)) AS P_EX3,COUNT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('22773','22873') THEN B.PID END) AS C_EX3,COUNT(DISTINCT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('23872') THEN B.PID END)) AS P_EX4,COUNT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('23872') THEN B.PID END) AS C_EX4,COUNT(DISTINCT(CASE WHEN SUBSTR(PROCEDCODE,1,6) IN('228742') THEN B.PID END)) AS P_EX5,COUNT(CASE WHEN SUBSTR(PROCEDCODE,1,6) IN('228742') THEN B.PID END) AS C_EX5,COUNT(DISTINCT(CASE WHEN SUBSTR(PROCEDCODE,1,6) IN('228741') THEN B.PID END)) AS P_EX6,COUNT(CASE WHEN SUBSTR(PROCEDCODE,1,6) IN('228741') THEN B.PID END) AS C_EX6,COUNT(DISTINCT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('23826') THEN B.PID END)) AS P_EX7,COUNT(DISTINCT(CASE WHEN SUBSTR(PROCEDCODE,1,5) IN('00000') THEN B.PID END)) AS C_EX7,COUNT(DISTINCT(CASE WHEN PROCEDCODE IN('2377020','2377021','2387020','2387021') AND SERVPLACE = '2' THEN B.PID END)) AS P_EX8,COUNT(DISTINCT(CASE WHEN PROCEDCODE IN('2377020','2377021','2387020','2387021') AND SERVPLACE = '1' THEN B.PID END)) AS C_EX8,COUNT(DISTINCT(CASE WHEN PROCEDCODE IN('2377030','2387030') AND SERVPLACE = '2' THEN B.PID END)) AS P_EX9,COUNT(CASE WHEN PROCEDCODE IN('2377030','2387030') AND SERVPLACE = '2' THEN B.PID END) AS C_EX9,COUNT(DISTINCT(CASE WHEN PROCEDCODE IN('2377030','2387030') AND SERVPLACE = '1' THEN B.PID END)) AS P_EX10,COUNT(CASE WHEN PROCEDCODE IN('2377030','2387030') AND SERVPLACE = '1' THEN B.PID END) AS C_EX10,COUNT(CASE WHEN PROCEDCODE NOT IN('2372700','2382770') AND SUBSTR(PROCEDCODE,1,5) NOT IN('23771','23871') AND SUBSTR(PROCEDCODE,1,5) NOT IN('22773','22873') AND  SUBSTR(PROCEDCODE,1,5) NOT IN('22772') AND SUBSTR(PROCEDCODE,1,6) NOT IN('228742') AND SUBSTR(PROCEDCODE,1,6) NOT IN('228741')  AND SUBSTR(PROCEDCODE,1,5) NOT IN('23826') AND PROCEDCODE NOT IN('2377020','2377021','2387020','2387021') AND PROCEDCODE NOT IN('2377030','2387030')  THEN B.PID END) AS C_EX11", "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) ", " WHERE (A.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & Criteria & "  GROUP BY SUBSTR(A.DATE_SERV,1,6) ")
        ' DisplayData is called only when at least one row came back. For an empty range dsRpt
        ' keeps whatever it held, and only ListView1 is blanked and printing disabled.
        If dsData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsData)
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per month plus a totals row. It also builds TblIssue, the
    ''' 26-column string table that cmdPrint_Click hands to rptDental1.rdlc as DataSet1. Any
    ''' exception is shown in a message box, and the grid keeps the rows added before the failure.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim F() As String = Nothing
        Dim F1 As DataColumn
        Dim F2 As DataColumn
        Dim F3 As DataColumn
        Dim F4 As DataColumn
        Dim F5 As DataColumn
        Dim F6 As DataColumn
        Dim F7 As DataColumn
        Dim F8 As DataColumn
        Dim F9 As DataColumn
        Dim F10 As DataColumn
        Dim F11 As DataColumn
        Dim F12 As DataColumn
        Dim F13 As DataColumn
        Dim F14 As DataColumn
        Dim F15 As DataColumn
        Dim F16 As DataColumn
        Dim F17 As DataColumn
        Dim F18 As DataColumn
        Dim F19 As DataColumn
        Dim F20 As DataColumn
        Dim F21 As DataColumn
        Dim F22 As DataColumn
        Dim F23 As DataColumn
        Dim F24 As DataColumn
        Dim F25 As DataColumn
        Dim F26 As DataColumn
        Dim TblIssue As DataTable
        Dim drIssue As DataRow


        ' Running totals for the totals row. Only counts shown in ListView1 are summed, so C_EX3
        ' and C_EX4 have no totals.
        Dim vAll As Integer = 0
        Dim vUC As Integer = 0

        Dim vPEX As Integer = 0
        Dim vCEX As Integer = 0
        Dim vPEX2 As Integer = 0
        Dim vCEX2 As Integer = 0
        Dim vPEX3 As Integer = 0

        Dim vPEX4 As Integer = 0

        Dim vPEX5 As Integer = 0
        Dim vCEX5 As Integer = 0
        Dim vPEX6 As Integer = 0
        Dim vCEX6 As Integer = 0
        Dim vPEX7 As Integer = 0
        Dim vCEX7 As Integer = 0
        Dim vPEX8 As Integer = 0
        Dim vCEX8 As Integer = 0
        Dim vPEX9 As Integer = 0
        Dim vCEX9 As Integer = 0
        Dim vPEX10 As Integer = 0
        Dim vCEX10 As Integer = 0
        Dim vCEX11 As Integer = 0


        TblIssue = New DataTable
        TblIssue.Clear()
        ' F1 and F2 carry header text repeated on every row and F3 carries the month label. F4 to
        ' F26 carry the counts in query order, including C_EX3 and C_EX4.
        F1 = New DataColumn("F1", Type.GetType("System.String"))
        F2 = New DataColumn("F2", Type.GetType("System.String"))
        F3 = New DataColumn("F3", Type.GetType("System.String"))
        F4 = New DataColumn("F4", Type.GetType("System.String"))
        F5 = New DataColumn("F5", Type.GetType("System.String"))
        F6 = New DataColumn("F6", Type.GetType("System.String"))
        F7 = New DataColumn("F7", Type.GetType("System.String"))
        F8 = New DataColumn("F8", Type.GetType("System.String"))
        F9 = New DataColumn("F9", Type.GetType("System.String"))
        F10 = New DataColumn("F10", Type.GetType("System.String"))
        F11 = New DataColumn("F11", Type.GetType("System.String"))
        F12 = New DataColumn("F12", Type.GetType("System.String"))
        F13 = New DataColumn("F13", Type.GetType("System.String"))
        F14 = New DataColumn("F14", Type.GetType("System.String"))
        F15 = New DataColumn("F15", Type.GetType("System.String"))
        F16 = New DataColumn("F16", Type.GetType("System.String"))
        F17 = New DataColumn("F17", Type.GetType("System.String"))
        F18 = New DataColumn("F18", Type.GetType("System.String"))
        F19 = New DataColumn("F19", Type.GetType("System.String"))
        F20 = New DataColumn("F20", Type.GetType("System.String"))
        F21 = New DataColumn("F21", Type.GetType("System.String"))
        F22 = New DataColumn("F22", Type.GetType("System.String"))
        F23 = New DataColumn("F23", Type.GetType("System.String"))
        F24 = New DataColumn("F24", Type.GetType("System.String"))
        F25 = New DataColumn("F25", Type.GetType("System.String"))
        F26 = New DataColumn("F26", Type.GetType("System.String"))
        TblIssue.Columns.Add(F1)
        TblIssue.Columns.Add(F2)
        TblIssue.Columns.Add(F3)
        TblIssue.Columns.Add(F4)
        TblIssue.Columns.Add(F5)
        TblIssue.Columns.Add(F6)
        TblIssue.Columns.Add(F7)
        TblIssue.Columns.Add(F8)
        TblIssue.Columns.Add(F9)
        TblIssue.Columns.Add(F10)
        TblIssue.Columns.Add(F11)
        TblIssue.Columns.Add(F12)
        TblIssue.Columns.Add(F13)
        TblIssue.Columns.Add(F14)
        TblIssue.Columns.Add(F15)
        TblIssue.Columns.Add(F16)
        TblIssue.Columns.Add(F17)
        TblIssue.Columns.Add(F18)
        TblIssue.Columns.Add(F19)
        TblIssue.Columns.Add(F20)
        TblIssue.Columns.Add(F21)
        TblIssue.Columns.Add(F22)
        TblIssue.Columns.Add(F23)
        TblIssue.Columns.Add(F24)
        TblIssue.Columns.Add(F25)
        TblIssue.Columns.Add(F26)
        Try
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' MONTH_SERV is yyyymm. Its month digits pick a Thai abbreviation, and the year
                ' has 543 added and keeps only its last two digits, so '202410' gives 2567 and a
                ' label ending in ' 67'. A month outside 01 to 12 leaves the single-quote
                ' placeholder.
                Dim MMName As String = "'"
                If dr("MONTH_SERV").ToString().Substring(4, 2) = "10" Then
                    MMName = "ต.ค. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "11" Then
                    MMName = "พ.ย. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "12" Then
                    MMName = "ธ.ค. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "01" Then
                    MMName = "ม.ค. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "02" Then
                    MMName = "ก.พ. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "03" Then
                    MMName = "มี.ค. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "04" Then
                    MMName = "เม.ย. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "05" Then
                    MMName = "พ.ค. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "06" Then
                    MMName = "มิ.ย. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "07" Then
                    MMName = "ก.ค. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "08" Then
                    MMName = "ส.ค. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                ElseIf dr("MONTH_SERV").ToString().Substring(4, 2) = "09" Then
                    MMName = "ก.ย. " & (CInt(dr("MONTH_SERV").ToString().Substring(0, 4)) + 543).ToString().Substring(2, 2)
                End If
                ' Sub-items follow the header order set in Load. A DBNull count shows as 0, and
                ' other counts are formatted with thousands separators, so 1234 shows as 1,234.
                With ListView1.Items.Add(MMName)
                    If Not IsDBNull(dr("COUNT_ALL")) Then
                        .SubItems.Add(CInt(dr("COUNT_ALL")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("COUNT_UC")) Then
                        .SubItems.Add(CInt(dr("COUNT_UC")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("P_EX")) Then
                        .SubItems.Add(CInt(dr("P_EX")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX")) Then
                        .SubItems.Add(CInt(dr("C_EX")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("P_EX2")) Then
                        .SubItems.Add(CInt(dr("P_EX2")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX2")) Then
                        .SubItems.Add(CInt(dr("C_EX2")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("P_EX3")) Then
                        .SubItems.Add(CInt(dr("P_EX3")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("P_EX4")) Then
                        .SubItems.Add(CInt(dr("P_EX4")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If

                    If Not IsDBNull(dr("P_EX5")) Then
                        .SubItems.Add(CInt(dr("P_EX5")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX5")) Then
                        .SubItems.Add(CInt(dr("C_EX5")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If

                    If Not IsDBNull(dr("P_EX6")) Then
                        .SubItems.Add(CInt(dr("P_EX6")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX6")) Then
                        .SubItems.Add(CInt(dr("C_EX6")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If

                    If Not IsDBNull(dr("P_EX7")) Then
                        .SubItems.Add(CInt(dr("P_EX7")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX7")) Then
                        .SubItems.Add(CInt(dr("C_EX7")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If

                    If Not IsDBNull(dr("P_EX8")) Then
                        .SubItems.Add(CInt(dr("P_EX8")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX8")) Then
                        .SubItems.Add(CInt(dr("C_EX8")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If

                    If Not IsDBNull(dr("P_EX9")) Then
                        .SubItems.Add(CInt(dr("P_EX9")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX9")) Then
                        .SubItems.Add(CInt(dr("C_EX9")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If

                    If Not IsDBNull(dr("P_EX10")) Then
                        .SubItems.Add(CInt(dr("P_EX10")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX10")) Then
                        .SubItems.Add(CInt(dr("C_EX10")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("C_EX11")) Then
                        .SubItems.Add(CInt(dr("C_EX11")).ToString("#,##0"))
                    Else
                        .SubItems.Add("0")
                    End If
                    ' Index is zero-based, so the first month row is tinted, then every second row
                    ' after it.
                    If .Index Mod 2 = 0 Then '//กำหนดสี row ที่เป็นเลขคู่
                        .BackColor = Color.MintCream
                    End If
                End With

                ' The totals use CInt directly. Unlike the display step above, they expect every
                ' count to be non-null.
                vAll = CInt(dr("COUNT_ALL")) + vAll
                vUC = CInt(dr("COUNT_UC")) + vUC
                vPEX = CInt(dr("P_EX")) + vPEX
                vCEX = CInt(dr("C_EX")) + vCEX
                vPEX2 = CInt(dr("P_EX2")) + vPEX2
                vCEX2 = CInt(dr("C_EX2")) + vCEX2
                vPEX3 = CInt(dr("P_EX3")) + vPEX3
                vPEX4 = CInt(dr("P_EX4")) + vPEX4
                vPEX5 = CInt(dr("P_EX5")) + vPEX5
                vCEX5 = CInt(dr("C_EX5")) + vCEX5
                vPEX6 = CInt(dr("P_EX6")) + vPEX6
                vCEX6 = CInt(dr("C_EX6")) + vCEX6
                vPEX7 = CInt(dr("P_EX7")) + vPEX7
                vCEX7 = CInt(dr("C_EX7")) + vCEX7
                vPEX8 = CInt(dr("P_EX8")) + vPEX8
                vCEX8 = CInt(dr("C_EX8")) + vCEX8
                vPEX9 = CInt(dr("P_EX9")) + vPEX9
                vCEX9 = CInt(dr("C_EX9")) + vCEX9
                vPEX10 = CInt(dr("P_EX10")) + vPEX10
                vCEX10 = CInt(dr("C_EX10")) + vCEX10
                vCEX11 = CInt(dr("C_EX11")) + vCEX11

                ' dsRpt is emptied on every pass and TblIssue is attached only after the loop. So
                ' dsRpt always ends up holding just this one table, whatever it held before.
                dsRpt.Tables.Clear()

                drIssue = TblIssue.NewRow
                ' vHcode comes from outside this form. The abbreviation in the facility name is
                ' replaced by its full wording for the report header.
                drIssue("F1") = "สถานบริการ " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' F2 states the date range. When the provider filter is on, F2 also names the
                ' provider, looked up from the combo value at the moment of display.
                If CheckBox1.Checked = False Then
                    drIssue("F2") = "ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                Else
                    drIssue("F2") = "ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(cboPROVIDER.SelectedValue) & "   ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                End If
                drIssue("F3") = MMName
                ' The raw row values are stored, and the String-typed columns keep them as text
                ' without the thousands formatting used in ListView1.
                drIssue("F4") = dr("COUNT_ALL")
                drIssue("F5") = dr("COUNT_UC")
                drIssue("F6") = dr("P_EX")
                drIssue("F7") = dr("C_EX")
                drIssue("F8") = dr("P_EX2")
                drIssue("F9") = dr("C_EX2")
                drIssue("F10") = dr("P_EX3")
                drIssue("F11") = dr("C_EX3")
                drIssue("F12") = dr("P_EX4")
                drIssue("F13") = dr("C_EX4")
                drIssue("F14") = dr("P_EX5")
                drIssue("F15") = dr("C_EX5")
                drIssue("F16") = dr("P_EX6")
                drIssue("F17") = dr("C_EX6")
                drIssue("F18") = dr("P_EX7")
                drIssue("F19") = dr("C_EX7")
                drIssue("F20") = dr("P_EX8")
                drIssue("F21") = dr("C_EX8")
                drIssue("F22") = dr("P_EX9")
                drIssue("F23") = dr("C_EX9")
                drIssue("F24") = dr("P_EX10")
                drIssue("F25") = dr("C_EX10")
                drIssue("F26") = dr("C_EX11")
                TblIssue.Rows.Add(drIssue)

            Next

            ' Attached once, after every month has been added, so the report receives the complete
            ' table.
            dsRpt.Tables.Add(TblIssue)
            ' The totals row is appended after the months and is not added to TblIssue.
            With ListView1.Items.Add("รวม")
                .SubItems.Add(vAll.ToString("#,##0"))
                .SubItems.Add(vUC.ToString("#,##0"))


                .SubItems.Add(vPEX.ToString("#,##0"))
                .SubItems.Add(vCEX.ToString("#,##0"))
                .SubItems.Add(vPEX2.ToString("#,##0"))
                .SubItems.Add(vCEX2.ToString("#,##0"))
                .SubItems.Add(vPEX3.ToString("#,##0"))
                .SubItems.Add(vPEX4.ToString("#,##0"))

                .SubItems.Add(vPEX5.ToString("#,##0"))
                .SubItems.Add(vCEX5.ToString("#,##0"))

                .SubItems.Add(vPEX6.ToString("#,##0"))
                .SubItems.Add(vCEX6.ToString("#,##0"))
                .SubItems.Add(vPEX7.ToString("#,##0"))
                .SubItems.Add(vCEX7.ToString("#,##0"))
                .SubItems.Add(vPEX8.ToString("#,##0"))
                .SubItems.Add(vCEX8.ToString("#,##0"))
                .SubItems.Add(vPEX9.ToString("#,##0"))
                .SubItems.Add(vCEX9.ToString("#,##0"))
                .SubItems.Add(vPEX10.ToString("#,##0"))
                .SubItems.Add(vCEX10.ToString("#,##0"))
                .SubItems.Add(vCEX11.ToString("#,##0"))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens rptDental1.rdlc from the Reports folder under the startup path. It binds
    ''' dsRpt.Tables(0) under the name DataSet1, which must match the dataset name inside the .rdlc.
    ''' The button is enabled only after ShowData has found rows.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim RateId As New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDental1.rdlc"
        ' Clearing first leaves this one entry as the viewer's only data source.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet1"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Lists individual procedure rows for the group chosen in cboProced, within the picked range
    ''' and optionally for one provider, then fills ListView2 and the detail report table through
    ''' DisplayData2. Index 0 matches COUNT_UC, and indices 1 to 13 repeat the code predicates of
    ''' the summary columns in the same order as the ListView1 headers.
    ''' </summary>
    Private Sub cboSelect_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboProced.SelectionChangeCommitted
        Dim SELECT_SERV As String = ""
        Dim Criteria As String = ""
        Dim CrMaster As String = ""
        ' Any other index leaves Criteria empty, so no procedure filter is applied.
        If cboProced.SelectedIndex = 0 Then
            Criteria = " AND INSTYPE = '0100' "
        ElseIf cboProced.SelectedIndex = 1 Then 'ถอนฟัน
            Criteria = " AND PROCEDCODE IN('2372700','2382770') "

        ElseIf cboProced.SelectedIndex = 2 Then 'อุดฟัน
            Criteria = " AND SUBSTR(PROCEDCODE,1,5) IN('23771','23871') "

        ElseIf cboProced.SelectedIndex = 3 Then 'ขูดหินปูน
            Criteria = " AND SUBSTR(PROCEDCODE,1,5) IN('22773','22873') "

        ElseIf cboProced.SelectedIndex = 4 Then 'รักษารากฟัน
            Criteria = " AND  SUBSTR(PROCEDCODE,1,5) IN('23872') "

        ElseIf cboProced.SelectedIndex = 5 Then 'ใส่ฟัน (TP)
            Criteria = " AND SUBSTR(PROCEDCODE,1,6) IN('228742') "

        ElseIf cboProced.SelectedIndex = 6 Then 'ใส่ฟัน (CD)
            Criteria = " AND SUBSTR(PROCEDCODE,1,6) IN('228741') "

        ElseIf cboProced.SelectedIndex = 7 Then 'ผ่าฟันคุด
            Criteria = " AND SUBSTR(PROCEDCODE,1,5) IN('23826') "

        ElseIf cboProced.SelectedIndex = 8 Then 'ศัลยกรรมอื่นๆ
            Criteria = " AND SUBSTR(PROCEDCODE,1,5) IN('00000') "

        ElseIf cboProced.SelectedIndex = 9 Then 'เคลือบฟลูออไรด์
            Criteria = " AND PROCEDCODE IN('2377020','2377021','2387020','2387021') AND SERVPLACE = '2'  "

        ElseIf cboProced.SelectedIndex = 10 Then 'เคลือบฟลูออไรด์
            Criteria = " AND PROCEDCODE IN('2377020','2377021','2387020','2387021') AND SERVPLACE = '1' "

        ElseIf cboProced.SelectedIndex = 11 Then 'เคลือบหลุมร่องฟัน
            Criteria = " AND PROCEDCODE IN('2377030','2387030')  AND SERVPLACE = '2' "

        ElseIf cboProced.SelectedIndex = 12 Then 'เคลือบหลุมร่องฟัน
            Criteria = " AND PROCEDCODE IN('2377030','2387030')  AND SERVPLACE = '1' "

        ElseIf cboProced.SelectedIndex = 13 Then 'อื่นๆ
            ' This is the same NOT IN set that ShowData uses for C_EX11, so a change to any code
            ' group has to be made in both places.
            Criteria = " AND PROCEDCODE NOT IN('2372700','2382770') AND SUBSTR(PROCEDCODE,1,5) NOT IN('23771','23871') AND SUBSTR(PROCEDCODE,1,5) NOT IN('22773','22873') AND  SUBSTR(PROCEDCODE,1,5) NOT IN('22772') AND SUBSTR(PROCEDCODE,1,6) NOT IN('228742') AND SUBSTR(PROCEDCODE,1,6) NOT IN('228741')  AND SUBSTR(PROCEDCODE,1,5) NOT IN('23826') AND PROCEDCODE NOT IN('2377020','2377021','2387020','2387021') AND PROCEDCODE NOT IN('2377030','2387030') "
        End If
        If CheckBox1.Checked = True Then
            ' Here m_procedure_opd is aliased C, not B as in ShowData, so the provider filter has
            ' to name C.PROVIDER.
            CrMaster = " AND C.PROVIDER = '" & Convert.ToString(cboPROVIDER.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
        Else
            CrMaster = ""
        End If

        ' Unlike ShowData, service and procedure rows with STATUS_AF '8' are both excluded and
        ' there is no DENTAL condition. l_icd9 is left-joined, so a procedure code with no
        ' catalogue row still appears with a null DESC_THA. There is one row per procedure rather
        ' than per visit, ordered by service date and then CID. The date bounds use the same
        ' 543-year shift as ShowData.
        Dim dsLData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,BIRTH,A.DATE_SERV,A.SEQ,INSID,PROCEDCODE,DESC_THA,PROVIDER,SUBSTR(A.D_UPDATE,1,8) AS D_UPDATE,SERVPLACE,CHIEFCOMP,INSTYPE,INSID,MAIN,A.COST,A.PRICE,A.PAYPRICE", "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_procedure_opd C ON(A.SEQ = C.SEQ) LEFT JOIN l_icd9 D ON(PROCEDCODE = CODE)  ", "WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8') AND (A.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & Criteria & CrMaster & "   ORDER BY A.DATE_SERV,CID ")

        If dsLData.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(dsLData)
            ' The count shown is the number of procedure rows returned, not the number of visits.
            Label17.Text = "จำนวน " & CInt(dsLData.Tables(0).Rows.Count).ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' With no rows, dsRpt keeps its previous table, and only the grid, the label and the
            ' print button are reset.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' For each procedure row, adds a 13-column ListView2 item and a TblIssue row whose FIELD
    ''' columns feed rptServiceReport.rdlc as DataSet20F. Every row triggers further queries for the
    ''' visit's procedures, diagnoses and drugs, plus several name lookups, so running time grows
    ''' with the row count. BeginUpdate and EndUpdate stop the grid from repainting for each item.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Stg() As String = Nothing
        Dim TblIssue As DataTable
        Dim F1 As DataColumn
        Dim F2 As DataColumn
        Dim F3 As DataColumn
        Dim F4 As DataColumn
        Dim F5 As DataColumn
        Dim F6 As DataColumn
        Dim F7 As DataColumn
        Dim F8 As DataColumn
        Dim F9 As DataColumn
        Dim F10 As DataColumn
        Dim F11 As DataColumn
        Dim F12 As DataColumn
        Dim F13 As DataColumn
        Dim F14 As DataColumn
        Dim F15 As DataColumn
        Dim F16 As DataColumn
        Dim drIssue As DataRow
        Dim ListItem As ListViewItem
        Dim vPREN, vName, vBDATE, vDATE_SERV, vPLACE, vPROCED, vVM, vDNAME, vPROVIDER, vNO, vHN, vID_PRO, vTXCODE, vTXDESC As String
        vPREN = ""
        vBDATE = ""
        vPROCED = ""
        vDNAME = ""
        vHN = ""
        vID_PRO = ""

        TblIssue = New DataTable
        TblIssue.Clear()
        ' FIELD1 holds the facility and date-range header repeated on each row, FIELD2 the
        ' sequence number, FIELD3 the service date and FIELD4 the HN. FIELD5 to FIELD9 are
        ' multi-line text blocks joined with vbNewLine.
        F1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        F2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        F3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        F4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        F5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        F6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        F7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        F8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        F9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        F10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        F11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        F12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        F13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        F14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        F15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        F16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        TblIssue.Columns.Add(F1)
        TblIssue.Columns.Add(F2)
        TblIssue.Columns.Add(F3)
        TblIssue.Columns.Add(F4)
        TblIssue.Columns.Add(F5)
        TblIssue.Columns.Add(F6)
        TblIssue.Columns.Add(F7)
        TblIssue.Columns.Add(F8)
        TblIssue.Columns.Add(F9)
        TblIssue.Columns.Add(F10)
        TblIssue.Columns.Add(F11)
        TblIssue.Columns.Add(F12)
        TblIssue.Columns.Add(F13)
        TblIssue.Columns.Add(F14)
        TblIssue.Columns.Add(F15)
        TblIssue.Columns.Add(F16)

        Dim vPDx As String = "" 'เป็น String
        Dim vPille, vPille2, vPDxtext, vDate, vAge, vDxTime, vProCcare As String
        vPille = ""
        vPille2 = ""
        vPDxtext = ""
        vDate = ""
        vAge = ""
        vDxTime = ""
        vProCcare = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)

                ' As in DisplayData, dsRpt is emptied on each pass and TblIssue is attached only
                ' after the loop.
                dsRpt.Tables.Clear()
                drIssue = TblIssue.NewRow


                ' vNO is 1-based and restarts with each query. It is used both as the visible row
                ' number and, via i, as FIELD2.
                vNO = (i + 1).ToString()
                ListItem = ListView2.Items.Add(vNO) '0
                If Not IsDBNull(dr("ROWID")) Then
                    ListItem.SubItems.Add(dr("ROWID")) '1
                Else
                    ListItem.SubItems.Add("")
                End If
                ' CID, NAME and LNAME pass through Decode. If Decode throws, a placeholder text is
                ' shown and the rest of the row is still built.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ListItem.SubItems.Add(Decode(dr("CID")))
                        vID_PRO = Decode(dr("CID"))
                    Catch ex As Exception
                        ListItem.SubItems.Add("ข้อมูลผิดพลาด")
                        vID_PRO = ""
                    End Try
                Else
                    ListItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("PID")) Then
                    ListItem.SubItems.Add(dr("PID")) '3
                Else
                    ListItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    ListItem.SubItems.Add(dr("HN")) '4
                Else
                    ListItem.SubItems.Add("-")
                End If

                ' The prename code is resolved to its text through SELECT_NAME_PRENAME and
                ' prefixed to the name.
                If Not IsDBNull(dr("PRENAME")) Then
                    vPREN = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    ListItem.SubItems.Add(vPREN & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))) '5
                    vName = vPREN & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    ListItem.SubItems.Add("ข้อมูลผิดพลาด")
                    vName = ""
                End Try

                ' Computes age at the service date as years/months/days. BIRTH and DATE_SERV are
                ' yyyymmdd, and each year gets 543 added before ParseExact with the current
                ' culture, mirroring the shift the date pickers undo. An age is computed only when
                ' CheckDate accepts the birth date and birth precedes service; otherwise a fixed
                ' message or empty text is shown.
                If IsDBNull(dr("BIRTH")) Then
                    ListItem.SubItems.Add("ไม่มีข้อมูล")
                Else
                    If Not dr("BIRTH") = "" Then
                        Dim vDaYER As String = (dr("BIRTH").ToString().Substring(0, 4) + 543) & dr("BIRTH").ToString().Substring(4, 4) '19560303
                        Dim vDatetimeNow As Date = Date.ParseExact(vDaYER, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(vDatetimeNow.ToString("dd/MM/yyyy")) = True Then
                            Dim vYER_SERV As String = dr("DATE_SERV").ToString().Substring(0, 4) + 543 'ค.ศ.
                            Dim vDaYER_SERV As String = vYER_SERV & dr("DATE_SERV").ToString().Substring(4, 4)
                            Dim vDatetimeNow_SERV As Date = Date.ParseExact(vDaYER_SERV, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim vDateBirth As Date = Date.ParseExact(vDaYER, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim yy As Integer = 0, mm As Integer = 0, dd As Integer = 0
                            Dim vtimeElapsed As String = Nothing
                            If vDateBirth < vDatetimeNow_SERV Then
                                ' The gap is turned into a DateTime counted from 0001-01-01, and
                                ' one is subtracted from each part. For example, a 74-day gap
                                ' lands on 0001-03-16 and is shown as 0/2/15.
                                Dim vTime As TimeSpan = vDatetimeNow_SERV - vDateBirth
                                Dim tempDate As DateTime = New DateTime(vTime.Ticks)
                                yy = tempDate.Year - 1
                                mm = tempDate.Month - 1
                                dd = tempDate.Day - 1
                                ListItem.SubItems.Add(yy.ToString() & "/" & mm.ToString() & "/" & dd.ToString()) '6
                            Else
                                ListItem.SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                            End If
                        Else
                            ListItem.SubItems.Add("")
                        End If
                    Else
                        ListItem.SubItems.Add("ไม่มีข้อมูล")
                    End If
                End If

                ' The raw DATE_SERV goes into the hidden column, then the parsed date goes into
                ' the visible column with a four-digit year. vDate keeps a two-digit-year form.
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ListItem.SubItems.Add(dr("DATE_SERV")) '7
                    ListItem.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString().Substring(0, 4) + 543) & dr("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")) '8
                    vDate = Date.ParseExact((dr("DATE_SERV").ToString().Substring(0, 4) + 543) & dr("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    ListItem.SubItems.Add("")
                    ListItem.SubItems.Add("")
                End If

                ' SERVPLACE '1' shows the in-unit label, and any other non-null value shows the
                ' out-of-unit label.
                If Not IsDBNull(dr("SERVPLACE")) Then '9
                    If dr("SERVPLACE") = "1" Then
                        ListItem.SubItems.Add("ในหน่วยฯ")
                    Else
                        ListItem.SubItems.Add("นอกหน่วยฯ")
                    End If

                Else
                    ListItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("PROCEDCODE")) Then
                    ListItem.SubItems.Add(dr("DESC_THA") & " (" & dr("PROCEDCODE") & ")")
                    ' Gathers the visit's procedures whose catalogue entry has 10TMD = 'Y', as
                    ' numbered lines. With none, it falls back to this row's own description.
                    Dim vDTX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE 10TMD = 'Y' AND STATUS_AF <> '8' AND SEQ = '" & dr("SEQ").ToString().Replace("\", "\\").Replace("'", "''") & "'")
                    If vDTX.Tables(0).Rows.Count > 0 Then
                        For iTX As Integer = 0 To vDTX.Tables(0).Rows.Count - 1
                            If iTX = 0 Then
                                vProCcare = (iTX + 1).ToString() & ". " & vDTX.Tables(0).Rows(iTX)("DESC_THA") & " (" & vDTX.Tables(0).Rows(iTX)("PROCEDCODE") & ")"
                            Else
                                vProCcare = vProCcare & vbNewLine & (iTX + 1).ToString() & ". " & vDTX.Tables(0).Rows(iTX)("DESC_THA") & " (" & vDTX.Tables(0).Rows(iTX)("PROCEDCODE") & ")"
                            End If
                        Next
                    Else
                        vProCcare = "1. " & dr("DESC_THA")
                    End If
                Else
                    ListItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("PROVIDER")) Then '11
                    ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    ListItem.SubItems.Add("")
                End If

                ' D_UPDATE was cut to its first eight characters (yyyymmdd) in the query. It is
                ' then shifted and formatted the same way as DATE_SERV.
                If Not IsDBNull(dr("D_UPDATE")) Then '12
                    ListItem.SubItems.Add(Date.ParseExact((dr("D_UPDATE").ToString().Substring(0, 4) + 543) & dr("D_UPDATE").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    ListItem.SubItems.Add("")
                End If
                ' Rows with an even zero-based index get the yellow tint, so the first row is
                ' tinted.
                If ListItem.Index Mod 2 = 0 Then '//กำหนดสี row ที่เป็นเลขคู่
                    ListItem.BackColor = Color.FromArgb(255, 255, 128)
                End If


                ' FIELD1 repeats the facility name and the date range on every row. Unlike
                ' DisplayData, it never names the provider.
                drIssue("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString().Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ข้อมูลการให้บริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                drIssue("FIELD2") = (i + 1).ToString()
                ' FIELD3 parses DATE_SERV without a DBNull check. A null date here raises an
                ' exception, the outer Catch shows it, and the loop stops at that row.
                drIssue("FIELD3") = Date.ParseExact((dr("DATE_SERV").ToString().Substring(0, 4) + 543) & dr("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                drIssue("FIELD4") = dr("HN")
                vHN = dr("HN")
                ' The age is recomputed with the same steps as the ListView column, so that the
                ' report's text block receives it as plain text.
                If IsDBNull(dr("BIRTH")) Then
                    vAge = "ไม่มีข้อมูล"
                Else
                    If Not dr("BIRTH") = "" Then
                        Dim vDaYER As String = (dr("BIRTH").ToString().Substring(0, 4) + 543) & dr("BIRTH").ToString().Substring(4, 4) '19560303
                        Dim vDatetimeNow As Date = Date.ParseExact(vDaYER, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(vDatetimeNow.ToString("dd/MM/yyyy")) = True Then
                            Dim vYER_SERV As String = dr("DATE_SERV").ToString().Substring(0, 4) + 543 'ค.ศ.
                            Dim vDaYER_SERV As String = vYER_SERV & dr("DATE_SERV").ToString().Substring(4, 4)
                            Dim vDatetimeNow_SERV As Date = Date.ParseExact(vDaYER_SERV, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim vDateBirth As Date = Date.ParseExact(vDaYER, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim yy As Integer = 0, mm As Integer = 0, dd As Integer = 0
                            Dim vtimeElapsed As String = Nothing
                            If vDateBirth < vDatetimeNow_SERV Then
                                Dim vTime As TimeSpan = vDatetimeNow_SERV - vDateBirth
                                Dim tempDate As DateTime = New DateTime(vTime.Ticks)
                                yy = tempDate.Year - 1
                                mm = tempDate.Month - 1
                                dd = tempDate.Day - 1
                                vAge = yy.ToString() & "/" & mm.ToString() & "/" & dd.ToString()
                            Else
                                vAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            vAge = ""
                        End If
                    Else
                        vAge = "ไม่มีข้อมูล"
                    End If
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    vPREN = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    ' FIELD5 stacks the name, the decoded CID, the age and an address looked up by
                    ' PID on separate lines. Any failure, such as Decode throwing, replaces the
                    ' whole block with an error text.
                    drIssue("FIELD5") = vPREN & Decode(dr("NAME")) & " " & Decode(dr("LNAME")) & vbNewLine & "เลขประชาชน : " & Decode(dr("CID")) & vbNewLine & "อายุ : " & vAge & vbNewLine & "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")) '5
                Catch ex As Exception
                    drIssue("FIELD5") = "มีข้อผิดพลาด!!!"
                End Try
                ' FIELD6 holds the insurance type name, the card number and the main hospital name
                ' on three lines, each taken from a lookup or a raw field.
                drIssue("FIELD6") = "สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dr("INSTYPE")) & vbNewLine & "เลขบัตร : " & dr("INSID") & vbNewLine & "หน่วยบริการหลัก : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("MAIN"))

                ' Fetches the visit's diagnoses ordered by DIAGTYPE. The first becomes the PDx
                ' line and supplies the diagnosing provider's name, and each later one becomes an
                ' SDx line numbered from 1. Three diagnoses give PDx, SDx : 1. and SDx : 2.
                Dim dsDiagX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & dr("SEQ").ToString().Replace("\", "\\").Replace("'", "''") & "' ORDER BY DIAGTYPE")
                If dsDiagX.Tables(0).Rows.Count > 0 Then
                    For iX As Integer = 0 To dsDiagX.Tables(0).Rows.Count - 1
                        If iX = 0 Then
                            vPDx = "PDx : " & dsDiagX.Tables(0).Rows(iX)("DIAGCODE") & " " & dsDiagX.Tables(0).Rows(iX)("DESC_THAI")
                            vPDxtext = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsDiagX.Tables(0).Rows(iX)("PROVIDER"))
                        Else
                            vPDx = vPDx & vbNewLine & "SDx : " & iX.ToString() & ". " & dsDiagX.Tables(0).Rows(iX)("DIAGCODE") & " " & dsDiagX.Tables(0).Rows(iX)("DESC_THAI")
                        End If
                    Next
                Else
                    ' With no diagnoses, vPDx becomes a lone single-quote string.
                    vPDx = "'"
                End If


                ' FIELD7 combines the chief complaint, the diagnosis lines and the provider taken
                ' from the first diagnosis.
                drIssue("FIELD7") = "อาการสำคัญ : " & dr("CHIEFCOMP") & vbNewLine & vPDx & vbNewLine & "ผู้วินิจฉัย/รักษา : " & vPDxtext

                ' Lists the visit's drugs as numbered lines of name with the amount in brackets.
                ' The text is empty when there are none.
                Dim dsDrug As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT", "m_drug_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & dr("SEQ").ToString().Replace("\", "\\").Replace("'", "''") & "'")
                If dsDrug.Tables(0).Rows.Count > 0 Then
                    For iX As Integer = 0 To dsDrug.Tables(0).Rows.Count - 1
                        If iX = 0 Then
                            vTXDESC = (iX + 1).ToString() & ". " & dsDrug.Tables(0).Rows(iX)("DNAME") & " (" & dsDrug.Tables(0).Rows(iX)("AMOUNT") & ")"
                        Else
                            vTXDESC = vTXDESC & vbNewLine & (iX + 1).ToString() & ". " & dsDrug.Tables(0).Rows(iX)("DNAME") & " (" & dsDrug.Tables(0).Rows(iX)("AMOUNT") & ")"
                        End If
                    Next

                Else
                    vTXDESC = ""
                End If

                ' Lists every procedure of the visit with STATUS_AF not '8', numbered as code then
                ' description. This query uses only SEQ, so it ignores the cboProced filter.
                Dim dsProced As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & dr("SEQ").ToString().Replace("\", "\\").Replace("'", "''") & "'")
                If dsProced.Tables(0).Rows.Count > 0 Then
                    For iX As Integer = 0 To dsProced.Tables(0).Rows.Count - 1
                        If iX = 0 Then
                            vTXCODE = (iX + 1).ToString() & ". " & dsProced.Tables(0).Rows(iX)("PROCEDCODE") & " " & dsProced.Tables(0).Rows(iX)("DESC_THA")
                        Else
                            vTXCODE = vTXCODE & vbNewLine & (iX + 1).ToString() & ". " & dsProced.Tables(0).Rows(iX)("PROCEDCODE") & " " & dsProced.Tables(0).Rows(iX)("DESC_THA")
                        End If
                    Next

                Else
                    vTXCODE = ""
                End If

                ' FIELD8 places the drug list and the procedure list under their own heading
                ' lines.
                drIssue("FIELD8") = "ยา : " & vbNewLine & vTXDESC & vbNewLine & "หัตถการ : " & vbNewLine & vTXCODE
                ' FIELD9 holds the cost, charge and paid amounts, taken raw from the service row.
                drIssue("FIELD9") = "ต้นทุน : " & dr("COST") & vbNewLine & "ค่าบริการ : " & dr("PRICE") & vbNewLine & "จ่ายจริง : " & dr("PAYPRICE")

                TblIssue.Rows.Add(drIssue)


            Next
            ListView2.EndUpdate()
            ' Attached only once the loop has finished, so the report receives every row.
            dsRpt.Tables.Add(TblIssue)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the detail table to rptServiceReport.rdlc under the name DataSet20F, which must match
    ''' the dataset name inside the .rdlc. The button is enabled only after DisplayData2 has run,
    ''' and cmdProcess_Click disables it again when the summary replaces the table in dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim RateId As New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServiceReport.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' The same test switch as in cmdPrint_Click: with "1", the viewer is prepared but not
        ' opened.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
