' Lists people for a risk-assessment review and prints the list as a report. On load the form
' fills the village picker and defines the list columns. cmdProcess runs ShowData2, which builds a
' MySQL filter from the age and chronic checkboxes, the optional village and the status option,
' then queries one row per person and passes the result to DisplayData2. DisplayData2 fills
' ListView1 and, row by row, a string-only table kept in dsRpt, which cmdPrintReport2 binds to an
' RDLC report. Double-clicking a row opens frmCVD for that person's PID.
Imports Microsoft.Reporting.WinForms
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing

Public Class frmCVDgroup
    ''' <summary>
    ''' Processing date as a Gregorian yyyyMMdd string, set by ShowData2. It is spliced into the SQL
    ''' age test and shown again in the report header.
    ''' </summary>
    Dim tmpDate1 As String = ""
    ''' <summary>
    ''' Holds the single report table built by DisplayData2; cmdPrintReport2 reads it as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object, so Name and Value are set through late binding; the same instance is reused
    ''' on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpPID As String = ""

    Private Sub frmCVDgroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport2.Enabled = False

        ' The value member joins tambol id and village number, matching the
        ' CONCAT(C.TAMBON,C.VILLAGE) comparison that ShowData2 makes when chkVill is ticked.
        Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")

        If ds3.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds3.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' Column order must match the order of SubItems.Add in DisplayData2. ROWID and the raw
            ' DATE_SERV are zero-width hidden columns, and ListView1_DoubleClick reads PID as
            ' SubItems(1).
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)

            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("ความเสี่ยง", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 120, HorizontalAlignment.Left)
        End With

        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ' Without at least one of these the age/chronic clause stays empty, and the query would
        ' list every active person.
        If chkAge.Checked = False And chkDM.Checked = False Then
            MessageBox.Show("กรุณาเลือกเงื่อนไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ShowData2()
    End Sub

    Private Sub ShowData2()
        Dim ds As DataSet

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        tmpDate1 = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString

        ' The system date's first four characters are a year 543 ahead of the Gregorian year, so
        ' they are shifted back, and the next four (month and day) are kept. For example,
        ' "25670315" becomes "20240315". The earlier assignment to tmpDate1 is overwritten here.
        Dim yr As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        tmpDate1 = yr

        Dim tmpVill As String = ""
        Dim tmpVillWhere As String = ""
        Dim tmpDateChk As String = ""
        Dim tmpOpt As String = ""

        If chkVill.Checked = True Then
            ' Single quotes in the selected value are doubled so it stays inside the SQL string
            ' literal.
            tmpVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & Replace("" & cboVillage.SelectedValue, "'", "''") & "'"
            tmpVillWhere = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & Replace("" & cboVillage.SelectedValue, "'", "''") & "'"
        End If

        ' Filters on the assessment row's STATUS_AF. Because n_cvd is LEFT JOINed, an empty or
        ' NULL status also matches people with no assessment row. Option 1 takes both status '1'
        ' and empty, option 2 only '1', and option 3 only empty. If no option is checked, no
        ' status filter is applied.
        If optType1.Checked = True Then
            tmpOpt = " AND (B.STATUS_AF = '1' OR (IFNULL(B.STATUS_AF,'') = '' )) "
        ElseIf optType2.Checked = True Then
            tmpOpt = " AND B.STATUS_AF = '1' "
        ElseIf optType3.Checked = True Then
            tmpOpt = " AND (IFNULL(B.STATUS_AF,'') = '')"
        End If

        If chkAge.Checked = True And chkDM.Checked = False Then

            ' The age is the year difference minus 1 when the processing date's month-day falls
            ' before the birth month-day. For example, tmpDate1 20240315 and BIRTH 19840601 give
            ' 2024−1984 = 40, minus 1 = 39, so that person is excluded. Anyone whose CHRONIC
            ' contains any listed code is also excluded, and TYPEAREA must be 1, 3 or 5.
            tmpDateChk = " AND ((DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 40 AND  (IFNULL(D.CHRONIC,'') NOT LIKE '%I1%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E10%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E11%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E12%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E13%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E14%')) AND TYPEAREA IN('1','3','5') "

        ElseIf chkAge.Checked = False And chkDM.Checked = True Then

            ' Keeps only people whose CHRONIC text contains at least one listed code and whose
            ' TYPEDISCH is '03'; there is no age or TYPEAREA condition.
            tmpDateChk = " AND  (D.CHRONIC LIKE '%I1%' OR D.CHRONIC LIKE '%E10%' OR D.CHRONIC LIKE '%E11%' OR D.CHRONIC LIKE '%E12%' OR D.CHRONIC LIKE '%E13%' OR D.CHRONIC LIKE '%E14%') AND TYPEDISCH = '03'"

        ElseIf chkAge.Checked = True And chkDM.Checked = True Then

            ' Because AND binds tighter than OR, this matches people with a listed chronic code,
            ' or people aged 40 or over with TYPEAREA 1, 3 or 5. Either way, TYPEDISCH must be
            ' '03'.
            tmpDateChk = " AND ((D.CHRONIC LIKE '%I1%' OR D.CHRONIC LIKE '%E10%' OR D.CHRONIC LIKE '%E11%' OR D.CHRONIC LIKE '%E12%' OR D.CHRONIC LIKE '%E13%' OR D.CHRONIC LIKE '%E14%') OR ((DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 40) AND TYPEAREA IN('1','3','5') ) AND TYPEDISCH = '03' "

        End If

        ' GROUP BY A.PID collapses the rows multiplied by the joins to one per person. CVD DESC
        ' lists the highest risk codes first. HOUSE+0 sorts house numbers numerically, so "10"
        ' comes after "9".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.DATE_SERV,IFNULL(B.CVD,'') AS CVD,B.PROVIDER", "m_person A LEFT JOIN n_cvd B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", " WHERE (A.STATUS_AF <> '8' AND A.DISCHARGE = '9') " & tmpDateChk & tmpVill & tmpOpt & "  GROUP BY A.PID ORDER BY CVD DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)

            ' The count uses a thousands separator, so 1234 rows display as "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' On an empty result only the list is cleared. dsRpt keeps its previous table, but
            ' printing is disabled.
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the ListView row and the matching report row together for each query row, so both are
    ''' filled in one pass. Any exception stops the loop, shows a message and skips attaching dt3 to
    ''' dsRpt.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim llPrename As String = ""

        Dim dt3 As New DataTable
        dt3.Clear()

        ' All sixteen report columns are strings and are matched to the RDLC fields by name.
        Dim FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))

        Dim FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim FIELD5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim FIELD11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim FIELD12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim FIELD13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim FIELD14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim FIELD15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim FIELD16 As New DataColumn("FIELD16", Type.GetType("System.String"))

        dt3.Columns.Add(FIELD1)
        dt3.Columns.Add(FIELD2)
        dt3.Columns.Add(FIELD3)
        dt3.Columns.Add(FIELD4)
        dt3.Columns.Add(FIELD5)
        dt3.Columns.Add(FIELD6)
        dt3.Columns.Add(FIELD7)
        dt3.Columns.Add(FIELD8)
        dt3.Columns.Add(FIELD9)
        dt3.Columns.Add(FIELD10)
        dt3.Columns.Add(FIELD11)
        dt3.Columns.Add(FIELD12)
        dt3.Columns.Add(FIELD13)
        dt3.Columns.Add(FIELD14)
        dt3.Columns.Add(FIELD15)
        dt3.Columns.Add(FIELD16)

        Dim llName As String = ""
        Dim llAge1 As String = ""
        Dim llpid As String = ""
        Dim llCID As String = ""
        Dim cvdstr1 As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dRow As DataRow = ds.Tables(0).Rows(i)

                ' Clearing on every pass leaves dsRpt empty until the loop finishes, when dt3
                ' becomes its only table.
                dsRpt.Tables.Clear()

                Dim tmpDr As DataRow = dt3.NewRow

                Dim item As ListViewItem

                If IsDBNull(dRow("ROWID")) = False Then
                    item = ListView1.Items.Add(dRow("ROWID"))
                Else
                    item = ListView1.Items.Add("")
                End If

                If IsDBNull(dRow("PID")) = False Then
                    item.SubItems.Add(dRow("PID"))
                Else
                    item.SubItems.Add("-")
                End If

                If IsDBNull(dRow("HN")) = False Then
                    item.SubItems.Add(dRow("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                If IsDBNull(dRow("CID")) = False Then
                    Try
                        ' A Decode failure is caught per field, so one bad value shows an error
                        ' text instead of aborting the whole list.
                        item.SubItems.Add(Decode(dRow("CID")))
                        llCID = Decode(dRow("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        llCID = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                    llCID = ""
                End If

                If IsDBNull(dRow("PRENAME")) = False Then
                    llPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dRow("PRENAME"))
                Else
                    llPrename = ""
                End If

                Try
                    ' The prename lookup result is joined directly to the first name with no space
                    ' in between.
                    item.SubItems.Add(llPrename & Decode(dRow("NAME")) & " " & Decode(dRow("LNAME")))
                    llName = llPrename & Decode(dRow("NAME")) & " " & Decode(dRow("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    llName = ""
                End Try

                If IsDBNull(dRow("BIRTH")) = True Then
                    item.SubItems.Add("")
                    llAge1 = ""
                Else
                    ' BIRTH is read as a Gregorian yyyyMMdd string and its year is raised by 543
                    ' before parsing with the current culture. The displayed date therefore relies
                    ' on that culture's calendar counting years 543 ahead.
                    Dim gb As String = CStr(CDbl(dRow("BIRTH").ToString.Substring(0, 4)) + 543) & dRow("BIRTH").ToString.Substring(4, 4)
                    Dim dtb = DateTime.ParseExact(gb, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                    If CheckDate(dtb.ToString("dd/MM/yyyy")) = True Then
                        Dim dts1 = DateTime.ParseExact(gb, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                        Dim ts As TimeSpan
                        Dim date1 As DateTime
                        Dim age1 As Integer = 0
                        Dim age2 As Integer = 0
                        Dim age3 As Integer = 0
                        Dim age4 As String = Nothing

                        If dts1 < DateTime.Now Then
                            ts = DateTime.Now - dts1
                            ' The elapsed span becomes a date counted from 1 January of year 1, so
                            ' subtracting 1 from each part gives whole years, months and days. For
                            ' example, 400 days lands on 5 February of year 2, which reads as 1
                            ' year 1 month 4 days.
                            date1 = New DateTime(ts.Ticks)
                            age1 = date1.Year - 1
                            age2 = date1.Month - 1
                            age3 = date1.Day - 1

                            age4 = age1.ToString & " ปี " & age2.ToString & " เดือน " & age3.ToString & " วัน "

                            ' Only the whole years go to the report; the list shows the full
                            ' years, months and days text.
                            llAge1 = age1.ToString

                        Else
                            age4 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            llAge1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        item.SubItems.Add(DateTime.ParseExact(gb, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                        item.SubItems.Add(age4)
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        llAge1 = ""
                    End If

                End If


                If IsDBNull(dRow("HOUSE")) = False Then
                    ' The village number goes through CInt, so "05" prints as "5".
                    item.SubItems.Add(dRow("HOUSE") & " หมู่ " & CInt(dRow("VILLAGE")).ToString("0"))
                    llpid = dRow("HOUSE") & " หมู่ " & CInt(dRow("VILLAGE")).ToString("0")
                Else
                    item.SubItems.Add("ไม่บันทึก")
                    llpid = ""
                End If

                If IsDBNull(dRow("DATE_SERV")) = False Then
                    item.SubItems.Add(dRow("DATE_SERV"))
                    ' The same +543 year shift as BIRTH is applied. The raw value fills the hidden
                    ' DATE_SERV column and the formatted value fills the visible assessment date.
                    item.SubItems.Add(DateTime.ParseExact(CStr(CDbl(dRow("DATE_SERV").ToString.Substring(0, 4)) + 543) & dRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    cvdstr1 = DateTime.ParseExact(CStr(CDbl(dRow("DATE_SERV").ToString.Substring(0, 4)) + 543) & dRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    cvdstr1 = ""
                End If

                If IsDBNull(dRow("CVD")) = False Then
                    ' Codes 1 to 5 map to risk bands, from under 10% up to over 40%.
                    Select Case dRow("CVD")
                        Case "1"
                            item.SubItems.Add("<10%")
                        Case "2"
                            item.SubItems.Add("10 - <20%")
                        Case "3"
                            item.SubItems.Add("20 - <30%")
                        Case "4"
                            item.SubItems.Add("30 - <40%")
                        Case "5"
                            item.SubItems.Add(">40%")
                    End Select
                Else
                    item.SubItems.Add("")
                End If


                If IsDBNull(dRow("PROVIDER")) = False Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dRow("PROVIDER")))
                Else
                    item.SubItems.Add("")
                End If

                ' Even rows get a stripe colour, which the risk colour below replaces whenever the
                ' code is 1 to 5.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                If IsDBNull(dRow("CVD")) = False Then
                    Select Case dRow("CVD")
                        Case "1"
                            item.BackColor = Color.GreenYellow
                        Case "2"
                            item.BackColor = Color.Yellow
                        Case "3"
                            item.BackColor = Color.Orange
                        Case "4"
                            item.BackColor = Color.Tomato
                        Case "5"
                            item.BackColor = Color.IndianRed
                    End Select
                End If


                tmpDr("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' Every report row carries the same header texts, built from tmpDate1 with the
                ' year shifted by +543 back for display.
                tmpDr("FIELD2") = "แสดงข้อมูลการประมวลผล ถึงวันที่ " & DateTime.ParseExact(CStr(CDbl(tmpDate1.ToString.Substring(0, 4)) + 543) & tmpDate1.ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                tmpDr("FIELD3") = (i + 1).ToString
                tmpDr("FIELD4") = llName
                tmpDr("FIELD5") = llCID
                tmpDr("FIELD6") = dRow("PID")
                tmpDr("FIELD7") = llAge1
                tmpDr("FIELD8") = llpid
                tmpDr("FIELD9") = cvdstr1

                If IsDBNull(dRow("CVD")) = False Then
                    ' FIELD15 keeps the raw risk code, or "0" when none exists, alongside the band
                    ' text in FIELD10.
                    tmpDr("FIELD15") = dRow("CVD")
                    Select Case dRow("CVD")
                        Case "1"
                            tmpDr("FIELD10") = "<10%"
                        Case "2"
                            tmpDr("FIELD10") = "10 - <20%"
                        Case "3"
                            tmpDr("FIELD10") = "20 - <30%"
                        Case "4"
                            tmpDr("FIELD10") = "30 - <40%"
                        Case "5"
                            tmpDr("FIELD10") = ">40%"
                    End Select
                Else
                    tmpDr("FIELD10") = ""
                    tmpDr("FIELD15") = "0"
                End If

                If IsDBNull(dRow("PROVIDER")) = False Then
                    tmpDr("FIELD11") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dRow("PROVIDER"))
                Else
                    tmpDr("FIELD11") = ""
                End If

                tmpDr("FIELD12") = "รายงานแสดงรายชื่อผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด"

                dt3.Rows.Add(tmpDr)

            Next

            ListView1.EndUpdate()
            dsRpt.Tables.Add(dt3)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim item As ListViewItem
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)
            ' Reads the PID column of each selected item, so the last selected item wins.
            tmpPID = item.SubItems(1).Text
        Next

        ' The PID is exposed through the shared cvdPID only while the modal frmCVD dialog is open,
        ' and is reset after it closes.
        cvdPID = tmpPID
        Dim f As New frmCVD
        f.ShowDialog()
        cvdPID = ""
        tmpPID = "'"

        ' When CheckBox1 is ticked, the query is re-run with the filter controls as they are now,
        ' refreshing the list after the dialog.
        If CheckBox1.Checked = True Then
            ShowData2()
        End If

    End Sub

    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frm As frmReportView = New frmReportView

        Dim parameter As New ReportParameter("RateId")

        ' The report file is loaded from the Reports folder beside the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCVDName.rdlc"

        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name that rptCVDName.rdlc expects. The value is the
        ' table DisplayData2 left in dsRpt.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
