' Lists people whose card has right code 0100, whose secondary service unit is the current unit
' vHcode and whose card has an expiry date. It shows them in ListView1 and prints them through an
' RDLC report. The process button runs showdata, which picks one of three queries by radio button
' and passes the result to DisplayData. In the same pass DisplayData fills the ListView and builds
' the string table it stores in the form-level dsRpt. The print button reads only dsRpt, so a
' search must run first, and double-clicking a row passes its PID to a person form through the
' shared pPID.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class frmPopRightUC
    ''' <summary>
    ''' Holds at most one table: the report rows from the last DisplayData run that reached its end.
    ''' cmdPrintReport2 binds its first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without As, so it is typed Object and its Name and Value are set through late
    ''' binding. The one instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpUpdate As String = ""
    Dim tmpStart As String = ""
    Dim tmpStop As String = ""
    Dim tmpType As String = ""
    Dim tmpTypeName As String = ""
    Dim tmpHsub As String = ""
    ''' <summary>
    ''' The column order must match the order in which DisplayData adds subitems, and the
    ''' double-click handler reads index 1 as the PID. ROWID and the birth date have width 0, so
    ''' they stay hidden but still carry values.
    ''' </summary>
    Private Sub frmPopRightUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Left)
            .Columns.Add("สิทธิ(รหัสเดิม)", 100, HorizontalAlignment.Center)
            .Columns.Add("เลขที่บัตร", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เริ่มใช้สิทธิ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 150, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการรอง", 150, HorizontalAlignment.Left)
        End With
        With ListView1
            .View = View.Details
            .GridLines = True
        End With
    End Sub

    ''' <summary>
    ''' A search is needed before printing, because only showdata, through DisplayData, fills dsRpt
    ''' and enables the print button.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        showdata()
    End Sub
    ''' <summary>
    ''' Runs the query chosen by the radio buttons and either shows the rows or clears the list. It
    ''' also sets the count label and the print button to match.
    ''' </summary>
    Private Sub showdata()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim Year = CType(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4), Double) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        ' A Nothing vHcode becomes an empty string. Quote characters are escaped because the value
        ' is placed between single quotes in the WHERE clause text.
        Dim xHcode As String = MySqlHelper.EscapeString(If(vHcode, ""))
        ' The first option applies no TYPEAREA filter. HOUSE+0 makes MySQL sort house numbers as
        ' numbers, so "9" comes before "10".
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,INSTYPE_DESC,B.D_UPDATE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) JOIN l_hospitals E ON(B.SUB = E.HOSPCODE) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9'  AND (SUB = '" & xHcode & "' AND IFNULL(EXPIREDATE,'') <> '') AND INSTYPE_NEW = '0100' " & " ORDER BY SUB,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ElseIf RadioButton2.Checked = True Then
            ' Same query as the first option, limited to TYPEAREA 1, 2, 3 or 5.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,INSTYPE_DESC,B.D_UPDATE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) JOIN l_hospitals E ON(B.SUB = E.HOSPCODE) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5')  AND (SUB = '" & xHcode & "' AND IFNULL(EXPIREDATE,'') <> '') AND INSTYPE_NEW = '0100' " & " ORDER BY SUB,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        Else
            ' TYPEAREA 4 rows skip the m_home join, so HOUSE and VILLAGE are not selected and the
            ' order is by name only.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,B.INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,INSTYPE_DESC,B.D_UPDATE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) JOIN l_hospitals E ON(B.SUB = E.HOSPCODE) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA = '4'  AND (SUB = '" & xHcode & "' AND IFNULL(EXPIREDATE,'') <> '') AND INSTYPE_NEW = '0100' " & " ORDER BY SUB,NAME,LNAME ")
        End If
        ' DisplayData is called only when rows exist, so it never runs its loop on an empty table.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count is formatted with thousands separators, for example 1234 becomes "1,234".
            ' The label reads "total 1,234 items".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' With no rows, the old list is cleared and printing is disabled, but dsRpt still
            ' holds the previous search's table.
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the query rows once. Each row becomes a ListView item with formatted columns and also
    ''' a report row of plain strings, and the finished table goes into dsRpt.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ListIindex As Integer
        Dim DC1 As DataColumn
        Dim DC2 As DataColumn
        Dim DC3 As DataColumn
        Dim DC4 As DataColumn
        Dim DC5 As DataColumn
        Dim DC6 As DataColumn
        Dim DC7 As DataColumn
        Dim DC8 As DataColumn
        Dim DC9 As DataColumn
        Dim DC10 As DataColumn
        Dim DC11 As DataColumn
        Dim DC12 As DataColumn
        Dim DC13 As DataColumn
        Dim DC14 As DataColumn
        Dim DR1 As DataRow
        Dim DT As DataTable
        Dim LsvItem As ListViewItem
        Dim xTotAge1 As String
        Dim xINSID As String
        Dim xCID As String
        Dim xEXPIREDATE As String
        Dim xInstypeName As String
        Dim xINSTYPE_OLD As String
        Dim xHmain As String
        Dim xTitle As String
        Dim xNum As String
        Dim xPRENAME_NAME As String = ""
        Dim xPID As String = ""
        Dim xSTARTDATE As String
        Dim xHospitals As String
        ' The fourteen string columns FIELD1 to FIELD14 are the names under which the report data
        ' source exposes each row.
        DT = New DataTable
        DT.Clear()
        DC1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        DC2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        DC3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        DC4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        DC5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        DC6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        DC7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        DC8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        DC9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        DC10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        DC11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        DC12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        DC13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        DC14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        DT.Columns.Add(DC1)
        DT.Columns.Add(DC2)
        DT.Columns.Add(DC3)
        DT.Columns.Add(DC4)
        DT.Columns.Add(DC5)
        DT.Columns.Add(DC6)
        DT.Columns.Add(DC7)
        DT.Columns.Add(DC8)
        DT.Columns.Add(DC9)
        DT.Columns.Add(DC10)
        DT.Columns.Add(DC11)
        DT.Columns.Add(DC12)
        DT.Columns.Add(DC13)
        DT.Columns.Add(DC14)
        ' These values are reset once before the loop, and each branch below assigns them again
        ' for every row.
        xTitle = ""
        xTotAge1 = ""
        xCID = ""
        xSTARTDATE = ""
        xEXPIREDATE = ""
        xInstypeName = ""
        xINSTYPE_OLD = ""
        xINSID = ""
        xNum = ""
        xHmain = ""
        xHospitals = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops repainting while items are added, until EndUpdate after the loop.
            ListView1.BeginUpdate()
            For ListIindex = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(ListIindex)
                    ' dsRpt is emptied on every row, so it has no table until DT is added after
                    ' the loop. If an exception ends the loop early, dsRpt stays empty and the
                    ' print handler returns at once.
                    dsRpt.Tables.Clear()
                    DR1 = DT.NewRow
                    xNum = (ListIindex + 1).ToString
                    ' ROWID becomes the item text, which is the hidden first column.
                    If Not IsDBNull(.Item("ROWID")) Then
                        LsvItem = ListView1.Items.Add(.Item("ROWID"))
                    Else
                        LsvItem = ListView1.Items.Add("")
                    End If
                    'PID
                    If Not IsDBNull(.Item("PID")) Then
                        LsvItem.SubItems.Add(.Item("PID"))
                    Else
                        LsvItem.SubItems.Add("-")
                    End If
                    'HN
                    If Not IsDBNull(.Item("HN")) Then
                        LsvItem.SubItems.Add(.Item("HN"))
                    Else
                        LsvItem.SubItems.Add("-")
                    End If
                    'CID
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            ' Decode is applied for the list and again for the report value. If it
                            ' throws, the list shows "an error occurred!!!" and the report CID is
                            ' blank.
                            LsvItem.SubItems.Add(Decode(.Item("CID")))
                            xCID = Decode(.Item("CID"))
                        Catch ex As Exception
                            LsvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                            xCID = ""
                        End Try
                    Else
                        LsvItem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("PRENAME")) Then
                        ' The prefix name from the lookup is joined directly to the decoded first
                        ' name with no space between them.
                        xPRENAME_NAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        ' A Decode failure on either name part shows the error text and leaves the
                        ' report name blank.
                        LsvItem.SubItems.Add(xPRENAME_NAME & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                        xTitle = xPRENAME_NAME & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))
                    Catch ex As Exception
                        LsvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                        xTitle = ""
                    End Try
                    If IsDBNull(.Item("BIRTH")) Then
                        LsvItem.SubItems.Add("")
                    Else
                        If .Item("BIRTH") <> "" Then
                            ' Adds 543 to the four-digit year and keeps MMdd. For example
                            ' "19800115" becomes "25230115", which is then parsed as yyyyMMdd with
                            ' the current culture.
                            Dim dDately = (CType(.Item("BIRTH").ToString.Substring(0, 4), Double) + 543) & .Item("BIRTH").ToString.Substring(4, 4)
                            Dim dS1 = Date.ParseExact(dDately, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            ' CheckDate gets the date as dd/MM/yyyy. When it returns False, the
                            ' birth date and age columns are both left blank.
                            If CheckDate(dS1.ToString("dd/MM/yyyy")) = True Then
                                Dim TotAge As String
                                Dim nBirthDate As Date = Date.ParseExact(dDately, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim TotDate As New TimeSpan
                                Dim nToday As Date
                                Dim TotYear, TotMonth, TotDay As Integer
                                TotYear = 0 : TotMonth = 0 : TotDay = 0
                                If nBirthDate < Date.Now Then
                                    TotDate = Date.Now - nBirthDate
                                    ' The elapsed time is read as a date counted from 0001-01-01,
                                    ' so subtracting 1 from the year, month and day gives
                                    ' approximate years, months and days. For example, a 400-day
                                    ' span gives 0002-02-05, shown as 1 year 1 month 4 days.
                                    nToday = New Date(TotDate.Ticks)
                                    TotYear = nToday.Year - 1
                                    TotMonth = nToday.Month - 1
                                    TotDay = nToday.Day - 1
                                    TotAge = TotYear.ToString() & " ปี " & TotMonth.ToString() & " เดือน " & TotDay.ToString() & " วัน "
                                    ' Only the whole years go to the report's age field.
                                    xTotAge1 = TotYear
                                Else
                                    ' A birth date that is not before now shows "invalid birth
                                    ' date" and leaves the report age blank.
                                    TotAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                    xTotAge1 = ""
                                End If
                                LsvItem.SubItems.Add(Date.ParseExact(dDately, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                LsvItem.SubItems.Add(TotAge)
                            Else
                                LsvItem.SubItems.Add("")
                                LsvItem.SubItems.Add("")
                                xTotAge1 = ""
                            End If
                        Else
                            LsvItem.SubItems.Add("")
                            LsvItem.SubItems.Add("")
                            xTotAge1 = ""
                        End If
                    End If
                    'INSTYPE_NEW
                    If Not IsDBNull(.Item("INSTYPE_NEW")) Then
                        ' The list shows the right code with its description, while the report
                        ' gets only the description.
                        LsvItem.SubItems.Add(.Item("INSTYPE_NEW") & " " & .Item("INSTYPE_DESC"))
                        xInstypeName = .Item("INSTYPE_DESC")
                    Else
                        LsvItem.SubItems.Add("-")
                        xInstypeName = ""
                    End If
                    'INSTYPE_OLD
                    If Not IsDBNull(.Item("INSTYPE_OLD")) Then
                        LsvItem.SubItems.Add(.Item("INSTYPE_OLD"))
                        xINSTYPE_OLD = .Item("INSTYPE_OLD")
                    Else
                        LsvItem.SubItems.Add("-")
                        xINSTYPE_OLD = ""
                    End If
                    'INSID
                    If Not IsDBNull(.Item("INSID")) Then
                        LsvItem.SubItems.Add(.Item("INSID"))
                        xINSID = .Item("INSID")
                    Else
                        LsvItem.SubItems.Add("-")
                        xINSID = ""
                    End If
                    'STARTDATE
                    If Not IsDBNull(.Item("STARTDATE")) Then
                        If .Item("STARTDATE") <> "" Then
                            Try
                                ' Uses the same year shift as the birth date. A parse failure is
                                ' caught here and leaves the column blank.
                                Dim DDateTimeStart = (CType(.Item("STARTDATE").ToString.Substring(0, 4), Double) + 543) & .Item("STARTDATE").ToString.Substring(4, 4)
                                Dim SD1 = Date.ParseExact(DDateTimeStart, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                If CheckDate(SD1.ToString("dd/MM/yyyy")) = True Then
                                    ' The list uses a four-digit year, while the report value uses
                                    ' "d MMM yy".
                                    LsvItem.SubItems.Add(Date.ParseExact((CType(.Item("STARTDATE").ToString.Substring(0, 4), Double) + 543) & .Item("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                    xSTARTDATE = Date.ParseExact((CType(.Item("STARTDATE").ToString.Substring(0, 4), Double) + 543) & .Item("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                                Else
                                    ' A date that CheckDate rejects shows "date recorded
                                    ' incorrectly". An empty string gives a blank cell and a null
                                    ' gives "-".
                                    LsvItem.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                    xSTARTDATE = ""
                                End If
                            Catch ex As Exception
                                LsvItem.SubItems.Add("")
                                xSTARTDATE = ""
                            End Try
                        Else
                            LsvItem.SubItems.Add("")
                            xSTARTDATE = ""
                        End If
                    Else
                        LsvItem.SubItems.Add("-")
                        xSTARTDATE = ""
                    End If
                    'EXPIREDATE
                    If Not IsDBNull(.Item("EXPIREDATE")) Then
                        If .Item("EXPIREDATE") <> "" Then
                            Try
                                ' The expiry date follows the same rules as the start date: a
                                ' shifted year, a blank cell on a parse failure and an error text
                                ' when CheckDate rejects it.
                                Dim DDateTime = (CType(.Item("EXPIREDATE").ToString.Substring(0, 4), Double) + 543) & .Item("EXPIREDATE").ToString.Substring(4, 4)
                                Dim D1 = Date.ParseExact(DDateTime, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                If CheckDate(D1.ToString("dd/MM/yyyy")) = True Then
                                    LsvItem.SubItems.Add(Date.ParseExact((CType(.Item("EXPIREDATE").ToString.Substring(0, 4), Double) + 543) & .Item("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                    xEXPIREDATE = Date.ParseExact((CType(.Item("EXPIREDATE").ToString.Substring(0, 4), Double) + 543) & .Item("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                                Else
                                    LsvItem.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                    xEXPIREDATE = ""
                                End If
                            Catch ex As Exception
                                LsvItem.SubItems.Add("")
                                xEXPIREDATE = ""
                            End Try
                        Else
                            LsvItem.SubItems.Add("")
                            xEXPIREDATE = ""
                        End If
                    Else
                        LsvItem.SubItems.Add("-")
                        xEXPIREDATE = ""
                    End If
                    'MAIN
                    If Not IsDBNull(.Item("MAIN")) Then
                        ' The list shows "code : hospital name", while the report keeps only the
                        ' name from the hospital lookup.
                        LsvItem.SubItems.Add(.Item("MAIN") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("MAIN")))
                        xHmain = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("MAIN"))
                    Else
                        LsvItem.SubItems.Add("")
                        xHmain = ""
                    End If
                    'SUB
                    If Not IsDBNull(.Item("SUB")) Then
                        ' The secondary unit is formatted the same way. The query already limits
                        ' it to vHcode, so every row shows the same unit.
                        LsvItem.SubItems.Add(.Item("SUB") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("SUB")))
                        xHospitals = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("SUB"))
                    Else
                        LsvItem.SubItems.Add("")
                        xHospitals = ""
                    End If
                    'D_UPDATE
                    If Not IsDBNull(.Item("D_UPDATE")) Then
                        Try
                            ' D_UPDATE is read as yyyyMMddHHmmss. Substring(4, 10) takes the
                            ' MMddHHmmss part after the shifted year, and the value is shown with
                            ' time to the second.
                            LsvItem.SubItems.Add(Date.ParseExact((CType(.Item("D_UPDATE").ToString.Substring(0, 4), Double) + 543) & .Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        Catch ex As Exception
                            LsvItem.SubItems.Add("")
                        End Try
                        LsvItem.SubItems.Add("")
                    Else
                        LsvItem.SubItems.Add("")
                    End If
                    ' Items at indexes 0, 2, 4 and so on are tinted to make alternate rows easier
                    ' to tell apart.
                    If LsvItem.Index Mod 2 = 0 Then
                        LsvItem.BackColor = Color.MintCream
                    End If
                    '----------------Data Detail
                    DR1("FIELD1") = "รายชื่อประชากรแยกตามสิทธิการรักษาพยาบาล (บัตรหมดอายุ)"
                    ' Holds the unit name, written into every row, with the short form "รพ.สต."
                    ' replaced by its full wording.
                    DR1("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ' xNum is the 1-based position of the row in the query result.
                    DR1("FIELD3") = xNum
                    DR1("FIELD4") = xCID
                    DR1("FIELD5") = xTitle
                    DR1("FIELD6") = xTotAge1
                    DR1("FIELD7") = xInstypeName
                    DR1("FIELD8") = xINSTYPE_OLD
                    DR1("FIELD9") = xSTARTDATE
                    DR1("FIELD10") = xEXPIREDATE
                    DR1("FIELD11") = xHmain
                    DR1("FIELD12") = xHospitals
                    DR1("FIELD13") = xINSID
                    ' Runs one address lookup per person, keyed by that person's PID.
                    DR1("FIELD14") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))
                    DT.Rows.Add(DR1)
                End With
            Next
            ListView1.EndUpdate()
            dsRpt.Tables.Add(DT)
        Catch ex As Exception
            ' Any unhandled failure in the loop ends the whole fill, and the message box is shown
            ' under the title "Error002".
            MessageBox.Show(ex.Message & xPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the report viewer on the rows DisplayData last stored. Nothing happens if dsRpt has no
    ''' table.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        If dsRpt.Tables.Count = 0 Then
            Exit Sub
        End If
        Dim frmViewer As New frmReportView
        Dim parameter As New ReportParameter("RateId")
        ' The report file is chosen from the radio buttons at the moment of printing, not at the
        ' moment of the search that built dsRpt.
        If RadioButton1.Checked = True Then
            frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonNoRight.rdlc"
        Else
            frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPopCard.rdlc"
        End If
        ' Clearing first makes sure the viewer gets exactly one data source.
        frmViewer.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name inside the RDLC file, or the report finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is fully set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmViewer.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Copies the PID column of the selected item into the shared pPID, then opens the person form
    ''' modally. If several items are selected, the last one wins; if none is, pPID keeps its
    ''' earlier value.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            pPID = item.SubItems(1).Text
        Next
        Dim frmP As New frmPersonAdd
        frmP.ShowDialog()
        ' pPID is cleared once the dialog closes, so it carries a value only while that form is
        ' open.
        pPID = ""
    End Sub
End Class
