''' <summary>
''' Lists outpatient service records in a chosen date range whose insurance type code starts with
''' "2", together with any matching e-claim REP compensation, and totals the charges and the
''' compensation. The Search button calls ShowData, which builds the WHERE clause from the two date
''' pickers and three radio buttons, runs one joined query through
''' ClsBusiness.Lc_Business.SELECT_TABLE and passes the DataSet to DisplayData. DisplayData fills
''' ListView1 row by row and colors each row by comparing compensation with price. It then sums two
''' columns back from the list's text. Load must run first, because DisplayData writes subitems by
''' position into the columns Load creates.
''' </summary>
Public Class frmRptClaimLOG
    Private Sub frmRptClaimLOG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' The first column holds only the sex icon from ImageList1. Width-0 columns (SEQ, HN,
            ' sex, paid amount) are hidden but still take a subitem position, so DisplayData's add
            ' order and its SubItems(10) and SubItems(13) indexes depend on this exact sequence.
            .Columns.Add("", 25, HorizontalAlignment.Center)

            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)

            .Columns.Add("คำนำหน้า", 80, HorizontalAlignment.Right)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ชำระเงิน", 0, HorizontalAlignment.Right)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Center)
            .Columns.Add("ชดเชย", 120, HorizontalAlignment.Right)
            .Columns.Add("REP No.", 120, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub cmdProcSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcSearch.Click
        ShowData()
    End Sub

    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        Dim txt_search As String = ""
        Dim date_start As String

        Dim str_other As String = ""

        Dim date_end As String

        Dim strOTHER_ As String = ""

        Dim strWhere As String = ""

        ' The pickers are formatted with the current culture, and the next lines subtract 543 from
        ' the first four characters, so a Buddhist-era calendar is assumed. A year Y becomes Y-543
        ' and the MMdd part is kept, giving yyyyMMdd strings comparable with DATE_SERV.
        date_start = DateTimePicker1.Value.ToString("yyyyMMdd")
        date_end = DateTimePicker2.Value.ToString("yyyyMMdd")

        'Convert to ค.ศ.
        date_start = (CDbl(date_start.ToString.Substring(0, 4)) - 543) & date_start.ToString.Substring(4, 4)
        date_end = (CDbl(date_end.ToString.Substring(0, 4)) - 543) & date_end.ToString.Substring(4, 4)
        ' Only rows whose INSTYPE begins with "2" are kept, whichever radio button is chosen.
        ' txt_search and str_other stay empty and add nothing to the clause.
        strOTHER_ = " AND (INSTYPE LIKE '2%') "

        ' RadioButton1 shows every service, RadioButton2 only those matched to a REP number, and
        ' RadioButton3 only those without one. IFNULL makes a missing e-claim row count as an
        ' empty REP. If none is checked, the clause stays empty, the same as RadioButton1.
        If RadioButton1.Checked = True Then
            strWhere = ""
        ElseIf RadioButton2.Checked = True Then
            strWhere = " AND IFNULL(REP,'') <> '' "
        ElseIf RadioButton3.Checked = True Then
            strWhere = " AND IFNULL(REP,'') = '' "
        End If

        ' The e-claim table is left-joined on HN, service date and the first four characters of
        ' TIME_SERV (hour and minute) against TIMEADM, so services with no claim still appear,
        ' with null REP and SUMS_COST. PRICE+0 > 0 forces a numeric comparison and drops
        ' zero-priced services. Rows with status 8 on either the service or the person are
        ' excluded.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A  JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE) LEFT JOIN m_eclaim_rep_op ec ON(B.HN = ec.HN AND A.DATE_SERV = ec.DATE_SERV AND SUBSTR(A.TIME_SERV,1,4) = ec.TIMEADM)", " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & date_start & "' AND A.DATE_SERV <= '" & date_end & "') AND (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') " & txt_search & strOTHER_ & strWhere & str_other & " ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count is the number of result rows, so a person with several services in the
            ' range is counted once per service.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim sum_pay_all, sum_paid_all As Double
        Dim col_ReadOnly() As String = Nothing
        Dim birthdate As String = ""
        Dim mytime_ As String = ""
        Dim _seq As String = ""
        Dim total_pay As Integer = 0

        Dim row As DataRow
        Dim itmx As ListViewItem

        With ListView1
            .SmallImageList = ImageList1
        End With
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                ' Image index 0 is used for SEX "1" and 1 for anything else, including empty, so
                ' every non-"1" value shows as female.
                If row("SEX") = "1" Then
                    itmx = ListView1.Items.Add("", 0) 'ชาย
                Else
                    itmx = ListView1.Items.Add("", 1) 'หญิง
                End If

                ' mytime_ and _seq keep the last non-empty SEQ and PID read, so the Catch message
                ' can point at the row that failed.
                If row("SEQ") <> "" Then
                    itmx.SubItems.Add(row("SEQ"))
                    mytime_ = row("SEQ")
                Else
                    itmx.SubItems.Add("")
                End If

                If row("PID") <> "" Then
                    itmx.SubItems.Add(row("PID"))
                    _seq = row("PID")
                Else
                    itmx.SubItems.Add("")
                End If

                If row("HN") <> "" Then
                    itmx.SubItems.Add(row("HN"))
                Else
                    itmx.SubItems.Add("")
                End If

                If IsDBNull(row("PRENAME")) = False Then
                    ' SELECT_NAME_PRENAME turns the prename code into display text, one lookup per
                    ' row.
                    Dim pre As String = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME((row("PRENAME")))
                    itmx.SubItems.Add(pre)
                Else
                    itmx.SubItems.Add("")
                End If

                ' A failure on NAME or LNAME only marks this cell with an error text instead of
                ' ending the whole listing.
                Try
                    itmx.SubItems.Add(Decode(row("NAME")) & " " & Decode(row("LNAME")))
                Catch ex As Exception
                    itmx.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If row("SEX") = "1" Then
                    itmx.SubItems.Add("ชาย")
                Else
                    itmx.SubItems.Add("หญิง")
                End If

                ' BIRTH is a Christian-era yyyyMMdd string, and adding 543 to its year matches the
                ' current culture's calendar before ParseExact. The time since birth is turned
                ' into a DateTime from its ticks. Its Year, Month and Day count from 1, so each is
                ' reduced by 1. Only the whole years go into the column, and a birth date not
                ' before now leaves rYears at 0.
                If IsDBNull(row("BIRTH")) = True Then
                    itmx.SubItems.Add("ไม่มีข้อมูล")
                ElseIf row("BIRTH") <> "" Then
                    Dim yy As String = (row("BIRTH").ToString.Substring(0, 4) + 543) & row("BIRTH").ToString.Substring(4, 4)
                    Dim d = Date.ParseExact(yy, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(d.ToString("dd/MM/yyyy")) = True Then
                        Dim strBd As Date = Date.ParseExact(yy, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim inM As Date = New DateTime()
                        Dim rYears As Integer = 0
                        Dim rMonths As Integer = 0
                        Dim rDays As Integer = 0
                        Dim ageFull As String = Nothing
                        If strBd < DateTime.Now Then
                            Dim tsDateDiff = DateTime.Now - strBd
                            inM = New DateTime(tsDateDiff.Ticks)
                            rYears = inM.Year - 1 '=== หลักการ การเกิด 29 ก.พ. ===
                            rMonths = inM.Month - 1
                            rDays = inM.Day - 1
                            ageFull = rYears.ToString & " ปี " & rMonths.ToString & " เดือน " & rDays.ToString & " วัน "
                        Else
                            ageFull = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        itmx.SubItems.Add(rYears)
                    Else
                        itmx.SubItems.Add("") 'มีปัญหา
                    End If
                Else
                    itmx.SubItems.Add("ไม่มีข้อมูล")
                End If

                If row("DATE_SERV") <> "" Then
                    ' The service date gets the same +543 shift and is shown as day, abbreviated
                    ' month name and year in the current culture.
                    Dim dx = Date.ParseExact((CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543) & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    itmx.SubItems.Add(dx.ToString("d MMM yyyy"))
                Else
                    itmx.SubItems.Add("")
                End If
                If row("TIME_SERV") <> "" Then
                    ' TIME_SERV is read as HHmm at its start, so "1435" shows as "14:35". A value
                    ' shorter than four characters throws, and the outer Catch ends the listing.
                    itmx.SubItems.Add(row("TIME_SERV").ToString.Substring(0, 2) & ":" & row("TIME_SERV").ToString.Substring(2, 2))
                Else
                    itmx.SubItems.Add("")
                End If
                If row("PRICE") <> "" Then
                    itmx.SubItems.Add(CDbl(row("PRICE")).ToString("#,##0.00"))
                Else
                    itmx.SubItems.Add("0.00")
                End If
                If row("ACTUALPAY") <> "" Then
                    itmx.SubItems.Add(CDbl(row("ACTUALPAY")).ToString("#,##0.00"))
                Else
                    itmx.SubItems.Add("0.00")
                End If

                If row("INSTYPE") <> "" Then
                    Dim ty As String = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(row("INSTYPE"))
                    itmx.SubItems.Add(ty)
                Else
                    itmx.SubItems.Add("")
                End If

                If Not IsDBNull(row("SUMS_COST")) Then
                    itmx.SubItems.Add(CDbl(row("SUMS_COST")).ToString("#,##0.00"))
                Else
                    itmx.SubItems.Add("0.00")
                End If

                If Not IsDBNull(row("REP")) Then
                    itmx.SubItems.Add(row("REP"))
                Else
                    itmx.SubItems.Add("")
                End If

                ' Even rows get MintCream banding, but the next block recolors any row that has a
                ' SUMS_COST. Banding therefore remains only on rows without claim data.
                If (itmx.Index Mod 2 = 0) Then
                    itmx.BackColor = Color.MintCream
                End If

                If Not IsDBNull(row("SUMS_COST")) Then
                    ' Both values are converted to whole numbers before comparing. With PRICE 500
                    ' and SUMS_COST 450 the difference is -50 and the row turns pink. Compensation
                    ' equal to or above the price turns it green.
                    If CInt(row("SUMS_COST")) - CInt(row("PRICE")) < 0 Then
                        itmx.BackColor = Color.LightPink
                    Else
                        itmx.BackColor = Color.LightGreen
                    End If

                End If

                total_pay += CDbl(row("ACTUALPAY"))
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ListView1.EndUpdate()
            MessageBox.Show(ex.Message & ":" & _seq & ":" & mytime_, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        lblSumPayAll.Text = "0.00"
        Label2.Text = "0.00"
        ' Totals come from the list's own formatted text, not from the DataSet. SubItems(0) is the
        ' item text, so SubItems(10) is the price column and SubItems(13) the compensation column.
        ' Their "#,##0.00" strings are converted back to Double implicitly.
        For k = 0 To ListView1.Items.Count - 1
            sum_pay_all += ListView1.Items(k).SubItems(10).Text  'ค่าบริการ
            sum_paid_all += ListView1.Items(k).SubItems(13).Text  'ชดเชย
        Next
        lblSumPayAll.Text = sum_pay_all.ToString("#,##0.00")
        Label2.Text = sum_paid_all.ToString("#,##0.00")
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged

    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click

    End Sub
End Class
