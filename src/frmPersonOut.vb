' Lists people whose DISCHARGE is '9' and TYPEAREA is '4' and who have no m_service row dated
' after a cutoff, and lets the user set DISCHARGE to '2' on the rows they check. The cutoff is the
' server date moved back by txtAge1.Value years. Button2 runs Showdata, which fills ListView2
' through DisplayData2 and rebuilds the province combo from the same filter. Picking a province
' runs Showdata2, which repeats the query narrowed to that province. Button1 updates every checked
' row and then calls Showdata again, so the updated people no longer match and drop out of the
' list. The province value, user id and PID pass through SqlText before being spliced into SQL.
Imports System.Globalization.CultureInfo

Public Class frmPersonOut
    ''' <summary>
    ''' Holds the most recent result of Showdata or Showdata2; each query replaces it. DisplayData2
    ''' receives it through a parameter of the same name.
    ''' </summary>
    Dim ds As DataSet


    Private Sub frmPersonOut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Columns are added in the same order that DisplayData2 adds one cell per row: PID, HN,
        ' CID, name, sex, birth date, age and address, eight in all.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
        End With
        ' Details view is required for the headers above and the per-column cells to show.
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        Showdata()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Showdata()
        Dim myDate1 As String = ""
        Dim myDate2 As String = ""
        myDate1 = DateTime.ParseExact(CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ' The cutoff is the server date minus txtAge1.Value years, written as yyyyMMdd. For
        ' example, a value of 2 excludes anyone with a service dated in the last two years, since
        ' the subquery drops PIDs whose DATE_SERV is greater than this cutoff.
        myDate2 = (CDate(myDate1).AddYears(CInt(-txtAge1.Value))).ToString("yyyyMMdd")
        ' The joins keep people without an address row or without a matching l_cat row; their
        ' address columns come back null, and DisplayData2 handles that.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,SEX,MSTATUS,NATION,RACE,RELIGION,DISCHARGE,TYPEAREA,FSTATUS,C.HOUSENO,C.VILLAGE,C.CHANGWAT,C.AMPUR,C.TAMBON,A.USER_REC,A.STATUS_AF,PROVINCE_NAME,AMPHUR_NAME,TAMBOL_NAME", "m_person A LEFT JOIN m_address C ON(A.PID = C.PID) LEFT JOIN l_cat B ON(C.CHANGWAT = B.PROVINCE_ID AND C.AMPUR = B.AMPHUR_ID AND C.TAMBON = B.TAMBOL_ID) ", " WHERE DISCHARGE = '9' AND TYPEAREA = '4' AND A.STATUS_AF <> '8' AND A.PID NOT IN(SELECT PID FROM m_service WHERE DATE_SERV > " & myDate2 & ") AND A.STATUS_AF <> '8' ORDER BY TYPEAREA,C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE,C.HOUSENO+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count is formatted with a thousands separator, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cboCHANGWAT.DataSource = vbNullString
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        ' Clearing DataSource first detaches the old table, so DisplayMember and ValueMember can
        ' be set against the new one.
        cboCHANGWAT.DataSource = vbNullString
        ' Uses the same filter as the list query, grouped by C.CHANGWAT, so the combo offers only
        ' provinces that currently have matching people.
        Dim dsCHANGWAT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("C.CHANGWAT,PROVINCE_NAME", "m_person A LEFT JOIN m_address C ON(A.PID = C.PID) LEFT JOIN l_cat B ON(C.CHANGWAT = B.PROVINCE_ID AND C.AMPUR = B.AMPHUR_ID AND C.TAMBON = B.TAMBOL_ID) ", " WHERE DISCHARGE = '9' AND TYPEAREA = '4' AND A.STATUS_AF <> '8' AND A.PID NOT IN(SELECT PID FROM m_service WHERE DATE_SERV > " & myDate2 & ") AND A.STATUS_AF <> '8'  GROUP BY C.CHANGWAT ")
        If dsCHANGWAT.Tables(0).Rows.Count > 0 Then
            With cboCHANGWAT
                .DataSource = dsCHANGWAT.Tables(0)
                .DisplayMember = "PROVINCE_NAME"
                .ValueMember = "CHANGWAT"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' list is not narrowed until the user picks a province.
                .SelectedIndex = 0
            End With
        Else
            cboCHANGWAT.DataSource = vbNullString
        End If
    End Sub
    ''' <summary>
    ''' Same query as Showdata, with an extra filter on the province selected in cboCHANGWAT. The
    ''' combo is left bound as it is, so the user can switch to another province afterwards.
    ''' </summary>
    Private Sub Showdata2()
        Dim myDate1 As String = ""
        Dim myDate2 As String = ""
        myDate1 = DateTime.ParseExact(CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        myDate2 = (CDate(myDate1).AddYears(CInt(-txtAge1.Value))).ToString("yyyyMMdd")
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,SEX,MSTATUS,NATION,RACE,RELIGION,DISCHARGE,TYPEAREA,FSTATUS,C.HOUSENO,C.VILLAGE,C.CHANGWAT,C.AMPUR,C.TAMBON,A.USER_REC,A.STATUS_AF,PROVINCE_NAME,AMPHUR_NAME,TAMBOL_NAME", "m_person A LEFT JOIN m_address C ON(A.PID = C.PID) LEFT JOIN l_cat B ON(C.CHANGWAT = B.PROVINCE_ID AND C.AMPUR = B.AMPHUR_ID AND C.TAMBON = B.TAMBOL_ID) ", " WHERE DISCHARGE = '9' AND TYPEAREA = '4' AND A.STATUS_AF <> '8' AND A.PID NOT IN(SELECT PID FROM m_service WHERE DATE_SERV > " & myDate2 & ") AND A.STATUS_AF <> '8' AND C.CHANGWAT = '" & SqlText(cboCHANGWAT.SelectedValue) & "' ORDER BY TYPEAREA,C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE,C.HOUSENO+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Appending "" turns Nothing into an empty string. Backslashes are doubled before quotes, so
    ''' a'b becomes a''b and a\b becomes a\\b, which keeps the value inside its quoted SQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Dim text As String = CStr(value & "")
        Return text.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim datarow As DataRow
        Dim HtmlArray As String() = Nothing
        Const DATA_SEPERATOR As String = ""
        Dim str As String = ""
        Dim AGEY As String = ""
        Dim item As System.Windows.Forms.ListViewItem
        Dim strPRENAME As String = ""
        Dim strNAME As String = ""
        Dim today As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim msgE As String = ""
        Dim strPID As String = ""
        Dim strCID As String = ""
        Dim addrno As String = ""
        Dim addrno1 As String = ""
        Dim addrno2 As String = ""
        Dim fullname As String = ""
        Try
            ListView2.Items.Clear()


            ListView2.BeginUpdate()
            ' Every branch below adds exactly one cell per column, or two for the birth-date and
            ' age pair. This keeps each row aligned with the eight headers set in Load.
            For i = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                datarow = ds.Tables(0).Rows(i)
                If Not IsDBNull(datarow("PID")) Then
                    item = ListView2.Items.Add(datarow("PID"))
                    strPID = datarow("PID")
                Else
                    item = ListView2.Items.Add("-")
                    strPID = ""
                End If
                If Not IsDBNull(datarow("HN")) Then
                    item.SubItems.Add(datarow("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(datarow("CID")) Then
                    ' If Decode throws, the cell shows the error text and strCID is cleared, and
                    ' the loop continues with the next column.
                    Try
                        item.SubItems.Add(Decode(datarow("CID")))
                        strCID = Decode(datarow("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        strCID = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(datarow("PRENAME")) Then
                    strPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(datarow("PRENAME"))
                Else
                    strPRENAME = ""
                End If

                Try
                    item.SubItems.Add(strPRENAME & Decode(datarow("NAME")) & " " & Decode(datarow("LNAME")))
                    fullname = strPRENAME & Decode(datarow("NAME")) & " " & Decode(datarow("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    fullname = ""
                End Try

                ' Only "1" gets the first label; any other SEX value gets the second label.
                If datarow("SEX") = "1" Then
                    item.SubItems.Add("ชาย")
                Else
                    item.SubItems.Add("หญิง")
                End If
                If IsDBNull(datarow("BIRTH")) Then
                    item.SubItems.Add("ไม่มีข้อมูล")
                    item.SubItems.Add("")
                Else
                    If datarow("BIRTH") <> "" Then

                        ' The first four digits of BIRTH are raised by 543 and joined to the next
                        ' four (month and day) before parsing as yyyyMMdd.
                        Dim birthdate As String = CStr(CDbl(datarow("BIRTH").ToString.Substring(0, 4)) + 543) & datarow("BIRTH").ToString.Substring(4, 4)
                        Dim RenewDate As Date = DateTime.ParseExact(birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If ModEnCrypt.CheckDate(RenewDate.ToString("dd/MM/yyyy")) = True Then
                            Dim birth As Date = DateTime.ParseExact(birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim ay As Int32 = 0
                            Dim am As Int32 = 0
                            Dim ad As Int32 = 0
                            Dim bd As String = Nothing
                            If birth < Date.Now Then
                                ' The elapsed span is turned into a DateTime counted from year 1,
                                ' month 1, day 1, so each part is reduced by one. For example, a
                                ' span of 400 days lands on year 2, month 2, day 5, which gives 1
                                ' year, 1 month and 4 days.
                                Dim differ As TimeSpan = Date.Now - birth
                                Dim age As New DateTime(differ.Ticks)
                                ay = age.Year - 1
                                am = age.Month - 1
                                ad = age.Day - 1
                                bd = ay.ToString & " ปี " & am.ToString & " เดือน " & ad.ToString & " วัน "
                                AGEY = ay
                            Else
                                ' A birth date that is not before now gets the invalid-date text
                                ' instead of an age.
                                bd = "วันเดือนปีเกิดไม่ถูกต้อง"
                                AGEY = ""
                            End If
                            item.SubItems.Add(DateTime.ParseExact(birthdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            item.SubItems.Add(bd)
                        Else
                            ' When CheckDate rejects the date, both the birth and age cells stay
                            ' blank.
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                        End If
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                        item.SubItems.Add("")
                    End If
                End If

                addrno1 = ""
                addrno2 = ""
                addrno = ""
                'ADDRESS
                If Not IsDBNull(datarow("HOUSENO")) Then
                    addrno1 = datarow("HOUSENO")
                Else
                    addrno1 = ""
                End If

                If Not IsDBNull(datarow("VILLAGE")) Then
                    If datarow("VILLAGE") <> "" Then
                        ' Converting through CInt drops leading zeros, so a VILLAGE of "03" shows
                        ' as 3.
                        addrno2 = " หมู่ " & CInt(datarow("VILLAGE")).ToString("0")
                    Else
                        addrno2 = ""
                    End If
                Else
                    addrno2 = ""
                End If

                ' The tambon, amphoe and province names are added only when all three address
                ' codes are present; otherwise the address is just the house number and village.
                If Not IsDBNull(datarow("TAMBON")) And Not IsDBNull(datarow("AMPUR")) And Not IsDBNull(datarow("CHANGWAT")) Then
                    addrno = " ต. " & datarow("TAMBOL_NAME") & " อ. " & datarow("AMPHUR_NAME") & " จ. " & datarow("PROVINCE_NAME")
                End If
                item.SubItems.Add(addrno1 & addrno2 & addrno)

                ' Even-indexed rows get a stripe. The STATUS_AF check comes after it, so orange
                ' overrides the stripe.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                If datarow("STATUS_AF").ToString = "0" Then
                    item.BackColor = Color.Orange
                End If

            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' strPID still holds the PID of the row being processed when the error happened, which
            ' identifies the failing record in the message.
            MessageBox.Show(ex.Message & str & strPID, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        Dim j As Integer
        Dim l As Integer
        ' Sets every row's check state to match CheckBox1, which is what Button1 reads.
        If CheckBox1.Checked Then
            For j = 0 To ListView2.Items.Count - 1 Step 1
                ListView2.Items(j).Checked = True
            Next
        Else
            For l = 0 To ListView2.Items.Count - 1 Step 1
                ListView2.Items(l).Checked = False
            Next
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim item As ListViewItem
        Dim refID As String = ""
        Dim reDate As String = ""

        ' D_UPDATE gets the timestamp with 543 subtracted from the year, and DDISCHARGE its date.
        reDate = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' reDate is 14 digits (yyyyMMddHHmmss), so its first 8 are the yyyyMMdd date.
        refID = reDate.Substring(0, 8)
        Cursor.Current = Cursors.WaitCursor
        For Each item In ListView2.Items
            If item.Checked = True Then
                ' The PID comes from the first column's text, which is "-" when the PID was null.
                ' USER_REC records the current vUSERID.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_person ", " DISCHARGE = '2', DDISCHARGE = '" & refID & "',D_UPDATE = '" & reDate & "',USER_REC = '" & SqlText(vUSERID) & "'", " PID = '" & SqlText(item.SubItems(0).Text) & "'")
            End If
        Next
        ' Reloading reruns the filter on DISCHARGE = '9', so the rows just set to '2' no longer
        ' appear, and the province combo is rebuilt.
        Showdata()
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Fires only on a user's pick, not when Showdata sets SelectedIndex, and narrows the list
    ''' through Showdata2.
    ''' </summary>
    Private Sub cboCHANGWat_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCHANGWAT.SelectionChangeCommitted
        Cursor.Current = Cursors.WaitCursor
        Showdata2()
        Cursor.Current = Cursors.Default
    End Sub
End Class
