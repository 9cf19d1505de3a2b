' Builds a community-service visit report window, with a summary view and a detail view. The load
' handler fills the village picker and lays out two list views. The process button runs a grouped
' count per activity, and the show button lists individual visits; both use the chosen date range
' and can be narrowed to one village or activity. Each display routine fills its list view and,
' alongside it, a string-only DataTable that it stores in a form-level DataSet: dsRpt2 for the
' summary and dsRpt for the detail. The print buttons pass those stored tables to a local RDLC
' report, so they are enabled only after a query returns rows, and the activity picker used by the
' detail filter is filled only by the summary query.
Imports System.Drawing
Imports Microsoft.Reporting.WinForms
Public Class frmRptHomeVisit
    ''' <summary>
    ''' Holds the detail table built by DisplayData2; cmdPrintReport2 reads its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the summary table built by DisplayData; cmdPrintReport1 reads its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object used late-bound; both print handlers reuse this
    ''' one instance and overwrite its Name and Value each time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpUpdate As String = ""

    Private Sub frmRptHomeVisit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print buttons start disabled because the report tables do not exist until a query
        ' has returned rows.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False

        Dim result1 As DataSet
        ' Each village item's value is the tambol id joined to the village number, the same shape
        ' that ShowData and ShowData2 compare against CONCAT(D.TAMBON,D.VILLAGE); if the lookup
        ' returns no rows the combo stays unbound.
        result1 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT('ม.',VILLAGE,' ต.',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If result1.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = result1.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            .Columns.Add("รหัสกิจกรรม", 100, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรม", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 80, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Zero-width columns such as ROWID and birth date stay in the control so that
            ' DisplayData2's subitems line up by position; every row must add exactly ten values
            ' in this order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่เยี่ยม", 120, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรม", 200, HorizontalAlignment.Left)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim result1 As DataSet
        Dim cVillage As String = ""
        If chkVill.Checked = True Then
            ' Backslashes and single quotes are doubled so the selected value stays a literal
            ' inside the single-quoted SQL string.
            cVillage = " AND CONCAT(D.TAMBON,D.VILLAGE) = '" & Replace(Replace(CStr(cboVillage.SelectedValue), "\", "\\"), "'", "''") & "'"
        Else
            cVillage = ""
        End If

        ' Groups visits by activity: P_COUNT counts distinct people and C_COUNT counts visit rows,
        ' so one person seen three times for one activity adds 1 and 3. Only rows with STATUS_AF
        ' '1' count. The picker dates are formatted yyyyMMdd, the first four digits have 543
        ' subtracted (subtraction binds tighter than &) and MMdd is joined back, so 25670115
        ' becomes 20240115; both bounds are inclusive and unquoted.
        result1 = ClsBusiness.Lc_Business.SELECT_TABLE("COMSERVICE,COMSERVICE_DESC,COUNT(DISTINCT(A.PID)) AS P_COUNT,COUNT(A.PID) AS C_COUNT", _
                                  "m_community_service A JOIN l_comservice B ON(A.COMSERVICE = B.COMSERVICE_CODE) JOIN m_person C ON(A.PID = C.PID) JOIN m_home D ON(C.HID = D.HID) ", " WHERE (A.STATUS_AF = '1') AND (A.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(4, 4) & " AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(4, 4) & " )" & cVillage & "   GROUP BY COMSERVICE ")

        ' Only a non-empty result enables printing and rebinds the activity picker; an empty
        ' result clears the list and unbinds the picker, leaving ShowData2's activity filter
        ' without choices.
        If result1.Tables(0).Rows.Count > 0 Then
            DisplayData(result1)
            cmdPrintReport1.Enabled = True

            cboComServ.DataSource = Nothing
            With cboComServ
                .DataSource = result1.Tables(0)
                .DisplayMember = "COMSERVICE_DESC"
                .ValueMember = "COMSERVICE"
                .SelectedIndex = 0
            End With
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cboComServ.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per activity plus a totals line, and builds a parallel
    ''' ten-column string table for the summary report; only the first seven columns are filled, and
    ''' the header text is repeated in every row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strData() As String = Nothing
        Dim objDT As DataTable
        Dim objListItem As ListViewItem
        Dim dcl_FLD1 As DataColumn
        Dim dcl_FLD2 As DataColumn
        Dim dcl_FLD3 As DataColumn
        Dim dcl_FLD4 As DataColumn
        Dim dcl_FLD5 As DataColumn
        Dim dcl_FLD6 As DataColumn
        Dim dcl_FLD7 As DataColumn
        Dim dcl_FLD8 As DataColumn
        Dim dcl_FLD9 As DataColumn
        Dim dcl_FLD10 As DataColumn

        Dim intI As Integer = 0
        Dim i_amt1 As Integer = 0
        Dim i_amt2 As Integer = 0
        Dim i_amt3 As Integer = 0
        Dim i_amt4 As Integer = 0
        Dim i_amt5 As Integer = 0
        Dim i_amt6 As Integer = 0
        Dim i_amt7 As Integer = 0
        Dim i_amt8 As Integer = 0
        Dim amt1 As Integer = 0
        Dim amt2 As Integer = 0
        Dim amt3 As Integer = 0
        Dim tmpPID As String = ""

        objDT = New DataTable
        objDT.Clear()
        dcl_FLD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcl_FLD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dcl_FLD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dcl_FLD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        ' This column is spelled FEILD5 and the row is filled through the same spelling below; the
        ' two must stay identical or the assignment throws.
        dcl_FLD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        dcl_FLD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dcl_FLD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dcl_FLD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dcl_FLD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dcl_FLD10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        objDT.Columns.Add(dcl_FLD1)
        objDT.Columns.Add(dcl_FLD2)
        objDT.Columns.Add(dcl_FLD3)
        objDT.Columns.Add(dcl_FLD4)
        objDT.Columns.Add(dcl_FLD5)
        objDT.Columns.Add(dcl_FLD6)
        objDT.Columns.Add(dcl_FLD7)
        objDT.Columns.Add(dcl_FLD8)
        objDT.Columns.Add(dcl_FLD9)
        objDT.Columns.Add(dcl_FLD10)

        Try
            ListView1.Items.Clear()

            For intI = 0 To ds.Tables(0).Rows.Count - 1
                Dim dtRow As DataRow
                dtRow = ds.Tables(0).Rows(intI)
                ' Clearing dsRpt2 on each pass keeps at most one table in it, so a rerun replaces
                ' the previous report data instead of adding a second table.
                dsRpt2.Tables.Clear()
                Dim objDRow As DataRow

                objDRow = objDT.NewRow

                objListItem = ListView1.Items.Add(dtRow("COMSERVICE"))
                objListItem.SubItems.Add(dtRow("COMSERVICE_DESC"))
                objListItem.SubItems.Add(CInt(dtRow("P_COUNT")).ToString("#,##0"))
                objListItem.SubItems.Add(CInt(dtRow("C_COUNT")).ToString("#,##0"))
                ' Even-indexed lines (0, 2, 4 and so on) get a tinted background for striping.
                If objListItem.Index Mod 2 = 0 Then
                    objListItem.BackColor = Color.MintCream
                End If
                ' Running totals for the footer line: with rows of 3 and 5 people, the footer
                ' shows 8.
                i_amt1 = i_amt1 + CInt(dtRow("P_COUNT"))
                i_amt2 = i_amt2 + CInt(dtRow("C_COUNT"))

                ' The unit name is fetched on every row using the global vHcode, with its
                ' abbreviated prefix replaced by the full form for the printed header.
                objDRow.Item("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                objDRow.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                If chkVill.Checked = False Then
                    objDRow.Item("FIELD3") = "แสดงข้อมูลภาพรวมทั้งหมด"
                Else
                    objDRow.Item("FIELD3") = "แสดงข้อมูล " & cboVillage.Text
                End If
                objDRow.Item("FIELD4") = dtRow("COMSERVICE")
                objDRow.Item("FEILD5") = dtRow("COMSERVICE_DESC")
                objDRow.Item("FIELD6") = dtRow("P_COUNT")
                objDRow.Item("FIELD7") = dtRow("C_COUNT")

                objDT.Rows.Add(objDRow)
            Next
            ' Attached once after the loop so the report receives every activity row in a single
            ' table.
            dsRpt2.Tables.Add(objDT)
            ' The totals line goes only into the list view, not into objDT, so the report gets the
            ' per-activity rows alone.
            objListItem = ListView1.Items.Add("")
            objListItem.SubItems.Add("รวม")
            objListItem.SubItems.Add(i_amt1.ToString("#,##0"))
            objListItem.SubItems.Add(i_amt2.ToString("#,##0"))


        Catch Exception As Exception
            ' Any failure while building the list is shown in a dialog and the method returns
            ' normally.
            MessageBox.Show(Exception.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData2()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Lists individual visits in the same date window as ShowData, optionally narrowed by village
    ''' and by the activity chosen in cboComServ, ordered by visit date and then name.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim result1 As DataSet
        Dim cVDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4))

        Dim cName As String = ""
        Dim cVillage As String = ""
        Dim tmpTitle3 As String = ""
        Dim cComServ As String = ""
        Dim cComServDesc As String = ""
        If chkVill.Checked = True Then
            cVillage = " AND CONCAT(D.TAMBON,D.VILLAGE) = '" & Replace(Replace(CStr(cboVillage.SelectedValue), "\", "\\"), "'", "''") & "'"
        Else
            cVillage = ""
        End If
        If CheckBox1.Checked = True Then
            ' The activity value comes from cboComServ, which only ShowData fills, so this filter
            ' has choices only after the summary has run.
            cComServ = " AND COMSERVICE = '" & Replace(Replace(CStr(cboComServ.SelectedValue), "\", "\\"), "'", "''") & "'"
        Else
            cComServ = ""
        End If
        ' Uses the same date-bound conversion as ShowData; each result row becomes one list line
        ' and one report row.
        result1 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,C.CID,PRENAME,NAME,LNAME,BIRTH,COMSERVICE,COMSERVICE_DESC,A.DATE_SERV,D.HOUSE,D.VILLAGE,D.TAMBON,D.CHANGWAT,D.AMPUR", _
                                  "m_community_service A JOIN l_comservice B ON(A.COMSERVICE = B.COMSERVICE_CODE) JOIN m_person C ON(A.PID = C.PID) JOIN m_home D ON(C.HID = D.HID) ", " WHERE (A.STATUS_AF = '1') AND (A.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd")).Substring(4, 4) & " AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(0, 4) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd")).Substring(4, 4) & " )" & cVillage & cComServ & " ORDER BY DATE_SERV,NAME,LNAME ")

        If result1.Tables(0).Rows.Count > 0 Then
            DisplayData2(result1)
            ' The count is formatted with thousands separators, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & result1.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per visit and builds a fourteen-column string table for the
    ''' detail report, of which FIELD2 through FIELD12 are filled. Name and CID values pass through
    ''' ModEnCrypt.Decode; if a decode throws, that cell shows a placeholder text and the row is
    ''' still added.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strData() As String = Nothing
        Dim objDT As DataTable
        Dim objListItem As ListViewItem
        Dim dcl_FLD1 As DataColumn
        Dim dcl_FLD2 As DataColumn
        Dim dcl_FLD3 As DataColumn
        Dim dcl_FLD4 As DataColumn
        Dim dcl_FLD5 As DataColumn
        Dim dcl_FLD6 As DataColumn
        Dim dcl_FLD7 As DataColumn
        Dim dcl_FLD8 As DataColumn
        Dim dcl_FLD9 As DataColumn
        Dim dcl_FLD10 As DataColumn
        Dim dcl_FLD11 As DataColumn
        Dim dcl_FLD12 As DataColumn
        Dim dcl_FLD13 As DataColumn
        Dim dcl_FLD14 As DataColumn
        Dim tmpPreName As String = ""
        Dim tmpPID As String = ""
        Dim tmpAddr As String = ""
        Dim tmpComService As String = ""
        Dim tmptitle3 As String = ""
        Dim strServiceDate As String = ""
        Dim strComService As String = ""
        Dim strCID As String = ""
        Dim strName As String = ""
        Dim strAge As String = ""
        Dim strAddress As String = ""
        Dim strDate As String = ""
        Dim setRow As String = ""

        objDT = New DataTable
        objDT.Clear()
        dcl_FLD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dcl_FLD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dcl_FLD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dcl_FLD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dcl_FLD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dcl_FLD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dcl_FLD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dcl_FLD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dcl_FLD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dcl_FLD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dcl_FLD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dcl_FLD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dcl_FLD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dcl_FLD14 = New DataColumn("FIELD14", Type.GetType("System.String"))

        objDT.Columns.Add(dcl_FLD1)
        objDT.Columns.Add(dcl_FLD2)
        objDT.Columns.Add(dcl_FLD3)
        objDT.Columns.Add(dcl_FLD4)
        objDT.Columns.Add(dcl_FLD5)
        objDT.Columns.Add(dcl_FLD6)
        objDT.Columns.Add(dcl_FLD7)
        objDT.Columns.Add(dcl_FLD8)
        objDT.Columns.Add(dcl_FLD9)
        objDT.Columns.Add(dcl_FLD10)
        objDT.Columns.Add(dcl_FLD11)
        objDT.Columns.Add(dcl_FLD12)
        objDT.Columns.Add(dcl_FLD13)
        objDT.Columns.Add(dcl_FLD14)

        tmptitle3 = ""
        strName = ""
        strAddress = ""
        strCID = ""
        strAge = ""
        strServiceDate = ""
        setRow = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds off repainting while rows are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()

            For intI As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dtRow As DataRow
                dtRow = ds.Tables(0).Rows(intI)
                ' Cleared on every pass so dsRpt ends with only the table added after the loop.
                dsRpt.Tables.Clear()
                Dim objDRow As DataRow


                objDRow = objDT.NewRow

                ' One-based running number for the report, so the first query row is numbered 1.
                setRow = (intI + 1).ToString
                If Not IsDBNull(dtRow("ROWID")) Then
                    ' ROWID goes in the zero-width first column; a null becomes an empty string so
                    ' the column count stays fixed.
                    objListItem = ListView2.Items.Add(dtRow("ROWID"))
                Else
                    objListItem = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dtRow("PID")) Then
                    objListItem.SubItems.Add(dtRow("PID"))
                    tmpPID = dtRow("PID")
                Else
                    objListItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dtRow("HN")) Then
                    objListItem.SubItems.Add(dtRow("HN"))
                Else
                    objListItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dtRow("CID")) Then
                    Try
                        ' Decode runs twice, once for the list and once for the report string; if
                        ' it throws, the list shows a placeholder and the report gets an empty
                        ' CID.
                        objListItem.SubItems.Add(ModEnCrypt.Decode(dtRow("CID")))
                        strCID = ModEnCrypt.Decode(dtRow("CID"))
                    Catch ex As Exception
                        objListItem.SubItems.Add("ข้อมูลผิดพลาด")
                        strCID = ""
                    End Try

                Else
                    objListItem.SubItems.Add("-")
                End If


                If Not IsDBNull(dtRow("PRENAME")) Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dtRow("PRENAME"))
                End If

                Try
                    ' The prename code is looked up as text and prefixed to the decoded first
                    ' name, followed by a space and the decoded last name.
                    objListItem.SubItems.Add(tmpPreName & ModEnCrypt.Decode(dtRow("NAME")) & " " & ModEnCrypt.Decode(dtRow("LNAME")))
                    strName = tmpPreName & ModEnCrypt.Decode(dtRow("NAME")) & " " & ModEnCrypt.Decode(dtRow("LNAME"))
                Catch ex As Exception
                    objListItem.SubItems.Add("ข้อมูลผิดพลาด")
                    strName = ""
                End Try


                ' Both branches add two subitems, birth date and age, so the following columns
                ' stay aligned with the headers.
                If IsDBNull(dtRow("BIRTH")) Then
                    objListItem.SubItems.Add("")
                    objListItem.SubItems.Add("")
                Else
                    ' The stored yyyyMMdd year is shifted by +543 before parsing with the current
                    ' culture, mirroring the -543 applied to picker dates in the queries; a stored
                    ' 20100301 is parsed from 25530301.
                    Dim strBirth As String = (dtRow("BIRTH").ToString.Substring(0, 4) + 543 & dtRow("BIRTH").ToString.Substring(4, 4))
                    Dim TestDate As DateTime = DateTime.ParseExact((strBirth).ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' CheckDate receives the parsed date as dd/MM/yyyy; when it returns False both
                    ' cells stay empty.
                    Dim bCheckB As Boolean = CheckDate(TestDate.ToString("dd/MM/yyyy"))
                    If bCheckB = True Then
                        Dim strB As DateTime = DateTime.ParseExact((strBirth).ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' The visit date gets the same +543 shift, so both ends of the age span
                        ' are parsed the same way.
                        Dim E As DateTime = DateTime.ParseExact((dtRow("DATE_SERV").ToString.Substring(0, 4) + 543 & dtRow("DATE_SERV").ToString.Substring(4, 4)).ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim cy, cm, cd As Integer
                        Dim rtnString As String = Nothing
                        cy = 0
                        cm = 0
                        cd = 0
                        If strB < E Then
                            Dim d As TimeSpan = (E.Subtract(strB))
                            ' The span's ticks become a DateTime counted from 1 January of year 1,
                            ' so subtracting 1 from its year, month and day gives elapsed units: a
                            ' 400-day span lands on 5 February of year 2, giving 1 year, 1 month,
                            ' 4 days.
                            Dim dB As New DateTime(d.Ticks)
                            cy = dB.Year - 1
                            cm = dB.Month - 1
                            cd = dB.Day - 1
                            rtnString = cy.ToString & " ปี " & cm.ToString & " เดือน " & cd.ToString & " วัน "
                            ' Only the whole years go into the age column and the report; a birth
                            ' date that is not before the visit shows a dash.
                            strAge = cy.ToString
                        Else
                            rtnString = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAge = "-"
                        End If
                        objListItem.SubItems.Add(DateTime.ParseExact((strBirth).ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        objListItem.SubItems.Add(strAge)
                        strDate = strAge
                    Else
                        objListItem.SubItems.Add("")
                        objListItem.SubItems.Add("")
                    End If
                End If


                If Not IsDBNull(dtRow("HOUSE")) Then
                    ' CInt turns a stored village such as 05 into 5, and the tambon name is looked
                    ' up from CHANGWAT, AMPUR and TAMBON concatenated in that order.
                    objListItem.SubItems.Add(dtRow("HOUSE") & " หมู่ " & CInt(dtRow("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dtRow("CHANGWAT") & dtRow("AMPUR") & dtRow("TAMBON")))
                    strAddress = dtRow("HOUSE") & " หมู่ " & CInt(dtRow("VILLAGE")).ToString("0") & " " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dtRow("CHANGWAT") & dtRow("AMPUR") & dtRow("TAMBON"))
                Else
                    objListItem.SubItems.Add("ไม่บันทึก")
                    strAddress = ""
                End If
                If Not IsDBNull(dtRow("DATE_SERV")) Then
                    ' Shown as d MMM yyyy after the same +543 shift used for birth dates.
                    objListItem.SubItems.Add(DateTime.ParseExact((dtRow("DATE_SERV").ToString.Substring(0, 4) + 543 & dtRow("DATE_SERV").ToString.Substring(4, 4)).ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    strServiceDate = DateTime.ParseExact((dtRow("DATE_SERV").ToString.Substring(0, 4) + 543 & dtRow("DATE_SERV").ToString.Substring(4, 4)).ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    objListItem.SubItems.Add("")
                End If
                If objListItem.Index Mod 2 = 0 Then
                    objListItem.BackColor = Color.MintCream
                End If

                If Not IsDBNull(dtRow("COMSERVICE_DESC")) Then
                    objListItem.SubItems.Add(dtRow("COMSERVICE_DESC"))
                Else
                    objListItem.SubItems.Add("")
                End If


                ' FIELD2 packs the unit name and the date range onto two lines with vbCrLf; FIELD1
                ' is never set in this table.
                objDRow.Item("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ประมวลผลระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                ' The third header line combines the village choice with the activity choice, so
                ' both checkbox states show on the printed report.
                If chkVill.Checked = False Then
                    tmptitle3 = "แสดงข้อมูลภาพรวมทั้งหมด"
                Else
                    tmptitle3 = "แสดงข้อมูล " & cboVillage.Text
                End If
                If CheckBox1.Checked = False Then
                    tmptitle3 = tmptitle3 & ""
                Else
                    tmptitle3 = tmptitle3 & "           กิจกรรมที่ให้บริการ : " & cboComServ.Text
                End If

                objDRow.Item("FIELD3") = tmptitle3
                objDRow.Item("FIELD4") = setRow
                ' PID, HN and COMSERVICE_DESC are copied straight from the query row, so a
                ' database null stays null in the report table even where the list shows a dash.
                objDRow.Item("FIELD5") = dtRow("PID")
                objDRow.Item("FIELD6") = dtRow("HN")
                objDRow.Item("FIELD7") = strCID
                objDRow.Item("FIELD8") = strName
                objDRow.Item("FIELD9") = strAge
                objDRow.Item("FIELD10") = strAddress
                objDRow.Item("FIELD11") = strServiceDate
                objDRow.Item("FIELD12") = dtRow("COMSERVICE_DESC")

                objDT.Rows.Add(objDRow)
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(objDT)
        Catch Exception As Exception
            ' The message appends the PID of the last row whose PID was read, pointing to the
            ' record being processed when the failure happened.
            MessageBox.Show(Exception.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the summary report: the source name DataSet10F must match the dataset name inside
    ''' rptComService1.rdlc, and dsRpt2.Tables(0) exists only after DisplayData has run, which is
    ''' why this button is enabled only after ShowData finds rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim View As New frmReportView
        Dim rParam As New ReportParameter("RateId")
        ' The report file is loaded from a Reports folder beside the executable.
        View.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptComService1.rdlc"
        View.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        View.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' The viewer is fully set up before this check, so the flag only decides whether the
        ' dialog opens.
        If ClsLicense.strForTest = "1" Then '--test mode--
            Exit Sub
        Else
            View.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Shows the detail report from dsRpt under the source name DataSet20F, following the same
    ''' steps as the summary print handler and skipping the dialog under the same flag.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim View As New frmReportView
        Dim rParam As New ReportParameter("RateId")
        View.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptComService1Name.rdlc"
        View.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        View.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then '--test mode--
            Exit Sub
        Else
            View.ShowDialog()
        End If
    End Sub

End Class
