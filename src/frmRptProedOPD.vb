' Builds yearly, monthly and daily counts of procedure codes from m_procedure_opd, then lets the
' user browse them and drill down to patients. cmdProcess runs three rebuild steps that each empty
' and refill one summary table, then calls ShowUpdate. ShowUpdate reloads the year list from
' r_proced_opd_year and shows the last-processed time stored in l_reports. cmdRun reads one
' summary table into ListView1, chosen by the opt0–opt3 buttons. Clicking a row re-queries
' m_procedure_opd joined to m_person for that code, applies the same period filter, and fills
' ListView2. Years shown to the user are raw DATE_SERV years plus 543, and lookups subtract 543
' again.
Imports System.Globalization

Public Class frmRptProedOPD
    ''' <summary>
    ''' Clears the result labels and builds both grids, then calls ShowUpdate so the title and year
    ''' list are ready before any query runs.
    ''' </summary>
    Private Sub frmRptProedOPD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Label7.Text = ""
        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวน (คน)", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left) 'ไทย
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left) 'อังกฤษ
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The zero-width columns still hold data that DisplayData2 writes in this order: ROWID,
        ' raw birth date and raw DATE_SERV. The visible columns beside them show the formatted
        ' values, so the column order must match the SubItems order there.
        With ListView2
            .Columns.Add("", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center) 'PID
            .Columns.Add("HN", 100, HorizontalAlignment.Center) 'HN
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 90, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ShowUpdate()
    End Sub
    ''' <summary>
    ''' Sets the window title and binds cboGYEAR to the distinct CYEAR values of r_proced_opd_year,
    ''' newest first. If that table is empty the combo keeps whatever binding it had.
    ''' </summary>
    Private Sub ShowUpdate()
        Dim ds As DataSet
        Dim sSQL As String
        Dim tr As String

        Me.Text = "รายงานข้อมูลการให้รหัสหัตถการ บริการผู้ป่วยนอกและสร้างเสริมสุขภาพและป้องกันโรค"
        sSQL = "IFNULL(D_UPDATE,'') AS D_UPDATE"
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(sSQL, "l_reports", " WHERE ROWID = '4' ")
        If (ds.Tables(0).Rows.Count > 0) Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                tr = ds.Tables(0).Rows(0)("D_UPDATE")
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((tr.ToString.Substring(0, 4) + 543) & tr.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If

        ' The values in this list are the 543-shifted years written by ProcessAction_Diag_Year,
        ' and cmdRun and ListView1Action compare against them as such.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CYEAR", "r_proced_opd_year", " GROUP BY CYEAR ORDER BY CYEAR DESC")
        If (ds.Tables(0).Rows.Count > 0) Then
            With cboGYEAR
                .DataSource = ds.Tables(0)
                .DisplayMember = "CYEAR"
                .ValueMember = "CYEAR"
                .SelectedIndex = 0
            End With
        End If
    End Sub
    ''' <summary>
    ''' Runs day, then month, then year. ShowUpdate comes last because it reads r_proced_opd_year,
    ''' which is only refilled by the year step.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ProcessAction_Diag_Day()
        ProcessAction_Diag_Month()
        ProcessAction_Diag_Year()
        ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Empties r_proced_opd_day and refills it with one row per DATE_SERV and PROCEDCODE. P_COUNT
    ''' counts distinct PID and C_COUNT counts all rows. This step is the only one that records the
    ''' processing time in l_reports.
    ''' </summary>
    Private Sub ProcessAction_Diag_Day()
        Dim ds As New DataSet
        Dim gyear, cyear, month_serv, date_serv, HCODE As String
        Dim p_count, c_count, diagcode As String
        Dim tr As String
        Dim i As Integer

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_proced_opd_day")
        ' Rows whose STATUS_AF is '8' are left out of every summary, and the drill-down queries in
        ' ListView1Action use the same filter, so the counts and the patient list agree.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,SUBSTR(DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(DATE_SERV,1,4) AS CYEAR, SUBSTR(DATE_SERV,5,2) AS MYEAR, DATE_SERV,PROCEDCODE,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT",
                          "m_procedure_opd",
                          " WHERE STATUS_AF <> '8' GROUP BY DATE_SERV,PROCEDCODE ")
        gyear = ""
        tr = ""

        If (ds.Tables(0).Rows.Count > 0) Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Try
                    ' CYEAR is a four-character string, so VB converts it to a number before
                    ' adding. For example, 2020 gives 2563. A value that is not numeric throws,
                    ' and "0000" is stored instead.
                    gyear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                Catch ex As Exception
                    gyear = "0000"
                End Try
                ' For months 10–12 the GYEAR value is one year later than CYEAR. With CYEAR 2020
                ' and MYEAR "11", tr becomes 2564 while gyear stays 2563, so this year column
                ' starts in October.
                If ds.Tables(0).Rows(i)("MYEAR").ToString = "10" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "11" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "12" Then
                    Try
                        tr = CInt(ds.Tables(0).Rows(i)("CYEAR") + 544).ToString
                    Catch ex As Exception
                        tr = "0000"
                    End Try
                Else
                    Try
                        tr = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                    Catch ex As Exception
                        tr = "0000"
                    End Try
                End If

                HCODE = ds.Tables(0).Rows(i)("HOSPCODE")
                month_serv = ds.Tables(0).Rows(i)("MONTH_SERV")
                date_serv = ds.Tables(0).Rows(i)("DATE_SERV")
                diagcode = ds.Tables(0).Rows(i)("PROCEDCODE")
                p_count = ds.Tables(0).Rows(i)("P_COUNT")
                c_count = ds.Tables(0).Rows(i)("C_COUNT")

                ' Each value goes through SqlText before it is placed inside single quotes. The
                ' counts are also written as quoted text, which is why later queries sort them
                ' with P_COUNT+0.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_proced_opd_day (HCODE,CYEAR,GYEAR,MONTH_SERV,DATE_SERV,PROCEDCODE,P_COUNT,C_COUNT)",
                                    "'" & SqlText(HCODE) & "','" & SqlText(gyear) & "','" & SqlText(tr) & "','" & SqlText(month_serv) & "','" & SqlText(date_serv) & "','" & SqlText(diagcode) & "','" & SqlText(p_count) & "','" & SqlText(c_count) & "'")
            Next
            ' Takes 543 off the first four characters of MySQL_Sysdate and appends the remaining
            ' ten, so ShowUpdate can add 543 back. If no source rows exist, the previous D_UPDATE
            ' stays unchanged even though the table was emptied.
            cyear = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & cyear & "',USER_REC = '" & vUSERID & "'", "ROWID = '4'")
        End If
    End Sub
    ''' <summary>
    ''' Does the same as the day step, but groups by the six-character year-month. MONTH_SERV keeps
    ''' the raw year, and CYEAR holds that year plus 543, with no October shift.
    ''' </summary>
    Private Sub ProcessAction_Diag_Month()
        Dim ds As New DataSet
        Dim gyear, month_serv, diagcode, HCODE As String
        Dim p_count, c_count As String
        Dim tr As String
        Dim i As Integer
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_proced_opd_month")
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,SUBSTR(DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(DATE_SERV,1,4) AS CYEAR, SUBSTR(DATE_SERV,5,2) AS MYEAR, PROCEDCODE,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT",
                          "m_procedure_opd",
                          " WHERE STATUS_AF <> '8' GROUP BY SUBSTR(DATE_SERV,1,6),PROCEDCODE ")
        gyear = ""
        tr = ""

        If (ds.Tables(0).Rows.Count > 0) Then
            For i = 0 To ds.Tables(0).Rows.Count - 1

                Try
                    gyear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                Catch ex As Exception
                    gyear = "0000"
                End Try
                If ds.Tables(0).Rows(i)("MYEAR").ToString = "10" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "11" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "12" Then
                    Try
                        tr = CInt(ds.Tables(0).Rows(i)("CYEAR") + 544).ToString
                    Catch ex As Exception
                        tr = "0000"
                    End Try
                Else
                    Try
                        tr = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                    Catch ex As Exception
                        tr = "0000"
                    End Try
                End If
                HCODE = ds.Tables(0).Rows(i)("HOSPCODE")
                month_serv = ds.Tables(0).Rows(i)("MONTH_SERV")
                diagcode = ds.Tables(0).Rows(i)("PROCEDCODE")
                p_count = ds.Tables(0).Rows(i)("P_COUNT")
                c_count = ds.Tables(0).Rows(i)("C_COUNT")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_proced_opd_month (HCODE,CYEAR,GYEAR,MONTH_SERV,PROCEDCODE,P_COUNT,C_COUNT)",
                                    "'" & SqlText(HCODE) & "','" & SqlText(gyear) & "','" & SqlText(tr) & "','" & SqlText(month_serv) & "','" & SqlText(diagcode) & "','" & SqlText(p_count) & "','" & SqlText(c_count) & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Groups by the raw four-character year and PROCEDCODE. The CYEAR column here stores the year
    ''' plus 543, which is the value cboGYEAR displays. No October-shifted year is kept at this
    ''' level.
    ''' </summary>
    Private Sub ProcessAction_Diag_Year()
        Dim ds As New DataSet
        Dim gyear, diagcode, HCODE As String
        Dim p_count, c_count As String
        Dim tr As String
        Dim i As Integer
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_proced_opd_year")
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,SUBSTR(DATE_SERV,1,4) AS CYEAR, PROCEDCODE,COUNT(DISTINCT(PID)) AS P_COUNT,COUNT(*) AS C_COUNT",
                          "m_procedure_opd",
                          " WHERE STATUS_AF <> '8' GROUP BY SUBSTR(DATE_SERV,1,4),PROCEDCODE ")
        gyear = ""
        tr = ""

        If (ds.Tables(0).Rows.Count > 0) Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Try
                    gyear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                Catch ex As Exception
                    gyear = "0000"
                End Try

                HCODE = ds.Tables(0).Rows(i)("HOSPCODE")
                diagcode = ds.Tables(0).Rows(i)("PROCEDCODE")
                p_count = ds.Tables(0).Rows(i)("P_COUNT")
                c_count = ds.Tables(0).Rows(i)("C_COUNT")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_proced_opd_year (HCODE,CYEAR,PROCEDCODE,P_COUNT,C_COUNT)",
                                    "'" & SqlText(HCODE) & "','" & SqlText(gyear) & "','" & SqlText(diagcode) & "','" & SqlText(p_count) & "','" & SqlText(c_count) & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns an empty string for Nothing. Otherwise it uses MySqlHelper.EscapeString, which
    ''' escapes quotes and backslashes so the value can sit inside a single-quoted SQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
    ''' <summary>
    ''' Builds the summary grid for the period picked by the option buttons. Each branch sums
    ''' P_COUNT and C_COUNT per code and left-joins l_icd9 for the descriptions. A code with no
    ''' match still appears, with null descriptions.
    ''' </summary>
    Private Sub cmdRun_Click(sender As Object, e As EventArgs) Handles cmdRun.Click
        Label5.Text = ""
        Label7.Text = ""
        ListView2.Items.Clear()
        Dim ds As New DataSet
        If opt1.Checked = True Then
            ' Compares the table's CYEAR with the combo value directly, because both hold the
            ' 543-shifted year.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,PROCEDCODE,DESC_THA,DESC_ENG,VALIDCODE",
                "r_proced_opd_year A LEFT JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE)",
                           " WHERE CYEAR = '" & cboGYEAR.SelectedValue & "' GROUP BY PROCEDCODE ORDER BY P_COUNT+0 DESC ")

            Label5.Text = "ปี " & cboGYEAR.SelectedValue
        ElseIf opt0.Checked = True Then
            ' Sums the yearly person counts across all years. A patient seen in two different
            ' years is therefore counted once in each year's total.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,PROCEDCODE,DESC_THA,DESC_ENG,VALIDCODE",
                "r_proced_opd_year A LEFT JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE)",
                            " GROUP BY PROCEDCODE ORDER BY P_COUNT+0 DESC ")

            Label5.Text = "ทั้งหมด "

        ElseIf opt2.Checked = True Then
            ' cboMonth's index is zero-based, so index 0 becomes '01'. The year matched is the
            ' calendar year plus 543, not the October-shifted one.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,PROCEDCODE,DESC_THA,DESC_ENG,VALIDCODE",
                "r_proced_opd_month A LEFT JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE)",
                           " WHERE CYEAR = '" & cboGYEAR.SelectedValue & "' AND SUBSTR(MONTH_SERV,5,2) = '" & (cboMonth.SelectedIndex + 1).ToString("00") & "' GROUP BY PROCEDCODE ORDER BY P_COUNT+0 DESC ")
            Label5.Text = "เดือน " & cboMonth.Text & " ปี " & cboGYEAR.SelectedValue

        ElseIf opt3.Checked = True Then
            ' Takes the picker's yyyyMMdd text, removes 543 from its first four digits, and
            ' appends MMdd. This rebuilds the raw DATE_SERV form that was copied unchanged into
            ' r_proced_opd_day.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(P_COUNT) AS P_COUNT,SUM(C_COUNT) AS C_COUNT,PROCEDCODE,DESC_THA,DESC_ENG,VALIDCODE",
                "r_proced_opd_day A LEFT JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE)",
                            " WHERE DATE_SERV = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' GROUP BY PROCEDCODE ORDER BY P_COUNT+0 DESC ")

            Label5.Text = "วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy")
        End If

        ' Only the row count is shown in Label1. When no row comes back, the grid is cleared here,
        ' because DisplayData is not called.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Call ListView1.Items.Clear()
            Label1.Text = "จำนวน " & "0" & " รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per code. Colors are set in order, so a later rule overrides an
    ''' earlier one: even rows get MintCream, a missing Thai description gets LightPink, and a
    ''' VALIDCODE of "F" gets Orange.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim itemData() As String
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Try
            With ListView1
                .Items.Clear()
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows(i)
                    lvi = .Items.Add(dr("PROCEDCODE"))
                    lvi.SubItems.Add(CType(dr("P_COUNT"), Integer).ToString("#,##0"))
                    lvi.SubItems.Add(CType(dr("C_COUNT"), Integer).ToString("#,##0"))
                    ' A null description means the LEFT JOIN found no l_icd9 row for the code. In
                    ' that case the marker text is shown in both description columns.
                    If IsDBNull(dr("DESC_THA")) Then
                        lvi.SubItems.Add("****ไม่มีรหัสนี้ใน icd9cm หรือ icd10tm****")
                    Else
                        lvi.SubItems.Add(dr("DESC_THA"))
                    End If
                    If IsDBNull(dr("DESC_ENG")) Then
                        lvi.SubItems.Add("****ไม่มีรหัสนี้ใน icd9cm หรือ icd10tm****")
                    Else
                        lvi.SubItems.Add(dr("DESC_ENG"))
                    End If
                    If (lvi.Index Mod 2 = 0) Then
                        lvi.BackColor = Color.MintCream
                    End If
                    If IsDBNull(dr("DESC_THA")) Then
                        lvi.BackColor = Color.LightPink
                    End If
                    If Not IsDBNull(dr("VALIDCODE")) Then
                        If (Not IsDBNull(dr("VALIDCODE")) And dr("VALIDCODE") = "F") Then
                            lvi.BackColor = Color.Orange
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the code from the selected ListView1 row and lists the matching service rows with
    ''' patient details in ListView2. It uses whichever option button is currently checked, so that
    ''' button should match the one used when ListView1 was filled.
    ''' </summary>
    Private Sub ListView1Action()
        Dim ds As DataSet
        Dim sSQL As String = ""
        Dim item As ListViewItem
        Dim i As Integer
        ' With several rows selected, only the last one's code is kept. With none selected, the
        ' code stays empty and the queries look for PROCEDCODE ''.
        For i = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)
            sSQL = item.SubItems(0).Text
        Next
        Label6.Text = sSQL
        ' Label6 shows the code as entered, and only the copy used in the SQL is escaped.
        sSQL = SqlText(sSQL)
        Cursor.Current = Cursors.WaitCursor
        'm_procedure_opd
        If opt1.Checked = True Then
            ' The combo holds the shifted year, so 543 is subtracted to compare against the raw
            ' first four characters of DATE_SERV. For example, 2563 becomes '2020'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV",
                                      "m_procedure_opd A JOIN m_person B ON(A.PID = B.PID)",
                                      "WHERE A.STATUS_AF <> '8' AND PROCEDCODE = '" & sSQL & "' AND SUBSTR(DATE_SERV,1,4) = '" & cboGYEAR.SelectedValue - 543 & "' ORDER BY DATE_SERV,CID,NAME,LNAME ")
        ElseIf opt0.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV",
                                      "m_procedure_opd A JOIN m_person B ON(A.PID = B.PID)",
                                      "WHERE A.STATUS_AF <> '8' AND PROCEDCODE = '" & sSQL & "'  ORDER BY DATE_SERV,CID,NAME,LNAME ")
        ElseIf opt2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV",
                                      "m_procedure_opd A JOIN m_person B ON(A.PID = B.PID)",
                                      "WHERE A.STATUS_AF <> '8' AND PROCEDCODE = '" & sSQL & "' AND SUBSTR(DATE_SERV,1,6) = '" & cboGYEAR.SelectedValue - 543 & (cboMonth.SelectedIndex + 1).ToString("00") & "' ORDER BY DATE_SERV,CID,NAME,LNAME ")
        ElseIf opt3.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV",
                                      "m_procedure_opd A JOIN m_person B ON(A.PID = B.PID)",
                                      "WHERE A.STATUS_AF <> '8' AND PROCEDCODE = '" & sSQL & "' AND DATE_SERV = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' ORDER BY DATE_SERV,CID,NAME,LNAME ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label7.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Call ListView2.Items.Clear()
            Label7.Text = "จำนวน " & "0" & " รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per service record. It decodes CID and names with
    ''' ModEnCrypt.Decode, and each decode failure only marks that cell with error text. BeginUpdate
    ''' holds repainting until EndUpdate at the end of the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim itemData() As String
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim aPrename As String = ""
        Try
            With ListView2
                .Items.Clear()
                .BeginUpdate()
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows(i)
                    ' ROWID goes into the zero-width first column, so it is stored but not
                    ' visible.
                    If Not IsDBNull(dr("ROWID")) Then : lvi = ListView2.Items.Add(dr("ROWID"))
                    Else : lvi = ListView2.Items.Add("") : End If
                    If Not IsDBNull(dr("PID")) Then : lvi.SubItems.Add(dr("PID"))
                    Else : lvi.SubItems.Add("-") : End If
                    If Not IsDBNull(dr("HN")) Then : lvi.SubItems.Add(dr("HN"))
                    Else : lvi.SubItems.Add("-") : End If
                    If Not IsDBNull(dr("CID")) Then
                        Try
                            lvi.SubItems.Add(ModEnCrypt.Decode(CType(dr("CID"), String)))
                        Catch ex As Exception
                            lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                        End Try
                    Else : lvi.SubItems.Add("-") : End If
                    If Not IsDBNull(dr("PRENAME")) Then
                        ' The prefix text returned for the PRENAME code is placed directly in
                        ' front of the decoded first name, with no space between them.
                        aPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CType(dr("PRENAME"), String))
                    End If
                    Try : lvi.SubItems.Add(aPrename & ModEnCrypt.Decode(CType(dr("NAME"), String)) & " " & ModEnCrypt.Decode(CType(dr("LNAME"), String)))
                    Catch ex As Exception : lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                    If IsDBNull(dr("BIRTH")) Then
                        lvi.SubItems.Add("") : lvi.SubItems.Add("")
                    Else
                        ' BIRTH is read as yyyyMMdd with its year raised by 543 before parsing.
                        ' CheckDate receives the result as dd/MM/yyyy, and when it returns false
                        ' both the birth and age cells are left blank.
                        Dim aDate As String = (CType(dr("BIRTH").ToString.Substring(0, 4) + 543, String) & CType(dr("BIRTH").ToString.Substring(4, 4), String))
                        If ModEnCrypt.CheckDate(Date.ParseExact(aDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            Dim ctrlDate As Date = Date.ParseExact(aDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim yy, mm, dd As Integer
                            yy = 0 : mm = 0 : dd = 0
                            Dim AGE_HIS As String = Nothing
                            If ctrlDate < Date.Now Then
                                ' Turns the elapsed time into a date counted from year 1, day 1,
                                ' then subtracts one from each part. A 400-day span lands on the
                                ' fifth day of the second month of year 2, which gives 1 year, 1
                                ' month and 4 days. Month lengths come from that early calendar,
                                ' so the day part can differ from a count on the real calendar.
                                Dim span As TimeSpan = DateTime.Now - ctrlDate
                                Dim dtDate As New DateTime(span.Ticks)
                                yy = dtDate.Year - 1
                                mm = dtDate.Month - 1
                                dd = dtDate.Day - 1
                                AGE_HIS = yy.ToString & " ปี " & mm.ToString & " เดือน " & dd.ToString & " วัน "
                            Else
                                ' A birth date that is not earlier than Date.Now gets a text
                                ' message in the age column instead of numbers.
                                AGE_HIS = ("วันเดือนปีเกิดไม่ถูกต้อง")
                            End If
                            lvi.SubItems.Add(Date.ParseExact(aDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            lvi.SubItems.Add(AGE_HIS)
                        Else : lvi.SubItems.Add("") : lvi.SubItems.Add("")
                        End If
                    End If
                    ' The raw DATE_SERV goes into a hidden column. The visible copy adds 543 to
                    ' its year and is formatted as d MMM yyyy.
                    If Not IsDBNull(dr("DATE_SERV")) Then
                        lvi.SubItems.Add(dr("DATE_SERV"))
                        lvi.SubItems.Add(Date.ParseExact((CType(dr("DATE_SERV").ToString.Substring(0, 4) + 543, String) & CType(dr("DATE_SERV").ToString.Substring(4, 4), String)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else : lvi.SubItems.Add("") : lvi.SubItems.Add("") : End If
                    If (lvi.Index Mod 2 = 0) Then
                        lvi.BackColor = Color.MintCream
                    End If
                Next
                .EndUpdate()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any click on ListView1 reloads the patient list for the selected row.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
End Class
