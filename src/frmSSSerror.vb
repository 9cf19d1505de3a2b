''' <summary>
''' Lists service records in a chosen date range that have a matching row in m_chi_rep_a for one of
''' two insurance groups, and shows the descriptions of the error codes stored with the selected
''' row. Load builds the columns and restores the dates and radio choice from the shared EsssDATE1,
''' EsssDATE2 and EsssCheck, then starts Timer1, which runs ShowData once; ShowData queries and
''' hands the result to DisplayData to fill ListView1. Selecting a row copies its SEQ, PID and code
''' string into sSEQ, pPID and tmpError, and LoadValidateResult looks each code up into ListView3.
''' Closing writes the dates and radio choice back, and the close buttons decide whether sSEQ and
''' pPID keep the selection.
''' </summary>
Public Class frmSSSerror
    ''' <summary>
    ''' Holds the comma-separated code string from subitem 16 of the last selected row, shared by
    ''' the click, double-click and selection handlers.
    ''' </summary>
    Dim tmpError As String = ""
    Private Sub frmSSSerror_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saving the picker values and radio state here lets Load restore them the next time the
        ' form opens; EsssCheck "1" stands for RadioButton1.
        EsssDATE1 = DateTimePicker1.Value
        EsssDATE2 = DateTimePicker2.Value
        If RadioButton1.Checked Then
            EsssCheck = "1"
        Else
            EsssCheck = "2"
        End If
    End Sub
    Private Sub frmSSSerror_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With ListView1
            ' Column order is relied on elsewhere: the selection handlers read subitem 1 as SEQ, 2
            ' as PID and 16 as the error codes, so DisplayData must add subitems in exactly this
            ' order. Zero-width columns stay hidden but still take an index.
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
            .Columns.Add("เลขที่ใบเสร็จ", 0, HorizontalAlignment.Center)
            .Columns.Add("REP No.", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 250, HorizontalAlignment.Left)
            .Columns.Add("หมายเหตุ", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView3
            .Columns.Add("CODE", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 800, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ' On a first opening with empty shared values the pickers keep their default value.
        If EsssDATE1 <> "" Then
            DateTimePicker1.Value = EsssDATE1
        End If
        If EsssDATE2 <> "" Then
            DateTimePicker2.Value = EsssDATE2
        End If
        ' Any value other than "1", including an empty one, selects RadioButton2.
        If EsssCheck = "1" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        ' The query runs on the first tick after Load returns rather than inside Load.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled right after ShowData, so each enabling gives exactly one load; the
        ' new interval only matters if it is enabled again.
        Timer1.Interval = 100
        ShowData()
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet

        ' ShowLimit, ShowLimit2 and ShowConfirmPrice stay empty, so they add nothing to the WHERE
        ' clause.
        Dim ShowLimit As String = ""
        Dim ShowLimit2 As String = ""

        Dim ShowDate As String = ""
        Dim ShowConfirmPrice As String = ""

        Dim tmpDateFrom As String = ""
        Dim tmpDateTo As String = ""
        tmpDateFrom = DateTimePicker1.Value.ToString("yyyyMMdd")
        tmpDateTo = DateTimePicker2.Value.ToString("yyyyMMdd")

        ' The picker year is reduced by 543 before comparison, e.g. "25670115" becomes "2024" &
        ' "0115" = "20240115"; DisplayData adds 543 back when showing DATE_SERV.
        tmpDateFrom = CStr(CDbl(tmpDateFrom.ToString.Substring(0, 4)) - 543) & tmpDateFrom.ToString.Substring(4, 4)
        tmpDateTo = CStr(CDbl(tmpDateTo.ToString.Substring(0, 4)) - 543) & tmpDateTo.ToString.Substring(4, 4)
        ' DATE_SERV is compared as text, which orders correctly only because both sides are
        ' fixed-width yyyyMMdd; both ends of the range are inclusive, and STATION must start with
        ' "C".
        ShowDate = " AND STATION LIKE 'C%' AND (A.DATE_SERV >= '" & tmpDateFrom & "' AND A.DATE_SERV <= '" & tmpDateTo & "') "
        If RadioButton1.Checked Then
            ' The inner join to m_chi_rep_a on SEQ = INVNO keeps only services that have a row
            ' there; PRICE+0 forces a numeric test, rows with EDIT '1' are dropped while a null
            ' EDIT is kept through IFNULL, and the radio choice selects INSTYPE exactly '4200'
            ' versus any INSTYPE starting with '1'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
                "*", _
                "m_service A  JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE) LEFT JOIN n_service_remark D ON(A.SEQ = D.SEQ) JOIN m_chi_rep_a ec ON(A.SEQ = ec.INVNO)", _
                " WHERE A.PRICE+0 > 0 AND (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') " & ShowLimit & ShowLimit2 & ShowDate & ShowConfirmPrice & " AND INSTYPE = '4200' AND IFNULl(EDIT,'') <> '1'  ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
                "*", _
                "m_service A  JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE) LEFT JOIN n_service_remark D ON(A.SEQ = D.SEQ) JOIN m_chi_rep_a ec ON(A.SEQ = ec.INVNO)", _
                " WHERE A.PRICE+0 > 0 AND (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') " & ShowLimit & ShowLimit2 & ShowDate & ShowConfirmPrice & " AND INSTYPE LIKE '1%' AND IFNULl(EDIT,'') <> '1'  ")
        End If
        ' DisplayData clears the list itself, so the list is cleared here only for the empty case.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count uses thousand separators, e.g. 1234 rows shows "1,234".
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim labelTasks() As String = Nothing
        Dim item As ListViewItem
        Dim rows As DataRow
        Dim i As Integer
        Dim tmpyymm As String
        Dim PrenameEN As String = ""

        Dim tmpSEQ As String = ""
        Dim tmpPID As String = ""
        Dim tmpTotal As Integer = 0

        ' Image 0 is used for SEX "1" and image 1 for any other value.
        ListView1.SmallImageList = ImageList1
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                rows = ds.Tables(0).Rows(i)
                ' The first, narrow column shows CHI_ROWID, or nothing when it is null.
                If Not IsDBNull(rows("CHI_ROWID")) Then
                    If rows("SEX") = "1" Then
                        item = ListView1.Items.Add(rows("CHI_ROWID"), 0)
                    Else
                        item = ListView1.Items.Add(rows("CHI_ROWID"), 1)
                    End If
                Else
                    If rows("SEX") = "1" Then
                        item = ListView1.Items.Add("", 0)
                    Else
                        item = ListView1.Items.Add("", 1)
                    End If
                End If
                If rows("SEQ") <> "" Then
                    item.SubItems.Add(rows("SEQ"))
                    ' The last SEQ and PID seen are kept so the error message below can point to
                    ' the row being processed.
                    tmpSEQ = rows("SEQ")
                Else
                    item.SubItems.Add("")
                End If
                If rows("PID") <> "" Then
                    item.SubItems.Add(rows("PID"))
                    tmpPID = rows("PID")
                Else
                    item.SubItems.Add("")
                End If
                If rows("HN") <> "" Then
                    item.SubItems.Add(rows("HN"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(rows("PRENAME")) Then
                    PrenameEN = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rows("PRENAME"))
                    item.SubItems.Add(PrenameEN)
                End If
                Try
                    ' Name fields go through ModEnCrypt.Decode; a failure there marks only this
                    ' row's name cell instead of ending the whole fill.
                    item.SubItems.Add(ModEnCrypt.Decode(rows("NAME")) & " " & ModEnCrypt.Decode(rows("LNAME")))
                Catch ex As Exception
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try
                If rows("SEX") = "1" Then
                    item.SubItems.Add("ชาย")
                Else
                    item.SubItems.Add("หญิง")
                End If
                If IsDBNull(rows("BIRTH")) Then
                    item.SubItems.Add("ไม่มีข้อมูล")
                Else
                    If rows("BIRTH") <> "" Then
                        ' BIRTH is Gregorian yyyyMMdd; adding 543 to the year gives the form
                        ' parsed with the current culture, e.g. "19900520" becomes "25330520".
                        tmpyymm = CStr(CDbl(rows("BIRTH").ToString.Substring(0, 4)) + 543) & rows("BIRTH").ToString.Substring(4, 4)
                        Dim birthDate As Date = DateTime.ParseExact(tmpyymm, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(birthDate.ToString("dd/MM/yyyy")) = True Then
                            Dim date1 As New DateTime
                            date1 = DateTime.ParseExact(tmpyymm, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim myyear As Integer = 0
                            Dim mymonth As Integer = 0
                            Dim myday As Integer = 0
                            Dim myDOB As String = Nothing
                            If date1 < DateTime.Now Then
                                Dim ts As TimeSpan = DateTime.Now - date1
                                ' Age is found by turning the elapsed ticks into a date counted
                                ' from 1 January of year 1 and subtracting one from each part,
                                ' e.g. 400 elapsed days gives 5 February of year 2, so 1 year, 1
                                ' month, 4 days.
                                Dim setDate As New DateTime(ts.Ticks)
                                myyear = setDate.Year - 1
                                mymonth = setDate.Month - 1
                                myday = setDate.Day - 1
                                myDOB = myyear.ToString & " ปี " & mymonth.ToString & " เดือน " & myday.ToString & " วัน "
                            Else
                                myDOB = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            ' Only the year count goes into the age column; a birth date that is
                            ' not in the past leaves it at 0.
                            item.SubItems.Add(myyear)
                        Else
                            item.SubItems.Add("")
                        End If
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                    End If
                End If
                If rows("DATE_SERV") <> "" Then
                    ' Same +543 conversion as for BIRTH, then shown as day, abbreviated month and
                    ' year in the current culture.
                    item.SubItems.Add(DateTime.ParseExact(CStr(CDbl(rows("DATE_SERV").ToString.Substring(0, 4)) + 543) & rows("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If
                If rows("TIME_SERV") <> "" Then
                    ' The first four characters are read as hours and minutes, e.g. "143005" shows
                    ' "14:30".
                    item.SubItems.Add(rows("TIME_SERV").ToString.Substring(0, 2) & ":" & rows("TIME_SERV").ToString.Substring(2, 2))
                Else
                    item.SubItems.Add("")
                End If
                If rows("PRICE") <> "" Then
                    ' Price is shown with two decimals and separators, e.g. "1500" shows
                    ' "1,500.00".
                    item.SubItems.Add(CDbl(rows("PRICE")).ToString("#,##0.00"))
                Else
                    item.SubItems.Add("0.00")
                End If
                If rows("ACTUALPAY") <> "" Then
                    item.SubItems.Add(CDbl(rows("ACTUALPAY")).ToString("#,##0.00"))
                Else
                    item.SubItems.Add("0.00")
                End If
                If rows("INSTYPE") <> "" Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(rows("INSTYPE")))
                Else
                    item.SubItems.Add("")
                End If
                ' The receipt shows BILL_BOOK/BILL_NO when a book exists, otherwise BILL_NO alone,
                ' or nothing when both are null.
                If Not IsDBNull(rows("BILL_BOOK")) Then
                    If rows("BILL_BOOK") <> "" Then
                        item.SubItems.Add(rows("BILL_BOOK") & "/" & rows("BILL_NO"))
                    Else
                        item.SubItems.Add(rows("BILL_NO"))
                    End If
                Else
                    If Not IsDBNull(rows("BILL_NO")) Then
                        item.SubItems.Add(rows("BILL_NO"))
                    Else
                        item.SubItems.Add("")
                    End If
                End If
                If Not IsDBNull(rows("REP")) Then
                    item.SubItems.Add(rows("REP"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(rows("HMAIN")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(rows("HMAIN")))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(rows("CHECKCODE")) Then
                    item.SubItems.Add(rows("CHECKCODE"))
                Else
                    item.SubItems.Add("")
                End If
                ' Even rows get a light tint, which the STATION colours below override: green for
                ' "A", pink for "C".
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                If Not IsDBNull(rows("STATION")) Then
                    If rows("STATION").ToString.Substring(0, 1) = "A" Then
                        item.BackColor = Color.LightGreen
                    ElseIf rows("STATION").ToString.Substring(0, 1) = "C" Then
                        item.BackColor = Color.LightPink
                    End If
                End If
                tmpTotal = tmpTotal + CDbl(rows("ACTUALPAY"))
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception ends the fill at that row, and the message carries the PID and SEQ
            ' last recorded.
            MessageBox.Show(ex.Message & ":" & tmpPID & ":" & tmpSEQ, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' When several items are selected, the last one in SelectedItems wins; sSEQ and pPID are
    ''' shared values that the caller of this form reads.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer
        Dim lvItems As ListViewItem
        With ListView1
            For i = 0 To .SelectedItems.Count - 1
                lvItems = .SelectedItems.Item(i)
                tmpError = lvItems.SubItems(16).Text
                sSEQ = lvItems.SubItems(1).Text
                pPID = lvItems.SubItems(2).Text
            Next
        End With
        LoadValidateResult(tmpError)
    End Sub
    Private Sub LoadValidateResult(strVal As String)
        Dim labelTasks() As String
        Dim strVAR As String
        Try
            ListView3.Items.Clear()
            ' An empty code string leaves the description list empty.
            If strVal = "" Then Exit Sub
            ' ListView3 is cleared once above, so each code's lookup appends to it, e.g. "A,B"
            ' makes two queries and lists both descriptions.
            labelTasks = strVal.Split(",")
            For Each strVAR In labelTasks
                Dim ds As DataSet
                ' Backslashes and single quotes are doubled before the code is placed inside the
                ' quoted SQL literal.
                Dim safeCode As String = strVAR.Replace("\", "\\").Replace("'", "''")
                ' The same radio choice that chose the INSTYPE filter also chooses which error
                ' table is read.
                If RadioButton1.Checked Then
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
                        "ERROR_CODE,ERROR_DESC", "l_ssop_error", " WHERE ERROR_CODE = '" & safeCode & "'")
                Else
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
                        "ERROR_CODE,ERROR_DESC", "l_csmbs_error", " WHERE ERROR_CODE = '" & safeCode & "'")
                End If
                ' Any exception in a lookup is silently swallowed, leaving whatever descriptions
                ' were already added.
                DisplayData3(ds)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim labelTasks() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Dim item As ListViewItem
        Dim rows As DataRow
        Dim i As Integer
        Try
            ListView3.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                rows = ds.Tables(0).Rows(i)
                ' ListView3 is not cleared here, so each call adds to earlier results, and the
                ' tint follows the overall item index.
                item = ListView3.Items.Add(rows("ERROR_CODE"))
                item.SubItems.Add(rows("ERROR_DESC"))
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On error, leaving here skips restoring the default cursor.
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub cmdDataError_Click(sender As System.Object, e As System.EventArgs) Handles cmdDataError.Click
        ' Closes while keeping sSEQ and pPID from the last selection.
        Me.Close()
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Clearing these before closing gives the caller no selected service.
        sSEQ = ""
        pPID = ""
        Me.Close()
    End Sub
    Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click
        ShowData()
    End Sub
    ''' <summary>
    ''' Double-click records the selected row and closes at once; FormClosed then saves the dates
    ''' and radio choice.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListView1.DoubleClick
        Dim i As Integer
        Dim lvItems As ListViewItem
        With ListView1
            For i = 0 To .SelectedItems.Count - 1
                lvItems = .SelectedItems.Item(i)
                tmpError = lvItems.SubItems(16).Text
                sSEQ = lvItems.SubItems(1).Text
                pPID = lvItems.SubItems(2).Text
            Next
        End With
        Me.Close()
    End Sub
    ''' <summary>
    ''' This event also fires on deselection; with nothing selected the loop does not run and the
    ''' previous tmpError is loaded again.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Dim i As Integer
        Dim lvItems As ListViewItem
        With ListView1
            For i = 0 To .SelectedItems.Count - 1
                lvItems = .SelectedItems.Item(i)
                tmpError = lvItems.SubItems(16).Text
                sSEQ = lvItems.SubItems(1).Text
                pPID = lvItems.SubItems(2).Text
            Next
        End With
        LoadValidateResult(tmpError)
    End Sub
End Class
