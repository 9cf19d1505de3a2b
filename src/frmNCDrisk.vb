' Lists people whose latest NCD screening in a chosen date range meets blood-pressure and/or
' blood-sugar thresholds, and hands the list to an RDLC report. On load the village combo and the
' ListView columns are filled. cmdProcess runs UpdateNCD_OLD first, to re-flag each person's
' latest screening, and then ShowData. ShowData builds the SQL filters from the form's options and
' passes the result to DisplayData, which fills the ListView and a parallel report table in dsRpt.
' The print button binds dsRpt.Tables(0) to the report, so it shows whatever the last DisplayData
' call built.
Imports Microsoft.Reporting.WinForms
Public Class frmNCDrisk
    ''' <summary>
    ''' Holds the single report table built by DisplayData; Tables(0) is what cmdPrintReport1 binds
    ''' to the report.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value set on it in cmdPrintReport1 are late-bound; the
    ''' one instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' tmpDate1 and tmpDate2 are the yyyyMMdd range bounds; UpdateNCD_OLD, ShowData and DisplayData
    ''' each recompute them from the pickers before using them in SQL.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

    Private Sub frmNCDrisk_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Label4.Text = ""
        Label5.Text = ""

        Dim dsVill As DataSet
        ' The two halves of the UNION build the value key TV differently: TAMBOL_ID plus VILLAGE
        ' for numbered villages, TAMBOL_ID plus VILLANAME for rows with VILLAGE '00'. VILLANAME+0
        ' makes MySQL sort that text numerically.
        dsVill = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If dsVill.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsVill.Tables(0)
                .DisplayMember = "VILLNAME"
                ' ShowData tells the two key forms apart by the length of this value.
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        With ListView1
            ' ROWID and DATE_SERV have width 0, so they stay hidden but keep a slot. DisplayData
            ' must add sub-items in exactly this column order, 20 in all.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center) 'ROWID
            .Columns.Add("PID", 100, HorizontalAlignment.Center) 'PID
            .Columns.Add("HN", 100, HorizontalAlignment.Center) 'HN
            .Columns.Add("CID", 120, HorizontalAlignment.Center) 'CID
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left) 'ชื่อ - สกุล
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center) 'วันเดือนปีเกิด
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center) 'อายุ
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center) 'ที่อยู่
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center) 'วันที่รับบริการ
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center) 'วันที่รับบริการ
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center) 'น้ำหนัก
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center) 'ส่วนสูง
            .Columns.Add("BMI", 100, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left) 'ผู้ให้บริการ
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left) 'สถานบริการ
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' Order matters: ShowData filters on NCD_OLD = '1', which only reflects the current date
        ' range once UpdateNCD_OLD has run.
        UpdateNCD_OLD()
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes the NCD_OLD flag in m_ncdscreen for the picked date range. Going by the
    ''' arguments, each Updatem_table call takes a table expression, a SET clause and a WHERE
    ''' clause.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        ' The year is formatted in the current culture's calendar, and 543 is subtracted to get
        ' the stored year. Arithmetic binds tighter than &, so the subtraction happens before
        ' concatenation: "25670115" gives 2567-543 = 2024 and then "20240115".
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)


        ' Clears every flag set by an earlier run first, so rows outside the new range do not stay
        ' marked.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")

        ' Flags only each person's latest non-deleted screening (MAX(DATE_SERV) per PID, STATUS_AF
        ' not '8'), and only when that latest date is inside the range. A person screened in the
        ' range but again after it gets no flagged row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8'  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")

    End Sub
    ''' <summary>
    ''' Builds the WHERE fragments from the form's options, queries people with their screenings and
    ''' homes, and either hands the rows to DisplayData or clears the list and shows a zero count.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim dsPatient As DataSet

        Dim mCurrDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim vSql1 As String
        Dim vSql2 As String
        Dim vSql3 As String
        Dim mArea As String = ""
        Dim vSql4 As String = ""

        vSql1 = ""
        vSql2 = ""
        vSql3 = ""
        ' mArea filters on the chosen village. A key longer than 4 characters is compared with
        ' TAMBON+VILLANAME, and a shorter one with TAMBON+VILLAGE, matching the two forms built on
        ' load.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                mArea = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
                vSql4 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                mArea = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
                vSql4 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If
        End If
        ' Sex filter: '1' for male, '2' for female, none otherwise.
        If optMale.Checked = True Then
            vSql1 = " AND SEX = '1' "
        ElseIf optFemale.Checked = True Then
            vSql1 = " AND SEX = '2' "
        Else
            vSql1 = ""
        End If

        If optShow1.Checked = True Then
            ' The risk rules average the two readings. For example, SBP 130 and 118 gives
            ' (130+118)/2 = 124 ≥ 120, which qualifies. Sugar qualifies at BSLEVEL ≥ 100 only for
            ' BSTEST '1' or '3', shown as FPG and CFPG in DisplayData. When no optShow option is
            ' checked, no risk or NCD_OLD filter is applied.
            vSql2 = " AND (NCD_OLD = '1') AND ((SBP_1+SBP_2)/2 >= 120 OR (DBP_1+DBP_2)/2 >= 80 OR (BSLEVEL >= 100 AND BSTEST IN('1','3'))) "
        ElseIf optShow2.Checked = True Then
            vSql2 = " AND (NCD_OLD = '1') AND ((BSLEVEL >= 100 AND BSTEST IN('1','3'))) "
        ElseIf optShow3.Checked = True Then
            vSql2 = " AND (NCD_OLD = '1') AND ((SBP_1+SBP_2)/2 >= 120 OR (DBP_1+DBP_2)/2 >= 80)  "
        End If
        '###### ปรับเปลี่ยนพฤติกรรม

        If RadioButton1.Checked = True Then
            vSql3 = " "
        ElseIf RadioButton2.Checked = True Then
            ' RadioButton2 keeps only people with a community service coded '1C…' in the same date
            ' range, and RadioButton3 keeps only those without one. RadioButton1 adds no
            ' condition.
            vSql3 = " AND A.PID IN(SELECT PID FROM m_community_service WHERE COMSERVICE LIKE '1C%' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8') "
        ElseIf RadioButton3.Checked = True Then
            vSql3 = " AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE COMSERVICE LIKE '1C%' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8') "
        End If

        ' DisplayData copies these labels into the report header (FIELD2), so they must be set
        ' before it runs.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        Dim mAge As String
        mAge = ""
        ' Minimum age in whole years, computed in the SQL at the range end date: 35 with optAge1,
        ' otherwise 15.
        If optAge1.Checked = True Then
            mAge = "35"
        Else
            mAge = "15"
        End If
        Dim mVHVID As String
        mVHVID = ""
        ' When checked, only persons whose A.VHVID is '1' are kept.
        If CheckBox1.Checked = True Then
            mVHVID = " AND IFNULL(A.VHVID,'') = '1' "
        Else
            mVHVID = ""
        End If


        ' The age expression is the year difference minus 1 when the end date's month-day comes
        ' before the birthday. With end 20240115 and BIRTH 19890320: 2024-1989 = 35, minus 1
        ' because 01-15 < 03-20, giving 34, which fails the 35 limit. GROUP BY PID yields one row
        ' per person. HOUSE+0 sorts house numbers numerically.
        dsPatient = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=  " & mAge & ") AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & vSql1 & mArea & vSql2 & mVHVID & vSql3 & " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8')  " & _
            " GROUP BY PID ORDER BY DATE_SERV DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If dsPatient.Tables(0).Rows.Count > 0 Then
            DisplayData(dsPatient)
            ' Count is formatted with thousands separators, e.g. 1234 shows as "1,234".
            Label17.Text = "จำนวน " & dsPatient.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per result row and builds a matching report row in dt. Every
    ''' branch adds the same number of sub-items so that values stay under the columns set up on
    ''' load.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim LvItem As ListViewItem
        Dim i As Integer

        Dim vPrename As String = ""
        Dim strDOB As String

        Dim myPID As String = ""
        Dim column1 As DataColumn = Nothing
        Dim column2 As DataColumn = Nothing
        Dim column3 As DataColumn = Nothing
        Dim column4 As DataColumn = Nothing
        Dim column5 As DataColumn = Nothing
        Dim column6 As DataColumn = Nothing
        Dim column7 As DataColumn = Nothing
        Dim column8 As DataColumn = Nothing
        Dim column9 As DataColumn = Nothing
        Dim column10 As DataColumn = Nothing
        Dim column11 As DataColumn = Nothing
        Dim column12 As DataColumn = Nothing
        Dim column13 As DataColumn = Nothing
        Dim column14 As DataColumn = Nothing
        Dim column15 As DataColumn = Nothing
        Dim column16 As DataColumn = Nothing

        Dim myDataRow As DataRow
        Dim newDataRow As DataRow
        Dim dt As New DataTable
        dt.Clear()

        ' FIELD1 to FIELD16 are the column names the report reads; all are strings.
        column1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        column2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        column3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        column4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        column5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        column6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        column7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        column8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        column9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        column10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        column11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        column12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        column13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        column14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        column15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        column16 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dt.Columns.Add(column1)
        dt.Columns.Add(column2)
        dt.Columns.Add(column3)
        dt.Columns.Add(column4)
        dt.Columns.Add(column5)
        dt.Columns.Add(column6)
        dt.Columns.Add(column7)
        dt.Columns.Add(column8)
        dt.Columns.Add(column9)
        dt.Columns.Add(column10)
        dt.Columns.Add(column11)
        dt.Columns.Add(column12)
        dt.Columns.Add(column13)
        dt.Columns.Add(column14)
        dt.Columns.Add(column15)
        dt.Columns.Add(column16)

        Dim vFullname As String = "" : Dim strAgeY As String = "" : Dim tFullAddr As String = ""
        Dim vVID As String = "" : Dim vDATE_SERV As String = ""
        Dim vBMI As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                myDataRow = ds.Tables(0).Rows(i)
                ' Clearing dsRpt here ensures that, once dt is added after the loop, Tables(0) is
                ' this run's table and not an older one.
                dsRpt.Tables.Clear()
                newDataRow = dt.NewRow
                vPrename = "" : vVID = "" : strAgeY = "" : vDATE_SERV = "" : vBMI = ""

                ' A null ROWID still creates the item with empty text, so the sub-items that
                ' follow stay aligned.
                If Not IsDBNull(myDataRow("ROWID")) Then
                    LvItem = ListView1.Items.Add(myDataRow("ROWID"))
                Else
                    LvItem = ListView1.Items.Add("")
                End If
                'ข้อมูลรายบุคคล

                If Not IsDBNull(myDataRow("PID")) Then
                    LvItem.SubItems.Add(myDataRow("PID"))
                    myPID = myDataRow("PID")
                Else
                    LvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(myDataRow("HN")) Then
                    LvItem.SubItems.Add(myDataRow("HN"))
                Else
                    LvItem.SubItems.Add("-")
                End If

                ' The decode is done twice, once for the list and once for the report field; a
                ' decode failure shows the error text in the list and leaves the report ID empty.
                If Not IsDBNull(myDataRow("CID")) Then
                    Try
                        LvItem.SubItems.Add(ModEnCrypt.Decode(myDataRow("CID")))
                        vVID = ModEnCrypt.Decode(myDataRow("CID"))
                    Catch ex As Exception
                        LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        vVID = ""
                    End Try
                Else
                    LvItem.SubItems.Add("-")
                End If

                ' The prefix text comes from a lookup of the PRENAME code; without a code the name
                ' starts directly with the first name.
                If Not IsDBNull(myDataRow("PRENAME")) Then
                    vPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(myDataRow("PRENAME"))
                End If
                Try
                    LvItem.SubItems.Add(vPrename & ModEnCrypt.Decode(myDataRow("NAME")) & " " & ModEnCrypt.Decode(myDataRow("LNAME")))
                    vFullname = vPrename & ModEnCrypt.Decode(myDataRow("NAME")) & " " & ModEnCrypt.Decode(myDataRow("LNAME"))
                Catch ex As Exception
                    LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    vFullname = ""
                End Try
                '################# คำนวณเพื่อใส่อายุ
                If IsDBNull(myDataRow("BIRTH")) Then
                    LvItem.SubItems.Add("ไม่มีข้อมูล")
                    LvItem.SubItems.Add("")
                Else
                    Try
                        ' Adds 543 to the stored year so that ParseExact with the current culture
                        ' reads it back in that culture's calendar; an unparsable value falls to
                        ' the catch, which adds two empty cells.
                        strDOB = CDbl(myDataRow("BIRTH").ToString.Substring(0, 4)) + 543 & myDataRow("BIRTH").ToString.Substring(4, 4)
                        If CheckDate(Date.ParseExact(strDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            Dim objDOB As DateTime = Date.ParseExact(strDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim varAge As Integer = 0
                            Dim varMonth As Integer = 0
                            Dim varDay As Integer = 0
                            Dim sCalAge As String = Nothing
                            If objDOB < DateTime.Now Then
                                Dim DateDiff As TimeSpan = DateTime.Now - objDOB
                                ' The elapsed ticks are turned into a date counted from 1 January
                                ' of year 1, so Year-1, Month-1 and Day-1 give the years, months
                                ' and days lived. A birth date not before now gives the
                                ' invalid-date text instead.
                                Dim myage As New DateTime(DateDiff.Ticks)
                                varAge = myage.Year - 1
                                varMonth = myage.Month - 1
                                varDay = myage.Day - 1
                                sCalAge = varAge.ToString & " ปี " & varMonth.ToString & " เดือน " & varDay.ToString & " วัน "
                                strAgeY = varAge.ToString
                            Else
                                sCalAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                strAgeY = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            LvItem.SubItems.Add(Date.ParseExact(strDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            LvItem.SubItems.Add(sCalAge)
                        Else
                            LvItem.SubItems.Add("")
                            LvItem.SubItems.Add("")
                        End If
                    Catch ex As Exception
                        LvItem.SubItems.Add("")
                        LvItem.SubItems.Add("")
                    End Try
                End If

                ' Villages coded "00" are shown by VILLANAME; otherwise CInt drops the leading
                ' zero, so "03" shows as "หมู่ 3".
                If Not IsDBNull(myDataRow("HOUSE")) Then
                    If myDataRow("VILLAGE") = "00" Then
                        LvItem.SubItems.Add(myDataRow("HOUSE") & " " & myDataRow("VILLANAME"))
                        tFullAddr = myDataRow("HOUSE") & " หมู่ " & myDataRow("VILLANAME")

                    Else
                        LvItem.SubItems.Add(myDataRow("HOUSE") & " หมู่ " & CInt(myDataRow("VILLAGE")).ToString("0"))
                        tFullAddr = myDataRow("HOUSE") & " หมู่ " & CInt(myDataRow("VILLAGE")).ToString("0")
                    End If
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                    tFullAddr = ""
                End If

                ' Two cells are always added here: the raw DATE_SERV in the hidden column and the
                ' formatted date in the visible one.
                If Not IsDBNull(myDataRow("DATE_SERV")) Then
                    If myDataRow("DATE_SERV") <> "" Then
                        LvItem.SubItems.Add(myDataRow("DATE_SERV"))
                        LvItem.SubItems.Add(Date.ParseExact(CDbl(myDataRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & myDataRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        vDATE_SERV = Date.ParseExact(CDbl(myDataRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & myDataRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        LvItem.SubItems.Add("")
                        LvItem.SubItems.Add("")
                    End If
                Else
                    LvItem.SubItems.Add("")
                    LvItem.SubItems.Add("")
                End If


                If Not IsDBNull(myDataRow("WEIGHT")) Then
                    LvItem.SubItems.Add(myDataRow("WEIGHT"))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(myDataRow("HEIGHT")) Then
                    LvItem.SubItems.Add(myDataRow("HEIGHT"))
                    Try
                        ' BMI is weight over height in metres squared. For example, 60 kg and 160
                        ' cm gives 60/(1.6×1.6) = 23.44. Any failure in the division adds the
                        ' error text in place of the BMI.
                        Dim vBMI1 As Double = myDataRow("WEIGHT") / ((myDataRow("HEIGHT") / 100) * (myDataRow("HEIGHT") / 100))
                        vBMI = vBMI1.ToString("0.00")
                        LvItem.SubItems.Add(vBMI)
                    Catch ex As Exception
                        LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(myDataRow("WAIST_CM")) Then
                    LvItem.SubItems.Add(myDataRow("WAIST_CM"))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If

                ' A reading is shown as systolic/diastolic only when both parts are present.
                If Not IsDBNull(myDataRow("SBP_1")) And Not IsDBNull(myDataRow("DBP_1")) Then
                    LvItem.SubItems.Add(myDataRow("SBP_1") & "/" & myDataRow("DBP_1"))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(myDataRow("SBP_2")) And Not IsDBNull(myDataRow("DBP_2")) Then
                    LvItem.SubItems.Add(myDataRow("SBP_2") & "/" & myDataRow("DBP_2"))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(myDataRow("BSLEVEL")) Then
                    LvItem.SubItems.Add(myDataRow("BSLEVEL"))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                ' Maps the test code to its label: 1 FPG, 2 PG, 3 CFPG, 4 CPG; any other code
                ' shows as blank.
                If Not IsDBNull(myDataRow("BSTEST")) Then
                    If myDataRow("BSTEST") = "1" Then
                        LvItem.SubItems.Add("FPG")
                    ElseIf myDataRow("BSTEST") = "2" Then
                        LvItem.SubItems.Add("PG")
                    ElseIf myDataRow("BSTEST") = "3" Then
                        LvItem.SubItems.Add("CFPG")
                    ElseIf myDataRow("BSTEST") = "4" Then
                        LvItem.SubItems.Add("CPG")
                    Else
                        LvItem.SubItems.Add("")
                    End If
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If

                '##################################
                If Not IsDBNull(myDataRow("PROVIDER")) Then
                    LvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(myDataRow("PROVIDER")))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                '##############
                If Not IsDBNull(myDataRow("SCREENPLACE")) Then
                    LvItem.SubItems.Add(myDataRow("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CStr(myDataRow("SCREENPLACE"))))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If

                If LvItem.Index Mod 2 = 0 Then
                    LvItem.BackColor = Color.MintCream
                End If
                'มีรับการบริการ 
                Dim dsCom As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_community_service ", "WHERE PID = '" & myDataRow("PID") & "' AND COMSERVICE LIKE '1C%' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8'  ")
                ' Runs one query per row. The row turns green when the person has a '1C…'
                ' community service in the range and pink otherwise, and this replaces the
                ' alternating colour set just above.
                If dsCom.Tables(0).Rows.Count > 0 Then
                    LvItem.BackColor = Color.GreenYellow
                Else
                    LvItem.BackColor = Color.LightPink
                End If

                ' The hospital name from ModVariable has the short prefix expanded to its full
                ' form for the report header.
                newDataRow("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newDataRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                newDataRow("FIELD3") = (i + 1).ToString
                newDataRow("FIELD4") = vFullname
                newDataRow("FIELD5") = vVID
                newDataRow("FIELD6") = myDataRow("PID")
                newDataRow("FIELD7") = strAgeY
                newDataRow("FIELD8") = tFullAddr
                newDataRow("FIELD9") = vDATE_SERV

                ' Null readings concatenate as empty text, so missing values leave gaps such as
                ' "/," instead of failing.
                newDataRow("FIELD10") = myDataRow("SBP_1") & "/" & myDataRow("DBP_1") & "," & myDataRow("SBP_2") & "/" & myDataRow("DBP_2")
                newDataRow("FIELD11") = myDataRow("BSLEVEL")
                newDataRow("FIELD12") = vBMI
                newDataRow("FIELD13") = myDataRow("WAIST_CM")

                newDataRow("FIELD15") = myDataRow("WEIGHT")
                newDataRow("FIELD16") = myDataRow("HEIGHT")

                ' FIELD14 holds the report title chosen by the risk option; with none checked it
                ' stays null.
                If optShow1.Checked = True Then
                    newDataRow("FIELD14") = "รายชื่อผู้คัดกรองเบาหวานและความดันฯ ที่มีภาวะเสี่ยงเบาหวานและ/หรือ ความดันโลหิตสูง"
                ElseIf optShow2.Checked = True Then
                    newDataRow("FIELD14") = "รายชื่อผู้คัดกรองเบาหวานและความดันฯ ที่มีภาวะเสี่ยงเบาหวาน"
                ElseIf optShow3.Checked = True Then
                    newDataRow("FIELD14") = "รายชื่อผู้คัดกรองเบาหวานและความดันฯ ที่มีภาวะเสี่ยงความดันโลหิตสูง"
                End If

                ' dt gets exactly one row per ListView item, numbered from 1 in FIELD3.
                dt.Rows.Add(newDataRow)
            Next
            ListView1.EndUpdate()
            ' dt is added only after the whole loop succeeds; an exception skips this step,
            ' leaving dsRpt without a table.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            ' The caption carries the last non-null PID read, to point to the row being processed.
            MessageBox.Show(ex.Message, "Error002-" & myPID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the RDLC report over the table built by the last DisplayData run.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim rptRpt As New frmReportView
        Dim reportParam As New ReportParameter("RateId")
        ' The .rdlc file is loaded from the Reports folder beside the executable.
        rptRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget.rdlc"
        rptRpt.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name declared inside the .rdlc for the report to find
        ' its rows.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rptRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rptRpt.ShowDialog()
        End If
    End Sub
End Class
