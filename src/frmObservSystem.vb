' Lists the observation-service patients for one service date, shows the selected patient's
' details, photo and recorded vital-sign rows, and prints those rows through a local report. On
' load the date box is set from the server clock, and a one-shot timer calls showDataToday, which
' queries m_service and fills ListView1 through DisplayData2. Clicking a patient copies that row's
' hidden column values into tmpPID, tmpSEQ and the detail boxes. SearchData then fills the patient
' fields and picture, and ShowVitalSign and DisplayData fill ListView2 and rebuild the single
' table in dsRpt that the print button binds to the report. Adding or editing a reading opens
' frmObservVitalsign after the keys are placed in module-level variables (obSEQ, obPID, pROWID,
' sDATE_SERV), and some paths reload the grid when the dialog closes.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms

Public Class frmObservSystem

    ''' <summary>
    ''' tmpPID and tmpSEQ hold the keys of the last patient row clicked in ListView1. They feed the
    ''' person, image and observation queries and are copied to obPID and obSEQ when a reading is
    ''' added.
    ''' </summary>
    Private tmpPID As String = ""
    ''' <summary>
    ''' Filled by SearchData from the decoded CID column and used to find the photo, either as a
    ''' file name or as the key into m_image_person.
    ''' </summary>
    Private tmpCID As String = ""
    Private tmpSEQ As String = ""
    ''' <summary>
    ''' Set by SearchData to the person's SEX value, or "" when it is null. ShowImage uses "1" to
    ''' pick the default male picture.
    ''' </summary>
    Private tmpSEX As String = ""
    ''' <summary>
    ''' tmpAge, tmpAgeM and tmpAgeD are written only when the birth date passes CheckDate and lies
    ''' before now. Otherwise they keep the previous patient's values.
    ''' </summary>
    Private tmpAge As String = ""
    Private tmpAgeM As String = ""
    Private tmpAgeD As String = ""

    ''' <summary>
    ''' Holds the single report table built by DisplayData. cmdPrintReport1 binds dsRpt.Tables(0),
    ''' so a patient with readings must have been clicked before printing.
    ''' </summary>
    Private dsRpt As New DataSet
    Private dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared without a type, so it is an Object and the Name and value assignments made when
    ''' printing are late-bound. The same instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource()

    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal by doubling backslashes and single quotes,
    ''' so O'Neil becomes O''Neil. Nothing yields an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmObservSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two Substring pieces join characters 0 to 13 of the server clock value, which are
        ' parsed as yyyyMMddHHmmss and shown as dd/MM/yyyy. showDataToday later reads this text
        ' back with CDate. ParseExact throws if the value is shorter than 14 characters or not in
        ' that shape.
        txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        'ListView Set-Up
        cmdPrintReport1.Enabled = False

        ' The order of these columns fixes the subitem indexes that ListView1_Click reads: 1 SEQ,
        ' 2 PID, 7 DATE_SERV, 8 DX, 9 CHIEFCOMP (index 0 is the item text holding the icon).
        ' Zero-width columns carry those values in each row without showing them. DisplayData2
        ' must add subitems in exactly this order.
        With ListView1
            .Columns.Add("", 25, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("DX", 0, HorizontalAlignment.Center)
            .Columns.Add("CHIEFCOMP", 0, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ListView2
        With ListView2
            ' ROWID is the item text at index 0 with zero width. ListView2Action reads it into
            ' pROWID for the edit dialog.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 80, HorizontalAlignment.Center)
            .Columns.Add("Temp", 80, HorizontalAlignment.Center)
            .Columns.Add("PR", 80, HorizontalAlignment.Center)
            .Columns.Add("RR", 80, HorizontalAlignment.Center)
            .Columns.Add("BP", 80, HorizontalAlignment.Center)
            .Columns.Add("Conscious", 80, HorizontalAlignment.Center)
            .Columns.Add("E", 60, HorizontalAlignment.Center)
            .Columns.Add("V", 60, HorizontalAlignment.Center)
            .Columns.Add("M", 60, HorizontalAlignment.Center)
            .Columns.Add("Rt.Pupil", 80, HorizontalAlignment.Center)
            .Columns.Add("Lt.Pupil", 80, HorizontalAlignment.Center)
            .Columns.Add("บันทึก", 300, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loading is deferred to the timer's first tick, so the form appears before the query
        ' runs.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs showDataToday once and then disables the timer, so only this first tick loads data.
    ''' Later reloads come from the date controls.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        showDataToday()
        Timer1.Enabled = False
    End Sub

    Private Sub showDataToday()
        ' Clears only the patient detail boxes and picture. ListView2 and dsRpt keep the last
        ' patient's readings until another patient row is clicked.
        ClearData()
        ' CDate parses the displayed text with the current culture and re-formats it as yyyyMMdd.
        ' The next step subtracts 543 from the first four digits to match the year stored in
        ' DATE_SERV, so a formatted year of 2567 becomes 2024 before the query.
        Dim nowDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")

        ' ปรับเป็น ปี ค.ศ.
        nowDate = CDbl(nowDate.ToString.Substring(0, 4) - 543) & nowDate.ToString.Substring(4, 4)

        Dim ds As DataSet
        Dim txtT1 As String = ""
        Dim StatusSession As String
        Dim i As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '**** Select Data   **********************************************************
        Dim StatusPayer As String = ""

        Dim PIDNo As String
        Dim NAME, LNAME, SEX, BIRTH, timeServ, AGE, Provider As String
        Dim dtServ As String
        Dim CHIEFCOMP As String
        Dim DX As String

        'คิวผู้รับบริการ
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,A.PID,B.NAME,PRENAME,B.LNAME,B.SEX,B.BIRTH,TIME_SERV,DATE_SERV,CHIEFCOMP,PDX,DESC_THAI", _
                                      "m_service A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE)", _
                                      " WHERE TYPE_SERVICE = 'OBSERV' AND DATE_SERV = '" & nowDate & "' ORDER BY TIME_SERV ")

        ' The query above left-joins m_person and l_icd10, so a service row survives a missing
        ' person or diagnosis code, and ORDER BY TIME_SERV puts ListView1 in service-time order.
        ' With no rows, DisplayData2 is skipped, so the list is emptied here.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The "#,##0" format groups thousands, so 1234 rows show as 1,234.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"

        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one ListView1 item per service row, with subitems in the column order declared in Load.
    ''' The whole loop sits in one Try, so an exception on any row stops the fill and shows the
    ''' message box below.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim i As Integer

        Dim vVISIT_PRENAME As String = ""

        Dim BDate As String
        Dim vBDate As Date
        Dim vDateBirth As DateTime

        Dim Category As String
        Dim Days As Integer
        Dim Months As Integer
        Dim Years As Integer

        '**** Show Data **********************************************************

        Dim arr As String()
        Dim nCnt As Integer = 0

        ' Images 0 and 1 of ImageList1 are chosen per row by SEX.
        ListView1.SmallImageList = ImageList1

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                Dim row As DataRow = ds.Tables(0).Rows(i)

                ' SEX "1" gets image 0 and every other value gets image 1. The same test later
                ' writes the sex label.
                If row("SEX") = "1" Then
                    item = ListView1.Items.Add("", 0)
                Else
                    item = ListView1.Items.Add("", 1)
                End If

                ' SEQ
                If row("SEQ") <> "" Then
                    item.SubItems.Add(row("SEQ"))
                Else
                    item.SubItems.Add("")
                End If

                ' PID
                If row("PID") <> "" Then
                    item.SubItems.Add(row("PID"))
                Else
                    item.SubItems.Add("")
                End If

                ' Name
                If Not IsDBNull(row("PRENAME")) Then
                    ' The title text from SELECT_NAME_PRENAME is placed in front of the decoded
                    ' first name.
                    vVISIT_PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                ' The inner Try stops one undecodable name from aborting the whole list. That row
                ' gets a Thai error text in the name column instead.
                Try
                    item.SubItems.Add(vVISIT_PRENAME & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                Catch ex As Exception
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                ' Sex
                If row("SEX") = "1" Then
                    item.SubItems.Add("ชาย")
                Else
                    item.SubItems.Add("หญิง")
                End If

                ' Age
                If Not IsDBNull(row("BIRTH")) Then
                    If row("BIRTH") <> "" Then
                        ' BIRTH is read as yyyyMMdd, and 543 is added to its year before parsing
                        ' with CurrentCulture. For example, a stored year of 1990 becomes 2533,
                        ' followed by the same month and day.
                        BDate = (CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543) & row("BIRTH").ToString.Substring(4, 4)
                        vBDate = Date.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                        ' Only a birth date accepted by CheckDate gets an age. Otherwise the age
                        ' column is left blank.
                        If CheckDate(vBDate.ToString("dd/MM/yyyy")) = True Then

                            vDateBirth = Date.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                            Years = 0 : Months = 0 : Days = 0
                            Category = Nothing

                            If (vDateBirth < Date.Now()) Then
                                ' The elapsed ticks are turned into a DateTime counted from
                                ' DateTime's starting point, and 1 is subtracted from each part.
                                ' For example, 400 elapsed days give year 2, month 2, day 5, which
                                ' means 1 year, 1 month and 4 days.
                                Dim ts As TimeSpan = Date.Now - vDateBirth
                                Dim elapsedTime As Date = New DateTime(ts.Ticks)
                                Years = elapsedTime.Year - 1
                                Months = elapsedTime.Month - 1
                                Days = elapsedTime.Day - 1

                                Category = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                            Else
                                Category = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' Only whole years go into the list's age column. A birth date that is
                            ' not before now leaves Years at 0.
                            item.SubItems.Add(Years)
                        Else
                            item.SubItems.Add("")
                        End If
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                    End If
                Else
                    item.SubItems.Add("ไม่มีข้อมูล")
                End If

                ' Time Serv
                If row("TIME_SERV") <> "" Then
                    ' TIME_SERV is read as HHmm with at least four characters, so "0930" shows as
                    ' "09:30".
                    item.SubItems.Add(row("TIME_SERV").ToString.Substring(0, 2) & ":" & row("TIME_SERV").ToString.Substring(2, 2))
                Else
                    item.SubItems.Add("")
                End If

                ' Date Serv
                item.SubItems.Add(row("DATE_SERV"))

                ' Doctor Diag
                item.SubItems.Add(row("PDX") & " : " & row("DESC_THAI"))

                item.SubItems.Add(row("CHIEFCOMP"))

                ' Even-indexed rows get a MintCream background, which stripes the list.
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' tmpPID and tmpSEQ here come from the last click, not from the row that failed.
            MessageBox.Show(ex.Message & ":" & tmpPID & ":" & tmpSEQ, "Error002", _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the hidden values of the selected row using the indexes set in Load. When several
    ''' rows are selected, the last one's values remain.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            tmpPID = item.SubItems(2).Text
            tmpSEQ = item.SubItems(1).Text
            txtDATE_SERV2.Text = item.SubItems(7).Text
            txtDx.Text = item.SubItems(8).Text
            txtCHIEFCOMP.Text = item.SubItems(9).Text
        Next

        ' obSEQ and obPID are cleared here and are set again only by cmdVitalSignAdd, just before
        ' it opens the dialog.
        obSEQ = ""
        obPID = ""

        ' SearchData must run before ShowVitalSign, because DisplayData copies txtName, txtLName,
        ' txtSex and txtAGE into the report header of every row.
        SearchData()
        ShowVitalSign()

    End Sub

    ''' <summary>
    ''' Loads the m_person row for tmpPID, skipping rows whose STATUS_AF is '8', and fills name,
    ''' sex, birth date, age and picture from it. When no row matches, nothing on the form changes.
    ''' </summary>
    Private Sub SearchData()
        Dim TmpData As String = ""
        Dim ds As DataSet

        Dim BDate As String
        Dim vBDate As Date
        Dim vDateBirth As DateTime
        Dim Category As String
        Dim Days As Integer
        Dim Months As Integer
        Dim Years As Integer

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(tmpPID) & "' AND STATUS_AF <> '8' ")

        If ds.Tables(0).Rows.Count > 0 Then
            ' The decoded CID is kept in tmpCID for the photo lookup further down and in
            ' ShowImage.
            tmpCID = Decode(ds.Tables(0).Rows(0).Item("CID")).ToString

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                TmpData = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The title code is turned into text by SELECT_NAME_PRENAME. A null title leaves
                ' TmpData as Nothing, which concatenates as an empty prefix.
                TmpData = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(TmpData)
            Else
                TmpData = Nothing
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = TmpData & Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) Then
                tmpSEX = ds.Tables(0).Rows(0).Item("SEX").ToString

                ' Only "1" and "2" set a label. Any other non-null value leaves txtSex with its
                ' earlier text.
                If tmpSEX = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSEX = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
                tmpSEX = ""
            End If

            'Age 
            If (Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH"))) AndAlso (ds.Tables(0).Rows(0).Item("BIRTH") <> "") Then
                ' Uses the same +543 year conversion as DisplayData2. txtBIRTH then shows the date
                ' as d MMM yyyy.
                BDate = (CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                vBDate = Date.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                If CheckDate(vBDate.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    vDateBirth = Date.ParseExact(BDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                    Years = 0 : Months = 0 : Days = 0
                    Category = Nothing

                    If (vDateBirth < Date.Now()) Then
                        Dim ts As TimeSpan = Date.Now - vDateBirth
                        Dim elapsedTime As Date = New DateTime(ts.Ticks)
                        Years = elapsedTime.Year - 1
                        Months = elapsedTime.Month - 1
                        Days = elapsedTime.Day - 1

                        ' Uses the same tick-based age method as DisplayData2, but here years,
                        ' months and days are all shown.
                        txtAGE.Text = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "

                        tmpAge = Years.ToString()
                        tmpAgeM = Months.ToString()
                        tmpAgeD = Days.ToString()

                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                ' With no birth date, only txtBIRTH is cleared. txtAGE and the tmpAge fields are
                ' not touched here.
                txtBIRTH.Text = Nothing
            End If

            ' With vImage "0", the photo is looked up as files under PicPer in this order:
            ' PID.png, PID.jpg, CID.png, CID.jpg. If none exist it falls back to man.png for SEX
            ' "1" and woman.png otherwise. Any other vImage value reads the picture from the
            ' database through ShowImage.
            If (vImage = "0") Then
                If System.IO.File.Exists(PicPer & tmpPID & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & tmpPID & ".png")
                ElseIf System.IO.File.Exists(PicPer & tmpPID & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & tmpPID & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & tmpCID & ".png") Then   ' เป็น ref cup
                    PictureBox1.Image = Image.FromFile(PicPer & tmpCID & ".png")
                ElseIf System.IO.File.Exists(PicPer & tmpCID & ".jpg") Then   ' เป็น ref cup
                    PictureBox1.Image = Image.FromFile(PicPer & tmpCID & ".jpg")
                Else
                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Resets the detail boxes and picture. txtBIRTH, txtDATE_SERV2 and the tmp fields are left as
    ''' they are.
    ''' </summary>
    Private Sub ClearData()
        txtName.Text = ""
        txtLName.Text = ""
        txtAGE.Text = ""
        txtDx.Text = ""
        txtCHIEFCOMP.Text = ""
        txtSex.Text = ""
        PictureBox1.Image = Nothing
    End Sub


    ''' <summary>
    ''' Reads the IMG blob stored for tmpCID and decodes it into PictureBox1. When no row exists, it
    ''' uses the default picture chosen by tmpSEX, so SearchData must have set tmpCID and tmpSEX
    ''' first.
    ''' </summary>
    Private Sub ShowImage()
        Dim imageData As Byte()
        Dim ms As IO.MemoryStream
        Dim img As Image

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(tmpCID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                ' DirectCast requires IMG to hold a Byte array. A DBNull or undecodable value
                ' throws, the empty Catch swallows it, and PictureBox1 keeps what it had.
                imageData = DirectCast(ds.Tables(0).Rows(0).Item("IMG"), Byte())
                ms = New IO.MemoryStream(imageData)
                img = Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception
            End Try
        Else
            If tmpSEX = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected keys into module-level obSEQ, obPID, obVitalSign and sDATE_SERV before
    ''' opening frmObservVitalsign. Because obSEQ comes from tmpSEQ, nothing opens until a patient
    ''' row has been clicked. After the dialog closes, the readings are reloaded and sDATE_SERV is
    ''' cleared.
    ''' </summary>
    Private Sub cmdVitalSignAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVitalSignAdd.Click

        obSEQ = tmpSEQ
        obPID = tmpPID
        obVitalSign = "1"
        sDATE_SERV = txtDATE_SERV2.Text

        If obSEQ <> "" Then
            Dim p As New frmObservVitalsign
            p.ShowDialog()
            ShowVitalSign()
            sDATE_SERV = ""
        End If

    End Sub

    ''' <summary>
    ''' Fetches only the rows with STATUS_AF '1' for tmpSEQ. Print is enabled only when rows exist,
    ''' so the previous patient's dsRpt table cannot be printed for a patient without readings.
    ''' </summary>
    Private Sub ShowVitalSign()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", "m_observ", " WHERE SEQ = '" & SqlText(tmpSEQ) & "'" & " AND STATUS_AF = '1'")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' print enabled
            cmdPrintReport1.Enabled = True
        Else
            ' print disable
            ListView2.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView2 and, in the same pass, builds a 20-column string table holding one report
    ''' row per reading.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim i As Integer
        Dim Amount As String = ""

        '**** Show Data **********************************************************

        Dim arr As String()

        Dim rowList As ListViewItem 'แถว ที่ใช้แสดงใน ListView
        Dim rowTable As DataRow 'แถวที่จะเก็บเอา dataset
        Dim Cols As DataColumn

        ' Twenty FIELD columns are created. FIELD1 to FIELD17 are filled below, and the remaining
        ' columns stay null.
        Dim dt As New DataTable
        dt.Clear()

        'สร้าง datatable เพื่อนำไป report
        'Column 1
        Cols = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Cols2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Cols3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Cols4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Cols5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Cols6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Cols7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Cols8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Cols9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Cols10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim Cols11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim Cols12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim Cols13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim Cols14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim Cols15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim Cols16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim Cols17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim Cols18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim Cols19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim Cols20 = New DataColumn("FIELD20", Type.GetType("System.String"))


        dt.Columns.Add(Cols)
        dt.Columns.Add(Cols2)
        dt.Columns.Add(Cols3)
        dt.Columns.Add(Cols4)
        dt.Columns.Add(Cols5)
        dt.Columns.Add(Cols6)
        dt.Columns.Add(Cols7)
        dt.Columns.Add(Cols8)
        dt.Columns.Add(Cols9)
        dt.Columns.Add(Cols10)
        dt.Columns.Add(Cols11)
        dt.Columns.Add(Cols12)
        dt.Columns.Add(Cols13)
        dt.Columns.Add(Cols14)
        dt.Columns.Add(Cols15)
        dt.Columns.Add(Cols16)
        dt.Columns.Add(Cols17)
        dt.Columns.Add(Cols18)
        dt.Columns.Add(Cols19)
        dt.Columns.Add(Cols20)

        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                Dim row As DataRow = ds.Tables(0).Rows(i)

                ' ROWID becomes the item text at index 0, which ListView2Action reads.
                rowList = ListView2.Items.Add(row("ROWID"))

                ' Clearing inside the loop empties dsRpt before dt is added after the loop, so
                ' dsRpt ends with exactly one table for this patient. If an exception stops the
                ' loop, dsRpt is left without a table.
                dsRpt.Tables.Clear()
                rowTable = dt.NewRow

                ' เวลา
                If row("TIME_SERV") <> "" Then
                    rowList.SubItems.Add(row("TIME_SERV").ToString.Substring(0, 2) & ":" & row("TIME_SERV").ToString.Substring(2, 2))
                Else
                    rowList.SubItems.Add("")
                End If

                ' Temp
                If Not IsDBNull(row("TEMP")) Then
                    rowList.SubItems.Add(row("TEMP"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' PR
                If Not IsDBNull(row("PR")) Then
                    rowList.SubItems.Add(row("PR"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' RR
                If Not IsDBNull(row("RR")) Then
                    rowList.SubItems.Add(row("RR"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' BP
                If (Not IsDBNull(row("SBP"))) And (Not IsDBNull(row("DBP"))) Then
                    If (row("SBP") <> "") And (row("DBP") <> "") Then
                        rowList.SubItems.Add(row("SBP") & "/" & row("DBP"))
                    Else
                        rowList.SubItems.Add("")
                    End If
                Else
                    rowList.SubItems.Add("")
                End If

                ' Conscious
                If Not IsDBNull(row("CONSCIOUS")) Then
                    ' CONSCIOUS codes "0" to "4" map to English labels, any other non-null code
                    ' gets a Thai fallback label, and null gives an empty cell. FIELD10 below
                    ' repeats the same mapping.
                    If row("CONSCIOUS") = "0" Then
                        rowList.SubItems.Add("Normal")
                    ElseIf row("CONSCIOUS") = "1" Then
                        rowList.SubItems.Add("Drowsiness")
                    ElseIf row("CONSCIOUS") = "2" Then
                        rowList.SubItems.Add("Confusion")
                    ElseIf row("CONSCIOUS") = "3" Then
                        rowList.SubItems.Add("SemiComa")
                    ElseIf row("CONSCIOUS") = "4" Then
                        rowList.SubItems.Add("Coma")
                    Else
                        rowList.SubItems.Add("ไม่สามารถประเมินได้")
                    End If
                Else
                    rowList.SubItems.Add("")
                End If

                ' E
                If Not IsDBNull(row("E")) Then
                    rowList.SubItems.Add(row("E"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' V
                If Not IsDBNull(row("V")) Then
                    rowList.SubItems.Add(row("V"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' M
                If Not IsDBNull(row("M")) Then
                    rowList.SubItems.Add(row("M"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' P Rt.
                If Not IsDBNull(row("PUPIL_RT")) Then
                    rowList.SubItems.Add(row("PUPIL_RT"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' P Lt.
                If Not IsDBNull(row("PUPIL_LT")) Then
                    rowList.SubItems.Add(row("PUPIL_LT"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' Remark
                If Not IsDBNull(row("REMARK")) Then
                    rowList.SubItems.Add(row("REMARK"))
                Else
                    rowList.SubItems.Add("")
                End If

                ' ผู้ให้บริการ
                rowList.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER")))

                If (rowList.Index Mod 2 = 0) Then
                    rowList.BackColor = Color.MintCream
                End If

                ' FIELD1 repeats the same header on every report row. It combines vHname with
                ' "รพ.สต." replaced by its full wording, the patient text boxes filled by
                ' SearchData, PID as HN, and txtDATE_SERV2 with 543 added to its year, shown as d
                ' MMMM yyyy.
                rowTable("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ชื่อ - นามสกุล : " & txtName.Text & " " & txtLName.Text & "     เพศ : " & txtSex.Text & "    อายุ : " & txtAGE.Text & "     HN : " & row("PID") & vbNewLine & "รับบริการวันที่ : " & Date.ParseExact(CDbl(txtDATE_SERV2.Text.Substring(0, 4) + 543) & txtDATE_SERV2.Text.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
                rowTable("FIELD2") = "การวินิจฉัย : " & txtDx.Text & vbNewLine & "อาการสำคัญ : " & txtCHIEFCOMP.Text
                ' FIELD3 is a running number starting at 1.
                rowTable("FIELD3") = (i + 1).ToString
                ' The reading's own DATE_SERV gets the same +543 year conversion and is shown as d
                ' MMM yyyy.
                rowTable("FIELD4") = Date.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4) + 543) & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' FIELD5 reads TIME_SERV as HHmm without the empty check the list column uses. A
                ' value shorter than four characters throws, which ends the loop in the Catch
                ' below.
                rowTable("FIELD5") = row("TIME_SERV").ToString.Substring(0, 2) & ":" & row("TIME_SERV").ToString.Substring(2, 2)
                rowTable("FIELD6") = row("TEMP")
                rowTable("FIELD7") = row("PR")
                rowTable("FIELD8") = row("RR")

                ' FIELD9 tests only SBP before joining SBP and DBP, unlike the list column, which
                ' tests both.
                If Not IsDBNull(row("SBP")) AndAlso row("SBP") <> "" Then
                    rowTable("FIELD9") = row("SBP") & "/" & row("DBP")
                Else
                    rowTable("FIELD9") = ""
                End If

                If Not IsDBNull(row("CONSCIOUS")) Then
                    If row("CONSCIOUS") = "0" Then
                        rowTable("FIELD10") = "Normal"
                    ElseIf row("CONSCIOUS") = "1" Then
                        rowTable("FIELD10") = "Drowsiness"
                    ElseIf row("CONSCIOUS") = "2" Then
                        rowTable("FIELD10") = "Confusion"
                    ElseIf row("CONSCIOUS") = "3" Then
                        rowTable("FIELD10") = "SemiComa"
                    ElseIf row("CONSCIOUS") = "4" Then
                        rowTable("FIELD10") = "Coma"
                    Else
                        rowTable("FIELD10") = "ไม่สามารถประเมินได้"
                    End If
                Else
                    rowTable("FIELD10") = ""
                End If

                ' E through REMARK are copied straight from the row, so a null stays null in the
                ' report rather than becoming an empty string.
                rowTable("FIELD11") = row("E")
                rowTable("FIELD12") = row("V")
                rowTable("FIELD13") = row("M")
                rowTable("FIELD14") = row("PUPIL_RT")
                rowTable("FIELD15") = row("PUPIL_LT")
                rowTable("FIELD16") = row("REMARK")
                rowTable("FIELD17") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER"))

                dt.Rows.Add(rowTable)
            Next
            ListView2.EndUpdate()
            'dataset เพื่อส่งไปยัง report

            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Service", _
              MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sets pROWID from the ROWID of the selected reading. With no selection, pROWID keeps its
    ''' earlier value.
    ''' </summary>
    Private Sub ListView2Action()
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView2.SelectedItems(i)
            pROWID = item.SubItems(0).Text
        Next


    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ListView2Action()

    End Sub

    ''' <summary>
    ''' Opens the dialog for the clicked reading but does not reload ListView2 afterwards, unlike
    ''' cmdEdit.
    ''' </summary>
    Private Sub ListView2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDoubleClick
        ListView2Action()

        Dim p As New frmObservVitalsign
        p.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the dialog only after a reading has been clicked. pROWID is then cleared, so each
    ''' later edit needs a new selection, and the readings are reloaded.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If pROWID <> "" Then
            Dim p As New frmObservVitalsign
            p.ShowDialog()
            pROWID = ""
            ShowVitalSign()
        End If
    End Sub

    ''' <summary>
    ''' Enter copies the picker's date into txtDATE_SERV and reloads. Any exception is ignored.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                showDataToday()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every date change reloads the patient list, just as the Enter key does.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        showDataToday()
    End Sub

    ''' <summary>
    ''' Enter reloads from the typed text. Text that CDate cannot parse throws inside showDataToday
    ''' and is silently ignored here.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                showDataToday()

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads rptObservFU.rdlc from the Reports folder under the startup path and binds
    ''' dsRpt.Tables(0) as the data source named DataSet20F. This needs an earlier successful
    ''' DisplayData.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim p As New frmReportView
        Dim ReportParameter As New ReportParameter("RateId")

        p.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptObservFU.rdlc"
        p.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        p.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the report is set up but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            p.ShowDialog()
        End If


    End Sub

End Class
