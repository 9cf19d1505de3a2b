' Lists people who are still marked as active (DISCHARGE '9') in the local person table but have a
' death recorded at another service unit, and lets the user copy those deaths into the local
' tables. On load a one-shot timer first runs contest, which reads the remote connection settings
' and enables cmdOnline only if a connection opens, and then runs Showdata. cmdOnline pulls
' matching death rows from the remote database into the local staging table my_death and refreshes
' the list. cmdSave turns each checked row into local death, person and chronic-disease updates
' and refreshes again, so saved people drop out of the list. Showdata is the single refresh path,
' and it feeds DisplayData2, which fills ListView2 and the report table in dsRpt.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Public Class frmDeathOther
    ''' <summary>
    ''' Receives the report DataTable that DisplayData2 builds, with one row per listed person.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpAll As Integer = 0
    ''' <summary>
    ''' Set by DisplayData2 each time a CID decodes successfully, and copied into report column
    ''' FIELD5.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Read into report column FIELD8; nothing in this class assigns it, so it stays empty.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Starts the one-shot timer instead of loading data here, so the form can appear before the
    ''' database work in Timer1_Tick begins.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()

    Private Sub frmDeathOther_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' Width 0 keeps the birth-date column hidden while still reserving its sub-item slot.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่เสียชีวิต", 150, HorizontalAlignment.Left)
            .Columns.Add("สาเหตุการเสียชีวิต", 100, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่บันทึก", 200, HorizontalAlignment.Left)

        End With

        With ListView2
            .View = View.Details
            .GridLines = True
        End With

        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Turns a value into text for use inside a single-quoted SQL literal: Nothing and DBNull
    ''' become an empty string, and anything else goes through MySqlHelper.EscapeString after CStr.
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return MySqlHelper.EscapeString(CStr(value))
    End Function

    ''' <summary>
    ''' Copies the remote database settings from config row '01' into the ClsDataAccess3 globals,
    ''' then tests the connection, and enables cmdOnline only when the test returns True.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor

        Dim dsConfig As DataSet
        Dim vIPServer, vUsermySQL, vPassmySQL, vPortmySQL, vDatabase As String
        vIPServer = ""
        vUsermySQL = ""
        vPassmySQL = ""
        vPortmySQL = ""
        vDatabase = ""

        dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        ' If the config row is missing, nothing is set and cmdOnline keeps its designer state,
        ' while the timer stays enabled until Timer1_Tick switches it off.
        If dsConfig.Tables(0).Rows.Count > 0 Then
            vIPServer = dsConfig.Tables(0).Rows(0).Item("HOST")
            vUsermySQL = dsConfig.Tables(0).Rows(0).Item("USERNAME")
            vPassmySQL = dsConfig.Tables(0).Rows(0).Item("PASSWORD")
            vPortmySQL = dsConfig.Tables(0).Rows(0).Item("PORT")
            vDatabase = dsConfig.Tables(0).Rows(0).Item("DATABASENAME")

            ' The globals must be assigned before getDB_Conn_db3 runs, because that call connects
            ' using them.
            ClsDataAccess3.G_DBIPServer3 = vIPServer
            ClsDataAccess3.G_DBPortServer3 = vPortmySQL
            ClsDataAccess3.G_DBUserName3 = vUsermySQL
            ClsDataAccess3.G_DBPassword3 = vPassmySQL
            ClsDataAccess3.G_DBName3 = vDatabase

            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    cmdOnline.Enabled = True
                    Timer1.Enabled = False
                Else
                    cmdOnline.Enabled = False

                    Timer1.Enabled = False
                End If
            Catch ex As Exception

                cmdOnline.Enabled = False

                Timer1.Enabled = False
            End Try
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Selects staged deaths whose CID matches a local person who is still DISCHARGE '9' and has no
    ''' m_death row yet. The LEFT JOIN with C.PID IS NULL drops anyone already saved. GROUP BY B.PID
    ''' gives one row per person, even when several staged rows share a CID.
    ''' </summary>
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor

        Dim dsShow As DataSet

        dsShow = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,A.DDEATH,A.CDEATH,A.HOSPCODE", _
                                                      "my_death A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_death C ON(B.PID = C.PID) ", _
                                                      " WHERE DISCHARGE = '9' AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME")

        If dsShow.Tables(0).Rows.Count > 0 Then
            DisplayData2(dsShow)
            ' The count uses the "#,##0" format, so 1234 rows display as 1,234.
            Label17.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds fifteen string columns FIELD1..FIELD15 for the report, then fills one ListView item
    ''' and one report row for each input row. Any exception stops the loop and shows a message box,
    ''' leaving the items added so far.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim strlist() As String = Nothing
        Dim dtc1, dtc2, dtc3, dtc4, dtc5, dtc6, dtc7, dtc8, dtc9, dtc10, dtc11, dtc12, dtc13, dtc14, dtc15 As DataColumn
        Dim drow, drowRpt As DataRow
        Dim dt As DataTable
        Dim lvt As ListViewItem
        Dim Showagecpc As String = ""
        Dim FULLNAME, FULLNAME_D As String
        FULLNAME = ""
        FULLNAME_D = ""

        Dim intPastYear As Integer = 0
        Dim AYear2, BMonth2, D_UPDATE As String
        D_UPDATE = ""
        AYear2 = ""
        BMonth2 = ""

        dt = New DataTable
        dt.Clear()

        dtc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dtc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtc10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dtc11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dtc12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dtc13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dtc14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dtc15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dt.Columns.Add(dtc1)
        dt.Columns.Add(dtc2)
        dt.Columns.Add(dtc3)
        dt.Columns.Add(dtc4)
        dt.Columns.Add(dtc5)
        dt.Columns.Add(dtc6)
        dt.Columns.Add(dtc7)
        dt.Columns.Add(dtc8)
        dt.Columns.Add(dtc9)
        dt.Columns.Add(dtc10)
        dt.Columns.Add(dtc11)
        dt.Columns.Add(dtc12)
        dt.Columns.Add(dtc13)
        dt.Columns.Add(dtc14)
        dt.Columns.Add(dtc15)

        Dim objDateTime As DateTime
        Dim beginDate As DateTime
        Dim intPastMonth As Integer
        Dim intPastDay As Integer
        Dim dtsub As String
        Dim dt1 As String
        Dim tsAge As TimeSpan

        Dim tmpPID As String = ""
        Dim tmpDateThai As Date
        Dim tmpCDeath As String = ""
        Dim tmpDDeath As String = ""

        Try
            ListView2.Items.Clear()

            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)
                ' Empties dsRpt on every pass; the finished table is attached once, after the
                ' loop.
                dsRpt.Tables.Clear()

                drowRpt = dt.NewRow()

                lvt = ListView2.Items.Add(drow("PID"))

                If Not IsDBNull(drow("HN")) Then
                    lvt.SubItems.Add(drow("HN"))
                Else
                    lvt.SubItems.Add("-")
                End If

                ' CID is stored encoded. A decode failure shows a Thai error text in the cell
                ' instead of aborting the whole list.
                If Not IsDBNull(drow("CID")) Then
                    Try
                        lvt.SubItems.Add(ModEnCrypt.Decode(drow("CID")))
                        tmpCID = ModEnCrypt.Decode(drow("CID"))
                    Catch ex As Exception
                        lvt.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvt.SubItems.Add("-")
                End If

                If Not IsDBNull(drow("PRENAME")) Then
                    ' The prename text is placed directly in front of the decoded first name, with
                    ' no separator added here.
                    FULLNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(drow("PRENAME"))
                Else
                    FULLNAME = ""
                End If

                Try
                    lvt.SubItems.Add(FULLNAME & ModEnCrypt.Decode(drow("NAME")) & " " & ModEnCrypt.Decode(drow("LNAME")))
                    FULLNAME_D = FULLNAME & ModEnCrypt.Decode(drow("NAME")) & " " & ModEnCrypt.Decode(drow("LNAME"))
                Catch ex As Exception
                    lvt.SubItems.Add("มีข้อผิดพลาด!!!")
                    FULLNAME_D = ""
                End Try

                ' BIRTH is read as an eight-character yyyyMMdd string.
                If IsDBNull(drow("BIRTH")) Then
                    lvt.SubItems.Add("ไม่มีข้อมูล")
                ElseIf drow("BIRTH") <> "" Then

                    ' Adds 543 to the four-digit year before parsing with the current culture. For
                    ' example, "20200115" becomes "25630115", so the result depends on that
                    ' culture's calendar.
                    dtsub = (drow("BIRTH").ToString.Substring(0, 4) + 543) & drow("BIRTH").ToString.Substring(4, 4)
                    Dim dtThai As DateTime = DateTime.ParseExact(dtsub, "yyyyMMdd", CultureInfo.CurrentCulture)

                    ' CheckDate receives the parsed date as dd/MM/yyyy text, and only when it
                    ' returns True are the birth date and age cells added.
                    If CheckDate(dtThai.ToString("dd/MM/yyyy")) = True Then

                        objDateTime = DateTime.ParseExact(dtsub, "yyyyMMdd", CultureInfo.CurrentCulture)
                        intPastMonth = 0
                        intPastDay = 0
                        dt1 = Nothing
                        ' Elapsed time is turned into a DateTime counted from 1 Jan of year 1, so
                        ' year, month and day minus one give an approximate age. Ten days elapsed
                        ' gives 0001-01-11, which reads as 0 years 0 months 10 days.
                        If objDateTime < DateTime.Now Then
                            tsAge = (DateTime.Now - objDateTime)
                            beginDate = (New DateTime(tsAge.Ticks))
                            intPastYear = beginDate.Year - 1
                            intPastMonth = beginDate.Month - 1
                            intPastDay = beginDate.Day - 1
                            dt1 = intPastYear.ToString & " ปี " & intPastMonth.ToString & " เดือน " & intPastDay.ToString & " วัน "

                        Else
                            ' A birth date that is not earlier than now gets a Thai "invalid birth
                            ' date" text instead of an age.
                            dt1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvt.SubItems.Add(DateTime.ParseExact(dtsub, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvt.SubItems.Add(dt1)
                    Else
                        lvt.SubItems.Add("")
                    End If

                Else
                    lvt.SubItems.Add("ไม่มีข้อมูล")
                End If


                ' Looks up the address by PID through the business layer; it is not a column of
                ' the query.
                lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(drow("PID"))) 'ที่อยู่


                If Not IsDBNull(drow("DDEATH")) Then
                    If drow("DDEATH") <> "" Then
                        ' Converts DDEATH with the same 543 year shift used for BIRTH. tmpDDeath
                        ' keeps the formatted date, or an empty string whenever none is shown.
                        dtsub = (drow("DDEATH").ToString.Substring(0, 4) + 543) & drow("DDEATH").ToString.Substring(4, 4)
                        Dim dtThai As DateTime = DateTime.ParseExact(dtsub, "yyyyMMdd", CultureInfo.CurrentCulture)
                        If CheckDate(dtThai.ToString("dd/MM/yyyy")) = True Then
                            lvt.SubItems.Add(DateTime.ParseExact(dtsub, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            tmpDateThai = DateTime.ParseExact(dtsub, "yyyyMMdd", CultureInfo.CurrentCulture)
                            tmpDDeath = tmpDateThai.ToString("d MMM yyyy")


                        Else
                            lvt.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            tmpDDeath = ""
                        End If

                    Else
                        lvt.SubItems.Add("")
                        tmpDDeath = ""
                    End If

                Else
                    lvt.SubItems.Add("-")
                    tmpDDeath = ""
                End If

                If Not IsDBNull(drow("CDEATH")) Then
                    ' Both branches put the raw CDEATH code in the cell.
                    If vICD10TH = "1" Then
                        lvt.SubItems.Add(drow("CDEATH"))
                        tmpCDeath = drow("CDEATH")
                    Else
                        lvt.SubItems.Add(drow("CDEATH"))
                        tmpCDeath = drow("CDEATH")
                    End If
                Else
                    lvt.SubItems.Add("")
                    tmpCDeath = ""
                End If

                ' Turns the HOSPCODE of the unit that recorded the death into a display name.
                lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(drow("HOSPCODE")))

                ' Tints even-indexed rows (0, 2, 4 …) to give alternating row colours.
                If (lvt.Index Mod 2) = 0 Then
                    lvt.BackColor = Color.MintCream
                End If

                drowRpt("FIELD1") = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบที่ซ้ำซ้อนกับหน่วยบริการอื่น"
                ' Report subtitle: the local unit name, with one Thai abbreviation expanded to its
                ' full wording.
                drowRpt("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                drowRpt("FIELD3") = drow("PID")
                drowRpt("FIELD4") = drow("HN")
                drowRpt("FIELD5") = tmpCID
                drowRpt("FIELD6") = FULLNAME_D

                drowRpt("FIELD8") = tmpAge

                dt.Rows.Add(drowRpt)

            Next

            dsRpt.Tables.Add(dt)

            ListView2.EndUpdate()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' For each checked row, finds the staged death by re-encoding the displayed CID, then writes
    ''' three local changes in a set order. The m_chronic update joins m_death, so the m_death
    ''' insert must come first.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Cursor.Current = Cursors.WaitCursor

        Dim tmpPID As String = ""
        Dim tmpCID As String = ""
        For Each lvt As ListViewItem In ListView2.Items
            If lvt.Checked = True Then
                tmpPID = lvt.SubItems(0).Text
                ' Column 2 holds the decoded CID; encoding it again must produce the stored form
                ' for the my_death lookup to match.
                tmpCID = ModEnCrypt.Encode(lvt.SubItems(2).Text)

                Dim dsM_ho As DataSet
                dsM_ho = ClsBusiness.Lc_Business.SELECT_TABLE("*", "my_death ", " WHERE CID = '" & EscapeSql(tmpCID) & "'")
                ' A checked row with no staged match, such as a CID whose cell shows the decode
                ' error text, is skipped silently. Only the first matching staged row is used.
                If dsM_ho.Tables(0).Rows.Count > 0 Then
                    Dim HOSPDEATH, CDEATH_A, CDEATH_B, CDEATH_C, CDEATH_D, ODISEASE, CDEATH, PREGDEATH, PDEATH, DDEATH, D_UPDATE As String

                    ' Each column is assigned to a String, so a DBNull in any of these my_death
                    ' columns raises an exception that this handler does not catch.
                    HOSPDEATH = dsM_ho.Tables(0).Rows(0).Item("HOSPDEATH")
                    CDEATH_A = dsM_ho.Tables(0).Rows(0).Item("CDEATH_A")
                    CDEATH_B = dsM_ho.Tables(0).Rows(0).Item("CDEATH_B")
                    CDEATH_C = dsM_ho.Tables(0).Rows(0).Item("CDEATH_C")
                    CDEATH_D = dsM_ho.Tables(0).Rows(0).Item("CDEATH_D")
                    ODISEASE = dsM_ho.Tables(0).Rows(0).Item("ODISEASE")
                    CDEATH = dsM_ho.Tables(0).Rows(0).Item("CDEATH")
                    PREGDEATH = dsM_ho.Tables(0).Rows(0).Item("PREGDEATH")
                    PDEATH = dsM_ho.Tables(0).Rows(0).Item("PDEATH")
                    DDEATH = dsM_ho.Tables(0).Rows(0).Item("DDEATH")

                    ' D_UPDATE takes the first four characters of the database time as a number
                    ' minus 543, then the next ten characters. The time string must therefore be
                    ' at least fourteen characters long.
                    D_UPDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                    ' The death is stored under the local unit code vHcode with STATUS_AF '2',
                    ' while HOSPDEATH and the causes are copied as staged.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_death (HOSPCODE,PID,HOSPDEATH,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,D_UPDATE,USER_REC,STATUS_AF)", _
                                                                      "'" & vHcode & "','" & tmpPID & "','" & EscapeSql(HOSPDEATH) & "','" & EscapeSql(DDEATH) & "','" & _
                                                                      EscapeSql(CDEATH_A) & "','" & EscapeSql(CDEATH_B) & "','" & EscapeSql(CDEATH_C) & "','" & EscapeSql(CDEATH_D) & "','" & EscapeSql(ODISEASE) & "','" & EscapeSql(CDEATH) & "','" & _
                                                                      EscapeSql(PREGDEATH) & "','" & EscapeSql(PDEATH) & "','" & D_UPDATE & "','" & vUSERID & "','2'")

                    ' Sets the person's DISCHARGE to '1' with the death date as the discharge
                    ' date. That takes them out of the DISCHARGE = '9' filter in Showdata.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", _
                                                                      "DISCHARGE = '1',DDISCHARGE = '" & EscapeSql(DDEATH) & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & D_UPDATE & "',STATUS_AF = '2'", _
                                                                         "PID = '" & tmpPID & "'")

                    ' Closes the person's chronic-disease records, using the DDEATH just inserted
                    ' into m_death as the discharge date.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic A JOIN m_death B ON(A.PID = B.PID) ", _
                                                                      "TYPEDISCH = '01',DATE_DISCH = DDEATH,A.STATUS_AF = '2'", _
                                                                      " A.PID = B.PID AND A.PID = '" & tmpPID & "' ")

                End If


            End If
        Next

        ' The refresh drops every saved person, because each now has an m_death row.
        Showdata()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Queries the remote database for deaths recorded at other units whose CID also belongs to a
    ''' DISCHARGE '9' person of this unit there, then replaces the contents of the staging table
    ''' with the result.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor

        Dim dsM_ho As DataSet
        dsM_ho = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,A.HOSPDEATH,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,A.HOSPCODE", _
                                                      "m_death A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID ) ", _
                                                      " WHERE  A.HOSPCODE <> '" & vHcode & "' AND DISCHARGE = '9' " & _
                                                      " AND CID IN(SELECT CID FROM m_person WHERE  HOSPCODE  = '" & vHcode & "' AND DISCHARGE = '9') ")

        If dsM_ho.Tables(0).Rows.Count > 0 Then

            ' The truncate happens only when rows came back, so an empty remote result leaves the
            ' previous staging rows in place.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_death")
            For i As Integer = 0 To dsM_ho.Tables(0).Rows.Count - 1

                ' Values are stored as received, with CID still encoded, which is the form
                ' Showdata joins on against m_person.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_death (CID,HOSPDEATH,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,HOSPCODE)", _
                                                                  "'" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("CID")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("HOSPDEATH")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("DDEATH")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("CDEATH_A")) & "','" & _
                                                                  EscapeSql(dsM_ho.Tables(0).Rows(i).Item("CDEATH_B")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("CDEATH_C")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("CDEATH_D")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("ODISEASE")) & "','" & _
                                                                  EscapeSql(dsM_ho.Tables(0).Rows(i).Item("CDEATH")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("PREGDEATH")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("PDEATH")) & "','" & EscapeSql(dsM_ho.Tables(0).Rows(i).Item("HOSPCODE")) & "'")


            Next


            Showdata()

        Else
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The interval only affects later ticks, and the timer is switched off below, so this body
        ' runs once per enable.
        Timer1.Interval = 100
        ' contest runs first so cmdOnline reflects the connection state before the local list
        ' loads.
        contest()

        Showdata()

        Timer1.Enabled = False

    End Sub

End Class
