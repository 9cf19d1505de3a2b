' Builds a count report of children in five age bands (9, 18, 30, 42 and 60 months) over the
' period chosen in DateTimePicker1 and DateTimePicker2, optionally narrowed to one village picked
' in cboVillage. The work runs in one click handler: it converts the picker dates, builds a shared
' village filter, then runs a chain of aggregate queries through
' ClsBusiness.Lc_Business.SELECT_TABLE. Each query returns five distinct-person counts, one per
' age band, and each result becomes one ListView1 row with a summed total column. The first query
' counts all children. The later rows all depend on the screening query returning a row, and a
' later query that returns no row still adds a row of zeros, so the row layout stays the same.
' Every query reuses the same dateStart, dateEnd and whereVill values, so all rows describe the
' same population and period.
Partial Public Class frmRptDSPM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ListView1 from scratch on each click. Row order is fixed: the total, screened,
    ''' age-appropriate, suspected-delay, the GM, FM, RL, EL and PS breakdown rows, then the
    ''' referral row. If the total query returns no row, the list ends up empty. If the screening
    ''' query returns no row, only the total row and a zero screened row appear. Each data row has
    ''' the label plus six sub-items: five band counts and their sum.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        ' Shows the wait cursor while the chain of database queries runs one after another on the
        ' UI thread; it is set back to the default at the end of the handler.
        Cursor.Current = Cursors.WaitCursor
        ' Both lists are emptied before any query runs, so pressing the button twice never stacks
        ' two copies of the report; this handler only ever adds rows to ListView1.
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ' These labels echo the chosen period with the pickers' own date values, formatted by the
        ' current culture (for example "5 Mar 2024"), before the year shift that is applied for
        ' the queries.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ' ds holds the single total query; dsStat is reused for every later query, so each result
        ' must be read before the next assignment overwrites it.
        Dim ds As DataSet
        Dim dateStart As String, dateEnd As String
        Dim dsStat As DataSet, objItem As ListViewItem, I As Int32
        ' Empty by default, so the queries run over all villages unless the checkbox adds a
        ' condition.
        Dim whereVill As String = ""


        ' Formats the picker date as yyyyMMdd, subtracts 543 from the four-digit year and glues
        ' the month and day back on. For example, a picker rendering 25670315 gives 2567 - 543 =
        ' 2024, so dateStart = "20240315". The result is pasted into the SQL as a bare number, not
        ' a quoted string.
        dateStart = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Same year shift for the end of the period. For example, 25670420 becomes "20240420".
        ' Both dates are shifted the same way, so the age comparisons below measure against
        ' consistent dates.
        dateEnd = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' The village condition is built once and appended to every query's WHERE clause, so all
        ' report rows share the same area filter.
        If chkVill.Checked = True Then
            ' The selected value's length chooses the column it is matched against. A value longer
            ' than four characters is compared with TAMBON followed by VILLANAME. A value of four
            ' characters or fewer is compared with TAMBON followed by VILLAGE.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                ' The value is placed inside single quotes. Backslashes are doubled first, then
                ' single quotes are doubled, so characters such as O'Neil become O''Neil and the
                ' literal stays closed.
                whereVill = " AND CONCAT(E.TAMBON,E.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            Else
                ' Same escaping as the branch above, but against the code column; CONCAT joins the
                ' two columns with no separator, so the selected value must hold both parts back
                ' to back.
                whereVill = " AND CONCAT(E.TAMBON,E.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            End If

        Else
            ' Clears the filter explicitly when the checkbox is off, so no village condition leaks
            ' into the queries.
            whereVill = ""
        End If

        ' Counts every child in each age band, with no service-record condition. A child falls in
        ' a band when they are at least N months old at dateEnd and at most N months old at
        ' dateStart, so they reach N months within the period. Example: born 2023-06-10 with a
        ' period of 20240301 to 20240331 gives 8 months at the start and 9 at the end, so the
        ' child counts in the 9-month band. A child is counted only once per band, even when
        ' several joined rows match. The m_newborn join is a LEFT join, and IFNULL lets people
        ' with no newborn record pass the '8' status check. GROUP BY HOSPCODE yields one row per
        ' hospital code.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  THEN A.PID END)) AS COUNT1," & _
          "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)    THEN A.PID END)) AS COUNT2," & _
          "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)    THEN A.PID END)) AS COUNT3," & _
          "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)    THEN A.PID END)) AS COUNT4," & _
          "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)   THEN A.PID END)) AS COUNT5", _
                   " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                   "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') " & whereVill & "  GROUP BY A.HOSPCODE" _
                   )
        ' With GROUP BY, no matching person means no row at all rather than a row of zeros, so
        ' this check separates an empty result from real counts; only the first row (the first
        ' hospital code returned) is read below.
        If ds.Tables(0).Rows.Count > 0 Then
            ' The print button is enabled only here, once the total row is about to be shown;
            ' nothing in this handler disables it again.
            cmdPrintReport1.Enabled = True
            objItem = New ListViewItem()
            ' Lets each sub-item keep its own BackColor; without this, the item's style would
            ' override the sub-item colours set in the striping loop.
            objItem.UseItemStyleForSubItems = False
            objItem.Text = "จำนวนเด็กทั้งหมด"
            ' Each count is converted with CInt and formatted with a thousands separator, so 1234
            ' shows as "1,234". A COUNT result is never null, so CInt does not receive DBNull
            ' here.
            objItem.SubItems.Add(CInt(ds.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
            objItem.SubItems.Add(CInt(ds.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
            objItem.SubItems.Add(CInt(ds.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
            objItem.SubItems.Add(CInt(ds.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
            objItem.SubItems.Add(CInt(ds.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
            ' The total column adds the five band counts. A child whose age passes two milestones
            ' inside a long period is counted once in each band, and therefore twice here.
            ' Example: band counts 3, 5, 0, 2 and 1 give a total of 11.
            objItem.SubItems.Add((CInt(ds.Tables(0).Rows(0).Item("COUNT1")) + CInt(ds.Tables(0).Rows(0).Item("COUNT2")) + CInt(ds.Tables(0).Rows(0).Item("COUNT3")) + CInt(ds.Tables(0).Rows(0).Item("COUNT4")) + CInt(ds.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
            ' This is the first row, so its Index is 0.
            ListView1.Items.Add(objItem)

            ' The loop counter is not used in the body; the test depends only on the row just
            ' added. The net effect is that the new row is tinted Honeydew when its position is
            ' even (0, 2, 4 and so on), which gives alternating stripes as rows are appended.
            For I = 0 To ListView1.Items.Count - 1
                ' The total row sits at index 0, so it is always tinted.
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                    objItem.SubItems.Item(1).BackColor = Color.Honeydew
                    objItem.SubItems.Item(2).BackColor = Color.Honeydew
                    objItem.SubItems.Item(3).BackColor = Color.Honeydew
                    objItem.SubItems.Item(4).BackColor = Color.Honeydew
                    objItem.SubItems.Item(5).BackColor = Color.Honeydew
                    ' Index 6 is the last cell: the label at 0 plus the six sub-items added above.
                    ' Adding or removing a column requires the same change in every one of these
                    ' colour blocks.
                    objItem.SubItems.Item(6).BackColor = Color.Honeydew
                End If
            Next
            ' Forces a repaint so the row appears while the slower queries that follow are still
            ' running.
            ListView1.Refresh()


            ' This is the screening row's query. It joins m_specialpp and counts a child in a band
            ' when any of their PPSPECIAL values starts with one of the five prefixes 1B20 to
            ' 1B24. IFNULL turns a missing special-service row into an empty string, so such
            ' children fail every LIKE test. DATE_SERV is limited to a widened window, from one
            ' month before the start date to one month after the end date. Example: a period of 15
            ' Mar to 20 Apr uses service dates from 15 Feb to 20 May, with the same 543-year
            ' shift. Unlike the total query, this query has no m_newborn status condition.
            dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)   AND (IFNULL(PPSPECIAL,'') LIKE '1B20%' OR IFNULL(PPSPECIAL,'')  LIKE '1B21%' OR IFNULL(PPSPECIAL,'')  LIKE '1B22%' OR IFNULL(PPSPECIAL,'')  LIKE '1B23%' OR IFNULL(PPSPECIAL,'')  LIKE '1B24%')  THEN A.PID END)) AS COUNT1," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND (IFNULL(PPSPECIAL,'') LIKE '1B20%' OR IFNULL(PPSPECIAL,'')  LIKE '1B21%' OR IFNULL(PPSPECIAL,'')  LIKE '1B22%' OR IFNULL(PPSPECIAL,'')  LIKE '1B23%' OR IFNULL(PPSPECIAL,'')  LIKE '1B24%')  THEN A.PID END)) AS COUNT2," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND (IFNULL(PPSPECIAL,'') LIKE '1B20%' OR IFNULL(PPSPECIAL,'')  LIKE '1B21%' OR IFNULL(PPSPECIAL,'')  LIKE '1B22%' OR IFNULL(PPSPECIAL,'')  LIKE '1B23%' OR IFNULL(PPSPECIAL,'')  LIKE '1B24%')  THEN A.PID END)) AS COUNT3," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND (IFNULL(PPSPECIAL,'') LIKE '1B20%' OR IFNULL(PPSPECIAL,'')  LIKE '1B21%' OR IFNULL(PPSPECIAL,'')  LIKE '1B22%' OR IFNULL(PPSPECIAL,'')  LIKE '1B23%' OR IFNULL(PPSPECIAL,'')  LIKE '1B24%')  THEN A.PID END)) AS COUNT4," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND (IFNULL(PPSPECIAL,'') LIKE '1B20%' OR IFNULL(PPSPECIAL,'')  LIKE '1B21%' OR IFNULL(PPSPECIAL,'')  LIKE '1B22%' OR IFNULL(PPSPECIAL,'')  LIKE '1B23%' OR IFNULL(PPSPECIAL,'')  LIKE '1B24%')  THEN A.PID END)) AS COUNT5", _
                      " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                      "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")   " & whereVill & "  GROUP BY A.HOSPCODE" _
                      )
            ' All the remaining rows are built inside this branch. If the screening query returns
            ' no row, the handler skips every breakdown query and writes only a zero screened row,
            ' in the Else branch near the end.
            If dsStat.Tables(0).Rows.Count > 0 Then

                ' The screened row is second, at index 1, so the striping below leaves it
                ' untinted.
                objItem = New ListViewItem()
                objItem.UseItemStyleForSubItems = False
                objItem.Text = "คัดกรอง"
                objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                ' The total is the sum of the five band counts and repeats the band overlap
                ' described for the first row.
                objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                ListView1.Items.Add(objItem)


                ' Index 1 is odd, so this loop never changes the colours of the screened row.
                For I = 0 To ListView1.Items.Count - 1
                    If objItem.Index Mod 2 = 0 Then
                        objItem.BackColor = Color.Honeydew
                        objItem.SubItems.Item(0).BackColor = Color.Honeydew
                        objItem.SubItems.Item(1).BackColor = Color.Honeydew
                        objItem.SubItems.Item(2).BackColor = Color.Honeydew
                        objItem.SubItems.Item(3).BackColor = Color.Honeydew
                        objItem.SubItems.Item(4).BackColor = Color.Honeydew
                        objItem.SubItems.Item(5).BackColor = Color.Honeydew
                        objItem.SubItems.Item(6).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()

                ' Counts children with any of the ten PPSPECIAL codes listed here, which share the
                ' prefixes 1B20 to 1B24 and end in 0 or 3. The service dates use the widened
                ' window. A subquery then drops any person who also has one of the codes ending in
                ' 1 or 4 (the codes used by the suspected-delay row), counting only rows whose
                ' status is not '8'. That subquery checks the exact period without the extra month
                ' on each side. So a child recorded with both kinds of code inside the period
                ' appears in the later suspected-delay row but not in this row.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B200','1B203','1B210','1B213','1B220','1B223','1B230','1B233','1B240','1B243')   THEN A.PID END)) AS COUNT1," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B200','1B203','1B210','1B213','1B220','1B223','1B230','1B233','1B240','1B243')  THEN A.PID END)) AS COUNT2," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B200','1B203','1B210','1B213','1B220','1B223','1B230','1B233','1B240','1B243')  THEN A.PID END)) AS COUNT3," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B200','1B203','1B210','1B213','1B220','1B223','1B230','1B233','1B240','1B243')  THEN A.PID END)) AS COUNT4," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B200','1B203','1B210','1B213','1B220','1B223','1B230','1B233','1B240','1B243')  THEN A.PID END)) AS COUNT5", _
                      " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                      "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")  " & whereVill & "  AND A.PID NOT IN(SELECT PID FROM m_specialpp WHERE PPSPECIAL IN('1B201','1B204','1B211','1B214','1B221','1B224','1B231','1B234','1B241','1B244') AND STATUS_AF <> '8' AND (DATE_SERV >=  " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "))  GROUP BY A.HOSPCODE" _
                      )


                ' A result with no row means no child qualified, so the Else branch writes zeros
                ' instead of leaving a gap in the row order.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' This row is third, at index 2, so it gets the Honeydew stripe.
                    objItem.Text = "พัฒนาการสมวัย"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)

                    ' Index 2 is even, so the row and all seven of its cells are tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder: six "0" sub-items keep the same column count as a data
                    ' row, so the colour loop's index 6 is still valid.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = "พัฒนาการสมวัย"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Still index 2 in this branch, so the placeholder is tinted just as a data
                    ' row would be.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If


                ' Counts children with any of the ten codes ending in 1 or 4 across the prefixes
                ' 1B20 to 1B24, using the widened service-date window. There is no exclusion
                ' subquery here, so a child who also has a code ending in 0 or 3 is still counted
                ' in this row.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204','1B211','1B214','1B221','1B224','1B231','1B234','1B241','1B244')   THEN A.PID END)) AS COUNT1," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204','1B211','1B214','1B221','1B224','1B231','1B234','1B241','1B244')  THEN A.PID END)) AS COUNT2," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204','1B211','1B214','1B221','1B224','1B231','1B234','1B241','1B244')  THEN A.PID END)) AS COUNT3," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204','1B211','1B214','1B221','1B224','1B231','1B234','1B241','1B244')  THEN A.PID END)) AS COUNT4," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204','1B211','1B214','1B221','1B224','1B231','1B234','1B241','1B244')  THEN A.PID END)) AS COUNT5", _
                      " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                      "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")  " & whereVill & "   GROUP BY A.HOSPCODE" _
                      )


                ' A result with no row leads to the zero row in the Else branch, which keeps the
                ' position of this fourth row.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' Index 3 is odd, so this row is not tinted.
                    objItem.Text = "สงสัยพัฒนาการล่าช้า"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)

                    ' No colour change results, because the row's index is odd.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder for the fourth row, with the same seven cells as a data
                    ' row.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = "สงสัยพัฒนาการล่าช้า"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Index 3 is odd here as well, so nothing is tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If

                ' The first breakdown of the suspected-delay row. It covers only 1B201 and 1B204,
                ' which are two of the ten codes counted above. The five breakdown queries use
                ' disjoint pairs of codes, so their band counts add up to at most the
                ' suspected-delay counts; a child with codes from two pairs appears in both
                ' breakdown rows.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204')   THEN A.PID END)) AS COUNT1," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204')  THEN A.PID END)) AS COUNT2," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204')  THEN A.PID END)) AS COUNT3," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204')  THEN A.PID END)) AS COUNT4," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B201','1B204')  THEN A.PID END)) AS COUNT5", _
                      " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                      "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ") " & whereVill & "   GROUP BY A.HOSPCODE" _
                      )


                ' A result with no row gives a zero row in the Else branch, so the breakdown block
                ' always keeps its five rows.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' The leading space and dash indent this label under the suspected-delay row;
                    ' the printed or displayed layout depends on this text.
                    objItem.Text = " - GM พัฒนาการด้านการเคลื่อนไหว"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)

                    ' This row is at index 4, so it is tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder, at index 4 as well.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = " - GM พัฒนาการด้านการเคลื่อนไหว"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Tinted because index 4 is even.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If


                ' The second breakdown counts codes 1B211 and 1B214, using the same widened date
                ' window and village filter as the other breakdown rows.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B211','1B214')   THEN A.PID END)) AS COUNT1," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B211','1B214')  THEN A.PID END)) AS COUNT2," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B211','1B214')  THEN A.PID END)) AS COUNT3," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B211','1B214')  THEN A.PID END)) AS COUNT4," & _
       "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B211','1B214')  THEN A.PID END)) AS COUNT5", _
                      " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                      "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ") " & whereVill & "   GROUP BY A.HOSPCODE" _
                      )


                ' Selects between the counted row and the zero row, as the other blocks do.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' This row is at index 5, so it stays untinted.
                    objItem.Text = " - FM พัฒนาการด้านกล้ามเนื้อมัดเล็กและสติปัญญา"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)

                    ' Index 5 is odd, so this loop makes no colour change.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder for the FM position. Its label text differs slightly from
                    ' the data-row label above, with no leading space.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = "- FM พัฒนาการด้านกล้ามเนื้อมัดเล็กและสติปัญญา"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Untinted, because the row is at index 5.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If

                ' The third breakdown counts codes 1B221 and 1B224 in the same way.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B221','1B224')   THEN A.PID END)) AS COUNT1," & _
      "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B221','1B224')  THEN A.PID END)) AS COUNT2," & _
      "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B221','1B224')   THEN A.PID END)) AS COUNT3," & _
      "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B221','1B224')   THEN A.PID END)) AS COUNT4," & _
      "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B221','1B224')   THEN A.PID END)) AS COUNT5", _
                     " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                     "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")  " & whereVill & "   GROUP BY A.HOSPCODE" _
                     )


                ' Selects between the counted row and the zero row for this position.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' This row is at index 6, so it gets the stripe.
                    objItem.Text = " - RL พัฒนาการด้านการเข้าใจภาษา"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)

                    ' Index 6 is even, so the row is tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder at index 6, which is tinted in the same way.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = " - RL พัฒนาการด้านการเข้าใจภาษา"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Index 6 is even, so the placeholder is tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If


                ' The fourth breakdown counts codes 1B231 and 1B234 in the same way.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B231','1B234')   THEN A.PID END)) AS COUNT1," & _
                         "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B231','1B234')   THEN A.PID END)) AS COUNT2," & _
                         "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B231','1B234')    THEN A.PID END)) AS COUNT3," & _
                         "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B231','1B234')    THEN A.PID END)) AS COUNT4," & _
                         "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B231','1B234')    THEN A.PID END)) AS COUNT5", _
                                          " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                                          "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ") " & whereVill & "   GROUP BY A.HOSPCODE" _
                                          )


                ' Selects between the counted row and the zero row for this position.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' This row is at index 7, so it stays untinted.
                    objItem.Text = " - EL พัฒนาการด้านการใช้ภาษา"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)

                    ' Index 7 is odd, so the loop makes no colour change.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder at index 7.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = " - EL พัฒนาการด้านการใช้ภาษา"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Untinted at index 7.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If


                ' The fifth and last breakdown counts codes 1B241 and 1B244, completing the five
                ' pairs of codes ending in 1 or 4.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B241','1B244')   THEN A.PID END)) AS COUNT1," & _
                        "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B241','1B244')  THEN A.PID END)) AS COUNT2," & _
                        "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B241','1B244')    THEN A.PID END)) AS COUNT3," & _
                        "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B241','1B244')    THEN A.PID END)) AS COUNT4," & _
                        "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B241','1B244')    THEN A.PID END)) AS COUNT5", _
                                         " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                                         "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")  " & whereVill & "   GROUP BY A.HOSPCODE" _
                                         )


                ' Selects between the counted row and the zero row for this position.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' This row is at index 8, so it gets the stripe.
                    objItem.Text = " - PS พัฒนาการด้านการช่วยเหลือตัวเองและสังคม"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)

                    ' Index 8 is even, so the row is tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder at index 8, which is tinted in the same way.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = " - PS พัฒนาการด้านการช่วยเหลือตัวเองและสังคม"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Index 8 is even, so the placeholder is tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If
                ' This is the referral row's query. It counts children with any of the ten codes
                ' ending in 2 or 5 across the prefixes 1B20 to 1B24, using the widened
                ' service-date window and the village filter, with no exclusion subquery.
                dsStat = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 9)  AND IFNULL(PPSPECIAL,'') IN('1B202','1B205','1B212','1B215','1B222','1B225','1B232','1B235','1B242','1B245')   THEN A.PID END)) AS COUNT1," & _
           "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 18)  AND IFNULL(PPSPECIAL,'') IN('1B202','1B205','1B212','1B215','1B222','1B225','1B232','1B235','1B242','1B245')  THEN A.PID END)) AS COUNT2," & _
           "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 30)  AND IFNULL(PPSPECIAL,'') IN('1B202','1B205','1B212','1B215','1B222','1B225','1B232','1B235','1B242','1B245')  THEN A.PID END)) AS COUNT3," & _
           "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 42)  AND IFNULL(PPSPECIAL,'') IN('1B202','1B205','1B212','1B215','1B222','1B225','1B232','1B235','1B242','1B245')  THEN A.PID END)) AS COUNT4," & _
           "COUNT(DISTINCT(CASE WHEN  (TIMESTAMPDIFF( MONTH, BIRTH, " & dateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & dateStart & ") <= 60)  AND IFNULL(PPSPECIAL,'') IN('1B202','1B205','1B212','1B215','1B222','1B225','1B232','1B235','1B242','1B245')  THEN A.PID END)) AS COUNT5", _
                          " m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_specialpp C ON(A.PID = C.PID) LEFT JOIN m_home E ON(A.HID = E.HID)  ", _
                          "WHERE (A.STATUS_AF <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND (DATE_SERV >=  " & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")  " & whereVill & "   GROUP BY A.HOSPCODE" _
                          )


                ' Selects between the counted row and the zero row for this final position.
                If dsStat.Tables(0).Rows.Count > 0 Then
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    ' This is the last row, at index 9, so it stays untinted.
                    objItem.Text = "ส่งต่อ"
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")).ToString("#,##0"))
                    objItem.SubItems.Add(CInt(dsStat.Tables(0).Rows(0).Item("COUNT5")).ToString("#,##0"))
                    objItem.SubItems.Add((CInt(dsStat.Tables(0).Rows(0).Item("COUNT1")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT2")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT3")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT4")) + CInt(dsStat.Tables(0).Rows(0).Item("COUNT5"))).ToString("#,##0"))
                    ListView1.Items.Add(objItem)
                    ' Index 9 is odd, so the referral row keeps the default background.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                Else
                    ' Zero placeholder for the referral position, which keeps the row count at
                    ' ten.
                    objItem = New ListViewItem()
                    objItem.UseItemStyleForSubItems = False
                    objItem.Text = "ส่งต่อ"
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    objItem.SubItems.Add("0")
                    ListView1.Items.Add(objItem)

                    ' Index 9 is odd, so the placeholder is not tinted.
                    For I = 0 To ListView1.Items.Count - 1
                        If objItem.Index Mod 2 = 0 Then
                            objItem.BackColor = Color.Honeydew
                            objItem.SubItems.Item(0).BackColor = Color.Honeydew
                            objItem.SubItems.Item(1).BackColor = Color.Honeydew
                            objItem.SubItems.Item(2).BackColor = Color.Honeydew
                            objItem.SubItems.Item(3).BackColor = Color.Honeydew
                            objItem.SubItems.Item(4).BackColor = Color.Honeydew
                            objItem.SubItems.Item(5).BackColor = Color.Honeydew
                            objItem.SubItems.Item(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If

            Else
                ' Reached when the screening query returns no row. Only this zero row is added
                ' after the total row, and none of the breakdown queries run.
                objItem = New ListViewItem()
                objItem.UseItemStyleForSubItems = False
                objItem.Text = "คัดกรอง"
                objItem.SubItems.Add("0")
                objItem.SubItems.Add("0")
                objItem.SubItems.Add("0")
                objItem.SubItems.Add("0")
                objItem.SubItems.Add("0")
                objItem.SubItems.Add("0")
                ListView1.Items.Add(objItem)

                ' The row is at index 1 and therefore odd, so it is not tinted.
                For I = 0 To ListView1.Items.Count - 1
                    If objItem.Index Mod 2 = 0 Then
                        objItem.BackColor = Color.Honeydew
                        objItem.SubItems.Item(0).BackColor = Color.Honeydew
                        objItem.SubItems.Item(1).BackColor = Color.Honeydew
                        objItem.SubItems.Item(2).BackColor = Color.Honeydew
                        objItem.SubItems.Item(3).BackColor = Color.Honeydew
                        objItem.SubItems.Item(4).BackColor = Color.Honeydew
                        objItem.SubItems.Item(5).BackColor = Color.Honeydew
                        objItem.SubItems.Item(6).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            End If
        Else
            ' The total query found no matching person, so the list is cleared and left empty; the
            ' print button is not touched on this path.
            ListView1.Items.Clear()
        End If

        ' Restores the normal cursor once every query has run and the list is filled.
        Cursor.Current = Cursors.Default
    End Sub

End Class
