' Builds two screening summaries from the person, home and m_specialpp tables for a service window
' set with two date pickers and a screening type chosen in cboType. cmdProcess first rewrites the
' RPT flag in m_specialpp so that only each person's latest in-window visit with one of the type's
' codes carries '1'. ShowData then counts people per village, and DisplayData fills ListView1,
' Chart2 and dsRpt2. ShowData2 lists individual people, filtered by the option buttons and an
' optional village, and DisplayData2 fills ListView2 and dsRpt. Both listings depend on the flags
' written by the last Process run, and the two print buttons hand dsRpt2 or dsRpt to a report
' viewer form.
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Imports Microsoft
Imports Microsoft.Reporting.WinForms

''' <summary>
''' The mapping from cboType index to two or three PPSPECIAL codes is written out four times: in
''' UpdateMAX, ShowData, ShowData2 and DisplayData2. Every copy must stay identical, or the counts,
''' the filtered lists and the outcome labels will disagree.
''' </summary>
Public Class frmReportBGS

    ''' <summary>
    ''' Minimum age in whole years. Load sets it to "60", and it is pasted unquoted into every age
    ''' test in the SQL, so it must stay a plain number.
    ''' </summary>
    Private tmpAge1 As String = ""
    Private tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Report rows for the per-person list. DisplayData2 rebuilds it, and cmdPrintReport2 reads it
    ''' as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Report rows for the per-village summary. DisplayData rebuilds it, and cmdPrintReport1 reads
    ''' it as Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared As Object, so Name and value are set through late binding. Both print handlers
    ''' reuse this one instance, each time after clearing the viewer's data sources.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""

    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""

    Private Sub frmReportBGS_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' The print buttons stay disabled until a query returns rows, because the print handlers
        ' read Tables(0) of dsRpt2 or dsRpt, which exists only after a display pass.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ' Label4 and Label5 are embedded in the report headings as the date range, so whatever
        ' text they hold at display time is what prints.
        Label4.Text = ""
        Label5.Text = ""
        ' Index 0 selects the first code set in UpdateMAX, ShowData, ShowData2 and DisplayData2.
        cboType.SelectedIndex = 0
        tmpAge1 = "60"

        ' Village picker source. Rows with VILLAGE other than '00' get the key TAMBOL_ID+VILLAGE,
        ' while '00' rows get TAMBOL_ID+VILLANAME; ShowData2 tells the two forms apart by key
        ' length. VILLANAME+0 makes MySQL order names numerically.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' With no rows, the combo is left without a data source.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If


        ' The first two columns have width 0, so TAMBON and VILLAGE are carried hidden. The
        ' visible columns start at the village label, in the same order DisplayData adds subitems.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("คัดกรองแล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% ไม่มีปัญหา", 100, HorizontalAlignment.Right)
            .Columns.Add("% มีปัญหา", 100, HorizontalAlignment.Right)
            .Columns.Add("% ส่งต่อ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID sits in a hidden zero-width first column. DisplayData2 adds exactly ten values
            ' per item, in this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)

            .Columns.Add("HN", 100, HorizontalAlignment.Center)

            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการประเมิน", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ListView2.GridLines = True

        ' AutoDate must run before the two date strings below are taken, because they read the
        ' pickers it sets.
        Call AutoDate()

        ' Takes the picker's yyyyMMdd text, subtracts 543 from its year part and appends MMdd; for
        ' example, 25671001 gives 20241001. The query methods rebuild the same value inline rather
        ' than reading these fields.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Sets the pickers to a window running from 1 October to 30 September, based on the server
    ''' date: its first four characters are the year and the next two the month. A server date
    ''' starting 202403 has month 3, below 10, so the window is 01/10/2023 to 30/09/2024; one
    ''' starting 202411 gives 01/10/2024 to 30/09/2025. The strings are converted to Date under the
    ''' current culture.
    ''' </summary>
    Private Sub AutoDate()

        ' MySQL_Sysdate is queried twice, and its text is read as starting with yyyyMM digits.
        Dim tmpYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim tmpMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)
        If CInt(tmpMonth) < 10 Then
            DateTimePicker1.Value = "01/10/" & tmpYear - 1
            DateTimePicker2.Value = "30/09/" & tmpYear
        Else
            DateTimePicker1.Value = "01/10/" & tmpYear
            DateTimePicker2.Value = "30/09/" & tmpYear + 1
        End If

    End Sub

    ''' <summary>
    ''' The order matters: UpdateMAX rewrites the RPT flags that ShowData's counts and every
    ''' ShowData2 listing filter on.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click

        Cursor.Current = Cursors.WaitCursor

        Call UpdateMAX()

        Call ShowData()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds RPT in m_specialpp for the chosen type and window. condition limits the flagged
    ''' rows to the type's codes; an index outside 0–9 leaves it empty, so no code filter applies.
    ''' </summary>
    Private Sub UpdateMAX()
        Dim condition As String = ""
        If cboType.SelectedIndex = 0 Then
            condition = " AND PPSPECIAL IN('1B1240','1B1241','1B1242')"

        ElseIf cboType.SelectedIndex = 1 Then
            condition = " AND PPSPECIAL IN('1B1243','1B1244','1B1245')"

        ElseIf cboType.SelectedIndex = 2 Then
            condition = " AND PPSPECIAL IN('1B1250','1B1251','1B1252')"

        ElseIf cboType.SelectedIndex = 3 Then
            condition = " AND PPSPECIAL IN('1B1253','1B1254','1B1255')"

        ElseIf cboType.SelectedIndex = 4 Then
            condition = " AND PPSPECIAL IN('1B1256','1B1257','1B1258')"

        ElseIf cboType.SelectedIndex = 5 Then
            condition = " AND PPSPECIAL IN('1B1260','1B1261')"

        ElseIf cboType.SelectedIndex = 6 Then
            condition = " AND PPSPECIAL IN('1B1220','1B1221','1B1222')"

        ElseIf cboType.SelectedIndex = 7 Then
            condition = " AND PPSPECIAL IN('1B1270','1B1271','1B1272')"

        ElseIf cboType.SelectedIndex = 8 Then
            condition = " AND PPSPECIAL IN('1B1200','1B1201','1B1202')"

        ElseIf cboType.SelectedIndex = 9 Then
            condition = " AND PPSPECIAL IN('1B1284','1B1285')"

        End If

        ' First clears RPT on every row: the two halves of the filter are complementary on the
        ' IFNULL value, so together they match any row. This wipes flags from any earlier window
        ' or type, so the table holds only the latest run's flags.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp ", "RPT = '' ", " IFNULL(RPT,'') <> '0' OR  IFNULL(RPT,'') = '0' ")
        ' Then sets RPT '1' on rows that match each PID's latest DATE_SERV, taken over rows with
        ' STATUS_AF other than '8' inside the window, and only when that row also carries one of
        ' the type's codes. The MAX ignores the codes, so a person whose latest in-window visit
        ' has another code gets no flag. For example, visits on 20240105 with the first code and
        ' on 20240601 with an unrelated code flag nothing. If two matching rows share the latest
        ' date, both are flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_specialpp WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", " RPT = '1'", " (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & condition & "")
    End Sub

    ''' <summary>
    ''' Runs one query grouped by HOSPCODE, TAMBON, VILLAGE and VILLANAME and passes the result to
    ''' DisplayData. An empty result clears ListView1 and disables printing.
    ''' </summary>
    Private Sub ShowData()

        Dim ds As DataSet
        Dim tmpCode1 As String = ""
        Dim tmpCode2 As String = ""
        Dim tmpCode3 As String = ""
        ' The third code is empty for indices 5 and 9, so ELDERY3 then counts only rows whose
        ' PPSPECIAL is an empty string.
        If cboType.SelectedIndex = 0 Then
            tmpCode1 = "1B1240"
            tmpCode2 = "1B1241"
            tmpCode3 = "1B1242"
        ElseIf cboType.SelectedIndex = 1 Then
            tmpCode1 = "1B1243"
            tmpCode2 = "1B1244"
            tmpCode3 = "1B1245"
        ElseIf cboType.SelectedIndex = 2 Then
            tmpCode1 = "1B1250"
            tmpCode2 = "1B1251"
            tmpCode3 = "1B1252"
        ElseIf cboType.SelectedIndex = 3 Then
            tmpCode1 = "1B1253"
            tmpCode2 = "1B1254"
            tmpCode3 = "1B1255"
        ElseIf cboType.SelectedIndex = 4 Then
            tmpCode1 = "1B1256"
            tmpCode2 = "1B1257"
            tmpCode3 = "1B1258"
        ElseIf cboType.SelectedIndex = 5 Then
            tmpCode1 = "1B1260"
            tmpCode2 = "1B1261"
            tmpCode3 = ""
        ElseIf cboType.SelectedIndex = 6 Then
            tmpCode1 = "1B1220"
            tmpCode2 = "1B1221"
            tmpCode3 = "1B1222"
        ElseIf cboType.SelectedIndex = 7 Then
            tmpCode1 = "1B1270"
            tmpCode2 = "1B1271"
            tmpCode3 = "1B1272"
        ElseIf cboType.SelectedIndex = 8 Then
            tmpCode1 = "1B1200"
            tmpCode2 = "1B1201"
            tmpCode3 = "1B1202"
        ElseIf cboType.SelectedIndex = 9 Then
            tmpCode1 = "1B1284"
            tmpCode2 = "1B1285"
            tmpCode3 = ""
        End If


        ' Age is the end date's year minus the birth year, minus 1 more if the end date's
        ' month-day falls before the birth month-day. With end 20240930 and tmpAge1 60, birth
        ' 19640615 gives 2024−1964−0 = 60 and is counted, while birth 19641015 gives 59 and is
        ' not. TAGET1 counts distinct qualifying PIDs regardless of visits, because the LEFT JOIN
        ' keeps people without m_specialpp rows. ELDERY adds the window and RPT '1' conditions,
        ' and ELDERY1–3 additionally require the first, second or third code.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND RPT = '1'  THEN A.PID END))  AS ELDERY,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND PPSPECIAL = '" & tmpCode1 & "' AND B.RPT = '1' THEN A.PID END))  AS ELDERY1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND PPSPECIAL = '" & tmpCode2 & "' AND B.RPT = '1' THEN A.PID END))  AS ELDERY2,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND PPSPECIAL = '" & tmpCode3 & "' AND B.RPT = '1' THEN A.PID END))  AS ELDERY3", "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' Only people with STATUS_AF other than '8', a non-empty village, DISCHARGE '9' and
        ' TYPEAREA 1, 3 or 5 reach these counts.
        If ds.Tables(0).Rows.Count > 0 Then

            Call DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Writes one ListView1 line and one report row per village, then a total line and four chart
    ''' points. All percentages are computed here from the raw counts.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim colWidth() As String
        Dim i As Integer = 0

        ' Running totals across villages, used for the total line and the chart.
        Dim iTagetSum As Integer = 0
        Dim iEldery As Integer = 0
        Dim iEldery1 As Integer = 0
        Dim iEldery2 As Integer = 0
        Dim iEldery3 As Integer = 0
        Dim iany1 As Integer = 0
        Dim iany2 As Integer = 0
        Dim iany3 As Integer = 0
        Dim iieee As Integer = 0
        Dim varVill As String = ""

        ' New DataTable
        Dim dTable1 = New DataTable()
        ' Fifteen string columns, FIELD1 to FIELD15; only FIELD1–FIELD9 are filled here. This
        ' table becomes dsRpt2.Tables(0), which is handed to the report as DataSet20F.
        dTable1.Clear()

        ' Add Columns
        Dim dColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dColumn14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim dColumn15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dTable1.Columns.Add(dColumn1)
        dTable1.Columns.Add(dColumn2)
        dTable1.Columns.Add(dColumn3)
        dTable1.Columns.Add(dColumn4)
        dTable1.Columns.Add(dColumn5)
        dTable1.Columns.Add(dColumn6)
        dTable1.Columns.Add(dColumn7)
        dTable1.Columns.Add(dColumn8)
        dTable1.Columns.Add(dColumn9)
        dTable1.Columns.Add(dColumn10)
        dTable1.Columns.Add(dColumn11)
        dTable1.Columns.Add(dColumn12)
        dTable1.Columns.Add(dColumn13)
        dTable1.Columns.Add(dColumn14)
        dTable1.Columns.Add(dColumn15)

        ' An exception inside the loop shows a message and stops filling. Lines already added stay
        ' in ListView1, but the table is not attached to dsRpt2.
        Try
            ' clear all items in the list
            ListView1.Items.Clear()
            'clear Chart

            Chart2.Series("Series1").Points.Clear()


            For a As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(a)

                ' Clearing inside the loop removes the previous run's table from dsRpt2 before
                ' dTable1 is attached after the loop, so Tables(0) is this run's table. Later
                ' iterations clear an already empty collection.
                dsRpt2.Tables.Clear()
                Dim dRow1 = dTable1.NewRow()


                ' TAMBON and VILLAGE go into the two hidden columns.
                Dim LvItem As ListViewItem = ListView1.Items.Add(dr.Item("TAMBON"))
                LvItem.SubItems.Add(dr.Item("VILLAGE"))

                ' TAMBON "000000" gets a fixed label. When VILLAGE is "00", VILLANAME is appended
                ' to the looked-up tambon name. Otherwise the village number is shown without
                ' leading zeros, so "03" becomes 3.
                If dr.Item("TAMBON") <> "000000" Then
                    If dr.Item("VILLAGE") = "00" Then
                        varVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr.Item("TAMBON")) & " " & dr.Item("VILLANAME")
                        LvItem.SubItems.Add(varVill)
                    Else
                        varVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr.Item("TAMBON")) & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                        LvItem.SubItems.Add(varVill)
                    End If
                Else
                    varVill = "นอกเขตฯ"
                    LvItem.SubItems.Add(varVill)
                End If

                LvItem.SubItems.Add(CInt(dr.Item("TAGET1")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(dr.Item("ELDERY")).ToString("#,##0"))
                ' Coverage is ELDERY×100/TAGET1, and each outcome percentage is its
                ' count×100/ELDERY with the count in brackets; for example, ELDERY 40 and ELDERY1
                ' 30 give "75.00 (30)". The division is floating-point, so a zero divisor yields
                ' non-numeric Double text rather than an exception.
                LvItem.SubItems.Add(CDbl((dr.Item("ELDERY") * 100) / dr.Item("TAGET1")).ToString("#0.00"))
                LvItem.SubItems.Add(CDbl((dr.Item("ELDERY1") * 100) / dr.Item("ELDERY")).ToString("#0.00") & " (" & CInt(dr.Item("ELDERY1")).ToString("#,##0") & ")")
                LvItem.SubItems.Add(CDbl((dr.Item("ELDERY2") * 100) / dr.Item("ELDERY")).ToString("#0.00") & " (" & CInt(dr.Item("ELDERY2")).ToString("#,##0") & ")")
                LvItem.SubItems.Add(CDbl((dr.Item("ELDERY3") * 100) / dr.Item("ELDERY")).ToString("#0.00") & " (" & CInt(dr.Item("ELDERY3")).ToString("#,##0") & ")")

                ' Even-indexed lines get a tinted background for striping.
                If LvItem.Index Mod 2 = 0 Then LvItem.BackColor = Color.MintCream

                ' The totals sum the raw counts, not the formatted text, so the total line's
                ' percentages are recomputed rather than averaged.
                iTagetSum = iTagetSum + CInt(dr.Item("TAGET1"))
                iEldery = iEldery + CInt(dr.Item("ELDERY"))
                iEldery1 = iEldery1 + CInt(dr.Item("ELDERY1"))
                iEldery2 = iEldery2 + CInt(dr.Item("ELDERY2"))
                iEldery3 = iEldery3 + CInt(dr.Item("ELDERY3"))


                ' The header fields repeat on every row. The unit name from ModVariable.vHname has
                ' one fixed substring replaced with a longer form.
                dRow1("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dRow1("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dRow1("FIELD4") = "แสดงข้อมูลการคัดกรองผู้สูงอายุ : " & cboType.Text
                dRow1("FIELD3") = varVill
                dRow1("FIELD5") = dr.Item("TAGET1")
                dRow1("FIELD6") = dr.Item("ELDERY")
                dRow1("FIELD7") = dr.Item("ELDERY1")
                dRow1("FIELD8") = dr.Item("ELDERY2")
                dRow1("FIELD9") = dr.Item("ELDERY3")
                dTable1.Rows.Add(dRow1)

            Next
            ' The table is attached only after the loop, so the print handler sees all villages
            ' together.
            dsRpt2.Tables.Add(dTable1)

            ' The total line applies the same formulas as the per-village lines to the summed
            ' counts.
            Dim LvItem1 = ListView1.Items.Add("")
            LvItem1.SubItems.Add(" ")
            LvItem1.SubItems.Add("รวม")
            LvItem1.SubItems.Add(iTagetSum.ToString("#,##0"))
            LvItem1.SubItems.Add(iEldery.ToString("#,##0"))
            LvItem1.SubItems.Add(((iEldery * 100) / iTagetSum).ToString("#0.00"))
            LvItem1.SubItems.Add(((iEldery1 * 100) / iEldery).ToString("#0.00") & " (" & iEldery1.ToString("#,##0") & ")")
            LvItem1.SubItems.Add(((iEldery2 * 100) / iEldery).ToString("#0.00") & " (" & iEldery2.ToString("#,##0") & ")")
            LvItem1.SubItems.Add(((iEldery3 * 100) / iEldery).ToString("#0.00") & " (" & iEldery3.ToString("#,##0") & ")")

            ' Chart
            Chart2.Series("Series1").Points.AddXY("ไม่มีปัญหา", iEldery1)
            Chart2.Series("Series1").Points.AddXY("มีปัญหา", iEldery2)
            Chart2.Series("Series1").Points.AddXY("ส่งต่อ", iEldery3)
            ' The fourth point is the total target minus the total screened; for example, 120 − 90
            ' gives 30.
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", iTagetSum - iEldery)

        Catch ex As Exception
            ' "Error002" is the same caption that DisplayData2 uses.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Reruns the person list with the current filters.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Builds the person list from a village filter and an option-button filter, then runs one
    ''' query grouped by PID so each person appears once.
    ''' </summary>
    Private Sub ShowData2()

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        Dim stytTime As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim tmpHcode As String = ""

        Dim tmpVill As String = ""
        tmpVill = ""

        Dim tmpVillage As String = ""
        tmpVillage = ""
        Dim tmpPPsp As String = ""

        Dim tmpAff As String = ""
        tmpAff = ""

        ' With chkVill ticked, a picker key longer than four characters is compared with TAMBON
        ' joined to VILLANAME; a shorter key is compared with TAMBON joined to VILLAGE. This
        ' matches the two key forms built on load. Single quotes are doubled so the key stays one
        ' SQL literal.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
                tmpVillage = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
            Else
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
                tmpVillage = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("'", "''") & "'"
            End If
        Else
            tmpVill = ""
            tmpVillage = ""
        End If

        ' This is the same index-to-codes table as in ShowData. An empty tmpCode3 for indices 5
        ' and 9 makes optShow4 match only empty PPSPECIAL values.
        Dim tmpCode1 As String = ""
        Dim tmpCode2 As String = ""
        Dim tmpCode3 As String = ""
        If cboType.SelectedIndex = 0 Then
            tmpCode1 = "1B1240"
            tmpCode2 = "1B1241"
            tmpCode3 = "1B1242"
        ElseIf cboType.SelectedIndex = 1 Then
            tmpCode1 = "1B1243"
            tmpCode2 = "1B1244"
            tmpCode3 = "1B1245"
        ElseIf cboType.SelectedIndex = 2 Then
            tmpCode1 = "1B1250"
            tmpCode2 = "1B1251"
            tmpCode3 = "1B1252"
        ElseIf cboType.SelectedIndex = 3 Then
            tmpCode1 = "1B1253"
            tmpCode2 = "1B1254"
            tmpCode3 = "1B1255"
        ElseIf cboType.SelectedIndex = 4 Then
            tmpCode1 = "1B1256"
            tmpCode2 = "1B1257"
            tmpCode3 = "1B1258"
        ElseIf cboType.SelectedIndex = 5 Then
            tmpCode1 = "1B1260"
            tmpCode2 = "1B1261"
            tmpCode3 = ""
        ElseIf cboType.SelectedIndex = 6 Then
            tmpCode1 = "1B1220"
            tmpCode2 = "1B1221"
            tmpCode3 = "1B1222"
        ElseIf cboType.SelectedIndex = 7 Then
            tmpCode1 = "1B1270"
            tmpCode2 = "1B1271"
            tmpCode3 = "1B1272"
        ElseIf cboType.SelectedIndex = 8 Then
            tmpCode1 = "1B1200"
            tmpCode2 = "1B1201"
            tmpCode3 = "1B1202"
        ElseIf cboType.SelectedIndex = 9 Then
            tmpCode1 = "1B1284"
            tmpCode2 = "1B1285"
            tmpCode3 = ""
        End If


        ' None of the options test the date window. They rely on RPT flags, so results reflect the
        ' window and type of the last Process run, not pickers changed since then.
        If optShow1.Checked = True Then

            tmpPPsp = ""

            ' optShow1 keeps everyone at or above tmpAge1 (age computed as in ShowData) whose
            ' joined row is flagged or unflagged. Because the LEFT JOIN gives a NULL RPT to people
            ' with no m_specialpp row, they are included too.
            tmpAff = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND (B.RPT = '1' OR IFNULL(B.RPT,'') = '') "

        ElseIf optShow2.Checked = True Then

            ' optShow2, optShow3 and optShow4 keep people with a flagged row carrying the first,
            ' second or third code respectively.
            tmpPPsp = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND PPSPECIAL = '" & tmpCode1 & "' AND B.RPT = '1' "

            tmpAff = ""

        ElseIf optShow3.Checked = True Then

            tmpPPsp = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND PPSPECIAL = '" & tmpCode2 & "' AND B.RPT = '1' "

            tmpAff = ""

        ElseIf optShow4.Checked = True Then

            tmpPPsp = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND PPSPECIAL = '" & tmpCode3 & "' AND B.RPT = '1' "

            tmpAff = ""

        ElseIf optShow5.Checked = True Then

            ' optShow5 keeps people whose joined row is unflagged or missing and who have no
            ' flagged row anywhere in m_specialpp, which are the people not counted as screened.
            tmpPPsp = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND IFNULL(B.RPT,'') = '' AND A.PID NOT IN(SELECT PID FROM m_specialpp WHERE RPT = '1') "

            tmpAff = ""

        End If

        ' Grouping by A.PID gives one row per person even when several m_specialpp rows join.
        ' DisplayData2 looks up each person's flagged row separately rather than using the grouped
        ' PPSPECIAL and DATE_SERV.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,PPSPECIAL,DATE_SERV,C.HOUSE,C.VILLAGE,B.D_UPDATE,RPT", "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE A.STATUS_AF <> '8'  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & tmpPPsp & tmpAff & tmpVill & "  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' The label shows the number of persons. Zero rows clears the list and disables the second
        ' print button.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ListView2 and a report table row by row: it decodes CID and names, derives age in
    ''' years, formats the address, and looks up each person's flagged visit to set the outcome,
    ''' service date and row colour.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim colWidth() As String
        Dim i As Integer = 0

        Dim tmpNum As String = ""
        Dim tmpDate As String = ""
        Dim xyz As String = ""
        Dim tmpPname As String = ""
        Dim tmpHN As String = ""
        Dim tmpCID As String = ""
        Dim tmpHouse As String = ""
        Dim tmpPID As String = ""
        Dim tmpDate1 As String = ""
        Dim tmpMonth As String = ""
        Dim tmpMonthAll As String = ""
        Dim tmpResult As String = ""
        Dim tmpResult1 As String = ""
        Dim tmpMark As String = ""
        Dim tmpDateServ As String = ""
        Dim tmpDateCheck As String = ""
        Dim tmpVill As String = ""
        Dim tmpMarx As DataSet

        ' New DataTable
        Dim dTable1 = New DataTable()
        dTable1.Clear()

        ' Add Columns
        Dim dColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dColumn14 = New DataColumn("FIELD14", Type.GetType("System.String"))

        dTable1.Columns.Add(dColumn1)
        dTable1.Columns.Add(dColumn2)
        dTable1.Columns.Add(dColumn3)
        dTable1.Columns.Add(dColumn4)
        dTable1.Columns.Add(dColumn5)
        dTable1.Columns.Add(dColumn6)
        dTable1.Columns.Add(dColumn7)
        dTable1.Columns.Add(dColumn8)
        dTable1.Columns.Add(dColumn9)
        dTable1.Columns.Add(dColumn10)
        dTable1.Columns.Add(dColumn11)
        dTable1.Columns.Add(dColumn12)
        dTable1.Columns.Add(dColumn13)
        dTable1.Columns.Add(dColumn14)

        tmpPname = ""
        tmpMark = ""
        tmpDateServ = ""
        tmpMonthAll = ""
        tmpMonth = ""
        tmpDateCheck = ""
        tmpResult = ""
        tmpResult1 = ""

        ' These lookup codes must match the ones ShowData2 used, so the outcome labels agree with
        ' the filter.
        Dim tmpLuCode1 As String = ""
        Dim tmpLuCode2 As String = ""
        Dim tmpLuCode3 As String = ""
        If cboType.SelectedIndex = 0 Then
            tmpLuCode1 = "1B1240"
            tmpLuCode2 = "1B1241"
            tmpLuCode3 = "1B1242"
        ElseIf cboType.SelectedIndex = 1 Then
            tmpLuCode1 = "1B1243"
            tmpLuCode2 = "1B1244"
            tmpLuCode3 = "1B1245"
        ElseIf cboType.SelectedIndex = 2 Then
            tmpLuCode1 = "1B1250"
            tmpLuCode2 = "1B1251"
            tmpLuCode3 = "1B1252"
        ElseIf cboType.SelectedIndex = 3 Then
            tmpLuCode1 = "1B1253"
            tmpLuCode2 = "1B1254"
            tmpLuCode3 = "1B1255"
        ElseIf cboType.SelectedIndex = 4 Then
            tmpLuCode1 = "1B1256"
            tmpLuCode2 = "1B1257"
            tmpLuCode3 = "1B1258"
        ElseIf cboType.SelectedIndex = 5 Then
            tmpLuCode1 = "1B1260"
            tmpLuCode2 = "1B1261"
            tmpLuCode3 = ""
        ElseIf cboType.SelectedIndex = 6 Then
            tmpLuCode1 = "1B1220"
            tmpLuCode2 = "1B1221"
            tmpLuCode3 = "1B1222"
        ElseIf cboType.SelectedIndex = 7 Then
            tmpLuCode1 = "1B1270"
            tmpLuCode2 = "1B1271"
            tmpLuCode3 = "1B1272"
        ElseIf cboType.SelectedIndex = 8 Then
            tmpLuCode1 = "1B1200"
            tmpLuCode2 = "1B1201"
            tmpLuCode3 = "1B1202"
        ElseIf cboType.SelectedIndex = 9 Then
            tmpLuCode1 = "1B1284"
            tmpLuCode2 = "1B1285"
            tmpLuCode3 = ""
        End If

        ' A failure anywhere in the loop shows a message with the last PID read appended, which
        ' identifies the person being processed.
        Try
            ' clear all items in the list
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while many items are added, and EndUpdate after the
            ' loop resumes it.
            ListView2.BeginUpdate()

            For a As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(a)

                ' As in DisplayData, this clears dsRpt before the new table is attached after the
                ' loop.
                dsRpt.Tables.Clear()
                Dim dRow1 = dTable1.NewRow()

                ' ROWID goes into the hidden first column. People without an m_specialpp row have
                ' NULL there and get empty text.
                Dim LvItem As ListViewItem
                If dr.Item("ROWID") IsNot DBNull.Value Then
                    LvItem = ListView2.Items.Add(dr.Item("ROWID"))
                Else
                    LvItem = ListView2.Items.Add("")
                End If

                If dr.Item("PID") IsNot DBNull.Value Then
                    LvItem.SubItems.Add(dr.Item("PID"))
                    tmpPID = dr.Item("PID")
                Else
                    LvItem.SubItems.Add("-")
                End If

                If dr.Item("HN") IsNot DBNull.Value Then
                    LvItem.SubItems.Add(dr.Item("HN"))
                Else
                    LvItem.SubItems.Add("-")
                End If

                ' CID is stored encoded. If Decode fails, the column gets an error text and tmpCID
                ' is left empty for the report. Decode runs twice, once for display and once for
                ' the report field.
                If dr.Item("CID") IsNot DBNull.Value Then
                    Try
                        LvItem.SubItems.Add(ModEnCrypt.Decode(dr.Item("CID")))
                        tmpCID = ModEnCrypt.Decode(dr.Item("CID"))
                    Catch ex As Exception
                        LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    LvItem.SubItems.Add("-")
                End If

                ' The prefix is looked up by code and prepended to the decoded first and last
                ' names. If either name fails to decode, the whole cell is replaced by an error
                ' text.
                If dr.Item("PRENAME") IsNot DBNull.Value Then
                    tmpPname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                End If
                Try
                    LvItem.SubItems.Add(tmpPname & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME")))
                    xyz = tmpPname & ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME"))
                Catch ex As Exception
                    LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    xyz = ""
                End Try


                If dr.Item("BIRTH") Is DBNull.Value Then
                    LvItem.SubItems.Add("")
                    LvItem.SubItems.Add("")
                Else

                    ' BIRTH is read as yyyyMMdd text, and + with an integer makes VB add 543 to
                    ' the year numerically; for example, 19640615 becomes 25070615, which is then
                    ' parsed with the current culture. The local tmpDate1 here shadows the form
                    ' field of the same name.
                    tmpDate1 = (dr.Item("BIRTH").ToString.Substring(0, 4) + 543) & dr.Item("BIRTH").ToString.Substring(4, 4)

                    Dim ddate1 As Date = DateTime.ParseExact(tmpDate1, "yyyyMMdd", CultureInfo.CurrentCulture)
                    ' CheckDate tests the dd/MM/yyyy text. If it fails, both the birth-date and
                    ' age cells are left empty.
                    If ModEnCrypt.CheckDate(ddate1.ToString("dd/MM/yyyy")) = True Then

                        Dim tmpDate2 As Date = DateTime.ParseExact(tmpDate1, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim mYear As Integer = 0
                        Dim mMonth As Integer = 0
                        Dim mDay As Integer = 0

                        Dim mResult As String = Nothing
                        ' A birth date that is not before now gives "-" as the age.
                        If DateTime.Compare(tmpDate2, DateTime.Now) < 0 Then
                            Dim d = (DateTime.Now - tmpDate2)
                            ' The elapsed TimeSpan is turned into a DateTime counted from 1
                            ' January of year 1, so its year, month and day minus one give an
                            ' approximate age; for example, a span of 40 days gives 0 years, 1
                            ' month, 9 days. Only the year part is shown and exported.
                            Dim dTemp = New DateTime(d.Ticks)
                            mYear = dTemp.Year - 1
                            mMonth = dTemp.Month - 1
                            mDay = dTemp.Day - 1
                            mResult = mYear.ToString & " ปี " & mMonth.ToString & " เดือน " & mDay.ToString & " วัน "
                            tmpResult = mYear.ToString
                        Else
                            mResult = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpResult = "-"
                        End If

                        LvItem.SubItems.Add(ddate1.ToString("d MMM yyyy"))
                        LvItem.SubItems.Add(tmpResult)
                        tmpResult1 = tmpResult
                    Else
                        LvItem.SubItems.Add("")
                        LvItem.SubItems.Add("")
                    End If


                End If

                ' When VILLAGE is "00", the screen shows HOUSE with VILLANAME; otherwise it shows
                ' HOUSE, the village word and the number without leading zeros. The report address
                ' inserts the village word in both cases. A missing house gives fixed text on
                ' screen and an empty report address.
                If dr.Item("HOUSE") IsNot DBNull.Value Then
                    If dr.Item("VILLAGE") = "00" Then
                        LvItem.SubItems.Add(dr.Item("HOUSE") & " " & dr.Item("VILLANAME"))
                        tmpVill = dr.Item("HOUSE") & " หมู่ " & dr.Item("VILLANAME")
                    Else
                        LvItem.SubItems.Add(dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0"))
                        tmpVill = dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                    End If
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                    tmpVill = ""

                End If

                ' Runs one query per person for rows flagged RPT '1' and uses only the first
                ' returned row. If UpdateMAX flagged two same-date rows for a person, either one
                ' could decide the outcome.
                tmpMarx = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,RPT,PPSPECIAL", "m_specialpp ", "WHERE RPT = '1' AND PID = '" & dr.Item("PID").ToString.Replace("'", "''") & "' ")
                If tmpMarx.Tables(0).Rows.Count > 0 Then
                    If tmpMarx.Tables(0).Rows(0).Item("PPSPECIAL") IsNot DBNull.Value Then
                        ' The flagged code is mapped to the first, second or third outcome label;
                        ' any other code leaves the cell blank.
                        If tmpMarx.Tables(0).Rows(0).Item("PPSPECIAL") = tmpLuCode1 Then
                            LvItem.SubItems.Add("ไม่มีปัญหา")
                            tmpMark = "ไม่มีปัญหา"

                        ElseIf tmpMarx.Tables(0).Rows(0).Item("PPSPECIAL") = tmpLuCode2 Then
                            LvItem.SubItems.Add("มีปัญหา")
                            tmpMark = "มีปัญหา"

                        ElseIf tmpMarx.Tables(0).Rows(0).Item("PPSPECIAL") = tmpLuCode3 Then
                            LvItem.SubItems.Add("ส่งต่อ")
                            tmpMark = "ส่งต่อ"

                        Else
                            LvItem.SubItems.Add("")
                            tmpMark = ""
                        End If
                    Else
                        LvItem.SubItems.Add("")

                    End If

                    ' DATE_SERV gets the same +543 year conversion as BIRTH and is shown as d MMM
                    ' yyyy. The same parse is repeated for the report field.
                    LvItem.SubItems.Add(DateTime.ParseExact((tmpMarx.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4) + 543) & tmpMarx.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    tmpDateServ = DateTime.ParseExact((tmpMarx.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4) + 543) & tmpMarx.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    ' With no flagged row, both the outcome and date cells stay blank and tmpMark
                    ' is cleared.
                    LvItem.SubItems.Add("")
                    tmpDateServ = ""
                    LvItem.SubItems.Add("")
                    tmpMark = ""

                End If

                ' The stripe is applied first and then overwritten by the outcome colour, so only
                ' rows without a recognised outcome keep the stripe.
                If LvItem.Index Mod 2 = 0 Then LvItem.BackColor = Color.MintCream
                If tmpMark = "ไม่มีปัญหา" Then
                    LvItem.BackColor = Color.YellowGreen

                ElseIf tmpMark = "มีปัญหา" Then
                    LvItem.BackColor = Color.Yellow

                ElseIf tmpMark = "ส่งต่อ" Then
                    LvItem.BackColor = Color.LightPink

                End If
                ' FIELD1 carries the unit name and the date range on two lines. FIELD10 and
                ' FIELD12–FIELD14 are left empty.
                dRow1("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dRow1("FIELD2") = dr.Item("HN")
                dRow1("FIELD4") = xyz
                dRow1("FIELD5") = tmpCID
                dRow1("FIELD6") = dr.Item("PID")
                dRow1("FIELD7") = tmpResult1
                dRow1("FIELD8") = tmpVill
                dRow1("FIELD9") = tmpMark
                dRow1("FIELD11") = tmpDateServ

                dRow1("FIELD3") = "รายชื่อการคัดกรองผู้สูงอายุ : " & cboType.Text
                dTable1.Rows.Add(dRow1)


            Next

            ListView2.EndUpdate()
            ' The table is attached only after all persons are added, and cmdPrintReport2 reads it
            ' as Tables(0).
            dsRpt.Tables.Add(dTable1)


        Catch ex As Exception
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Each option button reruns ShowData2, so switching filters queries immediately without
    ''' reprocessing the flags.
    ''' </summary>
    Private Sub optShow1_Click(sender As Object, e As EventArgs) Handles optShow1.Click
        Call ShowData2()
    End Sub

    Private Sub optShow2_Click(sender As Object, e As EventArgs) Handles optShow2.Click
        Call ShowData2()
    End Sub

    Private Sub optShow3_Click(sender As Object, e As EventArgs) Handles optShow3.Click
        Call ShowData2()
    End Sub

    Private Sub optShow4_Click(sender As Object, e As EventArgs) Handles optShow4.Click
        Call ShowData2()
    End Sub

    Private Sub optShow5_Click(sender As Object, e As EventArgs) Handles optShow5.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Shows the village summary from dsRpt2.Tables(0). The ReportViewer matches the data source
    ''' name DataSet20F against the dataset name declared in the report definition.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim xForm As frmReportView = New frmReportView
        Dim xval As New ReportParameter("RateId")

        ' The report definition is loaded from the Reports folder beside the executable.
        xForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptElderyBGS.rdlc"

        ' Clearing first leaves only this data source, since the shared CurrentReportDataSource is
        ' added again on every click.
        xForm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        xForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the handler returns after wiring the data source and
        ' does not open the viewer.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        xForm.ShowDialog()


    End Sub

    ''' <summary>
    ''' Follows the same steps as cmdPrintReport1, but with rptElderyBGSName.rdlc and dsRpt, under
    ''' the same data source name.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click

        Dim xForm As frmReportView = New frmReportView
        Dim xval As New ReportParameter("RateId")

        xForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptElderyBGSName.rdlc"

        xForm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        xForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        xForm.ShowDialog()

    End Sub
End Class
