''' <summary>
''' Lists paid services in a chosen date range for persons whose INSTYPE starts with '2', and
''' exports the matching records as pipe-delimited text files into a new timestamped folder.
''' ShowData queries the services, and DisplayData fills the grid and the price total. The export
''' button rebuilds the send_person table from m_person, decodes its encoded CID and names through
''' DecodeCID, then runs one Exp_* writer for each code listed in l_table16. The class fields carry
''' state between these steps: cmdSend_Click sets the folder name, the Gregorian date bounds and the
''' INSTYPE filter that the writers read, so they must be set before any Exp_* call. The export
''' folder is read from, and written back to, the XML configuration file at
''' ClsVariableShare.XmlSpeak.
''' </summary>
Public Class frmSendEclaim
    ''' <summary>
    ''' Shared between cmdSend_Click and the Exp_* writers: tmpFolder1 holds the yyyyMMddHHmmss
    ''' stamp and tmpFileName the export subfolder name built from it, which each writer joins to
    ''' txtFileSave.Text to place its file.
    ''' </summary>
    Dim tmpFolder As String = "", tmpFolder1 As String = "", tmpFileName As String = ""
    ''' <summary>
    ''' Path is reassigned by each writer to its own output file; tmpRowID receives the next
    ''' r_files_send_eclaim row number after the exports finish.
    ''' </summary>
    Dim Path As String = "", tmpRowID As String = "", tmpAmountFile As String = ""
    ''' <summary>
    ''' tmpUpdate and tmpUpdate2 hold the Gregorian yyyyMMdd start and end dates that every export
    ''' query and UPDATE_PAT compare with DATE_SERV; they only hold valid values after cmdSend_Click
    ''' sets them.
    ''' </summary>
    Dim tmpAmount As String = "", tmpPath As String = "", tmpUpdate As String = "", tmpUpdate2 As String = ""
    ''' <summary>
    ''' Extra WHERE fragment restricting rows to INSTYPE values beginning with '2'; it is appended
    ''' to every export query except CHA, which uses its own wider condition.
    ''' </summary>
    Dim tmpSQL As String = ""

    ''' <summary>
    ''' Both buttons start disabled: Save is enabled only after a search finds rows, and Send only
    ''' once an export folder is known, either from the saved configuration below or from the folder
    ''' dialog.
    ''' </summary>
    Private Sub frmSendEclaim_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        cmdSave.Enabled = False
        cmdSend.Enabled = False

        ' Column order fixes the sub-item indexes DisplayData relies on: index 0 is the icon
        ' column, then SEQ at 1 through the receipt number at 19, with PRICE at 16. Zero-width
        ' columns such as SEQ, HN and sex stay present but hidden.
        With ListView1
            .Columns.Add("", 25, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("คำนำหน้า", 80, HorizontalAlignment.Right)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 250, HorizontalAlignment.Left)
            .Columns.Add("การวินิจฉัย", 250, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 60, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("ชีพจร", 60, HorizontalAlignment.Center)
            .Columns.Add("หายใจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ชำระเงิน", 100, HorizontalAlignment.Right)
            .Columns.Add("สิทธิ", 120, HorizontalAlignment.Left) ' INSCODE
            .Columns.Add("เลขที่ใบเสร็จ", 100, HorizontalAlignment.Center)
        End With


        ListView1.View = View.Details
        ListView1.GridLines = True

        Try
            Dim xmlDoc As New Xml.XmlDocument
            ' The tenth child node of the first DBMS element stores the last export folder, and
            ' cmdSend_Click writes the chosen folder back to the same node. A missing file or node
            ' raises an exception, which is reported and leaves the folder empty.
            xmlDoc.Load(ClsVariableShare.XmlSpeak)
            Dim rootGroups As Xml.XmlNodeList = xmlDoc.SelectNodes("/Configuration/Configurations/DBMS")
            txtFileSave.Text = rootGroups(0).ChildNodes(9).InnerText.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ' Send becomes usable straight away when a remembered folder exists, even before any
        ' search.
        If txtFileSave.Text <> "" Then
            cmdSend.Enabled = True
        End If
    End Sub

    Private Sub cmdProcSearch_Click(sender As Object, e As EventArgs) Handles cmdProcSearch.Click
        ShowData()
    End Sub
    ''' <summary>
    ''' Runs the service query for the picked date range and refreshes the grid, the count label and
    ''' the Save button; an empty result clears the grid instead of calling DisplayData.
    ''' </summary>
    Private Sub ShowData()

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        Dim DateStart, DateFinish As String
        Dim otherWhere As String = ""
        Dim HN, Pid As String
        Dim tmp As String = ""

        '-----------------------------------------------
        DateStart = DateTimePicker1.Value.ToString("yyyyMMdd")
        DateFinish = DateTimePicker2.Value.ToString("yyyyMMdd")

        '-----------------------------------------------
        HN = "" : Pid = ""
        ' The picker's yyyy is read as a Buddhist-era year, as under a Thai culture, so
        ' subtracting 543 gives the Gregorian year stored in DATE_SERV. The string-minus-number
        ' step yields a number, which & turns back into text. For example 25670115 becomes 2024 &
        ' 0115, that is 20240115.
        DateStart = DateStart.ToString.Substring(0, 4) - 543 & DateStart.ToString.Substring(4, 4)
        DateFinish = DateFinish.ToString.Substring(0, 4) - 543 & DateFinish.ToString.Substring(4, 4)

        ' Only insurance types starting with '2' are listed, the same filter cmdSend_Click places
        ' in tmpSQL for the exports.
        otherWhere = " AND (INSTYPE LIKE '2%') "

        ' PRICE+0 makes MySQL compare the stored text numerically, so only services with a
        ' positive price count. The date range is inclusive at both ends, and rows whose service
        ' or person has STATUS_AF '8' are left out. tmp, Pid and HN are empty strings here and add
        ' nothing to the condition.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A  JOIN m_person B ON(A.PID = B.PID)" &
                                            " LEFT JOIN l_icd10 ON(PDX = CODE)" &
                                            " LEFT JOIN n_service_remark D ON(A.SEQ = D.SEQ)",
                                       " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & DateStart & "' AND A.DATE_SERV <= '" & DateFinish & "') AND (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') " & tmp & otherWhere & Pid & HN & " ")

        '-----------------------------------------------
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            cmdSave.Enabled = True
        Else

            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
            cmdSave.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one item per row of ds, converting codes and encoded values to display
    ''' text, then totals the price column into lblSumPayAll. Every field below adds exactly one
    ''' sub-item on every branch, so sub-item positions stay aligned with the headers added in the
    ''' Load handler.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim Cnt As Integer = 0
        Dim tmp As String = "", tmpSEQ As String = "", tmpPID As String = ""

        Dim str As String() = Nothing

        ' Image 0 marks rows with SEX '1', and image 1 marks all others.
        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends redrawing while items are added; EndUpdate after the loop
            ' repaints the list once.
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                If dr.Item("SEX") = "1" Then
                    lvi = ListView1.Items.Add("", 0)
                Else
                    lvi = ListView1.Items.Add("", 1)
                End If

                If dr.Item("SEQ") <> "" Then
                    lvi.SubItems.Add((dr.Item("SEQ")))
                    ' tmpSEQ and tmpPID keep the last values seen, so the error box can name the
                    ' row that failed.
                    tmpSEQ = dr.Item("SEQ")
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("PID") <> "" Then
                    lvi.SubItems.Add((dr.Item("PID")))
                    tmpPID = dr.Item("PID")
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("HN") <> "" Then
                    lvi.SubItems.Add((dr.Item("HN")))
                Else
                    lvi.SubItems.Add("")
                End If

                If IsDBNull(dr.Item("PRENAME")) = False Then
                    ' The title code is turned into text by a separate lookup for each row.
                    tmp = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                    lvi.SubItems.Add(tmp)
                Else
                    lvi.SubItems.Add("")
                End If

                ' NAME and LNAME are stored encoded. If either cannot be decoded, the row still
                ' gets a name cell holding an error marker, so later columns are not shifted.
                Try
                    lvi.SubItems.Add(ModEnCrypt.Decode(dr.Item("NAME")) & " " & ModEnCrypt.Decode(dr.Item("LNAME")))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If dr.Item("SEX") = "1" Then
                    lvi.SubItems.Add("ชาย")
                Else
                    lvi.SubItems.Add("หญิง")
                End If

                Dim Years, Months, Days As Integer, ageAll As String

                If IsDBNull(dr.Item("BIRTH")) = True Then
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                Else

                    If (dr.Item("BIRTH") <> "") Then

                        Dim m_tmpBirthday As String
                        ' BIRTH is a Gregorian yyyyMMdd string. Adding 543 to its year gives the
                        ' Buddhist-era form that ParseExact reads with the current culture, so
                        ' 19900515 becomes 25330515. A value that does not parse throws and ends
                        ' the whole fill through the outer handler.
                        m_tmpBirthday = dr.Item("BIRTH").ToString.Substring(0, 4) + 543 & dr.Item("BIRTH").ToString.Substring(4, 4)

                        Dim ErrorDate As Date = Date.ParseExact(m_tmpBirthday, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' The age cell is filled only when ModEnCrypt.CheckDate accepts the date;
                        ' otherwise it is left blank.
                        Dim status As Boolean = ModEnCrypt.CheckDate(ErrorDate.ToString("dd/MM/yyyy"))

                        If status = True Then

                            Dim m_Birthday As Date = Date.ParseExact(m_tmpBirthday, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Years = 0 : Months = 0 : Days = 0 : ageAll = Nothing

                            ' A birth date that is not in the past leaves Years at 0, so the age
                            ' column shows 0.
                            If m_Birthday < Date.Now Then 'calculation ar error if not
                                Dim tempStartDate = Date.Now - m_Birthday
                                ' Turning the elapsed TimeSpan into a DateTime counts from 1
                                ' January of year 1, so subtracting 1 from year, month and day
                                ' gives an approximate age. For example, about 30 years and 10
                                ' days elapsed lands early in year 31, giving Years = 30. Only
                                ' Years goes into the grid.
                                Dim dd = New DateTime(tempStartDate.Ticks)
                                Years = dd.Year - 1
                                Months = dd.Month - 1
                                Days = dd.Day - 1
                                ageAll = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                            Else
                                ageAll = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            lvi.SubItems.Add(Years)
                        Else
                            lvi.SubItems.Add("")
                        End If

                    Else
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                    End If
                End If

                If dr.Item("DATE_SERV") <> "" Then
                    ' This uses the same +543 step as BIRTH so that the current culture parses the
                    ' year; a non-empty DATE_SERV must have at least eight characters.
                    Dim tmpDateServ As Date = Date.ParseExact(dr.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & dr.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture) 'จากปีระบบคริสต์ศักราชเป็นปีระบบพุทธศักราช
                    lvi.SubItems.Add(tmpDateServ.ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("TIME_SERV") <> "" Then
                    ' TIME_SERV is taken as at least four digits, hours then minutes, so 143015
                    ' shows as 14:30.
                    lvi.SubItems.Add((dr.Item("TIME_SERV").ToString.Substring(0, 2) & ":" & dr.Item("TIME_SERV").ToString.Substring(2, 2)))
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("CHIEFCOMP") <> "" Then
                    lvi.SubItems.Add((dr.Item("CHIEFCOMP")))
                Else
                    lvi.SubItems.Add("")
                End If

                If IsDBNull(dr.Item("PDX")) = False Then
                    ' A vICD10TH of '1' selects the Thai diagnosis description and any other value
                    ' selects the English one; both come from the l_icd10 join in ShowData.
                    If vICD10TH = "1" Then
                        lvi.SubItems.Add(dr.Item("PDX") & " " & dr.Item("DESC_THAI"))
                    Else
                        lvi.SubItems.Add(dr.Item("PDX") & " " & dr.Item("DESC_ENG"))
                    End If
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("BTEMP") <> "" Then
                    lvi.SubItems.Add((dr.Item("BTEMP")))
                Else
                    lvi.SubItems.Add("")
                End If

                ' Blood pressure shows, as SBP/DBP, only when both the systolic and the diastolic
                ' value are present.
                If dr.Item("SBP") <> "" And dr.Item("DBP") <> "" Then
                    lvi.SubItems.Add((dr.Item("SBP") & "/" & dr.Item("DBP")))
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("PR") <> "" Then
                    lvi.SubItems.Add((dr.Item("PR")))
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("RR") <> "" Then
                    lvi.SubItems.Add((dr.Item("RR")))
                Else
                    lvi.SubItems.Add("")
                End If

                If dr.Item("PRICE") <> "" Then
                    ' PRICE is converted to a number and shown with two decimals and thousands
                    ' separators, so 1234.5 shows as 1,234.50; an empty value shows 0.00.
                    lvi.SubItems.Add(CDbl(dr.Item("PRICE")).ToString("#,##0.00"))
                Else
                    lvi.SubItems.Add(("0.00"))
                End If

                If dr.Item("ACTUALPAY") <> "" Then
                    lvi.SubItems.Add(CDbl(dr.Item("ACTUALPAY")).ToString("#,##0.00"))
                Else
                    lvi.SubItems.Add(("0.00"))
                End If

                If dr.Item("INSTYPE") <> "" Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dr.Item("INSTYPE")))
                Else
                    lvi.SubItems.Add("")
                End If

                ' The receipt cell joins book and number as BOOK/NO when a book exists and falls
                ' back to the number alone otherwise. It is empty only when both are null.
                If IsDBNull(dr.Item("BILL_BOOK")) = False Then
                    If dr.Item("BILL_BOOK") <> "" Then
                        lvi.SubItems.Add((dr.Item("BILL_BOOK") & "/" & dr.Item("BILL_NO")))
                    Else
                        lvi.SubItems.Add((dr.Item("BILL_NO")))
                    End If
                Else
                    If IsDBNull(dr.Item("BILL_NO")) = False Then
                        lvi.SubItems.Add((dr.Item("BILL_NO")))
                    Else
                        lvi.SubItems.Add("")
                    End If
                End If

                ' Items with an even index (the 1st, 3rd and so on) get a tinted background for
                ' striping.
                If (lvi.Index Mod 2 = 0) Then
                    lvi.BackColor = Color.MintCream
                End If

                Cnt = Cnt + CDbl(dr.Item("ACTUALPAY"))
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure in a row shows the last PID and SEQ reached, then leaves before the
            ' total below is computed, so lblSumPayAll keeps its previous value.
            MessageBox.Show(ex.Message + ":" + tmpPID + ":" + tmpSEQ, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        lblSumPayAll.Text = "0.00"

        Dim SumPayAll As Double = 0.0

        ' Sub-item 16 is the formatted PRICE column, so the label sums the service prices of all
        ' listed rows, converting each display string back to a number.
        For xi As Integer = 0 To ListView1.Items.Count - 1
            SumPayAll += ListView1.Items(xi).SubItems(16).Text
        Next

        lblSumPayAll.Text = SumPayAll.ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' Lets the user pick the export folder. The text box takes whatever the dialog returns, so an
    ''' empty path clears it, and cmdSend_Click then refuses to export until a folder is chosen.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        FolderBrowserDialog1.ShowDialog()
        txtFileSave.Text = FolderBrowserDialog1.SelectedPath

        If txtFileSave.Text <> "" Then
            cmdSend.Enabled = True
        Else
            cmdSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the full export: checks the folder, creates a timestamped subfolder, refreshes and
    ''' decodes send_person, writes each file listed in l_table16, then stores the folder in the
    ''' configuration and reports completion. Later steps read the fields set here, so the order of
    ''' steps matters.
    ''' </summary>
    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        If txtFileSave.Text = "" Then
            MessageBox.Show("กรุณากำหนดที่เก็บไฟล์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Set before the writers run, because every export query except CHA appends it.
        tmpSQL = " AND (INSTYPE LIKE '2%') "

        Dim rowIns As Integer = 0
        Dim tmp As String = ""
        tmpFolder1 = DateTime.Now.ToString("yyyyMMddHHmmss")
        ' The folder name takes the form EClaim_LGO_ followed by vHcode, an underscore and the
        ' yyyyMMddHHmmss stamp. Each run made in a different second therefore writes into a fresh
        ' directory.
        tmpFileName = "EClaim_LGO_" & vHcode & "_" & tmpFolder1

        ' CreateDirectory also creates any missing parent folders and does nothing if the folder
        ' already exists.
        IO.Directory.CreateDirectory(txtFileSave.Text & "\" & tmpFileName)
        Cursor.Current = Cursors.WaitCursor

        '--------------------------------------------------------------
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN m_person B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '0' ")
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_person", "m_person", " WHERE PID NOT IN(SELECT PID FROM send_person WHERE STATUS_AF <> '8' ) AND STATUS_AF <> '8'")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '8' ")

        ' Applies the same Buddhist-to-Gregorian year shift as ShowData and stores the results in
        ' fields, so every writer and UPDATE_PAT filter on identical bounds.
        tmpUpdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpUpdate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Must run before the writers, because it replaces the encoded CID, NAME and LNAME in
        ' send_person with decoded text, which the exports then write out.
        DecodeCID()

        ' l_table16 decides which files are produced and in what order; a code not matched by any
        ' Case is skipped but still advances the progress bar.
        Dim dsTables = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table16", " ")
        If dsTables.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = 100

            For i As Integer = 0 To dsTables.Tables(0).Rows.Count - 1
                Dim xTable As Object = dsTables.Tables(0).Rows(i).Item("M_TABLE")
                Select Case xTable
                    Case "INS"
                        Exp_INS()
                    Case "PAT"
                        Exp_PAT()
                    Case "OPD"
                        Exp_OPD()
                    Case "ORF"
                        Exp_ORF()
                    Case "ODX"
                        Exp_ODX()
                    Case "OOP"
                        Exp_OOP()
                    Case "CHT"
                        Exp_CHT()
                    Case "CHA"
                        Exp_CHA()
                    Case "DRU"
                        Exp_DRU()
                    Case "ADP"
                        Exp_ADP()
                End Select
                ListView1.Refresh()
                ' Progress is the share of table rows done, so with 3 rows the bar moves to 33, 67
                ' and then 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / dsTables.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next

            ProgressBar1.Value = 100
        End If


        '*** Export Table ใส่ท้ายสุด
        Dim dsTmp = ClsBusiness.Lc_Business.SELECT_TABLE(" MAX(ROWID+0) AS AMOUNT", "r_files_send_eclaim", "")
        ' The next row number is one above the largest numeric ROWID. An empty table makes MAX
        ' return NULL, which gives 1; with a maximum of 41 the value becomes 42.
        If IsDBNull(dsTmp.Tables(0).Rows(0).Item("AMOUNT")) = False Then
            tmpRowID = CInt(dsTmp.Tables(0).Rows(0).Item("AMOUNT")) + 1
        Else
            tmpRowID = "1"
        End If

        Dim tmpDate As String = ""
        ' Date range text in dd/MM/yyyy form, as formatted by the current culture.
        tmpDate = DateTimePicker1.Value.ToString("dd/MM/yyyy") & " - " & DateTimePicker2.Value.ToString("dd/MM/yyyy")

        '*** End Export Table

        ProgressBar1.Visible = False
        cmdSave.Enabled = True

        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(ClsVariableShare.XmlSpeak)
        Dim rootGroups As Xml.XmlNodeList = xmlDoc.SelectNodes("/Configuration/Configurations/DBMS")
        ' The folder is remembered only after a completed export, in the same node the Load
        ' handler reads.
        rootGroups(0).ChildNodes(9).InnerText = txtFileSave.Text
        xmlDoc.Save(ClsVariableShare.XmlSpeak)

        Cursor.Current = Cursors.Default
        MessageBox.Show("ส่งออกข้อมูลเรียบร้อย!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#Region "Export Text"
    ''' <summary>
    ''' Writes INS.txt: one line per positive-price service in range for persons in send_person,
    ''' with card dates from m_card and extra insurance details from m_ec_ins matched by CID and
    ''' SEQ. Missing joined values come out as empty fields, and the selected column order is the
    ''' file's field order.
    ''' </summary>
    Private Sub Exp_INS()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "INS.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        ' Opens with append False, so an existing file is replaced. The encoding is
        ' Encoding.Default, reached through ASCIIEncoding, which is the platform's default
        ' encoding rather than ASCII. The writer is created outside the Try, so a failure to open
        ' the path is not handled here.
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpIPDParent As String = "", tmpIPDVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("D.HN,'LGO',SUBINSTYPE,D.CID,B.STARTDATE,B.EXPIREDATE,A.MAIN,A.HSUB,GOVCODE," &
                                            "GOVNAME,PERMITNO,DOCNO,OWNRPID,OWNNAME,'',A.SEQ,C.SUBINSCL,C.RELINSCL,'1'",
                                            " m_service A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN send_person D ON(A.PID = D.PID) LEFT JOIN m_ec_ins C ON(D.CID = C.CID AND A.SEQ = C.SEQ)  ",
                                            " WHERE A.PRICE+0 > 0 AND (DATE_SERV >= '" & tmpUpdate & "' AND DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " ")
            dtt = ds.Tables(0)

            ' Fields are joined with '|' and no delimiter before the first or after the last
            ' field. SData is empty before the first field and '|' after it, so a row H1, LGO, 2
            ' is written as H1|LGO|2. Null values are written as empty text.
            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            ' An error is only written to the console. The file keeps the lines already written
            ' and is still closed below, and cmdSend_Click moves on to the next table.
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes PAT.txt with one line per qualifying service of each person, so a person with several
    ''' services in range appears several times. The name field is built as NAME LNAME,PRENAME.
    ''' UPDATE_PAT runs first so that CHANGWAT and AMPUR are current when selected.
    ''' </summary>
    Private Sub Exp_PAT()
        UPDATE_PAT()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "PAT.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpPATParent As String = "", tmpPATVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.SelectSQL("SELECT A.HOSPCODE,A.HN,A.CHANGWAT,A.AMPUR,A.BIRTH,A.SEX,MSTATUS,OCCUPATION_OLD,NATION,A.CID," &
                                            "CONCAT(NAME,' ',LNAME,',',C.PRENAME),C.PRENAME,NAME,LNAME,'1' " &
                                            " FROM send_person A JOIN m_service B ON(A.PID = B.PID) LEFT JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) " &
                                            " WHERE B.PRICE+0 > 0 AND ((DATE_SERV >= '" & tmpUpdate & "' AND DATE_SERV <= '" & tmpUpdate2 & "') ) " & tmpSQL & "")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Copies CHANGWAT and AMPUR into send_person for persons with qualifying services: from
    ''' m_address joined by PID when TYPEAREA is 4, otherwise from m_home joined by HID. Values pass
    ''' through SqlText, so quotes in them cannot end the literal.
    ''' </summary>
    Private Sub UPDATE_PAT()
        Dim ds As New DataSet
        ds = ClsBusiness.Lc_Business.SelectSQL("SELECT A.CID,A.TYPEAREA " &
                                    " FROM send_person A JOIN m_service B ON(A.PID = B.PID) " &
                                    "  WHERE B.PRICE+0 > 0 AND ((DATE_SERV >= '" & tmpUpdate & "' AND DATE_SERV <= '" & tmpUpdate2 & "') ) " & tmpSQL & "  ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpPID As Object = ds.Tables(0).Rows(i).Item("CID")
                If ds.Tables(0).Rows(i).Item("TYPEAREA") = 4 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_address a JOIN send_person b ON(a.PID = b.PID) ",
                                                       " b.CHANGWAT = a.CHANGWAT,b.AMPUR = a.AMPUR ",
                                                       " b.PID = '" & SqlText(tmpPID) & "' ")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_home a JOIN send_person b ON(a.HID = b.HID) ",
                                                       " b.CHANGWAT = a.CHANGWAT,b.AMPUR = a.AMPUR ",
                                                       "  b.PID = '" & SqlText(tmpPID) & "' ")
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes OPD.txt from services joined to m_diagnosis_opd, so a visit yields one line per
    ''' diagnosis row; the '01' and '1' columns are fixed values.
    ''' </summary>
    Private Sub Exp_OPD()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "OPD.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpOPDParent As String = "", tmpOPDVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("D.HN,'01',A.DATE_SERV,A.TIME_SERV,A.SEQ,'1' ",
                                                    " m_service A JOIN m_diagnosis_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ) JOIN send_person D ON(A.PID = D.PID)  ",
                                                     " WHERE  A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & tmpUpdate & "' AND A.DATE_SERV <= '" & tmpUpdate2 & "')  " & tmpSQL & " ")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes ORF.txt only for services with TYPEIN '3' and a non-empty REFERINHOSP. GROUP BY
    ''' B.CLINIC alone folds all such rows in the date range into one line per clinic, with MySQL
    ''' taking the other columns from a row of each group.
    ''' </summary>
    Private Sub Exp_ORF()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "ORF.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpORFParent As String = "", tmpORFVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.SelectSQL("SELECT D.HN,A.DATE_SERV,'01',REFERINHOSP,'1',A.SEQ " &
                                            " FROM m_service A JOIN m_diagnosis_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ) JOIN send_person D ON(A.PID = D.PID)  " &
                                            "WHERE A.PRICE+0 > 0 AND TYPEIN = '3'  AND (A.DATE_SERV >= '" & tmpUpdate & "' AND A.DATE_SERV <= '" & tmpUpdate2 & "')  " & tmpSQL & " AND IFNULL(REFERINHOSP,'') <> ''  GROUP BY B.CLINIC ")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes ODX.txt with one line per diagnosis row. The LEFT JOIN to m_provider leaves
    ''' REGISTERNO empty when the provider is not found, without dropping the line.
    ''' </summary>
    Private Sub Exp_ODX()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "ODX.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpSERParent As String = "", tmpSERVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("C.HN,A.DATE_SERV,'01',DIAGCODE,DIAGTYPE,D.REGISTERNO,C.CID,A.SEQ ",
                                                   " m_service A JOIN m_diagnosis_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ) JOIN send_person C ON(A.PID = C.PID) LEFT JOIN m_provider D ON(B.PROVIDER = D.PROVIDER) ",
                                                   " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & tmpUpdate & "' AND A.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & "   ")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes OOP.txt from procedures priced in l_procedprice. The WHERE keeps only rows with a
    ''' non-empty ICD9CM, so the IF in the select always yields ICD9CM rather than PROCEDCODE, and
    ''' procedures without one are not exported.
    ''' </summary>
    Private Sub Exp_OOP()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "OOP.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpSERParent As String = "", tmpSERVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("C.HN,A.DATE_SERV,'01',IF(IFNULL(P.ICD9CM,'') <> '',P.ICD9CM,B.PROCEDCODE),D.REGISTERNO,C.CID,A.SEQ ",
                                                     " m_service A JOIN m_procedure_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ) JOIN l_procedprice P ON(B.PROCEDCODE = P.PROCEDCODE) JOIN send_person C ON(A.PID = C.PID) LEFT JOIN m_provider D ON(B.PROVIDER = D.PROVIDER)  ",
                                                     " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & tmpUpdate & "' AND A.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " AND IFNULL(P.ICD9CM,'') <> ''  ")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes CHT.txt with one line per service, holding its total PRICE and PAYPRICE, plus an
    ''' empty second field from the NULL column.
    ''' </summary>
    Private Sub Exp_CHT()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "CHT.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpSERParent As String = "", tmpSERVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.Select_EXPORT_TEXT("B.HN,NULL,DATE_SERV,PRICE,PAYPRICE,'01',B.CID,SEQ ",
                                           "m_service A JOIN send_person B ON(A.PID = B.PID) ",
                                            " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & tmpUpdate & "' AND A.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " ")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes CHA.txt by UNION ALL of two queries over m_charge_opd. The first emits a line for
    ''' each charge with a positive PRICE and the second another line for each with a positive
    ''' PAYPRICE, so a charge of 100 with 20 paid gives two lines, 100 and 20. Lines are grouped per
    ''' person, charge item and date. The insurance condition is SUBINSTYPE starting with 'L' or
    ''' INSTYPE starting with '2', in place of tmpSQL.
    ''' </summary>
    Private Sub Exp_CHA()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "CHA.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpPATParent As String = "", tmpPATVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.SelectSQL("SELECT C.HN,NULL,A.DATE_SERV,D.NHSO1,B.PRICE,C.CID,A.SEQ " &
                                            " FROM m_service A JOIN m_charge_opd B ON(A.SEQ = B.SEQ ) JOIN send_person C ON(A.PID = C.PID) JOIN l_chargeitem D ON(B.CHARGEITEM = D.CHARGEITEM_CODE) " &
                                            " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & tmpUpdate & "' AND A.DATE_SERV <= '" & tmpUpdate2 & "') AND (SUBINSTYPE LIKE 'L%'OR A.INSTYPE LIKE '2%') AND B.PRICE+0 > 0 GROUP BY A.PID,B.CHARGEITEM,A.DATE_SERV " &
                                            " UNION ALL SELECT C.HN,NULL,A.DATE_SERV,D.NHSO1,B.PAYPRICE,C.CID,A.SEQ " &
                                            " FROM m_service A JOIN m_charge_opd B ON(A.SEQ = B.SEQ ) JOIN send_person C ON(A.PID = C.PID) JOIN l_chargeitem D ON(B.CHARGEITEM = D.CHARGEITEM_CODE) " &
                                            " WHERE A.PRICE+0 > 0 AND (A.DATE_SERV >= '" & tmpUpdate & "' AND A.DATE_SERV <= '" & tmpUpdate2 & "') AND (SUBINSTYPE LIKE 'L%'OR A.INSTYPE LIKE '2%') AND B.PAYPRICE+0 > 0 GROUP BY A.PID,B.CHARGEITEM,A.DATE_SERV")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes DRU.txt with one line per drug row, only for drugs with a non-empty HOSPDRUGCODE,
    ''' which the IF then always selects. MySQL FORMAT(x,2) gives text with two decimals and
    ''' thousands separators, so 3 × 450.5 becomes 1,351.50. send_person is LEFT JOINed, so a drug
    ''' row whose PID is absent there still appears, with empty HN and CID.
    ''' </summary>
    Private Sub Exp_DRU()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "DRU.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpSERParent As String = "", tmpSERVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.SelectSQL("SELECT a.HOSPCODE,C.HN,NULL,'01',c.cid,a.DATE_SERV," &
                                            "IF(IFNULL(e.HOSPDRUGCODE,'') <> '',e.HOSPDRUGCODE,a.DIDSTD),a.DNAME,a.AMOUNT,a.DRUGPRICE,a.DRUGCOST," &
                                            "a.DIDSTD,un.UNIT_DESC,a.UNIT_PACKING,a.SEQ,NULL,NULL,FORMAT(a.AMOUNT*a.PAYPRICE,2),'2',FORMAT(a.AMOUNT*a.DRUGPRICE,2),a.DRUG_DOSE,d.DRUG_DOSE AS DOSE_NAME " &
                                            " FROM m_drug_opd a JOIN m_service b ON(a.SEQ = b.SEQ) JOIN l_drugprice e ON(a.DIDSTD = e.DIDSTD) LEFT JOIN send_person c ON(a.PID = c.PID)   " &
                                            " LEFT JOIN l_unit un ON(a.UNIT = un.UNIT_CODE) LEFT JOIN d_drug_dose d ON(a.DRUG_DOSE = d.ROWID AND a.DIDSTD = d.DRUG_ID)   " &
                                            "WHERE b.PRICE+0 > 0 AND (a.DATE_SERV >= '" & tmpUpdate & "' AND a.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " AND IFNULL(e.HOSPDRUGCODE,'') <> '' ")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub
    ''' <summary>
    ''' Writes ADP.txt from four queries combined with UNION. Lab items whose CSMBS code is listed
    ''' for LGO in l_nhso_sev7 get type '15' and those in l_nhso_sev6 get '14'; procedures listed in
    ''' l_nhso_sev13 get '12' and those in l_nhso_sev15 get '13'. UNION drops identical lines, so
    ''' two equal lab charges for one service and date collapse into a single line.
    ''' </summary>
    Private Sub Exp_ADP()
        Path = txtFileSave.Text & "\" & tmpFileName & "\" & "ADP.txt" 'dir File Export
        Dim firstData As String = "", SData As String = ""
        Dim myfile As New IO.StreamWriter(Path, False, System.Text.ASCIIEncoding.Default)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        Dim ds As New DataSet

        Dim TotalRowExp As String = ""
        Dim dtt As New DataTable

        Dim tmpSERParent As String = "", tmpSERVHID As String = ""
        Dim dr As DataRow 'DataRow แถวข้อมูลแต่ละแถวของตาราง
        Dim r As Object()
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            ds = ClsBusiness.Lc_Business.SelectSQL("SELECT C.HN,NULL,a.DATE_SERV,'15',b.CSMBS,'1',a.PRICE,a.SEQ,NULL,NULL,NULL,NULL,NULL,NULL,a.PRICE,NULL " &
                                           " FROM m_labfu a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) JOIN m_service se ON(a.SEQ = se.SEQ) JOIN send_person C ON(A.PID = C.PID)   " &
                                           "WHERE se.PRICE+0 > 0 AND (a.DATE_SERV >= '" & tmpUpdate & "' AND a.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " AND (IFNULL(b.CSMBS,'') IN(SELECT CODE FROM l_nhso_sev7 WHERE MAININSCL = 'LGO'))  UNION  " &
                                            "SELECT C.HN,NULL,a.DATE_SERV,'14',b.CSMBS,'1',a.PRICE,a.SEQ,NULL,NULL,NULL,NULL,NULL,NULL,a.PRICE,NULL " &
                                           " FROM m_labfu a JOIN l_labprice b ON(a.LAB_CODE = b.LAB_CODE) JOIN m_service se ON(a.SEQ = se.SEQ) JOIN send_person C ON(A.PID = C.PID)   " &
                                            "WHERE se.PRICE+0 > 0 AND (a.DATE_SERV >= '" & tmpUpdate & "' AND a.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " AND (IFNULL(b.CSMBS,'') IN(SELECT CODE FROM l_nhso_sev6 WHERE MAININSCL = 'LGO'))  UNION  " &
                                            "SELECT C.HN,NULL,a.DATE_SERV,'12',b.CSMBS,'1',a.SERVICEPRICE,a.SEQ,NULL,NULL,NULL,NULL,NULL,NULL,a.SERVICEPRICE,NULL " &
                                           " FROM m_procedure_opd a JOIN l_procedprice b ON(a.PROCEDCODE = b.PROCEDCODE) JOIN m_service se ON(a.SEQ = se.SEQ) JOIN send_person C ON(A.PID = C.PID)   " &
                                            "WHERE se.PRICE+0 > 0 AND (a.DATE_SERV >= '" & tmpUpdate & "' AND a.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " AND (IFNULL(b.CSMBS,'') IN(SELECT CODE FROM l_nhso_sev13 WHERE MAININSCL = 'LGO'))  UNION  " &
                                            "SELECT C.HN,NULL,a.DATE_SERV,'13',b.CSMBS,'1',a.SERVICEPRICE,a.SEQ,NULL,NULL,NULL,NULL,NULL,NULL,a.SERVICEPRICE,NULL " &
                                           " FROM m_procedure_opd a JOIN l_procedprice b ON(a.PROCEDCODE = b.PROCEDCODE) JOIN m_service se ON(a.SEQ = se.SEQ) JOIN send_person C ON(A.PID = C.PID)    " &
                                            "WHERE se.PRICE+0 > 0 AND (a.DATE_SERV >= '" & tmpUpdate & "' AND a.DATE_SERV <= '" & tmpUpdate2 & "') " & tmpSQL & " AND (IFNULL(b.CSMBS,'') IN(SELECT CODE FROM l_nhso_sev15 WHERE MAININSCL = 'LGO')) ")
            dtt = ds.Tables(0)

            For Each dr In dtt.Rows
                r = dr.ItemArray
                For I = 0 To r.Length - 1
                    Dim data = r(I)
                    myfile.Write(SData)
                    SData = "|"
                    myfile.Write(data)
                Next
                SData = ""
                myfile.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        myfile.Close() 'ปิดไฟล์
        myfile.Dispose()
        dtt.Dispose()
    End Sub

    ''' <summary>
    ''' Refreshes send_person as cmdSend_Click does, then decodes CID, NAME and LNAME of each row
    ''' whose CID is longer than 13 characters and writes the plain values back by ROWID. Rows with
    ''' a CID of 13 characters or fewer are skipped, so a row already rewritten by an earlier run is
    ''' not decoded again, as long as its decoded CID is no longer than that.
    ''' </summary>
    Private Sub DecodeCID()

        Cursor.Current = Cursors.WaitCursor

        '--------------------------------ตรวจสอบข้อมูลใน TMP_person---------------------------------
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person A JOIN m_person B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') < B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '7' ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '0' ")
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("send_person", "m_person", " WHERE PID NOT IN(SELECT PID FROM send_person WHERE STATUS_AF <> '8' ) AND STATUS_AF <> '8'")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("send_person", " WHERE STATUS_AF = '8' ")

        '-------------------------------------------------------------------------------------

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,CID,NAME,LNAME", "send_person", "WHERE IFNULL(CID,'') <> '' AND LENGTH(CID) > 13 ")

        Cursor.Current = Cursors.WaitCursor

        If ds.Tables(0).Rows.Count > 0 Then

            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim ROWID, Decode_cid, tmpFname, tmpLname As String

                ROWID = ds.Tables(0).Rows(I).Item("ROWID")
                ' Decoding happens outside the Try, so a value that cannot be decoded stops the
                ' whole method rather than only its row.
                Decode_cid = ModEnCrypt.Decode(ds.Tables(0).Rows(I).Item("CID"))
                tmpFname = ModEnCrypt.Decode(ds.Tables(0).Rows(I).Item("NAME"))
                tmpLname = ModEnCrypt.Decode(ds.Tables(0).Rows(I).Item("LNAME"))
                Try

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("send_person", "CID = '" & SqlText(Decode_cid) & "', NAME = '" & SqlText(tmpFname) & "', LNAME = '" & SqlText(tmpLname) & "'", "ROWID = '" & SqlText(ROWID) & "'")

                Catch ex As Exception
                    ' A failed update is shown together with its ROWID, and the loop continues
                    ' with the next row.
                    MessageBox.Show(ex.ToString & " " & ROWID)
                End Try
            Next

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Escapes a value for placing inside a single-quoted MySQL literal; Convert.ToString first
    ''' turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

#End Region

End Class
