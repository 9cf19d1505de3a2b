' Lists vaccine production lots received in a chosen date range and, for a selected lot, lists the
' people vaccinated from it and builds the table for a printed report. cmdProcess_Click runs
' showlot, which fills ListView1 through DisplayData. Selecting a lot runs ListView1Action, which
' copies the lot number, vaccine name and expiry text into form fields and calls ShowData.
' ShowData queries the vaccination records for that lot, and DisplayData2 fills ListView2 and
' dsRpt. cmdPrintReport1_Click reads dsRpt.Tables(0), so a lot must have been shown before
' printing.
Imports FenvaTro.ModMain
Imports FenvaTro.ModVariable
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsLicense
Imports Microsoft.Reporting.WinForms
Public Class frmRptEpi02

    ''' <summary>
    ''' DisplayData2 writes to this and cmdPrintReport1_Click reads it. It holds the person rows of
    ''' the most recently shown lot.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' This is declared without As, so it is late-bound Object. Each print rebinds this one
    ''' instance.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' ListView1Action sets these from the selected lot row. tmpEXP holds the formatted expiry text
    ''' shown in the list, not the raw stored value. ShowData and the report header in DisplayData2
    ''' read them.
    ''' </summary>
    Dim tmpLotNO As String = "", tmpDNAME As String = "", tmpEXP As String = ""
    ''' <summary>
    ''' The order of the ListView2 columns must match the order in which DisplayData2 adds SubItems.
    ''' The order of the ListView1 columns matches DisplayData and the indices used in
    ''' ListView1Action.
    ''' </summary>
    Private Sub frmRptEpi02_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '---lot
        With ListView2
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)

            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT_NO", 100, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView1
            .Columns.Add("เลขที่การผลิต", 120, HorizontalAlignment.Left)
            .Columns.Add("วันที่หมดอายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("วัคซีน", 80, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub
    Private Sub showlot()
        ' The picker dates are turned into numbers that match DATE_IN: the first four characters
        ' of yyyyMMdd minus 543, followed by MMdd. For example, a picker showing 2567-03-15 in the
        ' Buddhist calendar gives "25670315", then 2567-543=2024, then 20240315. This assumes the
        ' current culture formats years in the Buddhist era. Rows match drug ids starting with
        ' 0502 or ANTIBIOTIC '7', with the latest expiry first.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("LOT_NO,DATE_EXPIRED,DNAME", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_input_no C ON(A.REGIS_NO = C.REGIS_NO)  ", " WHERE (DRUG_ID LIKE '0502%' OR ANTIBIOTIC = '7') AND (DATE_IN >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_IN <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") ORDER BY DATE_EXPIRED DESC,DNAME")


        ' An empty result only clears the list. DisplayData clears the list itself before
        ' refilling it.
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Text As String() = Nothing
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim lvi As ListViewItem
                ' An empty lot number still adds a first cell, so later SubItems stay under the
                ' right columns.
                If dr("LOT_NO") <> "" Then
                    lvi = ListView1.Items.Add(dr("LOT_NO"))
                Else

                    lvi = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("DATE_EXPIRED")) Then
                    ' The stored Gregorian yyyyMMdd is shifted back by +543 and parsed with the
                    ' current culture. For example, 20251231 becomes "25681231" before parsing,
                    ' and is then shown as "d MMM yyyy".
                    lvi.SubItems.Add(Date.ParseExact((dr("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & dr("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DNAME")) Then
                    lvi.SubItems.Add(dr("DNAME"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' Items at even indices get a light background, giving alternating row shading.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' If several items are selected, the last one wins. If none are selected, for example on a
    ''' deselect event, the fields keep their previous values and ShowData runs again for the old
    ''' lot. Index 1 is the expiry and index 2 is the vaccine name, as added in DisplayData.
    ''' </summary>
    Private Sub ListView1Action()
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim litem As ListViewItem
            litem = ListView1.SelectedItems(i)
            tmpLotNO = litem.SubItems(0).Text
            tmpDNAME = litem.SubItems(2).Text
            tmpEXP = litem.SubItems(1).Text
        Next
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ShowData()
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Both Click and ItemSelectionChanged call ListView1Action, so one click can run the query
    ''' more than once.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click

        ListView1Action()

    End Sub
    Private Sub ShowData()
        Dim tmp As String = ""
        If CheckBox1.Checked = False Then
            tmp = ""
        ElseIf CheckBox1.Checked = True Then
            ' The service-date filter applies only when CheckBox1 is ticked. AddYears(-543) and
            ' then Buddhist-era formatting give the Gregorian year. For example, a Gregorian date
            ' in 2024 becomes year 1481, which formats as 2024, to compare with DATE_SERV as an
            ' unquoted number.
            tmp = " AND (DATE_SERV >= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & " AND DATE_SERV <= " & DateTimePicker5.Value.AddYears(-543).ToString("yyyyMMdd") & ") "
        End If
        ' The lot number is escaped and quoted. Records with STATUS_AF '8' are excluded. Sorting
        ' is done on the stored NAME and LNAME values, not the decoded ones.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*",
                                  "m_epi A JOIN m_person B ON(A.PID = B.PID)",
                                    " WHERE LOT_NO = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpLotNO) & "'" & tmp &
                                    " AND A.STATUS_AF <> '8' ORDER BY NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count uses a thousands separator, so 1234 is shown as "1,234".
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน " & "0" & " รายการ"
        End If
    End Sub
    ''' <summary>
    ''' This fills ListView2 and builds a parallel 13-column string table for the report. Only
    ''' FIELD1 to FIELD10 are filled. A new dtTMP is made on each call, so a previous lot's rows
    ''' never carry over.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Text As String() = Nothing
        Dim fullName, agetmp, Zref, Zstaff As String
        Dim rmDT As String = ""
        Dim age_y, age_m, age_d As Integer
        fullName = ""
        Zref = ""
        Zstaff = ""
        Dim dtTMP As New DataTable
        dtTMP.Clear()
        Dim str1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim str2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim str3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim str4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim str5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim str6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim str7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim str8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim str9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim str10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim str11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim str12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim str13 As New DataColumn("FIELD13", Type.GetType("System.String"))

        dtTMP.Columns.Add(str1)
        dtTMP.Columns.Add(str2)
        dtTMP.Columns.Add(str3)
        dtTMP.Columns.Add(str4)
        dtTMP.Columns.Add(str5)
        dtTMP.Columns.Add(str6)
        dtTMP.Columns.Add(str7)
        dtTMP.Columns.Add(str8)
        dtTMP.Columns.Add(str9)
        dtTMP.Columns.Add(str10)
        dtTMP.Columns.Add(str11)
        dtTMP.Columns.Add(str12)
        dtTMP.Columns.Add(str13)
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                'listview อันใหม่
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim lvi As ListViewItem
                Dim strOrder As String = ""
                ' These are reset for each person, so a failed decode or a missing prename does
                ' not reuse the previous person's values.
                Zref = ""
                Zstaff = ""
                rmDT = ""
                ' This is a 1-based running number that is shared by the list and the report row.
                strOrder = CStr(i + 1)
                lvi = ListView2.Items.Add(strOrder)
                '------PID
                lvi.SubItems.Add(dr("PID"))
                'CID
                If Not IsDBNull(dr("CID")) Then
                    Try

                        ' If decoding fails, the cell shows an error text and Zref stays empty, so
                        ' the report gets a blank CID.
                        lvi.SubItems.Add(Decode(dr("CID")))
                        Zref = Decode(dr("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        Zref = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If

                '---ชื่อ นามสกุล
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prename text from the lookup is joined straight onto the decoded first
                    ' name, with no space between them.
                    Zstaff = Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try

                    '----ผู้ป่วย
                    lvi.SubItems.Add(Zstaff & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    fullName = Zstaff & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    fullName = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    ' BIRTH is stored as Gregorian yyyyMMdd and is shifted +543 in the same way as
                    ' the other dates before parsing.
                    agetmp = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    Dim dateX As Date = Date.ParseExact(agetmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    'หาอายุ
                    If CheckDate(dateX.ToString("dd/MM/yyyy")) = True Then
                        Dim BirthDay As Date = Date.ParseExact(agetmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        age_y = 0
                        age_m = 0
                        age_d = 0
                        ' Age is the elapsed time read as a DateTime counted from 0001-01-01, so
                        ' year, month and day each minus one give years/months/days. For example,
                        ' 400 days is 0002-02-05, which gives "1/1/4". A birth date that is not in
                        ' the past gives the invalid-birthdate text.
                        If (DateTime.Compare(BirthDay, Date.Now) < 0) Then
                            Dim diff = Date.Now - BirthDay
                            Dim tmpAge As New DateTime(diff.Ticks)
                            age_y = tmpAge.Year - 1
                            age_m = tmpAge.Month - 1
                            age_d = tmpAge.Day - 1
                            rmDT = age_y.ToString & "/" & age_m.ToString & "/" & age_d.ToString
                        Else
                            rmDT = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvi.SubItems.Add(rmDT)

                    Else
                        lvi.SubItems.Add("")
                    End If
                End If
                '----วัคซีน
                If Not IsDBNull(dr("VACCINETYPE")) Then
                    lvi.SubItems.Add(dr("VACCINETYPE") & ":" & Lc_Business.SELECT_NAME_VACCINETYPE(dr("VACCINETYPE")))
                Else
                    lvi.SubItems.Add("")
                End If

                '---วันที่รับบริการ
                dr = ds.Tables(0).Rows(i)
                ' The service date is converted for display in the same way as the expiry in
                ' DisplayData.
                If dr("DATE_SERV") <> "" Then

                    lvi.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If

                '----ที่อยู่
                lvi.SubItems.Add(Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))
                If Not IsDBNull(dr("LOT_NO")) Then
                    lvi.SubItems.Add(dr("LOT_NO"))
                Else
                    lvi.SubItems.Add("")
                End If
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                'เปลี่ยนสีตามสถานะ
                If dr("STATUS_AF") = "0" Then
                    lvi.BackColor = Color.Orange
                End If


                ' This clears the tables on every pass. The new table is attached only after the
                ' loop, so if an exception leaves the loop, dsRpt is left with no tables.
                dsRpt.Tables.Clear()
                Dim row As DataRow = dtTMP.NewRow()
                ' FIELD1 and FIELD2 repeat the same service unit and lot header on every row. The
                ' abbreviated facility prefix is replaced with its full wording.
                row("FIELD1") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                row("FIELD2") = "วัคซีน : " & tmpDNAME & "    " & "เลขที่การผลิต (LOT NO) : " & dr("LOT_NO") & "    " & "วันที่หมดอายุ : " & tmpEXP & ""
                row("FIELD3") = strOrder
                row("FIELD4") = dr("PID")
                row("FIELD5") = Zref
                row("FIELD6") = fullName
                row("FIELD7") = rmDT
                row("FIELD8") = Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))
                ' DATE_SERV uses the same +543 conversion as the list column.
                row("FIELD9") = Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                row("FIELD10") = dr("VACCINETYPE") & ":" & Lc_Business.SELECT_NAME_VACCINETYPE(dr("VACCINETYPE"))
                dtTMP.Rows.Add(row)
            Next
            dsRpt.Tables.Add(dtTMP)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged

        ListView1Action()

    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim RateId As New ReportParameter("RateId")

        ' The report file is loaded from the Reports folder under the application startup path.
        frm.ReportViewer1.LocalReport.ReportPath = (Application.StartupPath & "\Reports\rptEPI_Lot.rdlc")

        With frm.ReportViewer1.LocalReport
            .DataSources.Clear()
            With CurrentReportDataSource
                ' This name must match the dataset name defined in the rdlc file, or the report
                ' finds no data.
                .Name = "DataSet20F"
                .Value = dsRpt.Tables(0)
            End With

            .DataSources.Add(CurrentReportDataSource)

        End With

        ' When strForTest is "1", the data source is bound but the viewer is not shown.
        If strForTest = "1" Then
            Exit Sub
        End If
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' This only loads the lot list. A lot must then be selected to fill ListView2 and dsRpt.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        showlot()
    End Sub
End Class
