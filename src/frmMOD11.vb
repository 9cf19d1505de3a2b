' Lists people whose decoded CID fails ModEnCrypt.CheckCID, and lets the user print the list as a
' report or open a person for editing. Clicking cmdAdd runs ShowDataName, which queries people
' joined to their homes, filtered by the two checkboxes, and passes the rows to DisplayData2.
' DisplayData2 fills ListView2 and builds a string-only DataTable that it stores in the form-level
' dsRpt. cmdPrintReport1 binds dsRpt.Tables(0) to the RDLC report, so it is only enabled after a
' query has returned rows and DisplayData2 has run. A double-click hands the selected PID to
' frmPersonAdd through the shared pPID variable.
Imports System.Data.OleDb
Imports System.Globalization
Imports Microsoft.Reporting.WinForms

Public Class frmMOD11
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' dsRpt holds the single report table built by the last DisplayData2 run and read by the print
    ''' handler.
    ''' </summary>
    Dim dsRpt As New DataSet, dsRpt2 As New DataSet, dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its members, such as the lowercase value,
    ''' are resolved late. The same instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource  'ฟอร์มรายงาน
    Dim tmpUpdate As String = "", tmpDiagCODE As String = ""

    Private Sub frmMOD11_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- Set ListView --'
        With ListView2
            ' Width 0 hides ROWID, but it is the item's main text, so PID is SubItems(1). The
            ' double-click handler depends on that index.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ShowDataName()
    End Sub

    Private Sub ShowDataName()
        Dim YearNew As String
        Dim DateSearch As String
        Dim ds As DataSet
        Dim sql As String
        Dim PRENAME As String

        Cursor.Current = Cursors.WaitCursor
        YearNew = CStr(CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        DateSearch = ""
        PRENAME = ""
        sql = ""
        Dim strSearchNation As String = ""
        Dim strSearchTypearea As String = ""

        If chkNation.Checked = True Then
            strSearchNation = " AND NATION = '099'"
        Else
            strSearchNation = ""
        End If

        If chkTypearea.Checked = True Then
            strSearchTypearea = " AND  TYPEAREA IN('1','3') "
        Else
            strSearchTypearea = ""
        End If

        ' The three arguments are the field list, the FROM clause and the rest of the statement.
        ' The optional filters are fixed literals appended after the status test. C.HOUSE+0 makes
        ' the database sort house numbers as numbers, so "2" comes before "10".
        ds = Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,NATION", "m_person A JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8')  " & strSearchTypearea & strSearchNation & "  GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' With no rows, the list is cleared and printing is disabled, so the previous dsRpt cannot
        ' be printed. Label17 keeps its old count.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim LVi As ListViewItem
        Dim infoRow As DataRow
        Dim dgr As String()
        Dim Cid As String, Name As String, AGE As String, house As String
        Dim ybd As String
        Dim I As Integer
        Dim PRENAME As String = ""
        ybd = ""

        Dim dt1 As New DataTable
        Dim newRow As DataRow
        Dim TXT1 As DataColumn
        Dim TXT2 As DataColumn
        Dim TXT3 As DataColumn
        Dim TXT4 As DataColumn
        Dim TXT5 As DataColumn
        Dim TXT6 As DataColumn
        Dim TXT7 As DataColumn
        Dim TXT8 As DataColumn
        Dim TXT9 As DataColumn
        Dim TXT10 As DataColumn
        Dim TXT11 As DataColumn
        Dim TXT12 As DataColumn
        Dim TXT13 As DataColumn
        Dim TXT14 As DataColumn

        dt1.Clear()
        TXT1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        TXT2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        TXT3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        TXT4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        TXT5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        TXT6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        TXT7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        TXT8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        TXT9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        TXT10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        TXT11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        TXT12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        TXT13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        TXT14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dt1.Columns.Add(TXT1)
        dt1.Columns.Add(TXT2)
        dt1.Columns.Add(TXT3)
        dt1.Columns.Add(TXT4)
        dt1.Columns.Add(TXT5)
        dt1.Columns.Add(TXT6)
        dt1.Columns.Add(TXT7)
        dt1.Columns.Add(TXT8)
        dt1.Columns.Add(TXT9)
        dt1.Columns.Add(TXT10)
        dt1.Columns.Add(TXT11)
        dt1.Columns.Add(TXT12)
        dt1.Columns.Add(TXT13)
        dt1.Columns.Add(TXT14)
        Name = ""
        AGE = ""
        house = ""
        Cid = ""
        Dim DateDTH As String
        Dim DateinTH As String = ""
        Dim limit As Integer = 0
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For I = 0 To ds.Tables(0).Rows.Count - 1
                infoRow = ds.Tables(0).Rows(I)
                ' Clearing dsRpt here drops the table from the previous run, so Tables(0) becomes
                ' this call's dt1 once it is added after the loop.
                dsRpt.Tables.Clear()
                newRow = dt1.NewRow
                ' Only rows that fail CheckCID are listed and counted in limit. An exception here
                ' or anywhere in the loop jumps to the outer Catch and stops processing the
                ' remaining rows.
                If Not ModEnCrypt.CheckCID(ModEnCrypt.Decode(infoRow("CID"))) Then
                    limit = limit + 1
                    If Not IsDBNull(infoRow("ROWID")) Then
                        LVi = ListView2.Items.Add(infoRow("ROWID"))
                    Else
                        LVi = ListView2.Items.Add("")
                    End If
                    If Not IsDBNull(infoRow("PID")) Then
                        LVi.SubItems.Add(infoRow("PID"))
                    Else
                        LVi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(infoRow("HN")) Then
                        LVi.SubItems.Add(infoRow("HN"))
                    Else
                        LVi.SubItems.Add("-")
                    End If
                    If Not IsDBNull(infoRow("CID")) Then
                        Try
                            LVi.SubItems.Add(ModEnCrypt.Decode(infoRow("CID")))
                            Cid = ModEnCrypt.Decode(infoRow("CID"))
                        Catch ex As Exception
                            LVi.SubItems.Add("ข้อมูลผิดพลาด")
                            Cid = ""
                        End Try
                    Else
                        LVi.SubItems.Add("-")
                    End If
                    ' PRENAME is declared outside the loop and is not reset, so a row with a null
                    ' prefix reuses the previous row's prefix.
                    If Not IsDBNull(infoRow("PRENAME")) Then
                        PRENAME = Lc_Business.SELECT_NAME_PRENAME(infoRow("PRENAME"))
                    End If
                    Try
                        LVi.SubItems.Add(PRENAME & ModEnCrypt.Decode(infoRow("NAME")) & " " & ModEnCrypt.Decode(infoRow("LNAME")))
                        Name = PRENAME & ModEnCrypt.Decode(infoRow("NAME")) & " " & ModEnCrypt.Decode(infoRow("LNAME"))
                    Catch ex As Exception
                        LVi.SubItems.Add("ข้อมูลผิดพลาด")
                        Name = ""
                    End Try

                    If IsDBNull(infoRow("BIRTH")) Then
                        LVi.SubItems.Add("")
                        LVi.SubItems.Add("")
                        ybd = ""
                        DateinTH = ""
                    Else
                        ' BIRTH is read as yyyyMMdd with a Gregorian year, and 543 is added to the
                        ' year digits. For "19900115" this gives "25330115", because the
                        ' string-plus-number adds numerically. Under a Gregorian current culture,
                        ' year 2533 parses into the future and the age branch below falls to its
                        ' else part.
                        DateDTH = infoRow("BIRTH").ToString.Substring(0, 4) + 543 & infoRow("BIRTH").ToString.Substring(4, 4)
                        DateinTH = DateTime.ParseExact(DateDTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                        ''Cal Age.........................
                        If ModEnCrypt.CheckDate(DateTime.ParseExact(DateDTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                            Dim dateOne As DateTime = DateTime.ParseExact(DateDTH, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim Years As Integer = 0, Months As Integer = 0, Days As Integer = 0
                            Dim StrOutput As String = Nothing
                            If dateOne < DateTime.Now Then
                                ' The span's ticks, read as a DateTime, count from 1 January of
                                ' year 1, so subtracting 1 from each part gives the elapsed years,
                                ' months and days. Someone born 10 days ago gives 0001-01-11,
                                ' which is 0 years, 0 months and 10 days. Months and days follow
                                ' that early calendar, so they can be off by one near month ends.
                                ' Only Years reaches AGE.
                                Dim Ts As TimeSpan = DateTime.Now - dateOne
                                Dim dateDiff As DateTime = (New DateTime(Ts.Ticks))
                                Years = dateDiff.Year - 1
                                Months = dateDiff.Month - 1
                                Days = dateDiff.Day - 1
                                StrOutput = String.Concat(Years.ToString, " ปี ", Months.ToString, " เดือน ", Days.ToString, " วัน ")
                                AGE = Years.ToString
                            Else
                                StrOutput = "วันเดือนปีเกิดไม่ถูกต้อง"   'Invalid range
                                AGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            LVi.SubItems.Add(DateTime.ParseExact(DateDTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            LVi.SubItems.Add(AGE)
                            ybd = AGE
                        Else
                            LVi.SubItems.Add("")
                            LVi.SubItems.Add("")
                            ybd = ""
                        End If
                    End If

                    If Not IsDBNull(infoRow("HOUSE")) Then
                        ' CInt drops leading zeros from VILLAGE, so "03" prints as 3. A null
                        ' VILLAGE with a non-null HOUSE throws and ends the loop through the outer
                        ' Catch.
                        LVi.SubItems.Add(infoRow("HOUSE") & " หมู่ " & CInt(infoRow("VILLAGE")).ToString("0"))
                        house = infoRow("HOUSE") & " หมู่ " & CInt(infoRow("VILLAGE")).ToString("0")
                    Else
                        LVi.SubItems.Add("")
                        house = ""
                    End If
                    ' LVi.Index counts only the rows actually added, so the shading alternates
                    ' over the visible list, not over the query rows.
                    If LVi.Index Mod 2 = 0 Then    'ถ้าหารเอาเศษไม่ได้
                        LVi.BackColor = Color.MintCream
                    End If

                    '-------- Txt ----------
                    newRow("FIELD1") = "รายชื่อประชากรที่เลข 13 หลัก อาจไม่ถูกต้องตามหลัก MOD11"
                    ' The title and unit name are repeated on every row because the report reads
                    ' them from the row data. The replace expands the abbreviated unit type to its
                    ' full wording. FIELD11 to FIELD14 are never set and stay null.
                    newRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    newRow("FIELD3") = infoRow("PID")
                    newRow("FIELD4") = infoRow("HN")
                    newRow("FIELD5") = Cid
                    newRow("FIELD6") = Name
                    newRow("FIELD7") = ybd
                    newRow("FIELD8") = house
                    newRow("FIELD9") = Lc_Business.SELECT_NAME_NATION(infoRow("NATION"))
                    newRow("FIELD10") = DateinTH
                    dt1.Rows.Add(newRow)
                End If
            Next I
            ' EndUpdate is reached only when the loop finishes. After an exception the list stays
            ' in update mode until the next run calls BeginUpdate again.
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt1)
            Label17.Text = "จำนวน " & limit.ToString("#,##0").ToString & " รายการ"
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim rptfrm As New frmReportView
        Dim param As New ReportParameter("RateId")
        rptfrm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonTypeName.rdlc"
        rptfrm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name expected by rptPersonTypeName.rdlc. DataSources is
        ' cleared first so that repeated prints do not stack duplicate sources.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rptfrm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the report is fully set up but the viewer dialog is never shown.
        If ClsLicense.strForTest = Chr(49) Then
        Else
            rptfrm.ShowDialog()
        End If
    End Sub

    Private Sub ListView2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        ' With several items selected, pPID ends up holding the PID of the last one. With none
        ' selected, pPID keeps its current value and the form still opens.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim lvi As ListViewItem
            lvi = CType(ListView2.SelectedItems(i), ListViewItem)
            pPID = lvi.SubItems(1).Text
        Next
        ' pPID is set before the modal frmPersonAdd opens and is cleared after it closes, so it
        ' only carries a value while the dialog is open.
        Dim frmNewEdit As New frmPersonAdd()
        frmNewEdit.ShowDialog()
        pPID = ""
    End Sub
End Class
