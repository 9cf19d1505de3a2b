' Summarises eye-examination coverage by village for registered patients whose CHRONIC code
' matches E10 to E14, and lists each patient with their latest result. cmdProcess_Click can run
' EYE first, which rewrites EYE and EYE_DATE in m_chronic from m_chronicfu follow-ups inside the
' picked dates. ShowData then counts those two columns per village into ListView1, Chart2 and
' dsRpt2. cmdShow2_Click fills ListView2 and dsRpt from the patient list, filtered by village,
' result type and service unit. The print buttons pass dsRpt2 or dsRpt to frmReportView through
' the shared CurrentReportDataSource, so each report needs its display step to have run first.
Imports Microsoft.Reporting.WinForms
Public Class frmDm_EYE
    ''' <summary>
    ''' The local ds in the Load handler and in cmdShow2_Click hides this field, so those methods
    ''' never use it.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the patient-list table built by DisplayData2; cmdPrintReport2_Click reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the village-summary table built by DisplayData; cmdPrintReport1_Click reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in the print handlers are late-bound.
    ''' Both print buttons reuse this one instance and set its name and table each time.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' ListView1_Click sets this to the hidden tambon code plus village code of the clicked line,
    ''' and cmdProcess_Click resets it to empty.
    ''' </summary>
    Dim tmpTambon As String = ""
    ''' <summary>
    ''' EYE writes this bound and tmpDate2 in yyyyMMdd form, then quotes both into its follow-up
    ''' queries.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Sets up both grids and the village filter. The print buttons stay disabled until ShowData or
    ''' cmdShow2_Click finds rows.
    ''' </summary>
    Private Sub frmDm_EYE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        Label8.Text = "รวมทั้งหมด"
        Dim ds As DataSet

        '***************************************************************************************
        With ListView1
            ' These two columns have width 0, so they are hidden but still hold the tambon and
            ' village codes that ListView1_Click reads by subitem index. DisplayData must add its
            ' subitems in this exact column order.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)

            ' The four result columns follow EYE codes 1, 3, 2 and 4 in that order, which matches
            ' the C_EYE1, C_EYE3, C_EYE2 and C_EYE4 subitems DisplayData adds.
            .Columns.Add("Opthalฯ ปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("Opthalฯ ผิดปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("Fundusฯ ปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("Fundusฯ ผิดปกติ", 100, HorizontalAlignment.Right)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        'list 2
        With ListView2
            ' DisplayData2 adds subitems in this column order, so the two must change together.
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
        ListView2.View = View.Details
        ListView2.GridLines = True

        '##################################################################################################################################################################
        'หมู่บ้าน
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The combo rows come from a UNION of two queries. Villages whose code is not '00' are
        ' grouped by tambon and village and get an eight-character TV code. Village '00' homes are
        ' grouped by VILLANAME instead, so their TV ends in the name and is longer than eight
        ' characters, which cmdShow2_Click relies on. Rows with no matching home get TV '00000000'
        ' and the out-of-area label. If there are no rows, the combo stays unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        '##############################################################################################################################

        cboShow.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Order matters here. Label4 and Label5 are set before ShowData because DisplayData copies
    ''' their text into each report row. When CheckBox1 is clear, EYE is skipped, and the counts use
    ''' whatever EYE and EYE_DATE values an earlier run stored.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        tmpTambon = ""
        If CheckBox1.Checked = True Then
            EYE()
        End If
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds EYE and EYE_DATE in m_chronic for each distinct PID with an E10 to E14 chronic
    ''' code. Each patient is first reset to EYE '8' with an empty date. The latest in-range
    ''' follow-up with RETINA '8' is then written, and after it the latest in-range follow-up with
    ''' RETINA 1 to 4, so a graded result overwrites a '8' one when both exist. A patient with
    ''' neither keeps the reset values. Each PID takes up to five database calls.
    ''' </summary>
    Private Sub EYE()
        ' Takes the year digits, subtracts 543, then appends the month and day. A picker string of
        ' 25670115 gives 2567 - 543 = 2024, so tmpDate1 becomes '20240115'. The query uses both
        ' bounds inclusively.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Unlike ShowData, this selection has no DISCHARGE or HOSP_RX condition, so it can update
        ' patients that the summary later leaves out.
        Dim dsM As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') GROUP BY PID ")
        If dsM.Tables(0).Rows.Count > 0 Then
            Dim itemp As Integer
            For itemp = 0 To dsM.Tables(0).Rows.Count - 1
                Dim tmpPID As String = dsM.Tables(0).Rows(itemp)("PID")

                ' The reset runs before the lookups so that a patient with no follow-up in the new
                ' range does not keep a result from an earlier range.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "EYE_DATE = '',EYE = '8'", " PID  = '" & SqlLiteral(tmpPID) & "'")

                ' DATE_SERV is compared as text against the quoted yyyyMMdd bounds, and DESC LIMIT
                ' 1 keeps only the latest match. RETINA is aliased as RATINA, and the update below
                ' reads that alias.
                Dim dsc As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,IFNULL(RETINA,8) AS RATINA ", " m_chronicfu ", "WHERE PID = '" & SqlLiteral(tmpPID) & "' AND STATUS_AF <> '8' AND RETINA ='8' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') ORDER BY DATE_SERV DESC LIMIT 1 ")
                If dsc.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "EYE_DATE = '" & SqlLiteral(dsc.Tables(0).Rows(0)("DATE_SERV")) & "',EYE = '" & SqlLiteral(dsc.Tables(0).Rows(0)("RATINA")) & "' ", " PID  = '" & SqlLiteral(tmpPID) & "'")
                End If

                ' This query runs after the RETINA '8' update so a graded visit wins. For example,
                ' a '8' visit on 20240301 and a code '3' visit on 20240110 leave EYE '3' with
                ' EYE_DATE 20240110.
                Dim dsc1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,IFNULL(RETINA,8) AS RATINA ", " m_chronicfu ", "WHERE PID = '" & SqlLiteral(tmpPID) & "' AND STATUS_AF <> '8' AND RETINA IN('1','2','3','4') AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') ORDER BY DATE_SERV DESC LIMIT 1 ")
                If dsc1.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "EYE_DATE = '" & SqlLiteral(dsc1.Tables(0).Rows(0)("DATE_SERV")) & "',EYE = '" & SqlLiteral(dsc1.Tables(0).Rows(0)("RATINA")) & "' ", " PID  = '" & SqlLiteral(tmpPID) & "'")
                End If

            Next
        Else
            'ไม่มีข้อมูลบ้าน
        End If

    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside single quotes in the built
    ''' SQL: O'Neil becomes O''Neil and a\b becomes a\\b. Convert.ToString turns Nothing and DBNull
    ''' into an empty string.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Runs one grouped query and passes the result to DisplayData. An empty result clears
    ''' ListView1 and disables both printing and the patient-list button. CheckBox2 adds a HOSP_RX
    ''' filter on vHcode, and cmdShow2_Click applies the same filter, so the summary and the list
    ''' cover the same unit.
    ''' </summary>
    Private Sub ShowData()
        Dim dsTrg As DataSet

        ListView2.Items.Clear()

        Dim strHOSP_RX As String = ""
        If CheckBox2.Checked = True Then
            strHOSP_RX = "AND HOSP_RX = '" & vHcode & "'"
        Else
            strHOSP_RX = ""
        End If
        ' Counts per HOSPCODE, tambon and village. TAGET1 counts every distinct matching PID,
        ' C_COUNT counts those with EYE other than '8' and EYE_DATE in range, and C_EYE1 to C_EYE4
        ' count each result code in range. Because - binds tighter than &, each year substring
        ' becomes a number, is reduced by 543, and is then joined to its month and day. The bounds
        ' go into the SQL unquoted.
        dsTrg = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID))  AS TAGET1,COUNT(DISTINCT(CASE WHEN EYE <> '8' AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT,COUNT(DISTINCT(CASE WHEN EYE = '1' AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_EYE1,COUNT(DISTINCT(CASE WHEN EYE = '3' AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_EYE3,COUNT(DISTINCT(CASE WHEN EYE = '2' AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_EYE2,COUNT(DISTINCT(CASE WHEN EYE = '4' AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_EYE4", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  ", " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & strHOSP_RX & " AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If dsTrg.Tables(0).Rows.Count > 0 Then
            DisplayData(dsTrg)
            cmdPrintReport1.Enabled = True
            cmdShow2.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdShow2.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Fills ListView1 with one line per village plus a totals line, feeds Chart2 with covered and
    ''' not-covered counts, and builds the table that cmdPrintReport1_Click prints from dsRpt2. Any
    ''' exception is shown in a message box, and the method returns with whatever it had filled so
    ''' far.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Field1() As String

        Dim intBG As Integer = 0
        Dim intSick As Integer = 0
        Dim inttmp As Integer = 0
        Dim inttmp2 As Integer = 0
        Dim ALLC As Integer = 0
        Dim ALLC1 As Integer = 0
        Dim ALLC2 As Integer = 0
        Dim ALLC3 As Integer = 0
        Dim vName As String = ""

        Dim tb As New DataTable

        tb.Clear()
        ' All report columns are strings, and the fifth is named FEILD5. The assignments below use
        ' these exact names, so renaming a column means changing both places.
        Dim colNoFORM1 As DataColumn = New System.Data.DataColumn("FIELD1", Type.GetType("System.String"))
        Dim colNoFORM2 As DataColumn = New System.Data.DataColumn("FIELD2", Type.GetType("System.String"))
        Dim colNoFORM3 As DataColumn = New System.Data.DataColumn("FIELD3", Type.GetType("System.String"))
        Dim colNoFORM4 As DataColumn = New System.Data.DataColumn("FIELD4", Type.GetType("System.String"))
        Dim colNoFORM5 As DataColumn = New System.Data.DataColumn("FEILD5", Type.GetType("System.String"))
        Dim colNoFORM6 As DataColumn = New System.Data.DataColumn("FIELD6", Type.GetType("System.String"))
        Dim colNoFORM7 As DataColumn = New System.Data.DataColumn("FIELD7", Type.GetType("System.String"))
        Dim colNoFORM8 As DataColumn = New System.Data.DataColumn("FIELD8", Type.GetType("System.String"))
        Dim colNoFORM9 As DataColumn = New System.Data.DataColumn("FIELD9", Type.GetType("System.String"))
        Dim colNoFORM10 As DataColumn = New System.Data.DataColumn("FIELD10", Type.GetType("System.String"))
        tb.Columns.Add(colNoFORM1)
        tb.Columns.Add(colNoFORM2)
        tb.Columns.Add(colNoFORM3)
        tb.Columns.Add(colNoFORM4)
        tb.Columns.Add(colNoFORM5)
        tb.Columns.Add(colNoFORM6)
        tb.Columns.Add(colNoFORM7)
        tb.Columns.Add(colNoFORM8)
        tb.Columns.Add(colNoFORM9)
        tb.Columns.Add(colNoFORM10)

        Try
            ListView1.Items.Clear()
            ' Cleared on each run so the two AddXY calls after the loop are the only points.
            Chart2.Series("Series1").Points.Clear()
            Dim item0 As Integer
            Dim dr As DataRow
            Dim item As ListViewItem

            For item0 = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(item0)
                ' Leaves dsRpt2 without tables, so after the loop tb becomes its only table at
                ' index 0, which cmdPrintReport1_Click reads.
                dsRpt2.Tables.Clear()
                Dim drReport As DataRow = tb.NewRow
                item = ListView1.Items.Add(dr("TAMBON"))
                item.SubItems.Add(dr("VILLAGE"))

                ' Label rules: tambon code '000000' (no home) shows the out-of-area text. Village
                ' '00' appends VILLANAME to the tambon name. Any other village code is printed as
                ' a number, so '03' shows as หมู่ 3.
                If dr("TAMBON") <> "000000" Then
                    If dr("VILLAGE") = "00" Then
                        vName = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                        item.SubItems.Add(vName)
                    Else
                        vName = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                        item.SubItems.Add(vName)
                    End If
                Else
                    vName = "นอกเขตฯ"
                    item.SubItems.Add(vName)
                End If
                item.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                ' Percentage of the target that was examined. For example, 45 of 60 gives
                ' 45*100/60 = 75.00.
                item.SubItems.Add(CDbl((dr("C_COUNT") * 100) / dr("TAGET1")).ToString("#0.00"))
                item.SubItems.Add(CInt(dr("C_EYE1")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("C_EYE3")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("C_EYE2")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("C_EYE4")).ToString("#,##0"))

                ' Even-indexed lines are tinted, so the stripes alternate starting with the first
                ' line.
                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.MintCream
                End If
                intBG += CInt(dr("TAGET1"))
                intSick += CInt(dr("C_COUNT"))
                ' Recomputed from the running totals on every row, so after the loop it equals all
                ' targets minus all examined. For example, 120 - 90 = 30, which becomes the
                ' chart's not-covered value.
                inttmp = intBG - intSick

                ALLC += CInt(dr("C_EYE1"))
                ALLC1 += CInt(dr("C_EYE3"))
                ALLC2 += CInt(dr("C_EYE2"))
                ALLC3 += CInt(dr("C_EYE4"))
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                drReport("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' Label4 and Label5 were filled by cmdProcess_Click before ShowData, so FIELD2
                ' carries the processed date range. FIELD3 takes the village label chosen above.
                drReport("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drReport("FIELD3") = vName
                drReport("FIELD4") = "แสดงความครอบคลุมการตรวจตาของผู้ป่วยเบาหวาน"
                ' FEILD5 to FIELD10 carry the same raw counts as the grid, in the same 1, 3, 2, 4
                ' result order.
                drReport("FEILD5") = dr("TAGET1") '"จำนวนผู้ป่วยเบาหวานที่ลงทะเบียนทั้งหมด"
                drReport("FIELD6") = dr("C_COUNT") '"ผู้ป่วยที่ได้รับการตรวจตา"
                drReport("FIELD7") = dr("C_EYE1") 'Opthalmoscope ปกติ"
                drReport("FIELD8") = dr("C_EYE3") '"Opthalmoscope ผิดปกติ"
                drReport("FIELD9") = dr("C_EYE2") '"Fundus Camara ปกติ"
                drReport("FIELD10") = dr("C_EYE4") '"Fundus Camara ผิดปกติ"
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                tb.Rows.Add(drReport)
            Next

            dsRpt2.Tables.Add(tb)

            ' The totals line has empty code subitems, so clicking it sets tmpTambon to an empty
            ' string.
            item = ListView1.Items.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("รวม")
            item.SubItems.Add(intBG.ToString("#,##0"))
            item.SubItems.Add(intSick.ToString("#,##0"))
            ' The overall percentage comes from the summed counts. For example, 90 of 120 gives
            ' 75.00; it is not an average of the village percentages.
            item.SubItems.Add(((intSick * 100) / intBG).ToString("#0.00"))
            item.SubItems.Add(ALLC.ToString("#,##0"))
            item.SubItems.Add(ALLC1.ToString("#,##0"))
            item.SubItems.Add(ALLC2.ToString("#,##0"))
            item.SubItems.Add(ALLC3.ToString("#,##0"))


            ' Examined versus not examined, using the totals built in the loop.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", intSick)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", inttmp)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Copies the hidden code columns and the label of the selected line. If several lines are
    ''' selected, the last one wins. Label8 starts as the all-villages text set in Load.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        For Each item As ListViewItem In ListView1.SelectedItems
            tmpTambon = item.SubItems(0).Text & item.SubItems(1).Text
            Label8.Text = item.SubItems(2).Text
        Next
        cmdShow2.Enabled = True
    End Sub
    ''' <summary>
    ''' Builds the patient list from three optional filters: village from cboVillage when chkVill is
    ''' checked, result type from cboShow, and service unit from CheckBox2. The rows go to
    ''' DisplayData2, and Label17 shows how many there are.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim Y_NOW As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim strV As String = ""
        Dim strV2 As String = ""
        Dim strComplication As String = ""
        Dim strComplication_Meaning1 As String = ""
        '###########################################################################################################
        ' 1) ถ้าเลือกหมู่บ้าน
        If chkVill.Checked = True Then
            ' TV values longer than eight characters come from the VILLANAME branch of the combo
            ' query, so they are matched against the name. Shorter ones are the eight-digit code;
            ' for example, '10010203' is matched against changwat, ampur, tambon and village with
            ' '00' for nulls.
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                strV = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & SqlLiteral(cboVillage.SelectedValue) & "'"
            Else
                strV = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlLiteral(cboVillage.SelectedValue) & "'"
            End If
        Else
            strV = ""
            strV2 = ""
        End If

        ' Index 0 lists everyone. Index 1 lists patients with no EYE_DATE or one outside the
        ' range. Indexes 2 to 5 list in-range results with EYE '1', '3', '2' and '4', the same
        ' order as the grid's result columns. Any other index adds no filter.
        If cboShow.SelectedIndex = 0 Then
            strComplication_Meaning1 = " "

        ElseIf cboShow.SelectedIndex = 1 Then
            strComplication_Meaning1 = " AND ((EYE_DATE < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR EYE_DATE > " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR EYE_DATE = '')  "

        ElseIf cboShow.SelectedIndex = 2 Then
            strComplication_Meaning1 = " AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND EYE = '1' "

        ElseIf cboShow.SelectedIndex = 3 Then
            strComplication_Meaning1 = " AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND EYE = '3' "

        ElseIf cboShow.SelectedIndex = 4 Then
            strComplication_Meaning1 = " AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND EYE = '2' "

        ElseIf cboShow.SelectedIndex = 5 Then
            strComplication_Meaning1 = " AND (EYE_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EYE_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND EYE = '4' "

        End If
        '############################################################################################################

        Dim strHOSP_RX As String = ""
        If CheckBox2.Checked = True Then
            strHOSP_RX = "AND HOSP_RX = '" & vHcode & "'"
        Else
            strHOSP_RX = ""
        End If
        ' GROUP BY A.PID gives one line per patient even when several chronic rows match. Rows are
        ' ordered by village, then house number as a number (+0), then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,EYE_DATE,EYE", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & strV & strComplication_Meaning1 & strHOSP_RX & " AND DISCHARGE = '9'  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Me.Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns each patient row into a ListView2 line and a report row in dsRpt. CID, NAME and LNAME
    ''' are stored encoded and go through ModEnCrypt.Decode. A decode that throws shows error text
    ''' for that cell instead of stopping the list. BeginUpdate and EndUpdate wrap the loop so the
    ''' grid repaints once.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Field1() As String
        Dim strName As String = ""
        Dim strBWOW As String = ""
        ''''''''''''''''''''''''''''''''''''''''''''''''
        Dim strF2 As String = ""

        Dim tb As New DataTable

        tb.Clear()
        ' Only FIELD1 to FIELD10 receive values below; FIELD11 to FIELD21 stay null in each row.
        Dim colNoFORM1 As DataColumn = New System.Data.DataColumn("FIELD1", Type.GetType("System.String"))
        Dim colNoFORM2 As DataColumn = New System.Data.DataColumn("FIELD2", Type.GetType("System.String"))
        Dim colNoFORM3 As DataColumn = New System.Data.DataColumn("FIELD3", Type.GetType("System.String"))
        Dim colNoFORM6 As DataColumn = New System.Data.DataColumn("FIELD4", Type.GetType("System.String"))
        Dim colNoFORM7 As DataColumn = New System.Data.DataColumn("FIELD5", Type.GetType("System.String"))
        Dim colNoFORM8 As DataColumn = New System.Data.DataColumn("FIELD6", Type.GetType("System.String"))
        Dim colNoFORM9 As DataColumn = New System.Data.DataColumn("FIELD7", Type.GetType("System.String"))
        Dim colNoFORM10 As DataColumn = New System.Data.DataColumn("FIELD8", Type.GetType("System.String"))
        Dim colNoFORM11 As DataColumn = New System.Data.DataColumn("FIELD9", Type.GetType("System.String"))
        Dim colNoFORM12 As DataColumn = New System.Data.DataColumn("FIELD10", Type.GetType("System.String"))
        Dim colNoFORM13 As DataColumn = New System.Data.DataColumn("FIELD11", Type.GetType("System.String"))
        Dim colNoFORM14 As DataColumn = New System.Data.DataColumn("FIELD12", Type.GetType("System.String"))
        Dim colNoFORM15 As DataColumn = New System.Data.DataColumn("FIELD13", Type.GetType("System.String"))
        Dim colNoFORM16 As DataColumn = New System.Data.DataColumn("FIELD14", Type.GetType("System.String"))
        Dim colNoFORM17 As DataColumn = New System.Data.DataColumn("FIELD15", Type.GetType("System.String"))
        Dim colNoFORM18 As DataColumn = New System.Data.DataColumn("FIELD16", Type.GetType("System.String"))
        Dim colNoFORM19 As DataColumn = New System.Data.DataColumn("FIELD17", Type.GetType("System.String"))
        Dim colNoFORM20 As DataColumn = New System.Data.DataColumn("FIELD18", Type.GetType("System.String"))
        Dim colNoFORM21 As DataColumn = New System.Data.DataColumn("FIELD19", Type.GetType("System.String"))
        Dim colNoFORM22 As DataColumn = New System.Data.DataColumn("FIELD20", Type.GetType("System.String"))
        Dim colNoFORM23 As DataColumn = New System.Data.DataColumn("FIELD21", Type.GetType("System.String"))

        tb.Columns.Add(colNoFORM1)
        tb.Columns.Add(colNoFORM2)
        tb.Columns.Add(colNoFORM3)
        tb.Columns.Add(colNoFORM6)
        tb.Columns.Add(colNoFORM7)
        tb.Columns.Add(colNoFORM8)
        tb.Columns.Add(colNoFORM9)
        tb.Columns.Add(colNoFORM10)
        tb.Columns.Add(colNoFORM11)
        tb.Columns.Add(colNoFORM12)
        tb.Columns.Add(colNoFORM13)
        tb.Columns.Add(colNoFORM14)
        tb.Columns.Add(colNoFORM15)
        tb.Columns.Add(colNoFORM16)
        tb.Columns.Add(colNoFORM17)
        tb.Columns.Add(colNoFORM18)
        tb.Columns.Add(colNoFORM19)
        tb.Columns.Add(colNoFORM20)
        tb.Columns.Add(colNoFORM21)
        tb.Columns.Add(colNoFORM22)
        tb.Columns.Add(colNoFORM23)


        Dim strE_0 As String = ""
        Dim strE_1 As String = ""
        Dim strE_2 As String = ""
        Dim strE_3 As String = ""
        Dim strE_4 As String = ""
        Dim strE_5 As String = ""
        Dim StrE_6 As String = ""
        Dim strE_7 As String = ""
        Dim strE_8 As String = ""
        Dim strE_9 As String = ""
        Dim strE_10 As String = ""
        Dim strE_11 As String = ""
        Dim strE_12 As String = ""
        Dim strE_13 As String = ""
        Dim strE_14 As String = ""
        Dim strE_15 As String = ""
        Dim strE_16 As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            Dim item0 As Integer
            Dim dr As DataRow


            For item0 = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(item0)
                ' Leaves dsRpt without tables so that tb, added after the loop, is at index 0 for
                ' cmdPrintReport2_Click.
                dsRpt.Tables.Clear()
                Dim drReport As DataRow = tb.NewRow

                ''*********************************************************************************************************************************
                ''*********************************************************************************************************************************
                Dim item As ListViewItem
                If Not IsDBNull(dr("PID")) Then
                    item = ListView2.Items.Add(dr("PID"))
                Else
                    item = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr("HN")) Then
                    item.SubItems.Add(dr("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' The decoded CID is also kept in strName for report FIELD5.
                        item.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        strName = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        strName = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    ' Looks up the title text for the PRENAME code and puts it in front of the
                    ' decoded names.
                    strBWOW = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    item.SubItems.Add(strBWOW & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    strF2 = strBWOW & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    strF2 = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    Dim txtY As Integer
                    Dim txtM As Integer
                    Dim txtD As Integer
                    Dim txtFullAge As String
                    Dim strP_NewDate_E As String
                    Dim strP_NewDate_D As Date
                    ' BIRTH is stored as yyyyMMdd. Adding 543 to the year reverses the picker
                    ' conversion before parsing with the current culture; for example, 19800512
                    ' becomes 25230512.
                    Dim strNewdate As String = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)

                    strP_NewDate_E = Date.ParseExact(strNewdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                    ' When CheckDate rejects the value, two empty subitems are added so the later
                    ' columns stay aligned.
                    If ModEnCrypt.CheckDate(strP_NewDate_E) = True Then
                        strP_NewDate_D = Date.ParseExact(strNewdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        txtY = 0
                        txtM = 0
                        txtD = 0
                        txtFullAge = Nothing
                        If strP_NewDate_D < Date.Now Then
                            ' The age span becomes a DateTime counted from 1 January of year 1, so
                            ' Year, Month and Day minus one give whole years, months and days. For
                            ' example, a 400-day span lands on 5 February of year 2 and reads 1
                            ' year 1 month 4 days.
                            Dim tsAge As System.TimeSpan = (Date.Now - strP_NewDate_D)
                            Dim tdAge As DateTime = New DateTime(tsAge.Ticks)

                            txtY = tdAge.Year - 1
                            txtM = tdAge.Month - 1
                            txtD = tdAge.Day - 1

                            txtFullAge = txtY.ToString + " ปี " + txtM.ToString + " เดือน " + txtD.ToString + " วัน "
                            ' Only the whole years go to report FIELD7.
                            strE_0 = txtY.ToString
                        Else
                            txtFullAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strE_0 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        item.SubItems.Add(Date.ParseExact(strNewdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(txtFullAge)
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If
                strE_3 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))
                item.SubItems.Add(strE_3)

                ' An empty EYE_DATE shows blank. Otherwise the stored yyyyMMdd gets 543 added to
                ' its year and is shown as d MMM yy.
                strE_5 = dr("EYE_DATE")
                If dr("EYE_DATE") <> "" Then
                    Dim txt_strDate_appoint_E As String
                    txt_strDate_appoint_E = Date.ParseExact(strE_5.ToString.Substring(0, 4) + 543 & strE_5.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    item.SubItems.Add(txt_strDate_appoint_E)
                    strE_10 = txt_strDate_appoint_E
                Else
                    item.SubItems.Add("")
                    strE_10 = ""
                End If

                ' The same code mapping ListView1 uses: 1 and 3 are ophthalmoscope normal and
                ' abnormal, 2 and 4 are fundus camera normal and abnormal, and 8 means not
                ' examined.
                If dr("EYE") = "1" Then
                    strE_9 = "ตรวจ Opthalmoscope ปกติ"
                ElseIf dr("EYE") = "3" Then
                    strE_9 = "ตรวจ Opthalmoscope ผิดปกติ"
                ElseIf dr("EYE") = "2" Then
                    strE_9 = "ตรวจ Fundus Camara ปกติ"
                ElseIf dr("EYE") = "4" Then
                    strE_9 = "ตรวจ Fundus Camara ผิดปกติ"
                ElseIf dr("EYE") = "8" Then
                    strE_9 = "ไม่ได้ตรวจ"
                End If
                item.SubItems.Add(strE_9)

                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' Orange replaces the stripe for patients with no EYE_DATE or one outside the
                ' range. & binds tighter than < and >, so each bound is built as text first and
                ' then compared as a string, e.g. '20231231' < '20240101'.
                If strE_5 < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or strE_5 > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Or strE_5 = "" Then
                    item.BackColor = Color.Orange

                End If
                ' FIELD1 combines the unit name and the processed date range with a line break, so
                ' it is repeated on every report row.
                drReport("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drReport("FIELD2") = dr("HN")
                drReport("FIELD3") = "รายชื่อและข้อมูลการตรวจตาของผู้ป่วยเบาหวาน"
                drReport("FIELD4") = strF2
                drReport("FIELD5") = strName
                drReport("FIELD6") = dr("PID")
                drReport("FIELD7") = strE_0 ' อายุ
                drReport("FIELD8") = strE_3 'ที่อยู่
                drReport("FIELD9") = strE_10 'วันที่ตรวจครั้งล่าสุด
                drReport("FIELD10") = strE_9 'ผลการตรวจ

                tb.Rows.Add(drReport)

            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(tb)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads rptDm_EYE.rdlc from the Reports folder beside the executable and binds dsRpt2's table
    ''' under the data-source name DataSet10F, which must match the dataset name inside the report.
    ''' When ClsLicense.strForTest is '1', the viewer is prepared but not shown.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim theParameter As ReportParameter
        theParameter = New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\" & "rptDm_EYE.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Same steps as cmdPrintReport1_Click, but with rpDm_EYE_name.rdlc, the data-source name
    ''' DataSet20F and the patient-list table from dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim theParameter As ReportParameter
        theParameter = New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\" & "rpDm_EYE_name.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub
End Class
