''' <summary>
''' Lists people registered under the hospital code vHcode and copies each listed person's records
''' from m_ tables into matching star_ tables. Loading starts a one-shot timer whose tick runs the
''' connection test, and a failed test disables cmdAdd. cmdAdd runs ShowData2, which queries
''' star_person joined to star_baseline and passes the result to DisplayData2 to fill ListView1.
''' cmdSendData walks every list row and calls one routine per record kind; each reads source rows
''' through ClsBusiness and writes through ClsBusinessEntity7, replacing a star_ row only when the
''' source D_UPDATE is greater. Clicking a row copies its identifiers into shared variables.
''' </summary>
Public Class frmStarRegister
    ''' <summary>
    ''' Holds the most recent ShowData2 result. DisplayData2 takes a parameter with the same name,
    ''' so inside that method the name refers to the argument and not to this field.
    ''' </summary>
    Dim ds As DataSet

    ''' <summary>
    ''' Turns any value into text that can sit inside a single-quoted SQL literal by doubling each
    ''' backslash and each single quote, so O'Neil becomes O''Neil and a\b becomes a\\b.
    ''' Concatenating with an empty string first turns Nothing into an empty string and other values
    ''' into their string form, which lets the copy routines pass raw DataRow fields straight in.
    ''' The caller still writes the surrounding quotes itself.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return ("" & value).Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Sets up ListView1 once and leaves the connection test to Timer1, so the test runs after Load
    ''' has returned rather than inside it.
    ''' </summary>
    Private Sub frmStarRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sending stays off until ShowData2 finds at least one row, so the send button cannot be
        ' used before a search has returned results.
        cmdSendData.Enabled = False

        ' Column order fixes the sub-item indexes read later: 1 is CID, 2 is PID, 3 the name with
        ' its prefix, 4 the surname, 5 birth date, 6 age, 7 registration date and 8 TYPEAREA.
        ' ListView2_Click and cmdSendData_Click read these by position, so moving or inserting a
        ' column means changing those indexes as well.
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("CID", 150, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ", 100, HorizontalAlignment.Left)
            .Columns.Add("นามสกุล", 100, HorizontalAlignment.Left)
            .Columns.Add("วันเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ลงทะเบียนเมื่อ", 150, HorizontalAlignment.Center)
            ' Width 0 keeps TYPEAREA out of sight while it is still stored as sub-item 8, which
            ' cmdSendData_Click reads to choose between ADDRESS and HOME.
            .Columns.Add("TYPEAREA", 0, HorizontalAlignment.Center)
        End With

        With ListView1
            ' Details view is what shows the columns and sub-items added above as a grid of rows.
            .View = View.Details
            .GridLines = True
        End With

        ' Enabling the timer here defers Conntest to the first tick, which fires on the UI thread
        ' after Load has finished.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' One-shot handler: it runs the connection test and then disables the timer, so the test
    ''' happens once for each time Load enables it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The new interval would only apply to later ticks, and the timer is disabled below before
        ' another tick can arrive, because Conntest runs synchronously on the UI thread.
        Timer1.Interval = 100
        Conntest()
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Asks ClsDataAccess7 whether its connection opens and mirrors the answer in PictureBox2,
    ''' PictureBox3, Label3 and cmdAdd, showing the wait cursor while the call blocks. A False
    ''' result and a thrown exception end in the same state: failure picture shown, failure text in
    ''' Label3 and cmdAdd disabled. Because the Catch takes every exception, execution always
    ''' reaches the line that restores the default cursor.
    ''' </summary>
    Private Sub Conntest()
        ' ใช้เมาท์สไลด์
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '=====================
        '   Connect USE NEW 
        '=====================
        Dim Sql As String
        Dim Sqlsend As String = ""
        Dim vAmp As String
        Dim vTam As String
        Dim vVill As String = ""
        Sql = ""
        vAmp = ""
        vTam = ""

        Try
        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            Label3.Text = "ไม่สามารถเชื้อมต่อ Server ได้"

            cmdAdd.Enabled = False
            Timer1.Enabled = False
        End Try
        Try
            'ทดสอบการเชื่อมต่อยุโดย Open ดู
            If ClsDataAccess7.Lc_DataAcc7.getDB_Conn_db7 = True Then
                ' On success only PictureBox2 and Label3 change; cmdAdd is left in whatever state
                ' it already had.
                PictureBox2.Enabled = True
                Label3.Text = "เชื้อมต่อกับ Server ได้"

            Else
                ' Failure swaps the pictures and disables cmdAdd, so ShowData2 cannot be reached
                ' from the button while the connection is down.
                PictureBox2.Visible = False
                PictureBox3.Visible = True
                PictureBox3.Enabled = True
                Label3.Text = "ไม่สามารถเชื้อมต่อ Server ได้"

                cmdAdd.Enabled = False

                Timer1.Enabled = False
            End If
        Catch ex As Exception
            ' Mirrors the Else branch, so a probe that throws leaves the form in the same state as
            ' one that returns False.
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            PictureBox3.Visible = True
            Label3.Text = "ไม่สามารถเชื้อมต่อ Server ได้"

            cmdAdd.Enabled = False
            Timer1.Enabled = False
        End Try

        'กลับปุ๋มเมาท์
        Windows.Forms.Cursor.Current = Cursors.Default
        '====================


    End Sub
    ''' <summary>
    ''' Searches registered people for the text in txtSearch and refreshes the list and the count
    ''' label. The key is matched as a prefix of CID and as a substring of NAME, LNAME and HN, and
    ''' only rows whose baseline HOSPCODE equals vHcode are kept. With an empty search box every
    ''' pattern becomes a bare %, so the whole hospital's list comes back for rows where any of the
    ''' four columns is not null.
    ''' </summary>
    Private Sub ShowData2()
        ' Escaped the same way SqlText does it, so a quote typed into the search box stays inside
        ' the LIKE literal; for example O'Ne becomes O''Ne.
        Dim sKey As String = txtSearch.Text.Replace("\", "\\").Replace("'", "''")

        ' The OR conditions are wrapped in parentheses so the HOSPCODE filter applies to all four
        ' matches; without them AND would bind only to the HN test. The join needs both CID and
        ' HOSPCODE to match, so a person appears once per matching baseline row of the same
        ' hospital. Columns are named explicitly because DisplayData2 reads each of them by name.
        ds = ClsBusiness7.Lc_Business7.SELECT_TABLE("B.CID,B.PID,PRENAME,NAME,LNAME,B.BIRTH,A.DATE_START,B.TYPEAREA" _
                                                   , " star_person B JOIN star_baseline A ON(A.CID = B.CID AND A.HOSPCODE = B.HOSPCODE) " _
                                                   , " WHERE (B.CID LIKE '" & sKey & "%'" _
                                                   & " OR NAME LIKE '%" & sKey & "%'" _
                                                   & " OR LNAME LIKE '%" & sKey & "%'" _
                                                   & " OR HN LIKE '%" & sKey & "%')" _
                                                   & " AND A.HOSPCODE = '" & vHcode & "' ")


        ' A non-empty result fills the list and enables cmdSendData; an empty one clears the list
        ' so rows from an earlier search cannot be sent.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' The #,##0 pattern adds group separators, so a result of 1234 rows shows as 1,234 in
            ' the current culture's style.
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdSendData.Enabled = True
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน " & "0" & " รายการ"
            cmdSendData.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per row of the first table, in query order. Each item's
    ''' sub-items are added in the column order set in Load, and the positions read later by
    ''' ListView2_Click and cmdSendData_Click assume each value lands at its column. One Try wraps
    ''' the whole loop, so an exception on any row shows a single Error003 box and leaves the list
    ''' holding only the rows added before it.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim TYPEPRE() As String = Nothing
        Try
            'Initialise the ListView
            ListView1.Items.Clear()


            Dim sName As String = ""
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)

                    ' The first column is a 1-based counter taken from the loop index, so the
                    ' third row reads 3; it comes from no database column.
                    Dim item As ListViewItem = ListView1.Items.Add(CStr(i + 1))

                    ' CID and PID fill sub-items 1 and 2, the positions that ListView2_Click and
                    ' cmdSendData_Click read back.
                    item.SubItems.Add(ds.Tables(0).Rows(i)("CID"))

                    item.SubItems.Add(ds.Tables(0).Rows(i)("PID"))


                    Dim cPre As String = ""

                    ' The prefix text comes from SELECT_NAME_PRENAME using the PRENAME code and is
                    ' joined to the first name with no space between; when PRENAME is null the
                    ' name is shown without a prefix.
                    If Not IsDBNull(ds.Tables(0).Rows(i)("PRENAME")) Then
                        cPre = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(i)("PRENAME"))
                    End If

                    ' Each of these adds a sub-item only when its value is not null; the positions
                    ' read later (3 and 4 for the name, 8 for TYPEAREA) assume both were added.
                    If Not IsDBNull(ds.Tables(0).Rows(i)("NAME")) Then
                        item.SubItems.Add(cPre & ds.Tables(0).Rows(i)("NAME"))
                    End If
                    If Not IsDBNull(ds.Tables(0).Rows(i)("LNAME")) Then
                        item.SubItems.Add(ds.Tables(0).Rows(i)("LNAME"))
                    End If


                    'ตรวจสอบค่าว่าง/ข้อมูลนำเข้าดิบ
                    If IsDBNull(ds.Tables(0).Rows(i)("BIRTH")) Then 'เช็คค่าว่าง
                        ' A null BIRTH still adds two empty sub-items so the birth-date and age
                        ' columns keep their positions.
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    ElseIf ds.Tables(0).Rows(i)("BIRTH") <> "" Then 'เช็คค่าว่าง
                        Dim sDate As String
                        ' BIRTH is handled as a yyyyMMdd string: the first four characters are
                        ' turned into a number and raised by 543, then joined to the month and
                        ' day. For BIRTH 19800215, 1980 + 543 gives 2523 and sDate becomes
                        ' 25230215. A value shorter than eight characters makes Substring throw,
                        ' which ends the whole fill through the outer Catch.
                        sDate = ((ds.Tables(0).Rows(i)("BIRTH").ToString.Substring(0, 4)) + 543) & CStr(ds.Tables(0).Rows(i)("BIRTH").ToString.Substring(4, 4))

                        ' ParseExact reads the raised year with the current culture's calendar, so
                        ' the DateTime it yields depends on that culture; both the displayed date
                        ' and the age below are derived from this one value.
                        Dim DateT_push As DateTime = DateTime.ParseExact(sDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        'ตรวจสอบความถูกต้องของข้อมูลเกี่ยวกับวันเดือนปีเกิด
                        Dim isDateBirth As Boolean = CheckDate(DateT_push.ToString("dd/MM/yyyy"))
                        ' CheckDate receives the parsed date formatted as dd/MM/yyyy in the
                        ' current culture; when it returns False both the date and the age columns
                        ' are left empty.
                        If isDateBirth = True Then

                            ' BirthDate is parsed from the same sDate with the same culture, so it
                            ' holds the same value as DateT_push.
                            Dim BirthDate As DateTime = DateTime.ParseExact(sDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim Result_day As Integer = 0
                            Dim Result_mon As Integer = 0
                            Dim Result_year As Integer = 0
                            Dim DateString As String = Nothing

                            ' A birth date at or after the current moment gets a fixed message in
                            ' the age column instead of a negative span.
                            If BirthDate < Date.Now Then
                                ' Age is the elapsed span laid onto the calendar from the first
                                ' day of year 1: converting the ticks to a DateTime gives a date
                                ' whose year, month and day, each minus 1, count whole years,
                                ' months and days. A span of 400 days lands on day 5 of month 2 of
                                ' year 2, giving 1 year, 1 month and 4 days, with month lengths
                                ' taken from years 1 and 2 rather than from the birth date.
                                Dim YourAge As TimeSpan = Date.Now - BirthDate
                                ' Parse it out to Datetime.
                                Dim TallyYears As DateTime = New DateTime(YourAge.Ticks)
                                ' Minus one to get to the real age count
                                Result_year = (TallyYears.Year) - 1
                                ' Month and day of a DateTime start at 1, so subtracting 1 turns
                                ' them into counts of completed months and days.
                                Result_mon = (TallyYears.Month) - 1
                                Result_day = (TallyYears.Day) - 1

                                ' The age text lists years, months and days in that order with
                                ' unit words between them, for example 1 ปี 1 เดือน 4 วัน for the
                                ' 400-day span above.
                                DateString = Result_year.ToString & " ปี " & Result_mon.ToString & " เดือน " & Result_day.ToString & " วัน "
                            Else
                                DateString = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' The birth date is shown with the d MMM yyyy pattern of the current
                            ' culture, formatted from the same parsed value the age came from.
                            item.SubItems.Add(DateT_push.ToString("d MMM yyyy"))
                            item.SubItems.Add(DateString)
                        Else
                            ' When CheckDate rejects the date both columns stay empty, yet two
                            ' sub-items are still added so the later columns keep their positions.
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                        End If


                    Else
                        ' An empty-string BIRTH is kept apart from a null one: it shows a no-data
                        ' note in the date column and leaves the age empty.
                        item.SubItems.Add("ไม่มีข้อมูล")
                        item.SubItems.Add("")
                    End If

                    'ลงทะเบียนเมื่อ

                    If Not IsDBNull(ds.Tables(0).Rows(i)("DATE_START")) Then
                        Dim sDate As String
                        ' DATE_START gets the same yyyyMMdd handling as BIRTH, with 543 added to
                        ' the year before the culture-dependent parse, but with no empty-string
                        ' check and no CheckDate test; a null value adds no sub-item at all.
                        sDate = ((ds.Tables(0).Rows(i)("DATE_START").ToString.Substring(0, 4)) + 543) & CStr(ds.Tables(0).Rows(i)("DATE_START").ToString.Substring(4, 4))

                        Dim DateT_push As DateTime = DateTime.ParseExact(sDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        ' The registration date uses the same d MMM yyyy display as the birth
                        ' date.
                        item.SubItems.Add(DateT_push.ToString("d MMM yyyy"))
                    End If

                    ' TYPEAREA becomes sub-item 8 when not null; cmdSendData_Click reads that
                    ' position and sends the person through ADDRESS only when it equals 4.
                    If Not IsDBNull(ds.Tables(0).Rows(i)("TYPEAREA")) Then
                        item.SubItems.Add(ds.Tables(0).Rows(i)("TYPEAREA"))
                    End If

                    ' Items with an even index are shaded, so the first, third and fifth rows are
                    ' light blue and the others keep the default colour.
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.LightBlue
                    End If
                End With
            Next
        Catch ex As Exception
            ' Error003 reports the exception message; the rows added before the failure stay in
            ' the list, and ShowData2 still enables cmdSendData afterwards because it sets that
            ' after this call returns.
            MessageBox.Show(ex.Message, "Error003", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Search button: reruns ShowData2 with the current txtSearch text, replacing whatever the list
    ''' held before.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Handles ListView1.Click despite the ListView2 in its name. It copies CID, PID and the shown
    ''' name of the selected row into the shared variables starCID, starPID, pPID and vName, with
    ''' pPID receiving the same PID as starPID.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim j As Integer
        Dim lv As ListViewItem

        ' With several rows selected each pass overwrites the same variables, so the values left
        ' behind are those of the last selected item; with nothing selected no variable changes.
        For j = 0 To ListView1.SelectedItems.Count - 1
            lv = ListView1.SelectedItems(j)
            '' ---- เปิด web baseline ตาม pid
            starCID = lv.SubItems(1).Text
            starPID = lv.SubItems(2).Text
            pPID = lv.SubItems(2).Text 'for web baseline
            ' vName joins sub-item 3, which already carries the prefix, and sub-item 4 with two
            ' spaces between them.
            vName = lv.SubItems(3).Text & "  " & lv.SubItems(4).Text
        Next
    End Sub

    ''' <summary>
    ''' Copies records for every row in ListView1, selected or not, in list order. For each row it
    ''' runs the seven record routines in a fixed order and then either ADDRESS or HOME. Each
    ''' routine discards errors on its own rows, so one bad record does not stop the batch, but an
    ''' exception raised outside their inner Try blocks, such as by a source query, propagates out
    ''' of this handler.
    ''' </summary>
    Private Sub cmdSendData_Click(sender As Object, e As EventArgs) Handles cmdSendData.Click
        ProgressBar1.Value = 0
        ' The bar is scaled from 0 to 100 so it shows a percentage whatever the number of rows.
        ProgressBar1.Maximum = 100
        'ใช้เมาท์สไลด์
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        For j As Integer = 0 To ListView1.Items.Count - 1

            Dim pid As String
            Dim cid As String
            Dim typearea As String

            ' PID from sub-item 2 is the key for every m_ source query, while CID from sub-item 1
            ' is the key for every star_ table written.
            pid = ListView1.Items(j).SubItems(2).Text
            cid = ListView1.Items(j).SubItems(1).Text
            ' Index 8 is the zero-width TYPEAREA column that DisplayData2 fills.
            typearea = ListView1.Items(j).SubItems(8).Text

            '1.
            Call CHRONIC(pid, cid)

            '2.
            Call CARD(pid, cid)

            '3.
            Call CHRONICFU(pid, cid)

            '4.
            Call LABFU(pid, cid)

            '5.
            Call DRUG_OPD1(pid, cid)

            '6.
            Call DRUG_OPD2(pid, cid)

            '7.
            Call DRUG_OPD3(pid, cid)

            '8.
            If typearea = "4" Then
                ' TYPEAREA 4 takes the person's own address record from m_address; any other
                ' value, including an empty one, takes the house record through HOME. Both write
                ' star_address under the same CID and HOSPCODE key.
                Call ADDRESS(pid, cid)
            Else
                Call HOME(pid, cid)
            End If
            'มิติใหม่ ERROR ตอน UPDATE
            ProgressBar1.Value = (((j + 1) * 100) / ListView1.Items.Count)
            ' The value set above is ((j + 1) * 100) / count; the / operator yields a Double that
            ' is rounded to Integer on assignment, so with 3 rows the bar reads 33, 67 and 100.
            ' Refresh forces a repaint because the loop keeps the UI thread busy and normal
            ' painting would wait until it ends.
            ProgressBar1.Refresh()

        Next j

        ' Setting 100 after the loop leaves the bar full once every row has been processed.
        ProgressBar1.Value = 100
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the person's m_card rows into star_card. Source rows arrive newest first, and each is
    ''' compared with the first star_card row stored for the same CID and hospital. When star_card
    ''' holds no row, the newest source row is inserted and each older one then compares against it
    ''' and is skipped; when a row exists, only a source row with a greater D_UPDATE replaces all
    ''' stored rows for that person and hospital. For source D_UPDATE values 5 and 3 and an empty
    ''' table, 5 is inserted and 3 is skipped.
    ''' </summary>
    Private Sub CARD(strPID As String, strCID As String)

        ' Rows with STATUS_AF '8' are left out and the rest are ordered by D_UPDATE descending,
        ' which is what lets the newest row be written first.
        Dim DSCARD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * " _
                                                     , " m_card " _
                                                     , " WHERE PID = '" & SqlText(strPID) & "'" _
                                                     & " AND STATUS_AF <> '8' " _
                                                     & " ORDER BY D_UPDATE DESC ")

        If DSCARD.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DSCARD.Tables(0).Rows.Count - 1

                ' Each source row has its own Try with an empty Catch, so a failed check or write
                ' for one row is dropped and the loop carries on with the next row.
                Try
                    ' ROWID from the source row is stored as CODEID in star_card, tying each
                    ' copied row to the row it came from.
                    Dim ROWID As Object = DSCARD.Tables(0).Rows(i)("ROWID")
                    Dim DUPDATE As Object = DSCARD.Tables(0).Rows(i)("D_UPDATE")


                    ' The check looks only at CID and HOSPCODE and only Rows(0) of its result is
                    ' compared below; the query has no ORDER BY, so with several stored rows the
                    ' compared one is whichever the server returns first.
                    Dim ds8 As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE(" CODEID,CID,D_UPDATE " _
                                                                               , " star_card " _
                                                                               , " WHERE CID  = '" & SqlText(strCID) _
                                                                               & "' AND HOSPCODE = '" & vHcode _
                                                                               & "'  ")

                    If ds8.Tables(0).Rows.Count > 0 Then 'if1
                        ' Replacement needs a strictly greater source D_UPDATE; an equal or older
                        ' source row leaves star_card untouched.
                        If DUPDATE > ds8.Tables(0).Rows(0)("D_UPDATE") Then
                            ' Delete followed by insert acts as the update: removing every row for
                            ' this CID and hospital first leaves one card row whose D_UPDATE later
                            ' runs compare against.
                            ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_card" _
                                                                              , " WHERE CID = '" & SqlText(strCID) _
                                                                              & "' AND HOSPCODE = '" & vHcode _
                                                                              & "'   ")

                            ' Values follow the column list in order; HOSPCODE comes from vHcode
                            ' and CID from the list row rather than from m_card.
                            ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" star_card " _
                                                                               & "(CODEID,HOSPCODE,PID" _
                                                                               & ",INSTYPE_OLD,INSTYPE_NEW,INSID" _
                                                                               & ",STARTDATE,EXPIREDATE" _
                                                                               & ",MAIN,SUB" _
                                                                               & ",D_UPDATE,CID)" _
                                                                               , "'" & SqlText(ROWID) _
                                                                               & "','" & vHcode _
                                                                               & "','" & SqlText(strPID) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("INSTYPE_OLD")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("INSTYPE_NEW")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("INSID")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("STARTDATE")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("EXPIREDATE")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("MAIN")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("SUB")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCARD.Tables(0).Rows(i)("D_UPDATE")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(strCID) _
                                                                               & "'")


                        End If
                    Else
                        ' No stored row yet, so the source row is inserted with the same values as
                        ' in the replace branch.
                        ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" star_card " _
                                                                           & "(CODEID,HOSPCODE,PID" _
                                                                           & ",INSTYPE_OLD,INSTYPE_NEW,INSID" _
                                                                           & ",STARTDATE,EXPIREDATE" _
                                                                           & ",MAIN,SUB" _
                                                                           & ",D_UPDATE,CID)" _
                                                                           , "'" & SqlText(ROWID) _
                                                                           & "','" & vHcode _
                                                                           & "','" & SqlText(strPID) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("INSTYPE_OLD")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("INSTYPE_NEW")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("INSID")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("STARTDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("EXPIREDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("MAIN")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("SUB")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCARD.Tables(0).Rows(i)("D_UPDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(strCID) _
                                                                           & "'")
                    End If
                Catch ex As Exception

                End Try

            Next i
        End If 'if3

    End Sub

    ''' <summary>
    ''' Copies m_chronic rows into star_chronic, where a stored row matches on CID, HOSPCODE and the
    ''' CHRONIC code. Each source row, newest first, is inserted when no match exists and replaces
    ''' the match when its D_UPDATE is greater; otherwise it is skipped. For rows A with D_UPDATE 7,
    ''' A with 4 and B with 6 and an empty table, A7 and B6 are stored and A4 is skipped because it
    ''' compares against the A row just written.
    ''' </summary>
    Private Sub CHRONIC(strPID As String, strCID As String)

        Dim DSCHRONIC As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * " _
                                                     , " m_chronic " _
                                                     , " WHERE PID = '" & SqlText(strPID) & "'" _
                                                     & " AND STATUS_AF <> '8' " _
                                                     & " ORDER BY D_UPDATE DESC ")

        If DSCHRONIC.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DSCHRONIC.Tables(0).Rows.Count - 1

                Try

                    ' The CHRONIC code is kept apart because it is part of the key used by the
                    ' check, the delete and the insert below.
                    Dim DxCHRONIC As Object = DSCHRONIC.Tables(0).Rows(i)("CHRONIC")
                    Dim ROWID As Object = DSCHRONIC.Tables(0).Rows(i)("ROWID")
                    Dim DUPDATE As Object = DSCHRONIC.Tables(0).Rows(i)("D_UPDATE")

                    ' Adding CHRONIC to CID and HOSPCODE means rows with different codes never
                    ' replace one another.
                    Dim ds8 As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE(" CODEID,CID,D_UPDATE " _
                                                                               , " star_chronic " _
                                                                               , " WHERE CID  = '" & SqlText(strCID) _
                                                                               & "' AND HOSPCODE = '" & vHcode _
                                                                               & "' AND CHRONIC = '" & SqlText(DxCHRONIC) _
                                                                               & "' ")
                    If ds8.Tables(0).Rows.Count > 0 Then 'if DxCHRONIC
                        ' Only a strictly greater source D_UPDATE replaces the stored row for this
                        ' code.
                        If DUPDATE > ds8.Tables(0).Rows(0)("D_UPDATE") Then
                            ' Deleting just the matching key before the insert replaces this
                            ' code's row and leaves the person's other codes in place.
                            ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_chronic" _
                                                                              , " WHERE CID = '" & SqlText(strCID) _
                                                                              & "' AND HOSPCODE = '" & vHcode _
                                                                              & "' AND CHRONIC = '" & SqlText(DxCHRONIC) _
                                                                              & "'  ")

                            ' CODEID receives the source ROWID; the remaining values follow the
                            ' column list in order, with HOSPCODE from vHcode and CID from the
                            ' list row.
                            ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" star_chronic " _
                                                                               & "(CODEID,HOSPCODE,PID" _
                                                                               & ",DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX" _
                                                                               & ",DATE_DISCH,TYPEDISCH" _
                                                                               & ",D_UPDATE,CID)" _
                                                                               , "'" & SqlText(ROWID) _
                                                                               & "','" & vHcode _
                                                                               & "','" & SqlText(strPID) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("DATE_DIAG")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("CHRONIC")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("HOSP_DX")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("HOSP_RX")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("DATE_DISCH")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("TYPEDISCH")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("D_UPDATE")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(strCID) _
                                                                               & "'")


                        End If
                    Else
                        ' No stored row for this code yet, so the source row is inserted as it
                        ' stands.
                        ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" star_chronic " _
                                                                           & "(CODEID,HOSPCODE,PID" _
                                                                           & ",DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX" _
                                                                           & ",DATE_DISCH,TYPEDISCH" _
                                                                           & ",D_UPDATE,CID)" _
                                                                           , "'" & SqlText(ROWID) _
                                                                           & "','" & vHcode _
                                                                           & "','" & SqlText(strPID) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("DATE_DIAG")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("CHRONIC")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("HOSP_DX")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("HOSP_RX")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("DATE_DISCH")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("TYPEDISCH")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONIC.Tables(0).Rows(i)("D_UPDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(strCID) _
                                                                           & "'")
                    End If

                Catch ex As Exception

                End Try

            Next i
        End If 'if3

    End Sub

    ''' <summary>
    ''' Copies m_chronicfu rows into star_chronicfu, matching stored rows on CID, HOSPCODE and SEQ.
    ''' As in CHRONIC, each source row, newest first, is inserted when no row has the same key and
    ''' replaces it when its D_UPDATE is greater, so repeated SEQ values keep only the newest source
    ''' row.
    ''' </summary>
    Private Sub CHRONICFU(strPID As String, strCID As String)

        ' The select names its columns, so every field read further down must appear in this list;
        ' a field missing here makes the row lookup throw and the per-row Catch drops that row.
        Dim DSCHRONICFU As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,ROWID,STATUS_AF " _
                                                     , " m_chronicfu " _
                                                     , " WHERE PID = '" & SqlText(strPID) & "'" _
                                                     & " AND STATUS_AF <> '8' " _
                                                     & " ORDER BY D_UPDATE DESC ")

        If DSCHRONICFU.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DSCHRONICFU.Tables(0).Rows.Count - 1

                Try
                    ' SEQ is part of the key for the check, the delete and the insert, so it is
                    ' read once here.
                    Dim SEQ As Object = DSCHRONICFU.Tables(0).Rows(i)("SEQ")
                    Dim ROWID As Object = DSCHRONICFU.Tables(0).Rows(i)("ROWID")
                    Dim DUPDATE As Object = DSCHRONICFU.Tables(0).Rows(i)("D_UPDATE")

                    Dim ds8 As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE(" CODEID,CID,D_UPDATE " _
                                                                               , " star_chronicfu " _
                                                                               , " WHERE CID  = '" & SqlText(strCID) _
                                                                               & "' AND HOSPCODE = '" & vHcode _
                                                                               & "' AND SEQ = '" & SqlText(SEQ) _
                                                                               & "' ")

                    If ds8.Tables(0).Rows.Count > 0 Then
                        ' Only a strictly greater source D_UPDATE replaces the stored follow-up
                        ' row.
                        If DUPDATE > ds8.Tables(0).Rows(0)("D_UPDATE") Then
                            ' The delete is limited to this SEQ, so the person's rows for other
                            ' SEQ values stay in place.
                            ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_chronicfu" _
                                                                              , " WHERE CID = '" & SqlText(strCID) _
                                                                              & "' AND SEQ = '" & SqlText(SEQ) _
                                                                              & "' AND HOSPCODE = '" & vHcode _
                                                                              & "' ")
                            ' Insert order matches the column list: CODEID from ROWID, HOSPCODE
                            ' from vHcode, CID from the list row and the rest from the source row.
                            ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" star_chronicfu " _
                                                                           & "(CODEID,HOSPCODE,PID" _
                                                                           & ",SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM" _
                                                                           & ",SBP,DBP,FOOT,RETINA,PROVIDER" _
                                                                           & ",D_UPDATE,CID)" _
                                                                               , "'" & SqlText(ROWID) _
                                                                               & "','" & vHcode _
                                                                               & "','" & SqlText(strPID) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("SEQ")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("DATE_SERV")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("WEIGHT")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("HEIGHT")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("WAIST_CM")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("SBP")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("DBP")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("FOOT")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("RETINA")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("PROVIDER")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("D_UPDATE")) _
                                                                               & "'," _
                                                                               & "'" & SqlText(strCID) _
                                                                               & "'")

                        End If
                    Else
                        ' No row with this SEQ yet, so the source row is inserted as it stands.
                        ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" star_chronicfu " _
                                                                           & "(CODEID,HOSPCODE,PID" _
                                                                           & ",SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM" _
                                                                           & ",SBP,DBP,FOOT,RETINA,PROVIDER" _
                                                                           & ",D_UPDATE,CID)" _
                                                                           , "'" & SqlText(ROWID) _
                                                                           & "','" & vHcode _
                                                                           & "','" & SqlText(strPID) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("SEQ")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("DATE_SERV")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("WEIGHT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("HEIGHT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("WAIST_CM")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("SBP")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("DBP")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("FOOT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("RETINA")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("PROVIDER")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSCHRONICFU.Tables(0).Rows(i)("D_UPDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(strCID) _
                                                                           & "'")
                    End If

                Catch ex As Exception

                End Try

            Next i
        End If 'if3

    End Sub

    ''' <summary>
    ''' Copies m_labfu rows into star_labfu, matching on CID, HOSPCODE, SEQ and LABTEST so one SEQ
    ''' can hold several tests. Source rows with a null or empty LABRESULT never reach the loop, so
    ''' a stored result is not replaced by an empty one through this path. Each remaining row,
    ''' newest first, is inserted when unmatched or replaces its match when its D_UPDATE is greater.
    ''' </summary>
    Private Sub LABFU(strPID As String, strCID As String)

        ' IFNULL(LABRESULT,'') <> '' drops both null and empty results with a single test.
        Dim DSLABFU As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,D_UPDATE,ROWID,FILE_ID,STATUS_AF " _
                                                     , " m_labfu " _
                                                     , " WHERE PID = '" & SqlText(strPID) & "'" _
                                                     & " AND STATUS_AF <> '8'" _
                                                     & " AND IFNULL(LABRESULT,'') <> ''  ORDER BY D_UPDATE DESC  ")

        If DSLABFU.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DSLABFU.Tables(0).Rows.Count - 1

                Try
                    Dim ROWID As Object = DSLABFU.Tables(0).Rows(i)("ROWID")
                    Dim LABTEST As Object = DSLABFU.Tables(0).Rows(i)("LABTEST")
                    Dim SEQ As Object = DSLABFU.Tables(0).Rows(i)("SEQ")
                    Dim DUPDATE As Object = DSLABFU.Tables(0).Rows(i)("D_UPDATE")

                    ' With LABTEST in the key, results of different tests under the same SEQ never
                    ' overwrite one another; for SEQ 10 with two tests, each test is checked and
                    ' written on its own.
                    Dim ds8 As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE(" CODEID,CID,D_UPDATE " _
                                                                               , " star_labfu " _
                                                                               , " WHERE CID  = '" & SqlText(strCID) _
                                                                               & "' AND HOSPCODE = '" & vHcode _
                                                                               & "' AND SEQ = '" & SqlText(SEQ) _
                                                                               & "' AND LABTEST = '" & SqlText(LABTEST) _
                                                                               & "'")
                    If ds8.Tables(0).Rows.Count > 0 Then
                        ' Only a strictly greater source D_UPDATE replaces the stored result for
                        ' this SEQ and test.
                        If DUPDATE > ds8.Tables(0).Rows(0)("D_UPDATE") Then
                            ' The delete is narrowed to this SEQ and LABTEST, so other tests of
                            ' the same SEQ survive the replacement.
                            ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_labfu" _
                                                                            , " WHERE CID  = '" & SqlText(strCID) _
                                                                            & "' AND HOSPCODE = '" & vHcode _
                                                                            & "' AND SEQ = '" & SqlText(SEQ) _
                                                                            & "' AND LABTEST = '" & SqlText(LABTEST) _
                                                                            & "' ")

                            ' LABTEST is written from the value used in the key, so the stored row
                            ' matches the next run's lookup.
                            ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" " _
                                                                           & " star_labfu " _
                                                                           & "(CODEID,HOSPCODE,PID" _
                                                                           & ",SEQ,DATE_SERV,LABTEST,LABRESULT" _
                                                                           & ",D_UPDATE,CID)" _
                                                                           , "'" & SqlText(ROWID) _
                                                                           & "','" & vHcode _
                                                                           & "','" & SqlText(strPID) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("SEQ")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("DATE_SERV")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(LABTEST) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("LABRESULT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("D_UPDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(strCID) _
                                                                           & "'")


                        End If
                    Else
                        ' No stored result for this SEQ and test yet, so the source row is
                        ' inserted.
                        ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(" " _
                                                                           & " star_labfu " _
                                                                           & "(CODEID,HOSPCODE,PID" _
                                                                           & ",SEQ,DATE_SERV,LABTEST,LABRESULT" _
                                                                           & ",D_UPDATE,CID)" _
                                                                           , "'" & SqlText(ROWID) _
                                                                           & "','" & vHcode _
                                                                           & "','" & SqlText(strPID) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("SEQ")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("DATE_SERV")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(LABTEST) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("LABRESULT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSLABFU.Tables(0).Rows(i)("D_UPDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(strCID) _
                                                                           & "'")
                    End If

                Catch ex As Exception

                End Try

            Next i
        End If 'if3

    End Sub

    ''' <summary>
    ''' Copies drug rows whose DIDSTD starts with a code listed in star_acei. For each listed code
    ''' it runs one m_drug_opd query, so the number of source queries per person equals the number
    ''' of rows in star_acei. Each matching drug row is checked against star_drug_opd by CID,
    ''' HOSPCODE, SEQ and full DIDSTD and is inserted when unmatched or replaced when its D_UPDATE
    ''' is greater. DRUG_OPD2 and DRUG_OPD3 write to the same table with the same key.
    ''' </summary>
    Private Sub DRUG_OPD1(strPID As String, strCID As String)
        ' These working variables are declared once outside both loops and reassigned for every
        ' list code and every drug row.
        Dim ds8 As DataSet
        Dim ds6 As DataSet
        Dim DIDSTD As Object
        Dim dsSTAR_DRUG_OPD As DataSet
        Dim SEQ As Object
        Dim DNAME As Object
        Dim ROWID As Object
        Dim DUPDATE As Object
        'ดึงทะเบียนยา ACE ( 1 )
        ds8 = ClsBusiness7.Lc_Business7.SELECT_TABLE("DIDSTD " _
                                                                        , " star_acei " _
                                                                        , "  ")

        ' The list table is read whole with an empty WHERE, once for every person sent; an empty
        ' list skips the routine.
        If ds8.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds8.Tables(0).Rows.Count - 1
                DIDSTD = ds8.Tables(0).Rows(i)("DIDSTD")

                ' SUBSTR(DIDSTD,1,12) takes the first twelve characters of the source code, so for
                ' a source code of at least twelve characters a match needs the listed code to
                ' equal exactly that prefix.
                ds6 = ClsBusiness.Lc_Business.SELECT_TABLE(" * " _
                                                         , " m_drug_opd " _
                                                         , " WHERE PID = '" & SqlText(strPID) _
                                                         & "' AND STATUS_AF <> '8'" _
                                                         & " AND SUBSTR(DIDSTD,1,12) = '" & SqlText(DIDSTD) _
                                                         & "' ORDER BY D_UPDATE DESC  ")

                If ds6.Tables(0).Rows.Count > 0 Then
                    ' Rows come newest first, so of two rows with the same SEQ and DIDSTD only the
                    ' first is written; the second compares against it and is not greater.
                    For j As Integer = 0 To ds6.Tables(0).Rows.Count - 1
                        ' Per-row Try: a failure on one drug row is dropped and the next row is
                        ' processed.
                        Try
                            ROWID = ds6.Tables(0).Rows(j)("ROWID")
                            SEQ = ds6.Tables(0).Rows(j)("SEQ")
                            DUPDATE = ds6.Tables(0).Rows(j)("D_UPDATE")
                            DNAME = ds6.Tables(0).Rows(j)("DIDSTD")

                            ' The check uses the full DIDSTD of the source row, not the
                            ' twelve-character list code, so different DIDSTD values sharing a
                            ' prefix are stored as separate rows.
                            dsSTAR_DRUG_OPD = ClsBusiness7.Lc_Business7.SELECT_TABLE(" CODEID,CID,D_UPDATE " _
                                                                        , " star_drug_opd " _
                                                                        , " WHERE CID  = '" & SqlText(strCID) _
                                                                        & "' AND HOSPCODE = '" & vHcode _
                                                                        & "' AND SEQ = '" & SqlText(SEQ) _
                                                                        & "' AND DIDSTD = '" & SqlText(DNAME) _
                                                                        & "'")

                            If dsSTAR_DRUG_OPD.Tables(0).Rows.Count > 0 Then
                                ' A row already written earlier in the same run carries an equal
                                ' D_UPDATE, so a later pass over it is not greater and leaves it
                                ' alone.
                                If DUPDATE > dsSTAR_DRUG_OPD.Tables(0).Rows(0)("D_UPDATE") Then
                                    ' The delete is narrowed to this SEQ and DIDSTD, so the
                                    ' person's other drug rows stay in star_drug_opd.
                                    ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_drug_opd" _
                                  , "  WHERE CID  = '" & SqlText(strCID) _
                                  & "' AND HOSPCODE = '" & vHcode _
                                  & "' AND SEQ = '" & SqlText(SEQ) _
                                  & "' AND DIDSTD = '" & SqlText(DNAME) _
                                  & "' ")

                                    ' CODEID gets the source ROWID and CID the list row's CID; the
                                    ' other values come from the drug row in column-list order.
                                    ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("  star_drug_opd " _
                                                                    & "(CODEID,HOSPCODE,PID,SEQ,DATE_SERV" _
                                                                    & ",CLINIC,DIDSTD,DNAME,AMOUNT,UNIT" _
                                                                    & ",UNIT_PACKING,DRUGPRICE,DRUGCOST" _
                                                                    & ",PROVIDER,D_UPDATE,CID)" _
                                                                    , "'" & SqlText(ROWID) _
                                                                    & "','" & vHcode _
                                                                    & "','" & SqlText(strPID) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("SEQ")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DATE_SERV")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("CLINIC")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DIDSTD")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DNAME")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("AMOUNT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT_PACKING")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGPRICE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGCOST")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("PROVIDER")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("D_UPDATE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(strCID) _
                                                                    & "'")


                                End If
                            Else
                                ' No stored row for this SEQ and DIDSTD yet, so the drug row is
                                ' inserted.
                                ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("  star_drug_opd " _
                                                                    & "(CODEID,HOSPCODE,PID,SEQ,DATE_SERV" _
                                                                    & ",CLINIC,DIDSTD,DNAME,AMOUNT,UNIT" _
                                                                    & ",UNIT_PACKING,DRUGPRICE,DRUGCOST" _
                                                                    & ",PROVIDER,D_UPDATE,CID)" _
                                                                    , "'" & SqlText(ROWID) _
                                                                    & "','" & vHcode _
                                                                    & "','" & SqlText(strPID) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("SEQ")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DATE_SERV")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("CLINIC")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DIDSTD")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DNAME")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("AMOUNT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT_PACKING")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGPRICE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGCOST")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("PROVIDER")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("D_UPDATE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(strCID) _
                                                                    & "'")
                            End If

                        Catch ex As Exception

                        End Try
                    Next 'j

                End If

            Next 'i
        End If

    End Sub
    ''' <summary>
    ''' Same procedure as DRUG_OPD1 except that the twelve-character prefixes come from star_arb. A
    ''' drug row whose prefix appears in both lists is written by DRUG_OPD1, which cmdSendData_Click
    ''' calls first, and is then skipped here because its D_UPDATE equals the stored one.
    ''' </summary>
    Private Sub DRUG_OPD2(strPID As String, strCID As String)
        Dim ds8 As DataSet
        Dim ds6 As DataSet
        Dim DIDSTD As Object
        Dim dsSTAR_DRUG_OPD As DataSet
        Dim SEQ As Object
        Dim DNAME As Object
        Dim ROWID As Object
        Dim DUPDATE As Object
        'ดึงทะเบียนยา ARB ( 2 )
        ds8 = ClsBusiness7.Lc_Business7.SELECT_TABLE("DIDSTD " _
                                                                        , " star_arb " _
                                                                        , "  ")

        ' One m_drug_opd query is run per star_arb row; an empty star_arb means nothing is written
        ' by this routine.
        If ds8.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds8.Tables(0).Rows.Count - 1
                DIDSTD = ds8.Tables(0).Rows(i)("DIDSTD")

                ds6 = ClsBusiness.Lc_Business.SELECT_TABLE(" * " _
                                                         , " m_drug_opd " _
                                                         , " WHERE PID = '" & SqlText(strPID) _
                                                         & "' AND STATUS_AF <> '8'" _
                                                         & " AND SUBSTR(DIDSTD,1,12) = '" & SqlText(DIDSTD) _
                                                         & "' ORDER BY D_UPDATE DESC  ")

                If ds6.Tables(0).Rows.Count > 0 Then
                    ' Rows come newest first, so for a repeated SEQ and DIDSTD only the newest row
                    ' ends up stored.
                    For j As Integer = 0 To ds6.Tables(0).Rows.Count - 1
                        ' Per-row Try: a failure on one drug row is dropped and the next row is
                        ' processed.
                        Try
                            ROWID = ds6.Tables(0).Rows(j)("ROWID")
                            SEQ = ds6.Tables(0).Rows(j)("SEQ")
                            DUPDATE = ds6.Tables(0).Rows(j)("D_UPDATE")
                            DNAME = ds6.Tables(0).Rows(j)("DIDSTD")

                            ' The key is CID, HOSPCODE, SEQ and full DIDSTD, identical to
                            ' DRUG_OPD1, so both routines compare against the same stored rows.
                            dsSTAR_DRUG_OPD = ClsBusiness7.Lc_Business7.SELECT_TABLE(" CODEID,CID,D_UPDATE " _
                                                                        , " star_drug_opd " _
                                                                        , " WHERE CID  = '" & SqlText(strCID) _
                                                                        & "' AND HOSPCODE = '" & vHcode _
                                                                        & "' AND SEQ = '" & SqlText(SEQ) _
                                                                        & "' AND DIDSTD = '" & SqlText(DNAME) _
                                                                        & "'")

                            If dsSTAR_DRUG_OPD.Tables(0).Rows.Count > 0 Then
                                ' Only a strictly greater source D_UPDATE replaces the stored drug
                                ' row.
                                If DUPDATE > dsSTAR_DRUG_OPD.Tables(0).Rows(0)("D_UPDATE") Then
                                    ' Deleting only this SEQ and DIDSTD leaves the person's other
                                    ' stored drug rows untouched.
                                    ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_drug_opd" _
                                  , "  WHERE CID  = '" & SqlText(strCID) _
                                  & "' AND HOSPCODE = '" & vHcode _
                                  & "' AND SEQ = '" & SqlText(SEQ) _
                                  & "' AND DIDSTD = '" & SqlText(DNAME) _
                                  & "' ")

                                    ' Values follow the column list in order, with CODEID from the
                                    ' source ROWID and CID from the list row.
                                    ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("  star_drug_opd " _
                                                                    & "(CODEID,HOSPCODE,PID,SEQ,DATE_SERV" _
                                                                    & ",CLINIC,DIDSTD,DNAME,AMOUNT,UNIT" _
                                                                    & ",UNIT_PACKING,DRUGPRICE,DRUGCOST" _
                                                                    & ",PROVIDER,D_UPDATE,CID)" _
                                                                    , "'" & SqlText(ROWID) _
                                                                    & "','" & vHcode _
                                                                    & "','" & SqlText(strPID) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("SEQ")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DATE_SERV")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("CLINIC")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DIDSTD")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DNAME")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("AMOUNT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT_PACKING")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGPRICE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGCOST")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("PROVIDER")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("D_UPDATE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(strCID) _
                                                                    & "'")


                                End If
                            Else
                                ' Nothing stored for this key yet, so the drug row is inserted.
                                ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("  star_drug_opd " _
                                                                    & "(CODEID,HOSPCODE,PID,SEQ,DATE_SERV" _
                                                                    & ",CLINIC,DIDSTD,DNAME,AMOUNT,UNIT" _
                                                                    & ",UNIT_PACKING,DRUGPRICE,DRUGCOST" _
                                                                    & ",PROVIDER,D_UPDATE,CID)" _
                                                                    , "'" & SqlText(ROWID) _
                                                                    & "','" & vHcode _
                                                                    & "','" & SqlText(strPID) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("SEQ")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DATE_SERV")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("CLINIC")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DIDSTD")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DNAME")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("AMOUNT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("UNIT_PACKING")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGPRICE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("DRUGCOST")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("PROVIDER")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(ds6.Tables(0).Rows(j)("D_UPDATE")) _
                                                                    & "'," _
                                                                    & "'" & SqlText(strCID) _
                                                                    & "'")
                            End If

                        Catch ex As Exception

                        End Try
                    Next 'j

                End If

            Next 'i
        End If

    End Sub
    ''' <summary>
    ''' Copies drug rows whose DIDSTD begins with the character 4 into star_drug_opd, selecting them
    ''' directly by pattern instead of through a list table, and uses the same key as DRUG_OPD1 and
    ''' DRUG_OPD2. Rows already written by those routines in the same run compare as equal and are
    ''' skipped.
    ''' </summary>
    Private Sub DRUG_OPD3(strPID As String, strCID As String)

        ' ร้ายยา
        Dim DSDRUG_OPD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * " _
                                                   , " m_drug_opd " _
                                                   , " WHERE PID = '" & SqlText(strPID) _
                                                   & "' AND STATUS_AF <> '8'" _
                                                   & " AND DIDSTD LIKE '4%' ORDER BY D_UPDATE DESC  ")

        ' Rows come newest first, so of two rows with the same SEQ and DIDSTD only the first is
        ' stored and the second is skipped.
        If DSDRUG_OPD.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DSDRUG_OPD.Tables(0).Rows.Count - 1

                ' Per-row Try with an empty Catch: one failing row does not stop the others.
                Try

                    Dim ROWID As Object = DSDRUG_OPD.Tables(0).Rows(i)("ROWID")
                    Dim SEQ As Object = DSDRUG_OPD.Tables(0).Rows(i)("SEQ")
                    Dim DUPDATE As Object = DSDRUG_OPD.Tables(0).Rows(i)("D_UPDATE")
                    Dim DIDSTD As Object = DSDRUG_OPD.Tables(0).Rows(i)("DIDSTD")

                    ' Only Rows(0) of this check is compared below; because SEQ and DIDSTD are
                    ' both in the key, the result can hold only rows for this one drug code and
                    ' SEQ.
                    Dim ds8 As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE(" CODEID,CID,D_UPDATE " _
                                                                               , " star_drug_opd " _
                                                                               , " WHERE CID  = '" & SqlText(strCID) _
                                                                               & "' AND HOSPCODE = '" & vHcode _
                                                                               & "' AND SEQ = '" & SqlText(SEQ) _
                                                                               & "' AND DIDSTD = '" & SqlText(DIDSTD) _
                                                                               & "'")

                    If ds8.Tables(0).Rows.Count > 0 Then
                        ' Only a strictly greater source D_UPDATE replaces the stored row.
                        If DUPDATE > ds8.Tables(0).Rows(0)("D_UPDATE") Then
                            ' Deleting only this SEQ and DIDSTD keeps the other stored drug rows
                            ' of the person.
                            ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_drug_opd" _
                                                                            , "  WHERE CID  = '" & SqlText(strCID) _
                                                                            & "' AND HOSPCODE = '" & vHcode _
                                                                            & "' AND SEQ = '" & SqlText(SEQ) _
                                                                            & "' AND DIDSTD = '" & SqlText(DIDSTD) _
                                                                            & "' ")

                            ' Values follow the column list in order; CODEID takes the source
                            ' ROWID and CID the list row's CID.
                            ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("  star_drug_opd " _
                                                                            & "(CODEID,HOSPCODE,PID,SEQ,DATE_SERV" _
                                                                            & ",CLINIC,DIDSTD,DNAME,AMOUNT,UNIT" _
                                                                            & ",UNIT_PACKING,DRUGPRICE,DRUGCOST" _
                                                                            & ",PROVIDER,D_UPDATE,CID)" _
                                                                           , "'" & SqlText(ROWID) _
                                                                           & "','" & vHcode _
                                                                           & "','" & SqlText(strPID) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("SEQ")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DATE_SERV")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("CLINIC")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DIDSTD")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DNAME")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("AMOUNT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("UNIT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("UNIT_PACKING")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DRUGPRICE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DRUGCOST")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("PROVIDER")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("D_UPDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(strCID) _
                                                                           & "'")


                        End If
                    Else
                        ' No stored row for this SEQ and DIDSTD yet, so the drug row is inserted.
                        ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("  star_drug_opd " _
                                                                            & "(CODEID,HOSPCODE,PID,SEQ,DATE_SERV" _
                                                                            & ",CLINIC,DIDSTD,DNAME,AMOUNT,UNIT" _
                                                                            & ",UNIT_PACKING,DRUGPRICE,DRUGCOST" _
                                                                            & ",PROVIDER,D_UPDATE,CID)" _
                                                                           , "'" & SqlText(ROWID) _
                                                                           & "','" & vHcode _
                                                                           & "','" & SqlText(strPID) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("SEQ")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DATE_SERV")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("CLINIC")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DIDSTD")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DNAME")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("AMOUNT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("UNIT")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("UNIT_PACKING")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DRUGPRICE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("DRUGCOST")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("PROVIDER")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(DSDRUG_OPD.Tables(0).Rows(i)("D_UPDATE")) _
                                                                           & "'," _
                                                                           & "'" & SqlText(strCID) _
                                                                           & "'")

                    End If

                Catch ex As Exception

                End Try
            Next i 'loop DSDRUG_OPD.Tables(0).Rows.Count - 1
        End If 'if3


    End Sub

    ''' <summary>
    ''' Used for people whose TYPEAREA is 4: copies one m_address row into star_address, which keeps
    ''' a single row per person and hospital keyed by CID and HOSPCODE. The source query returns at
    ''' most one row, the one with the highest ADDRESSTYPE, so the loop runs once or not at all. The
    ''' stored row is replaced only when the source D_UPDATE is greater and inserted when none
    ''' exists.
    ''' </summary>
    Private Sub ADDRESS(strPID As String, strCID As String)

        ' ORDER BY ADDRESSTYPE DESC with LIMIT 1 keeps only the top-sorting address type, so with
        ' types 1 and 2 present the type 2 row is used.
        Dim DSADDRESS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * " _
                                                     , " m_address " _
                                                     , " WHERE STATUS_AF <> '8' AND PID = '" & SqlText(strPID) & "'" _
                                                     & " ORDER BY ADDRESSTYPE DESC LIMIT 1")
        Dim ADDRESSTYPE As Object
        Dim ROWID As Object
        Dim DUPDATE As Object
        Dim ds3 As DataSet
        Dim sql As String
        Dim sql2 As String
        Dim vCC As String

        If DSADDRESS.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DSADDRESS.Tables(0).Rows.Count - 1

                Try

                    ' In the replace branch the ADDRESSTYPE column gets the literal '2'; only the
                    ' insert branch writes this source value.
                    ADDRESSTYPE = DSADDRESS.Tables(0).Rows(i)("ADDRESSTYPE")
                    ROWID = DSADDRESS.Tables(0).Rows(i)("ROWID")
                    DUPDATE = DSADDRESS.Tables(0).Rows(i)("D_UPDATE")

                    'without TYPEAREA
                    ds3 = ClsBusiness7.Lc_Business7.SELECT_TABLE(" PID,D_UPDATE " _
                                                                               , " star_address " _
                                                                               , " WHERE CID  = '" & SqlText(strCID) _
                                                                               & "' AND HOSPCODE = '" & vHcode _
                                                                               & "'")

                    ' star_address is shared with HOME, so the row compared here may have been
                    ' written by either routine.
                    If ds3.Tables(0).Rows.Count > 0 Then
                        ' Strictly greater D_UPDATE replaces the stored address; an equal or older
                        ' one leaves it as it is.
                        If DUPDATE > ds3.Tables(0).Rows(0)("D_UPDATE") Then

                            ' Removing every row for this CID and hospital before the insert keeps
                            ' star_address at one row per person and hospital.
                            ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table(" star_address " _
                                                                            , "  WHERE CID  = '" & SqlText(strCID) _
                                                                            & "' AND HOSPCODE = '" & vHcode _
                                                                            & "' ")

                            'update
                            sql = " star_address " _
                                                            & "(CODEID,HOSPCODE,PID" _
                                                            & ",ADDRESSTYPE" _
                                                            & ",HOUSE_ID,HOUSETYPE,ROOMNO" _
                                                            & ",CONDO,HOUSENO,SOISUB" _
                                                            & ",SOIMAIN,ROAD,VILLANAME" _
                                                            & ",VILLAGE,TAMBON,AMPUR" _
                                                            & ",CHANGWAT" _
                                                            & ",TELEPHONE,MOBILE" _
                                                            & ",D_UPDATE,CID)"

                            ' Values line up with the 21 columns in sql: ADDRESSTYPE is the
                            ' literal '2', TELEPHONE comes from the source row, and the two empty
                            ' literals before CID fill MOBILE and D_UPDATE.
                            vCC = "'" & SqlText(ROWID) _
                                                                 & "','" & vHcode _
                                                                 & "','" & SqlText(strPID) _
                                                                 & "'," _
                                                                 & "'2'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("HOUSE_ID")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("HOUSETYPE")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("ROOMNO")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("CONDO")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("HOUSENO")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("SOISUB")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("SOIMAIN")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("ROAD")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("VILLANAME")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("VILLAGE")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("TAMBON")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("AMPUR")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("CHANGWAT")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("TELEPHONE")) _
                                                                 & "'," _
                                                                 & "''," _
                                                                 & "''," _
                                                                 & "'" & SqlText(strCID) _
                                                                 & "'"
                            ' sql and vCC are passed as the column list and the value list of the
                            ' insert.
                            ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(sql, vCC)


                        End If
                    Else
                        'insert
                        sql = " star_address " _
                                                            & "(CODEID,HOSPCODE,PID" _
                                                            & ",ADDRESSTYPE" _
                                                            & ",HOUSE_ID,HOUSETYPE,ROOMNO" _
                                                            & ",CONDO,HOUSENO,SOISUB" _
                                                            & ",SOIMAIN,ROAD,VILLANAME" _
                                                            & ",VILLAGE,TAMBON,AMPUR" _
                                                            & ",CHANGWAT" _
                                                            & ",TELEPHONE,MOBILE" _
                                                            & ",D_UPDATE,CID)"

                        ' Insert-branch values: ADDRESSTYPE and D_UPDATE come from the source row,
                        ' while TELEPHONE and MOBILE receive empty literals.
                        sql2 = "'" & SqlText(ROWID) _
                               & "','" & vHcode _
                               & "','" & SqlText(strPID) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("ADDRESSTYPE")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("HOUSE_ID")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("HOUSETYPE")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("ROOMNO")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("CONDO")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("HOUSENO")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("SOISUB")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("SOIMAIN")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("ROAD")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("VILLANAME")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("VILLAGE")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("TAMBON")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("AMPUR")) _
                               & "'," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("CHANGWAT")) _
                               & "'," _
                               & "''," _
                               & "''," _
                               & "'" & SqlText(DSADDRESS.Tables(0).Rows(i)("D_UPDATE")) _
                               & "'," _
                               & "'" & SqlText(strCID) _
                               & "'"


                        ' The insert carries the source D_UPDATE, which later runs compare
                        ' against.
                        ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(sql, sql2)

                    End If

                Catch ex As Exception

                End Try

            Next i ' loop DSADDRESS
        End If 'if3

    End Sub

    ''' <summary>
    ''' Used for people whose TYPEAREA is not 4: finds a house id for the PID through
    ''' SELECT_HID_PID, reads the m_home rows with that HID and writes them into star_address under
    ''' the person's CID and HOSPCODE. Every m_home row is compared with the same single stored
    ''' address, so with several house rows the address can be replaced more than once in one call,
    ''' each time only when that row's D_UPDATE is greater than the one stored.
    ''' </summary>
    Private Sub HOME(strPID As String, strCID As String)

        Dim ds_H As DataSet
        Dim strHID As String = ""
        Dim ROWID As Object
        Dim DUPDATE As Object
        Dim ds3 As DataSet
        Dim sql As String
        Dim sql2 As String
        Dim vCID As String

        ' strHID is the HID returned for this PID; every m_home row carrying that HID is used
        ' below.
        strHID = ClsBusiness.Lc_Business.SELECT_HID_PID(strPID)

        ' Unlike the other sources this query has no ORDER BY, so house rows are processed in
        ' whatever order the server returns them.
        ds_H = ClsBusiness.Lc_Business.SELECT_TABLE(" * " _
                                                    , " m_home  " _
                                                    , " WHERE STATUS_AF <> '8'" _
                                                    & " AND HID = '" & SqlText(strHID) & "'  ")

        ' No house rows means star_address is left as it is for this person.
        If ds_H.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds_H.Tables(0).Rows.Count - 1

                ' Per-row Try with an empty Catch: a failure on one house row is dropped and the
                ' loop continues.
                Try

                    ROWID = ds_H.Tables(0).Rows(i)("ROWID")
                    DUPDATE = ds_H.Tables(0).Rows(i)("D_UPDATE")

                    ' Checks the same star_address key as ADDRESS, so whichever routine wrote last
                    ' owns the person's address row.
                    ds3 = ClsBusiness7.Lc_Business7.SELECT_TABLE(" PID,D_UPDATE " _
                                                                               , " star_address " _
                                                                               , " WHERE CID  = '" & SqlText(strCID) _
                                                                               & "' AND HOSPCODE = '" & vHcode & "'")

                    If ds3.Tables(0).Rows.Count > 0 Then
                        ' Only a house row with a strictly greater D_UPDATE replaces the stored
                        ' address.
                        If DUPDATE > ds3.Tables(0).Rows(0)("D_UPDATE") Then

                            ' Removing every row for this CID and hospital keeps star_address at
                            ' one row per person and hospital.
                            ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table(" star_address " _
                                                                            , "  WHERE CID  = '" & SqlText(strCID) _
                                                                            & "' AND HOSPCODE = '" & vHcode & "' ")

                            'update
                            sql = " star_address " _
                                                                        & "(CODEID,HOSPCODE,PID" _
                                                                        & ",ADDRESSTYPE" _
                                                                        & ",HOUSE_ID,HOUSETYPE,ROOMNO" _
                                                                        & ",CONDO,HOUSENO,SOISUB" _
                                                                        & ",SOIMAIN,ROAD,VILLANAME" _
                                                                        & ",VILLAGE,TAMBON,AMPUR" _
                                                                        & ",CHANGWAT" _
                                                                        & ",TELEPHONE,MOBILE" _
                                                                        & ",D_UPDATE,CID)"

                            ' House values map onto the star_address columns: ADDRESSTYPE gets an
                            ' empty literal, the HOUSE field fills HOUSENO, TELEPHONE and MOBILE
                            ' are empty, and D_UPDATE comes from the house row so later runs
                            ' compare against it.
                            vCID = "'" & SqlText(ROWID) _
                                   & "','" & vHcode _
                                   & "','" & SqlText(strPID) _
                                   & "'," _
                                                                 & "''," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("HOUSE_ID")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("HOUSETYPE")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("ROOMNO")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("CONDO")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("HOUSE")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("SOISUB")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("SOIMAIN")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("ROAD")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("VILLANAME")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("VILLAGE")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("TAMBON")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("AMPUR")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("CHANGWAT")) _
                                                                 & "'," _
                                                                 & "''," _
                                                                 & "''," _
                                                                 & "'" & SqlText(ds_H.Tables(0).Rows(i)("D_UPDATE")) _
                                                                 & "'," _
                                                                 & "'" & SqlText(strCID) _
                                                                 & "'"
                            ' sql and vCID are passed as the column list and the value list of the
                            ' insert.
                            ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(sql, vCID)

                        End If
                    Else
                        'insert
                        sql = " star_address " _
                                                            & "(CODEID,HOSPCODE,PID" _
                                                            & ",ADDRESSTYPE" _
                                                            & ",HOUSE_ID,HOUSETYPE,ROOMNO" _
                                                            & ",CONDO,HOUSENO,SOISUB" _
                                                            & ",SOIMAIN,ROAD,VILLANAME" _
                                                            & ",VILLAGE,TAMBON,AMPUR" _
                                                            & ",CHANGWAT" _
                                                            & ",TELEPHONE,MOBILE" _
                                                            & ",D_UPDATE,CID)"

                        ' Same mapping as the replace branch: empty ADDRESSTYPE, HOUSE into
                        ' HOUSENO, empty phone columns and the house row's D_UPDATE.
                        sql2 = "'" & SqlText(ROWID) _
                                   & "','" & vHcode _
                                   & "','" & SqlText(strPID) _
                                   & "'," _
                                                                        & "''," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("HOUSE_ID")) _
                                                                        & "'," _
                               & "'" & SqlText(ds_H.Tables(0).Rows(i)("HOUSETYPE")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("ROOMNO")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("CONDO")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("HOUSE")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("SOISUB")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("SOIMAIN")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("ROAD")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("VILLANAME")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("VILLAGE")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("TAMBON")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("AMPUR")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("CHANGWAT")) _
                                                                        & "'," _
                                                                        & "''," _
                                                                        & "''," _
                                                                        & "'" & SqlText(ds_H.Tables(0).Rows(i)("D_UPDATE")) _
                                                                        & "'," _
                                                                        & "'" & SqlText(strCID) _
                                                                        & "'"

                        ' sql and sql2 are passed as the column list and the value list of the
                        ' insert.
                        ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table(sql, sql2)
                    End If


                Catch ex As Exception

                End Try

            Next i 'loop ds_H.Tables(0).Rows.Count - 1
        End If 'ENDif_H 
    End Sub

    ''' <summary>
    ''' Opens frmChronicSearch as a modal dialog. The first click of a double-click raises
    ''' ListView1.Click, so starCID, starPID, pPID and vName already hold the clicked row while the
    ''' dialog is open.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim frmSearch As New frmChronicSearch
        frmSearch.ShowDialog()
        ' Only pPID and vName are reset after the dialog closes; starCID and starPID keep the last
        ' clicked row.
        pPID = ""
        vName = ""
    End Sub
End Class
