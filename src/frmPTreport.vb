' Lists service visits that carry procedure charge item 14 within a picked date range, and prints
' them as a local RDLC report. Clicking cmdProcess runs ShowData, which queries visits grouped per
' SEQ and passes the result to DisplayData2. DisplayData2 fills ListView1 and, alongside it,
' builds a string-only DataTable that it stores in the form-level dsRpt. cmdPrintReport1 is
' enabled only after a query returns rows, and its handler binds dsRpt.Tables(0) to rptPT.rdlc, so
' a Process run must come before printing.
Imports Microsoft.Reporting.WinForms

Public Class frmPTreport

    Dim tmpGroup As String = ""
    Dim tmpGroup2 As String = ""
    Dim tmpGroup3 As String = ""

    ''' <summary>
    ''' Holds the single table that DisplayData2 builds for the report. cmdPrintReport1_Click reads
    ''' its first table, so it has content only after a completed Process run.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in cmdPrintReport1_Click are
    ''' late-bound. The same instance is reused on every print, which works because the viewer's
    ''' DataSources are cleared before it is added.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmPTreport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing stays disabled until ShowData finds at least one row.
        cmdPrintReport1.Enabled = False

        With ListView1
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)   '0
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)   '1
            .Columns.Add("เลข ปปช.", 120, HorizontalAlignment.Center)   '2
            ' Width 0 hides the HN column while PID is still stored in the item, so subitem
            ' indexes 0 to 7 keep matching the numbered comments.
            .Columns.Add("HN", 0, HorizontalAlignment.Center)   '3
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)   '4
            .Columns.Add("การวินิจฉัย", 120, HorizontalAlignment.Left)   '5
            .Columns.Add("หัตถการ", 120, HorizontalAlignment.Left)   '6
            .Columns.Add("ค่าใช้จ่าย", 100, HorizontalAlignment.Right)   '7
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ' The wait cursor covers the synchronous query and list fill. ShowData sets the print
        ' button itself according to the result.
        Cursor.Current = Cursors.WaitCursor
        cmdPrintReport1.Enabled = False
        ListView1.Items.Clear()

        ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        Dim Str As String = ""
        Dim tmpMonth As String = ""

        Dim FieldName As String = ""
        Dim Table As String = ""
        Dim Condition As String = ""

        Dim strUC As String = ""

        ' When CheckBox1 is ticked, an extra INSTYPE filter is spliced into the WHERE clause ahead
        ' of the CHARGEITEM test.
        If CheckBox1.Checked = True Then
            Str = " AND INSTYPE = '0100' "
        End If

        ' Returns one row per visit: the GROUP BY on A.SEQ sums SERVICEPRICE and COST over that
        ' visit's procedure rows, and the person columns come from the grouped rows.
        FieldName = "A.PID,A.ROWID,CID,PRENAME,NAME,LNAME,A.DATE_SERV,A.SEQ,SUM(B.SERVICEPRICE) AS S_SERVICEPRICE,SUM(B.COST) AS S_COST"

        Table = "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN m_person D ON(A.PID = D.PID) "

        ' Both dates become unquoted eight-digit numbers. The picker is formatted as yyyyMMdd, 543
        ' is subtracted from the first four digits, and MMdd is appended: "25670115" gives 2567 -
        ' 543 = 2024, then 20240115. The range includes both ends, and DisplayData2 adds 543 back
        ' when it shows DATE_SERV.
        Condition = " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & Str & " AND CHARGEITEM = '14' GROUP BY A.SEQ "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(FieldName, Table, Condition)

        ' Both branches keep the print button and Label17 in line with the row count. The count
        ' gets thousands separators, so 1234 shows as 1,234.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)

            cmdPrintReport1.Enabled = True

            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False

            Label17.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Walks the grouped visit rows once and adds a ListView item and a matching report row for
    ''' each one. Every visit needs two more queries, one for diagnosis codes and one for procedure
    ''' codes.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim arr As String() = Nothing

        Dim Column1 As DataColumn
        Dim Column2 As DataColumn
        Dim Column3 As DataColumn
        Dim Column4 As DataColumn
        Dim Column5 As DataColumn
        Dim Column6 As DataColumn

        Dim Column7 As DataColumn
        Dim Column8 As DataColumn
        Dim Column9 As DataColumn
        Dim Column10 As DataColumn
        Dim Column11 As DataColumn
        Dim Column12 As DataColumn
        Dim Column13 As DataColumn
        Dim Column14 As DataColumn
        Dim Column15 As DataColumn
        Dim Column16 As DataColumn

        Dim Row As DataRow
        Dim Row2 As DataRow

        Dim Item As ListViewItem

        Dim tmpFName As String = "",
            tmpLName As String = "",
            tmpPID As String = "",
            tmpFullName As String = "",
            tmpCID As String = "",
            tmpAddr As String = "",
            tmpDateSERV As String = "",
            tmpSEQ As String = "",
            tmpPttype As String = "",
            tmpPttypeName As String = "",
            tmpMain As String = "",
            tmpInstype As String = "",
            tmpDob As String = "",
            tmpSex As String = "",
            tmpTypearea As String = "",
            tmpDiag As String = "",
            tmpAge As String = ""

        Dim tmpAccidentPlace As String = "",
            tmpAccidentType As String = "",
            tmpCAType As String = ""

        Dim strNo As String = "",
            strCode As String = ""
        Dim strto As String = ""

        ' The report table has sixteen string columns, added in name order from FIELD1 to FIELD16.
        ' Only FIELD1 to FIELD9 are filled below, and the rest stay DBNull.
        Dim dtData As DataTable = New DataTable

        dtData.Clear()
        '1
        Column1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Column7 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Column8 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Column9 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Column10 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Column11 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Column12 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Column13 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Column14 = New DataColumn("FIELD9", Type.GetType("System.String"))

        Column2 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Column3 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Column4 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Column5 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Column15 = New DataColumn("FIELD14", Type.GetType("System.String"))
        Column16 = New DataColumn("FIELD15", Type.GetType("System.String"))
        Column6 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dtData.Columns.Add(Column1)
        dtData.Columns.Add(Column7)
        dtData.Columns.Add(Column8)
        dtData.Columns.Add(Column9)
        dtData.Columns.Add(Column10)
        dtData.Columns.Add(Column11)
        dtData.Columns.Add(Column12)
        dtData.Columns.Add(Column13)
        dtData.Columns.Add(Column14)
        dtData.Columns.Add(Column2)
        dtData.Columns.Add(Column3)
        dtData.Columns.Add(Column4)
        dtData.Columns.Add(Column5)
        dtData.Columns.Add(Column15)
        dtData.Columns.Add(Column16)
        dtData.Columns.Add(Column6)

        tmpFullName = ""
        tmpCID = ""
        tmpPID = ""
        tmpPttype = ""
        tmpDateSERV = ""
        tmpSEQ = ""
        tmpAddr = ""
        tmpDob = ""
        tmpDiag = ""
        tmpAge = ""

        Dim tmpVstdate As String = ""
        Dim tmpDiagname As String = ""
        Dim tmpProcedname As String = ""
        Dim tmpProcedcode As String = ""

        Dim dsDiag As DataSet
        Dim dsDiag2 As DataSet

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)

                ' Drops any table left from an earlier run. dtData itself is attached only once,
                ' after the loop ends.
                dsRpt.Tables.Clear()

                Row2 = dtData.NewRow

                ' strNo is the 1-based position, used both as the list text and as FIELD2.
                strNo = (i + 1).ToString
                Item = ListView1.Items.Add(strNo)

                '1
                If Not IsDBNull(Row.Item("DATE_SERV")) Then
                    ' Adds 543 to the stored year before ParseExact with the current culture,
                    ' which reverses the subtraction in ShowData. For example, 20240115 becomes
                    ' 25670115 and is shown as day, short month and four-digit year.
                    Item.SubItems.Add(Date.ParseExact(CDbl(Row.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & Row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    tmpVstdate = Date.ParseExact(CDbl(Row.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & Row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    Item.SubItems.Add("")

                End If
                '2
                If Not IsDBNull(Row.Item("CID")) Then
                    ' A failed Decode of CID only puts error text in this cell and blanks tmpCID.
                    ' The row is still added.
                    Try
                        Item.SubItems.Add(Decode(Row.Item("CID")))
                        tmpCID = Decode(Row.Item("CID"))
                    Catch ex As Exception
                        Item.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try

                Else
                    Item.SubItems.Add("-")

                End If
                '3
                If Not IsDBNull(Row.Item("PID")) Then
                    Item.SubItems.Add(Row.Item("PID"))
                Else
                    Item.SubItems.Add("-")

                End If
                '4
                If Not IsDBNull(Row.Item("PRENAME")) Then
                    ' The PRENAME code is turned into title text by a lookup. That text is
                    ' prefixed, with no space, to the decoded first name.
                    tmpFName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Row.Item("PRENAME"))
                End If
                ' Decoding runs twice, once for the list and once for the report. An exception in
                ' either replaces the list name with error text and leaves the report name empty.
                Try
                    Item.SubItems.Add(tmpFName & Decode(Row.Item("NAME")) & " " & Decode(Row.Item("LNAME")))
                    tmpFullName = tmpFName & Decode(Row.Item("NAME")) & " " & Decode(Row.Item("LNAME"))
                Catch ex As Exception
                    Item.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpFullName = ""
                End Try
                '6
                dsDiag = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE", "m_diagnosis_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Row.Item("SEQ").ToString) & "'")
                ' Codes are joined with commas in the order they are returned, so rows A and B
                ' give "A,B". With no rows the cell is left empty.
                If dsDiag.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To dsDiag.Tables(0).Rows.Count - 1
                        If j = 0 Then
                            tmpDiag = dsDiag.Tables(0).Rows(j).Item("DIAGCODE")
                        Else
                            tmpDiag &= "," & dsDiag.Tables(0).Rows(j).Item("DIAGCODE")
                        End If
                    Next
                Else
                    tmpDiag = ""
                End If
                Item.SubItems.Add(tmpDiag)
                '7
                dsDiag2 = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE", "m_procedure_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Row.Item("SEQ").ToString) & "' AND CHARGEITEM = '14' ")
                If dsDiag2.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To dsDiag2.Tables(0).Rows.Count - 1
                        If j = 0 Then
                            tmpProcedcode = dsDiag2.Tables(0).Rows(j).Item("PROCEDCODE")
                        Else
                            tmpProcedcode &= "," & dsDiag2.Tables(0).Rows(j).Item("PROCEDCODE")
                        End If
                    Next
                Else
                    tmpProcedcode = ""
                End If
                Item.SubItems.Add(tmpProcedcode)
                '8
                Item.SubItems.Add(CDbl(Row.Item("S_SERVICEPRICE")).ToString("#,##0.00"))

                ' Items at even indexes, meaning the first, third, fifth and so on, get a yellow
                ' background for banding.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.FromArgb(255, 255, 128)
                End If

                ' The report header text is repeated on every row. It holds the name returned for
                ' vHcode, with one text fragment replaced by a longer one, then a line break, then
                ' both picker dates with full month names.
                Row2.Item("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการตั้งแต่วันที่ " & Me.DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                Row2.Item("FIELD2") = strNo
                '1
                Row2.Item("FIELD3") = Date.ParseExact(CDbl(Row.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & Row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                Row2.Item("FIELD4") = Row.Item("PID")
                Row2.Item("FIELD5") = tmpCID
                Row2.Item("FIELD6") = tmpFullName

                Row2.Item("FIELD7") = tmpDiag
                Row2.Item("FIELD8") = tmpProcedcode
                Row2.Item("FIELD9") = Row.Item("S_SERVICEPRICE")

                ' Rows go into dtData in the same order as the list items, so FIELD2 matches the
                ' list numbering.
                dtData.Rows.Add(Row2)
            Next
            ListView1.EndUpdate()

            ' dtData becomes dsRpt's only table, which the print handler reads as Tables(0).
            dsRpt.Tables.Add(dtData)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error003", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim Param As ReportParameter

        Param = New ReportParameter("RateId")

        ' The RDLC file is loaded from a Reports folder beside the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPT.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must equal the dataset name defined inside rptPT.rdlc, or the report cannot
        ' bind its fields.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' The viewer is shown only when ClsLicense.strForTest is not "1". Otherwise the report is
        ' set up but never displayed.
        If ClsLicense.strForTest = "1" Then
            '-------------- For Test ---------------
        Else
            '-------------- For Release ---------------
            frm.ShowDialog()
        End If

    End Sub

End Class
