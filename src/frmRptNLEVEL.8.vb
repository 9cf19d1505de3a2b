' Fills a list view and a report table from one query result of child growth records (weight,
' height, head circumference and a nutrition level). DisplayData2 walks ds.Tables(0) in row order.
' For each row it adds a ListView2 item whose columns follow the record, and it also builds a
' matching row in a table of strings, which it hands to dsRpt once the loop is done. The optType1,
' optType2 and optType3 radio buttons choose which level column (NLEVEL, NLEVEL_2 or NLEVEL_3) is
' labelled and highlighted, and together with rNlevel they pick the report title. Identity fields
' go through ModEnCrypt.Decode, and code values go through ClsBusiness.Lc_Business name lookups.
Imports System.Data
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Security.Cryptography
Imports DPUruNet


Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects ds.Tables(0) to carry ROWID, PID, HN, CID, PRENAME, NAME, LNAME, BIRTH, AGEMONTH,
    ''' HOUSE, VILLAGE, VILLANAME, REMARK, DATE_SERV, WEIGHT, HEIGHT, HEADCIRCUM, NLEVEL, NLEVEL_2,
    ''' NLEVEL_3, PROVIDER and NUTRITIONPLACE; a missing column throws and lands in the outer Catch.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strArray As String() = Nothing
        Dim DccID As DataColumn
        Dim DcccID As DataColumn
        Dim DccCardID As DataColumn
        Dim DccPrename As DataColumn
        Dim DccFname As DataColumn
        Dim DccLname As DataColumn
        Dim DccBdate As DataColumn
        Dim DccAge As DataColumn
        Dim DccTb As DataColumn

        Dim DccAddress As DataColumn
        Dim DccDate As DataColumn
        Dim DccWeight As DataColumn
        Dim DccHight As DataColumn
        Dim DccHeadCir As DataColumn


        Dim drRow As DataRow
        Dim drNewRow As DataRow
        Dim dtTable As DataTable
        Dim itmx As ListViewItem
        Dim strBday As String, strCardID As String
        Dim strPrename As String, strFname As String
        Dim strAddress As String, strDate As String, strWeight As String = ""
        Dim strHight As String, strNLEVEL As String, strHeadCir As String
        Dim strAgeNL1 As String, strAgeNL2 As String
        Dim strPID As String
        Dim strPrename2 As String = ""

        strHight = "" : strHeadCir = "" : strNLEVEL = ""
        Dim tTime As TimeSpan
        ' The report table holds only string columns named FIELD1 to FIELD14, so the report side
        ' depends on each column's position and not on its name; the mapping is set up where the
        ' new row is filled.
        dtTable = New DataTable
        dtTable.Clear()
        DccID = New DataColumn("FIELD1", Type.GetType("System.String"))
        DcccID = New DataColumn("FIELD2", Type.GetType("System.String"))
        DccCardID = New DataColumn("FIELD3", Type.GetType("System.String"))
        DccPrename = New DataColumn("FIELD4", Type.GetType("System.String"))
        DccFname = New DataColumn("FIELD5", Type.GetType("System.String"))
        DccLname = New DataColumn("FIELD6", Type.GetType("System.String"))
        DccBdate = New DataColumn("FIELD7", Type.GetType("System.String"))
        DccAge = New DataColumn("FIELD8", Type.GetType("System.String"))
        DccTb = New DataColumn("FIELD9", Type.GetType("System.String"))
        DccAddress = New DataColumn("FIELD10", Type.GetType("System.String"))
        DccDate = New DataColumn("FIELD11", Type.GetType("System.String"))

        DccWeight = New DataColumn("FIELD12", Type.GetType("System.String"))
        DccHight = New DataColumn("FIELD13", Type.GetType("System.String"))
        DccHeadCir = New DataColumn("FIELD14", Type.GetType("System.String"))

        dtTable.Columns.Add(DccID)
        dtTable.Columns.Add(DcccID)
        dtTable.Columns.Add(DccCardID)
        dtTable.Columns.Add(DccPrename)
        dtTable.Columns.Add(DccFname)
        dtTable.Columns.Add(DccLname)
        dtTable.Columns.Add(DccBdate)
        dtTable.Columns.Add(DccAge)
        dtTable.Columns.Add(DccTb)
        dtTable.Columns.Add(DccAddress)
        dtTable.Columns.Add(DccDate)

        dtTable.Columns.Add(DccWeight)
        dtTable.Columns.Add(DccHight)
        dtTable.Columns.Add(DccHeadCir)

        ' These are set once, before the loop, and not for each row, so a branch that does not
        ' assign one leaves the previous row's value in place.
        strFname = "" : strAgeNL1 = "" : strAddress = "" : strCardID = "" : strDate = "" : strBday = "" : strPrename = ""
        strPID = "" : strAgeNL2 = ""

        Try
            ListView2.Items.Clear()
            ' Suspends repainting while items are added; EndUpdate after the loop resumes it.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                drRow = ds.Tables(0).Rows(i)
                ' dsRpt is emptied on every pass and only gets the finished table after the loop,
                ' so a failure partway through leaves dsRpt with no table.
                dsRpt.Tables.Clear()
                drNewRow = dtTable.NewRow()


                ' Every record gets an item even when ROWID is DBNull, so the list and report stay
                ' row for row; a null ROWID is later marked with a pink background.
                If IsDBNull(drRow("ROWID")) = False Then
                    itmx = ListView2.Items.Add(drRow("ROWID"))
                Else
                    itmx = ListView2.Items.Add("")
                End If

                If IsDBNull(drRow("PID")) = False Then
                    itmx.SubItems.Add(drRow("PID"))
                    strPID = drRow("PID")
                Else
                    itmx.SubItems.Add("-")
                End If

                If IsDBNull(drRow("HN")) = False Then
                    itmx.SubItems.Add(drRow("HN"))
                Else
                    itmx.SubItems.Add("-")
                End If

                ' If Decode throws, the cell shows a fixed Thai error label and the card ID for
                ' the report is blanked, so one bad value does not stop the loop.
                If IsDBNull(drRow("CID")) = False Then
                    Try
                        itmx.SubItems.Add(ModEnCrypt.Decode(drRow("CID")))
                        strCardID = ModEnCrypt.Decode(drRow("CID"))
                    Catch ex As Exception
                        itmx.SubItems.Add("ข้อมูลผิดพลาด")
                        strCardID = ""
                    End Try
                Else
                    itmx.SubItems.Add("-")
                    strCardID = ""
                End If

                If IsDBNull(drRow("PRENAME")) = False Then
                    ' The prefix name is joined directly to the decoded first name with no space
                    ' between them.
                    strPrename2 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(drRow("PRENAME"))
                Else
                    strPrename2 = ""
                End If

                ' NAME and LNAME are not checked for DBNull; any exception while decoding them is
                ' caught here and the name is blanked.
                Try
                    itmx.SubItems.Add(strPrename2 & ModEnCrypt.Decode(drRow("NAME")) & " " & ModEnCrypt.Decode(drRow("LNAME")))
                    strFname = strPrename2 & ModEnCrypt.Decode(drRow("NAME")) & " " & ModEnCrypt.Decode(drRow("LNAME"))
                Catch ex As Exception
                    itmx.SubItems.Add("ข้อมูลผิดพลาด")
                    strFname = ""
                End Try

                If IsDBNull(drRow("BIRTH")) = False Then
                    ' Shifts the stored year by 543 using numeric addition on the first four
                    ' characters. For example, "20200315" gives 2020+543 = 2563, and appending
                    ' "0315" gives "25630315".
                    strBday = (drRow("BIRTH").ToString.Substring(0, 4) + 543) & drRow("BIRTH").ToString.Substring(4, 4)

                    ' The shifted string is parsed with the current culture, so the year is read
                    ' in that culture's calendar. Age is computed, and the birth date shown, only
                    ' when CheckDate accepts the dd/MM/yyyy form.
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(strBday, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim startDate As Date
                        Dim rYear As Integer = 0, rMonth As Integer = 0, rDay As Integer = 0
                        Dim strAge As String = Nothing

                        Dim Age As Date
                        startDate = DateTime.ParseExact(strBday, "yyyyMMdd", CultureInfo.CurrentCulture)
                        ' Under a Gregorian culture the shifted year lands 543 years in the future
                        ' and this test fails, which gives the invalid birth date text instead of
                        ' an age.
                        If startDate < DateTime.Now Then
                            tTime = DateTime.Now - startDate
                            ' Turns the elapsed span into a Date counted from 1 January of year 1,
                            ' so each part minus one is the completed years, months and days. For
                            ' example, 400 days gives 0002-02-05, which is 1 year, 1 month and 4
                            ' days.
                            Age = New Date(tTime.Ticks)
                            rYear = Age.Year - 1
                            rMonth = Age.Month - 1
                            rDay = Age.Day - 1

                            strAge = rYear.ToString & " ปี " & rMonth.ToString & " เดือน " & rDay.ToString & " วัน "
                            strAgeNL1 = rYear.ToString()
                        Else
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAgeNL1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' The birth date column is filled whenever CheckDate passes, even when the
                        ' age branch above produced the invalid text.
                        itmx.SubItems.Add(DateTime.ParseExact(strBday, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        itmx.SubItems.Add("")
                    End If

                Else
                    itmx.SubItems.Add("")
                End If

                ' AGEMONTH is shown unchanged and is also what the report receives as the age, in
                ' FIELD7.
                If IsDBNull(drRow("AGEMONTH")) = False Then
                    itmx.SubItems.Add(drRow("AGEMONTH"))
                    strAgeNL2 = drRow("AGEMONTH")
                Else
                    itmx.SubItems.Add("")
                    strAgeNL2 = ""
                End If

                If IsDBNull(drRow("HOUSE")) = False Then
                    ' A VILLAGE of "00" shows the village name instead of a number. Any other
                    ' value is converted to an integer so leading zeros drop, for example "05"
                    ' becomes "5". VILLAGE is read only when HOUSE is not null.
                    If drRow("VILLAGE") = "00" Then
                        itmx.SubItems.Add(drRow("HOUSE") & " " & drRow("VILLANAME"))
                        strAddress = drRow("HOUSE") & " หมู่ " & drRow("VILLANAME")
                    Else
                        itmx.SubItems.Add(drRow("HOUSE") & " หมู่ " & CInt(drRow("VILLAGE")).ToString("0"))
                        strAddress = drRow("HOUSE") & " หมู่ " & CInt(drRow("VILLAGE")).ToString("0")
                    End If

                Else
                    itmx.SubItems.Add("ไม่บันทึก")
                    strAddress = ""
                End If
                ' A REMARK of "0" means there is no measurement. Eight blank cells keep the
                ' columns lined up with the other branch, which also adds eight. The measurement
                ' strings are reset, and row colouring is skipped for these rows.
                If drRow("REMARK") = "0" Then
                    strDate = ""
                    itmx.SubItems.Add("")
                    itmx.SubItems.Add("")
                    strWeight = ""
                    itmx.SubItems.Add("")
                    strHight = ""
                    itmx.SubItems.Add("")
                    strHeadCir = ""
                    itmx.SubItems.Add("")
                    strNLEVEL = ""
                    itmx.SubItems.Add("")
                    itmx.SubItems.Add("")
                    itmx.SubItems.Add("")
                Else

                    ' DATE_SERV takes two columns: the raw stored value, then the same
                    ' year-plus-543 conversion formatted as "d MMM yyyy", which also goes to the
                    ' report.
                    If IsDBNull(drRow("DATE_SERV")) = False Then
                        itmx.SubItems.Add(drRow("DATE_SERV"))
                        itmx.SubItems.Add(DateTime.ParseExact((drRow("DATE_SERV").ToString.Substring(0, 4) + 543) & drRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        strDate = DateTime.ParseExact((drRow("DATE_SERV").ToString.Substring(0, 4) + 543) & drRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        itmx.SubItems.Add("")
                        itmx.SubItems.Add("")
                        strDate = ""
                    End If

                    ' A null measurement shows a "not recorded" label in the list but sends an
                    ' empty string to the report.
                    If IsDBNull(drRow("WEIGHT")) = False Then
                        itmx.SubItems.Add(drRow("WEIGHT"))
                        strWeight = drRow("WEIGHT")
                    Else
                        itmx.SubItems.Add("ไม่บันทึก")
                        strWeight = ""
                    End If

                    If IsDBNull(drRow("HEIGHT")) = False Then
                        itmx.SubItems.Add(drRow("HEIGHT"))
                        strHight = drRow("HEIGHT")
                    Else
                        itmx.SubItems.Add("ไม่บันทึก")
                        strHight = ""
                    End If

                    If IsDBNull(drRow("HEADCIRCUM")) = False Then
                        itmx.SubItems.Add(drRow("HEADCIRCUM"))
                        strHeadCir = drRow("HEADCIRCUM")
                    Else
                        itmx.SubItems.Add("ไม่บันทึก")
                        strHeadCir = ""
                    End If


                    ' Only the level column that matches the checked option is read, and its code
                    ' from 1 to 5 (1 to 6 for optType3) is mapped to a Thai label; code "3" is the
                    ' middle or normal band in each scale and is highlighted further down.
                    If Me.optType1.Checked = True Then
                        If IsDBNull(drRow("NLEVEL")) = False Then
                            Select Case drRow("NLEVEL")
                                Case "5"
                                    strNLEVEL = "มากกว่าเกณฑ์"
                                Case "4"
                                    strNLEVEL = "ค่อนข้างมาก"
                                Case "3"
                                    strNLEVEL = "ตามเกณฑ์"
                                Case "2"
                                    strNLEVEL = "ค่อนข้างน้อย"
                                Case "1"
                                    strNLEVEL = "น้อยกว่าเกณฑ์"
                            End Select
                        Else
                            strNLEVEL = ""
                        End If
                        itmx.SubItems.Add(strNLEVEL)
                    ElseIf Me.optType2.Checked = True Then
                        If IsDBNull(drRow("NLEVEL_2")) = False Then
                            Select Case drRow("NLEVEL_2")
                                Case "5"
                                    strNLEVEL = "สูง"
                                Case "4"
                                    strNLEVEL = "ค่อนข้างสูง"
                                Case "3"
                                    strNLEVEL = "สูงตามเกณฑ์"
                                Case "2"
                                    strNLEVEL = "ค่อนข้างเตี้ย"
                                Case "1"
                                    strNLEVEL = "เตี้ย"
                            End Select
                        Else
                            strNLEVEL = ""
                        End If
                        itmx.SubItems.Add(strNLEVEL)
                    ElseIf Me.optType3.Checked = True Then
                        If IsDBNull(drRow("NLEVEL_3")) = False Then
                            Select Case drRow("NLEVEL_3")
                                Case "6"
                                    strNLEVEL = "อ้วน"
                                Case "5"
                                    strNLEVEL = "เริ่มอ้วน"
                                Case "4"
                                    strNLEVEL = "ท้วม"
                                Case "3"
                                    strNLEVEL = "สมส่วน"
                                Case "2"
                                    strNLEVEL = "ค่อนข้างผอม"
                                Case "1"
                                    strNLEVEL = "ผอม"
                            End Select
                        Else
                            strNLEVEL = ""
                        End If
                        itmx.SubItems.Add(strNLEVEL)
                    End If

                    ' The provider code is replaced by its name through the business lookup.
                    If IsDBNull(drRow("PROVIDER")) = False Then
                        itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(drRow("PROVIDER")))
                    Else
                        itmx.SubItems.Add("ไม่บันทึก")
                    End If

                    ' Shows the place code followed by its looked-up name, for example "code :
                    ' name".
                    If IsDBNull(drRow("NUTRITIONPLACE")) = False Then
                        itmx.SubItems.Add(drRow("NUTRITIONPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(drRow("NUTRITIONPLACE")))
                    Else
                        itmx.SubItems.Add("ไม่บันทึก")
                    End If

                    ' Colours are applied in order, so later ones win: alternate rows are mint, a
                    ' null ROWID turns the row pink, and a level of "3" on the selected scale
                    ' turns it green-yellow.
                    If itmx.Index Mod 2 = 0 Then itmx.BackColor = Color.MintCream
                    If IsDBNull(drRow("ROWID")) = True Then
                        itmx.BackColor = Color.LightPink
                    End If

                    If Me.optType3.Checked = True Then
                        If IsDBNull(drRow("NLEVEL_3")) = False Then
                            If drRow("NLEVEL_3") = "3" Then itmx.BackColor = Color.GreenYellow
                        End If
                    ElseIf Me.optType2.Checked = True Then
                        If IsDBNull(drRow("NLEVEL_2")) = False Then
                            If drRow("NLEVEL_2") = "3" Then itmx.BackColor = Color.GreenYellow
                        End If
                    ElseIf Me.optType1.Checked = True Then
                        If IsDBNull(drRow("NLEVEL")) = False Then
                            If drRow("NLEVEL") = "3" Then itmx.BackColor = Color.GreenYellow
                        End If
                    End If

                End If


                ' FIELD1 repeats the same header on every row. It holds the service unit name with
                ' the abbreviation expanded, plus the period taken from Label4 and Label5.
                drNewRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf &
                                              "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                ' The report order differs from the list: HN goes to FIELD2, the title to FIELD3,
                ' the name to FIELD4, the card ID to FIELD5, the PID to FIELD6 and the level label
                ' to FIELD12. FIELD2 and FIELD6 copy the source value directly, so DBNull passes
                ' through unchanged.
                drNewRow("FIELD2") = drRow("HN")
                drNewRow("FIELD4") = strFname
                drNewRow("FIELD5") = strCardID
                drNewRow("FIELD6") = drRow("PID")
                drNewRow("FIELD7") = strAgeNL2
                drNewRow("FIELD8") = strAddress
                drNewRow("FIELD9") = strDate

                drNewRow("FIELD10") = strWeight
                drNewRow("FIELD11") = strHight
                drNewRow("FIELD12") = strNLEVEL

                ' The title depends on the age group in rNlevel and the checked option. Values "2"
                ' and "3" produce the same titles, and any other rNlevel, or no checked option,
                ' leaves FIELD3 null.
                If rNlevel = "1" Then
                    If Me.optType1.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 0 - 2 ปี ตามเกณฑ์น้ำหนัก"
                    ElseIf Me.optType2.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 0 - 2 ปี ตามเกณฑ์ส่วนสูง"
                    ElseIf Me.optType3.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 0 - 2 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                    End If

                ElseIf rNlevel = "2" Then
                    If Me.optType1.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 3 - 5 ปี ตามเกณฑ์น้ำหนัก"
                    ElseIf Me.optType2.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 3 - 5 ปี ตามเกณฑ์ส่วนสูง"
                    ElseIf Me.optType3.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 3 - 5 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                    End If
                ElseIf rNlevel = "3" Then
                    If Me.optType1.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 3 - 5 ปี ตามเกณฑ์น้ำหนัก"
                    ElseIf Me.optType2.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 3 - 5 ปี ตามเกณฑ์ส่วนสูง"
                    ElseIf Me.optType3.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 3 - 5 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                    End If
                ElseIf rNlevel = "4" Then
                    If Me.optType1.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 12 ปี ตามเกณฑ์น้ำหนัก"
                    ElseIf Me.optType2.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 6 - 12 ปี ตามเกณฑ์ส่วนสูง"
                    ElseIf Me.optType3.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 6 - 12 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                    End If
                ElseIf rNlevel = "5" Then
                    If Me.optType1.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 14 ปี ตามเกณฑ์น้ำหนัก"
                    ElseIf Me.optType2.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 6 - 14 ปี ตามเกณฑ์ส่วนสูง"
                    ElseIf Me.optType3.Checked = True Then
                        drNewRow("FIELD3") = "รายชื่อข้อมูลการเฝ้าระวังทางโภชนาการ 6 - 14 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                    End If
                End If

                ' The report row is added only after every field has been set, so the report stays
                ' in the same order as the list.
                dtTable.Rows.Add(drNewRow)

            Next i
            ListView2.EndUpdate()
            ' Attaches the finished table to dsRpt; this runs only when every row has been
            ' processed without an exception.
            dsRpt.Tables.Add(dtTable)
        Catch ex As Exception
            ' The caption shows the last PID that was assigned, which may belong to an earlier row
            ' if the failing row had a null PID.
            MessageBox.Show(ex.Message, "Error002 " & strPID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
