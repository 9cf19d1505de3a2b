''' <summary>
''' Lists person records that pass fixed status, discharge and area filters and match one of four
''' coverage cases chosen by radio button, shows them in ListView1 and feeds the same rows to a
''' local RDLC report. cmdProcess_Click rebuilds the grid columns for the chosen case and calls
''' showdata, which builds SQL filter fragments from the village, coverage-type and hospital
''' controls and passes the result to DisplayData or DisplayData2. Those two methods fill ListView1
''' and, row by row, build a FIELD1–FIELD14 string table that they leave in dsRpt, which
''' cmdPrintReport2_Click later binds to the report. For the two hospital cases, ComboBox1 is
''' refilled with the hospitals found, and picking one re-runs showdata narrowed to that hospital
''' through the tmpHsub field.
''' </summary>
Public Class frmPersonNoRight
    ''' <summary>
    ''' Holds the one report table built by the last DisplayData or DisplayData2 run;
    ''' cmdPrintReport2_Click reads Tables(0), which is why the print button is enabled only after a
    ''' search returns rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late-bound Object; the same instance is reused for every
    ''' print, with its Name and Value reassigned each time.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    Dim tmpStart As String = ""
    Dim tmpStop As String = ""
    Dim tmpType As String = ""
    Dim tmpTypeName As String = ""
    ''' <summary>
    ''' Hospital code picked in ComboBox1; it is non-empty only for the duration of the showdata
    ''' call made from ComboBox1_SelectionChangeCommitted, where it narrows the two hospital
    ''' searches.
    ''' </summary>
    Dim tmpHsub As String = ""

    ''' <summary>
    ''' Sets up the default 14-column grid and binds the village and coverage-type lists; the
    ''' coverage filter controls and the print button start disabled until a radio choice or a
    ''' search enables them.
    ''' </summary>
    Private Sub frmPersonNoRight_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Enabled = False
        With ListView1
            ' A width of 0 hides a column while keeping its data; ROWID is the item text and the
            ' birth date column is hidden the same way, leaving only the age text visible.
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
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds1 As DataSet
        ' Each village entry's value is the tambol ID joined to the village code (TV), which
        ' showdata compares with CONCAT(C.TAMBON,C.VILLAGE), so both sides must concatenate the
        ' same parts in the same order.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' When the query returns no rows the combo stays unbound, and its SelectedValue is then
        ' Nothing if the village filter is used.
        If ds1.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds1.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        Dim dsi As DataSet
        ' Grouping by INSTYPE_TYPE gives one entry per type; CODE is the value showdata puts in
        ' its INSTYPE_TYPE filter when CheckBox1 is unchecked.
        dsi = ClsBusiness.Lc_Business.SELECT_TABLE("INSTYPE_NAME AS INSTYPE,INSTYPE_TYPE AS CODE", "l_instype_new", " GROUP BY INSTYPE_TYPE ORDER BY INSTYPE_TYPE")
        If dsi.Tables(0).Rows.Count > 0 Then
            With cboShow
                .DataSource = dsi.Tables(0)
                .DisplayMember = "INSTYPE"
                .ValueMember = "CODE"
                .SelectedIndex = 0
            End With
        End If

        ' These filter controls are switched on again only by RadioButton2_Click.
        CheckBox1.Enabled = False
        Label1.Enabled = False
        cboShow.Enabled = False
        cmdPrintReport2.Enabled = False

    End Sub

    ''' <summary>
    ''' The column layout must match what the chosen display method adds per row, so columns are
    ''' rebuilt before each search.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ComboBox1.Enabled = False
        ' Unbinding ComboBox1 drops the hospital list of any earlier hospital search; showdata
        ' rebinds it only for the two hospital cases that find rows.
        ComboBox1.DataSource = Nothing
        ListView1.Columns.Clear()
        ' The first case gets 8 columns, matching the 8 values DisplayData2 adds per row (ROWID
        ' plus 7 subitems, the last one an address); every other case gets the 14 columns used by
        ' DisplayData.
        If RadioButton1.Checked = True Then
            'ยังไม่มีสิทธิ(สิทธิว่าง)
            With ListView1
                .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
                .Columns.Add("PID", 100, HorizontalAlignment.Center)
                .Columns.Add("HN", 100, HorizontalAlignment.Center)
                .Columns.Add("CID", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
                .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
                .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
                .Columns.Add("ที่อยู่", 300, HorizontalAlignment.Left)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        Else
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
            ListView1.View = View.Details
            ListView1.GridLines = True
        End If

        'แสดงข้อมูล
        showdata()
    End Sub

    ''' <summary>
    ''' Builds WHERE fragments from the form's controls, runs the query for the checked radio button
    ''' and hands the rows to DisplayData or DisplayData2; on zero rows it only clears the grid,
    ''' shows a count of 0 and disables printing.
    ''' </summary>
    Private Sub showdata()  'แสดงข้อมูล
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim whereV As String
        Dim whereP As String
        Dim sqlsubInst As String
        Dim sql As String
        Dim sqlHS As String
        Dim Strdate As String
        ' Rebuilds the server date as yyyyMMdd with the year reduced by 543, e.g. a value starting
        ' 25670315 gives "2024" & "0315" = "20240315"; it is the cut-off for the expired-card
        ' search.
        Strdate = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4))
        whereV = ""
        whereP = ""
        sql = ""
        sqlsubInst = ""
        sqlHS = ""
        Dim dS2 As DataSet
        Dim dS3 As DataSet

        ' The village filter compares the combined tambon and village codes of the person's home
        ' with the TV value bound in the Load handler.
        If chkVill.Checked = True Then
            whereP = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            whereV = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        Else
            whereP = ""
        End If

        ' An unchecked CheckBox1 restricts the results to the coverage type chosen in cboShow; the
        ' radio button click handlers set it checked, which removes that filter.
        If CheckBox1.Checked = False Then
            sql = ""
            sqlsubInst = " AND (INSTYPE_TYPE = '" & cboShow.SelectedValue & "')"
        End If
        ' sqlHS is added only to the two main hospital queries, not to the queries that fill
        ' ComboBox1, so the hospital list keeps every hospital while the grid shows one.
        If tmpHsub <> "" Then
            sqlHS = " AND SUB = '" & tmpHsub & "'"
        Else
            sqlHS = ""
        End If

        If RadioButton1.Checked = True Then
            'ยังไม่มีสิทธิ 
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,A.NAME,A.LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.SUBINSCL,MAININSCL,CARD_ID,STARTDATE,EXPDATE,HMAIN,HSUB", "m_person A LEFT JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8') AND B.STATUS <> '003' AND IFNULL(MAININSCL,'') = '' AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') " & sqlsubInst & sql & whereP & "  ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData2(ds)
                ' The "#,##0" format adds thousands separators, e.g. 1234 rows show as 1,234.
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                cmdPrintReport2.Enabled = True
            Else
                ListView1.Items.Clear()
                Label17.Text = "จำนวน 0 รายการ"
                cmdPrintReport2.Enabled = False
            End If

        ElseIf RadioButton2.Checked = True Then
            'บัตรหมดอายุ
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,INSTYPE_DESC,B.D_UPDATE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') " & sqlsubInst & sql & whereP & " AND (EXPIREDATE <= '" & Strdate & "' AND IFNULL(EXPIREDATE,'') <> '')   ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                cmdPrintReport2.Enabled = True
            Else
                ListView1.Items.Clear()
                Label17.Text = "จำนวน 0 รายการ"
                cmdPrintReport2.Enabled = False
            End If

        ElseIf RadioButton3.Checked = True Then
            'ขึ้นทะเบียนหน่วยบริการอื่น ในจังหวัด
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,INSTYPE_DESC,B.D_UPDATE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) JOIN l_hospitals E ON(B.SUB = E.HOSPCODE)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') " & sqlsubInst & sql & whereP & sqlHS & " AND (SUB <> '" & vHcode & "' AND IFNULL(EXPIREDATE,'') <> '') AND INSTYPE_NEW = '0100' AND E. PROVINCE_ID = '" & vCUP_PROVINCE & "' ORDER BY SUB,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                cmdPrintReport2.Enabled = True
                ComboBox1.Enabled = True
                'กำหนด
                dS2 = ClsBusiness.Lc_Business.SELECT_TABLE("E.HOSPCODE,E.HOSPNAME", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) JOIN l_hospitals E ON(B.SUB = E.HOSPCODE) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') " & sqlsubInst & sql & whereP & " AND (SUB <> '" & vHcode & "' AND IFNULL(EXPIREDATE,'') <> '') AND INSTYPE_NEW = '0100' AND E. PROVINCE_ID = '" & vCUP_PROVINCE & "' GROUP BY E.HOSPCODE ORDER BY HOSPCODE ")
                If dS2.Tables(0).Rows.Count > 0 Then
                    With ComboBox1
                        .DataSource = dS2.Tables(0)
                        .DisplayMember = "HOSPNAME"
                        .ValueMember = "HOSPCODE"
                        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted,
                        ' so this rebinding does not re-run the search; after a re-run the combo
                        ' shows its first entry again.
                        .SelectedIndex = 0
                    End With
                End If
            Else
                ListView1.Items.Clear()
                Label17.Text = "จำนวน 0 รายการ"
                cmdPrintReport2.Enabled = False
            End If

        ElseIf RadioButton4.Checked = True Then
            'ขึ้นทะเบียนต่างจังหวัด
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,INSTYPE_DESC,B.D_UPDATE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) JOIN l_hospitals E ON(B.SUB = E.HOSPCODE) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') " & sqlsubInst & sql & whereP & sqlHS & " AND (SUB <> '" & vHcode & "' AND IFNULL(EXPIREDATE,'') <> '') AND INSTYPE_NEW = '0100' AND E. PROVINCE_ID <> '" & vCUP_PROVINCE & "'   ORDER BY SUB,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
                cmdPrintReport2.Enabled = True
                ComboBox1.Enabled = True
                'กำหนด
                dS3 = ClsBusiness.Lc_Business.SELECT_TABLE("E.HOSPCODE,E.HOSPNAME", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) JOIN l_hospitals E ON(B.SUB = E.HOSPCODE) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') " & sqlsubInst & sql & whereP & " AND (SUB <> '" & vHcode & "' AND IFNULL(EXPIREDATE,'') <> '') AND INSTYPE_NEW = '0100' AND E. PROVINCE_ID <> '" & vCUP_PROVINCE & "' GROUP BY E.HOSPCODE ORDER BY HOSPCODE ")
                If dS3.Tables(0).Rows.Count > 0 Then
                    With ComboBox1
                        .DataSource = dS3.Tables(0)
                        .DisplayMember = "HOSPNAME"
                        .ValueMember = "HOSPCODE"
                        .SelectedIndex = 0
                    End With
                End If
            Else
                ListView1.Items.Clear()
                Label17.Text = "จำนวน 0 รายการ"
                cmdPrintReport2.Enabled = False
            End If
        End If
        ' If no radio button is checked, no query runs and the grid and count keep their previous
        ' contents.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView1 with card details for each row and builds the matching report table, using
    ''' the columns returned by the card queries (INSTYPE_NEW, INSID, EXPIREDATE, MAIN, SUB,
    ''' D_UPDATE and others).
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)   'แสดงรายละเอียดสิทธิบัตรหมดอายุ
        Dim F1, F2, F3, f4, F5, F6, F7, F8, F9, F10, F11, F12, F13, F14 As DataColumn
        Dim R, R2 As DataRow
        Dim Dt As DataTable
        Dim lvw As ListViewItem
        Dim NO, CID, Name1, AgeY, BirthDate, InsTypeOld, InsNo, EndtDate, Startdate As String
        Dim TITLE As String = ""
        Dim err As String = ""
        Dim InsTypeDesc As String = ""
        Dim tmpHmain As String = ""
        ' This local shadows the form's tmpHsub field, so the hospital names assigned below never
        ' change the filter value that showdata reads.
        Dim tmpHsub As String = ""
        'ตาราง
        Dt = New DataTable
        Dt.Clear()
        F1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        F2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        F3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        f4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        F5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        F6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        F7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        F8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        F9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        F10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        F11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        F12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        F13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        F14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dt.Columns.Add(F1)
        Dt.Columns.Add(F2)
        Dt.Columns.Add(F3)
        Dt.Columns.Add(f4)
        Dt.Columns.Add(F5)
        Dt.Columns.Add(F6)
        Dt.Columns.Add(F7)
        Dt.Columns.Add(F8)
        Dt.Columns.Add(F9)
        Dt.Columns.Add(F10)
        Dt.Columns.Add(F11)
        Dt.Columns.Add(F12)
        Dt.Columns.Add(F13)
        Dt.Columns.Add(F14)

        Name1 = ""
        AgeY = ""
        CID = ""
        Startdate = ""
        EndtDate = ""
        InsTypeOld = ""
        InsNo = ""
        NO = ""

        Try
            'ล้างค่าให้เป็นค่าว่าง
            ListView1.Items.Clear()
            ' BeginUpdate and EndUpdate suspend repainting while items are added; if an exception
            ' leaves the loop, EndUpdate is skipped.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                R = ds.Tables(0).Rows(i)
                'ล้าง dataset
                dsRpt.Tables.Clear()
                R2 = Dt.NewRow
                'ตัวนำลำดับ
                NO = (i + 1).ToString

                If IsDBNull(R("ROWID")) = False Then
                    lvw = ListView1.Items.Add(R("ROWID"))
                Else
                    lvw = ListView1.Items.Add("")
                End If
                With lvw
                    If IsDBNull(R("PID")) = False Then
                        .SubItems.Add(R("PID"))
                    Else
                        .SubItems.Add("-")
                    End If

                    If IsDBNull(R("HN")) = False Then
                        .SubItems.Add(R("HN"))
                    Else
                        .SubItems.Add("-")
                    End If

                    'เลขบัตรประชาชน 13  หลัก 
                    If IsDBNull(R("CID")) = False Then
                        ' An exception from Decode is caught here so one bad value shows error
                        ' text in the cell instead of stopping the listing.
                        Try
                            .SubItems.Add((Decode(R("CID"))))
                            CID = (Decode(R("CID")))
                        Catch ex As Exception
                            .SubItems.Add("มีข้อผิดพลาด!!!")
                            CID = ""
                        End Try

                    Else
                        .SubItems.Add("-")
                        CID = ""
                    End If

                    'ชื่อ
                    If IsDBNull(R("PRENAME")) = False Then
                        TITLE = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(R("PRENAME"))
                    End If
                    'ชื่อ-นามสกุล
                    Try
                        .SubItems.Add(TITLE & Decode(R("NAME")) & " " & Decode(R("LNAME")))
                        Name1 = TITLE & Decode(R("NAME")) & " " & Decode(R("LNAME"))
                    Catch ex As Exception
                        .SubItems.Add("มีข้อผิดพลาด!!!")
                        Name1 = ""
                    End Try


                    If IsDBNull(R("BIRTH")) = True Then
                        .SubItems.Add("")
                        .SubItems.Add("")
                        AgeY = ""
                    Else
                        If R("BIRTH") <> "" Then
                            ' With Option Strict off, the four-character year string plus 543
                            ' becomes a number, e.g. BIRTH "19900515" gives 2533 & "0515" =
                            ' "25330515"; ParseExact then reads it with the current culture, so
                            ' the resulting date depends on that culture's calendar.
                            BirthDate = R("BIRTH").ToString.Substring(0, 4) + 543 & R("BIRTH").ToString.Substring(4, 4)
                            ' A BIRTH value that ParseExact cannot read throws to the outer
                            ' handler, which ends the listing for all remaining rows.
                            If CheckDate(DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                Dim BirthDate1 = DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim YearDiff As Integer = 0
                                Dim MonthDiff As Integer = 0
                                Dim DayDiff As Integer = 0
                                Dim stBirthdate As String = Nothing
                                If BirthDate1 < Date.Now Then
                                    ' The elapsed span is turned into a DateTime counted from 1
                                    ' January of year 1, so subtracting 1 from year, month and day
                                    ' gives elapsed years, months and days, e.g. 10 days after
                                    ' birth gives 11 January of year 1, shown as 0 years 0 months
                                    ' 10 days.
                                    Dim ts As TimeSpan = Date.Now - BirthDate1
                                    Dim age As DateTime = New DateTime(ts.Ticks)
                                    YearDiff = age.Year - 1
                                    MonthDiff = age.Month - 1
                                    DayDiff = age.Day - 1
                                    stBirthdate = YearDiff.ToString & " ปี " & MonthDiff.ToString & " เดือน " & DayDiff.ToString & " วัน "

                                    ' Only the whole years go to the report's age field.
                                    AgeY = YearDiff
                                Else
                                    stBirthdate = "วันเดือนปีเกิดไม่ถูกต้อง"
                                    AgeY = ""
                                End If
                                .SubItems.Add(DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                .SubItems.Add(stBirthdate)
                            Else
                                .SubItems.Add("")
                                .SubItems.Add("")
                                AgeY = ""
                            End If
                        Else
                            .SubItems.Add("")
                            .SubItems.Add("")
                            AgeY = ""
                        End If
                    End If

                    'สิทธิ
                    If IsDBNull(R("INSTYPE_NEW")) = False Then
                        ' INSTYPE_DESC comes from the join with l_instype_new on INSTYPE_NEW, so
                        ' both appear together in the cell.
                        .SubItems.Add(R("INSTYPE_NEW") & " " & R("INSTYPE_DESC"))
                        InsTypeDesc = R("INSTYPE_DESC")
                    Else
                        .SubItems.Add("-")
                        InsTypeDesc = ""
                    End If

                    If IsDBNull(R("INSTYPE_OLD")) = False Then
                        .SubItems.Add(R("INSTYPE_OLD"))
                        InsTypeOld = R("INSTYPE_OLD")
                    Else
                        .SubItems.Add("-")
                        InsTypeOld = ""
                    End If

                    If IsDBNull(R("INSID")) = False Then
                        .SubItems.Add(R("INSID"))
                        InsNo = R("INSID")
                    Else
                        .SubItems.Add("-")
                        InsNo = ""
                    End If

                    'วันที่เริ่มใช้สิทธิ
                    If IsDBNull(R("STARTDATE")) = False Then
                        If R("STARTDATE") <> "" Then
                            Try
                                Dim Setdate As String
                                Setdate = R("STARTDATE").ToString.Substring(0, 4) + 543 & R("STARTDATE").ToString.Substring(4, 4)
                                If CheckDate(DateTime.ParseExact(Setdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                    ' The grid shows the four-digit year, while the report gets
                                    ' the shorter "d MMM yy" form.
                                    .SubItems.Add(DateTime.ParseExact(R("STARTDATE").ToString.Substring(0, 4) + 543 & R("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                    Startdate = DateTime.ParseExact(R("STARTDATE").ToString.Substring(0, 4) + 543 & R("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                                Else
                                    .SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                    Startdate = ""
                                End If
                            Catch ex As Exception
                                .SubItems.Add("")
                                Startdate = ""
                            End Try
                        Else
                            .SubItems.Add("")
                            Startdate = ""
                        End If
                    Else
                        .SubItems.Add("-")
                        Startdate = ""
                    End If

                    'วันหมดอายุ
                    If IsDBNull(R("EXPIREDATE")) = False Then
                        If R("EXPIREDATE") <> "" Then
                            Try
                                Dim Expireday As String
                                Expireday = R("EXPIREDATE").ToString.Substring(0, 4) + 543 & R("EXPIREDATE").ToString.Substring(4, 4)
                                If CheckDate(DateTime.ParseExact(Expireday, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                    .SubItems.Add(DateTime.ParseExact(R("EXPIREDATE").ToString.Substring(0, 4) + 543 & R("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                    EndtDate = DateTime.ParseExact(R("EXPIREDATE").ToString.Substring(0, 4) + 543 & R("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                                Else
                                    .SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                    EndtDate = ""
                                End If
                            Catch ex As Exception
                                .SubItems.Add("")
                                EndtDate = ""
                            End Try
                        Else
                            .SubItems.Add("")
                            EndtDate = ""
                        End If
                    Else
                        .SubItems.Add("-")
                        EndtDate = ""
                    End If


                    'หน่วยบริการหลัก
                    If IsDBNull(R("MAIN")) = False Then
                        ' Each hospital lookup runs once for the grid text (code : name) and once
                        ' more for the report, which gets only the name.
                        .SubItems.Add(R("MAIN") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(R("MAIN")))
                        tmpHmain = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(R("MAIN"))
                    Else
                        .SubItems.Add("")
                        tmpHmain = ""
                    End If

                    'หน่วยบริการปฐมภูมิ
                    If IsDBNull(R("SUB")) = False Then
                        .SubItems.Add(R("SUB") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(R("SUB")))
                        tmpHsub = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(R("SUB"))
                    Else
                        .SubItems.Add("")
                        tmpHsub = ""
                    End If

                    ' D_UPDATE is read as a 14-character yyyyMMddHHmmss stamp with the same year
                    ' shift; the subitem added after it and this one go beyond the 14 columns set
                    ' up, so Details view does not display them.
                    If IsDBNull(R("D_UPDATE")) = False Then
                        Try
                            .SubItems.Add(DateTime.ParseExact(R("D_UPDATE").ToString.Substring(0, 4) + 543 & R("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        Catch ex As Exception
                            .SubItems.Add("")
                        End Try
                        .SubItems.Add("")
                    Else
                        .SubItems.Add("")
                    End If

                    ' Even item indexes (0, 2, 4, …) get a tinted background for alternating rows.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If

                    ' The report row repeats the title and unit name on every row, FIELD2 with an
                    ' abbreviation in the unit name replaced by its longer form.
                    R2("FIELD1") = "รายชื่อประชากรแยกตามสิทธิการรักษาพยาบาล (บัตรหมดอายุ)"
                    R2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    R2("FIELD3") = NO
                    R2("FIELD4") = CID
                    R2("FIELD5") = Name1
                    R2("FIELD6") = AgeY
                    R2("FIELD7") = InsTypeDesc
                    R2("FIELD8") = InsTypeOld
                    R2("FIELD9") = Startdate
                    R2("FIELD10") = EndtDate

                    R2("FIELD11") = tmpHmain
                    R2("FIELD12") = tmpHsub
                    R2("FIELD13") = InsNo
                    ' PID is passed here without a DBNull check, unlike the grid cells above.
                    R2("FIELD14") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(R("PID"))
                End With
                ' The report row is added only after every cell is filled, so the grid and the
                ' report table stay the same length as long as no exception occurs.
                Dt.Rows.Add(R2)
            Next i
            ListView1.EndUpdate()
            ' Dt is attached only after the whole loop finishes, making it dsRpt.Tables(0) for
            ' printing.
            dsRpt.Tables.Add(Dt)
        Catch ex As Exception
            ' Any uncaught error ends the listing; rows added before it stay in the grid, but
            ' dsRpt holds no table.
            MessageBox.Show(ex.Message & err, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as DisplayData for the persons without coverage, with an address column in
    ''' place of card details; it reads only the person columns, so the NHSO columns in the query
    ''' are not used.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)   'แสดงประชากรที่ยังไม่มีสิทธิ
        Dim F1, F2, F3, f4, F5, F6, F7, F8, F9, F10, F11, F12, F13, F14 As DataColumn
        Dim R, R2 As DataRow
        Dim Dt As DataTable
        Dim lvw As ListViewItem
        Dim NO, CID, Name1, AgeY, BirthDate, Address As String
        Dim TITLE As String = ""
        Dim err As String = ""
        'ตาราง
        Dt = New DataTable
        Dt.Clear()
        F1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        F2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        F3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        f4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        F5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        F6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        F7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        F8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        F9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        F10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        F11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        F12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        F13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        F14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dt.Columns.Add(F1)
        Dt.Columns.Add(F2)
        Dt.Columns.Add(F3)
        Dt.Columns.Add(f4)
        Dt.Columns.Add(F5)
        Dt.Columns.Add(F6)
        Dt.Columns.Add(F7)
        Dt.Columns.Add(F8)
        Dt.Columns.Add(F9)
        Dt.Columns.Add(F10)
        Dt.Columns.Add(F11)
        Dt.Columns.Add(F12)
        Dt.Columns.Add(F13)
        Dt.Columns.Add(F14)

        Name1 = ""
        AgeY = ""
        CID = ""
        Address = ""
        NO = ""

        ' Failure handling matches DisplayData: an error shows a message and leaves dsRpt without
        ' a table.
        Try
            'ล้างค่าให้เป็นค่าว่าง
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                R = ds.Tables(0).Rows(i)
                'ล้าง dataset
                dsRpt.Tables.Clear()
                R2 = Dt.NewRow
                'ตัวนำลำดับ
                NO = (i + 1).ToString

                If IsDBNull(R("ROWID")) = False Then
                    lvw = ListView1.Items.Add(R("ROWID"))
                Else
                    lvw = ListView1.Items.Add("")
                End If
                With lvw
                    If IsDBNull(R("PID")) = False Then
                        .SubItems.Add(R("PID"))
                    Else
                        .SubItems.Add("-")
                    End If

                    If IsDBNull(R("HN")) = False Then
                        .SubItems.Add(R("HN"))
                    Else
                        .SubItems.Add("-")
                    End If

                    'เลขบัตรประชาชน 13  หลัก 
                    If IsDBNull(R("CID")) = False Then
                        Try
                            .SubItems.Add((Decode(R("CID"))))
                            CID = (Decode(R("CID")))
                        Catch ex As Exception
                            .SubItems.Add("มีข้อผิดพลาด!!!")
                            CID = ""
                        End Try

                    Else
                        .SubItems.Add("-")
                        CID = ""
                    End If

                    'ชื่อ
                    If IsDBNull(R("PRENAME")) = False Then
                        TITLE = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(R("PRENAME"))
                    End If
                    'ชื่อ-นามสกุล
                    Try
                        .SubItems.Add(TITLE & Decode(R("NAME")) & " " & Decode(R("LNAME")))
                        Name1 = TITLE & Decode(R("NAME")) & " " & Decode(R("LNAME"))
                    Catch ex As Exception
                        .SubItems.Add("มีข้อผิดพลาด!!!")
                        Name1 = ""
                    End Try


                    If IsDBNull(R("BIRTH")) = True Then
                        .SubItems.Add("")
                        .SubItems.Add("")
                        AgeY = ""
                    Else
                        If R("BIRTH") <> "" Then
                            ' Same year shift and age calculation as in DisplayData, e.g.
                            ' "19900515" becomes "25330515" before parsing.
                            BirthDate = R("BIRTH").ToString.Substring(0, 4) + 543 & R("BIRTH").ToString.Substring(4, 4)
                            If CheckDate(DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                Dim BirthDate1 = DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim YearDiff As Integer = 0
                                Dim MonthDiff As Integer = 0
                                Dim DayDiff As Integer = 0
                                Dim stBirthdate As String = Nothing
                                If BirthDate1 < Date.Now Then
                                    Dim ts As TimeSpan = Date.Now - BirthDate1
                                    Dim age As DateTime = New DateTime(ts.Ticks)
                                    YearDiff = age.Year - 1
                                    MonthDiff = age.Month - 1
                                    DayDiff = age.Day - 1
                                    stBirthdate = YearDiff.ToString & " ปี " & MonthDiff.ToString & " เดือน " & DayDiff.ToString & " วัน "

                                    AgeY = YearDiff
                                Else
                                    stBirthdate = "วันเดือนปีเกิดไม่ถูกต้อง"
                                    AgeY = ""
                                End If
                                .SubItems.Add(DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                .SubItems.Add(stBirthdate)
                            Else
                                .SubItems.Add("")
                                .SubItems.Add("")
                                AgeY = ""
                            End If
                        Else
                            .SubItems.Add("")
                            .SubItems.Add("")
                            AgeY = ""
                        End If
                    End If

                    'ที่อยู่
                    If IsDBNull(R("PID")) = False Then
                        .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(R("PID")))
                        Address = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(R("PID"))
                    Else
                        .SubItems.Add("-")
                        Address = ""
                    End If

                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If

                    ' Only FIELD1–FIELD9 and FIELD14 are filled here; FIELD10–FIELD13 stay null,
                    ' and FIELD14 repeats the address already in FIELD7.
                    R2("FIELD1") = "รายชื่อประชากรที่ยังไม่มีสิทธิการรักษา (สิทธิว่าง)"
                    R2("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    R2("FIELD3") = NO
                    R2("FIELD4") = CID
                    R2("FIELD5") = Name1
                    R2("FIELD6") = AgeY

                    R2("FIELD7") = Address
                    ' PID and HN are copied as they are, so DBNull passes into the report row
                    ' unchanged.
                    R2("FIELD8") = R("PID")
                    R2("FIELD9") = R("HN")

                    R2("FIELD14") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(R("PID"))
                End With
                Dt.Rows.Add(R2)
            Next i
            ListView1.EndUpdate()
            dsRpt.Tables.Add(Dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message & err, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checking CheckBox1 removes the coverage-type filter in showdata, and disabling the controls
    ''' keeps it off for this search.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        CheckBox1.Enabled = False
        Label1.Enabled = False
        cboShow.Enabled = False
        CheckBox1.Checked = True
        ComboBox1.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the coverage-type filter controls but starts with CheckBox1 checked, so the filter
    ''' applies only after the user unchecks it.
    ''' </summary>
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        CheckBox1.Enabled = True
        Label1.Enabled = True
        cboShow.Enabled = True
        CheckBox1.Checked = True
        ComboBox1.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens a report form bound to the table left in dsRpt by the last search; the report file
    ''' depends on the radio button that is checked now.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frmRpt As New frmReportView
        ' The first case uses the no-coverage layout matching DisplayData2's fields; all other
        ' cases use the card layout matching DisplayData.
        If RadioButton1.Checked = True Then
            frmRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonNoRight.rdlc"
        Else
            frmRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPopCard.rdlc"
        End If

        frmRpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' The report data source name has to match the dataset name defined in the .rdlc file, or
        ' the report cannot find its rows.
        CurrentReportDataSource.Name = "DataSet20F"
        ' dsRpt.Tables(0) exists only after a display method completed; the print button is
        ' enabled only when a search returned rows.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource) 'ตาราง 1

        ' When strForTest is "1" the report form is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmRpt.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd for the double-clicked person, passing the PID through the shared pPID
    ''' value.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim i As Integer
        Dim litem As ListViewItem
        ' SubItems(1) is the PID column in both layouts; with several items selected, the last one
        ' wins.
        For i = 0 To ListView1.SelectedItems.Count - 1
            litem = ListView1.SelectedItems.Item(i)
            pPID = litem.SubItems(1).Text
        Next
        Dim frmAdd As New frmPersonAdd
        frmAdd.ShowDialog()
        ' pPID is cleared once the modal dialog closes, so it holds the selected PID only while
        ' frmPersonAdd is open.
        pPID = ""
    End Sub

    ''' <summary>
    ''' Sets the hospital filter only for this one search, then clears it, so the next cmdProcess
    ''' search shows all hospitals again.
    ''' </summary>
    Private Sub ComboBox1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox1.SelectionChangeCommitted
        tmpHsub = ComboBox1.SelectedValue
        showdata()
        tmpHsub = ""
    End Sub
End Class
