' Turns a result set of student nutrition records into two views in a single pass: rows of
' ListView2 for the screen and a flat string table kept in dsRpt for a report. DisplayData2 walks
' ds.Tables(0) row by row. For each row it fills a list item column by column and, in the same
' step, builds one report row whose FIELD values come from holders set while the item was built.
' The checked optType1/2/3 button decides which nutrition level column is read and which labels
' and title appear. RadioButton1, chkVill, cboSchool, cboClass, Label4 and Label5 shape the report
' header.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Partial Public Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level holder for the report table. DisplayData2 clears its tables inside the row loop
    ''' and adds the newly built table after the loop, so after a pass with at least one row it
    ''' holds just that table.
    ''' </summary>
    Dim dsRpt As New DataSet

    ''' <summary>
    ''' Fills ListView2 with one line per row of ds.Tables(0) and builds the matching report table
    ''' into dsRpt, which is made with the form.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim str() As String = Nothing
        'วันที่ /เดือน/ ปี เกิด ปัจจุบัน-วันเกิด

        Dim strHead As String = ""
        ' These holders sit outside the row loop, and several are reassigned only on some
        ' branches. A branch that skips one leaves the earlier row's value in the report row.
        ' Despite their names, strSex, strHead and strMoo receive WEIGHT, HEIGHT and HEADCIRCUM
        ' below.
        Dim strSex As String = ""
        Dim strAddr As String = ""
        Dim strMoo As String = ""
        Dim strTel As String = ""
        Dim strPrename As String = ""

        Dim newCol5 As DataColumn
        Dim newCol As DataColumn
        Dim newCol2 As DataColumn
        Dim newCol3 As DataColumn
        Dim newCol4 As DataColumn
        Dim newCol6 As DataColumn
        Dim newCol7 As DataColumn
        Dim newCol8 As DataColumn
        Dim newCol9 As DataColumn
        Dim newCol10 As DataColumn
        Dim newCol11 As DataColumn
        Dim newCol12 As DataColumn
        Dim newCol13 As DataColumn
        Dim newCol14 As DataColumn

        Dim newrow As DataRow
        Dim newrow2 As DataRow
        Dim newTable As New DataTable
        'สร้าง ColumnName

        newTable.Clear()
        ' Fourteen string columns FIELD1..FIELD14. newCol5 carries FIELD10 and is added tenth, so
        ' column order still follows the field numbers.
        newCol = New DataColumn("FIELD1", Type.GetType("System.String"))
        newCol2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        newCol3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        newCol4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        newCol6 = New DataColumn("FIELD5", Type.GetType("System.String"))
        newCol7 = New DataColumn("FIELD6", Type.GetType("System.String"))
        newCol8 = New DataColumn("FIELD7", Type.GetType("System.String"))
        newCol9 = New DataColumn("FIELD8", Type.GetType("System.String"))
        newCol10 = New DataColumn("FIELD9", Type.GetType("System.String"))
        newCol5 = New DataColumn("FIELD10", Type.GetType("System.String"))
        newCol11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        newCol12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        newCol13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        newCol14 = New DataColumn("FIELD14", Type.GetType("System.String"))

        newTable.Columns.Add(newCol)
        newTable.Columns.Add(newCol2)
        newTable.Columns.Add(newCol3)
        newTable.Columns.Add(newCol4)
        newTable.Columns.Add(newCol6)
        newTable.Columns.Add(newCol7)
        newTable.Columns.Add(newCol8)
        newTable.Columns.Add(newCol9)
        newTable.Columns.Add(newCol10)
        newTable.Columns.Add(newCol5)
        newTable.Columns.Add(newCol11)
        newTable.Columns.Add(newCol12)
        newTable.Columns.Add(newCol13)
        newTable.Columns.Add(newCol14)

        Dim aPid As String = ""
        Dim aCid As String = ""
        Dim aName As String = ""
        Dim aDOBENG As String = ""
        Dim aAge As String = ""
        Dim aMain As String = ""
        Dim aType As String = ""
        Dim Nw As String = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds off repainting while items are added, and the matching EndUpdate
            ' sits after the loop. An exception from any row skips both EndUpdate and the table
            ' add, and the catch shows the message with the last PID read.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dbRow As DataRow = ds.Tables(0).Rows(i)
                ' Clearing happens per row, so only a pass with at least one row empties dsRpt.
                ' With zero rows the earlier tables stay and the new empty table is added beside
                ' them.
                dsRpt.Tables.Clear()
                newrow = newTable.NewRow()
                Dim item As ListViewItem

                If Not IsDBNull(dbRow("ROWID")) Then
                    ' A null ROWID still gets an item with empty text, so each source row yields
                    ' exactly one item. When REMARK is not "0", such rows are tinted pink further
                    ' down.
                    item = ListView2.Items.Add(dbRow("ROWID"))
                Else
                    item = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dbRow("PID")) Then
                    item.SubItems.Add(dbRow("PID"))
                    ' aPid keeps the last non-null PID and names the row in the error caption if
                    ' something throws.
                    aPid = dbRow("PID")

                Else
                    item.SubItems.Add("-")

                End If
                If Not IsDBNull(dbRow("HN")) Then

                    item.SubItems.Add(dbRow("HN"))

                Else
                    item.SubItems.Add("-")

                End If

                If Not IsDBNull(dbRow("CID")) Then
                    Try
                        ' Decode is called a second time for aCid. If either call throws, the cell
                        ' shows an error text and aCid is blanked. A null CID leaves aCid as it
                        ' was.
                        item.SubItems.Add(Decode(dbRow("CID")))
                        aCid = Decode(dbRow("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        aCid = ""

                    End Try
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dbRow("PRENAME")) Then
                    ' The prefix is reassigned only when PRENAME is present; otherwise the value
                    ' from an earlier row is prepended.
                    strPrename = Lc_Business.SELECT_NAME_PRENAME(dbRow("PRENAME"))
                End If
                Try
                    ' The full name is the prefix, decoded NAME, a space, then decoded LNAME, with
                    ' no space after the prefix. A failure in any Decode gives the error text and
                    ' an empty aName.
                    item.SubItems.Add(strPrename & Decode(dbRow("NAME")) & " " & Decode(dbRow("LNAME")))
                    aName = strPrename & Decode(dbRow("NAME")) & " " & Decode(dbRow("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    aName = ""
                End Try


                If IsDBNull(dbRow("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    ' BIRTH is read as yyyyMMdd text. Its first four characters are added to 543
                    ' as a number and the rest appended, e.g. "20100315" becomes 2553 & "0315" =
                    ' "25530315", which ParseExact then reads with the current culture's calendar.
                    ' A value shorter than eight characters makes Substring throw, which ends the
                    ' whole pass.
                    Dim Dat = dbRow("BIRTH").ToString.Substring(0, 4) + 543 & (dbRow("BIRTH").ToString.Substring(4, 4))

                    ' The age figures are worked out only when CheckDate accepts the parsed date
                    ' written as dd/MM/yyyy; otherwise the birth column is left empty.
                    If CheckDate(Date.ParseExact(Dat, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                        Dim bdate As New Date
                        bdate = Date.ParseExact(Dat, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim s As TimeSpan
                        Dim yy As Integer = 0
                        Dim mm As Integer = 0
                        Dim dd As Integer = 0
                        Dim dateStr As String = Nothing

                        ' Is bdate earlier than now?
                        If bdate < Date.Now Then
                            ' Although not entirely correct, the difference between
                            ' two dates is just a subtraction. This returns the differences as 
                            ' TimeSpan object.
                            s = Date.Now() - bdate

                            ' New Date(s.Ticks) places the span after 1 Jan of year 1, so its
                            ' Year, Month and Day minus one read as whole years, months and days.
                            ' For example, a 400-day span gives 5 Feb of year 2, so yy = 1, mm =
                            ' 1, dd = 4. Month lengths come from year 1 rather than the real birth
                            ' months.
                            Dim a As New Date(s.Ticks)


                            ' Ticks, when converted to DateTime object, are really just time
                            ' stamps. Of course, they can be used as time spans too.
                            ' Then just read the different parts and you've got years, 
                            ' months and days. In most cases, you'll be interested in only one
                            ' of the three.
                            yy = a.Year - 1
                            mm = a.Month - 1
                            dd = a.Day - 1

                            dateStr = (yy).ToString & " ปี " & (mm).ToString & " เดือน " & (dd).ToString & " วัน "
                            aAge = (yy).ToString
                        Else
                            dateStr = "วันเดือนปีเกิดไม่ถูกต้อง"

                            aAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        ' The birth date column is added whether or not the date lies in the past,
                        ' shown as d MMM yyyy.
                        item.SubItems.Add(Date.ParseExact(Dat, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        item.SubItems.Add("")
                    End If

                End If


                If Not IsDBNull(dbRow("AGEMONTH")) Then
                    item.SubItems.Add(dbRow("AGEMONTH"))
                    ' AGEMONTH reaches the report as FIELD7; a null becomes an empty string.
                    Nw = dbRow("AGEMONTH")
                Else
                    item.SubItems.Add("")
                    Nw = ""
                End If

                ' When one of optType1..3 is checked, both branches add eight subitems, so the
                ' columns after this point stay aligned across rows. The REMARK "0" branch leaves
                ' them blank and skips all row colouring.
                If dbRow("REMARK") = "0" Then
                    aDOBENG = ""
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    strSex = ""

                    item.SubItems.Add("")
                    strHead = ""


                    item.SubItems.Add("")
                    strMoo = ""

                    item.SubItems.Add("")
                    aType = ""

                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")

                Else
                    If Not IsDBNull(dbRow("DATE_SERV")) Then
                        item.SubItems.Add(dbRow("DATE_SERV"))
                        ' The raw DATE_SERV goes in one column. The next column shows it as d MMM
                        ' yyyy after the same +543 year shift as BIRTH, and that formatted text
                        ' reaches the report as FIELD9 through aDOBENG.
                        item.SubItems.Add(Date.ParseExact(dbRow("DATE_SERV").ToString.Substring(0, 4) + 543 & (dbRow("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        aDOBENG = Date.ParseExact(dbRow("DATE_SERV").ToString.Substring(0, 4) + 543 & (dbRow("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                    If Not IsDBNull(dbRow("WEIGHT")) Then
                        item.SubItems.Add(dbRow("WEIGHT"))
                        ' WEIGHT is held in strSex and reaches the report as FIELD10. A missing
                        ' value shows a not-recorded text on screen but leaves an empty report
                        ' cell.
                        strSex = dbRow("WEIGHT")
                    Else
                        item.SubItems.Add("ไม่บันทึก")
                        strSex = ""
                    End If
                    If Not IsDBNull(dbRow("HEIGHT")) Then
                        item.SubItems.Add(dbRow("HEIGHT"))
                        strHead = dbRow("HEIGHT")
                    Else
                        item.SubItems.Add("ไม่บันทึก")
                        strHead = ""
                    End If
                    If Not IsDBNull(dbRow("HEADCIRCUM")) Then
                        item.SubItems.Add(dbRow("HEADCIRCUM"))
                        strMoo = dbRow("HEADCIRCUM")
                    Else
                        item.SubItems.Add("ไม่บันทึก")
                        strMoo = ""
                    End If

                    ' Only the level column for the checked option is read: NLEVEL with codes 1–5
                    ' for weight, NLEVEL_2 with 1–5 for height, and NLEVEL_3 with 1–6 for weight
                    ' against height. A code outside the listed cases leaves aType as it was from
                    ' an earlier row.
                    If optType1.Checked = True Then
                        If Not IsDBNull(dbRow("NLEVEL")) Then
                            Select Case dbRow("NLEVEL")
                                Case "5"
                                    aType = "มากกว่าเกณฑ์"
                                Case "4"
                                    aType = "ค่อนข้างมาก"
                                Case "3"
                                    aType = "ตามเกณฑ์"
                                Case "2"
                                    aType = "ค่อนข้างน้อย"
                                Case "1"
                                    aType = "น้อยกว่าเกณฑ์"
                            End Select
                        Else
                            aType = ""
                        End If
                        item.SubItems.Add(aType)
                    ElseIf optType2.Checked = True Then
                        If Not IsDBNull(dbRow("NLEVEL_2")) Then
                            Select Case dbRow("NLEVEL_2")
                                Case "5"
                                    aType = "สูง"
                                Case "4"
                                    aType = "ค่อนข้างสูง"
                                Case "3"
                                    aType = "สูงตามเกณฑ์"
                                Case "2"
                                    aType = "ค่อนข้างเตี้ย"
                                Case "1"
                                    aType = "เตี้ย"
                            End Select

                        Else
                            aType = ""
                        End If
                        item.SubItems.Add(aType)
                    ElseIf optType3.Checked = True Then
                        If Not IsDBNull(dbRow("NLEVEL_3")) Then
                            Select Case dbRow("NLEVEL_3")
                                Case "6"
                                    aType = "อ้วน"
                                Case "5"
                                    aType = "เริ่มอ้วน"
                                Case "4"
                                    aType = "ท้วม"
                                Case "3"
                                    aType = "สมส่วน"
                                Case "2"
                                    aType = "ค่อนข้างผอม"
                                Case "1"
                                    aType = "ผอม"

                            End Select
                        Else
                            aType = ""
                        End If
                        item.SubItems.Add(aType)
                    End If


                    If Not IsDBNull(dbRow("PROVIDER")) Then
                        ' Provider and place codes are shown through Lc_Business lookups; the
                        ' place keeps its raw code in front of the looked-up name.
                        item.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(dbRow("PROVIDER")))
                    Else
                        item.SubItems.Add("ไม่บันทึก")


                    End If

                    If Not IsDBNull(dbRow("NUTRITIONPLACE")) Then
                        item.SubItems.Add(dbRow("NUTRITIONPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(dbRow("NUTRITIONPLACE")))
                    Else
                        item.SubItems.Add("ไม่บันทึก")


                    End If
                    ' Colours are applied in order, so later ones win: mint on even item indexes,
                    ' then pink for a null ROWID, then yellow-green when the checked option's
                    ' level code is "3".
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.MintCream
                    End If
                    If IsDBNull(dbRow("ROWID")) Then
                        item.BackColor = Color.LightPink
                    End If

                    If optType3.Checked = True Then
                        If Not IsDBNull(dbRow("NLEVEL_3")) Then
                            If dbRow("NLEVEL_3") = "3" Then
                                item.BackColor = Color.GreenYellow
                            End If
                        End If


                    ElseIf optType2.Checked = True Then
                        If Not IsDBNull(dbRow("NLEVEL_2")) Then
                            If dbRow("NLEVEL_2") = "3" Then
                                item.BackColor = Color.GreenYellow
                            End If
                        End If

                    ElseIf optType1.Checked = True Then
                        If Not IsDBNull(dbRow("NLEVEL")) Then
                            If dbRow("NLEVEL") = "3" Then
                                item.BackColor = Color.GreenYellow
                            End If
                        End If

                    End If
                End If


                If RadioButton1.Checked = True Then
                    ' FIELD1 carries the report header and is repeated on every row. With
                    ' RadioButton1 it names the unit from vHname, with the abbreviation replaced
                    ' by its full form. Otherwise it names the school, plus the class when chkVill
                    ' is checked. Label4 and Label5 supply the date range text.
                    newrow("FIELD1") = ("หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text)
                Else
                    If chkVill.Checked = True Then
                        newrow("FIELD1") = ("สถานศึกษา : " & cboSchool.Text & " ชั้น :  " & cboClass.Text & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text)
                    Else
                        newrow("FIELD1") = ("สถานศึกษา : " & cboSchool.Text & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text)
                    End If
                End If

                ' FIELD2 and FIELD6 take HN and PID straight from the source row, so a null there
                ' stays null in the report rather than the "-" shown on screen.
                newrow("FIELD2") = dbRow("HN")
                newrow("FIELD4") = (aName)
                newrow("FIELD5") = (aCid)

                newrow("FIELD6") = dbRow("PID")
                newrow("FIELD7") = (Nw)
                newrow("FIELD8") = (aMain)
                newrow("FIELD9") = (aDOBENG)
                newrow("FIELD10") = (strSex)
                newrow("FIELD11") = (strHead)
                newrow("FIELD12") = (aType)

                If optType1.Checked = True Then
                    ' FIELD3 is the report title matching the chosen criterion; with none of the
                    ' three options checked it stays null.
                    newrow("FIELD3") = "รายชื่อข้อมูลการติดตามภาวะโภชนาการในนักเรียน ตามเกณฑ์น้ำหนัก"
                ElseIf optType2.Checked = True Then
                    newrow("FIELD3") = "รายชื่อข้อมูลการติดตามภาวะโภชนาการในนักเรียน ตามเกณฑ์ส่วนสูง"
                ElseIf optType3.Checked = True Then
                    newrow("FIELD3") = "รายชื่อข้อมูลการติดตามภาวะโภชนาการในนักเรียน ตามเกณฑ์น้ำหนักและส่วนสูง"
                End If

                newTable.Rows.Add(newrow)
            Next
            ListView2.EndUpdate()
            ' The table joins dsRpt only after every row has been processed without an exception.
            dsRpt.Tables.Add(newTable)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 " & aPid, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


End Class
