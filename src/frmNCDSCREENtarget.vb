''' <summary>
''' Lists the people targeted for diabetes and blood-pressure risk screening within a chosen date
''' range, and builds a dataset for printing that list. A Process click first runs UpdateNCD_OLD,
''' which re-flags m_ncdscreen so each person's latest screening is marked when it falls in the
''' range. ShowData then builds a MySQL filter from the village, sex, age, status and volunteer
''' controls and passes the rows to DisplayData. DisplayData fills ListView1 and rebuilds the single
''' table in dsRpt, which the print button hands to a local report. Picker dates are in Buddhist-era
''' years and are shifted by 543 to the Gregorian yyyyMMdd strings the database holds, which are
''' kept in tmpDate1 and tmpDate2 for the later steps.
''' </summary>
Public Class frmNCDSCREENtarget
    ''' <summary>
    ''' Holds the one report table built by DisplayData or Print1; cmdPrintReport1 reads Tables(0),
    ''' so a Process run that returned rows must come before printing.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without As, so it is typed Object and its Name and value members are bound late;
    ''' the same instance is reused on each print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' End of the range as a Gregorian yyyyMMdd string, set by UpdateNCD_OLD and ShowData and
    ''' compared as text in DisplayData; the fixed width keeps text order equal to date order.
    ''' </summary>
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Start of the range, in the same Gregorian yyyyMMdd form as tmpDate2.
    ''' </summary>
    Dim tmpDate1 As String = ""
    ''' <summary>
    ''' Fills the village list and sets up the twenty ListView columns, whose order DisplayData must
    ''' follow subitem by subitem.
    ''' </summary>
    Private Sub frmNCDSCREENtarget_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The date labels stay blank until ShowData writes the chosen range into them; the report
        ' header later copies their text.
        Label4.Text = ""
        Label5.Text = ""
        'หมู่บ้าน
        Dim dsVill As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The query above gives each village a TV key made of the tambol id joined with the
        ' village number, or with the village name for rows whose VILLAGE is '00'; ShowData tells
        ' the two forms apart by length. VILLANAME+0 makes MySQL sort that column as a number.
        If dsVill.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsVill.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' Selecting the first entry means SelectedValue is set when chkVill is ticked;
                ' with no rows the combo gets no data source.
                .SelectedIndex = 0
            End With
        End If
        'Set Columns Listview1
        With ListView1
            ' Width 0 hides ROWID, the screening row key, which ListView1_DoubleClick reads back
            ' through SubItems(0); it is empty for people with no screening row.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            ' Hidden raw yyyyMMdd service date, followed by the visible Buddhist-era formatted
            ' date in the next column.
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
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub
    ''' <summary>
    ''' UpdateNCD_OLD must run before ShowData because the status filters read the NCD_OLD flags it
    ''' writes for the current range.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        UpdateNCD_OLD()
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Recomputes NCD_OLD so that '1' marks, for each person, only the newest screening that does
    ''' not have STATUS_AF '8', and only when its date lies inside the picked range.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        'แปลง ปี พ.ศ. เป็น ปี ค.ศ. เพื่อไปค้นหาข้อมูลใน DataBase 
        'ซึ่งเก็บเป็น ค.ศ.
        'DateTimePicker1        DateTimePicker2
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Same conversion for the end date; both bounds are inclusive in the update below.
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)


        '##################### UPDATE NCD_OLD ############
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")

        'UPDATE m_screen นอกช่วงเวลา (ที่คัดกรองแล้ว 1 ปี แต่คัดกรองใหม่ในช่วงเวลา)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8'  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")

    End Sub
    ''' <summary>
    ''' Builds the target-list query from the form controls, runs it and hands the rows to
    ''' DisplayData, or clears the list when nothing matches.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        'แปลง ปี พ.ศ. เป็น ปี ค.ศ. เพื่อไปค้นหาข้อมูลใน DataBase 
        'ซึ่งเก็บเป็น ค.ศ.
        'DateTimePicker1        DateTimePicker2
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        'ปีงบประมาณปัจจุบัน ซึ่งไม่สนใจเดือน ปื =2557 , ปี = 2558
        Dim YearsBUD As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpDate As DataSet
        Dim chkvillage As String = ""
        Dim chkDateMonth As String = ""
        Dim chkSex As String = ""
        Dim chkDateMonth1 As String = ""

        '#########################################  Section III: รายงาน
        If chkVill.Checked = True Then
            ' Values longer than four characters are taken as the tambol-plus-name keys built at
            ' load for VILLAGE '00' rows, so they are matched against VILLANAME instead of
            ' VILLAGE.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                chkvillage = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
                chkDateMonth = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                chkvillage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
                chkDateMonth = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If
        End If

        ' With neither sex option on, no sex condition is added and both sexes are listed.
        If optMale.Checked = True Then
            chkSex = " AND SEX = '1' "
        ElseIf optFemale.Checked = True Then
            chkSex = " AND SEX = '2' "
        Else
            chkSex = ""
        End If

        ' All targets: people whose latest screening is flagged, plus people with no screening row
        ' or only out-of-range ones who have no flagged row anywhere. This combines the optShow2
        ' and optShow3 conditions.
        If optShow1.Checked = True Then 'All
            chkDateMonth1 = " AND (NCD_OLD = '1' OR ((DATE_SERV < " & tmpDate1 & " OR DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1')) "
        ElseIf optShow2.Checked = True Then 'เฉพาะที่คัดกรองแล้ว
            ' Screened in range. UpdateNCD_OLD flags only in-range latest rows, so NCD_OLD = '1'
            ' already implies the date test here.
            chkDateMonth1 = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND NCD_OLD = '1') AND B.ROWID IS NOT NULL"
        ElseIf optShow3.Checked = True Then 'เฉพาะที่ยังไม่คัดกรอง
            ' Not yet screened: the joined screening is absent or outside the range, and the NOT
            ' IN drops anyone with a flagged row, so a person with both an old and a current
            ' screening is not listed here.
            chkDateMonth1 = " AND ((DATE_SERV < " & tmpDate1 & " OR DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1') "
        ElseIf optShow4.Checked = True Then 'คัดกรองแล้ว แต่ไม่ผ่านการตรวจสอบ ข้อมูลไม่ครบ
            ' Screened in range with STATUS_AF '0' on the screening row; these are the rows
            ' DisplayData paints orange.
            chkDateMonth1 = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")) AND B.STATUS_AF = '0' "
        End If

        ' These labels are formatted in the current culture and are copied into FIELD2 of each
        ' report row.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        'แสดงรายการ
        Dim chkAgeStr As String = ""
        ' The chosen value goes straight into the SQL as the minimum age, in whole years, at the
        ' end date.
        If optAge1.Checked = True Then 'เกิน 35 ปี
            chkAgeStr = "35"
        Else
            chkAgeStr = "15"
        End If

        Dim wLStr5 As String = ""
        ' When ticked, only people whose VHVID is '1' are kept; IFNULL turns a missing value into
        ' '' so it fails the test instead of yielding NULL.
        If CheckBox1.Checked = True Then
            wLStr5 = " AND IFNULL(A.VHVID,'') = '1' "
        Else
            wLStr5 = ""
        End If

        ' The age test counts full years at tmpDate2: the year difference, minus 1 when the end
        ' date's month-day comes before the birthday. Example: end 20240315 and birth 19890601
        ' give 2024 - 1989 = 35, then '00-03-15' < '00-06-01' subtracts 1, so 34 fails the 35
        ' limit but passes 15. The LEFT JOIN keeps people with no screening row, whose B columns
        ' come back null, and GROUP BY PID leaves one row per person.
        tmpDate = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=  " & chkAgeStr & ") AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & chkSex & chkvillage & chkDateMonth1 & wLStr5 & " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8')   GROUP BY PID ORDER BY DATE_SERV DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If tmpDate.Tables(0).Rows.Count > 0 Then
            DisplayData(tmpDate)
            ' The #,##0 pattern groups thousands, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & tmpDate.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per row and builds a sixteen-column table that replaces the
    ''' one in dsRpt. Each row must add exactly one subitem per column set up at load, so every null
    ''' or failing branch adds placeholder text. The chk variables carry the same values into the
    ''' report row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArray As String() = Nothing
        Dim PrenameLStr As String = ""
        Dim i As Integer
        Dim lvItem As ListViewItem = Nothing
        Dim chkAge As String
        Dim chkBMI As String
        Dim chkNameTmp As String
        Dim chkPers As String
        Dim chkAddr As String = ""
        Dim chkDateServ As String
        Dim chkInterval As String
        Dim chkPID As String = ""

        Dim MyTable As DataTable = New DataTable

        MyTable.Clear()

        ' All sixteen FIELD columns are strings; the row fill below writes to them by these names.
        Dim rID As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim rID2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim rID3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim rID4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim rID5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim rID6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim rID7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim rID8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim rID9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim rID10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim rID11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim rID12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim rID13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim rID14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim rID15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim rID16 As New DataColumn("FIELD16", Type.GetType("System.String"))

        MyTable.Columns.Add(rID)
        MyTable.Columns.Add(rID2)
        MyTable.Columns.Add(rID3)
        MyTable.Columns.Add(rID4)
        MyTable.Columns.Add(rID5)
        MyTable.Columns.Add(rID6)
        MyTable.Columns.Add(rID7)
        MyTable.Columns.Add(rID8)
        MyTable.Columns.Add(rID9)
        MyTable.Columns.Add(rID10)
        MyTable.Columns.Add(rID11)
        MyTable.Columns.Add(rID12)
        MyTable.Columns.Add(rID13)
        MyTable.Columns.Add(rID14)
        MyTable.Columns.Add(rID15)
        MyTable.Columns.Add(rID16)

        chkNameTmp = ""
        chkAge = ""
        chkAddr = ""
        chkPers = ""
        chkDateServ = ""
        chkInterval = ""
        chkBMI = ""
        Try
            ' Clearing first and wrapping the loop in BeginUpdate/EndUpdate stops the control from
            ' redrawing after each added item.
            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                'ListViewแสดงข้อมูล
                Dim myRow As DataRow = ds.Tables(0).Rows(i)

                ' dsRpt is emptied on each pass and gets its table only after the loop, so an
                ' exception mid-loop leaves dsRpt with no table.
                dsRpt.Tables.Clear()

                Dim R1 As DataRow = MyTable.NewRow

                ' The first column takes ROWID from the screening row; for people never screened
                ' it is null and becomes an empty string.
                If Not IsDBNull(myRow("ROWID")) Then
                    lvItem = ListView1.Items.Add(myRow("ROWID"))
                Else
                    lvItem = ListView1.Items.Add("")
                End If

                'ID ผู้ป่วย PID
                If Not IsDBNull(myRow("PID")) Then
                    lvItem.SubItems.Add(myRow("PID"))
                    ' Remembered so that the error box title names the last person reached.
                    chkPID = myRow("PID")
                Else
                    lvItem.SubItems.Add("-")
                End If

                'HN เลขที่บัตร hn
                If Not IsDBNull(myRow("HN")) Then lvItem.SubItems.Add(myRow("HN")) Else lvItem.SubItems.Add("-")

                'CardID บัตรประชาชน cid
                If Not IsDBNull(myRow("CID")) Then
                    Try
                        ' CID is stored encoded; if decoding fails, the list shows the error text
                        ' and the report field is blank.
                        lvItem.SubItems.Add(ModEnCrypt.Decode(myRow("CID")))
                        chkPers = ModEnCrypt.Decode(myRow("CID"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        chkPers = ""
                    End Try

                Else
                    lvItem.SubItems.Add("-")
                End If

                'name-surname ชื่อ - นามสกุล prename+name+lname
                If Not IsDBNull(myRow("PRENAME")) Then PrenameLStr = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(myRow("PRENAME"))
                ' The title, the decoded first name and the decoded last name are joined; any
                ' decode failure replaces the whole name with the error text.
                Try
                    lvItem.SubItems.Add(PrenameLStr & ModEnCrypt.Decode(myRow("NAME")) & " " & ModEnCrypt.Decode(myRow("LNAME")))
                    chkNameTmp = PrenameLStr & ModEnCrypt.Decode(myRow("NAME")) & " " & ModEnCrypt.Decode(myRow("LNAME"))

                Catch ex As Exception
                    lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    chkNameTmp = ""
                End Try

                ' Birth date and age fill two columns, so every branch here adds two subitems.
                If IsDBNull(myRow("BIRTH")) Then
                    lvItem.SubItems.Add("ไม่มีข้อมูล")
                    lvItem.SubItems.Add("")
                Else
                    Try
                        ' BIRTH is stored in Gregorian years; adding 543 gives the Buddhist-era
                        ' year that the current culture parses, the reverse of the picker
                        ' conversion. Example: 19800515 becomes 2523 joined with 0515, giving
                        ' 25230515.
                        Dim Cyears = CDbl(myRow("BIRTH").ToString.Substring(0, 4)) + 543
                        Dim Cmonths = myRow("BIRTH").ToString.Substring(4, 4)

                        Dim veryOld = Cyears & Cmonths

                        Dim y As Integer
                        Dim m As Integer
                        Dim d As Integer

                        ' ModEnCrypt.CheckDate gets the parsed date as dd/MM/yyyy; when it returns
                        ' False, both columns are left blank.
                        If ModEnCrypt.CheckDate(DateTime.ParseExact(veryOld, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            Dim t1 As DateTime = DateTime.ParseExact(veryOld, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            y = 0
                            m = 0
                            d = 0

                            Dim sAge As String = Nothing
                            If t1 < Date.Now Then
                                ' The elapsed time becomes a DateTime counted from 1 January of
                                ' year 1, so its year, month and day, each minus one, give the
                                ' age. Example: 40 days gives 0001-02-10, which is 0 years, 1
                                ' month and 9 days.
                                Dim ts As TimeSpan = Date.Now - t1
                                Dim dtDateTime As DateTime = New DateTime(ts.Ticks)
                                y = dtDateTime.Year - 1
                                m = dtDateTime.Month - 1
                                d = dtDateTime.Day - 1
                                sAge = y.ToString() & " ปี " & m.ToString() & " เดือน " & d.ToString & " วัน "
                                chkAge = y.ToString()
                            Else
                                ' A birth date at or after the present time puts this text in the
                                ' age column and in the report age field.
                                sAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                chkAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            lvItem.SubItems.Add(DateTime.ParseExact(veryOld, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                            lvItem.SubItems.Add(sAge)

                        Else
                            lvItem.SubItems.Add("")
                            lvItem.SubItems.Add("")
                        End If
                    Catch ex As Exception
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End Try
                End If

                ' VILLAGE '00' rows show the village name after the house number. Otherwise the
                ' village number loses its leading zeros, so house 12 in village '03' reads 12
                ' หมู่ 3.
                If Not IsDBNull(myRow("HOUSE")) Then
                    If myRow("VILLAGE") = "00" Then
                        lvItem.SubItems.Add(myRow("HOUSE") & " " & myRow("VILLANAME"))
                        chkAddr = myRow("HOUSE") & " หมู่ " & myRow("VILLANAME")
                    Else
                        lvItem.SubItems.Add(myRow("HOUSE") & " หมู่ " & CInt(myRow("VILLAGE")).ToString("0"))
                        chkAddr = myRow("HOUSE") & " หมู่ " & CInt(myRow("VILLAGE")).ToString("0")
                    End If
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                    chkAddr = ""
                End If

                ' Fills two columns: the raw value in the hidden DATE_SERV column and a
                ' Buddhist-era formatted date; DATE_SERV is read as Gregorian yyyyMMdd text and
                ' shifted by 543, as BIRTH is.
                If Not IsDBNull(myRow("DATE_SERV")) Then
                    If myRow("DATE_SERV") <> "" Then
                        'วันที่ผลตรวจ DATE_SERV
                        lvItem.SubItems.Add(myRow("DATE_SERV"))
                        lvItem.SubItems.Add(DateTime.ParseExact(CDbl(myRow("DATE_SERV").ToString().Substring(0, 4)) + 543 & myRow("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        chkDateServ = DateTime.ParseExact(CDbl(myRow("DATE_SERV").ToString().Substring(0, 4)) + 543 & myRow("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End If
                Else
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                End If

                'น้ำหนัก WEIGHT
                If Not IsDBNull(myRow("WEIGHT")) Then lvItem.SubItems.Add(myRow("WEIGHT")) Else lvItem.SubItems.Add("ไม่บันทึก")

                '>>ส่วนสูง HEIGHT
                If Not IsDBNull(myRow("HEIGHT")) Then
                    ' BMI is weight divided by the square of height in metres. Example: 60 kg and
                    ' 160 cm give 60 / (1.6 * 1.6) = 23.4375, shown as 23.44. If the division
                    ' throws, the error text fills the BMI column so the column count stays right.
                    lvItem.SubItems.Add(myRow("HEIGHT"))
                    'คำนวณ (BMI) Body Mass Index    ดัชนีบ่งชี้มวลกาย
                    ' สูตรคำนิยามดัชนีมวลกาย (BMI) = น้ำหนักเป็นกิโลกรัม / ส่วนสูงเป็นเมตรยกกำลังสอง

                    Try
                        'BMI = น้ำหนักตัว / (ส่วนสูง/100 * ส่วนสูง/100)
                        Dim strTmpBMI As Double = myRow("WEIGHT") / ((myRow("HEIGHT") / 100) * (myRow("HEIGHT") / 100))

                        chkBMI = strTmpBMI.ToString("0.00")
                        lvItem.SubItems.Add(chkBMI)
                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try

                Else
                    ' Without a height, both the height column and the BMI column get the
                    ' not-recorded text.
                    lvItem.SubItems.Add("ไม่บันทึก")
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                'เส้นรอบเอว WAIST_CM
                If Not IsDBNull(myRow("WAIST_CM")) Then lvItem.SubItems.Add(myRow("WAIST_CM")) Else lvItem.SubItems.Add("ไม่บันทึก")
                ' A reading needs both numbers to be shown as systolic/diastolic; otherwise the
                ' column gets the not-recorded text.
                If Not IsDBNull(myRow("SBP_1")) And Not IsDBNull(myRow("DBP_1")) Then
                    lvItem.SubItems.Add(myRow("SBP_1") & "/" & myRow("DBP_1"))
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(myRow("SBP_2")) And Not IsDBNull(myRow("DBP_2")) Then
                    lvItem.SubItems.Add(myRow("SBP_2") & "/" & myRow("DBP_2"))
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                ' SBP_1=BP1 : DBP_1=BP2 : SBP_2=BP3 : DBP_2=BP4
                'ระดับน้ำตาล BSLEVEL
                If Not IsDBNull(myRow("BSLEVEL")) Then lvItem.SubItems.Add(myRow("BSLEVEL")) Else lvItem.SubItems.Add("ไม่บันทึก")

                'วิธีตรวจ BSTEST
                If Not IsDBNull(myRow("BSTEST")) Then
                    ' BSTEST codes 1 to 4 map to the labels shown; any other value leaves the cell
                    ' empty.
                    If myRow("BSTEST") = "1" Then
                        lvItem.SubItems.Add("FPG")
                    ElseIf myRow("BSTEST") = "2" Then
                        lvItem.SubItems.Add("PG")
                    ElseIf myRow("BSTEST") = "3" Then
                        lvItem.SubItems.Add("CFPG")
                    ElseIf myRow("BSTEST") = "4" Then
                        lvItem.SubItems.Add("CPG")
                    Else
                        lvItem.SubItems.Add("")
                    End If
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                'ผู้ให้บริการ PROVIDER
                If Not IsDBNull(myRow("PROVIDER")) Then
                    ' Provider and screening-place codes are turned into names by lookups in
                    ' ClsBusiness.Lc_Business.
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(myRow("PROVIDER")))
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                'สถานบริการ SCREENPLACE
                If Not IsDBNull(myRow("SCREENPLACE")) Then
                    lvItem.SubItems.Add(myRow("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(myRow("SCREENPLACE")))
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                End If

                'เปลี่ยนสีพื้นหลัง Listview
                If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.MintCream
                If IsDBNull(myRow("ROWID")) Then lvItem.BackColor = Color.LightPink
                If Not IsDBNull(myRow("ROWID")) Then lvItem.BackColor = Color.GreenYellow

                'หากนอกช่วงเวลา
                If Not IsDBNull(myRow("DATE_SERV")) Then
                    ' Plain text comparison works here because both sides are fixed-width yyyyMMdd
                    ' strings.
                    If myRow("DATE_SERV") < tmpDate1 Or myRow("DATE_SERV") > tmpDate2 Then lvItem.BackColor = Color.LightPink
                End If

                'หากไม่ผ่านการตรวจสอบ
                If Not IsDBNull(myRow("STATUS_AF_X")) Then
                    If myRow("STATUS_AF_X") = "0" Then lvItem.BackColor = Color.Orange
                End If

                'เติมข้อมูลสำหรับรายงาน
                R1("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                R1("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                R1("FIELD3") = (i + 1).ToString
                R1("FIELD4") = chkNameTmp
                R1("FIELD5") = chkPers
                ' PID, BSLEVEL, WAIST_CM, WEIGHT and HEIGHT are copied straight from the query
                ' row; FIELD10 joins both blood-pressure readings as s1/d1,s2/d2.
                R1("FIELD6") = myRow("PID")
                R1("FIELD7") = chkAge
                R1("FIELD8") = chkAddr
                R1("FIELD9") = chkDateServ
                R1("FIELD10") = myRow("SBP_1") & "/" & myRow("DBP_1") & "," & myRow("SBP_2") & "/" & myRow("DBP_2")
                R1("FIELD11") = myRow("BSLEVEL")
                R1("FIELD12") = chkBMI
                R1("FIELD13") = myRow("WAIST_CM")
                R1("FIELD15") = myRow("WEIGHT")
                R1("FIELD16") = myRow("HEIGHT")

                ' FIELD14 carries a report title that matches the status option used to build the
                ' query.
                If optShow1.Checked Then
                    R1("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงเบาหวานและความดันฯ"
                ElseIf optShow2.Checked Then
                    R1("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ดำเนินการคัดกรองแล้ว"
                ElseIf optShow3.Checked Then
                    R1("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ยังไม่ดำเนินการคัดกรอง"
                ElseIf optShow4.Checked Then
                    R1("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ  ที่ดำเนินการคัดกรองแล้ว แต่ข้อมูลไม่ผ่านการตรวจสอบ"
                End If
                MyTable.Rows.Add(R1)
            Next

            ListView1.EndUpdate()

            ' The finished table becomes the only table in dsRpt, which cmdPrintReport1 reads.
            dsRpt.Tables.Add(MyTable)

        Catch ex As Exception
            ' The title adds the PID of the last row that set chkPID, to help locate the record
            ' that failed.
            MessageBox.Show(ex.Message, "Error002-" & chkPID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a twelve-column report table in dsRpt from query rows of the same shape, without
    ''' touching the list; an empty table leaves dsRpt unchanged.
    ''' </summary>
    Private Sub Print1(ByVal ds As DataSet)
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strArray As String() = Nothing
            Dim PrenameLStr As String = ""
            Dim i As Integer
            Dim chkDate As String = ""

            Dim MyTable As DataTable = New DataTable

            MyTable.Clear()

            Dim rID As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim rID2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim rID3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim rID4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim rID5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim rID6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim rID7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim rID8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim rID9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim rID10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim rID11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim rID12 As New DataColumn("FIELD12", Type.GetType("System.String"))

            MyTable.Columns.Add(rID)
            MyTable.Columns.Add(rID2)
            MyTable.Columns.Add(rID3)
            MyTable.Columns.Add(rID4)
            MyTable.Columns.Add(rID5)
            MyTable.Columns.Add(rID6)
            MyTable.Columns.Add(rID7)
            MyTable.Columns.Add(rID8)
            MyTable.Columns.Add(rID9)
            MyTable.Columns.Add(rID10)
            MyTable.Columns.Add(rID11)
            MyTable.Columns.Add(rID12)

            Dim chkNameTmp As String = ""
            Dim PrenameCS As String = ""
            Dim chkAge As String = Nothing
            Dim chkPID As String = ""
            Try

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    Dim myRow As DataRow = ds.Tables(0).Rows(i)

                    dsRpt.Tables.Clear()

                    Dim R1 As DataRow = MyTable.NewRow

                    R1("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    R1("FIELD2") = "แสดงข้อมูลการคัดกรอง ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    R1("FIELD3") = (i + 1).ToString

                    If Not IsDBNull(myRow("PRENAME")) Then PrenameCS = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(myRow("PRENAME"))
                    Try
                        R1("FIELD4") = PrenameCS & ModEnCrypt.Decode(myRow("NAME")) & " " & ModEnCrypt.Decode(myRow("LNAME"))
                    Catch ex As Exception
                        R1("FIELD4") = "ข้อมูลผิดพลาด"
                    End Try

                    If Not IsDBNull(myRow("CID")) Then
                        Try
                            R1("FIELD5") = ModEnCrypt.Decode(myRow("CID"))
                        Catch ex As Exception
                            R1("FIELD5") = "ข้อมูลผิดพลาด"
                        End Try
                    Else
                        R1("FIELD5") = ""
                    End If
                    R1("FIELD6") = myRow("PID")
                    chkPID = myRow("PID")
                    If Not IsDBNull(myRow("BIRTH")) Then
                        ' Same +543 shift as in DisplayData, so the culture parses the Gregorian
                        ' BIRTH value as a Buddhist-era date.
                        Dim Cyears = CDbl(myRow("BIRTH").ToString.Substring(0, 4)) + 543
                        Dim Cmonths = myRow("BIRTH").ToString.Substring(4, 4)

                        Dim veryOld = Cyears & Cmonths

                        Dim dtBirth As DateTime = DateTime.ParseExact(veryOld, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim y As Integer
                        Dim m As Integer
                        Dim d As Integer
                        If ModEnCrypt.CheckDate(dtBirth.ToString("dd/MM/yyyy")) = True Then
                            Dim t1 As DateTime = DateTime.ParseExact(veryOld, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            y = 0
                            m = 0
                            d = 0

                            If t1 < Date.Now Then
                                Dim ts As TimeSpan = Date.Now - t1
                                Dim dtDateTime As DateTime = New DateTime(ts.Ticks)
                                y = dtDateTime.Year - 1
                                m = dtDateTime.Month - 1
                                d = dtDateTime.Day - 1
                                chkAge = y.ToString()
                            Else
                                chkAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                        Else
                            chkAge = ""
                        End If
                    End If

                    R1("FIELD7") = chkAge

                    '######################################################################
                    If Not IsDBNull(myRow("HOUSE")) Then
                        R1("FIELD8") = myRow("HOUSE") & " หมู่ " & CInt(myRow("VILLAGE")).ToString("0")
                    Else
                        R1("FIELD8") = ""
                    End If

                    ' FIELD9 is left unset when DATE_SERV is null.
                    If Not IsDBNull(myRow("DATE_SERV")) Then
                        R1("FIELD9") = DateTime.ParseExact(CDbl(myRow("DATE_SERV").ToString().Substring(0, 4)) + 543 & myRow("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    End If

                    ' With both readings the field is s1/d1,s2/d2; with only the first it is
                    ' s1/d1; a second reading without a first gives an empty field.
                    If Not IsDBNull(myRow("SBP_2")) And Not IsDBNull(myRow("DBP_2")) Then
                        If Not IsDBNull(myRow("SBP_1")) And Not IsDBNull(myRow("DBP_1")) Then
                            R1("FIELD10") = myRow("SBP_1") & "/" & myRow("DBP_1") & "," & (myRow("SBP_2") & "/" & myRow("DBP_2"))
                        Else
                            R1("FIELD10") = ""
                        End If
                    Else
                        If Not IsDBNull(myRow("SBP_1")) And Not IsDBNull(myRow("DBP_1")) Then
                            R1("FIELD10") = myRow("SBP_1") & "/" & myRow("DBP_1")
                        Else
                            R1("FIELD10") = ""
                        End If
                    End If

                    If Not IsDBNull(myRow("BSLEVEL")) Then
                        R1("FIELD11") = myRow("BSLEVEL")
                    Else
                        R1("FIELD11") = ""
                    End If

                    '######################################################################

                    MyTable.Rows.Add(R1)
                Next

                dsRpt.Tables.Add(MyTable)

            Catch ex As Exception
                MessageBox.Show(chkPID & ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Shows rptNcdTarget.rdlc from the Reports folder under the startup path and feeds it
    ''' dsRpt.Tables(0) under the data source name DataSet20F, which must match the dataset name the
    ''' report defines.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim RptMainName As New frmReportView
        Dim pramVar As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        RptMainName.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget.rdlc"
        RptMainName.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        RptMainName.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is set up but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            RptMainName.ShowDialog()

        End If
    End Sub
    ''' <summary>
    ''' Stores the hidden ROWID of the selected item in ModVariable.nROWID; when several items are
    ''' selected, the last one wins. The edit form opens only in the optShow4 view, and nROWID is
    ''' reset to an empty string after the dialog closes.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim i As Integer
        Dim lvi As ListViewItem

        For i = 0 To ListView1.SelectedItems.Count - 1
            lvi = ListView1.SelectedItems(i)
            ModVariable.nROWID = lvi.SubItems(0).Text

        Next

        If optShow4.Checked = True Then
            Dim frmEdit As New frmNcdScreenPPEdit
            frmEdit.ShowDialog()
            ModVariable.nROWID = ""
        End If
    End Sub
End Class
