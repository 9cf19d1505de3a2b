' Builds an immunization coverage screen with two views: a summary per village and a list per
' person, each of which can be printed as a local RDLC report. Load binds the village and vaccine
' combos and sets up both list views. cmdProcess runs ShowData1, which queries counts grouped by
' village and passes them to DisplayData to fill ListView1, Chart2 and dsRpt2. cmdShow2 runs
' ShowData2, which queries one row per person and passes them to DisplayData2 to fill ListView2
' and dsRpt. The print buttons read dsRpt2 or dsRpt, so each is enabled only after its query
' returns rows, and both queries build their age, birth-date and service-date filters from the
' same controls.
Option Strict Off
Option Explicit On

Imports FenvaTro.ClsBusiness
Imports System.Globalization

Public Class frmRptEPIall


    ''' <summary>
    ''' Holds the last summary result from ShowData1; ShowData2 and DisplayData2 work on their own
    ''' local ds instead.
    ''' </summary>
    Dim ds As DataSet

    ''' <summary>
    ''' Report data for the person list: DisplayData2 empties it and adds its table, and
    ''' cmdPrintReport2 reads Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Report data for the village summary: DisplayData empties it and adds its table, and
    ''' cmdPrintReport1 reads Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so Name and value are set through late binding. One instance is reused
    ''' by both print buttons, each of which renames it and points it at a different table.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' tmpDate1 and tmpDate2 hold the From and To picker dates as yyyyMMdd text with the year
    ''' lowered by 543; ShowData1 and ShowData2 recompute both before each query.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""
    ''' <summary>
    ''' The print and GIS buttons start disabled because the report tables do not exist until a
    ''' query has returned rows. Label6 stays empty until ShowData1 sets it.
    ''' </summary>
    Private Sub frmRptEPIall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False
        Label6.Text = ""

        ' The UNION returns numbered villages (VILLAGE other than '00') keyed by TAMBOL_ID plus
        ' VILLAGE, and rows with VILLAGE '00' keyed by TAMBOL_ID plus VILLANAME. ShowData2 tells
        ' the two key forms apart by their length. VILLANAME+0 makes that part of the sort numeric
        ' rather than textual.
        Dim DT As DataSet = Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If DT.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = DT.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' The first two columns have width 0, so the TAMBON and VILLAGE codes are stored in each
        ' item without being shown. DisplayData adds subitems in exactly this column order.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' DisplayData2 must add one subitem per column in this order so that each value appears
        ' under the right heading.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ได้รับ", 150, HorizontalAlignment.Center)
            .Columns.Add("วัคซีน", 100, HorizontalAlignment.Center)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Both queries read cboVaccine.SelectedValue as the vaccine code, so the combo must be
        ' bound before any query runs.
        ShowVaccine()
    End Sub
    Private Sub ShowVaccine()
        ' The display text joins the English description with the code in parentheses.
        ' SelectedValue stays the bare VACCINE_CODE, which the queries compare with VACCINETYPE.
        Dim DT As DataSet = Lc_Business.SELECT_TABLE("VACCINE_CODE,CONCAT(VACCINE_DESC_E,' (',VACCINE_CODE,')') AS VACCINE_DESC", "l_vaccinetype", "")
        If DT.Tables(0).Rows.Count > 0 Then
            With cboVaccine
                .DataSource = DT.Tables(0)
                .DisplayMember = "VACCINE_DESC"
                .ValueMember = "VACCINE_CODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Shows the wait cursor for the length of the summary query and the list fill.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData1()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the summary query from the filter controls and stores the To date text in Label6 for
    ''' the report headers. Printing is enabled only when at least one village group comes back.
    ''' </summary>
    Private Sub ShowData1()
        Dim vAge1 As String
        Dim vAge2 As String
        Dim vAgeBetween As String = ""
        ListView2.Items.Clear()
        Label6.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ' Takes the year digits, subtracts 543 and reattaches MMdd. For example, a picker value
        ' formatted as 25660315 becomes 2023 & 0315, which gives 20230315. That value is spliced
        ' into the SQL as a bare number.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        vAge1 = txtAge1.Value.ToString
        vAge2 = txtAge2.Value.ToString

        ' Only one of the three age modes adds a condition. If none is checked, vAgeBetween stays
        ' empty and no age limit applies.
        If optYear.Checked Then
            ' Age in whole years is the year difference minus 1 when the reference month-day falls
            ' before the birthday. For example, birth 20200615 against 20230301 gives 2023-2020-1
            ' = 2. txtAge1 is tested against age at tmpDate2 and txtAge2 against age at tmpDate1,
            ' so a child passes if old enough by the To date and still young enough on the From
            ' date.
            vAgeBetween = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & txtAge1.Value & " AND  (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & txtAge2.Value & ")"
        ElseIf optMonth.Checked Then
            ' Month mode counts completed months from BIRTH to the To date only, with the same 543
            ' shift applied inline. DateTimePicker1 plays no part in this mode.
            vAgeBetween = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y-%m-%d')) >= " & vAge1 & " AND  TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y-%m-%d')) <= " & vAge2 & ")  "
        ElseIf optBirth.Checked Then
            ' Birth mode compares BIRTH directly with the two birth pickers, shifting each by -543
            ' years before formatting it as yyyyMMdd.
            vAgeBetween = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  "
        End If

        Dim tmpDateServ As String = ""
        ' This range is inserted inside the CASE WHEN below. It narrows which vaccinations count
        ' as received, but it does not remove anyone from the target count.
        If CheckBox1.Checked Then
            tmpDateServ = " AND (DATE_SERV >= " & DateTimePicker6.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  DATE_SERV <= " & DateTimePicker5.Value.AddYears(-543).ToString("yyyyMMdd") & ")  "
        Else
            tmpDateServ = ""
        End If
        ' Each group is one village under one hospital code. TAGET1 counts distinct persons, and
        ' EPI1 counts distinct persons with an m_epi row of the chosen vaccine inside the optional
        ' date range. The IFNULL test drops persons whose home has no VILLAGE even though m_home
        ' is left-joined. TAMBON is CHANGWAT, AMPUR and TAMBON joined together, which DisplayData
        ' compares with 000000.
        ds = Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,BIRTH,COUNT(DISTINCT(A.PID)) AS TAGET1,COUNT(DISTINCT(CASE WHEN VACCINETYPE = '" & cboVaccine.SelectedValue & "'" & tmpDateServ & "  THEN B.PID END))  AS EPI1" & "", "m_person A LEFT JOIN m_epi B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & vAgeBetween & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' Printing is enabled only on this branch, after DisplayData has placed a fresh table in
        ' dsRpt2.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one line per village group plus a totals line, builds the matching
    ''' report table for dsRpt2, and plots the covered and not-covered totals on Chart2. All the
    ''' work sits inside one Try, so an exception part-way shows its message and leaves the list
    ''' partly filled.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim TAGET1 As Integer = 0
        Dim GET1 As Integer = 0
        Dim NOT_GET1 As Integer = 0
        Dim NAME_VILL As String = ""

        Dim col1 As DataColumn
        Dim col2 As DataColumn
        Dim col13 As DataColumn
        Dim col14 As DataColumn
        Dim col15 As DataColumn
        Dim col16 As DataColumn
        Dim col17 As DataColumn
        Dim col18 As DataColumn
        Dim col19 As DataColumn
        Dim col20 As DataColumn
        Dim dt As New DataTable
        dt.Clear()
        ' All ten report columns are strings. The fifth is named FEILD5 both here and in the
        ' assignment below, so the two names must change together. FIELD9 and FIELD10 are never
        ' filled.
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col15 = New DataColumn("FEILD5", Type.GetType("System.String"))
        col16 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col17 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col18 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col19 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col20 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col13)
        dt.Columns.Add(col14)
        dt.Columns.Add(col15)
        dt.Columns.Add(col16)
        dt.Columns.Add(col17)
        dt.Columns.Add(col18)
        dt.Columns.Add(col19)
        dt.Columns.Add(col20)


        Dim i As Integer
        Dim LvItem As ListViewItem



        Try
            With ListView1
                .Items.Clear()
            End With
            ' Clearing both outputs first keeps a rerun from appending to the previous results.
            Chart2.Series("Series1").Points.Clear()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(i)
                ' This runs on every pass, but only the last clear before the Add after the loop
                ' matters: afterwards Tables(0) is this run's dt.
                dsRpt2.Tables.Clear()

                Dim row1 As DataRow = dt.NewRow()
                ' The first two values go into the hidden zero-width columns.
                LvItem = ListView1.Items.Add(row("TAMBON"))
                LvItem.SubItems.Add(row("VILLAGE"))
                ' TAMBON 000000 gets a fixed label. VILLAGE 00 uses the tambon name plus
                ' VILLANAME. Any other village uses the tambon name plus the village number, where
                ' CInt drops leading zeros so 03 shows as 3.
                If row("TAMBON") <> "000000" Then
                    If row("VILLAGE") = "00" Then
                        NAME_VILL = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " " & row("VILLANAME")
                        LvItem.SubItems.Add(NAME_VILL)
                    Else
                        NAME_VILL = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        LvItem.SubItems.Add(NAME_VILL)
                    End If

                Else
                    NAME_VILL = "นอกเขตฯ"
                    LvItem.SubItems.Add(NAME_VILL)
                End If

                LvItem.SubItems.Add(CInt(row("TAGET1")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(row("EPI1")).ToString("#,##0"))
                ' Not-covered is TAGET1 minus EPI1, and coverage is EPI1*100/TAGET1 with two
                ' decimals. For example, 45 covered out of 60 gives 15 and 75.00.
                LvItem.SubItems.Add(CInt(row("TAGET1") - row("EPI1")).ToString("#,##0"))
                LvItem.SubItems.Add(CDbl((row("EPI1") * 100) / row("TAGET1")).ToString("#0.00"))

                ' Even-indexed lines get a tinted background to form stripes.
                If LvItem.Index Mod 2 = 0 Then
                    LvItem.BackColor = Color.MintCream
                End If
                ' These running sums feed both the totals line and the chart.
                TAGET1 = TAGET1 + CInt(row("TAGET1"))
                GET1 = GET1 + CInt(row("EPI1"))
                NOT_GET1 = NOT_GET1 + CInt(row("TAGET1") - row("EPI1"))

                ' FIELD1 to FIELD4 hold header text and are repeated on every row, so each row of
                ' dsRpt2 carries the same unit name, end date and title. Replace expands one
                ' abbreviation in the unit name.
                row1("FIELD1") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                row1("FIELD2") = "แสดงข้อมูลประมวลผล ถึงวันที่ " & Label6.Text
                row1("FIELD3") = NAME_VILL
                ' Any mode other than year, including birth-date mode, produces the month wording
                ' in the title.
                If optYear.Checked Then
                    row1("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุตั้งแต่ " & txtAge1.Value.ToString & " ปี ถึง " & txtAge2.Value.ToString & " ปี เฉพาะวัคซีน " & cboVaccine.Text
                Else
                    row1("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุตั้งแต่ " & txtAge1.Value.ToString & " เดือน ถึง " & txtAge2.Value.ToString & " เดือน เฉพาะวัคซีน " & cboVaccine.Text
                End If

                ' FEILD5 to FIELD8 repeat the target, covered, not-covered and percentage values
                ' shown in the list for this village.
                row1("FEILD5") = row("TAGET1")
                row1("FIELD6") = row("EPI1")
                row1("FIELD7") = CInt(row("TAGET1")) - CInt(row("EPI1"))
                row1("FIELD8") = CDbl((row("EPI1") * 100) / row("TAGET1")).ToString("#0.00")
                dt.Rows.Add(row1)

            Next

            dsRpt2.Tables.Add(dt)
            ' The totals line leaves the hidden columns empty. Its percentage is GET1*100/TAGET1
            ' over all groups, so 90 covered out of 120 gives 75.00 rather than an average of the
            ' village percentages.
            LvItem = ListView1.Items.Add("")
            LvItem.SubItems.Add("")
            LvItem.SubItems.Add("รวม")
            LvItem.SubItems.Add(TAGET1.ToString("#,##0"))
            LvItem.SubItems.Add(GET1.ToString("#,##0"))
            LvItem.SubItems.Add(NOT_GET1.ToString("#,##0"))
            LvItem.SubItems.Add(((GET1 * 100) / TAGET1).ToString("#0.00"))

            ' The chart gets just two points, covered and not covered, taken from the same totals
            ' as the last list line.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", GET1)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", NOT_GET1)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike cmdProcess, the wait cursor here is handled inside ShowData2 itself.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Builds the per-person query from the village, show-mode, age and service-date controls, and
    ''' passes a non-empty result to DisplayData2. The count label and both person-level buttons
    ''' follow the row count.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim tmpSysDate As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim ds As DataSet
        Dim tmpVill As String
        Dim tmpGet As String


        Dim tmpVillage_strAfter As String = ""
        Dim tmpVillage_strDistinct As String = ""
        Dim vAge1 As String
        Dim vAge2 As String
        tmpVill = ""
        tmpGet = ""

        ' With chkVill checked, a combo key longer than 4 characters is compared with TAMBON
        ' joined to VILLANAME, and any other key with TAMBON joined to VILLAGE. These match the
        ' two key forms built in Load.
        If chkVill.Checked Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmpVillage_strAfter = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
                tmpVillage_strDistinct = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                tmpVillage_strAfter = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
                tmpVillage_strDistinct = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If
        End If

        ' optShow1 adds no vaccine condition. optShow2 keeps only rows joined to an m_epi record
        ' of the chosen vaccine. optShow3 keeps persons with no m_epi record of that vaccine whose
        ' STATUS_AF is other than 8.
        If optShow1.Checked Then
            tmpGet = " "
        ElseIf optShow2.Checked Then
            tmpGet = " AND VACCINETYPE = '" & cboVaccine.SelectedValue & "' "
        ElseIf optShow3.Checked Then
            tmpGet = " AND A.PID NOT IN(SELECT PID FROM m_epi WHERE VACCINETYPE = '" & cboVaccine.SelectedValue & "' AND STATUS_AF <> '8') "
        End If

        Dim vAgeBetween1 As String = ""
        vAge1 = txtAge1.Value.ToString
        vAge2 = txtAge2.Value.ToString

        ' These are the same age conditions as in ShowData1, rebuilt from the same controls so
        ' both views select children the same way.
        If optYear.Checked Then
            vAgeBetween1 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & txtAge1.Value & " AND  (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & txtAge2.Value & ")"
        ElseIf optMonth.Checked Then
            vAgeBetween1 = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y-%m-%d')) >= " & vAge1 & " AND  TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y-%m-%d')) <= " & vAge2 & ")  "
        ElseIf optBirth.Checked Then
            vAgeBetween1 = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  "
        End If

        Dim tmpDateServ As String = ""
        ' Here the service-date range sits in the WHERE clause on the joined m_epi rows. A person
        ' without vaccinations has a NULL DATE_SERV, which fails the comparison, so that person
        ' drops out.
        If CheckBox1.Checked Then
            tmpDateServ = " AND (DATE_SERV >= " & DateTimePicker6.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  DATE_SERV <= " & DateTimePicker5.Value.AddYears(-543).ToString("yyyyMMdd") & ")  "
        Else
            tmpDateServ = ""
        End If

        ' GROUP BY A.PID gives one row per person, with DATE_SERV set to the latest service date
        ' or an empty string. The inner JOIN to m_home drops persons without a matching home, and
        ' HOUSE+0 sorts house numbers numerically.
        ds = Lc_Business.SELECT_TABLE("A.PID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(MAX(DATE_SERV),'') AS DATE_SERV,VACCINETYPE,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A LEFT JOIN m_epi B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8') " & tmpGet & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & tmpVillage_strAfter & "" & vAgeBetween1 & "" & tmpDateServ & "  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' Label17 shows the person count. Print and GIS are enabled only while the list holds
        ' rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
            cmdGIS.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
            cmdGIS.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 row by row and builds a 20-column string table for dsRpt, making one extra
    ''' m_epi lookup per person to find the selected vaccine's date. Redraw is suspended during the
    ''' fill. An exception outside the inner Try blocks ends the fill with a message box.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim pname As String = ""


        Dim col1 As DataColumn
        Dim col2 As DataColumn
        Dim col13 As DataColumn
        Dim col14 As DataColumn
        Dim col15 As DataColumn
        Dim col16 As DataColumn
        Dim col17 As DataColumn
        Dim col18 As DataColumn
        Dim col19 As DataColumn
        Dim col20 As DataColumn
        Dim col21 As DataColumn
        Dim col22 As DataColumn
        Dim col23 As DataColumn
        Dim col24 As DataColumn
        Dim col25 As DataColumn
        Dim col26 As DataColumn
        Dim col27 As DataColumn
        Dim col28 As DataColumn
        Dim col29 As DataColumn
        Dim col30 As DataColumn
        Dim dt As New DataTable
        dt.Clear()
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col15 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col16 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col17 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col18 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col19 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col20 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col21 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col22 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col23 = New DataColumn("FIELD13", Type.GetType("System.String"))
        col24 = New DataColumn("FIELD14", Type.GetType("System.String"))
        col25 = New DataColumn("FIELD15", Type.GetType("System.String"))
        col26 = New DataColumn("FIELD16", Type.GetType("System.String"))
        col27 = New DataColumn("FIELD17", Type.GetType("System.String"))
        col28 = New DataColumn("FIELD18", Type.GetType("System.String"))
        col29 = New DataColumn("FIELD19", Type.GetType("System.String"))
        col30 = New DataColumn("FIELD20", Type.GetType("System.String"))
        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col13)
        dt.Columns.Add(col14)
        dt.Columns.Add(col15)
        dt.Columns.Add(col16)
        dt.Columns.Add(col17)
        dt.Columns.Add(col18)
        dt.Columns.Add(col19)
        dt.Columns.Add(col20)
        dt.Columns.Add(col21)
        dt.Columns.Add(col22)
        dt.Columns.Add(col23)
        dt.Columns.Add(col24)
        dt.Columns.Add(col25)
        dt.Columns.Add(col26)
        dt.Columns.Add(col27)
        dt.Columns.Add(col28)
        dt.Columns.Add(col29)
        dt.Columns.Add(col30)
        ' These holders are declared outside the loop, so they keep the previous row's value
        ' wherever a branch does not assign them.
        Dim tmpAge As String = ""
        Dim tmpCID As String = ""
        Dim tmpName As String = ""
        Dim tmpBIRTH As String = ""
        Dim tmpDATE_SERV As String = ""

        Dim tmpADDR As String = ""

        Dim ds5 As DataSet
        Dim i As Integer


        Try
            With ListView2
                .Items.Clear()


                .BeginUpdate()
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    Dim row As DataRow = ds.Tables(0).Rows(i)
                    ' This runs on every pass, but only the clear before the Add after the loop
                    ' decides what dsRpt.Tables(0) holds.
                    dsRpt.Tables.Clear()

                    Dim row1 As DataRow = dt.NewRow()
                    Dim LvItem As ListViewItem

                    If Not IsDBNull(row("PID")) Then

                        LvItem = ListView2.Items.Add(row("PID"))


                    Else
                        LvItem = ListView2.Items.Add("")
                    End If


                    If Not IsDBNull(row("HN")) Then
                        LvItem.SubItems.Add(row("HN"))
                    Else
                        LvItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(row("CID")) Then
                        ' If Decode throws on the CID text, the list shows the error label and the
                        ' report CID is blank; the row still continues.
                        Try
                            LvItem.SubItems.Add(Decode(CStr(row("CID"))))
                            tmpCID = Decode(CStr(row("CID")))
                        Catch ex As Exception
                            LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                            tmpCID = ""
                        End Try
                    Else
                        LvItem.SubItems.Add("-")
                    End If


                    ' The prename text is looked up only when PRENAME is present.
                    If Not IsDBNull(row("PRENAME")) Then
                        pname = Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                    End If

                    ' The name is the prename, the decoded NAME, a space and the decoded LNAME. A
                    ' failure in either Decode call swaps in the error label.
                    Try
                        LvItem.SubItems.Add(pname & Decode(CStr(row("NAME"))) & " " & Decode(CStr(row("LNAME"))))
                        tmpName = pname & Decode(CStr(row("NAME"))) & " " & Decode(CStr(row("LNAME")))
                    Catch ex As Exception
                        LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpName = ""
                    End Try



                    If IsDBNull(row("BIRTH")) Then
                        LvItem.SubItems.Add("")
                    Else
                        Dim DateValue As String
                        ' BIRTH is yyyyMMdd text, and 543 is added back to its year before parsing
                        ' with the current culture, so 20200615 becomes 25630615.
                        DateValue = (CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543) & row("BIRTH").ToString.Substring(4, 4)

                        Dim d2 As Date
                        d2 = DateTime.ParseExact(DateValue, "yyyyMMdd", CultureInfo.CurrentCulture)
                        ' The birth and age columns are filled only if CheckDate accepts the date
                        ' formatted as dd/MM/yyyy. Otherwise two empty subitems keep the later
                        ' columns aligned.
                        If CheckDate(d2.ToString("dd/MM/yyyy")) Then
                            d2 = DateTime.ParseExact(DateValue, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim YY As Integer = 0
                            Dim MM As Integer = 0
                            Dim DD As Integer = 0
                            Dim tmpAgeDate As String = Nothing

                            If d2 < DateTime.Now Then
                                ' The elapsed time becomes a DateTime counted from 1 January of
                                ' year 1, so subtracting 1 from year, month and day gives the age.
                                ' For example, 400 days becomes 5 February of year 2, which is 1
                                ' year 1 month 4 days. tmpAge keeps only the years for the report.
                                Dim tmpDate As TimeSpan = DateTime.Now - d2
                                Dim tmpDate3 As New DateTime(tmpDate.Ticks)
                                YY = tmpDate3.Year - 1
                                MM = tmpDate3.Month - 1
                                DD = tmpDate3.Day - 1
                                tmpAgeDate = YY.ToString & " ปี " & MM.ToString & " เดือน " & DD.ToString & " วัน "

                                tmpAge = YY.ToString
                            Else
                                ' A birth date that is not before now gets the error text in both
                                ' the list and tmpAge.
                                tmpAgeDate = "วันเดือนปีเกิดไม่ถูกต้อง"

                                tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"

                            End If

                            LvItem.SubItems.Add(DateTime.ParseExact(DateValue, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            tmpBIRTH = DateTime.ParseExact(DateValue, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                            LvItem.SubItems.Add(tmpAgeDate)

                        Else
                            LvItem.SubItems.Add("")
                            LvItem.SubItems.Add("")
                        End If
                    End If

                    If Not IsDBNull(row("HOUSE")) Then

                        ' VILLAGE 00 shows the house with VILLANAME. Other villages show the house
                        ' and the village number without leading zeros.
                        If row("VILLAGE") = "00" Then

                            LvItem.SubItems.Add(row("HOUSE") & " " & row("VILLANAME"))
                            tmpADDR = row("HOUSE") & " หมู่ " & row("VILLANAME")
                        Else
                            LvItem.SubItems.Add(row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0"))

                            tmpADDR = row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        End If
                    Else
                        LvItem.SubItems.Add("ไม่บันทึก")
                        tmpADDR = ""
                    End If

                    ' This separate lookup for the selected vaccine has no date filter, and only
                    ' the first returned row supplies the date and vaccine columns.
                    ds5 = Lc_Business.SELECT_TABLE("DATE_SERV,VACCINETYPE", "m_epi", "WHERE PID = '" & row("PID") & "' AND VACCINETYPE = '" & cboVaccine.SelectedValue & "' AND STATUS_AF <> '8' ")
                    If ds5.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(ds5.Tables(0).Rows(0)("DATE_SERV")) Then

                            If ds5.Tables(0).Rows(0)("DATE_SERV") <> "" Then

                                ' DATE_SERV gets the same +543 shift as BIRTH and is shown as d
                                ' MMM yy.
                                tmpDATE_SERV = DateTime.ParseExact((CDbl(ds5.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & ds5.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                            Else
                                tmpDATE_SERV = ""
                            End If

                            LvItem.SubItems.Add(tmpDATE_SERV)
                            LvItem.SubItems.Add(ds5.Tables(0).Rows(0)("VACCINETYPE"))
                        Else
                            LvItem.SubItems.Add("")
                            LvItem.SubItems.Add("")
                            tmpDATE_SERV = ""
                        End If
                    Else
                        tmpDATE_SERV = ""
                        LvItem.SubItems.Add("")
                        LvItem.SubItems.Add("")
                    End If


                    ' The stripe colour is always replaced below: pink when no service date was
                    ' found, green-yellow when one was.
                    If LvItem.Index Mod 2 = 0 Then
                        LvItem.BackColor = Color.MintCream
                    End If

                    If tmpDATE_SERV = "" Then
                        LvItem.BackColor = Color.LightPink
                    End If

                    If tmpDATE_SERV <> "" Then
                        LvItem.BackColor = Color.GreenYellow
                    End If

                    ' FIELD1 holds both header lines joined with a line break. Label6 carries the
                    ' date only if ShowData1 has run in this form.
                    row1("FIELD1") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลประมวลผล ถึงวันที่ " & Label6.Text

                    row1("FIELD2") = tmpBIRTH
                    If optYear.Checked Then
                        row1("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุตั้งแต่ " & txtAge1.Value.ToString & " ปี ถึง " & txtAge2.Value.ToString & " ปี เฉพาะวัคซีน " & cboVaccine.Text
                    Else
                        row1("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุตั้งแต่ " & txtAge1.Value.ToString & " เดือน ถึง " & txtAge2.Value.ToString & " เดือน เฉพาะวัคซีน " & cboVaccine.Text
                    End If

                    row1("FIELD4") = tmpName
                    row1("FIELD5") = tmpCID
                    ' FIELD6 to FIELD9 hold the PID, the age in whole years, the address and the
                    ' service date; FIELD10 to FIELD20 stay empty.
                    row1("FIELD6") = row("PID")
                    row1("FIELD7") = tmpAge
                    row1("FIELD8") = tmpADDR

                    row1("FIELD9") = tmpDATE_SERV

                    dt.Rows.Add(row1)

                Next
                ' EndUpdate redraws the list once. The finished dt then becomes dsRpt.Tables(0)
                ' for cmdPrintReport2.
                ListView2.EndUpdate()
                dsRpt.Tables.Add(dt)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the summary report over dsRpt2.Tables(0). The data source name DataSet10F must match
    ''' the dataset name inside rptEPI_1.rdlc for ReportViewer to bind the table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        'form RateID
        Dim frmReportView As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        'Assign the report source
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_1.rdlc"

        'Show the report
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is 1, the report is prepared but the dialog is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmReportView.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Follows the same steps for the person list, reading dsRpt.Tables(0) under the name
    ''' DataSet20F with rptEPI_All_name.rdlc.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        'form RateID
        Dim frmReportView As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        'Assign the report source
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_All_name.rdlc"

        'Show the report
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frmReportView.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Reads the PID from the first column of the selected items; when several are selected, the
    ''' last one wins. The PID is stored in pPID before frmEPIedit opens modally, and pPID is
    ''' cleared once the dialog closes. The dialog opens only when pPID is not empty.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView2.DoubleClick
        Dim i As Integer
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim lvi As ListViewItem

            lvi = ListView2.SelectedItems(i)
            pPID = lvi.SubItems(0).Text
        Next
        If pPID <> "" Then

            Dim f As frmEPIedit = New frmEPIedit
            f.ShowDialog()
        End If
        pPID = ""
    End Sub


End Class
