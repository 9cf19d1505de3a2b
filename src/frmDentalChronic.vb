' Builds a dental-check coverage screen for chronic patients whose chronic code contains I10 or E1
' with TYPEDISCH '03'. The Process button runs ShowData, which queries village totals and sends
' them to DisplayData; that fills ListView1, the coverage chart, the village combo and the summary
' table in dsRpt2. The Show button runs ShowData2, which queries a person list that can be
' filtered by village and exam status, and DisplayData2 fills ListView2 and the table in dsRpt.
' Each print button binds one of those tables to an RDLC report, so Process or Show must run
' before its matching print.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization


Public Class frmDentalChronic
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single person-level table built by DisplayData2, which cmdPrintReport2 binds as
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single village-summary table built by DisplayData, which cmdPrintReport1 binds as
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One data source object shared by both print buttons; its Name and value are set again before
    ''' each report is shown.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Start and end dates in the stored yyyyMMdd form, set by ShowData or ShowData2 and then read
    ''' by DisplayData2's per-person exam lookup.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Print and GIS buttons start disabled and are enabled only after a query returns rows; the
    ''' date labels start empty until Process fills them.
    ''' </summary>
    Private Sub frmDentalChronic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False

        Label4.Text = ""
        Label5.Text = ""


        With ListView1
            ' TAMBON and VILLAGE have zero width, so they hold the raw codes without showing them;
            ' the visible columns begin at index 2.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Person list columns must stay in the order DisplayData2 adds subitems: PID, HN, CID,
        ' name, birth date, age, address, last exam, place, examiner.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("ตรวจครั้งสุดท้ายเมื่อ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ตรวจ", 100, HorizontalAlignment.Center)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


    End Sub

    ''' <summary>
    ''' Queries per-village targets and examined counts for the picked date range, then passes them
    ''' to DisplayData and binds the village combo used by ShowData2's village filter.
    ''' </summary>
    Private Sub ShowData()
        ' Takes the picker's yyyyMMdd text and lowers the year part by 543 to match stored
        ' DATE_SERV values, for example "25670115" becomes "20240115"; DisplayData2 adds 543 back
        ' when showing stored dates.
        tmpDate1 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim DS As DataSet

        ListView2.Items.Clear()
        Dim SQL_Query00 As String = ""
        ' The date range and chronic filter go inside the EPI1 CASE instead of WHERE, so people
        ' with no dental record in range still count toward TAGET1 and show as not examined.
        SQL_Query00 = " AND (IFNULL(F.DATE_SERV,'') >= '" & tmpDate1 & "' AND IFNULL(F.DATE_SERV,'') <= '" & tmpDate2 & "')  AND ((B.CHRONIC LIKE '%I10%' OR B.CHRONIC  LIKE '%E1%') AND TYPEDISCH = '03') "

        ' Groups by HOSPCODE, TAMBON and VILLAGE; TAGET1 counts distinct matching chronic patients
        ' and EPI1 counts those with procedure 2330010 or 2330011 in range. VILLNAME collapses a
        ' missing tambon and village into 'นอกเขตฯ', and TV (ampur+tambon+village, or '000000') is
        ' the key ShowData2 compares against.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,REPLACE(CONCAT('ต.',IFNULL(G.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.AMPUR,C.TAMBON,C.VILLAGE),'000000') AS TV,BIRTH,COUNT(DISTINCT(CASE WHEN ((B.CHRONIC LIKE '%I10%' OR B.CHRONIC  LIKE '%E1%') AND TYPEDISCH = '03') THEN A.PID END)) AS TAGET1," & "COUNT(DISTINCT(CASE WHEN (IFNULL(D.PROCEDCODE,'') = '2330011' OR IFNULL(D.PROCEDCODE,'') = '2330010')AND F.STATUS_AF <> '8' " & SQL_Query00 & " THEN A.PID END)) AS EPI1", "m_person A  JOIN m_chronic B ON(A.PID = B.PID) LEFT JOIN m_dental F ON(A.PID = F.PID) LEFT JOIN m_procedure_opd D ON(F.PID = D.PID AND F.SEQ = D.SEQ) LEFT JOIN m_home C ON(A.HID = C.HID) LEFT JOIN l_cat G ON(C.TAMBON = G.TAMBOL_ID AND C.AMPUR = G.AMPHUR_ID AND C.CHANGWAT = G.PROVINCE_ID) ", "WHERE (A.STATUS_AF <> '8')  AND DISCHARGE = '9'   GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")
        ' On an empty result only the list is cleared and printing disabled; the chart, combo and
        ' dsRpt2 keep what the previous run left.
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData(DS)
            ' Setting SelectedIndex to 0 means a village is always selected after a successful
            ' run, so ShowData2's village filter has a value.
            With cboVillage
                .DataSource = DS.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 and the pie chart from the grouped rows and builds a ten-column string table
    ''' for the summary report, adding a grand-total row at the end.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Row() As String = Nothing
        Dim co As ListViewItem
        Dim icount, isum1, isum2, isum3, isum4 As Integer
        Dim icount1, isum11, isum12, isum13, isum14, isum15, isum16, isum17 As Integer

        Dim dtBox1 As DataTable
        Dim drowBox1 As DataRow


        Dim v1 As DataColumn
        Dim v2 As DataColumn
        Dim v3 As DataColumn
        Dim v4 As DataColumn
        Dim v5 As DataColumn
        Dim v6 As DataColumn
        Dim v7 As DataColumn
        Dim v8 As DataColumn
        Dim v9 As DataColumn
        Dim v10 As DataColumn

        ' Every column is a string and the report reads these names, so a column rename here has
        ' to be matched by the row writes below.
        dtBox1 = New DataTable
        dtBox1.Clear()


        v1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        v2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        v3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        v4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        ' The fifth column is named "FEILD5", and the row write below uses the same spelling, so
        ' both must change together.
        v5 = New DataColumn("FEILD5", System.Type.GetType("System.String"))
        v6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        v7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        v8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        v9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        v10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        dtBox1.Columns.Add(v1)
        dtBox1.Columns.Add(v2)
        dtBox1.Columns.Add(v3)
        dtBox1.Columns.Add(v4)
        dtBox1.Columns.Add(v5)
        dtBox1.Columns.Add(v6)
        dtBox1.Columns.Add(v7)
        dtBox1.Columns.Add(v8)
        dtBox1.Columns.Add(v9)
        dtBox1.Columns.Add(v10)

        Dim tmpVill As String = ""

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For icount = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(icount)
                ' Clearing inside the loop leaves dsRpt2 empty until the finished dtBox1 is added
                ' after the loop.
                dsRpt2.Tables.Clear()
                drowBox1 = dtBox1.NewRow()

                ' ListView.Items.Add takes the raw TAMBON code as the item text for the hidden
                ' first column.
                co = ListView1.Items.Add(dr("TAMBON"))

                co.SubItems.Add(dr("VILLAGE"))

                ' '000000' is the code the query produces when the person's home has no tambon;
                ' those rows get the outside-area label instead of a name lookup.
                If dr("TAMBON") <> "000000" Then
                    ' CInt then "0" drops leading zeros from the village code, so "03" shows as
                    ' "หมู่ 3".
                    tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    co.SubItems.Add(tmpVill)
                Else
                    tmpVill = "นอกเขตฯ"
                    co.SubItems.Add(tmpVill)
                End If

                ' Shows target, examined, not examined and the percentage; for TAGET1 40 and EPI1
                ' 30 the row reads 40, 30, 10 and 75.00.
                co.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                co.SubItems.Add(CInt(dr("EPI1")).ToString("#,##0"))
                co.SubItems.Add(CInt(dr("TAGET1") - dr("EPI1")).ToString("#,##0"))
                co.SubItems.Add(CDbl((dr("EPI1") * 100) / dr("TAGET1")).ToString("#0.00"))

                If co.Index Mod 2 = 0 Then
                    co.BackColor = Color.MintCream
                End If

                ' Running totals feed the final "รวม" row and the two chart slices.
                isum1 = isum1 + CInt(dr("TAGET1"))
                isum2 = isum2 + CInt(dr("EPI1"))
                isum3 = isum3 + CInt(dr("TAGET1") - dr("EPI1"))

                ' Each report row repeats the header text (unit name from vHname, date range from
                ' Label4/Label5), so the labels must be filled before this runs, as
                ' cmdProcess_Click does.
                drowBox1.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drowBox1.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drowBox1.Item("FIELD3") = tmpVill
                drowBox1.Item("FIELD4") = "แสดงความครอบคลุมการได้รับการตรวจสุขภาพฟันในกลุ่มผู้ป่วยเบาหวาน ความดันฯ"
                drowBox1.Item("FEILD5") = dr("TAGET1")
                drowBox1.Item("FIELD6") = dr("EPI1")
                drowBox1.Item("FIELD7") = CInt(dr("TAGET1")) - CInt(dr("EPI1"))

                drowBox1.Item("FIELD8") = CDbl((dr("EPI1") * 100) / dr("TAGET1")).ToString("#0.00")

                dtBox1.Rows.Add(drowBox1)
            Next

            ' The table is added only after the loop completes; if an exception is thrown
            ' mid-loop, dsRpt2 stays without a table.
            dsRpt2.Tables.Add(dtBox1)

            ' Totals row with empty code cells, so it lines up under the visible columns.
            co = ListView1.Items.Add("")
            co.SubItems.Add("")
            co.SubItems.Add("รวม")
            co.SubItems.Add(isum1.ToString("#,##0"))
            co.SubItems.Add(isum2.ToString("#,##0"))
            co.SubItems.Add(isum3.ToString("#,##0"))
            ' Overall coverage comes from the summed counts, not an average of the village
            ' percentages; villages of 10/5 and 30/30 give 35/40 = 87.50.
            co.SubItems.Add(((isum2 * 100) / isum1).ToString("#0.00"))

            ' The chart gets two points, examined and not examined, taken from the summed totals.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", isum2)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", isum3)

        Catch ex As Exception
            ' A failure while filling the list shows the message and leaves whatever rows were
            ' already added.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the header date labels first because DisplayData copies them into every report row.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' "d MMM yyyy" follows the current culture, so the labels show the year exactly as the
        ' picker displays it.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")


        ShowData()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Loads the village summary report and binds dsRpt2's table, which exists only after a
    ''' successful Process run.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim cmdMachine_reportParameter As ReportParameter = New ReportParameter("RateId")

        ' The report file is read from a Reports folder under the startup path at run time.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalCover1.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' "DataSet10F" is the data source name the report expects; a LocalReport matches sources
        ' by this name.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When the test flag is "1", the report is fully set up but the dialog is skipped.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If


        frm.ShowDialog()
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Queries the person list with an optional village filter and one of three exam-status
    ''' filters, then passes the rows to DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        ' Dates are recomputed here so this list does not depend on Process having run;
        ' DisplayData2's exam lookup reads these same fields.
        tmpDate1 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim DateNow_01 As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 4)
        Dim DS As DataSet

        Dim SQL_Query As String = ""
        Dim SQL_Query_V As String = ""
        Dim SQL_Query0_1 As String = ""
        Dim SQL_Query1_1 As String = ""

        ' The village filter compares the same ampur+tambon+village key as TV, so it works only
        ' after ShowData has filled cboVillage.
        If chkVill.Checked = True Then
            SQL_Query = " AND IFNULL(CONCAT(C.AMPUR,C.TAMBON,C.VILLAGE),'000000') = '" & cboVillage.SelectedValue & "'"
            SQL_Query_V = " WHERE CONCAT(C.AMPUR,C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        End If


        ' optShow1 adds no filter, optShow2 keeps people with a 2330010/2330011 procedure in
        ' range, and optShow3 keeps people with none.
        If optShow1.Checked = True Then
            SQL_Query0_1 = " "
        ElseIf optShow2.Checked = True Then
            ' The subquery rebinds B to m_dental, so inside it B.DATE_SERV and B.STATUS_AF are
            ' dental fields, not chronic ones.
            SQL_Query0_1 = " AND A.PID IN(SELECT B.PID FROM m_dental B JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) WHERE (IFNULL(D.PROCEDCODE,'') = '2330010' OR IFNULL(D.PROCEDCODE,'') = '2330011') AND (B.DATE_SERV >= '" & tmpDate1 & "' AND B.DATE_SERV <= '" & tmpDate2 & "') AND B.STATUS_AF <> '8')  "
        ElseIf optShow3.Checked = True Then
            SQL_Query0_1 = " AND A.PID NOT IN(SELECT B.PID FROM m_dental B  LEFT JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) WHERE (IFNULL(D.PROCEDCODE,'') = '2330010' OR IFNULL(D.PROCEDCODE,'') = '2330011') AND (B.DATE_SERV >= '" & tmpDate1 & "' AND B.DATE_SERV <= '" & tmpDate2 & "')  AND B.STATUS_AF <> '8') "
        End If
        Dim SQL_Query_01 As String = ""
        ' Same chronic selection as ShowData, so the list's population matches that screen's
        ' TAGET1 population.
        SQL_Query_01 = " AND ((B.CHRONIC LIKE '%I10%' OR B.CHRONIC  LIKE '%E1%') AND TYPEDISCH = '03') "

        ' GROUP BY A.PID gives one row per person even when the dental, procedure and diagnosis
        ' joins match several records. C.HOUSE+0 makes MySQL sort house numbers as numbers, so "2"
        ' comes before "10".
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE", "m_person A  JOIN m_chronic B ON(A.PID = B.PID) LEFT JOIN m_dental F ON(A.PID = F.PID) LEFT JOIN m_procedure_opd D ON(F.PID = D.PID AND F.SEQ = D.SEQ) LEFT JOIN m_diagnosis_opd E ON(F.PID = E.PID AND F.SEQ = E.SEQ) LEFT JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8')  AND DISCHARGE = '9'  " & SQL_Query & SQL_Query0_1 & SQL_Query_01 & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The count label shows the number of distinct people returned; GIS and person printing
        ' are enabled only when that count is above zero.
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData2(DS)
            Label17.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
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
    ''' Fills ListView2 one person at a time and builds the person report table, running extra
    ''' lookups per row for prename, address, latest exam and examiner.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Row() As String = Nothing
        Dim co As ListViewItem
        Dim icount As Integer
        Dim birth1 As String
        Dim sex1 As String
        Dim sigh01 As String = ""
        Dim tmpName As String = ""
        Dim tmpNameMain As String = ""
        Dim tmpPID As String = ""
        Dim tmpAddress As String = ""
        Dim tmpAge As String = ""
        Dim tmpHT As String = ""
        Dim tmpShowDM As String = ""
        Dim tmpVisitDate As String = ""
        Dim tmpVisitDateOld As String = ""
        Dim tmpPlace As String = ""
        Dim tmpProvider As String = ""
        Dim tmpAge1 As String = ""
        Dim tmpShow As String = ""
        Dim tmpHostpCode As String = ""

        Dim dtBox1 As DataTable
        Dim drowBox1 As DataRow

        Dim v1 As DataColumn
        Dim v2 As DataColumn
        Dim v3 As DataColumn
        Dim v4 As DataColumn
        Dim v5 As DataColumn
        Dim v6 As DataColumn
        Dim v7 As DataColumn
        Dim v8 As DataColumn
        Dim v9 As DataColumn
        Dim v10 As DataColumn
        Dim v11 As DataColumn
        Dim v12 As DataColumn
        Dim v13 As DataColumn
        Dim v14 As DataColumn
        Dim v15 As DataColumn
        Dim v16 As DataColumn
        Dim v17 As DataColumn
        Dim v18 As DataColumn
        Dim v19 As DataColumn
        Dim v20 As DataColumn
        Dim v21 As DataColumn

        ' The table has 21 string columns, but only FIELD1 to FIELD11 are written below.
        dtBox1 = New DataTable
        dtBox1.Clear()

        v1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        v2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        v3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        v4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        v5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        v6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        v7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        v8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        v9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        v10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        v11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        v12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        v13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        v14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        v15 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        v16 = New DataColumn("FIELD16", System.Type.GetType("System.String"))
        v17 = New DataColumn("FIELD17", System.Type.GetType("System.String"))
        v18 = New DataColumn("FIELD18", System.Type.GetType("System.String"))
        v19 = New DataColumn("FIELD19", System.Type.GetType("System.String"))
        v20 = New DataColumn("FIELD20", System.Type.GetType("System.String"))
        v21 = New DataColumn("FIELD21", System.Type.GetType("System.String"))
        dtBox1.Columns.Add(v1)
        dtBox1.Columns.Add(v2)
        dtBox1.Columns.Add(v3)
        dtBox1.Columns.Add(v4)
        dtBox1.Columns.Add(v5)
        dtBox1.Columns.Add(v6)
        dtBox1.Columns.Add(v7)
        dtBox1.Columns.Add(v8)
        dtBox1.Columns.Add(v9)
        dtBox1.Columns.Add(v10)
        dtBox1.Columns.Add(v11)
        dtBox1.Columns.Add(v12)
        dtBox1.Columns.Add(v13)
        dtBox1.Columns.Add(v14)
        dtBox1.Columns.Add(v15)
        dtBox1.Columns.Add(v16)
        dtBox1.Columns.Add(v17)
        dtBox1.Columns.Add(v18)
        dtBox1.Columns.Add(v19)
        dtBox1.Columns.Add(v20)
        dtBox1.Columns.Add(v21)

        tmpAge1 = ""

        tmpName = ""
        tmpAge = ""
        tmpAddress = ""
        tmpPID = ""
        tmpVisitDate = ""
        tmpPlace = ""
        tmpProvider = ""
        tmpShow = ""
        tmpHostpCode = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            ' BeginUpdate above holds back list repainting until EndUpdate, which is called on
            ' both the success path and the exception path.
            For icount = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(icount)
                ' As in DisplayData, dsRpt stays empty until the loop finishes and the table is
                ' added.
                dsRpt.Tables.Clear()
                drowBox1 = dtBox1.NewRow()

                If IsDBNull(dr("PID")) = False Then
                    co = ListView2.Items.Add(dr("PID"))
                    tmpPID = CStr(dr("PID"))
                Else
                    co = ListView2.Items.Add("")
                End If

                If IsDBNull(dr("HN")) = False Then
                    co.SubItems.Add(dr("HN"))
                Else
                    co.SubItems.Add("-")
                End If

                ' A CID that Decode cannot handle shows an error text in the cell, and the report
                ' gets an empty string instead.
                If IsDBNull(dr("CID")) = False Then
                    Try
                        co.SubItems.Add(Decode(dr("CID")))
                        tmpHT = Decode(dr("CID"))
                    Catch ex As Exception
                        co.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpHT = ""
                    End Try

                Else
                    co.SubItems.Add("-")
                End If

                ' The prename text comes from a lookup on the PRENAME code and is placed before
                ' the decoded first and last names.
                If IsDBNull(dr!PRENAME) = False Then
                    tmpNameMain = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr!PRENAME)
                End If

                Try
                    co.SubItems.Add(tmpNameMain & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    tmpName = tmpNameMain & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    co.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try

                If IsDBNull(dr("BIRTH")) = True Then
                    co.SubItems.Add("")
                Else

                    ' Stored birth years are 543 lower than displayed ones, so 543 is added before
                    ' parsing; for example "19800312" becomes "25230312".
                    birth1 = (CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                    '*ตรวจสอบความถูกต้องของวันที่
                    If CheckDate(DateTime.ParseExact(birth1, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                        '*รับค่าวันเดือนปีเกิด
                        Dim dt1 As DateTime = DateTime.ParseExact(birth1, "yyyyMMdd", CultureInfo.CurrentCulture)

                        Dim m As New Integer
                        m = 0
                        Dim d As New Integer
                        d = 0
                        Dim y As New Integer
                        y = 0
                        Dim MAge As String = Nothing
                        ' A birth date not earlier than now gets the invalid-birth-date text in
                        ' place of an age.
                        If (dt1 < DateTime.Now) Then
                            Dim span As TimeSpan = DateTime.Now - dt1
                            ' The elapsed ticks are turned into a DateTime counted from 1 January
                            ' of year 1, so subtracting 1 from Year, Month and Day gives completed
                            ' years, months and days. For example, 400 days lands on 5 February of
                            ' year 2, which gives 1 year 1 month 4 days.
                            Dim sTime As New DateTime(span.Ticks)
                            y = sTime.Year - 1
                            m = sTime.Month - 1
                            d = sTime.Day - 1

                            MAge = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "
                            sigh01 = y.ToString & "/" & m.ToString & "/" & d.ToString
                        Else
                            MAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            sigh01 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' Despite its name, tmpAge holds the formatted birth date and goes to
                        ' FIELD3; the y/m/d age in sigh01 goes to FIELD7.
                        co.SubItems.Add(DateTime.ParseExact(birth1, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpAge = (DateTime.ParseExact(birth1, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        co.SubItems.Add(MAge)
                    Else
                        co.SubItems.Add("")
                        co.SubItems.Add("")
                    End If
                End If

                ' The address lookup runs twice, once for the cell and once for the report field.
                co.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID_2(dr("PID")))
                tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID_2(dr("PID"))


                ' Fetches only the most recent 2330010/2330011 exam in the date range for this
                ' person (DESC with LIMIT 1); this adds one query per listed person.
                Dim DS_03 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.DATE_SERV,B.SERVPLACE,B.PROVIDER", " m_dental B JOIN m_procedure_opd D ON(B.PID = D.PID AND B.SEQ = D.SEQ) ", " WHERE (D.PROCEDCODE= '2330010' OR D.PROCEDCODE= '2330011') AND (B.DATE_SERV >= '" & tmpDate1 & "' AND B.DATE_SERV <= '" & tmpDate2 & "') AND B.PID = '" & dr("PID") & "' AND B.STATUS_AF <> '8' ORDER BY B.DATE_SERV DESC LIMIT 1 ")
                If DS_03.Tables(0).Rows.Count > 0 Then
                    ' The stored exam date gets the same +543 year shift as birth dates and is
                    ' shown in the short "d MMM yy" form.
                    co.SubItems.Add(CStr(DateTime.ParseExact(CStr(CDbl(DS_03.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(0, 4)) + 543) & DS_03.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")))
                    tmpVisitDateOld = CStr(DateTime.ParseExact(CStr(CDbl(DS_03.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(0, 4)) + 543) & DS_03.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    ' A SERVPLACE of "1" shows as in-unit; any other value shows as out-of-unit.
                    If DS_03.Tables(0).Rows(0)("SERVPLACE") = "1" Then
                        co.SubItems.Add("ในหน่วย")
                        tmpPlace = "ในหน่วย"
                    Else
                        co.SubItems.Add("นอกหน่วย")
                        tmpPlace = "นอกหน่วย"
                    End If
                    co.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(DS_03.Tables(0).Rows(0)("PROVIDER")))
                    tmpProvider = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(DS_03.Tables(0).Rows(0)("PROVIDER"))
                    tmpShow = "1"
                Else
                    co.SubItems.Add("")
                    co.SubItems.Add("")
                    tmpShow = ""
                    tmpVisitDateOld = ""
                    tmpProvider = ""
                    tmpPlace = ""
                End If

                ' tmpShow is "1" or "" after either branch above, so each row ends up green when
                ' an exam was found and pink when none was; these colours replace the alternating
                ' tint.
                If co.Index Mod 2 = 0 Then
                    co.BackColor = Color.MintCream
                End If
                If tmpShow = "" Then
                    co.BackColor = Color.LightPink
                End If
                If tmpShow = "1" Then
                    co.BackColor = Color.GreenYellow
                End If

                ' The report header combines the unit name and the Label4/Label5 date range, so
                ' those labels are empty if Process has not run.
                drowBox1.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drowBox1.Item("FIELD1") = "แสดงความครอบคลุมการได้รับการตรวจสุขภาพฟันในกลุ่มผู้ป่วยเบาหวาน ความดันฯ"
                drowBox1.Item("FIELD3") = tmpAge
                drowBox1.Item("FIELD4") = tmpName
                drowBox1.Item("FIELD5") = tmpHT
                drowBox1.Item("FIELD6") = tmpPID
                drowBox1.Item("FIELD7") = sigh01
                drowBox1.Item("FIELD8") = tmpAddress
                drowBox1.Item("FIELD9") = tmpVisitDateOld
                drowBox1.Item("FIELD10") = tmpPlace
                drowBox1.Item("FIELD11") = tmpProvider

                dtBox1.Rows.Add(drowBox1)

            Next
            ListView2.EndUpdate()

            dsRpt.Tables.Add(dtBox1)
        Catch ex As Exception
            ' Ends the list update so the ListView repaints again, and adds the current PID to the
            ' message to point to the row that failed.
            ListView2.EndUpdate()
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the person-list report and binds dsRpt's table, which exists only after a successful
    ''' Show run.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim cmdMachine_reportParameter As ReportParameter = New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalCover1Name.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' "DataSet20F" must match the data source name inside rptDentalCover1Name.rdlc.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' As with the summary report, the test flag "1" returns before the dialog opens.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm.ShowDialog()
    End Sub

End Class
