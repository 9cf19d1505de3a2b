' Builds two coverage views for records with FUNCTIONAL_TEST '01' and DEPENDENT '3' over the date
' range set by DateTimePicker1 and DateTimePicker2. cmdProcess flags the latest assessment per
' person, then fills ListView1, a pie chart and a per-village report table. Button1 lists
' individual people in ListView2, with their last '1A0%' community-service visit in the range, and
' fills a second report table. The village list bound in ShowData feeds the village filter in
' ShowData2, so Process must run first for that filter to work. The print buttons hand dsRpt or
' dsRpt2 to an RDLC viewer.
Imports System.Data
Imports System.Data.Odbc
Public Class frmADLvisit
    ''' <summary>
    ''' Holds the per-village report table built by DisplayData; cmdPrintReport1 reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-person report table built by DisplayData2; cmdPrintReport2 reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is a late-bound Object; that is why the lowercase `.value`
    ''' assignments in the print handlers compile. Both print buttons share this one instance and
    ''' overwrite its Name and value on each use.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpProvier As String = ""
    Dim tmpProvierName As String = ""
    Dim tmpProvierNameType As String = ""
    Private Sub frmADLvisit_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Both print buttons stay disabled until a query returns rows, because their handlers read
        ' Tables(0) of a DataSet that is only filled then.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        With ListView1
            ' TAMBON and VILLAGE have zero width, so their key values ride along in each item
            ' without being visible.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการเยี่ยม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID and the birth-date column are zero width; they are still filled in
            ' DisplayData2 so the sub-item positions stay aligned with these headers.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
            .Columns.Add("วันที่เยี่ยมครั้งล่าสุด", 120, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        ' The wait cursor covers both the database updates and the reload, which run in this order
        ' so ShowData reads the freshly flagged rows.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        UpdateMAX()
        ShowData()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Rewrites STATUS_RPT in m_functional; the three steps must run in sequence, because the final
    ''' step only sets flags and relies on the reset to clear flags left by an earlier run.
    ''' </summary>
    Private Sub UpdateMAX()
        '###########################################
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_functional", " WHERE STATUS_AF = '8'")
        ' Resets every '01' row to STATUS_RPT '0'. The next call joins m_functional to each PID's
        ' maximum DATE_SERV among non-'8' '01' rows and sets STATUS_RPT '1' only on that row, and
        ' only when the date falls in the picked range. The picker text is read as a Buddhist-era
        ' year: for "25660315", "2566" - 543 gives 2023, and appending "0315" yields 20230315.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional ", "STATUS_RPT = '0'", " FUNCTIONAL_TEST = '01'   ")
        '#####################################################################################
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_functional WHERE STATUS_AF <> '8' AND FUNCTIONAL_TEST = '01'  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", " STATUS_RPT = '1'", " FUNCTIONAL_TEST = '01' AND (A.DATE_SERV >= " _
                                        & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  ")

    End Sub
    ''' <summary>
    ''' Loads one row per HOSPCODE, tambon and village and binds the same table to cboVillage, so
    ''' the combo's values match the TAMBON key that ShowData2 filters on.
    ''' </summary>
    Private Sub ShowData()

        Dim strWhere As String = ""
        Dim ds As DataSet
        ' The query below counts as TAGET1 the distinct PIDs whose assessment is not '8', and as
        ' C_COUNT the distinct PIDs with a non-'8' '1A0%' service inside the range. People with no
        ' home row fall into key '00000000' and are labelled with the fallback text that the
        ' REPLACE builds. DDISCHARGE is compared as a yyyyMMdd string against the end date.
        ListView1.Items.Clear()
        '#########################################################################################################
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'00') AS VILLAGE,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TAMBON,REPLACE(CONCAT('ต.',IFNULL(TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,COUNT(DISTINCT(CASE WHEN A.STATUS_AF <> '8' THEN A.PID END))  AS TAGET1,COUNT(DISTINCT(CASE WHEN D.STATUS_AF <> '8' AND COMSERVICE LIKE '1A0%' AND (D.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND D.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT", "m_functional A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN m_community_service D ON(A.PID = D.PID) LEFT JOIN l_cat E ON(C.TAMBON = E.TAMBOL_ID AND C.AMPUR = E.AMPHUR_ID AND C.CHANGWAT = E.PROVINCE_ID)  ", " WHERE FUNCTIONAL_TEST = '01' AND DEPENDENT = '3' AND B.DDISCHARGE <= '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TAMBON"
                ' Selecting the first village triggers binding, so cboVillage.SelectedValue is
                ' already set if the user checks chkVill without touching the combo.
                .SelectedIndex = 0
            End With
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per village plus a totals line, draws the visited versus
    ''' not-visited split on Chart2, and rebuilds dsRpt from a new table.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        '=========================================================================================================
        Dim I As Integer

        Dim Strings() As String = Nothing
        Dim dr As DataRow
        Dim Item As ListViewItem

        Dim iTAGET1 As Integer = 0
        Dim iC_COUNT As Integer = 0
        Dim iTAGET1_SUM As Integer = 0
        Dim iC_COUNT_SUM As Integer = 0
        Dim iTAGETPLSN2_SUM As Integer = 0
        Dim iC_COUNTPLSN2_SUM As Integer = 0
        Dim iTAGETPLSN2 As Integer = 0  'เป้าหมาย plmn
        Dim iC_COUNTPLSN2 As Integer = 0  'plmn

        Dim sTmpVillName As String = ""

        ' Report columns are all strings; the fifth is named FEILD5, and the RDLC dataset must use
        ' that exact spelling.
        Dim dtTbl As New DataTable
        dtTbl.Clear()
        Dim FIELD1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim FIELD2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim FEILD5 As New DataColumn("FEILD5", System.Type.GetType("System.String"))
        Dim FIELD6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim FIELD7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim FIELD8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim FIELD9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim FIELD10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))

        dtTbl.Columns.Add(FIELD1)
        dtTbl.Columns.Add(FIELD2)
        dtTbl.Columns.Add(FIELD3)
        dtTbl.Columns.Add(FIELD4)
        dtTbl.Columns.Add(FEILD5)
        dtTbl.Columns.Add(FIELD6)
        dtTbl.Columns.Add(FIELD7)
        dtTbl.Columns.Add(FIELD8)
        dtTbl.Columns.Add(FIELD9)
        dtTbl.Columns.Add(FIELD10)

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For I = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(I)
                ' Clearing inside the loop detaches any table left from a previous run before the
                ' new dtTbl is added once after the loop.
                dsRpt.Tables.Clear()

                Dim dr1 As DataRow = dtTbl.NewRow()
                Item = ListView1.Items.Add(dr("TAMBON"))
                Item.SubItems.Add(dr("VILLAGE"))

                sTmpVillName = dr("VILLNAME") 'หมู่ที่

                Item.SubItems.Add(sTmpVillName)
                Item.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0")) 'เป้าหมายแยก
                Item.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0")) 'เฉพาะ C
                ' Even-indexed lines get an alternating background colour.
                If Item.Index Mod 2 = 0 Then Item.BackColor = Color.MintCream

                iTAGET1_SUM = iTAGET1_SUM + CInt(dr("TAGET1"))
                iC_COUNT_SUM = iC_COUNT_SUM + CInt(dr("C_COUNT"))

                ' Coverage is C_COUNT * 100 / TAGET1 as a double; for example 3 visited of 8
                ' targets gives 37.50.
                Item.SubItems.Add(CDbl((dr("C_COUNT") * 100) / dr("TAGET1")).ToString("#0.00"))

                ' Every report row repeats the same heading, unit name and date-range text, so the
                ' RDLC can read headers from any row. The unit name has its short prefix expanded
                ' to the full form.
                dr1("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr1("FIELD2") = "ประมวลผลระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")

                dr1("FIELD3") = sTmpVillName
                dr1("FIELD4") = "แสดงความครอบคลุมการเยี่ยมผู้ป่วยติดเตียง"
                dr1("FEILD5") = dr("TAGET1")
                dr1("FIELD6") = dr("C_COUNT")

                dtTbl.Rows.Add(dr1)

            Next
            dsRpt.Tables.Add(dtTbl)

            ' The totals line reuses the running sums, so its percentage is a weighted figure and
            ' not an average of the village percentages. For example, 3/8 and 5/12 total 8/20,
            ' which is 40.00.
            Item = ListView1.Items.Add("")
            Item.SubItems.Add("")
            Item.SubItems.Add("รวม")
            Item.SubItems.Add(iTAGET1_SUM.ToString("#,##0"))
            Item.SubItems.Add(iC_COUNT_SUM.ToString("#,##0"))

            Item.SubItems.Add(((iC_COUNT_SUM * 100) / iTAGET1_SUM).ToString("#0.00"))

            ' The two slices are visited and target minus visited, so "Series1" must already exist
            ' on Chart2.
            Chart2.Series("Series1").Points.AddXY("เยี่ยม", iC_COUNT_SUM)
            Chart2.Series("Series1").Points.AddXY("ไม่เยี่ยม", iTAGET1_SUM - iC_COUNT_SUM)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ShowData2()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the per-person query from three optional filters: the chosen village, and whether the
    ''' person had a '1A0%' visit in the range (RadioButton2), had none (RadioButton3), or either
    ''' (RadioButton1).
    ''' </summary>
    Private Sub ShowData2()
        Dim strWhere As String = ""

        Dim ds As DataSet
        Dim sMySqlDate As String
        Dim strAmpur, strTambol, strVillage, strSex, strResidenceType As String
        strAmpur = "" : strTambol = "" : strVillage = "" : strSex = "" : strResidenceType = ""
        Dim strVillWhere As String = ""
        Dim strVisitPerson As String = ""

        If chkVill.Checked = True Then
            ' Compares the same CHANGWAT+AMPUR+TAMBON+VILLAGE concatenation that ShowData used as
            ' the combo's ValueMember, with the same '00000000' fallback, so keys match exactly.
            strVillWhere = " AND IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') = '" & cboVillage.SelectedValue & "'"
        End If
        'entire people
        strVisitPerson = ""
        If RadioButton1.Checked = True Then
            strVisitPerson = ""
        ElseIf RadioButton2.Checked = True Then
            ' The visited and not-visited subqueries are identical apart from IN versus NOT IN, so
            ' together with RadioButton1 they split the list into complementary sets.
            strVisitPerson = " AND A.PID IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%')"
        ElseIf RadioButton3.Checked = True Then
            strVisitPerson = " AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%')"
        End If

        Dim sYear As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 4)

        ' GROUP BY A.PID yields one line per person even when they have several assessments. The
        ' ordering uses the stored NAME and LNAME values, which are only decoded later for
        ' display.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TYPEAREA", "m_functional A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  ", "WHERE FUNCTIONAL_TEST = '01' AND DEPENDENT = '3' AND B.DDISCHARGE <= '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' " & strVillWhere & strVisitPerson & "   GROUP BY A.PID  ORDER BY NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count shown is the number of people returned by the query, before any per-row
            ' lookups.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Fills ListView2 row by row with decoded identity fields, age, address and last visit date,
    ''' and builds the dsRpt2 report table alongside.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim I As Integer
        Dim Strings() As String = Nothing
        Dim dr As DataRow
        Dim Item As ListViewItem
        Dim Cnt As Integer
        Dim TypeImage As Integer
        Dim strFullAge As String = ""
        Dim strCID As String, strName As String, strDateofBirth As String, strDate() As String
        Dim dNow As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim tAGE As TimeSpan
        Dim yAge, mAge, dAge As Integer
        Dim TYPEAREA, strPersonType_TH, strFamilyRole_TH As String
        Dim sYear As String = ""
        Dim sID As String = ""
        Dim sPreName As String = ""
        Dim sValidCID As String
        Dim sDateLastBlood As String = ""
        Dim sDateLastCbg As String = ""
        Dim sSqlLastBlood As String = ""
        Dim sSqlLastCbg As String = ""
        Dim sRiskDisease As String = ""

        Dim daSqlLastBlood, daSqlLastCbg As Date
        Dim sLastBlood, sLastCbg As String
        Dim sDateSrvName As String
        Dim sLocaName As String = ""
        Dim sPIDName As String = ""

        Dim dsSevTmp As DataSet

        Dim dsLastServLMPS2 As DataSet : Dim sDateLastServLMPS2 As String = ""
        Dim dsLastServGA2 As DataSet : Dim sDateLastServGA2 As String = ""
        Dim dsLastServGA3 As DataSet : Dim sDateLastServGA3 As String = ""
        Dim dsLastServMahory As DataSet : Dim sDateLastServMahory As String = ""
        Dim dsLastServPostPartum As DataSet : Dim sDateLastServPostPartum As String = ""
        Dim dsLastServFP1 As DataSet
        Dim dsLastServFP2 As DataSet
        Dim dtTbl As New DataTable
        Dim dr1 As DataRow

        dtTbl.Clear()
        Dim FIELD1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim FIELD2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim FIELD5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim FIELD6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim FIELD7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim FIELD8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim FIELD9 As New DataColumn("FIELD9", System.Type.GetType("System.String")) 'วันที่เยี่ยมครั้งล่าสุด
        Dim FIELD10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim FIELD11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim FIELD12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim FIELD13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))

        dtTbl.Columns.Add(FIELD1)
        dtTbl.Columns.Add(FIELD2)
        dtTbl.Columns.Add(FIELD3)
        dtTbl.Columns.Add(FIELD4)
        dtTbl.Columns.Add(FIELD5)
        dtTbl.Columns.Add(FIELD6)
        dtTbl.Columns.Add(FIELD7)
        dtTbl.Columns.Add(FIELD8)
        dtTbl.Columns.Add(FIELD9)
        dtTbl.Columns.Add(FIELD10)
        dtTbl.Columns.Add(FIELD11)
        dtTbl.Columns.Add(FIELD12)
        dtTbl.Columns.Add(FIELD13)
        Try

            ListView2.Items.Clear()
            ' BeginUpdate suppresses repainting while many items and per-row queries are added.
            ListView2.BeginUpdate()

            For I = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(I)
                ' sID is the 1-based sequence number written to the report's FIELD3.
                sID = I + 1

                If Not IsDBNull(dr("ROWID")) Then
                    Item = ListView2.Items.Add(dr("ROWID"))
                Else
                    Item = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr("PID")) Then
                    Item.SubItems.Add(dr("PID"))
                Else
                    Item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    Item.SubItems.Add(dr("HN"))
                Else
                    Item.SubItems.Add("-")
                End If
                ' CID is stored encoded; a decode failure is caught per row, so one bad record
                ' shows an error marker instead of aborting the whole list.
                If dr("CID") <> "" Then
                    Try
                        strCID = ModEnCrypt.Decode(dr("CID"))
                        Item.SubItems.Add(strCID)
                    Catch ex As Exception
                        strCID = ""
                        Item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    Item.SubItems.Add("")
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    sPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    ' Name and surname are decoded separately and prefixed with the title looked
                    ' up from the PRENAME code.
                    strName = sPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                    Item.SubItems.Add(strName)
                Catch ex As Exception
                    strName = ""
                    Item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                ' BIRTH is stored with a Gregorian year; 543 is added so the string can be parsed
                ' under the current culture, mirroring the subtraction used when building queries.
                If IsDBNull(dr("BIRTH")) Then
                    Item.SubItems.Add("")
                    Item.SubItems.Add("")
                Else
                    '=======================================================
                    strDateofBirth = dr("BIRTH").ToString.Substring(0, 4) + 543 & "" & dr("BIRTH").ToString.Substring(4, 4)
                    ' 25590622
                    Dim d As Date = Date.ParseExact(strDateofBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' Only dates that ModEnCrypt.CheckDate accepts get a birth date and age;
                    ' otherwise both cells stay blank so the columns stay aligned.
                    If ModEnCrypt.CheckDate(d.ToString("dd/MM/yyyy")) = True Then
                        Dim dob As Date = Date.ParseExact(strDateofBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        If dob < Date.Now Then 'not care the hours
                            tAGE = Date.Now - dob 'no problem for being 0 hours.

                            ' The age span is turned into a Date counted from 1 January of year 1,
                            ' and one is subtracted from each part. For example, 400 days becomes
                            ' 5 February of year 2, which reads as 1 year, 1 month and 4 days.
                            Dim datePart As New Date(tAGE.Ticks)

                            yAge = datePart.Year - 1
                            mAge = datePart.Month - 1
                            dAge = datePart.Day - 1
                            strFullAge = yAge.ToString() & " ปี " & mAge.ToString() & " เดือน " & dAge.ToString() & " วัน "
                        Else
                            strFullAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        Item.SubItems.Add(d.ToString("d MMM yyyy"))
                        Item.SubItems.Add(strFullAge)
                    Else
                        Item.SubItems.Add("")
                        Item.SubItems.Add("")
                    End If

                End If

                'ข้อมูลการติดต่อ
                Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))

                '###############################
                'ครั้งล่าสุดการเยี่ยม 
                Dim ds_SC As DataSet
                ' Looks up, for this person only, the latest non-'8' '1A0%' service date inside
                ' the picked range; no row means no visit in the range.
                ds_SC = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_community_service", " WHERE PID = '" & dr("PID") & "' AND STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A0%' GROUP BY PID")

                Dim dDateSP As String = ""
                If ds_SC.Tables(0).Rows.Count > 0 Then
                    dDateSP = ds_SC.Tables(0).Rows(0)("DATE_SERV")
                    ' The stored date gets 543 added to its year before parsing, then is shown in
                    ' a short "d MMM yy" form.
                    sDateSrvName = (dDateSP.ToString.Substring(0, 4) + 543 & "" & dDateSP.ToString.Substring(4, 4))
                    Dim d As Date = Date.ParseExact(sDateSrvName, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    sDateSrvName = d.ToString("d MMM yy")
                    Item.SubItems.Add(sDateSrvName)
                Else
                    Item.SubItems.Add("")
                    sDateSrvName = ""
                End If
                '###########
                If Item.Index Mod 2 = 0 Then Item.BackColor = Color.MintCream
                ' The visited colour is applied after the striping, so it overrides the
                ' alternating background for anyone with a visit in the range.
                If sDateSrvName <> "" Then Item.BackColor = Color.GreenYellow

                '########################################################################################################
                dsRpt2.Tables.Clear()
                dr1 = dtTbl.NewRow()

                dr1("FIELD1") = "รายชื่อการเยี่ยมบ้านผู้ป่วยติดเตียง"
                dr1("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ประมวลผลระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
                dr1("FIELD3") = sID
                dr1("FIELD4") = strCID
                dr1("FIELD5") = strName

                ' The report receives whole years only, taken from the age calculation above.
                dr1("FIELD6") = yAge.ToString() 'อายุ

                ' The address is fetched again with the same lookup used for the list cell. FIELD8
                ' and FIELD11 to FIELD13 are left empty.
                dr1("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")) 'ที่อยู่


                dr1("FIELD9") = sDateSrvName

                dr1("FIELD10") = dr("PID")

                dtTbl.Rows.Add(dr1)
                '########################################################################################################
            Next

            ' The table is attached once after the loop; the per-row Tables.Clear above ensures
            ' dsRpt2 holds only this run's table.
            dsRpt2.Tables.Add(dtTbl)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the map form modally; nothing is passed to it from this form.
    ''' </summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        Dim frmShow As frmADLvisitGIS
        frmShow = New frmADLvisitGIS

        frmShow.ShowDialog()
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmShow As New frmReportView
        Dim rptParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is resolved relative to the application folder, and the data source name
        ' must equal the dataset name declared inside that RDLC.
        frmShow.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptChronicVisit.rdlc"
        frmShow.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F" 'ชื่อ dataset ที่เราตั้ง แต้ยังไม่มีค่า
        CurrentReportDataSource.value = dsRpt.Tables(0) ' dataTable ที่มีข้อมูล
        frmShow.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmShow.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmShow As New frmReportView
        Dim rptParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' Same flow as the first print button, but it uses the person-list report and dsRpt2,
        ' which exists only after ShowData2 found rows and enabled this button.
        frmShow.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVisitName.rdlc"
        frmShow.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F" 'ชื่อ dataset ที่เราตั้ง แต้ยังไม่มีค่า
        CurrentReportDataSource.value = dsRpt2.Tables(0) ' dataTable ที่มีข้อมูล
        frmShow.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' The same test-mode switch as cmdPrintReport1 skips displaying the viewer.
        If ClsLicense.strForTest = "1" Then
        Else
            frmShow.ShowDialog()
        End If
    End Sub
End Class
