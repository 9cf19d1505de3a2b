' Fills ListView2 with one row per record in the passed DataSet, showing the decoded ID and name,
' birth date, age, address and the latest service results coded under 1B20 to 1B24. For each
' person it calls ClsBusiness.Lc_Business.SELECT_TABLE on m_specialpp to find service dates inside
' the picker range, widened by one month on each side. It takes the most recent of those dates and
' runs one further query per code family to turn the stored code into a status label. Dates are
' stored as Gregorian yyyyMMdd strings, but the code parses and shows them with the year shifted
' by 543, read through the current culture's calendar. Sub-items are appended by position, so each
' branch adds a fixed count to keep the columns lined up.
Imports System.Globalization

Partial Public Class frmRptDSPM
    Inherits System.Windows.Forms.Form

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strar As String() = Nothing
        Dim d, c1, c2, c3, c4, c5, d4 As DataColumn
        Dim d5, d6, d7, d8, d9, d10 As DataColumn
        Dim row As DataRow
        Dim row4 As DataRow
        Dim dt As DataTable
        Dim items As ListViewItem
        Dim strColumn As String

        Dim DiffAYear As Integer
        Dim DiffAMonth As Integer
        Dim DiffADay As Integer

        Dim DiffAYearS As String

        Dim FName As String = ""
        Dim LName As String = ""
        Dim CID As String = ""
        Dim Address As String = ""
        Dim DateServ As String = ""
        Dim DKMAN As String = ""
        Dim DATE_ADD As String = ""
        Dim PID As String

        dt = New DataTable()
        dt.Clear()

        d = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        c1 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        c2 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        c3 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        c4 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        c5 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        d4 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        d5 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        d6 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        d7 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        d8 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        d9 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        d10 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim d11 As DataColumn = New DataColumn("FIELD14", System.Type.GetType("System.String"))

        dt.Columns.Add(d)
        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(d4)
        dt.Columns.Add(d5)
        dt.Columns.Add(d6)
        dt.Columns.Add(d7)
        dt.Columns.Add(d8)
        dt.Columns.Add(d9)
        dt.Columns.Add(d10)
        dt.Columns.Add(d11)

        Dim REGIS As String = ""
        Dim BDATE As String = ""
        Dim AGE_REGIS_DATE As String = ""
        Dim REGIS_DATE As String = ""
        Dim SERV_DATE As String = ""
        Dim SERV_TYPE As String = ""
        Dim VACCINE_NAME As String = ""
        Dim SERV_STATE As String = ""
        Dim SERV_LOCATION As String = ""

        Try
            ' BeginUpdate stops ListView2 from repainting until EndUpdate runs after the loop, so
            ' a long list is drawn once instead of after every added item.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                ' ROWID becomes the item's own text (the first column), and every later value is
                ' appended as a sub-item in column order.
                If Not IsDBNull(row("ROWID")) Then
                    items = ListView2.Items.Add(row("ROWID"))
                Else
                    items = ListView2.Items.Add("")
                End If

                ' PID keeps the last non-null value it was given, so the error caption in the
                ' Catch shows the PID of the most recent row that had one.
                If Not IsDBNull(row("PID")) Then
                    items.SubItems.Add(row("PID"))
                    PID = row("PID")
                Else
                    items.SubItems.Add("-")
                End If
                ' A Decode failure is caught here so one bad value shows an error text in its cell
                ' instead of ending the whole listing.
                If Not IsDBNull(row("CID")) Then
                    Try
                        items.SubItems.Add(Decode(row("CID")))
                        CID = (Decode(row("CID")))
                    Catch ex As Exception
                        items.SubItems.Add("ข้อมูลผิดพลาด")
                        CID = ""
                    End Try
                Else
                    items.SubItems.Add("-")
                End If

                ' FName is not reset for each row, so when PRENAME is null the displayed name
                ' keeps whatever prefix the previous row set.
                If Not IsDBNull(row("PRENAME")) Then

                    FName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                Try
                    items.SubItems.Add(FName & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                    REGIS = FName & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                Catch ex As Exception
                    items.SubItems.Add("ข้อมูลผิดพลาด")
                    REGIS = ""
                End Try

                If IsDBNull(row("BIRTH")) Then
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                Else
                    ' The + binds tighter than &, so the first four digits are added numerically
                    ' and then joined to the month and day. For example, "20200115" gives 2020 +
                    ' 543 = 2563, and "2563" & "0115" gives "25630115". BIRTH must have at least
                    ' eight characters, and a value that does not parse throws out to the outer
                    ' Catch.
                    BDATE = CDbl(row("BIRTH").ToString().Substring(0, 4)) + 543 & row("BIRTH").ToString().Substring(4, 4)
                    ' If CheckDate rejects the date, two blank cells stand in for the birth date
                    ' and age columns so the later columns stay aligned.
                    If CheckDate(DateTime.ParseExact(BDATE, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                        Dim DateFrom1 As DateTime = DateTime.ParseExact(BDATE, "yyyyMMdd", CultureInfo.CurrentCulture)

                        DiffAYear = 0
                        DiffAMonth = 0
                        DiffADay = 0
                        AGE_REGIS_DATE = Nothing
                        If DateFrom1 < DateTime.Now Then
                            ' The span from birth to now is turned into a DateTime counted from 1
                            ' January of year 1. Its Year-1, Month-1 and Day-1 then give the whole
                            ' years, months and days elapsed, measured on year 1's calendar.
                            Dim dateDiffOnly As TimeSpan = DateTime.Now - DateFrom1

                            Dim dateDiffReadable As DateTime = New DateTime(dateDiffOnly.Ticks)

                            ' DiffAYear holds whole years times twelve, and DiffAMonth adds the
                            ' leftover months to give total months. For example, a span of 400
                            ' days lands on 5 February of year 2. That gives (2-1)*12 = 12, plus
                            ' (2-1) = 13 months, and 5-1 = 4 days, shown as "13/4".
                            DiffAYear = (dateDiffReadable.Year - 1) * 12
                            DiffAMonth = (dateDiffReadable.Month - 1) + (DiffAYear)
                            DiffADay = dateDiffReadable.Day - 1
                            AGE_REGIS_DATE = CStr(DiffAMonth) & "/" & CStr(DiffADay)
                            DiffAYearS = DiffAYear.ToString
                        Else
                            ' A birth date that is not before now puts an invalid-birth-date text
                            ' in the age column in place of months/days.
                            AGE_REGIS_DATE = "วันเดือนปีเกิดไม่ถูกต้อง"

                            DiffAYearS = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' The birth date is shown as "d MMM yyyy" with the current culture's month
                        ' names and calendar.
                        items.SubItems.Add(
                        DateTime.ParseExact(BDATE, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        items.SubItems.Add(AGE_REGIS_DATE)
                    Else
                        items.SubItems.Add("")
                        items.SubItems.Add("")
                    End If

                End If

                items.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID")))
                Address = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))

                ' Backslashes and single quotes are doubled because PID is placed inside a quoted
                ' SQL string literal in the queries below.
                Dim sqlPID As String = CStr(row("PID")).Replace("\", "\\").Replace("'", "''")

                ' Each COUNT tallies the rows of one code family. Because the query groups by
                ' DATE_SERV, each result row is one service date for this person.
                strColumn = "DATE_SERV, PROVIDER, DATE_SERV," _
                         & "COUNT(CASE WHEN PPSPECIAL = '1B200'  OR  PPSPECIAL = '1B203'  OR  PPSPECIAL = '1B206'  THEN PPSPECIAL END) GM, " _
                         & "COUNT(CASE WHEN PPSPECIAL = '1B210'  OR  PPSPECIAL = '1B213'  OR  PPSPECIAL = '1B216'  THEN PPSPECIAL END) FM, " _
                         & "COUNT(CASE WHEN PPSPECIAL = '1B220'  OR  PPSPECIAL = '1B223'  OR  PPSPECIAL = '1B226'  THEN PPSPECIAL END) RL, " _
                         & "COUNT(CASE WHEN PPSPECIAL = '1B230'  OR  PPSPECIAL = '1B223'  OR  PPSPECIAL = '1B236'  THEN PPSPECIAL END) EL, " _
                         & "COUNT(CASE WHEN PPSPECIAL = '1B240'  OR  PPSPECIAL = '1B243'  OR  PPSPECIAL = '1B246'  THEN PPSPECIAL END) PS "

                ' The picker dates are widened by one month on each side, formatted as yyyyMMdd,
                ' and have 543 taken off the year so they compare with the Gregorian DATE_SERV.
                ' For example, 15 Mar 2563 minus one month is "25630215", and 2563 - 543 gives
                ' 20200215. The bounds are unquoted numbers, and the descending order puts the
                ' latest date in Rows(0).
                Dim ds4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(strColumn, "m_specialpp",
                                                                      "WHERE STATUS_AF <> '8'  AND PID = '" & sqlPID & "' AND " &
                                                                      "(DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 &
                                                                                                            DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) &
                                                                                                        " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 &
                                                                                                                    DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")" &
                                                                      " AND (IFNULL(PPSPECIAL,'') LIKE '1B20%' OR IFNULL(PPSPECIAL,'')  LIKE '1B21%' OR IFNULL(PPSPECIAL,'')  LIKE '1B22%' OR IFNULL(PPSPECIAL,'')  LIKE '1B23%' OR IFNULL(PPSPECIAL,'')  LIKE '1B24%')" &
                                                                         " GROUP BY DATE_SERV ORDER BY DATE_SERV DESC ")
                ' Only Rows(0), the most recent date in range, is used. Its raw DATE_SERV and then
                ' its Buddhist-era display form fill two columns.
                If ds4.Tables(0).Rows.Count > 0 Then
                    items.SubItems.Add(ds4.Tables(0).Rows(0)("DATE_SERV"))
                    ' Here the string + 543 is added as a number, so "2020" becomes 2563 before
                    ' the month and day are joined on and the result is parsed for display.
                    items.SubItems.Add(DateTime.ParseExact(ds4.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(0, 4) + 543 & ds4.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    DateServ = DateTime.ParseExact(ds4.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(0, 4) + 543 & ds4.Tables(0).Rows(0)("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim sqlDateServ As String = CStr(ds4.Tables(0).Rows(0)("DATE_SERV")).Replace("\", "\\").Replace("'", "''")

                    ' Only the first matching 1B20 row on that date is read. The 1B20 family fills
                    ' two columns: the test label and the status.
                    Dim ds5 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", "m_specialpp",
                                                                      "WHERE STATUS_AF <> '8'  AND PID = '" & sqlPID & "' AND DATE_SERV = '" & sqlDateServ & "' AND PPSPECIAL LIKE '1B20%' ")
                    If ds5.Tables(0).Rows.Count > 0 Then
                        ' Codes 1B200 to 1B205 are labelled DSPM, and codes 1B206 and 1B207 are
                        ' labelled DAIM. A 1B20 code outside 1B200 to 1B207 adds no cells.
                        If ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B200" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B203" Then
                            items.SubItems.Add("DSPM")
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B201" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B204" Then
                            items.SubItems.Add("DSPM")
                            items.SubItems.Add("ล่าช้า")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B202" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B205" Then
                            items.SubItems.Add("DSPM")
                            items.SubItems.Add("ส่งต่อ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B206" Then
                            items.SubItems.Add("DAIM")
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B207" Then
                            items.SubItems.Add("DAIM")
                            items.SubItems.Add("ล่าช้า/ส่งต่อ")
                        End If
                    End If
                    ' The other four families use one mapping, each adding a single status cell.
                    ' Endings 0 and 3 give the normal text, 1 and 4 give delayed, 2 and 5 give
                    ' referred, 6 gives normal, and 7 gives delayed/referred.
                    ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", "m_specialpp",
                                                   "WHERE STATUS_AF <> '8'  AND PID = '" & sqlPID & "' AND DATE_SERV = '" & sqlDateServ & "' AND PPSPECIAL LIKE '1B21%' ")
                    If ds5.Tables(0).Rows.Count > 0 Then
                        If ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B210" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B213" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B211" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B214" Then
                            items.SubItems.Add("ล่าช้า")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B212" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B215" Then
                            items.SubItems.Add("ส่งต่อ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B216" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B217" Then
                            items.SubItems.Add("ล่าช้า/ส่งต่อ")
                        End If
                    End If
                    ' Same mapping as the 1B21 family, applied to codes starting with 1B22.
                    ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", "m_specialpp",
                                                   "WHERE STATUS_AF <> '8'  AND PID = '" & sqlPID & "' AND DATE_SERV = '" & sqlDateServ & "' AND PPSPECIAL LIKE '1B22%' ")
                    If ds5.Tables(0).Rows.Count > 0 Then
                        If ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B220" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B223" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B221" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B224" Then
                            items.SubItems.Add("ล่าช้า")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B222" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B225" Then
                            items.SubItems.Add("ส่งต่อ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B226" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B227" Then
                            items.SubItems.Add("ล่าช้า/ส่งต่อ")
                        End If
                    End If
                    ' Same mapping as the 1B21 family, applied to codes starting with 1B23.
                    ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", "m_specialpp",
                                                   "WHERE STATUS_AF <> '8'  AND PID = '" & sqlPID & "' AND DATE_SERV = '" & sqlDateServ & "' AND PPSPECIAL LIKE '1B23%' ")
                    If ds5.Tables(0).Rows.Count > 0 Then
                        If ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B230" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B233" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B231" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B234" Then
                            items.SubItems.Add("ล่าช้า")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B232" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B235" Then
                            items.SubItems.Add("ส่งต่อ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B236" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B237" Then
                            items.SubItems.Add("ล่าช้า/ส่งต่อ")
                        End If
                    End If
                    ' Same mapping as the 1B21 family, applied to codes starting with 1B24, the
                    ' last of the five families.
                    ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", "m_specialpp",
                                                   "WHERE STATUS_AF <> '8'  AND PID = '" & sqlPID & "' AND DATE_SERV = '" & sqlDateServ & "' AND PPSPECIAL LIKE '1B24%' ")
                    If ds5.Tables(0).Rows.Count > 0 Then
                        If ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B240" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B243" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B241" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B244" Then
                            items.SubItems.Add("ล่าช้า")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B242" Or ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B245" Then
                            items.SubItems.Add("ส่งต่อ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B246" Then
                            items.SubItems.Add("ปกติ")
                        ElseIf ds5.Tables(0).Rows(0)("PPSPECIAL") = "1B247" Then
                            items.SubItems.Add("ล่าช้า/ส่งต่อ")
                        End If
                    End If
                    ' The provider name comes from the PROVIDER column of the same latest-date row
                    ' that supplied DATE_SERV.
                    items.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds4.Tables(0).Rows(0)("PROVIDER")))
                Else
                    ' These nine blanks match the nine cells the found branch adds when each
                    ' family query matches: two date cells, two for 1B20, one each for 1B21 to
                    ' 1B24, and the provider.
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                    items.SubItems.Add("")
                    items.SubItems.Add("")

                End If
                ' Items at even indexes get a MintCream background, which shades every other row
                ' for readability.
                If items.Index Mod 2 = 0 Then
                    items.BackColor = Color.MintCream
                End If

            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' An exception anywhere in the loop stops the remaining rows and reports the message.
            ' The caption carries the last PID set, to point at the record being processed.
            MessageBox.Show(ex.Message, "Error002 " & PID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
