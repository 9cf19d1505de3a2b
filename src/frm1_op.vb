' Builds an outpatient report of visits grouped by insurance-right type. A processing run copies
' qualifying m_service visits into r_0110_op and then flags them. The screen then summarises and
' lists those rows. Button2 runs the refresh in a fixed order: it syncs the principal diagnosis,
' OP1 inserts unprocessed visits, and OP2 flags new patients, in-area and referral data and
' finally stamps SEQ; the year list and title are then reloaded. Choosing a year or month fills
' ListView1 through DisplayData, which also rebuilds dsRpt for printing. Clicking a right type
' lists its visits in ListView2, and tmpMonth and tmpINST carry the chosen month and right type
' between these handlers.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Public Class frm1_op
    ''' <summary>
    ''' Set by ShowUpdate to the last processing time, formatted as "d MMM yyyy HH:mm:ss".
    ''' </summary>
    Private tmpUpdate As String = ""
    ''' <summary>
    ''' Holds the single summary table that cmdPrint1 prints; DisplayData empties it and adds a
    ''' fresh table on each call.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared as Object, so Name and Value are set late-bound; the same instance is reused on
    ''' every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim CurrentReportDataSource2 As Object = New ReportDataSource

    ''' <summary>
    ''' Empty means the whole-year view; otherwise a two-digit month "01" to "12". It chooses the
    ''' report title in DisplayData and the month filter in ShowData.
    ''' </summary>
    Dim tmpMonth As String = ""
    Dim tmpINST As String = ""   '' รหัส ประเภทสิทธิ

    Private Sub frm1_op_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' Zero-width first column holds the INSTYPE_TYPE code, which ListView1_Click reads
            ' into tmpINST.
            .Columns.Add("INST", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทสิทธิ", 250, HorizontalAlignment.Left)
            .Columns.Add("คนใหม่ในปี (ใน)", 150, HorizontalAlignment.Right)
            .Columns.Add("คนใหม่ในปี (นอก)", 150, HorizontalAlignment.Right)
            .Columns.Add("จำนวนครั้ง (ใน)", 150, HorizontalAlignment.Right)
            .Columns.Add("จำนวนครั้ง (นอก)", 150, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)

            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' Zero width hides the birth date, but DisplayData2 still fills it so the column
            ' positions stay aligned.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 300, HorizontalAlignment.Left)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการประจำ", 250, HorizontalAlignment.Left)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        '' หา ปี ที่มีข้อมูลในฐานข้อมูล
        Dim ds As DataSet

        ' Year list is the distinct CYEAR values, newest first. If the report table is empty, the
        ' combo box is left unbound.
        ds = Lc_Business.SELECT_TABLE("CYEAR", "r_0110_op", " GROUP BY CYEAR ORDER BY CYEAR DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboYEAR
                .DataSource = ds.Tables(0)
                .DisplayMember = "CYEAR"
                .ValueMember = "CYEAR"
                .SelectedIndex = 0
            End With
        End If
        Call ShowUpdate()
    End Sub
    Private Sub ShowUpdate()
        Me.Text = "รายงานจำนวนผู้ป่วยนอกแยกรายสิทธิ"
        Dim ds As DataSet

        ' Row 6 of l_reports stores this report's last run time, written by OP1 with the year
        ' lowered by 543.
        ds = Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE", "l_reports", " WHERE ROWID = '6' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim tmp As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
                ' Adds 543 to the first four characters and appends the next ten (MMddHHmmss)
                ' before parsing, so a stored "20240115083000" is parsed as "25670115083000". The
                ' stored value needs at least 14 characters.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(tmp.ToString.Substring(0, 4)) + 543 & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(CDbl(tmp.ToString.Substring(0, 4)) + 543 & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        ' Copies each visit's type-1 diagnosis into m_service.PDX first. OP1 copies PDX into PDX2,
        ' and OP2's last step matches PDX2 back to PDX.
        Lc_BusinessEntity.Updatem_table("m_service A JOIN m_diagnosis_opd B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID AND A.SEQ = B.SEQ AND A.DATE_SERV = B.DATE_SERV)", " A.PDX = B.DIAGCODE ", " B.DIAGTYPE = '1'  ")

        ' OP2 works only on rows that OP1 just inserted, which still have an empty SEQ, so it must
        ' run second.
        Call OP1()
        Call OP2()

        Dim ds As DataSet

        ' Rebinds because the run may have added a new CYEAR.
        ds = Lc_Business.SELECT_TABLE("CYEAR", "r_0110_op", " GROUP BY CYEAR ORDER BY CYEAR DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboYEAR
                .DataSource = ds.Tables(0)
                .DisplayMember = "CYEAR"
                .ValueMember = "CYEAR"
                .SelectedIndex = 0
            End With
        End If
        Call ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub OP1()

        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        ' Rows whose source visit changed after processing are marked 'xxx' and then deleted.
        ' Their visits then look unprocessed to the select below and are inserted again.
        Lc_BusinessEntity.Updatem_table("r_0110_op A JOIN m_service B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "A.SEQ = 'xxx'", " A.D_UPDATE < B.D_UPDATE")
        Lc_BusinessEntity.Delete_table("r_0110_op", " WHERE SEQ = 'xxx' ")

        ' Picks visits with no r_0110_op row of the same SEQ, excluding STATUS_AF '8' and '0' and
        ' limited by the vICD10OP condition. GYEAR and MYEAR are the year and month parts of
        ' DATE_SERV.
        ds1 = Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,A.DATE_SERV,A.PDX,A.INSTYPE,A.MAIN,SUBSTR(A.DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(A.DATE_SERV,1,4) AS GYEAR,SUBSTR(A.DATE_SERV,5,2) AS MYEAR,A.REFERINHOSP,A.REFEROUTHOSP", "m_service A LEFT JOIN r_0110_op B ON(A.SEQ = B.SEQ)", " WHERE (STATUS_AF <> '8' AND STATUS_AF <> '0') AND (" & vICD10OP & ") AND IFNULL(B.SEQ,'') = '' ORDER BY A.PID,A.DATE_SERV")
        Dim tmpKEY As String = ""
        If ds1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                ' October to December visits are keyed to the following year. For example,
                ' 20231015 gives 2023+544 = 2567, while 20230315 gives 2566.
                If ds1.Tables(0).Rows(i).Item("MYEAR").ToString = "10" Or ds1.Tables(0).Rows(i).Item("MYEAR").ToString = "11" Or ds1.Tables(0).Rows(i).Item("MYEAR").ToString = "12" Then
                    Dim tmpC As Integer = ds1.Tables(0).Rows(i).Item("GYEAR") + 544
                    tmpKEY = tmpC.ToString

                Else
                    Dim tmpC As Integer = ds1.Tables(0).Rows(i).Item("GYEAR") + 543
                    tmpKEY = tmpC.ToString

                End If


                ' GYEAR receives the shifted key and CYEAR the plain GYEAR+543. MONTH_SERV
                ' receives the two-digit MYEAR, not the six-character MONTH_SERV alias. SEQ is
                ' left empty, which marks the row for OP2.
                Lc_BusinessEntity.Insertm_table("r_0110_op (HCODE,PID,INSTYPE,HMAIN,DATE_SERV,GYEAR,CYEAR,MONTH_SERV,PDX2,HOSP_REFER_IN,HOSP_REFER_OUT)", "'" & SqlText(ds1.Tables(0).Rows(i).Item("HOSPCODE")) & "','" & SqlText(ds1.Tables(0).Rows(i).Item("PID")) & "','" & SqlText(ds1.Tables(0).Rows(i).Item("INSTYPE")) & "','" & SqlText(ds1.Tables(0).Rows(i).Item("MAIN")) & "','" & SqlText(ds1.Tables(0).Rows(i).Item("DATE_SERV")) & "','" & tmpKEY & "','" & CInt(ds1.Tables(0).Rows(i).Item("GYEAR") + 543).ToString & "','" & SqlText(ds1.Tables(0).Rows(i).Item("MYEAR")) & "','" & SqlText(ds1.Tables(0).Rows(i).Item("PDX")) & "','" & SqlText(ds1.Tables(0).Rows(i).Item("REFERINHOSP")) & "','" & SqlText(ds1.Tables(0).Rows(i).Item("REFEROUTHOSP")) & "'")
            Next

        End If
        ' Subtracts 543 from the first four characters so that ShowUpdate, which adds 543, shows
        ' the original year.
        Dim DTime As String = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & DTime & "',USER_REC = '" & vUSERID & "'", "ROWID = '6'")
    End Sub
    Private Sub OP2()

        Dim ds1 As New DataSet

        ' Among rows without SEQ, finds each patient's earliest visit per CYEAR. CYEAR is fixed
        ' within a group, so the minimum is the earliest date: for example, visits 20230105 and
        ' 20230210 in 2566 give "256620230105".
        ds1 = Lc_Business.SELECT_TABLE("PID,MIN(CONCAT(CYEAR,DATE_SERV)) AS MIN_DATE_SERV", "r_0110_op", " WHERE IFNULL(SEQ,'') = '' GROUP BY PID,CYEAR")
        If ds1.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                ' Matches on PID and the combined year and date only, so every row of that patient
                ' on that first date gets PID_NEW.
                Lc_BusinessEntity.Updatem_table("r_0110_op", "PID_NEW = '1'", " PID = '" & SqlText(ds1.Tables(0).Rows(i).Item("PID")) & "' AND CONCAT(CYEAR,DATE_SERV) =  '" & SqlText(ds1.Tables(0).Rows(i).Item("MIN_DATE_SERV")) & "'")
            Next
        End If

        ' Visits whose main unit is this unit (vHmain) count as In type.
        Lc_BusinessEntity.Updatem_table("r_0110_op", "IN_TYPE = '1'", " HMAIN = '" & vHmain & "' AND IFNULL(SEQ,'') = ''")
        ' Maps each raw INSTYPE to its group code. This must run before the next update, which
        ' tests INSTYPE_TYPE.
        Lc_BusinessEntity.Updatem_table("r_0110_op A JOIN l_instype_new B ", "A.INSTYPE_TYPE = B.INSTYPE_TYPE ", " A.INSTYPE = B.INSTYPE_CODE AND IFNULL(SEQ,'') = '' ")     '' UPDATE INSTYPE

        Lc_BusinessEntity.Updatem_table("r_0110_op", "IN_TYPE = '1'", " INSTYPE_TYPE = '01' OR INSTYPE_TYPE = '06' AND IFNULL(SEQ,'') = ''")     ''สิทธิ ข้าราชการ และอื่นๆ เป็น In Type

        ' Fills the province of the referral units. The REFER_*_PROVINCE and REFER_*_CUP updates
        ' below read these columns, so they must come first.
        Lc_BusinessEntity.Updatem_table("r_0110_op A JOIN l_hospitals B ON(A.HOSP_REFER_OUT = B.HOSPCODE)", "HOSP_PROVINCE_OUT = PROVINCE_ID", " HOSP_REFER_OUT <> '' AND IFNULL(SEQ,'') = '' ")
        Lc_BusinessEntity.Updatem_table("r_0110_op A JOIN l_hospitals B ON(A.HOSP_REFER_IN = B.HOSPCODE)", "HOSP_PROVINCE_IN = PROVINCE_ID", " HOSP_REFER_IN <> '' AND IFNULL(SEQ,'') = '' ")


        ' The LEFT JOIN finds no l_confighcode row when the referral unit's province is not a
        ' configured one; those rows are flagged as out of province.
        Lc_BusinessEntity.Updatem_table("r_0110_op A LEFT JOIN l_confighcode B ON(A.HOSP_PROVINCE_OUT = B.PROVINCE_ID)", "REFER_OUT_PROVINCE = '1'", " IFNULL(HOSP_REFER_OUT,'') <> '' AND IFNULL(PROVINCE_ID,'') = '' AND IFNULL(SEQ,'') = '' ")     ''จังหวัดรับ
        Lc_BusinessEntity.Updatem_table("r_0110_op A LEFT JOIN l_confighcode B ON(A.HOSP_PROVINCE_IN = B.PROVINCE_ID)", "REFER_IN_PROVINCE = '1'", " IFNULL(HOSP_REFER_IN ,'') <> '' AND IFNULL(PROVINCE_ID,'') = '' AND IFNULL(SEQ,'') = '' ")     ''จังหวัดส่ง


        ' The inner join keeps referrals inside a configured province to a unit other than vHmain,
        ' and flags them as network referrals.
        Lc_BusinessEntity.Updatem_table("r_0110_op A JOIN l_confighcode B ON(A.HOSP_PROVINCE_OUT = B.PROVINCE_ID)", "REFER_OUT_CUP = '1'", " HOSP_REFER_OUT <> '" & vHmain & "' AND IFNULL(HOSP_REFER_OUT,'') <> '' AND IFNULL(SEQ,'') = '' ")     ''เครือข่าย
        Lc_BusinessEntity.Updatem_table("r_0110_op A JOIN l_confighcode B ON(A.HOSP_PROVINCE_IN = B.PROVINCE_ID)", "REFER_IN_CUP = '1'", " HOSP_REFER_IN <> '" & vHmain & "' AND IFNULL(HOSP_REFER_IN,'') <> '' AND IFNULL(SEQ,'') = ''")     ''เครือข่าย

        ' Must be last, because every step above selects rows by empty SEQ. Writing SEQ retires
        ' the rows, and OP1's next LEFT JOIN skips their visits. D_UPDATE is copied for OP1's
        ' change check. A row with no matching visit keeps an empty SEQ and is handled again on
        ' the next run.
        Lc_BusinessEntity.Updatem_table("r_0110_op A JOIN m_service B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV AND A.PDX2 = B.PDX)", "A.SEQ = B.SEQ, A.D_UPDATE = B.D_UPDATE", " IFNULL(A.SEQ,'') = ''")    ''เอา SEQ Update 

    End Sub
    Private Shared Function SqlText(ByVal value As Object) As String
        ' Doubles backslashes and single quotes so a value can sit inside a quoted MySQL literal.
        ' Nothing or DBNull becomes an empty string.
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub ShowdataYear()
        Dim ds As DataSet

        ' C_NEW_* counts rows flagged PID_NEW, split by IN_TYPE '1' versus empty or null.
        ' C_COUNT_* counts distinct PID plus DATE_SERV, so two diagnosis rows for one patient on
        ' one day count as one visit.
        ds = Lc_Business.SELECT_TABLE("CYEAR,INSTYPE_TYPE,SUM(CASE WHEN PID_NEW = '1' AND IN_TYPE = '1' THEN 1 ELSE 0 END) AS C_NEW_IN,SUM(CASE WHEN PID_NEW = '1' AND IFNULL(IN_TYPE,'') = '' THEN 1 ELSE 0 END) AS C_NEW_OUT,COUNT(DISTINCT(CASE WHEN IN_TYPE = '1' THEN CONCAT(PID,DATE_SERV) END)) AS C_COUNT_IN,COUNT(DISTINCT(CASE WHEN IFNULL(IN_TYPE,'') = '' THEN CONCAT(PID,DATE_SERV) END)) AS C_COUNT_OUT", "r_0110_op", "WHERE CYEAR = '" & cboYEAR.SelectedValue & "'  GROUP BY CYEAR,INSTYPE_TYPE ORDER BY INSTYPE_TYPE ")
        If ds.Tables(0).Rows.Count > 0 Then

            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()

        End If
        Label3.Text = "รายงานจำนวนผู้มารับบริการผู้ป่วยนอกแยกรายสิทธิ ประจำปี " & cboYEAR.SelectedValue.ToString
    End Sub
    Private Sub ShowdataMonth()
        Dim ds As DataSet

        ' Same totals as ShowdataYear, limited to the month in tmpMonth.
        ds = Lc_Business.SELECT_TABLE("CYEAR,MONTH_SERV,INSTYPE_TYPE,SUM(CASE WHEN PID_NEW = '1' AND IN_TYPE = '1' THEN 1 ELSE 0 END) AS C_NEW_IN,SUM(CASE WHEN PID_NEW = '1' AND IFNULL(IN_TYPE,'') = '' THEN 1 ELSE 0 END) AS C_NEW_OUT,COUNT(DISTINCT(CASE WHEN IN_TYPE = '1' THEN CONCAT(PID,DATE_SERV) END)) AS C_COUNT_IN,COUNT(DISTINCT(CASE WHEN IFNULL(IN_TYPE,'') = '' THEN CONCAT(PID,DATE_SERV) END)) AS C_COUNT_OUT", "r_0110_op", "WHERE CYEAR = '" & cboYEAR.SelectedValue & "' AND MONTH_SERV  = '" & tmpMonth & "' GROUP BY CYEAR,MONTH_SERV,INSTYPE_TYPE ORDER BY INSTYPE_TYPE ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()

        End If
        Label3.Text = "รายงานจำนวนผู้มารับบริการผู้ป่วยนอกแยกรายสิทธิ ประจำเดือน " & cboMonth.SelectedItem & " ปี " & cboYEAR.SelectedValue.ToString
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpSTR As String() = Nothing
        Dim sum_C_NEW_IN As Integer = 0
        Dim sum_C_NEW_OUT As Integer = 0
        Dim sum_C_COUNT_IN As Integer = 0
        Dim sum_C_COUNT_OUT As Integer = 0

        ' A new table is built on each call, so dsRpt never shares rows with an earlier view.
        Dim dt As New DataTable
        dt.Clear()
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6, FIELD7, FIELD8, FIELD9, FIELD10 As DataColumn                                 '' ระบบ add column ให้ datatable
        FIELD1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))

        FIELD4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        ' This column is really named "FEILD5", and the row write below uses the same spelling;
        ' any report field must bind that name.
        FIELD5 = New DataColumn("FEILD5", System.Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))

        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)

        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)

        Try

            ListView1.Items.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim INSTYPENAME As String = ""
                Dim tmpInstype As String = "'"

                ' Codes not listed here, such as "04", get a blank name but still get a row and
                ' count in the totals.
                If dr("INSTYPE_TYPE") = "01" Then
                    INSTYPENAME = "ข้าราชการ/รัฐวิสาหกิจ/เบิกต้นสังกัด"
                ElseIf dr("INSTYPE_TYPE") = "02" Then
                    INSTYPENAME = "ประกันสังคม"
                ElseIf dr("INSTYPE_TYPE") = "03" Then
                    INSTYPENAME = "ประกันสุขภาพ"
                ElseIf dr("INSTYPE_TYPE") = "05" Then
                    INSTYPENAME = "แรงงานต่างด้าวที่ขึ้นทะเบียน"
                ElseIf dr("INSTYPE_TYPE") = "06" Then
                    INSTYPENAME = "อื่นๆ"
                End If

                Dim lvi As ListViewItem = ListView1.Items.Add(dr("INSTYPE_TYPE"))
                lvi.SubItems.Add(INSTYPENAME)

                lvi.SubItems.Add(CInt(dr("C_NEW_IN")).ToString("#,##0"))

                lvi.SubItems.Add(CInt(dr("C_NEW_OUT")).ToString("#,##0"))

                lvi.SubItems.Add(CInt(dr("C_COUNT_IN")).ToString("#,##0"))

                lvi.SubItems.Add(CInt(dr("C_COUNT_OUT")).ToString("#,##0"))
                ' Clearing inside the loop is harmless because dt is added only after the loop. If
                ' an exception stops the loop, dsRpt stays empty and printing does nothing.
                dsRpt.Tables.Clear()
                Dim drw As DataRow
                drw = dt.NewRow()
                ' An empty tmpMonth means the year view was shown last.
                If tmpMonth = "" Then
                    drw.Item("FIELD1") = "จำนวนผู้มารับบริการผู้ป่วยนอกแยกรายสิทธิ ประจำปี " & cboYEAR.SelectedValue.ToString
                Else
                    drw.Item("FIELD1") = "จำนวนผู้มารับบริการผู้ป่วยนอกแยกรายสิทธิ ประจำเดือน " & cboMonth.SelectedItem & " ปี " & cboYEAR.SelectedValue.ToString
                End If
                drw.Item("FIELD2") = vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drw.Item("FIELD3") = INSTYPENAME

                drw.Item("FIELD4") = dr("C_NEW_IN")
                drw.Item("FEILD5") = dr("C_NEW_OUT")
                drw.Item("FIELD6") = dr("C_COUNT_IN")
                drw.Item("FIELD7") = dr("C_COUNT_OUT")
                dt.Rows.Add(drw)

                ' Shades every other row by its index in the list.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                sum_C_NEW_IN = CInt(dr("C_NEW_IN")) + sum_C_NEW_IN
                sum_C_NEW_OUT = CInt(dr("C_NEW_OUT")) + sum_C_NEW_OUT

                sum_C_COUNT_IN = CInt(dr("C_COUNT_IN")) + sum_C_COUNT_IN
                sum_C_COUNT_OUT = CInt(dr("C_COUNT_OUT")) + sum_C_COUNT_OUT

            Next
            dsRpt.Tables.Add(dt)
            ' The total row's first column is empty, so clicking it sets tmpINST to "" and
            ' ShowData then filters on an empty INSTYPE_TYPE.
            Dim LVI2 As ListViewItem = ListView1.Items.Add("")
            LVI2.SubItems.Add("รวม")
            LVI2.SubItems.Add(sum_C_NEW_IN.ToString("#,##0"))
            LVI2.SubItems.Add(sum_C_NEW_OUT.ToString("#,##0"))
            LVI2.SubItems.Add(sum_C_COUNT_IN.ToString("#,##0"))
            LVI2.SubItems.Add(sum_C_COUNT_OUT.ToString("#,##0"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cboYEAR_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboYEAR.SelectionChangeCommitted
        tmpMonth = ""
        Call ShowdataYear()

    End Sub

    Private Sub cboMonth_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMonth.SelectionChangeCommitted

        tmpMonth = ""
        ' The month number comes from the item's position, so index 0 gives "01" and index 11
        ' gives "12"; the items must stay in calendar order.
        tmpMonth = (cboMonth.SelectedIndex + 1).ToString("00")
        Call ShowdataMonth()

    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ' Keeps the last selected item's code. With nothing selected, tmpINST keeps its previous
        ' value.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim itm As ListViewItem = ListView1.SelectedItems(i)

            tmpINST = itm.SubItems(0).Text
        Next
        Call ShowData()
    End Sub
    Private Sub ShowData()

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        Dim TmpChk As String = ""

        Dim TmpChk2 As String = ""

        Dim tmpWhereMonth As String = ""
        ' The month filter applies only after a month has been chosen; choosing a year clears
        ' tmpMonth.
        If Not tmpMonth = "" Then
            tmpWhereMonth = " AND MONTH_SERV = '" & tmpMonth & "'"
        Else
            tmpWhereMonth = ""
        End If

        ' When checked, only first visits of the year (PID_NEW '1') are listed.
        If chkTYPE_IN.Checked = True Then
            TmpChk = " AND PID_NEW = '1' "
        Else
            TmpChk = ""
        End If

        If optALL.Checked = True Then
            TmpChk2 = ""
        ElseIf optIN.Checked = True Then
            TmpChk2 = " AND IN_TYPE = '1' "
        ElseIf optOUT.Checked = True Then
            TmpChk2 = " AND IFNULL(IN_TYPE,'') = '' "
        End If
        ' The LEFT JOINs keep visits that have no matching person, ICD-10 code, right type or
        ' hospital; those columns come back null.
        ds = Lc_Business.SELECT_TABLE("A.PID,CID,HN,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,PDX2,DESC_ENG,DESC_THAI,INSTYPE,HMAIN,A.INSTYPE_TYPE,IFNULL(PID_NEW,'') AS PID_NEW,INSTYPE_DESC,HOSPNAME", "r_0110_op A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 C ON(A.PDX2 = C.CODE) LEFT JOIN l_instype_new D ON(A.INSTYPE = D.INSTYPE_CODE) LEFT JOIN l_hospitals E ON(A.HMAIN = E.HOSPCODE)", " WHERE A.INSTYPE_TYPE = '" & tmpINST & "' AND CYEAR = '" & cboYEAR.SelectedValue & "'" & tmpWhereMonth & TmpChk & TmpChk2 & "  ORDER BY DATE_SERV,A.PID ")
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData2(ds)
            Label7.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label7.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpSTR As String() = Nothing

        Dim bdY As Integer = 0
        Dim tmpSEQ As String = ""

        Dim tmpMonth_N As String = ""
        Dim tmpHOSPCODE As String = ""
        Dim tmpPRENAME As String = ""

        Dim mDate As Date = Date.ParseExact(Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        Dim Strdt As String = ""
        Dim tmpDATE_SERV As String = ""
        Dim tmpDiagname As String = ""
        Dim tmpNAME As String = ""
        Dim CID As String = ""

        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)

                ' The sequence number is computed on each pass but not added to the list.
                tmpSEQ = CStr(i + 1)

                Dim lvi As ListViewItem

                If Not IsDBNull(dr("PID")) Then
                    lvi = ListView2.Items.Add(dr("PID"))
                    Strdt = dr("PID")
                Else
                    lvi = ListView2.Items.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    lvi.SubItems.Add(dr("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' A CID that fails to decode shows an error text instead of stopping the
                        ' whole list.
                        lvi.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        CID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                        CID = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prefix text comes from a lookup; a null PRENAME leaves the name without
                    ' a prefix.
                    tmpPRENAME = Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else
                    tmpPRENAME = ""
                End If
                Try
                    tmpNAME = tmpPRENAME & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                    lvi.SubItems.Add(tmpNAME)
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    tmpNAME = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                Else
                    ' Shifts the year by 543 and keeps MMdd before parsing with CurrentCulture,
                    ' matching how DATE_SERV is handled below.
                    tmpDATE_SERV = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    Dim tmpBirth As Date = Date.ParseExact(tmpDATE_SERV, "yyyyMMdd", CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(tmpBirth.ToString("dd/MM/yyyy")) = True Then
                        Dim tmpnewDATE_SERV As Date = Date.ParseExact(tmpDATE_SERV, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim bdM As Integer = 0
                        Dim bdD As Integer = 0
                        Dim bdTH As String = Nothing
                        If tmpnewDATE_SERV < Date.Now Then
                            Dim diff As TimeSpan = Date.Now - tmpnewDATE_SERV
                            ' Turns the elapsed ticks into a date counted from year 1, so
                            ' subtracting 1 gives whole years. For example, someone born 10 years
                            ' 3 months ago gives year 11, so bdY is 10.
                            Dim age As New DateTime(diff.Ticks)

                            bdY = age.Year - 1
                            bdM = age.Month - 1
                            bdD = age.Day - 1
                            bdTH = bdY.ToString & " ปี "
                        Else
                            bdTH = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvi.SubItems.Add(Date.ParseExact(tmpDATE_SERV, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(bdY)

                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                End If

                ' Same +543 conversion as birth. A malformed date leaves the cell blank instead of
                ' ending the loop.
                If dr("DATE_SERV") <> "" Then
                    Try
                        Dim tmpDateS As Date = Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                        tmpDATE_SERV = tmpDateS.ToString("d MMM yyyy")
                        lvi.SubItems.Add(tmpDATE_SERV)
                    Catch ex As Exception
                        tmpDATE_SERV = ""
                        lvi.SubItems.Add("")
                    End Try
                Else
                    lvi.SubItems.Add("")
                End If

                If dr("PDX2") <> "" Then
                    ' When vICD10TH is "1", the Thai description is shown; otherwise the English
                    ' one.
                    If vICD10TH = "1" Then
                        tmpDiagname = "(" & dr("PDX2") & ")" & dr("DESC_THAI")
                        lvi.SubItems.Add(tmpDiagname)
                    Else
                        tmpDiagname = "(" & dr("PDX2") & ")" & dr("DESC_ENG")
                        lvi.SubItems.Add(tmpDiagname)
                    End If
                Else
                    tmpDiagname = ""
                    lvi.SubItems.Add("")
                End If

                If dr("INSTYPE") <> "" Then
                    lvi.SubItems.Add(dr("INSTYPE_DESC"))
                Else
                    lvi.SubItems.Add("")
                End If

                If dr("HMAIN") <> "" Then
                    lvi.SubItems.Add(dr("HMAIN") & " : " & dr("HOSPNAME"))
                Else
                    lvi.SubItems.Add("")
                End If

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                ' Applied after the striping, so a first visit of the year is always green, even
                ' on a shaded row.
                If dr("PID_NEW") = "1" Then
                    lvi.BackColor = Color.YellowGreen
                End If

            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' Strdt holds the PID of the last row that had one, which helps locate the row that
            ' failed.
            MessageBox.Show(ex.Message & "PID = " & Strdt, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each filter control re-runs ShowData with the current tmpINST, year and month.
    ''' </summary>
    Private Sub chkTYPE_IN_Click(sender As Object, e As EventArgs) Handles chkTYPE_IN.Click
        Call ShowData()
    End Sub

    Private Sub optALL_Click(sender As Object, e As EventArgs) Handles optALL.Click
        Call ShowData()
    End Sub

    Private Sub optIN_Click(sender As Object, e As EventArgs) Handles optIN.Click
        Call ShowData()
    End Sub

    Private Sub optOUT_Click(sender As Object, e As EventArgs) Handles optOUT.Click
        Call ShowData()
    End Sub

    Private Sub cmdPrint1_Click(sender As Object, e As EventArgs) Handles cmdPrint1.Click
        ' With no summary built yet, there is nothing to print.
        If dsRpt.Tables.Count = 0 Then
            Exit Sub
        End If
        Dim frm1 As New frmReportView
        Dim frm2 As New frmReportView
        Dim rpName As New ReportParameter("RateId")
        frm1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpt0110part1_1.rdlc"
        frm2.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpt0110part1_2.rdlc"

        frm1.ReportViewer1.LocalReport.DataSources.Clear()
        ' Both viewers read the same table under the data source name "DataSet10F", which the
        ' report definitions must use.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)

        CurrentReportDataSource2.Name = "DataSet10F"
        CurrentReportDataSource2.Value = dsRpt.Tables(0)

        frm1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        frm2.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource2)
        ' When the test flag is "1", the reports are prepared but not shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        ' Only the first report definition is shown, as a modal dialog.
        frm1.ShowDialog()

    End Sub
End Class
