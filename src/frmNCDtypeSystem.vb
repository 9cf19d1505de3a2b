' Lists people whose latest NCD screening in a date range falls into one of two groups, and can
' book a three-year follow-up for the second group. On load, the list columns and a default
' October-to-September range are set. Process first calls UpdateNCD_OLD to flag the latest
' in-range screening row of each person with NCD_OLD = '1'. It then runs ShowData1 (any raised
' sugar, pressure or BMI reading) or ShowData2 (all readings normal and no family history); both
' query only flagged rows and pass them to DisplayData2, which fills ListView2. Double-clicking a
' row hands its PID and ROWID to frmNcdscreenRiskReister through pPID and pROWID, while cmdAppoint
' writes an appointment for every listed row.
Imports Microsoft.Reporting.WinForms

Public Class frmNCDtypeSystem
    Dim ds As DataSet
    ''' <summary>
    ''' Receives the table built by DisplayData2: its tables are cleared on each row of the loop,
    ''' and tblList is added once after the loop.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Range bounds as yyyyMMdd strings. UpdateNCD_OLD and both Show methods recompute them from
    ''' the pickers before use, so they follow the pickers at each query.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""
    ''' <summary>
    ''' The column order here must match the order in which DisplayData2 adds sub-items. Width-0
    ''' columns stay hidden but still hold values; ListView2_DoubleClick reads ROWID from the item
    ''' text and PID from sub-item 1.
    ''' </summary>
    Private Sub frmNCDtypeSystem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdAppoint.Visible = False
        Label1.Visible = False
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("BMI", 100, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Call AutoDate()
    End Sub
    ''' <summary>
    ''' Chooses the October-to-September span containing the server date. Characters 0-3 of
    ''' MySQL_Sysdate give the year and 4-5 the month. For example, "20240315" has month 03 &lt; 10,
    ''' so the range is 01/10/2023 to 30/09/2024; month 11 would give 01/10/2024 to 30/09/2025.
    ''' </summary>
    Private Sub AutoDate()
        Dim vYEAR As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim vMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)
        If CInt(vMonth) < 10 Then
            DateTimePicker1.Value = CDate("01/10/" & vYEAR - 1)
            DateTimePicker2.Value = CDate("30/09/" & vYEAR)
        Else
            DateTimePicker1.Value = CDate("01/10/" & vYEAR)
            DateTimePicker2.Value = CDate("30/09/" & vYEAR + 1)
        End If

    End Sub

    ''' <summary>
    ''' UpdateNCD_OLD must run first, because both Show queries only keep rows whose NCD_OLD is '1'
    ''' for the current picker range.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call UpdateNCD_OLD()
        If optShow1.Checked = True Then
            Call ShowData1()
        Else
            Call ShowData2()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the NCD_OLD flags for the chosen range. The year in each picker's yyyyMMdd text has
    ''' 543 subtracted, so "25671001" becomes "20241001". The bounds go into SQL unquoted and are
    ''' compared as numbers.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Clears every flag left by an earlier run, so rows outside the new range stop matching
        ' the Show queries.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")
        ' The subquery finds each PID's highest DATE_SERV among rows not marked '8' inside the
        ' range, and the join flags the rows holding that date. A person screened on 20240110 and
        ' 20240805 gets only the 20240805 row flagged; two rows sharing the same latest date would
        ' both be flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")
    End Sub
    ''' <summary>
    ''' Lists flagged screenings with at least one raised finding, then shows the count in Label17.
    ''' </summary>
    Private Sub ShowData1()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim dsPerson As DataSet
        Dim SQL As String
        Dim vSysDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim vVillage As String = ""
        Dim vAgeYear As String = ""
        Dim vOrderBy As String = ""
        Dim tmpDate As String = ""

        ' Keeps a row if the blood sugar exceeds 100 with BSTEST 1 or 3, or the mean of the two
        ' systolic readings is at least 120, or the mean diastolic is at least 80, or
        ' WEIGHT/(HEIGHT*0.01)^2 is at least 25. For example, 70 kg and 165 cm give 70/2.7225 =
        ' 25.71, so that row qualifies.
        tmpDate = " AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND ((BSTEST IN('1','3') AND (BSLEVEL > 100)) OR  (((SBP_1 + SBP_2)/2) >= 120  OR ((DBP_1 + DBP_2)/2) >= 80 ) OR (WEIGHT/POW(HEIGHT*.01,2) >= 25)) AND B.ROWID IS NOT NULL"

        Dim vGroupBy As String = " "

        ' Joins person, screening and home rows and drops records marked '8'. It also drops people
        ' in m_chronic whose linked l_chronic code has DMHT = 'Y' with TYPEDISCH '03'. GROUP BY
        ' A.PID returns one row per person, and HOUSE+0 sorts house numbers numerically within
        ' each village, so "10" comes after "9".
        dsPerson = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                                                         "m_person A JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                                         "WHERE NCD_OLD = '1' AND (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & vGroupBy & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3')   " & vOrderBy & tmpDate & " AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' )  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The count uses the "#,##0" format, so 1234 shows as "1,234". When there are no rows, the
        ' list is cleared directly because DisplayData2 is not called.
        If dsPerson.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(dsPerson)
            Label17.Text = "จำนวน " & dsPerson.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists flagged screenings where every reading is normal and no family history is recorded.
    ''' cmdAppoint is meant to act on this group.
    ''' </summary>
    Private Sub ShowData2()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim dsPerson As DataSet
        Dim SQL As String
        Dim vSysDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim vVillage As String = ""
        Dim vAgeYear As String = ""
        Dim vOrderBy As String = ""
        Dim tmpDate As String = ""

        ' This requires all of the following: BSLEVEL+0 at most 100 for any test type, mean
        ' systolic below 120, mean diastolic below 80, and BMI below 25. For example, systolic
        ' readings of 118 and 124 average 121, so that row is excluded. A NULL in any of these
        ' fields makes its comparison fail in SQL, so that row drops out. Anyone with a 'Y' flag
        ' for DM or HT family history in n_person_illness is also excluded.
        tmpDate = " AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND ( BSLEVEL+0 <= 100 AND  (((SBP_1 + SBP_2)/2) < 120  AND ((DBP_1 + DBP_2)/2) < 80 ) AND (WEIGHT/POW(HEIGHT*.01,2) < 25)) AND A.PID NOT IN(SELECT PID FROM n_person_illness WHERE (IFNULL(DM_MOTHER,'') = 'Y' OR IFNULL(DM_FATHER,'') = 'Y' OR IFNULL(DM_FAMILY,'') = 'Y' OR IFNULL(HT_MOTHER,'') = 'Y' OR IFNULL(HT_FATHER,'') = 'Y' OR IFNULL(HT_FAMILY,'') = 'Y') )"

        Dim vGroupBy As String = " "

        dsPerson = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                                                         "m_person A JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                                         "WHERE NCD_OLD = '1' AND (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & vGroupBy & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3')   " & vOrderBy & tmpDate & " AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' )  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If dsPerson.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(dsPerson)
            Label17.Text = "จำนวน " & dsPerson.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling backslashes and single quotes,
    ''' so a'b becomes a''b and a\b becomes a\\b. Convert.ToString turns DBNull or Nothing into an
    ''' empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Fills ListView2 with one item per data row, converting codes and dates to display text, and
    ''' colours the rows. Any exception stops the loop and shows the last PID read.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim SearchYearlyList As String() = Nothing

        Dim tmpName As String = ""


        Dim COLUMN1 As DataColumn
        Dim COLUMN2 As DataColumn
        Dim COLUMN3 As DataColumn
        Dim COLUMN4 As DataColumn
        Dim COLUMN5 As DataColumn
        Dim COLUMN6 As DataColumn
        Dim COLUMN7 As DataColumn
        Dim COLUMN8 As DataColumn
        Dim COLUMN9 As DataColumn
        Dim COLUMN10 As DataColumn
        Dim COLUMN11 As DataColumn
        Dim COLUMN12 As DataColumn
        Dim COLUMN13 As DataColumn
        Dim COLUMN14 As DataColumn
        Dim COLUMN15 As DataColumn
        Dim COLUMN16 As DataColumn
        Dim tblList As DataTable
        Dim tblRow As DataRow

        Dim strHospital As String = ""
        ' Sixteen string columns named FIELD1 to FIELD16. The table is attached to dsRpt after the
        ' loop.
        tblList = New DataTable
        tblList.Clear()
        COLUMN1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        COLUMN2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        COLUMN3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        COLUMN4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        COLUMN5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        COLUMN6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        COLUMN7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        COLUMN8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        COLUMN9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        COLUMN10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        COLUMN11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        COLUMN12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        COLUMN13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        COLUMN14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        COLUMN15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        COLUMN16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        tblList.Columns.Add(COLUMN1)
        tblList.Columns.Add(COLUMN2)
        tblList.Columns.Add(COLUMN3)
        tblList.Columns.Add(COLUMN4)
        tblList.Columns.Add(COLUMN5)
        tblList.Columns.Add(COLUMN6)
        tblList.Columns.Add(COLUMN7)
        tblList.Columns.Add(COLUMN8)
        tblList.Columns.Add(COLUMN9)
        tblList.Columns.Add(COLUMN10)
        tblList.Columns.Add(COLUMN11)
        tblList.Columns.Add(COLUMN12)
        tblList.Columns.Add(COLUMN13)
        tblList.Columns.Add(COLUMN14)
        tblList.Columns.Add(COLUMN15)
        tblList.Columns.Add(COLUMN16)

        Dim vAge As String = ""
        Dim vAgeY As String = ""
        Dim vAgeD As String = ""
        Dim vDateArrive1 As String = ""
        Dim vDMHTTime As String = ""
        Dim tmpAge As String = ""
        Dim tmpAddress As String = ""
        Dim typediag As String = ""
        Dim typedisch As String = ""
        Dim tmpBMI As String = ""
        Dim tmpVillage As String = ""
        Dim tmpDate As String = ""
        Dim vPID As String = ""
        Try
            ListView2.Items.Clear()
            Dim ic As Integer
            ListView2.BeginUpdate()
            For ic = 0 To ds.Tables(0).Rows.Count() - 1
                Dim g As DataRow = ds.Tables(0).Rows(ic)
                dsRpt.Tables.Clear()
                tblRow = tblList.NewRow
                Dim listViewItem As ListViewItem

                ' ROWID becomes the item text, that is, column 0, which the double-click handler
                ' reads back.
                If Not IsDBNull(g.Item("ROWID")) Then
                    listViewItem = ListView2.Items.Add(g.Item("ROWID"))
                Else
                    listViewItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(g.Item("PID")) Then
                    listViewItem.SubItems.Add(g.Item("PID"))
                    vPID = g.Item("PID")
                Else
                    listViewItem.SubItems.Add("-")
                End If
                If Not IsDBNull(g.Item("HN")) Then
                    listViewItem.SubItems.Add(g.Item("HN"))
                Else
                    listViewItem.SubItems.Add("-")
                End If

                ' Decode is applied to the stored CID. If it throws, the cell shows an error text
                ' instead of aborting the whole list.
                If Not IsDBNull(g.Item("CID")) Then
                    Try
                        listViewItem.SubItems.Add(Decode(g.Item("CID")))
                        tmpAge = Decode(g.Item("CID"))
                    Catch ex As Exception
                        listViewItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpAge = ""
                    End Try
                Else
                    listViewItem.SubItems.Add("-")
                End If

                Dim tmpPreName As String = ""
                ' The prename code is looked up through SELECT_NAME_PRENAME and placed before the
                ' decoded first and last names.
                If Not IsDBNull(g.Item("PRENAME")) Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(g.Item("PRENAME"))
                End If
                Try
                    listViewItem.SubItems.Add(tmpPreName & Decode(g.Item("NAME")) & " " & Decode(g.Item("LNAME")))
                    tmpName = tmpPreName & Decode(g.Item("NAME")) & " " & Decode(g.Item("LNAME"))
                Catch ex As Exception
                    listViewItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try

                If IsDBNull(g.Item("BIRTH")) Then
                    listViewItem.SubItems.Add("")
                Else
                    Dim vYear As Integer = 0
                    Dim vMonth As Integer = 0
                    Dim vDay As Integer = 0
                    ' BIRTH is stored as yyyyMMdd. 543 is added to the year before parsing with
                    ' the current culture, and CheckDate must accept the dd/MM/yyyy form.
                    ' Otherwise both the birth-date and age cells are left blank.
                    Dim vAgeCheck As String = g.Item("BIRTH").ToString.Substring(0, 4) + 543 & g.Item("BIRTH").ToString.Substring(4, 4)
                    Dim vAge1 As String = Date.ParseExact(vAgeCheck, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    If CheckDate(vAge1) = True Then
                        Dim dBirth As Date = Date.ParseExact(vAgeCheck, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim targetDate As Date = dBirth
                        Dim endDate As Date = Date.Now
                        Dim tmpAgeNCD As String = Nothing
                        ' The elapsed TimeSpan is turned into a Date counted from 1 January of
                        ' year 1, so subtracting 1 from year, month and day gives the elapsed
                        ' parts. For example, 400 days gives 0002-02-05, which becomes 1 year, 1
                        ' month, 4 days. A birth date not before now shows the invalid-date text.
                        If targetDate < Date.Now Then
                            Dim e As TimeSpan = endDate - targetDate
                            Dim d As Date = New Date(e.Ticks)
                            vYear = d.Year - 1
                            vMonth = d.Month - 1
                            vDay = d.Day - 1
                            tmpAgeNCD = CStr(vYear) & " ปี " & CStr(vMonth) & " เดือน " & CStr(vDay) & " วัน "
                            tmpAge = CStr(vYear)
                        Else
                            tmpAgeNCD = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        listViewItem.SubItems.Add(Date.ParseExact(vAgeCheck, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        listViewItem.SubItems.Add(tmpAgeNCD)
                    Else
                        listViewItem.SubItems.Add("")
                        listViewItem.SubItems.Add("")
                    End If

                End If

                ' Village "00" uses the village name instead of a number. Other codes go through
                ' CInt, so "03" shows as หมู่ 3.
                If Not IsDBNull(g.Item("HOUSE")) Then
                    If g.Item("VILLAGE") = "00" Then
                        listViewItem.SubItems.Add(g.Item("HOUSE") & " " & g.Item("VILLANAME"))
                        tmpAddress = g.Item("HOUSE") & " หมู่ " & g.Item("VILLANAME")
                    Else
                        listViewItem.SubItems.Add(g.Item("HOUSE") & " หมู่ " & CInt(g.Item("VILLAGE")).ToString("0"))
                        tmpAddress = g.Item("HOUSE") & " หมู่ " & CInt(g.Item("VILLAGE")).ToString("0")
                    End If
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                    tmpAddress = ""
                End If
                ' The raw DATE_SERV fills the hidden column, and the same value with 543 added to
                ' the year is shown as "d MMM yyyy".
                If Not IsDBNull(g.Item("DATE_SERV")) Then
                    listViewItem.SubItems.Add(g.Item("DATE_SERV"))
                    listViewItem.SubItems.Add(Date.ParseExact(g.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & g.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDate = Date.ParseExact(g.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & g.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    listViewItem.SubItems.Add("")
                    listViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(g.Item("WEIGHT")) Then
                    listViewItem.SubItems.Add(g.Item("WEIGHT"))
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If

                ' BMI is WEIGHT divided by the square of HEIGHT in metres, shown with two
                ' decimals, so 70 and 165 give "25.71". Any failure in the calculation shows an
                ' error text in the BMI cell.
                If Not IsDBNull(g.Item("HEIGHT")) Then
                    listViewItem.SubItems.Add(g.Item("HEIGHT"))
                    Try
                        tmpBMI = CDbl(g.Item("WEIGHT") / ((g.Item("HEIGHT") / 100) * (g.Item("HEIGHT") / 100))).ToString("0.00")
                        listViewItem.SubItems.Add(tmpBMI)
                    Catch ex As Exception
                        listViewItem.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(g.Item("WAIST_CM")) Then
                    listViewItem.SubItems.Add(g.Item("WAIST_CM"))
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If
                ' A reading is shown as systolic/diastolic only when both values are present.
                ' Otherwise a not-recorded text is shown.
                If Not IsDBNull(g.Item("SBP_1")) And Not IsDBNull(g.Item("DBP_1")) Then
                    listViewItem.SubItems.Add(g.Item("SBP_1") & "/" & g.Item("DBP_1"))
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(g.Item("SBP_2")) And Not IsDBNull(g.Item("DBP_2")) Then
                    listViewItem.SubItems.Add(g.Item("SBP_2") & "/" & g.Item("DBP_2"))
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(g.Item("BSLEVEL")) Then
                    listViewItem.SubItems.Add(g.Item("BSLEVEL"))
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Maps test codes 1-4 to FPG, PG, CFPG and CPG. Any other code leaves the cell
                ' blank.
                If Not IsDBNull(g.Item("BSTEST")) Then
                    If g.Item("BSTEST") = "1" Then
                        listViewItem.SubItems.Add("FPG")
                    ElseIf g.Item("BSTEST") = "2" Then
                        listViewItem.SubItems.Add("PG")
                    ElseIf g.Item("BSTEST") = "3" Then
                        listViewItem.SubItems.Add("CFPG")
                    ElseIf g.Item("BSTEST") = "4" Then
                        listViewItem.SubItems.Add("CPG")
                    Else
                        listViewItem.SubItems.Add("")
                    End If
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(g.Item("PROVIDER")) Then
                    listViewItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(g.Item("PROVIDER")))
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(g.Item("SCREENPLACE")) Then
                    listViewItem.SubItems.Add(g.Item("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(g.Item("SCREENPLACE")))
                Else
                    listViewItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Even rows are shaded for readability. The registration check below can replace
                ' that colour.
                If listViewItem.Index Mod 2 = 0 Then
                    listViewItem.BackColor = Color.MintCream
                End If
                Dim dsP As DataSet
                ' One query is run per row. A person with a STATUS_AF = '1' entry in
                ' m_ncdscreen_regis is highlighted GreenYellow.
                dsP = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_ncdscreen_regis ", " WHERE STATUS_AF = '1' AND PID = '" & SqlText(g.Item("PID")) & "' ")
                If dsP.Tables(0).Rows.Count > 0 Then
                    listViewItem.BackColor = Color.GreenYellow
                End If
            Next ic
            ListView2.EndUpdate()
            ' At this point, dsRpt holds only tblList.
            dsRpt.Tables.Add(tblList)

        Catch ex As Exception
            ' vPID keeps the last non-null PID read, which points to the row that failed.
            MessageBox.Show(ex.Message, "Error002 " & vPID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Copies sub-item 1 (PID) and the item text (ROWID) of the selected rows into pPID and pROWID;
    ''' with several rows selected, the last one wins. Both are cleared once the dialog closes, so
    ''' they carry a selection only while it is open. With nothing selected, they keep their current
    ''' values.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim Item As ListViewItem = ListView2.SelectedItems(i)
            pPID = Item.SubItems(1).Text
            pROWID = Item.SubItems(0).Text
        Next

        Dim f As New frmNcdscreenRiskReister
        f.ShowDialog()
        pPID = ""
        pROWID = ""
    End Sub

    ''' <summary>
    ''' Hides the appointment button for the raised-finding view and clears the list, so rows from
    ''' the other option cannot be acted on.
    ''' </summary>
    Private Sub optShow1_Click(sender As Object, e As EventArgs) Handles optShow1.Click
        cmdAppoint.Visible = False
        Label1.Visible = True
        ListView2.Items.Clear()
    End Sub

    ''' <summary>
    ''' Shows the appointment button and clears any raised-finding rows, so only ShowData2 results
    ''' can be booked.
    ''' </summary>
    Private Sub optShow2_Click(sender As Object, e As EventArgs) Handles optShow2.Click
        cmdAppoint.Visible = True
        Label1.Visible = False
        ListView2.Items.Clear()
    End Sub

    ''' <summary>
    ''' After confirmation, this writes the same pair of dates for every PID currently in ListView2.
    ''' DATE_SERV comes from the end picker and DATE_APPOINT from the start picker plus three years,
    ''' both with 543 subtracted from the year.
    ''' </summary>
    Private Sub cmdAppoint_Click(sender As Object, e As EventArgs) Handles cmdAppoint.Click
        If MessageBox.Show("คุณต้องการนัดหมายกลุ่มนี้ในอีก 3 ปีข้างหน้าใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim dsP As DataSet
            Dim vDateServ As String = DateTimePicker2.Value.ToString("yyyyMMdd") 'ใช้เวลาตรวจ
            vDateServ = vDateServ.ToString.Substring(0, 4) - 543 & vDateServ.ToString.Substring(4, 4)
            ' For example, a start date formatted as 25671001 becomes 25701001 after AddYears(3),
            ' and then "20271001".
            Dim vDateAppointX = DateTimePicker1.Value.AddYears(3)
            Dim vDateAppoint As String = vDateAppointX.ToString("yyyyMMdd")
            vDateAppoint = vDateAppoint.ToString.Substring(0, 4) - 543 & vDateAppoint.ToString.Substring(4, 4)

            ' This is an upsert keyed on PID: an existing appointment row has both dates
            ' overwritten, and otherwise a new row is inserted. Unlike UpdateNCD_OLD, the dates
            ' here are written as quoted strings.
            For i = 0 To ListView2.Items.Count - 1
                dsP = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_ncdscreen_appoint ", "WHERE PID = '" & SqlText(ListView2.Items(i).SubItems(1).Text) & "' ")
                If dsP.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_ncdscreen_appoint ", "DATE_SERV = '" & vDateServ & "',DATE_APPOINT = '" & vDateAppoint & "' ", " PID = '" & SqlText(ListView2.Items(i).SubItems(1).Text) & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ncdscreen_appoint (PID,DATE_SERV,DATE_APPOINT)", "'" & SqlText(ListView2.Items(i).SubItems(1).Text) & "','" & vDateServ & "','" & vDateAppoint & "'")
                End If
            Next
            Windows.Forms.Cursor.Current = Cursors.Default
            MessageBox.Show("ดำเนินการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
