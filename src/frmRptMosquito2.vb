' Builds a report of mosquito-larvae survey results: a summary by house type with indices and a
' pie chart, and a per-house list, each of which can be printed as an RDLC report. The Process
' button runs UpdateMAX to flag one survey row per house in n_mosquito, stores the picker range
' and a timestamp in l_reports, then calls ShowUpdate. ShowUpdate reloads the pickers and calls
' Showdata, which leads to DisplayData. The Show button runs Showdata2 and then DisplayData2.
' DisplayData and DisplayData2 fill dsRpt2 and dsRpt, which the print buttons read as Tables(0).
' Dates are stored with Gregorian years and shifted by the 543-year Buddhist-era offset on the way
' in and out.
Imports System
Imports FenvaTro.ModVariable
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Data
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports Microsoft.Reporting.WinForms
Public Class frmRptMosquito2
    ''' <summary>
    ''' Holds the per-house report table built by DisplayData2; cmdPrintReport2 reads its first
    ''' table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the summary report table built by DisplayData; cmdPrintReport1 reads its first table.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so this field is an Object and the print handlers set Name and
    ''' value on it through late binding; both reports reuse this one instance.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
    Private Sub frmRptMosquito2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print and GIS buttons stay disabled until Showdata or Showdata2 has loaded rows, so
        ' the report tables they read exist.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False
        With ListView1
            ' The zero-width first column hides the HTYPE code; the visible type name is the first
            ' sub-item.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย(หลัง)", 100, HorizontalAlignment.Right)
            .Columns.Add("สำรวจ(หลัง)", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Center)
            .Columns.Add("พบลูกน้ำฯ(หลัง)", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนภาชนะที่สำรวจ", 150, HorizontalAlignment.Right)
            .Columns.Add("จำนวนภาชนะที่พบ", 150, HorizontalAlignment.Right)
            .Columns.Add("CI", 100, HorizontalAlignment.Center)
            .Columns.Add("HI", 100, HorizontalAlignment.Center)
            .Columns.Add("BI", 100, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            .Columns.Add("บ้านเลขที่", 100, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวนภาชนะที่สำรวจ", 150, HorizontalAlignment.Right)
            .Columns.Add("จำนวนภาชนะที่พบ", 150, HorizontalAlignment.Right)
            .Columns.Add("วันที่สำรวจ", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        Timer1.Enabled = True

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub
    ''' <summary>
    ''' Set by ShowUpdate to the last processing time, formatted the same way as the one added to
    ''' the title.
    ''' </summary>
    Dim tmpUpdate As String = ""
    Private Sub ShowUpdate()
        Me.Text = "รายงานแสดงผลการสำรวจลูกน้ำยุงลาย"

        ' Reads the l_reports row with ROWID 19, where cmdProcess_Click saves the range; IFNULL
        ' turns missing values into empty strings so the check below detects a range never
        ' processed.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '19' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then

                Dim tmpU As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is yyyyMMddHHmmss with a Gregorian year. The year plus 543 is joined to
                ' the next ten characters and parsed with the current culture. For example,
                ' 20240115093000 becomes 25670115093000, which shows as 15 Jan 2567 09:30:00 when
                ' that culture counts years in the Buddhist era.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tmpU.ToString.Substring(0, 4)) + 543).ToString & (tmpU.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") _
                        & ")"
                tmpUpdate = Date.ParseExact((CDbl(tmpU.ToString.Substring(0, 4)) + 543).ToString & (tmpU.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                '------------------------------------------
                Label4.Text = Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543).ToString + ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' As with Label4, characters 4–7 of DATE_START and DATE_END are MMdd. For example,
                ' 20240301 becomes 25670301 before parsing.
                Label5.Text = Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543).ToString + ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' The pickers are restored from the saved range by formatting to dd/MM/yyyy and
                ' converting back with CDate under the current culture, so a later Process or Show
                ' uses the stored dates.
                DateTimePicker1.Value = CDate(Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543).ToString + ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
                DateTimePicker2.Value = CDate(Date.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543).ToString + ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
                ' The summary loads only when a processing time exists; otherwise only the title
                ' changes.
                Call Showdata()
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If

    End Sub
    ''' <summary>
    ''' The order matters: UpdateMAX must set the STATUS flags before ShowUpdate runs Showdata,
    ''' because every summary count is based on STATUS = '1'.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        UpdateMAX()
        ' The first four characters of MySQL_Sysdate are treated as a Buddhist year, and 543 is
        ' subtracted. The next ten characters (MMddHHmmss) are appended, which gives the Gregorian
        ' timestamp form that ShowUpdate parses back.
        Dim vUpdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Saves the timestamp, user and Gregorian yyyyMMdd picker range into row 19. Single quotes
        ' in vUSERID are doubled so the value stays inside its quoted literal.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & vUpdate & "',USER_REC = '" & Replace(vUSERID, "'", "''") & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '19'")
        Call ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub UpdateMAX()
        ' First clears the flag on every survey row, so flags from an earlier range do not remain.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("n_mosquito", " STATUS = '0'")
        ' Then, for each HID, sets STATUS = '1' on the row whose DATE_SERV equals that house's
        ' latest DATE_SERV, but only when that date is inside the picker range. The maximum is
        ' taken over all of the house's rows. A house whose latest survey falls after the end date
        ' therefore gets no flagged row, and two rows sharing the latest date are both flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_mosquito A INNER JOIN (SELECT HID, MAX(DATE_SERV) AS DATE_SERV FROM n_mosquito  GROUP BY HID) B ON(A.HID = B.HID AND A.DATE_SERV = B.DATE_SERV)",
                                    "A.STATUS = '1'",
                                    " (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")")

    End Sub
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor
        ' Groups homes by type, with no n_house_type row counting as '0'. C_COUNT is the number of
        ' distinct homes, excluding STATUS_AF '8'. S_COUNT is the flagged surveys. F_COUNT is the
        ' flagged surveys with containers found. U_COUNT is the containers inspected and UF_COUNT
        ' the containers found, both from flagged rows only.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(C.HTYPE,'0') AS HTYPE,COUNT(DISTINCT(A.HID)) AS C_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN 1 ELSE 0 END) AS S_COUNT,SUM(CASE WHEN B.STATUS = '1' AND B.UNIT_FOUND > 0 THEN 1 ELSE 0 END) AS F_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN UNIT ELSE 0 END) AS U_COUNT,SUM(CASE WHEN B.STATUS = '1' THEN UNIT_FOUND ELSE 0 END) AS UF_COUNT",
                                                     "m_home A LEFT JOIN n_mosquito B ON(A.HID = B.HID) LEFT JOIN n_house_type C ON(A.HID = C.HID) ",
                                                     " WHERE A.STATUS_AF <> '8' GROUP BY IFNULL(C.HTYPE,'0') ")

        ' With no groups, the list is emptied and the print and GIS buttons are disabled, so
        ' dsRpt2 is not read.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
            cmdGIS.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdGIS.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per house type plus a totals row, fills the pie chart, and
    ''' rebuilds dsRpt2 with one report row per type.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryTextlen As String() = Nothing
        Dim objectData As DataRow
        Dim TCOL As Integer = 0
        Dim TCOL01 As Integer = 0
        Dim TCOL02 As Integer = 0
        Dim TCOL03 As Integer = 0
        Dim TCOL04 As Integer = 0
        Dim TCOL05 As Integer = 0

        Dim tmpDis As String = ""
        Dim dtFix As DataTable = New DataTable
        Dim column1 As DataColumn
        Dim dr1 As DataRow
        Dim column2 As DataColumn
        Dim column3 As DataColumn
        Dim column4 As DataColumn
        Dim column5 As DataColumn
        Dim column6 As DataColumn
        Dim column7 As DataColumn
        Dim column8 As DataColumn
        Dim column9 As DataColumn
        Dim column10 As DataColumn
        dtFix.Clear()

        column1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        column2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        column3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        column4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        column5 = New DataColumn("FEILD5", System.Type.GetType("System.String"))
        column6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        column7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        column8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        column9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        column10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        dtFix.Columns.Add(column1)
        dtFix.Columns.Add(column2)
        dtFix.Columns.Add(column3)
        dtFix.Columns.Add(column4)
        dtFix.Columns.Add(column5)
        dtFix.Columns.Add(column6)
        dtFix.Columns.Add(column7)
        dtFix.Columns.Add(column8)
        dtFix.Columns.Add(column9)
        dtFix.Columns.Add(column10)

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For intRowIndex As Integer = 0 To ds.Tables(0).Rows.Count - 1
                objectData = ds.Tables(0).Rows(intRowIndex)
                ' Clearing dsRpt2 before the table is added after the loop keeps the new table at
                ' index 0, which is where cmdPrintReport1 reads it.
                dsRpt2.Tables.Clear()  '+++ FIX NOT ADD ROWS
                dr1 = dtFix.NewRow()
                ' The hidden first column gets the raw HTYPE code.
                Dim lvi1 As ListViewItem = ListView1.Items.Add(objectData("HTYPE"))
                ' Codes 0 to 5 map to a Thai type label. Any other code adds no type sub-item, so
                ' the later values shift one column left.
                If objectData("HTYPE") = "1" Then
                    lvi1.SubItems.Add("วัด")
                    tmpDis = "วัด"
                ElseIf objectData("HTYPE") = "2" Then
                    lvi1.SubItems.Add("โรงเรียน")
                    tmpDis = "โรงเรียน"
                ElseIf objectData("HTYPE") = "3" Then
                    lvi1.SubItems.Add("อบต./ท้องถิ่น")
                    tmpDis = "อบต./ท้องถิ่น"
                ElseIf objectData("HTYPE") = "4" Then
                    lvi1.SubItems.Add("รพ.สต./รพ.")
                    tmpDis = "รพ.สต./รพ."
                ElseIf objectData("HTYPE") = "5" Then
                    lvi1.SubItems.Add("หน่วยงานอื่นๆ")
                    tmpDis = "หน่วยงานอื่นๆ"
                ElseIf objectData("HTYPE") = "0" Then
                    lvi1.SubItems.Add("บ้าน")
                    tmpDis = "บ้าน"
                End If

                lvi1.SubItems.Add(CInt(objectData("C_COUNT")).ToString("#,##0"))
                lvi1.SubItems.Add(CInt(objectData("S_COUNT")).ToString("#,##0"))
                ' Coverage is surveyed homes × 100 / target homes. For example, S_COUNT 150 and
                ' C_COUNT 200 give 75.00.
                lvi1.SubItems.Add(CDbl((objectData("S_COUNT") * 100) / objectData("C_COUNT")).ToString("#0.00"))
                lvi1.SubItems.Add(CInt(objectData("F_COUNT")).ToString("#,##0"))
                lvi1.SubItems.Add(CInt(objectData("U_COUNT")).ToString("#,##0"))
                lvi1.SubItems.Add(CInt(objectData("UF_COUNT")).ToString("#,##0"))


                ' CI is containers found × 100 / containers inspected, shown as 0.00 when nothing
                ' was inspected. For example, UF_COUNT 45 and U_COUNT 900 give 5.00.
                If objectData("U_COUNT") = "0" Then
                    lvi1.SubItems.Add("0.00")
                Else
                    lvi1.SubItems.Add(CDbl((objectData("UF_COUNT") * 100) / objectData("U_COUNT")).ToString("#0.00"))
                End If
                ' HI is positive houses × 100 / surveyed houses, and BI is containers found × 100
                ' / surveyed houses; both are 0.00 with no surveys. With F_COUNT 30, UF_COUNT 45
                ' and S_COUNT 150, HI is 20.00 and BI is 30.00.
                If objectData("S_COUNT") = "0" Then
                    lvi1.SubItems.Add("0.00")
                    lvi1.SubItems.Add("0.00")
                Else
                    lvi1.SubItems.Add(CDbl((objectData("F_COUNT") * 100) / objectData("S_COUNT")).ToString("#0.00"))
                    lvi1.SubItems.Add(CDbl((objectData("UF_COUNT") * 100) / objectData("S_COUNT")).ToString("#0.00"))
                End If

                ' Items at even indexes (0, 2, …) are shaded to give alternating row colors.
                If lvi1.Index Mod 2 = 0 Then
                    lvi1.BackColor = System.Drawing.Color.MintCream
                End If

                ' Running sums for the totals row and the chart. They are Integers, so each group
                ' value goes through CInt.
                TCOL = TCOL + CInt(objectData("C_COUNT"))
                TCOL01 = TCOL01 + CInt(objectData("S_COUNT"))
                TCOL02 = TCOL02 + CInt(objectData("F_COUNT"))
                TCOL03 = TCOL03 + CInt(objectData("U_COUNT"))
                TCOL04 = TCOL04 + CInt(objectData("UF_COUNT"))

                ''---------การพิมพ์ เอาไปใช้-------------
                dr1.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The header texts are written into every row so the report table carries them
                ' next to each type's counts.
                dr1.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr1.Item("FIELD3") = tmpDis
                dr1.Item("FIELD4") = "แสดงผลการสำรวจลูกน้ำยุงลาย จำแนกตามประเภทการอยู่อาศัย"
                ' Must match the column name "FEILD5" created above, or the assignment fails and
                ' the Catch shows the error.
                dr1.Item("FEILD5") = objectData("C_COUNT")
                dr1.Item("FIELD6") = objectData("S_COUNT")
                dr1.Item("FIELD7") = objectData("F_COUNT")
                dr1.Item("FIELD8") = objectData("U_COUNT")
                dr1.Item("FIELD9") = objectData("UF_COUNT")

                dtFix.Rows.Add(dr1)

            Next
            ' The table is attached once, after all rows are added.
            dsRpt2.Tables.Add(dtFix)

            ' The totals row has an empty key and applies the same formulas to the summed counts.
            Dim lvi As ListViewItem = ListView1.Items.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(TCOL.ToString("#,##0"))
            lvi.SubItems.Add(TCOL01.ToString("#,##0"))
            lvi.SubItems.Add(((TCOL01 * 100) / TCOL).ToString("#0.00"))
            lvi.SubItems.Add(TCOL02.ToString("#,##0"))
            lvi.SubItems.Add(TCOL03.ToString("#,##0"))
            lvi.SubItems.Add(TCOL04.ToString("#,##0"))
            lvi.SubItems.Add(((TCOL04 * 100) / TCOL03).ToString("#0.00"))
            lvi.SubItems.Add(((TCOL02 * 100) / TCOL01).ToString("#0.00"))
            lvi.SubItems.Add(((TCOL04 * 100) / TCOL01).ToString("#0.00"))

            ' The three slices split the target homes: surveyed without larvae (S − F), surveyed
            ' with larvae (F), and not surveyed (C − S). For example, 200, 150 and 30 give slices
            ' of 120, 30 and 50.
            Chart2.Series("Series1").Points.AddXY("ไม่พบ", (TCOL01 - TCOL02))
            Chart2.Series("Series1").Points.AddXY("พบ", TCOL02)
            Chart2.Series("Series1").Points.AddXY("ยังไม่สำรวจ", (TCOL - TCOL01))
        Catch ex As Exception
            ' Any failure while building the rows, such as a value that CInt cannot convert, stops
            ' the loop and is shown in a message box.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Call Showdata2()
    End Sub
    ''' <summary>
    ''' Loads the per-house list. RadioButton1 chooses between flagged surveys and homes with no
    ''' flagged survey, and the other controls narrow the rows.
    ''' </summary>
    Private Sub Showdata2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim tmpTime As String
        tmpTime = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim strSearchStr As String
        Dim strSearchStr2 As String = ""
        Dim strSearchStr3 As String = ""
        Dim strSearchStr4 As String = ""
        strSearchStr = ""
        strSearchStr2 = ""
        strSearchStr3 = ""
        strSearchStr4 = ""
        If chkVill.Checked = True Then
            ' The combo's SelectedIndex is used directly as the HTYPE code, so its items must be
            ' listed in code order 0 to 5.
            strSearchStr2 = " AND IFNULL(D.HTYPE,'0')  = '" & cboHTYPE.SelectedIndex & "'"
            strSearchStr3 = " WHERE IFNULL(D.HTYPE,'0')  = '" & cboHTYPE.SelectedIndex & "'"
        End If

        ' Filters on containers with larvae: all rows, only rows with UNIT_FOUND above 0, or only
        ' rows with zero (a missing value counts as 0).
        If optShow1.Checked = True Then
            strSearchStr4 = " "
        ElseIf optShow2.Checked = True Then
            strSearchStr4 = " AND IFNULL(UNIT_FOUND,0) > 0"
        ElseIf optShow3.Checked = True Then
            strSearchStr4 = " AND IFNULL(UNIT_FOUND,0) = 0"
        End If

        strSearchStr &= " AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")"

        Dim strTypeShow = " "
        ' When RadioButton1 is unchecked, the flagged survey rows are listed. The inner join to
        ' l_cat drops homes with no matching tambon row, and HOUSE+0 sorts house numbers
        ' numerically within each village.
        If RadioButton1.Checked = False Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,B.VILLAGE,DATE_SERV,UNIT,UNIT_FOUND,HOUSE,TAMBOL_NAME",
                                 "n_mosquito A JOIN m_home B ON(A.HID = B.HID) JOIN l_cat C ON(B.CHANGWAT = C.PROVINCE_ID AND B.AMPUR = C.AMPHUR_ID AND B.TAMBON = C.TAMBOL_ID) LEFT JOIN n_house_type D ON(A.HID = D.HID)",
                                 "WHERE A.STATUS = '1' " & strSearchStr2 & strSearchStr4 & strTypeShow & "   ORDER BY B.VILLAGE,B.HOUSE+0 ")
        Else
            ' When RadioButton1 is checked, homes whose survey rows are all unflagged, or that
            ' have none, are listed. The larvae filter is not applied here.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.VILLAGE,DATE_SERV,UNIT,UNIT_FOUND,HOUSE,TAMBOL_NAME",
                                 "m_home A LEFT JOIN n_mosquito B ON(A.HID = B.HID) JOIN l_cat C ON(A.CHANGWAT = C.PROVINCE_ID AND A.AMPUR = C.AMPHUR_ID AND A.TAMBON = C.TAMBOL_ID) LEFT JOIN n_house_type D ON(A.HID = D.HID)",
                                 "WHERE (B.STATUS = '0' OR B.STATUS IS NULL) " & strSearchStr2 & "   ORDER BY A.VILLAGE,A.HOUSE+0 ")
        End If

        ' The count label and the print button follow the number of returned rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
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
    ''' Fills ListView2 and rebuilds dsRpt with one report row per house, in query order.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim aryTextlen As String() = Nothing
        Dim objectData As DataRow = Nothing
        Dim tmpNo As String = ""
        Dim tmpAdd As String = ""
        Dim dtFix As DataTable = New DataTable
        Dim column1 As DataColumn
        Dim dr1 As DataRow
        Dim column2 As DataColumn
        Dim column3 As DataColumn
        Dim column4 As DataColumn
        Dim column5 As DataColumn
        Dim column6 As DataColumn
        Dim column7 As DataColumn
        Dim column8 As DataColumn
        Dim column9 As DataColumn
        Dim column10 As DataColumn
        dtFix.Clear()

        column1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        column2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        column3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        column4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        column5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        column6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        column7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        column8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        column9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        column10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        dtFix.Columns.Add(column1)
        dtFix.Columns.Add(column2)
        dtFix.Columns.Add(column3)
        dtFix.Columns.Add(column4)
        dtFix.Columns.Add(column5)
        dtFix.Columns.Add(column6)
        dtFix.Columns.Add(column7)
        dtFix.Columns.Add(column8)
        dtFix.Columns.Add(column9)
        dtFix.Columns.Add(column10)

        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends redrawing while items are added, and the EndUpdate after the
            ' loop resumes it.
            ListView2.BeginUpdate()
            For intRowIndex As Integer = 0 To ds.Tables(0).Rows.Count - 1
                objectData = ds.Tables(0).Rows(intRowIndex)
                ' As in DisplayData, this keeps the new table at index 0 of dsRpt for
                ' cmdPrintReport2.
                dsRpt.Tables.Clear()  '+++ FIX NOT ADD ROWS
                dr1 = dtFix.NewRow()
                ' A 1-based running number for the report's sequence column.
                tmpNo = (intRowIndex + 1).ToString

                Dim lvi1 As ListViewItem = ListView2.Items.Add(objectData("HOUSE"))

                ' The address is village (moo) number and tambon name. CInt drops any leading
                ' zeros, so "03" shows as 3.
                tmpAdd = " หมู่ " & CInt(objectData("VILLAGE")).ToString("0") & " ต." & objectData("TAMBOL_NAME")
                lvi1.SubItems.Add(tmpAdd)
                ' Unsurveyed homes have null survey columns and get blank cells instead of a
                ' conversion error.
                If Not IsDBNull(objectData("UNIT")) = True Then
                    lvi1.SubItems.Add(CInt(objectData("UNIT")).ToString("#,##0"))
                Else
                    lvi1.SubItems.Add("")
                End If
                If Not IsDBNull(objectData("UNIT_FOUND")) = True Then
                    lvi1.SubItems.Add(CInt(objectData("UNIT_FOUND")).ToString("#,##0"))
                Else
                    lvi1.SubItems.Add("")
                End If

                If Not IsDBNull(objectData("DATE_SERV")) = True Then
                    ' DATE_SERV is Gregorian yyyyMMdd. It is shifted by 543 and shown as a short
                    ' date, so 20240301 becomes 25670301 before formatting.
                    lvi1.SubItems.Add(Date.ParseExact((CDbl(objectData("DATE_SERV").ToString.Substring(0, 4)) + 543).ToString + objectData("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                Else
                    lvi1.SubItems.Add("")
                End If
                ' Rows with larvae found are pink and rows with none are green-yellow. Rows with
                ' no survey value keep the default color.
                If Not IsDBNull(objectData("UNIT_FOUND")) = True Then
                    If CInt(objectData("UNIT_FOUND")) > 0 Then
                        lvi1.BackColor = Drawing.Color.LightPink
                    End If
                    If CInt(objectData("UNIT_FOUND")) = 0 Then
                        lvi1.BackColor = Drawing.Color.GreenYellow
                    End If
                End If
                ' The report header texts are repeated on every row, as in DisplayData.
                dr1.Item("FIELD1") = "รายงานแสดงผลการสำรวจลูกน้ำยุงลาย"
                dr1.Item("FIELD2") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr1.Item("FIELD3") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr1.Item("FIELD4") = tmpNo
                dr1.Item("FIELD5") = tmpAdd
                dr1.Item("FIELD6") = objectData("HOUSE")


                ' Survey mode fills containers, found count and date, using blanks for nulls.
                ' Unsurveyed mode copies only UNIT and leaves the other two blank.
                If RadioButton1.Checked = False Then
                    If Not IsDBNull(objectData("UNIT")) = True Then
                        dr1.Item("FIELD7") = objectData("UNIT")
                    Else
                        dr1.Item("FIELD7") = ""

                    End If
                    If Not IsDBNull(objectData("UNIT_FOUND")) = True Then
                        dr1.Item("FIELD8") = objectData("UNIT_FOUND")
                    Else
                        dr1.Item("FIELD8") = ""
                    End If

                    If Not IsDBNull(objectData("DATE_SERV")) = True Then
                        dr1.Item("FIELD9") = Date.ParseExact((CDbl(objectData("DATE_SERV").ToString.Substring(0, 4)) + 543).ToString + objectData("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        dr1.Item("FIELD9") = ""
                    End If
                Else
                    dr1.Item("FIELD7") = objectData("UNIT")
                    dr1.Item("FIELD8") = ""
                    dr1.Item("FIELD9") = ""
                End If

                dtFix.Rows.Add(dr1)
            Next
            ' Attached once after the loop, so cmdPrintReport2 sees every row.
            dsRpt.Tables.Add(dtFix)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the summary report on a new viewer, using the table that DisplayData last built.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmShowRpt As New frmReportView
        Dim RateId As New ReportParameter("RateId")


        frmShowRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMosquito_1.rdlc"
        frmShowRpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' A LocalReport data source is matched to the report's dataset by name, so this must equal
        ' the dataset name inside rptMosquito_1.rdlc.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmShowRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is fully prepared but returns before being shown.
        If ClsLicense.strForTest = "1" Then

            Exit Sub
        Else
            frmShowRpt.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim frmShowRpt As New frmReportView
        Dim RateId As New ReportParameter("RateId")


        ' This is the same flow for the per-house report, using dsRpt and its own dataset name.
        frmShowRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMosquito_2.rdlc"
        frmShowRpt.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmShowRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then

            Exit Sub
        Else
            frmShowRpt.ShowDialog()
        End If
    End Sub

    ''' <summary>The survey's map, as frmRptMosquito's GIS button opens it.</summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        ' Opened modally, so this form waits until the map window closes.
        Dim frm As New frmRptMosquitoGIS
        frm.ShowDialog()
    End Sub

End Class
