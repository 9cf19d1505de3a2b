' Lists people whose screening in a chosen date range falls into a blood-sugar or blood-pressure
' risk band, and opens a registration dialog for a selected person. Load sets up the ListView
' columns, and AutoDate fills the two date pickers with an October-to-September range.
' cmdProcess_Click first runs UpdateNCD_OLD, which re-flags each PID's latest screening in the
' range. It then runs ShowData1 (sugar) or ShowData2 (pressure), and both pass their query result
' to DisplayData2 to fill the list. The pickers' yyyyMMdd years are lowered by 543 into
' tmpDate1/tmpDate2, which are spliced unquoted into every SQL filter.
Imports System.Data.OleDb
Imports System.Globalization

Public Class frmSearchRiskNcdscreen
    Dim ds As DataSet
    ''' <summary>
    ''' dsRpt is emptied on every row of DisplayData2 and receives the column-only table tbx after
    ''' the loop.
    ''' </summary>
    Dim dsRpt, dsRpt2 As New DataSet
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Range ends as yyyyMMdd text, such as "20241001", rewritten by UpdateNCD_OLD, ShowData1 and
    ''' ShowData2 from the pickers before each use.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

    Private Sub frmSearchRiskNcdscreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The order of these columns fixes the order in which DisplayData2 must add sub-items.
        ' ROWID and DATE_SERV have width 0, so they carry raw values without showing them.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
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
        With ListView2
            .View = View.Details
            .GridLines = True

        End With


        ' The pickers are filled only after the list is built, so the first Process click already
        ' has a full range to use.
        AutoDate()

    End Sub
    ''' <summary>
    ''' Picks the range from MySQL_Sysdate, whose first four characters are read as the year and the
    ''' next two as the month.
    ''' </summary>
    Private Sub AutoDate()

        Dim strYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim strMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)
        ' Months 01 to 09 belong to the range that started the previous October. For example, a
        ' sysdate starting "256703" gives 01/10/2566 to 30/09/2567, while "256711" gives
        ' 01/10/2567 to 30/09/2568. CDate reads these strings with the current culture as
        ' day/month/year.
        If CInt(strMonth) < 10 Then
            DateTimePicker1.Value = CDate("01/10/" & strYear - 1)

            DateTimePicker2.Value = CDate("30/09/" & strYear)
        Else
            DateTimePicker1.Value = CDate("01/10/" & strYear)

            DateTimePicker2.Value = CDate("30/09/" & strYear + 1)
        End If
    End Sub

    ''' <summary>
    ''' The flagging must run before the query, because ShowData1 keeps only rows with NCD_OLD =
    ''' '1'.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        UpdateNCD_OLD()
        If RadioButton2.Checked = True Then
            ShowData1()
        Else
            ShowData2()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Marks one screening per person, the latest in the picked range, with NCD_OLD = '1'.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        ' Example: a picker giving "25671001" becomes 2567 - 543 = 2024, then "20241001".
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Clears every existing '1' flag back to '0' first, so marks from an earlier range do not
        ' survive into this one.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")

        ' The derived table C holds each PID's maximum DATE_SERV inside the range, skipping
        ' STATUS_AF '8' rows. The join then flags only the rows that match that date. If a person
        ' has two rows on that same date, both get flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")

    End Sub
    ''' <summary>
    ''' Blood-sugar risk list, limited to the flagged latest screening per person.
    ''' </summary>
    Private Sub ShowData1()
        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim ds As DataSet
        Dim strSQL As String
        Dim strDATE_SERV_62YEAR As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim PROVIDER As String = ""
        Dim TYPE_REPORT As String = ""


        Dim WhereScreen As String = ""

        ' optShow2_2 selects the band 100 < BSLEVEL <= 125; otherwise BSLEVEL > 125 is used. Both
        ' bands require BSTEST '1' or '3', which DisplayData2 shows as FPG and CFPG.
        If optShow2_2.Checked = True Then
            ' B.ROWID IS NOT NULL drops people with no joined screening row, so the LEFT JOIN acts
            ' like an inner join here.
            WhereScreen = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND BSTEST IN('1','3') AND NCD_OLD = '1' AND (BSLEVEL > 100 AND BSLEVEL <= 125) ) AND B.ROWID IS NOT NULL"
        Else
            WhereScreen = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND BSTEST IN('1','3') AND NCD_OLD = '1' AND (BSLEVEL > 125) ) AND B.ROWID IS NOT NULL"
        End If

        Dim wherex6 As String = " "

        ' Further filters keep DISCHARGE = '9', TYPEAREA 1, 3 or 5, and STATUS_AF other than '8'
        ' on both person and screening. They also exclude PIDs that have a m_chronic row meeting
        ' the listed CHRONIC, TYPEDISCH and STATUS_AF conditions. GROUP BY A.PID returns one row
        ' per person. C.HOUSE+0 sorts house numbers numerically, so "10" comes after "9".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE NCD_OLD = '1' AND (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & wherex6 & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & PROVIDER & WhereScreen & " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8')  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)

            ' The count is grouped with thousands separators, so 1234 rows shows as "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Blood-pressure risk list. It does not test NCD_OLD, so any screening in the range can
    ''' qualify, and grouping by PID reduces the result to one row per person.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim ds As DataSet
        Dim strSQL As String
        Dim strDATE_SERV_62YEAR As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim PROVIDER As String = ""
        Dim TYPE_REPORT As String = ""


        Dim wherex8 As String = ""
        Dim WhereScreen As String = ""
        If optShow2_2.Checked = True Then
            ' Uses the mean of the two readings. The band is mean systolic 120–139 with mean
            ' diastolic under 90, or mean diastolic 80–89 with mean systolic under 140. For
            ' example, 130/84 and 136/86 average to 133/85 and qualify.
            WhereScreen = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND (((((SBP_1 + SBP_2)/2) >= 120 AND ((SBP_1 + SBP_2)/2) < 140) AND ((DBP_1 + DBP_2)/2) < 90) OR ((((DBP_1 + DBP_2)/2) >= 80 AND ((DBP_1 + DBP_2)/2) < 90) AND ((SBP_1 + SBP_2)/2) < 140)) ) AND B.ROWID IS NOT NULL"
        Else
            ' Either mean alone reaching the limit qualifies. For example, readings 150/80 and
            ' 140/85 average to 145/82.5 and are included.
            WhereScreen = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND (((SBP_1 + SBP_2)/2) >= 140 OR ((DBP_1 + DBP_2)/2) >= 90 ) ) AND B.ROWID IS NOT NULL"

        End If

        ' Age at the range end must be at least 35. The year difference is reduced by one when the
        ' end date's month-day comes before the birthday's. For example, end 20250930 and birth
        ' 19901015 give 2025 - 1990 - 1 = 34, so that person is excluded.
        wherex8 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 )"

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & wherex8 & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & PROVIDER & WhereScreen & " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8')  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)

            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Rebuilds ListView2 from the query rows. It adds sub-items in the column order set in Load,
    ''' decoding encrypted fields and turning stored dates into display text.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim TABLE_COLM() As String = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim FIELD15 As DataColumn
        Dim FIELD16 As DataColumn
        Dim rowData As DataRow
        Dim rowDataX As DataRow
        Dim objItem As ListViewItem
        Dim strBirth As String
        Dim strBMI As String
        Dim strAge As String
        Dim strAge2 As String
        Dim strAddress As String
        Dim strDATE_SERV62 As String
        Dim strTYPE_AREA As String
        Dim strVillage As String
        Dim strPrename As String = ""
        Dim tbx As DataTable
        Dim strHospcode As String
        Dim strHospCode2 As String
        Dim strHospDesc As String

        ' tbx gets sixteen string columns and is attached to dsRpt after the loop. No row built
        ' from it is ever added to it.
        tbx = New DataTable
        tbx.Clear()

        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        FIELD16 = New DataColumn("FIELD16", Type.GetType("System.String"))


        tbx.Columns.Add(FIELD1)
        tbx.Columns.Add(FIELD2)
        tbx.Columns.Add(FIELD3)
        tbx.Columns.Add(FIELD4)
        tbx.Columns.Add(FIELD5)
        tbx.Columns.Add(FIELD6)
        tbx.Columns.Add(FIELD7)
        tbx.Columns.Add(FIELD8)
        tbx.Columns.Add(FIELD9)
        tbx.Columns.Add(FIELD10)
        tbx.Columns.Add(FIELD11)
        tbx.Columns.Add(FIELD12)
        tbx.Columns.Add(FIELD13)
        tbx.Columns.Add(FIELD14)
        tbx.Columns.Add(FIELD15)
        tbx.Columns.Add(FIELD16)


        Dim strFullname As String = ""
        Dim strCID As String = ""
        Dim strPID As String = ""
        Try

            ListView2.Items.Clear()
            ' BeginUpdate stops the list from redrawing for every added row until EndUpdate after
            ' the loop.
            ListView2.BeginUpdate()


            For ic = 0 To ds.Tables(0).Rows.Count - 1
                rowData = ds.Tables(0).Rows(ic)
                dsRpt.Tables.Clear()
                rowDataX = tbx.NewRow

                ' The item text goes into the hidden ROWID column. The double-click handler reads
                ' it back from SubItems(0).
                If Not IsDBNull(rowData.Item("ROWID")) Then objItem = ListView2.Items.Add(rowData.Item("ROWID")) Else objItem = ListView2.Items.Add("")

                ' strPID holds the last PID read, so the error box can name the row being
                ' processed.
                If Not IsDBNull(rowData.Item("PID")) Then objItem.SubItems.Add(rowData.Item("PID")) : strPID = rowData.Item("PID") Else objItem.SubItems.Add("-")

                If Not IsDBNull(rowData.Item("HN")) Then objItem.SubItems.Add(rowData.Item("HN")) Else objItem.SubItems.Add("-")

                If Not IsDBNull(rowData.Item("CID")) Then
                    Try
                        ' CID is stored encoded. A decode failure shows an error text in that cell
                        ' instead of stopping the row.
                        objItem.SubItems.Add(ModEnCrypt.Decode(rowData.Item("CID")))
                        strCID = ModEnCrypt.Decode(rowData.Item("CID"))
                    Catch ex As Exception
                        objItem.SubItems.Add("ข้อมูลผิดพลาด")
                        strCID = ""
                    End Try

                Else
                    objItem.SubItems.Add("-")
                End If

                If Not IsDBNull(rowData.Item("PRENAME")) Then

                    ' strPrename is set only when PRENAME has a value and is not reset between
                    ' rows.
                    strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rowData.Item("PRENAME"))

                End If

                Try
                    ' NAME and LNAME are both decoded inside one Try, so a failure on either
                    ' replaces the whole name cell.
                    objItem.SubItems.Add(strPrename & ModEnCrypt.Decode(rowData.Item("NAME")) & " " & ModEnCrypt.Decode(rowData.Item("LNAME")))
                    strFullname = strPrename & ModEnCrypt.Decode(rowData.Item("NAME")) & " " & ModEnCrypt.Decode(rowData.Item("LNAME"))
                Catch ex As Exception
                    objItem.SubItems.Add("ข้อมูลผิดพลาด")
                    strFullname = ""
                End Try


                If IsDBNull(rowData.Item("BIRTH")) Then
                    objItem.SubItems.Add("")
                Else
                    ' BIRTH is stored as yyyyMMdd. Its year is raised by 543, so "19900515"
                    ' becomes "25330515". ParseExact uses CurrentCulture, so the date is right
                    ' only when that culture's calendar reads years with this offset.
                    strBirth = rowData.Item("BIRTH").ToString.Substring(0, 4) + 543 & rowData.Item("BIRTH").ToString.Substring(4, 4)
                    Dim d1 As Date = Date.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    If CheckDate(d1.ToString("dd/MM/yyyy")) = True Then
                        Dim birthDate As Date
                        birthDate = Date.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim age As Integer = 0
                        Dim ageM As Integer = 0
                        Dim ageD As Integer = 0
                        Dim showage As String = Nothing
                        ' A birth date that is not in the past gets an error text instead of an
                        ' age.
                        If birthDate < DateTime.Now Then
                            Dim span As TimeSpan = DateTime.Now - birthDate
                            ' The elapsed ticks become a date counted from 0001-01-01, so each
                            ' part minus one gives the age. For example, a span of 400 days gives
                            ' 0002-02-05, shown as 1 year, 1 month, 4 days. The month and day
                            ' parts follow that count rather than the real calendar months.
                            Dim ageDate As DateTime = New DateTime(span.Ticks)
                            age = ageDate.Year - 1
                            ageM = ageDate.Month - 1
                            ageD = ageDate.Day - 1
                            showage = age.ToString & " ปี " & ageM.ToString & " เดือน " & ageD.ToString & " วัน "
                            strAge = age.ToString

                        Else

                            showage = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' These two Adds fill the birth-date and age columns.
                        objItem.SubItems.Add(Date.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        objItem.SubItems.Add(showage)

                    Else
                        objItem.SubItems.Add("")
                        objItem.SubItems.Add("")
                    End If


                End If

                If Not IsDBNull(rowData.Item("HOUSE")) Then
                    ' Village "00" shows the village name instead of a number. Any other code is
                    ' shown as an integer, so "05" appears as หมู่ 5.
                    If rowData.Item("VILLAGE") = "00" Then
                        objItem.SubItems.Add(rowData.Item("HOUSE") & " " & rowData.Item("VILLANAME"))

                        strAddress = rowData.Item("HOUSE") & " หมู่ " & rowData.Item("VILLANAME")


                    Else
                        objItem.SubItems.Add(rowData.Item("HOUSE") & " หมู่ " & CInt(rowData.Item("VILLAGE")).ToString("0"))

                        strAddress = rowData.Item("HOUSE") & " หมู่ " & CInt(rowData.Item("VILLAGE")).ToString("0")

                    End If

                Else
                    objItem.SubItems.Add("ไม่บันทึก")

                    strAddress = ""
                End If


                ' The raw DATE_SERV goes into the hidden column, followed by the same date raised
                ' by 543 and formatted as d MMM yyyy.
                If Not IsDBNull(rowData.Item("DATE_SERV")) Then
                    objItem.SubItems.Add(rowData.Item("DATE_SERV"))
                    objItem.SubItems.Add(Date.ParseExact(rowData.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & rowData.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    strDATE_SERV62 = (Date.ParseExact(rowData.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & rowData.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    objItem.SubItems.Add("")
                    objItem.SubItems.Add("")
                End If

                If Not IsDBNull(rowData.Item("WEIGHT")) Then
                    objItem.SubItems.Add(rowData.Item("WEIGHT"))

                Else
                    objItem.SubItems.Add("ไม่บันทึก")

                End If


                ' Height and BMI are added together, so both branches fill two columns.
                If Not IsDBNull(rowData.Item("HEIGHT")) Then
                    objItem.SubItems.Add(rowData.Item("HEIGHT"))

                    Try
                        ' BMI is weight in kg divided by height in metres squared. For example, 70
                        ' and 175 give 70 / (1.75 × 1.75) = 22.857, shown as "22.86". A missing
                        ' WEIGHT or a failed division falls into the Catch.
                        Dim strBMI1 As Double = rowData.Item("WEIGHT") / ((rowData.Item("HEIGHT") / 100) * (rowData.Item("HEIGHT") / 100))

                        strBMI = strBMI1.ToString("0.00")
                        objItem.SubItems.Add(strBMI)

                    Catch ex As Exception

                        objItem.SubItems.Add("ข้อมูลผิดพลาด")

                    End Try
                Else
                    objItem.SubItems.Add("ไม่บันทึก")


                    objItem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(rowData.Item("WAIST_CM")) Then
                    objItem.SubItems.Add(rowData.Item("WAIST_CM"))

                Else
                    objItem.SubItems.Add("ไม่บันทึก")

                End If
                ' A reading is shown as systolic/diastolic only when both of its values are
                ' present.
                If Not IsDBNull(rowData.Item("SBP_1")) And Not IsDBNull(rowData.Item("DBP_1")) Then
                    objItem.SubItems.Add(rowData.Item("SBP_1") & "/" & rowData.Item("DBP_1"))

                Else
                    objItem.SubItems.Add("ไม่บันทึก")

                End If
                If Not IsDBNull(rowData.Item("SBP_2")) And Not IsDBNull(rowData.Item("DBP_2")) Then
                    objItem.SubItems.Add(rowData.Item("SBP_2") & "/" & rowData.Item("DBP_2"))

                Else
                    objItem.SubItems.Add("ไม่บันทึก")

                End If

                If Not IsDBNull(rowData.Item("BSLEVEL")) Then
                    objItem.SubItems.Add(rowData.Item("BSLEVEL"))

                Else
                    objItem.SubItems.Add("ไม่บันทึก")

                End If

                ' BSTEST codes 1 to 4 map to FPG, PG, CFPG and CPG. Any other code leaves the cell
                ' empty.
                If Not IsDBNull(rowData.Item("BSTEST")) Then
                    If rowData.Item("BSTEST") = "1" Then

                        objItem.SubItems.Add("FPG")

                    ElseIf rowData.Item("BSTEST") = "2" Then

                        objItem.SubItems.Add("PG")

                    ElseIf rowData.Item("BSTEST") = "3" Then

                        objItem.SubItems.Add("CFPG")

                    ElseIf rowData.Item("BSTEST") = "4" Then

                        objItem.SubItems.Add("CPG")

                    Else

                        objItem.SubItems.Add("")


                    End If

                Else
                    objItem.SubItems.Add("ไม่บันทึก")
                End If


                If Not IsDBNull(rowData.Item("PROVIDER")) Then
                    objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rowData.Item("PROVIDER")))

                Else

                    objItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(rowData.Item("SCREENPLACE")) Then
                    ' The screening place shows its code followed by the hospital name looked up
                    ' for that code.
                    objItem.SubItems.Add(rowData.Item("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(rowData.Item("SCREENPLACE")))

                Else

                    objItem.SubItems.Add("ไม่บันทึก")
                End If
                ' Even rows get the alternate colour. The registration check below can then
                ' replace it.
                If (objItem.Index Mod 2 = 0) Then
                    objItem.BackColor = Color.MintCream
                End If
                ' Runs one query per row. A person with a STATUS_AF '1' record in
                ' m_ncdscreen_regis is highlighted GreenYellow whatever the row's position.
                Dim dts As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_ncdscreen_regis ", " WHERE STATUS_AF = '1' AND PID = '" & rowData.Item("PID") & "' ")
                If dts.Tables(0).Rows.Count > 0 Then
                    objItem.BackColor = Color.GreenYellow

                End If


            Next
            ListView2.EndUpdate()
            ' After the loop, dsRpt holds only tbx, because its tables were cleared on every row.
            dsRpt.Tables.Add(tbx)

        Catch ex As Exception

            ' Any exception ends the whole fill at the failing row. The rows added so far stay in
            ' the list, and the caption names the last PID read.
            MessageBox.Show(ex.Message, _
                 "Error002 " & strPID, _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the selected person to the registration dialog through the shared pPID and pROWID
    ''' values.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        Dim i As Integer
        Dim objItem As ListViewItem

        ' With more than one row selected, the last selected item's values are the ones kept.
        For i = 0 To ListView2.SelectedItems.Count - 1

            objItem = ListView2.SelectedItems(i)

            ' SubItems(1) is the PID column and SubItems(0) is the hidden ROWID text.
            pPID = objItem.SubItems(1).Text
            pROWID = objItem.SubItems(0).Text

        Next i

        Dim frmNcdscreenRiskReisterX As New frmNcdscreenRiskReister
        ' ShowDialog blocks until the dialog closes, so pPID and pROWID stay set for the whole
        ' time it is open.
        frmNcdscreenRiskReisterX.ShowDialog()

        ' Both values are cleared after the dialog closes, so a later open does not pick up this
        ' person.
        pPID = ""
        pROWID = ""
        ' Refreshes with the same choice as cmdProcess_Click but skips UpdateNCD_OLD. ShowData1
        ' therefore uses the flags from the last Process run.
        If RadioButton2.Checked = True Then
            ShowData1()
        Else
            ShowData2()
        End If

    End Sub


End Class
