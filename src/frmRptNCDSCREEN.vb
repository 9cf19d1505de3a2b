' Shows a drill-down report of screening records held in m_ncdscreen, in three linked ListViews.
' The process button fills ListView1 with one row per month, giving counts of distinct persons and
' of records. Clicking a month fills ListView3 with one row per service day in that month, and
' clicking a day fills ListView2 with one detailed row per record. Each list keeps the raw date
' key in a zero-width column 0, which the next click handler reads back to build its query. Each
' Display method must add subitems in the same order as the columns created in Load.
Imports ClsBusiness
Imports ModEnCrypt
Imports System.Globalization


Public Class frmRptNCDSCREEN

    ''' <summary>
    ''' Builds the columns of all three lists. The position of each column is the cell index that
    ''' the Display methods write to, so adding or reordering a column here means changing the
    ''' matching SubItems.Add sequence too.
    ''' </summary>
    Private Sub frmRptNCDSCREEN_Load(sender As Object, e As EventArgs) Handles Me.Load
        With ListView1
            ' Width 0 hides this column, but it holds the raw yyyyMM text that ListView1_Click
            ' reads from SubItems(0).
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("เดือน/ปี", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวน (คน)", 80, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 80, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView3
            ' Hidden column holding the raw yyyyMMdd value that ListView3_Click uses as its exact
            ' DATE_SERV filter.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วัน/เดือน/ปี", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวน (คน)", 80, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 80, HorizontalAlignment.Right)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        With ListView2
            ' ListView2 gets 23 columns, cells 0 to 22, matching the 23 values DisplayData2 adds
            ' per row; ROWID and the raw DATE_SERV stay hidden at width 0.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx บุหรี่", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx แอลกอฮอลล์", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx เบาหวานในญาติ", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx ความดันฯในญาติ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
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

    End Sub

    ''' <summary>
    ''' Loads the monthly summary. When no month qualifies, only ListView1 is cleared; ListView3 and
    ''' ListView2 keep whatever they last showed.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' Groups on the first six characters of DATE_SERV, so "20240315" and "20240302" both fall
        ' under "202403". P_COUNT counts distinct PIDs and C_COUNT counts rows in each month,
        ' newest month first. Rows with STATUS_AF '8' are left out, and so are rows whose
        ' STATUS_AF is NULL, because NULL <> '8' is not true in SQL.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("SUBSTR(DATE_SERV,1,6) AS DATEEXAM, COUNT(DISTINCT(PID)) AS P_COUNT, COUNT(*) AS C_COUNT", "m_ncdscreen", " WHERE STATUS_AF <> '8' GROUP BY SUBSTR(DATE_SERV,1,6) ORDER BY SUBSTR(DATE_SERV,1,6) DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the monthly result, one item per row, in query order. The DATEEXAM,
    ''' P_COUNT and C_COUNT columns must exist in the first table.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim StPeriod() As String = Nothing

        Try
            Me.ListView1.Items.Clear()
            '*** If rows return ***
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                With ds.Tables(0).Rows(i)
                    ' Column 0 keeps DATEEXAM unformatted, because ListView1_Click needs the exact
                    ' yyyyMM text for its SUBSTR comparison.
                    Dim item As ListViewItem = Me.ListView1.Items.Add(.Item("DATEEXAM")) 'Cells 0
                    '*** MONTH ***
                    If IsDBNull(.Item("DATEEXAM")) Then
                        item.SubItems.Add("") 'Cells 1
                    Else
                        Dim dt As Date
                        Try
                            ' Adds 543 to the four-digit year before parsing with the current
                            ' culture. For example, "202403" becomes "2567" & "03" = "256703",
                            ' parsed as yyyyMM and shown with the culture's "MMM yyyy" month name.
                            ' Text shorter than six characters, or a non-numeric year, throws
                            ' here.
                            dt = Date.ParseExact(CStr(CDbl(.Item("DATEEXAM").ToString.Substring(0, 4)) + 543) & .Item("DATEEXAM").ToString.Substring(4, 2), "yyyyMM", CultureInfo.CurrentCulture)
                            item.SubItems.Add(dt.ToString("MMM yyyy")) 'Cells 1
                        Catch ex As Exception
                            item.SubItems.Add("ข้อมูลผิดพลาด")
                            Exit Try
                        End Try
                    End If
                    '*** NUM PERSON ***
                    If IsDBNull(.Item("P_COUNT")) Then
                        item.SubItems.Add("0") 'Cells 2
                    Else
                        item.SubItems.Add(CInt(.Item("P_COUNT")).ToString("#,##0")) 'Cells 2
                    End If
                    '*** NUM EXAM ***
                    If IsDBNull(.Item("C_COUNT")) Then
                        item.SubItems.Add("0") 'Cells 3
                    Else
                        item.SubItems.Add(CInt(.Item("C_COUNT")).ToString("#,##0")) 'Cells 3
                    End If
                    '******************
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.MintCream
                    End If
                End With
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

 
    ''' <summary>
    ''' Drills from a month into its days. The value comes from the hidden column 0 of the selected
    ''' ListView1 item.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim CrtVal As String = ""
        ' With MultiSelect the last selected item wins. With nothing selected, CrtVal stays empty
        ' and that empty value is sent as the month filter.
        For intIndex As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = Me.ListView1.SelectedItems.Item(intIndex)
            CrtVal = item.SubItems(0).Text '*** 1 Value
        Next
        Cursor.Current = Cursors.WaitCursor
        ' Doubles backslashes and single quotes so the text stays inside the quoted SQL literal.
        ' The query then groups the chosen month's rows by full DATE_SERV in ascending date order,
        ' with the same STATUS_AF rule as the monthly query.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("DATE_SERV, COUNT(DISTINCT(PID)) AS P_COUNT, COUNT(*) AS C_COUNT", "m_ncdscreen", " WHERE STATUS_AF <> '8' AND SUBSTR(DATE_SERV,1,6) = '" & CrtVal.Replace("\", "\\").Replace("'", "''") & "' GROUP BY DATE_SERV ORDER BY DATE_SERV ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData3(ds)
            ' The label counts days returned (rows of ListView3), not persons or records.
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView3.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same pattern as DisplayData, but for daily rows: column 0 keeps the raw DATE_SERV and cell 1
    ''' shows a short date.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim StPeriod() As String = Nothing

        Try
            Me.ListView3.Items.Clear()
            '*** If rows return ***
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                With ds.Tables(0).Rows(i)
                    Dim item As ListViewItem = Me.ListView3.Items.Add(.Item("DATE_SERV")) 'Cells 0
                    '*** DATE ***
                    If IsDBNull(.Item("DATE_SERV")) Then
                        item.SubItems.Add("") 'Cells 1
                    Else
                        Dim dt As Date
                        Try
                            ' Uses the year +543 shift plus the remaining four characters:
                            ' "20240315" becomes "25670315", parsed as yyyyMMdd and shown as "d
                            ' MMM yy". It needs at least eight characters.
                            dt = Date.ParseExact(CStr(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                            item.SubItems.Add(dt.ToString("d MMM yy")) 'Cells 1
                        Catch ex As Exception
                            item.SubItems.Add("ข้อมูลผิดพลาด")
                            Exit Try
                        End Try
                    End If
                    '*** NUM PERSON ***
                    If IsDBNull(.Item("P_COUNT")) Then
                        ' A null count shows as "0.00" here, while non-null counts use the integer
                        ' "#,##0" format.
                        item.SubItems.Add("0.00") 'Cells 2
                    Else
                        item.SubItems.Add(CInt(.Item("P_COUNT")).ToString("#,##0")) 'Cells 2
                    End If
                    '*** NUM EXAM ***
                    If IsDBNull(.Item("C_COUNT")) Then
                        item.SubItems.Add("0.00") 'Cells 3
                    Else
                        item.SubItems.Add(CInt(.Item("C_COUNT")).ToString("#,##0")) 'Cells 3
                    End If
                    '******************
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.MintCream
                    End If
                End With
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one item per screening record, turning stored codes into display
    ''' labels. It calls Decode for encoded identity fields and makes per-row lookups through
    ''' Lc_Business for the prename, provider and hospital names.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim StPeriod() As String = Nothing
        Dim stPrename As String = ""

        Try
            Me.ListView2.Items.Clear()
            ' Suspends redrawing while many items and subitems are added; EndUpdate after the loop
            ' repaints once.
            ListView2.BeginUpdate()
            '*** If rows return ***
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                With ds.Tables(0).Rows(i)
                    Dim item As ListViewItem
                    If Not IsDBNull(.Item("ROWID")) Then
                        ' The hidden ROWID cell; a null gives an empty key rather than skipping
                        ' the row, so cell positions stay aligned.
                        item = Me.ListView2.Items.Add(.Item("ROWID")) '*** Cells 0
                    Else
                        item = Me.ListView2.Items.Add("") 'Cells 0
                    End If
                    '*** PID ***
                    If Not IsDBNull(.Item("PID")) Then
                        item.SubItems.Add(.Item("PID")) 'Cells 1
                    Else
                        item.SubItems.Add("-") 'Cells 1
                    End If
                    '*** HN ***
                    If Not IsDBNull(.Item("HN")) Then
                        item.SubItems.Add(.Item("HN")) 'Cells 2
                    Else
                        item.SubItems.Add("-") 'Cells 2
                    End If
                    '*** CID ***
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            ' CID is stored encoded and passed through Decode. A failure puts the
                            ' error text in this cell instead of aborting the row.
                            item.SubItems.Add(Decode(.Item("CID"))) 'Cells 3
                        Catch ex As Exception
                            item.SubItems.Add("มีข้อผิดพลาด!!!") 'Cells 3
                            Exit Try
                        End Try
                    Else
                        item.SubItems.Add("-") 'Cells 3
                    End If
                    '*** PRENAME ***
                    If Not IsDBNull(.Item("PRENAME")) Then
                        ' Resolves the prename code to text, which is prefixed directly to the
                        ' decoded first name below.
                        stPrename = Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    '*** NAME - LNAME ***
                    Try
                        ' NAME and LNAME are each decoded and joined with a space. Any failure,
                        ' including one from a missing value, puts the error text in cell 4.
                        item.SubItems.Add(stPrename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))) 'Cells 4
                    Catch ex As Exception
                        item.SubItems.Add("มีข้อผิดพลาด!!!") 'Cells 4
                        Exit Try
                    End Try
                    '*** BIRTH = อายุ ***
                    If IsDBNull(.Item("BIRTH")) Then
                        item.SubItems.Add("") 'Cells 5
                    Else
                        Dim stBirth As String
                        ' Shifts the birth year by 543 like the service dates, for example
                        ' "19800105" becomes "25230105". Dates of birth that don't parse throw
                        ' here, before the CheckDate test is reached.
                        stBirth = CStr(CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543) & .Item("BIRTH").ToString.Substring(4, 4)
                        Dim d As Date = Date.ParseExact(stBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                        ' Cells 5 and 6 are filled only when CheckDate accepts the date written as
                        ' dd/MM/yyyy; otherwise both are left blank so later cells keep their
                        ' positions.
                        If CheckDate(d.ToString("dd/MM/yyyy")) = True Then
                            Dim Birth As System.DateTime = Date.ParseExact(stBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim Year As Integer = 0
                            Dim Month As Integer = 0
                            Dim Days As Integer = 0
                            Dim stAge As String = Nothing
                            If Birth < Date.Now Then
                                ' The elapsed time is turned into a Date counted from 1 Jan of
                                ' year 1, and 1 is taken off each part. For example, 40 days after
                                ' birth gives the date 10 Feb of year 1, so the age is 0 years, 1
                                ' month and 9 days. Months are counted with year 1's month
                                ' lengths, not those following the birth date.
                                Dim interval As TimeSpan = (Date.Now - Birth)
                                Dim dtX As New Date(interval.Ticks)
                                Year = dtX.Year - 1
                                Month = dtX.Month - 1
                                Days = dtX.Day - 1
                                stAge = Year.ToString() & " ปี " & Month.ToString() & " เดือน " & Days.ToString() & " วัน "
                            Else
                                stAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            ' The birth date is shown with the "d MMM yyyy" pattern of the current
                            ' culture.
                            item.SubItems.Add(Date.ParseExact(stBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")) 'Cells 5
                            item.SubItems.Add(stAge) 'Cells 6
                        Else
                            item.SubItems.Add("") 'Cells 5
                            item.SubItems.Add("") 'Cells 6
                        End If
                    End If
                    '*** DATE_SERV ***
                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        ' Cell 7 keeps the raw DATE_SERV (a hidden column); cell 8 shows the same
                        ' date shifted and formatted like the birth date.
                        item.SubItems.Add(.Item("DATE_SERV")) 'Cells 7
                        item.SubItems.Add(Date.ParseExact(CStr(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")) 'Cells 8
                    Else
                        item.SubItems.Add("") 'Cells 7
                        item.SubItems.Add("") 'Cells 8
                    End If
                    '*** SERVPLACE ***
                    If Not IsDBNull(.Item("SERVPLACE")) Then
                        ' SERVPLACE code 1 or 2 maps to a label, any other code gives an empty
                        ' cell, and a null gives "ไม่บันทึก".
                        If .Item("SERVPLACE") = "1" Then
                            item.SubItems.Add("ในหน่วยฯ") 'Cells 9
                        ElseIf .Item("SERVPLACE") = "2" Then
                            item.SubItems.Add("นอกหน่วยฯ") 'Cells 9
                        Else
                            item.SubItems.Add("") 'Cells 9
                        End If
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 9
                    End If
                    '*** SMOKE ***
                    If Not IsDBNull(.Item("SMOKE")) Then
                        ' SMOKE and ALCOHOL share the code set 1–4 plus 9; an unlisted code shows
                        ' blank.
                        If .Item("SMOKE") = "1" Then
                            item.SubItems.Add("ไม่สูบ") 'Cells 10
                        ElseIf .Item("SMOKE") = "2" Then
                            item.SubItems.Add("นานๆครั้ง") 'Cells 10
                        ElseIf .Item("SMOKE") = "3" Then
                            item.SubItems.Add("เป็นครั้งคราว") 'Cells 10
                        ElseIf .Item("SMOKE") = "4" Then
                            item.SubItems.Add("ประจำ") 'Cells 10
                        ElseIf .Item("SMOKE") = "9" Then
                            item.SubItems.Add("ไม่ทราบ") 'Cells 10
                        Else
                            item.SubItems.Add("") 'Cells 10
                        End If
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 10
                    End If
                    '*** ALCOHOL ***
                    If Not IsDBNull(.Item("ALCOHOL")) Then
                        If .Item("ALCOHOL") = "1" Then
                            item.SubItems.Add("ไม่ดื่ม") 'Cells 11
                        ElseIf .Item("ALCOHOL") = "2" Then
                            item.SubItems.Add("นานๆครั้ง") 'Cells 11
                        ElseIf .Item("ALCOHOL") = "3" Then
                            item.SubItems.Add("เป็นครั้งคราว") 'Cells 11
                        ElseIf .Item("ALCOHOL") = "4" Then
                            item.SubItems.Add("ประจำ") 'Cells 11
                        ElseIf .Item("ALCOHOL") = "9" Then
                            item.SubItems.Add("ไม่ทราบ") 'Cells 11
                        Else
                            item.SubItems.Add("") 'Cells 11
                        End If
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 11
                    End If
                    '*** DMFAMILY ***
                    If Not IsDBNull(.Item("DMFAMILY")) Then
                        If .Item("DMFAMILY") = "1" Then
                            item.SubItems.Add("มี") 'Cells 12
                        ElseIf .Item("DMFAMILY") = "2" Then
                            item.SubItems.Add("ไม่มี") 'Cells 12
                        ElseIf .Item("DMFAMILY") = "9" Then
                            item.SubItems.Add("ไม่ทราบ") 'Cells 12
                        Else
                            item.SubItems.Add("ไม่บันทึก") 'Cells 12
                        End If
                    Else
                        item.SubItems.Add("") 'Cells 12
                    End If
                    '*** HTFAMILY ***
                    If Not IsDBNull(.Item("HTFAMILY")) Then
                        If .Item("HTFAMILY") = "1" Then
                            item.SubItems.Add("มี") 'Cells 13
                        ElseIf .Item("HTFAMILY") = "2" Then
                            item.SubItems.Add("ไม่มี") 'Cells 13
                        ElseIf .Item("HTFAMILY") = "9" Then
                            item.SubItems.Add("ไม่ทราบ") 'Cells 13
                        Else
                            item.SubItems.Add("") 'Cells 13
                        End If
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 13
                    End If
                    '*** Weiight ***
                    If Not IsDBNull(.Item("WEIGHT")) Then
                        ' Weight, height and waist are shown as stored, with no unit or
                        ' formatting.
                        item.SubItems.Add(.Item("WEIGHT")) 'Cells 14
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 14
                    End If
                    '*** HEIGHT ***
                    If Not IsDBNull(.Item("HEIGHT")) Then
                        item.SubItems.Add(.Item("HEIGHT")) 'Cells 15
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 15
                    End If
                    '*** WAIST_CM ***
                    If Not IsDBNull(.Item("WAIST_CM")) Then
                        item.SubItems.Add(.Item("WAIST_CM")) 'Cells 16
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 16
                    End If
                    '*** BP 1 ***
                    If Not IsDBNull(.Item("SBP_1")) And Not IsDBNull(.Item("DBP_1")) Then
                        item.SubItems.Add(.Item("SBP_1") & "/" & .Item("DBP_1")) 'Cells 17
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 17
                    End If
                    '*** BP 2 ***
                    If Not IsDBNull(.Item("SBP_2")) And Not IsDBNull(.Item("DBP_2")) Then
                        item.SubItems.Add(.Item("SBP_2") & "/" & .Item("DBP_2")) 'Cells 18
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 18
                    End If
                    '*** BSLEVEL ***
                    If Not IsDBNull(.Item("BSLEVEL")) Then
                        item.SubItems.Add(.Item("BSLEVEL")) 'Cells 19
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 19
                    End If
                    '*** BSTEST ***
                    If Not IsDBNull(.Item("BSTEST")) Then
                        ' BSTEST codes 1–4 become the test abbreviations FPG, PG, CFPG and CPG;
                        ' other codes show blank.
                        If .Item("BSTEST") = "1" Then
                            item.SubItems.Add("FPG") 'Cells 20
                        ElseIf .Item("BSTEST") = "2" Then
                            item.SubItems.Add("PG") 'Cells 20
                        ElseIf .Item("BSTEST") = "3" Then
                            item.SubItems.Add("CFPG") 'Cells 20
                        ElseIf .Item("BSTEST") = "4" Then
                            item.SubItems.Add("CPG") 'Cells 20
                        Else
                            item.SubItems.Add("") 'Cells 20
                        End If
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 20
                    End If
                    '*** PROVIDER ***
                    If Not IsDBNull(.Item("PROVIDER")) Then
                        ' The provider name is looked up once per row, so large days make one
                        ' extra call per record.
                        item.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER"))) 'Cells 21
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 21
                    End If
                    '*** SCREENPLACE ***
                    If Not IsDBNull(.Item("SCREENPLACE")) Then
                        ' Shows the place code next to its looked-up hospital name, for example
                        ' "code : name".
                        item.SubItems.Add(.Item("SCREENPLACE") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(.Item("SCREENPLACE"))) 'Cells 22
                    Else
                        item.SubItems.Add("ไม่บันทึก") 'Cells 22
                    End If
                    '******************
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.MintCream
                    End If

                    '*** BACK COLOR ***
                    If Not IsDBNull(.Item("TYPEAREA")) Then
                        If .Item("TYPEAREA") = "4" Then
                            item.BackColor = Color.LightPink
                        End If
                    End If
                    '
                    If Not IsDBNull(.Item("STATUS_AF_X")) Then
                        If .Item("STATUS_AF_X") = "0" Then   '*** SAVE VISIT
                            item.BackColor = Color.Orange
                        End If
                    End If
                End With
            Next

            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drills from a day into its records, using the raw yyyyMMdd text from the hidden column 0 of
    ''' the last selected ListView3 item.
    ''' </summary>
    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        Dim CrtVal As String = ""
        For intIndex As Integer = 0 To ListView3.SelectedItems.Count - 1
            Dim item As ListViewItem = Me.ListView3.SelectedItems.Item(intIndex)
            CrtVal = item.SubItems(0).Text '*** 1 Value
        Next
        Cursor.Current = Cursors.WaitCursor
        ' Joins each screening row to its person and then to the person's home; LEFT JOIN keeps a
        ' record even when either match is missing. Unlike the summary queries, IFNULL keeps rows
        ' whose STATUS_AF is NULL, so this list can contain rows the day counts did not include.
        ' Results are sorted by village, then name and last name, and A.STATUS_AF is renamed
        ' STATUS_AF_X, the name DisplayData2 reads for its colour rule.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE", "m_ncdscreen A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE IFNULL(A.STATUS_AF,'') <> '8' AND DATE_SERV = '" & CrtVal.Replace("\", "\\").Replace("'", "''") & "' ORDER BY C.VILLAGE,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' Label17 shows the number of records returned for the day, which is the number of
            ' rows in ListView2.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
