' Lists people whose rows in my_epi have a vaccine type with no matching m_epi record for the same
' person, and lets the user copy chosen rows into m_epi. Load only builds the three list layouts
' and enables Timer1, whose first tick runs Showdata to fill ListView2 and the report table in
' dsRpt. Selecting or clicking a person in ListView2 stores its PID in pPID. ShowData2 and
' ShowData3 then use pPID to fill ListView1 with that person's my_epi rows and ListView3 with
' their current m_epi rows. cmdAdd_Click inserts the checked ListView1 rows, hidden columns
' included, into m_epi and refreshes either every list or just the two detail lists.
Imports MySql.Data.MySqlClient

Public Class frmEPIother

    Private Sub frmEPIother_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label5.Text = ""
        With ListView1
            ' The narrow first column holds the raw DATE_SERV text from the query; cmdAdd_Click
            ' writes SubItems(0) back unchanged as m_epi.DATE_SERV, while the next column shows
            ' the converted date.
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            ' Zero width hides this column, but cmdAdd_Click reads it as SubItems(6) to get the
            ' raw place code for the insert, so this column order must stay in step with
            ' DisplayData and cmdAdd_Click.
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The ListView2 selection handlers read SubItems(0) as the PID and SubItems(3) as the
        ' display name, so PID must stay first and the name fourth; HN, CID and the service unit
        ' are filled but hidden by zero width.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ได้รับ", 0, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            ' ListView3 mirrors ListView1 column for column, except that the raw date column is
            ' hidden instead of narrow.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True


        ' Showdata is not called here; the first Timer1 tick runs it after Load has returned, from
        ' the message loop.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Filled by DisplayData2 with one table of report rows per run of Showdata; it is replaced
    ''' only when the query returns rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor
        ' The left join to m_epi on the same PID and vaccine type plus C.PID IS NULL keeps only
        ' my_epi rows whose vaccine type has no m_epi record for that person; GROUP BY B.PID then
        ' folds them to one row per person, and which of that person's rows supplies HN, CID and
        ' VACCINEPLACE is not fixed by the query.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.VACCINEPLACE", _
                                                     "my_epi A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_epi C ON(B.PID = C.PID AND A.VACCINETYPE = C.VACCINETYPE ) ", _
                                                     " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME")

        ' With no rows DisplayData2 is skipped, so dsRpt keeps the table from the previous run.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)

            ' The "#,##0" format groups thousands, so 1234 rows show as "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds ListView2 and a parallel report table in one pass, so each list item and report row
    ''' carry the same PID, HN, decoded CID, name, address and hospital name; each row makes its own
    ''' lookups for title, address and hospital name.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim objRow As System.Data.DataRow
        Dim objLVI As ListViewItem
        Dim HOSPCODE As String = ""
        Dim HN As String = ""
        Dim I_ID As String = ""
        Dim NAME As String = ""
        Dim hosname As String = ""
        Dim ADDRESS As String = ""
        Dim TITLE As String = ""
        Dim Result As String = ""
        Dim tmp As String = ""
        ' Fifteen string columns are defined but only FIELD1 to FIELD8 are set below; the rest
        ' stay null in every row.
        Dim dtRpt As New DataTable
        dtRpt.Clear()

        Dim Column0 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Column1 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Column2 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Column3 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Column4 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Column5 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Column6 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Column7 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Column8 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Column9 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim Column10 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim Column11 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim Column12 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim Column13 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim Column14 As New DataColumn("FIELD15", Type.GetType("System.String"))


        dtRpt.Columns.Add(Column0)
        dtRpt.Columns.Add(Column1)
        dtRpt.Columns.Add(Column2)
        dtRpt.Columns.Add(Column3)
        dtRpt.Columns.Add(Column4)
        dtRpt.Columns.Add(Column5)
        dtRpt.Columns.Add(Column6)
        dtRpt.Columns.Add(Column7)
        dtRpt.Columns.Add(Column8)
        dtRpt.Columns.Add(Column9)
        dtRpt.Columns.Add(Column10)
        dtRpt.Columns.Add(Column11)
        dtRpt.Columns.Add(Column12)
        dtRpt.Columns.Add(Column13)
        dtRpt.Columns.Add(Column14)
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For L1 As Integer = 0 To ds.Tables(0).Rows.Count - 1
                objRow = ds.Tables(0).Rows(L1)
                ' Clearing inside the loop still leaves exactly one table, because dtRpt is added
                ' once after the loop; an exception in the loop skips that add and leaves dsRpt
                ' with no tables.
                dsRpt.Tables.Clear()
                Dim rptRow As DataRow = dtRpt.NewRow()

                ' The item text is the PID, which becomes SubItems(0) and is what the selection
                ' handlers copy into pPID.
                objLVI = ListView2.Items.Add(objRow("PID"))
                If Not IsDBNull(objRow("HN")) Then
                    objLVI.SubItems.Add(objRow("HN"))
                Else
                    objLVI.SubItems.Add("-")
                End If
                If Not IsDBNull(objRow("CID")) Then
                    Try
                        ' A CID that ModEnCrypt.Decode rejects shows an error marker in the list
                        ' and leaves I_ID empty, so the report row gets an empty CID rather than
                        ' the marker.
                        objLVI.SubItems.Add(ModEnCrypt.Decode(objRow("CID")))
                        I_ID = ModEnCrypt.Decode(objRow("CID"))
                    Catch ex As Exception
                        objLVI.SubItems.Add("ข้อมูลผิดพลาด")
                        I_ID = ""
                    End Try
                Else
                    objLVI.SubItems.Add("-")
                End If
                If Not IsDBNull(objRow("PRENAME")) Then TITLE = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(objRow("PRENAME"))
                Try
                    ' If any name part fails to decode, the whole name cell is replaced by the
                    ' error marker and NAME is emptied for the report.
                    objLVI.SubItems.Add(TITLE & ModEnCrypt.Decode(objRow("NAME")) & " " & ModEnCrypt.Decode(objRow("LNAME")))
                    NAME = TITLE & ModEnCrypt.Decode(objRow("NAME")) & " " & ModEnCrypt.Decode(objRow("LNAME"))
                Catch ex As Exception
                    objLVI.SubItems.Add("ข้อมูลผิดพลาด")
                    NAME = ""
                End Try

                ' Address and hospital name are fetched per row by PID and place code, so a list
                ' of n people costs at least 2n extra lookups after the main query.
                ADDRESS = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(objRow("PID"))
                hosname = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(objRow("VACCINEPLACE"))
                objLVI.SubItems.Add(ADDRESS)
                objLVI.SubItems.Add(hosname)

                ' Index is the item's position after adding, so rows 0, 2, 4 get the tint and the
                ' list reads as alternating stripes.
                If objLVI.Index Mod 2 = 0 Then
                    objLVI.BackColor = Color.MintCream
                End If
                ' FIELD1 and FIELD2 carry the same title and service-unit heading on every row, so
                ' a report can take its header from any row.
                rptRow("FIELD1") = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบที่ซ้ำซ้อนกับหน่วยบริการอื่น"
                ' vHname has the abbreviation "รพ.สต." expanded to its full wording before it goes
                ' into the heading.
                rptRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                rptRow("FIELD3") = objRow("PID")
                rptRow("FIELD4") = objRow("HN")
                rptRow("FIELD5") = I_ID
                rptRow("FIELD6") = NAME
                rptRow("FIELD7") = ADDRESS
                rptRow("FIELD8") = hosname
                dtRpt.Rows.Add(rptRow)
            Next
            dsRpt.Tables.Add(dtRpt)
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message() + tmp + Result, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
 
    ''' <summary>
    ''' Timer1 is switched off within its first tick, so Showdata runs once per opening of the form.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100 ' Wait 100ms
        Showdata()
        Timer1.Enabled = False  ' We only want this timer to fire a single time.
    End Sub

    ''' <summary>
    ''' Does the same work as ListView2_ItemSelectionChanged, so a mouse click that also changes the
    ''' selection loads the detail lists twice.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Dim i As Integer
        ' With several items selected the last one wins; with none selected pPID keeps its
        ' previous value and the detail lists are reloaded for that person.
        For i = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems(i)
                pPID = .SubItems(0).Text
                Label5.Text = .SubItems(3).Text
            End With
        Next
        ShowData2()
        ShowData3()
    End Sub
    Private Sub ShowData2()
        ' Returns every my_epi row for the selected person in service-date order; VACCINETYPE2 is
        ' the matching m_epi vaccine type when one exists and an empty string otherwise, which
        ' DisplayData uses to mark rows already recorded.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.DATE_SERV,A.VACCINETYPE,A.VACCINEPLACE,BIRTH,IFNULL(C.VACCINETYPE,'') AS VACCINETYPE2", _
                                                     " my_epi A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_epi C ON(B.PID = C.PID AND A.VACCINETYPE = C.VACCINETYPE)", _
                                                     " WHERE B.PID = '" & SqlText(pPID) & "' AND B.STATUS_AF <> '8'  ORDER BY A.DATE_SERV ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label6.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label6.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per row; cells are added in a fixed order (raw date, formatted
    ''' date, age, vaccine code, vaccine name, place text, raw place) that cmdAdd_Click relies on by
    ''' index.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim i As Integer
        Dim objRow As System.Data.DataRow
        Dim objLVI As ListViewItem
        Dim tmpage As String = ""
        Dim age As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                objRow = ds.Tables(0).Rows(i)
                If objRow("DATE_SERV") <> "" Then
                    objLVI = ListView1.Items.Add(objRow("DATE_SERV"))
                    ' The first four characters are added to 543 as a number and joined to the
                    ' month and day, e.g. "20240115" becomes "25670115"; ParseExact then reads
                    ' that year through the current culture's calendar, so the shown date depends
                    ' on that culture.
                    Dim DATE_SERV As DateTime = DateTime.ParseExact((objRow("DATE_SERV").ToString.Substring(0, 4) + 543) & objRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    objLVI.SubItems.Add(DATE_SERV.ToString("d MMM yyyy"))
                Else
                    objLVI = ListView1.Items.Add("")
                    objLVI.SubItems.Add("")
                End If


                If IsDBNull(objRow("BIRTH")) Then
                    objLVI.SubItems.Add("")
                ElseIf objRow("BIRTH") <> "" Then
                    Dim tmp As String = (objRow("BIRTH").ToString.Substring(0, 4) + 543) & objRow("BIRTH").ToString.Substring(4, 4)
                    Dim BIRTH As DateTime = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    ' The age is worked out only when CheckDate accepts the birth date written as
                    ' dd/MM/yyyy; otherwise the age cell is left empty.
                    If CheckDate(BIRTH.ToString("dd/MM/yyyy")) Then
                        Dim tmp2 As String = (objRow("DATE_SERV").ToString.Substring(0, 4) + 543) & objRow("DATE_SERV").ToString.Substring(4, 4)
                        Dim DATE_SERV As DateTime = DateTime.ParseExact(tmp2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim vBIRTH As DateTime = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim years As Integer = 0
                        Dim months As Integer = 0
                        Dim days As Integer = 0
                        Dim ageFixed As String = Nothing
                        ' A TimeSpan turned into a DateTime counts from 1 January of year 1, so
                        ' subtracting 1 from year, month and day yields the age; for example a
                        ' 439-day gap lands on 16 March of year 2 and shows as "1/2/15".
                        If vBIRTH < DATE_SERV Then
                            Dim difference As TimeSpan = DATE_SERV - vBIRTH
                            Dim dt As DateTime = New DateTime(difference.Ticks)
                            years = dt.Year - 1
                            months = dt.Month - 1
                            days = dt.Day - 1
                            tmpage = years.ToString & "/" & months.ToString & "/" & days.ToString
                        Else
                            ' A service date on or before the birth date shows as zero age rather
                            ' than a negative span.
                            tmpage = "0/0/0"
                        End If
                        objLVI.SubItems.Add(tmpage)
                    Else
                        objLVI.SubItems.Add("")
                        tmpage = ""
                    End If
                Else
                        tmpage = "ไม่มีข้อมูล"
                        objLVI.SubItems.Add("")
                End If

                ' A null vaccine code still adds two empty cells, so the later cells keep the
                ' positions cmdAdd_Click reads by index.
                If Not IsDBNull(objRow("VACCINETYPE")) Then
                    objLVI.SubItems.Add(objRow("VACCINETYPE"))
                    objLVI.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(objRow("VACCINETYPE")))

                Else
                    objLVI.SubItems.Add("")
                    objLVI.SubItems.Add("")
                End If
                If Not IsDBNull(objRow("VACCINEPLACE")) Then
                    ' The visible place cell shows "code : hospital name", while the next hidden
                    ' cell keeps the bare code for cmdAdd_Click.
                    objLVI.SubItems.Add(objRow("VACCINEPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(objRow("VACCINEPLACE")))

                    objLVI.SubItems.Add(objRow("VACCINEPLACE"))
                Else
                    objLVI.SubItems.Add("")
                    objLVI.SubItems.Add("")
                End If

                If objLVI.Index Mod 2 = 0 Then
                    objLVI.BackColor = Color.MintCream
                End If
                ' Checked after the stripe, so a row whose vaccine type already exists in m_epi
                ' for this person turns light green whatever its position; rows without a match
                ' compare against the empty VACCINETYPE2 and keep their stripe.
                If objRow("VACCINETYPE2") = objRow("VACCINETYPE") Then
                    objLVI.BackColor = Color.LightGreen
                End If


            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Lists the person's m_epi records other than those with STATUS_AF '8', which includes rows
    ''' written by cmdAdd_Click with STATUS_AF '1'.
    ''' </summary>
    Private Sub ShowData3()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.DATE_SERV,A.VACCINETYPE,A.VACCINEPLACE,BIRTH", _
                                                     "m_epi A JOIN m_person B ON(A.PID = B.PID)  ", _
                                                     " WHERE A.PID = '" & SqlText(pPID) & "' AND A.STATUS_AF <> '8'  ORDER BY A.DATE_SERV ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
            Label7.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView3.Items.Clear()
            Label7.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Same row layout and age calculation as DisplayData but for ListView3, without the
    ''' light-green marking, since these rows come from m_epi itself.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim i As Integer
        Dim objRow As System.Data.DataRow
        Dim objLVI As ListViewItem
        Dim tmpage As String = ""
        Dim age As String = ""
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                objRow = ds.Tables(0).Rows(i)
                If objRow("DATE_SERV") <> "" Then
                    objLVI = ListView3.Items.Add(objRow("DATE_SERV"))
                    Dim DATE_SERV As DateTime = DateTime.ParseExact((objRow("DATE_SERV").ToString.Substring(0, 4) + 543) & objRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    objLVI.SubItems.Add(DATE_SERV.ToString("d MMM yyyy"))
                Else
                    objLVI = ListView3.Items.Add("")
                    objLVI.SubItems.Add("")
                End If


                If IsDBNull(objRow("BIRTH")) Then
                    objLVI.SubItems.Add("")
                ElseIf objRow("BIRTH") <> "" Then
                    Dim tmp As String = (objRow("BIRTH").ToString.Substring(0, 4) + 543) & objRow("BIRTH").ToString.Substring(4, 4)
                    Dim BIRTH As DateTime = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    If CheckDate(BIRTH.ToString("dd/MM/yyyy")) Then
                        Dim tmp2 As String = (objRow("DATE_SERV").ToString.Substring(0, 4) + 543) & objRow("DATE_SERV").ToString.Substring(4, 4)
                        Dim DATE_SERV As DateTime = DateTime.ParseExact(tmp2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim vBIRTH As DateTime = DateTime.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim years As Integer = 0
                        Dim months As Integer = 0
                        Dim days As Integer = 0
                        Dim ageFixed As String = Nothing
                        If vBIRTH < DATE_SERV Then
                            Dim difference As TimeSpan = DATE_SERV - vBIRTH
                            Dim dt As DateTime = New DateTime(difference.Ticks)
                            years = dt.Year - 1
                            months = dt.Month - 1
                            days = dt.Day - 1
                            tmpage = years.ToString & "/" & months.ToString & "/" & days.ToString
                        Else
                            tmpage = "0/0/0"
                        End If
                        objLVI.SubItems.Add(tmpage)
                    Else
                        objLVI.SubItems.Add("")
                        tmpage = ""
                    End If
                Else
                    tmpage = "ไม่มีข้อมูล"
                    objLVI.SubItems.Add("")
                End If

                If Not IsDBNull(objRow("VACCINETYPE")) Then
                    objLVI.SubItems.Add(objRow("VACCINETYPE"))
                    objLVI.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(objRow("VACCINETYPE")))

                Else
                    objLVI.SubItems.Add("")
                    objLVI.SubItems.Add("")
                End If
                If Not IsDBNull(objRow("VACCINEPLACE")) Then
                    objLVI.SubItems.Add(objRow("VACCINEPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(objRow("VACCINEPLACE")))

                    objLVI.SubItems.Add(objRow("VACCINEPLACE"))
                Else
                    objLVI.SubItems.Add("")
                    objLVI.SubItems.Add("")
                End If

                If objLVI.Index Mod 2 = 0 Then
                    objLVI.BackColor = Color.MintCream
                End If

            Next
            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Dim tmpAll As Integer = 0
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Subtracts 543 from the first four characters of the server date text as a number and
        ' keeps the ten characters after them; e.g. a leading "2567" becomes "2024".
        Dim daterec As String = CStr(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Dim objLVI As ListViewItem
        For Each objLVI In ListView1.Items
            If objLVI.Checked Then
                Dim VACCINETYPE As String = ""
                ' SubItems(3) is the vaccine code cell filled by DisplayData; SubItems(0) and
                ' SubItems(6) used in the insert are the raw date and the raw place code.
                VACCINETYPE = objLVI.SubItems(3).Text
                ' Only vaccine types marked DUP = '1' in l_vaccinetype are checked for an existing
                ' m_epi record; other types can be inserted again for the same person.
                Dim dsc As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_epi A JOIN l_vaccinetype B ON(A.VACCINETYPE = B.VACCINE_CODE)", _
                                                              " WHERE DUP = '1' AND PID = '" & SqlText(pPID) & "' AND VACCINETYPE = '" & SqlText(VACCINETYPE) & "' AND A.STATUS_AF <> '8'")


                If dsc.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากมีการบันทึกข้อมูลไว้แล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Leaving here stops the loop at the first blocked item, so checked items
                    ' earlier in the list are already inserted while later ones are not, and the
                    ' lists are not refreshed.
                    Exit Sub
                End If
                ' SEQ is written as an empty string and STATUS_AF as '1'; D_UPDATE takes daterec,
                ' the one value here not passed through SqlText.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                            "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "'" & _
                            ",'" & "" & "','" & SqlText(objLVI.SubItems(0).Text) & "','" & SqlText(VACCINETYPE) & "','" & SqlText(objLVI.SubItems(6).Text) & "'" & _
                            ",'" & SqlText(vPROVIDER_ID) & "','" & daterec & "','" & SqlText(vUSERID) & "','1'")
            End If
        Next
        ' When CheckBox1 is ticked the person list is rebuilt, so a person whose missing vaccine
        ' types are now all in m_epi drops out; the detail lists and labels are reset because the
        ' previous selection may no longer be listed.
        If CheckBox1.Checked = True Then
            Showdata()
            ListView1.Items.Clear()
            ListView3.Items.Clear()
            Label5.Text = ""
            Label6.Text = "จำนวน 0 รายการ"
            Label7.Text = "จำนวน 0 รายการ"
        Else

            ' Otherwise only the selected person's two detail lists are reloaded, so rows whose
            ' type was just inserted turn light green in ListView1 and the new records appear in
            ' ListView3.
            ShowData2()
            ShowData3()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every selection change, including the deselection of the previously selected item,
    ''' so one click can reload the detail lists more than once.
    ''' </summary>
    Private Sub ListView2_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged
        Dim i As Integer = 0
        For i = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems(i)
                pPID = .SubItems(0).Text
                Label5.Text = .SubItems(3).Text
            End With
        Next
        ShowData2()
        ShowData3()
    End Sub
    Dim dsRpt2 As New DataSet
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Returns "" for Nothing and otherwise lets MySqlHelper.EscapeString escape quotes and
    ''' backslashes, so the result can sit between single quotes in the SQL text built throughout
    ''' this form.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function
End Class
