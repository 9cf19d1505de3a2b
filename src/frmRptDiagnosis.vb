''' <summary>
''' Builds and displays outpatient diagnosis counts: a process button rebuilds day, month and year
''' summary tables from m_diagnosis_opd, and a run button queries one of them with period and
''' diagnosis-type filters into ListView1. Clicking a row in ListView1 lists the matching individual
''' visits and patients in ListView2. ShowUpdate runs on load and after processing; it puts the last
''' processing time in the title and refills cboGYEAR from the year table, so the year list only
''' reflects the last run. Years stored in the summary tables and shown in the combo are the
''' four-digit DATE_SERV year plus 543, while m_diagnosis_opd keeps DATE_SERV as yyyyMMdd, so
''' queries against it subtract 543 again.
''' </summary>
Public Class frmRptDiagnosis
    ''' <summary>
    ''' A SQL condition fragment with no leading keyword, set once on load. cmdRun_Click prefixes it
    ''' with " WHERE " or " AND " depending on which other filters are present.
    ''' </summary>
    Dim tmpOPDCode As String = ""
    ''' <summary>
    ''' Clears the result labels and defines both list columns before ShowUpdate fills the title and
    ''' year list. The ListView2 column order must match the order in which DisplayData2 adds
    ''' sub-items.
    ''' </summary>
    Private Sub frmRptDiagnosis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Label7.Text = ""

        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวน (คน)", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("ความหมาย (ไทย)", 300, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย (Eng)", 300, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Zero-width column that holds ROWID as the item text, so each patient row carries its
            ' record id without showing it.
            .Columns.Add("", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' Hidden birth date column, followed by the visible age column; DisplayData2 fills
            ' both from BIRTH.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            ' Hidden raw yyyyMMdd service date, kept next to the formatted date shown in the
            ' following column.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 90, HorizontalAlignment.Center)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Joined in field order from the six ClsICD strings; the result is used as a WHERE/AND
        ' condition, so it must be valid SQL on its own.
        tmpOPDCode = ClsICD.strICD10_1 & ClsICD.strICD10_2 & ClsICD.strICD10_3 & ClsICD.strICD10_4 & ClsICD.strICD10_5 & ClsICD.strICD10_End
        Call ShowUpdate()
    End Sub
    Private Sub ShowUpdate()
        Me.Text = "รายงานข้อมูลการให้รหัสการวินิจฉัยโรค"
        ' ROWID '2' of l_reports is the row ProcessAction_Diag_Day stamps. IFNULL turns NULL into
        ' an empty string, so the comparison below never sees DBNull.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE", "l_reports", " WHERE ROWID = '2' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim sDate As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' Requires at least 14 characters in yyyyMMddHHmmss form. The first four are added
                ' to 543 numerically and the other ten are appended, e.g. "20240115083000" becomes
                ' "25670115083000" before parsing. This reverses the minus 543 applied when the
                ' value is written.
                Dim y As DateTime = DateTime.ParseExact(((sDate.ToString.Substring(0, 4) + 543) & sDate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & y.ToString("d MMM yyyy HH:mm:ss") & ")"
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If

        ' Distinct years, newest first, so index 0 selects the latest one. If the year table is
        ' empty the combo keeps its previous binding.
        Dim dsYear As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CYEAR", "r_diagnosis_opd_year", " GROUP BY CYEAR ORDER BY CYEAR DESC")
        If dsYear.Tables(0).Rows.Count > 0 Then
            With cboGYEAR
                .DataSource = dsYear.Tables(0)
                .DisplayMember = "CYEAR"
                .ValueMember = "CYEAR"
                .SelectedIndex = 0
            End With
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the summary tables in day, month, year order, then refreshes the title and year
    ''' list so they show the new data.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Call ProcessAction_Diag_Day()
        Call ProcessAction_Diag_Month()
        Call ProcessAction_Diag_Year()
        Call ShowUpdate()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Recreates r_diagnosis_opd_day with one row per service date, diagnosis type and code. Rows
    ''' with STATUS_AF '8' are excluded. P_COUNT counts distinct PIDs and C_COUNT counts visit rows.
    ''' </summary>
    Private Sub ProcessAction_Diag_Day()
        Dim ds As New DataSet
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_diagnosis_opd_day")
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,SUBSTR(DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(DATE_SERV,1,4) AS CYEAR, SUBSTR(DATE_SERV,5,2) AS MYEAR, DATE_SERV,DIAGTYPE,DIAGCODE,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT", "m_diagnosis_opd", " WHERE STATUS_AF <> '8' GROUP BY DATE_SERV,DIAGTYPE,DIAGCODE ")

        Dim gDate As String = ""
        Dim cYear As String = ""
        Dim cMonth As String = ""
        Dim [cDate] As String = ""
        Dim HCode As String = ""
        Dim Type As String = ""
        Dim Code As String = ""
        Dim pCount As String = ""
        Dim cCount As String = ""

        If ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Try
                    ' CYEAR is a string; the + turns it into a number, so "2023" gives "2566".
                    ' Anything non-numeric throws and is stored as "0000" instead of stopping the
                    ' loop.
                    gDate = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                Catch ex As Exception
                    gDate = "0000"
                End Try

                ' Months 10 to 12 count toward the following year: DATE_SERV 20231105 gets 2567
                ' here but 2566 in gDate, while 20230915 gets 2566 in both.
                If ds.Tables(0).Rows(i)("MYEAR").ToString = "10" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "11" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "12" Then
                    Try
                        cYear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 544).ToString
                    Catch ex As Exception
                        cYear = "0000"
                    End Try
                Else
                    Try
                        cYear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                    Catch ex As Exception
                        cYear = "0000"
                    End Try
                End If


                HCode = ds.Tables(0).Rows(i)("HOSPCODE")
                cMonth = ds.Tables(0).Rows(i)("MONTH_SERV")
                [cDate] = ds.Tables(0).Rows(i)("DATE_SERV")
                Type = ds.Tables(0).Rows(i)("DIAGTYPE")
                Code = ds.Tables(0).Rows(i)("DIAGCODE")
                pCount = ds.Tables(0).Rows(i)("P_COUNT")
                cCount = ds.Tables(0).Rows(i)("C_COUNT")

                ' gDate is written to the CYEAR column and cYear to GYEAR. Every value, counts
                ' included, goes in as an escaped, quoted string literal.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_diagnosis_opd_day (HCODE,CYEAR,GYEAR,MONTH_SERV,DATE_SERV,DIAGTYPE,DIAGCODE,P_COUNT,C_COUNT)", SqlLiteral(HCode) & "," & SqlLiteral(gDate) & "," & SqlLiteral(cYear) & "," & SqlLiteral(cMonth) & "," & SqlLiteral([cDate]) & "," & SqlLiteral(Type) & "," & SqlLiteral(Code) & "," & SqlLiteral(pCount) & "," & SqlLiteral(cCount))

            Next

            ' Takes the first four characters of the server date minus 543, followed by the next
            ' ten; ShowUpdate adds the 543 back when displaying. This is reached only when the day
            ' query returned rows, so an empty source leaves D_UPDATE and USER_REC unchanged.
            Dim g As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & g & "',USER_REC = '" & vUSERID & "'", "ROWID = '2'")

        End If

    End Sub
    ''' <summary>
    ''' Same as the day pass, but grouped by the yyyyMM prefix of DATE_SERV, so P_COUNT counts
    ''' distinct patients per month rather than summing daily counts. CYEAR and GYEAR follow the
    ''' same rules as the day table.
    ''' </summary>
    Private Sub ProcessAction_Diag_Month()
        Dim ds As New DataSet

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_diagnosis_opd_month")
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,SUBSTR(DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(DATE_SERV,1,4) AS CYEAR, SUBSTR(DATE_SERV,5,2) AS MYEAR, DIAGTYPE,DIAGCODE,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT", "m_diagnosis_opd", " WHERE STATUS_AF <> '8' GROUP BY SUBSTR(DATE_SERV,1,6),DIAGTYPE,DIAGCODE ")

        Dim gDate As String = ""
        Dim cYear As String = ""
        Dim cMonth As String = ""
        Dim HCode As String = ""
        Dim Type As String = ""
        Dim Code As String = ""
        Dim pCount As String = ""
        Dim cCount As String = ""

        If ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Try
                    gDate = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                Catch ex As Exception
                    gDate = "0000"
                End Try

                If ds.Tables(0).Rows(i)("MYEAR").ToString = "10" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "11" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "12" Then
                    Try
                        cYear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 544).ToString
                    Catch ex As Exception
                        cYear = "0000"
                    End Try
                Else
                    Try
                        cYear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                    Catch ex As Exception
                        cYear = "0000"
                    End Try
                End If


                HCode = ds.Tables(0).Rows(i)("HOSPCODE")
                cMonth = ds.Tables(0).Rows(i)("MONTH_SERV")
                Type = ds.Tables(0).Rows(i)("DIAGTYPE")
                Code = ds.Tables(0).Rows(i)("DIAGCODE")
                pCount = ds.Tables(0).Rows(i)("P_COUNT")
                cCount = ds.Tables(0).Rows(i)("C_COUNT")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_diagnosis_opd_month (HCODE,CYEAR,GYEAR,MONTH_SERV,DIAGTYPE,DIAGCODE,P_COUNT,C_COUNT)", SqlLiteral(HCode) & "," & SqlLiteral(gDate) & "," & SqlLiteral(cYear) & "," & SqlLiteral(cMonth) & "," & SqlLiteral(Type) & "," & SqlLiteral(Code) & "," & SqlLiteral(pCount) & "," & SqlLiteral(cCount))

            Next


        End If

    End Sub
    ''' <summary>
    ''' Recreates r_diagnosis_opd_year grouped by the DATE_SERV year only, with no GYEAR column and
    ''' no shift for months 10 to 12. Its CYEAR values are the ones offered in cboGYEAR.
    ''' </summary>
    Private Sub ProcessAction_Diag_Year()
        Dim ds As New DataSet

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_diagnosis_opd_year")
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,SUBSTR(DATE_SERV,1,4) AS CYEAR, DIAGTYPE,DIAGCODE,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT", "m_diagnosis_opd", " WHERE STATUS_AF <> '8' GROUP BY SUBSTR(DATE_SERV,1,4),DIAGTYPE,DIAGCODE ")

        Dim gDate As String = ""
        Dim cMonth As String = ""
        Dim [cDate] As String = ""
        Dim HCode As String = ""
        Dim Code As String = ""
        Dim pCount As String = ""

        If ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Try
                    gDate = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                Catch ex As Exception
                    gDate = "0000"
                End Try

                ' The local names do not match their contents here: cMonth holds DIAGTYPE, cDate
                ' holds DIAGCODE, Code holds P_COUNT and pCount holds C_COUNT. They are inserted
                ' in that order.
                HCode = ds.Tables(0).Rows(i)("HOSPCODE")
                cMonth = ds.Tables(0).Rows(i)("DIAGTYPE")
                [cDate] = ds.Tables(0).Rows(i)("DIAGCODE")

                Code = ds.Tables(0).Rows(i)("P_COUNT")
                pCount = ds.Tables(0).Rows(i)("C_COUNT")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_diagnosis_opd_year (HCODE,CYEAR,DIAGTYPE,DIAGCODE,P_COUNT,C_COUNT)", SqlLiteral(HCode) & "," & SqlLiteral(gDate) & "," & SqlLiteral(cMonth) & "," & SqlLiteral([cDate]) & "," & SqlLiteral(Code) & "," & SqlLiteral(pCount))

            Next
        End If

    End Sub
    ''' <summary>
    ''' Queries the summary table that matches the selected period option and sums P_COUNT and
    ''' C_COUNT per code across hospitals and diagnosis types. The LEFT JOIN to l_icd10 keeps codes
    ''' that have no description.
    ''' </summary>
    Private Sub cmdRun_Click(sender As System.Object, e As System.EventArgs) Handles cmdRun.Click
        Label5.Text = ""
        Label7.Text = ""
        ListView2.Items.Clear()
        Dim ds As New DataSet
        Dim sSqlType As String = ""
        Dim sSqlOPD As String = ""

        If chkPdx.Checked = True Then
            sSqlType = " AND DIAGTYPE = '1'"
        End If

        ' sSqlOPD starts with WHERE only when no type filter precedes it. Options with a fixed
        ' WHERE below change that to AND.
        If chkOP.Checked = True Then
            If chkPdx.Checked = True Then
                sSqlOPD = " AND " & tmpOPDCode
            Else
                sSqlOPD = " WHERE " & tmpOPDCode
            End If
        End If


        If opt1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,DIAGCODE,DESC_THAI,DESC_ENG,VALID", "r_diagnosis_opd_year A LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE)", " WHERE CYEAR = '" & cboGYEAR.SelectedValue & "'" & sSqlType & sSqlOPD.ToString.Replace("WHERE", "AND") & " GROUP BY DIAGCODE ORDER BY P_COUNT+0 DESC ")
            Label5.Text = "ปี " & cboGYEAR.SelectedValue
        ElseIf opt0.Checked = True Then
            ' With no base WHERE, the type filter's AND becomes WHERE. With both boxes checked
            ' this gives " WHERE DIAGTYPE = '1' AND <condition>"; with only chkOP it is " WHERE
            ' <condition>"; with neither box the query is unfiltered.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,DIAGCODE,DESC_THAI,DESC_ENG,VALID", "r_diagnosis_opd_year A LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE)", " " & sSqlType.ToString.Replace("AND", "WHERE") & sSqlOPD & " GROUP BY DIAGCODE ORDER BY P_COUNT+0 DESC ")
            Label5.Text = "ทั้งหมด "
        ElseIf opt2.Checked = True Then
            ' Month index 0 becomes "01", compared with characters 5 and 6 of MONTH_SERV. CYEAR
            ' here is the plus-543 year, the same form as the combo value.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,DIAGCODE,DESC_THAI,DESC_ENG,VALID", "r_diagnosis_opd_month A LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE)", " WHERE CYEAR = '" & cboGYEAR.SelectedValue & "' AND SUBSTR(MONTH_SERV,5,2) = '" & (cboMonth.SelectedIndex + 1).ToString("00") & "'" & sSqlType & sSqlOPD.ToString.Replace("WHERE", "AND") & " GROUP BY DIAGCODE ORDER BY P_COUNT+0 DESC ")
            Label5.Text = "เดือน " & cboMonth.Text & " ปี " & cboGYEAR.SelectedValue
        ElseIf opt3.Checked = True Then
            ' The picker date is formatted as yyyyMMdd and 543 is subtracted from its first four
            ' characters, so "25670115" becomes "20240115". This matches the raw DATE_SERV stored
            ' in the day table.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,DIAGCODE,DESC_THAI,DESC_ENG,VALID", "r_diagnosis_opd_day A LEFT JOIN l_icd10 B ON(A.DIAGCODE = B.CODE)", " WHERE DATE_SERV = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'" & sSqlType & sSqlOPD.ToString.Replace("WHERE", "AND") & " GROUP BY DIAGCODE ORDER BY P_COUNT+0 DESC ")
            Label5.Text = "วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy")
        End If

        ' An empty result clears ListView1 directly, because DisplayData is called only when rows
        ' exist.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 with one item per code, counts formatted with thousands separators.
    ''' Background colours are applied in order, so later rules win: alternate rows get MintCream,
    ''' codes with no Thai description get LightPink, and codes with VALID "F" get Orange.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim item As String() = Nothing

        Try
            Dim i As Integer
            ListView1.Items.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1

                Dim row As DataRow = ds.Tables(0).Rows(i)

                Dim lvi As ListViewItem = ListView1.Items.Add(row("DIAGCODE"))
                lvi.SubItems.Add(CInt(row("P_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(row("C_COUNT")).ToString("#,##0"))

                ' A DBNull description means the LEFT JOIN found no l_icd10 row for this code.
                If IsDBNull(row("DESC_THAI")) Then
                    lvi.SubItems.Add("****ไม่มีรหัสนี้ใน icd9cm หรือ icd10tm****")
                Else
                    lvi.SubItems.Add(row("DESC_THAI"))
                End If

                If IsDBNull(row("DESC_ENG")) Then
                    lvi.SubItems.Add("****ไม่มีรหัสนี้ใน icd10 หรือ icd10tm****")
                Else
                    lvi.SubItems.Add(row("DESC_ENG"))
                End If

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                'Change BackColor  for no desc code
                If IsDBNull(row("DESC_THAI")) Then
                    lvi.BackColor = Color.LightPink
                End If


                'Change BackColor  Not Valid = F
                If Not IsDBNull(row("VALID")) Then
                    If Not IsDBNull(row("VALID")) And row("VALID") = "F" Then
                        lvi.BackColor = Color.Orange
                    End If
                End If

            Next

        Catch ex As Exception
            ' Any failure stops the loop, so the list keeps the items added so far.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Lists the visits behind the selected code by querying m_diagnosis_opd directly, with the
    ''' same STATUS_AF filter and the same period option as the summary.
    ''' </summary>
    Private Sub ListView1Action()
        Dim rdsPatient As DataSet = Nothing
        Dim DIAGCODE As String = ""

        ' With several selected items the last one wins. With none selected, DIAGCODE stays empty.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1

            Dim item As ListViewItem = ListView1.SelectedItems(i)

            DIAGCODE = item.SubItems(0).Text

        Next

        Label6.Text = DIAGCODE
        Cursor.Current = Cursors.WaitCursor

        If opt1.Checked = True Then
            ' The combo year is converted back to the DATE_SERV year, e.g. "2566" minus 543 gives
            ' 2023. This matches how the year table's CYEAR was derived.
            rdsPatient = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV", "m_diagnosis_opd A JOIN m_person B ON(A.PID = B.PID)", "WHERE A.STATUS_AF <> '8' AND DIAGCODE = " & SqlLiteral(DIAGCODE) & " AND SUBSTR(DATE_SERV,1,4) = '" & cboGYEAR.SelectedValue - 543 & "' ORDER BY DATE_SERV,CID,NAME,LNAME ")
        ElseIf opt0.Checked = True Then
            rdsPatient = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV", "m_diagnosis_opd A JOIN m_person B ON(A.PID = B.PID)", "WHERE A.STATUS_AF <> '8' AND DIAGCODE = " & SqlLiteral(DIAGCODE) & "  ORDER BY DATE_SERV,CID,NAME,LNAME ")
        ElseIf opt2.Checked = True Then
            ' Year and month are joined into a yyyyMM prefix, e.g. "2566" and November give
            ' "202311".
            rdsPatient = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV", "m_diagnosis_opd A JOIN m_person B ON(A.PID = B.PID)", "WHERE A.STATUS_AF <> '8' AND DIAGCODE = " & SqlLiteral(DIAGCODE) & " AND SUBSTR(DATE_SERV,1,6) = '" & cboGYEAR.SelectedValue - 543 & (cboMonth.SelectedIndex + 1).ToString("00") & "' ORDER BY DATE_SERV,CID,NAME,LNAME ")
        ElseIf opt3.Checked = True Then
            rdsPatient = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV", "m_diagnosis_opd A JOIN m_person B ON(A.PID = B.PID)", "WHERE A.STATUS_AF <> '8' AND DIAGCODE = " & SqlLiteral(DIAGCODE) & " AND DATE_SERV = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' ORDER BY DATE_SERV,CID,NAME,LNAME ")
        End If
        ' Rows are individual visits, so a patient seen twice appears twice and is counted twice
        ' in Label7.
        If rdsPatient.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(rdsPatient)
            Label7.Text = "จำนวน " & rdsPatient.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            ListView2.Items.Clear()
            Label7.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 in the column order set on load. Each column shows a placeholder when its
    ''' value is missing, and an error text when the value cannot be decoded.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item As String() = Nothing

        Dim strNAME As String = ""

        Try
            Dim i As Integer
            ListView2.Items.Clear()

            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1

                Dim row As DataRow = ds.Tables(0).Rows(i)

                Dim lvi As ListViewItem
                If Not IsDBNull(row("ROWID")) Then
                    lvi = ListView2.Items.Add(row("ROWID"))
                Else
                    lvi = ListView2.Items.Add("")
                End If

                If Not IsDBNull(row("PID")) Then
                    lvi.SubItems.Add(row("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("HN")) Then
                    lvi.SubItems.Add(row("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("CID")) Then
                    Try
                        ' CID, NAME and LNAME go through Decode before display; a failure here
                        ' marks only this cell, not the whole row.
                        lvi.SubItems.Add(Decode(row("CID")))
                    Catch ex As Exception
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(row("PRENAME")) Then
                    strNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If

                Try
                    lvi.SubItems.Add(strNAME & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(row("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    ' BIRTH is read as yyyyMMdd and 543 is added to its year before parsing, the
                    ' same conversion used for DATE_SERV below.
                    Dim sDate As String = row("BIRTH").ToString.Substring(0, 4) + 543 & row("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(DateTime.ParseExact(sDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dob As DateTime = DateTime.ParseExact(sDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim years As Integer = 0
                        Dim months As Integer = 0
                        Dim days As Integer = 0
                        Dim result As String = Nothing

                        If DateTime.Compare(dob, DateTime.Now) < 0 Then
                            Dim span As TimeSpan = DateTime.Now - dob
                            ' The elapsed ticks are used as a date counted from 1 January of year
                            ' 1, so subtracting 1 from each part gives the elapsed years, months
                            ' and days. For example, 400 days becomes 2 February 5th of year 2,
                            ' which gives 1 year, 1 month and 4 days.
                            Dim date1 As DateTime = New DateTime(span.Ticks)

                            years = date1.Year - 1
                            months = date1.Month - 1
                            days = date1.Day - 1

                            result = years.ToString() + " ปี " + months.ToString() + " เดือน " + days.ToString() + " วัน "
                        Else
                            ' A birth date on or after the current time gets this text instead of
                            ' an age.
                            result = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvi.SubItems.Add(DateTime.ParseExact(sDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(result)
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                End If

                If Not IsDBNull(row("DATE_SERV")) Then
                    lvi.SubItems.Add(row("DATE_SERV"))
                    ' The raw value is kept in the hidden column, and a second copy with the year
                    ' converted is parsed and shown as d MMM yyyy.
                    lvi.SubItems.Add(DateTime.ParseExact(row("DATE_SERV").ToString.Substring(0, 4) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    ''' <summary>
    ''' Converts any value with Convert.ToString, so Nothing and DBNull both become an empty quoted
    ''' string. The result is escaped for MySQL and wrapped in single quotes, ready to paste into
    ''' SQL text.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As Object) As String
        Return "'" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value)) & "'"
    End Function
End Class
