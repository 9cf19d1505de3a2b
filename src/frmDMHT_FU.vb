' Form for following up patients with diabetes and high blood pressure: it finds one person, shows
' their chronic-disease list and visit history, and rebuilds the shared follow-up table that the
' history reads from. cmdRefresh_Click copies visit and lab rows from the m_ tables into
' r_chronicfu. It then gives each row a SCREEN_TYPE level of 3 to 6, using thresholds read from
' l_pingpong_config. The search handlers resolve a person to tmpCID and call SearchData, which
' fills the header fields and then calls ShowData2 before Showdata. That order matters because
' DisplayData2 builds tmpChronic, and DisplayData copies it into the report table that
' cmdPrintReport1_Click binds.
Imports System.IO
Imports Microsoft.Reporting.WinForms

Public Class frmDMHT_FU
    ''' <summary>
    ''' Holds the CID as stored in m_person, which is the encoded value from a lookup, until
    ''' SearchData replaces it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID so that txtCID_Leave skips its own lookup; nothing in
    ''' this form sets it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX code from m_person ("1" or "2"); ShowImage uses it to pick the default picture.
    ''' </summary>
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Comma-joined chronic diagnoses built by DisplayData2 and written into the report header
    ''' field by DisplayData.
    ''' </summary>
    Dim tmpChronic As String = ""
    ''' <summary>
    ''' Report data: DisplayData and DisplayData2 each clear it and add their own table, so it holds
    ''' whichever ran last.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and value set on it in cmdPrintReport1_Click are resolved
    ''' late-bound at run time.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""


    ''' <summary>
    ''' Builds the column layout of both list views once, then shows the last refresh time in the
    ''' title.
    ''' </summary>
    Private Sub frmDMHT_FU_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' Zero-width first column: ListView1's item text stays empty and carries only the
            ' trend icon, and the visible data sits in sub-items.
            .Columns.Add("", 0, HorizontalAlignment.Center)

            ' Raw DATE_SERV is kept in a hidden zero-width column beside the formatted date that
            ' follows it.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 100, HorizontalAlignment.Left)
            .Columns.Add("การตรวจเท้า", 100, HorizontalAlignment.Left)
            .Columns.Add("การตรวจตา", 100, HorizontalAlignment.Left)
            .Columns.Add("FBS", 90, HorizontalAlignment.Center)
            .Columns.Add("HA1C", 90, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            ' ROWID of the m_chronic row is the item text, hidden at zero width.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่พบ", 100, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานะ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่จำหน่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ShowUpdate()
    End Sub
    ''' <summary>
    ''' Resets the caption and appends when r_chronicfu was last rebuilt, read from the D_UPDATE
    ''' stamp on l_reports row 10 that cmdRefresh_Click writes.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "การติดตามผู้ป่วยเบาหวานและความดันโลหิตสูง (ตามแบบปิงปอง 7 สี)"
        ' IFNULL turns a missing stamp into an empty string, so the check below can compare with
        ' "" and does not have to handle DBNull.
        Dim chk As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE", "l_reports", " WHERE ROWID = '10' ")
        If chk.Tables(0).Rows.Count > 0 Then
            If chk.Tables(0).Rows(0)("D_UPDATE") <> "" Then

                Dim tmpTime As String = chk.Tables(0).Rows(0)("D_UPDATE")

                ' The first four characters of the stamp are the year, and 543 is added to it
                ' before parsing (a stored 2000 becomes 2543). The remaining ten characters are
                ' MMddHHmmss. The formatted text therefore depends on the calendar of the current
                ' culture. A stamp shorter than 14 characters makes Substring throw.
                Me.Text = Me.Text & " (ปรับปรุงข้อมูลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(tmpTime.ToString.Substring(0, 4)) + 543 & tmpTime.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' Keeps the same formatted text in the field so it is available without parsing
                ' again.
                tmpUpdate = DateTime.ParseExact(CDbl(tmpTime.ToString.Substring(0, 4)) + 543 & tmpTime.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
            Else
                Me.Text = Me.Text & " (ยังไม่มีการปรับปรุงข้อมูล)"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds r_chronicfu in stages. Visit rows and lab-only rows are added, stale ones are
    ''' removed, and then every row is graded. Each stage depends on the one before, so the order of
    ''' the statements must stay as written.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        Cursor.Current = Cursors.WaitCursor
        ' With the box ticked the table is emptied first, and every row below is inserted again
        ' from the source tables.
        If CheckBox1.Checked Then
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_chronicfu")
        End If
        ' Marks copied visit rows whose source row in m_chronicfu has a newer D_UPDATE or
        ' DATE_SERV by setting SEQ to 'xxx'. The join to m_chronic limits the marking to people
        ' who have a chronic record.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu A JOIN  m_chronicfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ) JOIN m_chronic C ON(A.PID = C.PID) ", "A.SEQ = 'xxx'", " A.D_UPDATE < B.D_UPDATE OR A.DATE_SERV < B.DATE_SERV ")
        ' Removes the marked rows so the insert below picks them up again as missing and copies
        ' them fresh.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("r_chronicfu", " WHERE SEQ = 'xxx' ")
        Dim ds As DataSet
        Dim i As Integer
        ' The LEFT JOIN with "B.ROWID IS NULL" selects only the follow-up visits (STATUS_AF '1')
        ' that have no row with the same PID and SEQ yet. This is why running the refresh again
        ' does not duplicate rows.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,A.SEQ,A.DATE_SERV,A.WEIGHT,A.HEIGHT,A.WAIST_CM,A.SBP,A.DBP,A.FOOT,A.RETINA,A.PROVIDER,A.D_UPDATE", "  m_chronicfu A LEFT JOIN r_chronicfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", " WHERE A.STATUS_AF = '1' AND B.ROWID IS NULL")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' Inserts one visit row with FILE_TYPE '1'. Every value passes through EscapeSql,
                ' so a DBNull becomes an empty string rather than SQL NULL.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,FILE_TYPE)", "'" & EscapeSql(ds.Tables(0).Rows(i)("HOSPCODE")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("PID")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("SEQ")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("DATE_SERV")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("WEIGHT")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("HEIGHT")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("WAIST_CM")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("SBP")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("DBP")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("FOOT")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("RETINA")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("PROVIDER")) & "','" & EscapeSql(ds.Tables(0).Rows(i)("D_UPDATE")) & "','1'")
            Next

        End If

        ' Copies lab results onto rows with the same PID and DATE_SERV: the listed code goes into
        ' HA1C, and the two codes on the next line go into FBS.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "HA1C = LABRESULT", " LABTEST = '0531601' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "FBS = LABRESULT", " (LABTEST = '01' OR LABTEST = '03') ")
        ' Marks lab-only rows (FILE_TYPE '2') for the FBS codes whose source lab row is newer, so
        ' that they are deleted and inserted again below.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu A JOIN m_labfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "A.SEQ = 'xxx'", " A.D_UPDATE < B.D_UPDATE AND FILE_TYPE = '2' AND (LABTEST = '01' OR LABTEST = '03') ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("r_chronicfu", " WHERE SEQ = 'xxx' ")
        Dim ds4 As DataSet
        Dim ii As Integer
        ' Lab results for the FBS codes with no r_chronicfu row of the same PID and SEQ become
        ' lab-only rows. A result is taken only when it falls on or after the person's DATE_DIAG
        ' in m_chronic.
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,A.SEQ,A.DATE_SERV,A.LABTEST,A.LABRESULT,A.D_UPDATE", " m_labfu A LEFT JOIN r_chronicfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ) JOIN m_chronic C ON(A.PID = C.PID)", " WHERE A.STATUS_AF = '1' AND (LABTEST = '01' OR LABTEST = '03')  AND B.ROWID IS NULL AND A.DATE_SERV >= DATE_DIAG")
        If ds4.Tables(0).Rows.Count > 0 Then
            For ii = 0 To ds4.Tables(0).Rows.Count - 1
                ' Lab-only rows fill only FBS, and the vital-sign columns stay unset. Those rows
                ' can still be graded later because the pressure conditions treat null as 0 or as
                ' ''.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,FBS,D_UPDATE,FILE_TYPE)", "'" & EscapeSql(ds4.Tables(0).Rows(ii)("HOSPCODE")) & "','" & EscapeSql(ds4.Tables(0).Rows(ii)("PID")) & "','" & EscapeSql(ds4.Tables(0).Rows(ii)("SEQ")) & "','" & EscapeSql(ds4.Tables(0).Rows(ii)("DATE_SERV")) & "','" & EscapeSql(ds4.Tables(0).Rows(ii)("LABRESULT")) & "','" & EscapeSql(ds4.Tables(0).Rows(ii)("D_UPDATE")) & "','2'")
            Next
        End If
        ' Repeats the HA1C copy so that the lab-only FBS rows just inserted also receive an HA1C
        ' result from the same date.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu A JOIN m_labfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "HA1C = LABRESULT", " LABTEST = '0531601' ")
        ' Same mark, delete and insert cycle as above, but for the code that feeds HA1C.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu A JOIN m_labfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "A.SEQ = 'xxx'", " A.D_UPDATE < B.D_UPDATE AND FILE_TYPE = '2' AND (LABTEST = '0531601') ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("r_chronicfu", " WHERE SEQ = 'xxx' ")
        Dim ds5 As DataSet
        Dim iii As Integer
        ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,A.SEQ,A.DATE_SERV,A.LABTEST,A.LABRESULT,A.D_UPDATE", " m_labfu A LEFT JOIN r_chronicfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ) JOIN m_chronic C ON(A.PID = C.PID)", " WHERE A.STATUS_AF = '1' AND (LABTEST = '0531601')  AND B.ROWID IS NULL AND A.DATE_SERV >= DATE_DIAG")
        If ds5.Tables(0).Rows.Count > 0 Then
            For iii = 0 To ds5.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,HA1C,D_UPDATE,FILE_TYPE)", "'" & EscapeSql(ds5.Tables(0).Rows(iii)("HOSPCODE")) & "','" & EscapeSql(ds5.Tables(0).Rows(iii)("PID")) & "','" & EscapeSql(ds5.Tables(0).Rows(iii)("SEQ")) & "','" & EscapeSql(ds5.Tables(0).Rows(iii)("DATE_SERV")) & "','" & EscapeSql(ds5.Tables(0).Rows(iii)("LABRESULT")) & "','" & EscapeSql(ds5.Tables(0).Rows(iii)("D_UPDATE")) & "','2'")
            Next
        End If
        ' Every row starts at level 3. The passes below only raise a row, and each lower pass
        ' skips the levels already set above it.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("r_chronicfu ", "SCREEN_TYPE = '3'")

        Dim ps, pd As String
        Dim hA1C, FBS As String
        ' Level 6 thresholds. S1 to S8 hold comparison operators, and the columns named after each
        ' measure hold the values. The first row of each TYPE is used.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
        If ds1.Tables(0).Rows.Count > 0 Then
            Dim hA1C2, f1 As String

            ' Builds a condition such as "IFNULL(HA1C,0) >= 7" from the operator and the value. A
            ' non-empty second operator adds an AND for a range; for example, ">=" 100 with "<"
            ' 200 gives "IFNULL(FBS,0) >= 100 AND IFNULL(FBS,0) < 200".
            hA1C = "IFNULL(HA1C,0) " & ds1.Tables(0).Rows(0)("S7") & ds1.Tables(0).Rows(0)("HBA1C1")
            hA1C2 = ""
            If ds1.Tables(0).Rows(0)("S8") <> "" Then
                hA1C2 = " AND IFNULL(HA1C,0) " & ds1.Tables(0).Rows(0)("S8") & ds1.Tables(0).Rows(0)("HBA1C2")
            End If

            FBS = "IFNULL(FBS,0) " & ds1.Tables(0).Rows(0)("S5") & ds1.Tables(0).Rows(0)("FBS1")
            f1 = ""
            If ds1.Tables(0).Rows(0)("S6") <> "" Then
                f1 = " AND IFNULL(FBS,0) " & ds1.Tables(0).Rows(0)("S6") & ds1.Tables(0).Rows(0)("FBS2")
            End If

            ps = "IFNULL(SBP,0) " & ds1.Tables(0).Rows(0)("S1") & ds1.Tables(0).Rows(0)("SBP1")
            pd = "IFNULL(DBP,0) " & ds1.Tables(0).Rows(0)("S2") & ds1.Tables(0).Rows(0)("DBP1")
            Dim PS2, pd2 As String
            PS2 = ""
            If ds1.Tables(0).Rows(0)("S3") <> "" Then
                PS2 = PS2 & " AND IFNULL(SBP,0) " & ds1.Tables(0).Rows(0)("S3") & ds1.Tables(0).Rows(0)("SBP2")
            End If

            pd2 = ""
            ' Whether the second diastolic bound is added depends on S3, the second systolic
            ' operator, while its operator comes from S4.
            If ds1.Tables(0).Rows(0)("S3") <> "" Then
                pd2 = pd2 & " AND IFNULL(DBP,0) " & ds1.Tables(0).Rows(0)("S4") & ds1.Tables(0).Rows(0)("DBP2")
            End If

            ' Level 6 is graded first and has no exclusion, because no level is higher. The "<>
            ' ''" guard keeps rows with no FBS value out of this pass.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '6' ", "  (" & FBS & f1 & ") AND IFNULL(FBS,'') <> '' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '6' ", "  (" & hA1C & hA1C2 & ") AND IFNULL(HA1C,'') <> '' ")
            ' The pressure rule is true when either the systolic or the diastolic condition
            ' matches. It is the last of the three passes, so any one measure that crosses the
            ' level-6 thresholds sets the row.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '6' ", "  (" & ps & PS2 & ") OR (" & pd & pd2 & ")  AND (IFNULL(SBP,'') <> '' OR IFNULL(DBP,'') <> '' )")


        End If


        ' Level 5 works like level 6, but each update skips rows already at '6' so a lower grade
        ' never overwrites a higher one.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
        If ds2.Tables(0).Rows.Count > 0 Then
            Dim hA1C_2, hA1C2_2, f1_2, FBS_2 As String
            hA1C_2 = "IFNULL(HA1C,0) " & ds2.Tables(0).Rows(0)("S7") & ds2.Tables(0).Rows(0)("HBA1C1")
            hA1C2_2 = ""
            If ds2.Tables(0).Rows(0)("S8") <> "" Then
                hA1C2_2 = " AND IFNULL(HA1C,0) " & ds2.Tables(0).Rows(0)("S8") & ds2.Tables(0).Rows(0)("HBA1C2")
            End If
            FBS_2 = "IFNULL(FBS,0) " & ds2.Tables(0).Rows(0)("S5") & ds2.Tables(0).Rows(0)("FBS1")
            f1_2 = ""
            If ds2.Tables(0).Rows(0)("S6") <> "" Then
                f1_2 = f1_2 & " AND IFNULL(FBS,0) " & ds2.Tables(0).Rows(0)("S6") & ds2.Tables(0).Rows(0)("FBS2")
            End If
            Dim ps2, pd2 As String
            ps2 = "IFNULL(SBP,0) " & ds2.Tables(0).Rows(0)("S1") & ds2.Tables(0).Rows(0)("SBP1")
            pd2 = "IFNULL(DBP,0) " & ds2.Tables(0).Rows(0)("S2") & ds2.Tables(0).Rows(0)("DBP1")
            Dim PS2_2, pd2_2 As String
            PS2_2 = ""
            If ds2.Tables(0).Rows(0)("S3") <> "" Then
                PS2_2 = PS2_2 & " AND IFNULL(SBP,0) " & ds2.Tables(0).Rows(0)("S3") & ds2.Tables(0).Rows(0)("SBP2")
            End If

            pd2_2 = ""
            If ds2.Tables(0).Rows(0)("S3") <> "" Then
                pd2_2 = pd2_2 & " AND IFNULL(DBP,0) " & ds2.Tables(0).Rows(0)("S4") & ds2.Tables(0).Rows(0)("DBP2")
            End If
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '5' ", "  (" & FBS_2 & f1_2 & ") AND SCREEN_TYPE NOT IN('6') AND IFNULL(FBS,'') <> '' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '5' ", "  (" & hA1C_2 & hA1C2_2 & ") AND SCREEN_TYPE NOT IN('6') AND IFNULL(HA1C,'') <> ''")
            ' Here both pressure conditions are wrapped in one outer pair of parentheses, so the
            ' NOT IN and the empty checks apply to the whole OR.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '5' ", "  ((" & ps2 & PS2_2 & ") OR (" & pd2 & pd2_2 & ")) AND SCREEN_TYPE NOT IN('6')  AND (IFNULL(SBP,'') <> '' OR IFNULL(DBP,'') <> '' )  ")

        End If

        ' Level 4 thresholds. Unlike the other levels, a null measure becomes '' instead of 0 in
        ' these comparisons, and rows already at 5 or 6 are skipped.
        Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
        If ds3.Tables(0).Rows.Count > 0 Then
            Dim hA1C_2, hA1C2_2, FBs_2, f2_2 As String
            hA1C_2 = "IFNULL(HA1C,'') " & ds3.Tables(0).Rows(0)("S7") & ds3.Tables(0).Rows(0)("HBA1C1")
            hA1C2_2 = ""
            If ds3.Tables(0).Rows(0)("S8") <> "" Then
                hA1C2_2 = " AND IFNULL(HA1C,'') " & ds3.Tables(0).Rows(0)("S8") & ds3.Tables(0).Rows(0)("HBA1C2")
            End If
            FBs_2 = "IFNULL(FBS,'') " & ds3.Tables(0).Rows(0)("S5") & ds3.Tables(0).Rows(0)("FBS1")
            f2_2 = ""
            If ds3.Tables(0).Rows(0)("S6") <> "" Then
                f2_2 = f2_2 & " AND IFNULL(FBS,'') " & ds3.Tables(0).Rows(0)("S6") & ds3.Tables(0).Rows(0)("FBS2")
            End If
            Dim ps3, pd3 As String
            ps3 = "IFNULL(SBP,'') " & ds3.Tables(0).Rows(0)("S1") & ds3.Tables(0).Rows(0)("SBP1")
            pd3 = "IFNULL(DBP,'') " & ds3.Tables(0).Rows(0)("S2") & ds3.Tables(0).Rows(0)("DBP1")
            Dim PS2_3, pd2_3 As String
            PS2_3 = ""
            If ds3.Tables(0).Rows(0)("S3") <> "" Then
                PS2_3 = PS2_3 & " AND IFNULL(SBP,'') " & ds3.Tables(0).Rows(0)("S3") & ds3.Tables(0).Rows(0)("SBP2")
            End If

            pd2_3 = ""
            If ds3.Tables(0).Rows(0)("S3") <> "" Then
                pd2_3 = pd2_3 & " AND IFNULL(DBP,'') " & ds3.Tables(0).Rows(0)("S4") & ds3.Tables(0).Rows(0)("DBP2")
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '4' ", "  (" & FBs_2 & f2_2 & ") AND SCREEN_TYPE NOT IN('5','6') AND IFNULL(FBS,'') <> '' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '4' ", "  (" & hA1C_2 & hA1C2_2 & ") AND SCREEN_TYPE NOT IN('5','6') AND IFNULL(HA1C,'') <> ''  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '4' ", "  ((" & ps3 & PS2_3 & ") OR (" & pd3 & pd2_3 & ")) AND SCREEN_TYPE NOT IN('5','6')  AND (IFNULL(SBP,'') <> '' OR IFNULL(DBP,'') <> '' ) ")

        End If

        ' Level 3 thresholds. Rows already at level 3 match again, so in effect these passes only
        ' restate 3 on rows that are not at 4 to 6.
        Dim ds6 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '3' ")
        If ds6.Tables(0).Rows.Count > 0 Then
            Dim hA1C_2, hA1C2_2 As String
            hA1C_2 = ""
            ' The first HbA1c bound is optional here, unlike at the other levels.
            If ds6.Tables(0).Rows(0)("S7") <> "" Then
                hA1C_2 = "IFNULL(HA1C,0) " & ds6.Tables(0).Rows(0)("S7") & ds6.Tables(0).Rows(0)("HBA1C1")
            End If

            hA1C2_2 = ""
            If ds6.Tables(0).Rows(0)("S8") <> "" Then
                hA1C2_2 = " AND IFNULL(HA1C,0) " & ds6.Tables(0).Rows(0)("S8") & ds6.Tables(0).Rows(0)("HBA1C2")
            End If


            Dim FBs_2 As String
            FBs_2 = "IFNULL(FBS,0) " & ds6.Tables(0).Rows(0)("S5") & ds6.Tables(0).Rows(0)("FBS1")
            Dim f2_2 As String
            f2_2 = ""
            If ds6.Tables(0).Rows(0)("S6") <> "" Then
                f2_2 = f2_2 & " AND IFNULL(FBS,0) " & ds6.Tables(0).Rows(0)("S6") & ds6.Tables(0).Rows(0)("FBS2")
            End If
            Dim ps3, pd3 As String
            ps3 = "IFNULL(SBP,0) " & ds6.Tables(0).Rows(0)("S1") & ds6.Tables(0).Rows(0)("SBP1")
            pd3 = "IFNULL(DBP,0) " & ds6.Tables(0).Rows(0)("S2") & ds6.Tables(0).Rows(0)("DBP1")
            Dim PS2_3, pd2_3 As String
            PS2_3 = ""
            If ds6.Tables(0).Rows(0)("S3") <> "" Then
                PS2_3 = " AND IFNULL(SBP,0) " & ds6.Tables(0).Rows(0)("S3") & ds6.Tables(0).Rows(0)("SBP2")
            End If
            pd2_3 = ""
            If ds6.Tables(0).Rows(0)("S3") <> "" Then
                pd2_3 = " AND IFNULL(DBP,0) " & ds6.Tables(0).Rows(0)("S4") & ds6.Tables(0).Rows(0)("DBP2")
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '3' ", "  (" & FBs_2 & f2_2 & ") AND IFNULL(FBS,'') <> '' AND SCREEN_TYPE NOT IN('4','5','6') ")
            ' The HbA1c pass runs only when both S7 and S8 are filled in, so a single-bound HbA1c
            ' rule at this level is never applied.
            If hA1C_2 <> "" And hA1C2_2 <> "" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '3' ", "  (" & hA1C_2 & hA1C2_2 & ") AND IFNULL(HA1C,'') <> '' AND SCREEN_TYPE NOT IN('4','5','6') ")
            End If


            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_chronicfu", "SCREEN_TYPE = '3' ", "  ((" & ps3 & PS2_3 & ") OR (" & pd3 & pd2_3 & ")) AND SCREEN_TYPE NOT IN('4','5','6') AND (IFNULL(SBP,'') <> '' OR IFNULL(DBP,'') <> '' ) ")

        End If

        ' The year returned by MySQL_Sysdate has 543 subtracted before it is stored, and
        ' ShowUpdate adds 543 again when it displays the stamp. The string must be at least 14
        ' characters long.
        Dim tmpDateUpdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Records when the rebuild ran and by whom (vUSERID) in the l_reports row 10 that
        ' ShowUpdate reads.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpDateUpdate & "',USER_REC = '" & vUSERID & "'", "ROWID = '10'")
        ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Makes a value safe to splice into a quoted MySQL literal. Backslashes are doubled first and
    ''' then single quotes, so O'Neil becomes O''Neil and a\b becomes a\\b. Convert.ToString turns
    ''' Nothing and DBNull into an empty string.
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Enter in the PID box looks the person up, excluding STATUS_AF '8'. Exactly one match loads
    ''' the person, more than one shows an error, and none clears the form. An empty box moves the
    ''' focus on to HN.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' PID is escaped inline in the same way as EscapeSql before it is placed in
                    ' the WHERE text.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        ' The CID is taken from the matched row, because SearchData reloads the
                        ' person by CID and not by PID.
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup flow as txtPID_KeyDown, keyed on HN, with an empty box moving the focus to CID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then

                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Enter in the CID box strips the mask's underscores and spaces, encodes the result to match
    ''' the stored form, and looks it up. When nothing matches, it offers to open frmPersonAdd.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                ' A mask with nothing typed in it reduces to "", which sends the focus to the name
                ' box instead of querying.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()


                Else
                    ' Encode is applied because CID is stored encoded; SearchData later shows it
                    ' through Decode.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()


                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        Dim rs As DialogResult
                        rs = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & Chr(13) & Chr(10) & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                        If rs = DialogResult.Yes Then
                            Dim tmpVisit As String = ""
                            tmpVisit = txtCID.Text
                            ClearData()
                            ' tmpAdd and the copy in tmpVisit are set here, but the shown code
                            ' does not read either of them back.
                            tmpAdd = True
                            Dim pForm As New frmPersonAdd
                            pForm.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same CID lookup when the box loses focus, but only if Enter has not been pressed in
    ''' it before.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()


            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Dim rs As DialogResult
                rs = MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If rs = DialogResult.Yes Then
                    Dim tmpVisit As String = ""
                    tmpVisit = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim pForm As New frmPersonAdd
                    pForm.ShowDialog()
                Else
                    Exit Sub
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Name search runs only when the PID and CID boxes are empty and SearchForm is empty. The
    ''' typed name goes to frmNameSearch through the shared vName, and the chosen person comes back
    ''' in pPID.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim pForm As New frmNameSearch
                        pForm.ShowDialog()
                        ' vName is cleared right after the dialog closes so that the next search
                        ' does not reuse it.
                        vName = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Surname variant of the name search: it passes both the name and the surname, and clears the
    ''' surname and pPID afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim pForm As New frmNameSearch
                        pForm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the person whose stored CID equals tmpCID. It fills the header, age and picture, then
    ''' loads the disease list and the visit history. Its callers must set tmpCID to the stored
    ''' (encoded) CID first.
    ''' </summary>
    Private Sub SearchData()
        ' ClearData empties txtCID, so tmpCID, not the text box, has to carry the key into the
        ' query below.
        ClearData()
        Dim ds As DataSet
        Dim prename As String = ""
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then

            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            ' pPID is the shared key that ShowData2 and Showdata filter on, so it must be set
            ' before they run.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString
                ' From here on tmpCID holds the decoded CID text, not the stored form.
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                prename = ds.Tables(0).Rows(0)("PRENAME").ToString
                ' PRENAME holds a code that is turned into its display text and put in front of
                ' the first name.
                prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(prename)
            Else
                prename = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = prename & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is read as yyyyMMdd, and 543 is added to its year before parsing in the
                ' current culture, in the same way as the service and update dates.
                Dim tmpBirth As String = (ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim tmpday As Date = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                If CheckDate(tmpday.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim bDate As Date
                    Dim iDay As Int32 = 0
                    Dim iMonth As Int32 = 0
                    Dim iYear As Int32 = 0
                    Dim AgeTxt As String = Nothing
                    bDate = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If bDate < Date.Now Then
                        ' The age comes from the elapsed ticks, read as a date counted from year
                        ' 1. For example, a span of 400 days lands 35 days into the second year,
                        ' giving year 2, month 2, day 5, and so 1 year, 1 month and 4 days. The
                        ' months follow the lengths of the early calendar, not those of the birth
                        ' year.
                        Dim mAge As TimeSpan = Date.Now - bDate
                        Dim Dtime As New DateTime(mAge.Ticks)
                        iYear = Dtime.Year - 1
                        iMonth = Dtime.Month - 1
                        iDay = Dtime.Day - 1
                        txtAGE.Text = iYear.ToString & " ปี " & iMonth.ToString & " เดือน " & iDay.ToString & " วัน "
                        ' The parts are kept as strings in tmpAge, tmpAgeM and tmpAgeD as well as
                        ' shown.
                        tmpAge = iYear.ToString
                        tmpAgeM = iMonth.ToString
                        tmpAgeD = iDay.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' vImage "0" means the picture comes from files in PicPer. Files are tried in order by
            ' PID then CID, png before jpg, and a default picture by sex is used when none exists.
            ' Any other value loads it from the database through ShowImage.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    ' Any SEX other than "1", including empty, gets the woman.png default.
                    If ds.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If

            ListView1.Items.Clear()
            ' ShowData2 must run before Showdata, because it builds tmpChronic, which DisplayData
            ' writes into every report row.
            ShowData2()
            Showdata()

        End If


    End Sub
    ''' <summary>
    ''' Reads the picture blob from m_image_person by the decoded CID. A blob that cannot be read as
    ''' an image leaves the previous picture, and a missing row falls back to the default picture by
    ''' sex.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim data As Byte() = DirectCast(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As New System.IO.MemoryStream(data)
                Dim bm As Image = Image.FromStream(ms)
                PictureBox1.Image = bm
                ms.Close()
            Catch ex As Exception
            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Empties only the identity text boxes. The sex box, the picture and both lists keep their
    ''' content until the next load replaces them.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
    End Sub

    ''' <summary>
    ''' Loads this person's r_chronicfu rows, newest service date first. With chk10 ticked only the
    ''' 12 newest are loaded, and the row count label reflects that limit.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet
        Dim tmpLimit As String = ""

        If chk10.Checked = True Then
            tmpLimit = " LIMIT 12"
        Else
            tmpLimit = ""
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_chronicfu ", " WHERE PID = '" & pPID & "'  ORDER BY DATE_SERV DESC" & tmpLimit & "")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"

        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 from r_chronicfu rows and builds a matching DataTable with columns FIELD1 to
    ''' FIELD13 for the printed report. FIELD1 to FIELD3 repeat the header text on every row, and
    ''' FIELD4 onward carry the values of that row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim li As ListViewItem
        Dim st2 As String = ""
        Dim st4 As String = ""
        Dim id As Integer = 0
        Dim tmp1 As String = ""
        Dim tmp2 As String = ""
        Dim tmp3 As String = ""
        Dim tmp4 As String = ""
        Dim tmp5 As String = ""
        Dim st5 As String = ""
        Dim st As String = ""
        Dim id2 As Integer = 0

        Dim aRow As DataRow
        Dim dt As New DataTable
        Dim dtcolumn1, dtcolumn2, dtcolumn3, _
        dtcolumn4, dtcolumn5, dtcolumn6, dtcolumn7, dtcolumn8, dtcolumn9, _
        dtcolumn10, dtcolumn11, dtcolumn12, dtcolumn13 As DataColumn
        dt.Clear()
        'ชื่อ field ใน
        dtcolumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtcolumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtcolumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtcolumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtcolumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dtcolumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtcolumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtcolumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtcolumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtcolumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dtcolumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dtcolumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dtcolumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(dtcolumn1)
        dt.Columns.Add(dtcolumn2)
        dt.Columns.Add(dtcolumn3)
        dt.Columns.Add(dtcolumn4)
        dt.Columns.Add(dtcolumn5)
        dt.Columns.Add(dtcolumn6)
        dt.Columns.Add(dtcolumn7)
        dt.Columns.Add(dtcolumn8)
        dt.Columns.Add(dtcolumn9)
        dt.Columns.Add(dtcolumn10)
        dt.Columns.Add(dtcolumn11)
        dt.Columns.Add(dtcolumn12)
        dt.Columns.Add(dtcolumn13)

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            ListView1.SmallImageList = ImageList1

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                aRow = ds.Tables(0).Rows(i)
                ' Running number of the row (1, 2, 3 …) for the report.
                tmp2 = i + 1
                ' The final row of the result, which is the oldest visit, gets no icon; the other
                ' rows get icon 0 or 1 from their SCREEN_TYPE.
                If i = ds.Tables(0).Rows.Count - 1 Then
                    li = ListView1.Items.Add("")
                Else
                    If IsDBNull(aRow("SCREEN_TYPE")) Then
                        id = 0
                    Else
                        id = aRow("SCREEN_TYPE")
                    End If
                    ' id2 stays 0 throughout, so a row with a positive SCREEN_TYPE gets icon 1 and
                    ' a row with SCREEN_TYPE 0 or null gets no icon.
                    If id < id2 Then

                        li = ListView1.Items.Add("", 0)
                    ElseIf id > id2 Then

                        li = ListView1.Items.Add("", 1)
                    ElseIf id = id2 Then


                        li = ListView1.Items.Add("")
                    End If

                End If
                If Not IsDBNull(aRow("DATE_SERV")) Then
                    ' The raw yyyyMMdd value fills the hidden column, and the next sub-item holds
                    ' the display form with 543 added to the year.
                    li.SubItems.Add(aRow("DATE_SERV"))


                    li.SubItems.Add(DateTime.ParseExact(CDbl(aRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & aRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    ' The short form with a two-digit year goes to the report field FIELD5.
                    st4 = DateTime.ParseExact(CDbl(aRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & aRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(aRow("WEIGHT")) Then
                    li.SubItems.Add(aRow("WEIGHT"))
                    st2 = aRow("WEIGHT")
                Else
                    li.SubItems.Add("")
                    st2 = ""
                End If

                If Not IsDBNull(aRow("HEIGHT")) Then
                    li.SubItems.Add(aRow("HEIGHT"))
                    tmp1 = aRow("HEIGHT")

                Else
                    li.SubItems.Add("")
                    tmp1 = ""
                End If
                If Not IsDBNull(aRow("WAIST_CM")) Then
                    li.SubItems.Add(aRow("WAIST_CM"))
                    tmp3 = aRow("WAIST_CM")
                Else
                    li.SubItems.Add("")
                    tmp3 = ""
                End If
                ' Pressure appears as "SBP/DBP" only when both values are present and non-empty,
                ' and otherwise as a blank.
                If Not IsDBNull(aRow("SBP")) And Not IsDBNull(aRow("DBP")) Then
                    If aRow("SBP") <> "" And aRow("DBP") <> "" Then
                        li.SubItems.Add(aRow("SBP") & "/" & aRow("DBP"))
                        tmp5 = aRow("SBP") & "/" & aRow("DBP")
                    Else
                        li.SubItems.Add("")
                        tmp5 = ""
                    End If
                Else
                    li.SubItems.Add("")
                    tmp5 = ""
                End If

                ' FOOT codes 1, 2, 3 and 9 map to fixed Thai labels, and any other code shows
                ' blank.
                If Not IsDBNull(aRow("FOOT")) Then
                    If aRow("FOOT") = "1" Then
                        li.SubItems.Add("ปกติ")
                    ElseIf aRow("FOOT") = "2" Then
                        li.SubItems.Add("ไม่ตรวจ")
                    ElseIf aRow("FOOT") = "3" Then
                        li.SubItems.Add("ไม่ปกติ")
                    ElseIf aRow("FOOT") = "9" Then
                        li.SubItems.Add("ไม่ทราบ")
                    Else
                        li.SubItems.Add("")
                    End If
                Else
                    li.SubItems.Add("")
                End If
                ' RETINA codes 1 to 4, 8 and 9 map to fixed labels that name the result and the
                ' device, and any other code shows blank.
                If Not IsDBNull(aRow("RETINA")) Then
                    If aRow("RETINA") = "1" Then
                        li.SubItems.Add("ปกติ (Scope)")
                    ElseIf aRow("RETINA") = "2" Then
                        li.SubItems.Add("ปกติ (Camera)")
                    ElseIf aRow("RETINA") = "3" Then
                        li.SubItems.Add("ผิดปกติ (Scope)")
                    ElseIf aRow("RETINA") = "4" Then
                        li.SubItems.Add("ผิดปกติ (Camera)")
                    ElseIf aRow("RETINA") = "8" Then
                        li.SubItems.Add("ไม่ตรวจ")
                    ElseIf aRow("RETINA") = "9" Then
                        li.SubItems.Add("ไม่ทราบ")
                    Else
                        li.SubItems.Add("")
                    End If
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(aRow("FBS")) Then
                    li.SubItems.Add(aRow("FBS"))
                    st5 = aRow("FBS")
                Else
                    li.SubItems.Add("")
                    st5 = ""
                End If

                If Not IsDBNull(aRow("HA1C")) Then
                    li.SubItems.Add(aRow("HA1C"))
                    st = aRow("HA1C")
                Else
                    li.SubItems.Add("")
                    st = ""
                End If

                If Not IsDBNull(aRow("PROVIDER")) Then
                    ' PROVIDER holds a code that is looked up to a display name for each row.
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(aRow("PROVIDER")))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(aRow("D_UPDATE")) Then
                    If aRow("D_UPDATE") <> "" Then
                        ' Only the first eight characters are parsed to check the date with
                        ' CheckDate. When it passes, the full 14-character stamp is shown with its
                        ' time.
                        Dim tmpUpdate As Date = DateTime.ParseExact(CDbl(aRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & aRow("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(tmpUpdate.ToString("dd/MM/yyyy")) = False Then
                            li.SubItems.Add("")
                        Else
                            li.SubItems.Add(DateTime.ParseExact(CDbl(aRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & aRow("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        li.SubItems.Add("")
                    End If

                Else
                    li.SubItems.Add("")
                End If
                ' The colour of the row shows its grade: 3 green, 4 yellow, 5 orange, 6 light
                ' pink. id is overwritten with the same number for the report's FIELD11, and a
                ' null grade becomes 1.
                If Not IsDBNull(aRow("SCREEN_TYPE")) Then
                    If aRow("SCREEN_TYPE") = "3" Then
                        li.BackColor = Color.Green
                        id = 3
                    ElseIf aRow("SCREEN_TYPE") = "4" Then
                        li.BackColor = Color.Yellow
                        id = 4
                    ElseIf aRow("SCREEN_TYPE") = "5" Then
                        li.BackColor = Color.Orange
                        id = 5
                    ElseIf aRow("SCREEN_TYPE") = "6" Then
                        li.BackColor = Color.LightPink
                        id = 6
                    End If
                Else
                    id = 1
                End If

                ' dsRpt is cleared on every pass, but the table is added back only once after the
                ' loop, so it ends up holding all the rows.
                dsRpt.Tables.Clear()
                aRow = dt.NewRow
                aRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                aRow("FIELD2") = "เลขประชาชน : " & txtCID.Text.Replace(" ", "") & " ชื่อ - นามสกุล : " & txtName.Text & " " & txtLName.Text & "   อายุ : " & txtAGE.Text & "   HN : " & txtHN.Text
                aRow("FIELD3") = "โรคเรื้อรัง : " & tmpChronic
                aRow("FIELD4") = tmp2
                aRow("FIELD5") = st4
                aRow("FIELD6") = st2
                aRow("FIELD7") = tmp1
                aRow("FIELD8") = tmp3
                aRow("FIELD9") = tmp5
                aRow("FIELD10") = st5
                aRow("FIELD12") = st
                aRow("FIELD11") = id
                dt.Rows.Add(aRow)
            Next
            ' Runs only when the loop finished. An exception inside the loop leaves dsRpt empty
            ' and ListView1 still inside BeginUpdate.
            dsRpt.Tables.Add(dt)


            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the person's m_chronic rows, joined to l_chronic for the disease descriptions, newest
    ''' diagnosis first, and hands them to DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,DESC_E,DESC_T", "m_chronic JOIN l_chronic ON(CHRONIC = CODE) ", "WHERE PID = '" & pPID & "' ORDER BY DATE_DIAG DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView2.Items.Clear()

        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one line per chronic disease and builds tmpChronic from the diagnoses
    ''' for the report header. It also replaces dsRpt with a table that has only FIELD1 filled.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim li As ListViewItem
        Dim Diag As String = ""
        Dim DateDiag As String = ""
        Dim Refer As String = ""
        Dim RTrans As String = ""
        Dim ServType As String = ""
        Dim Diag2 As String = ""
        Dim RTrans2 As String = ""
        Dim Toi4 As Integer = 0
        Dim H1 As String = ""
        Dim H2 As String = ""
        Dim ToiR2 As Integer = 0
        Dim tmpDiag As String = ""
        Dim tmpDiag2 As String = ""
        Dim T1 As String = ""
        Dim T2 As String = ""
        Dim OP2 As String = ""
        Dim SRC As String = ""
        Dim ANC As String = ""
        ' MySQL_Sysdate must return a 14-character yyyyMMddHHmmss string here, otherwise
        ' ParseExact throws outside the Try below.
        Dim tmpNow As Date = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim tmpExpire As Date = Nothing
        Dim tmpDiagCode As String
        Dim aRow As DataRow
        Dim dt As New DataTable
        Dim dtcolumn1, dtcolumn2, dtcolumn3, _
        dtcolumn4, dtcolumn5, dtcolumn6, dtcolumn7, dtcolumn8, dtcolumn9, _
        dtcolumn10, dtcolumn11, dtcolumn12, dtcolumn13 As DataColumn
        dt.Clear()
        'ชื่อ field ใน
        dtcolumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dtcolumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dtcolumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dtcolumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dtcolumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dtcolumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dtcolumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dtcolumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dtcolumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dtcolumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dtcolumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dtcolumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dtcolumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(dtcolumn1)
        dt.Columns.Add(dtcolumn2)
        dt.Columns.Add(dtcolumn3)
        dt.Columns.Add(dtcolumn4)
        dt.Columns.Add(dtcolumn5)
        dt.Columns.Add(dtcolumn6)
        dt.Columns.Add(dtcolumn7)
        dt.Columns.Add(dtcolumn8)
        dt.Columns.Add(dtcolumn9)
        dt.Columns.Add(dtcolumn10)
        dt.Columns.Add(dtcolumn11)
        dt.Columns.Add(dtcolumn12)
        dt.Columns.Add(dtcolumn13)
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                aRow = ds.Tables(0).Rows(i)
                DateDiag = i + 1
                If Not IsDBNull(aRow("ROWID")) Then
                    li = ListView2.Items.Add(aRow("ROWID"))
                Else
                    li = ListView2.Items.Add("")
                End If


                If Not IsDBNull(aRow("DATE_DIAG")) Then
                    If aRow("DATE_DIAG") <> "" Then
                        ' DATE_DIAG is parsed as stored first, so that CheckDate can validate it.
                        ' Only then is 543 added to the year for display. A value that is not
                        ' yyyyMMdd throws and ends the fill through the outer Catch.
                        Dim tmpDiagDate As Date = DateTime.ParseExact(aRow("DATE_DIAG"), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(tmpDiagDate.ToString("dd/MM/yyyy")) = True Then
                            Dim xdateTime As DateTime
                            xdateTime = DateTime.ParseExact(CDbl(aRow("DATE_DIAG").ToString.Substring(0, 4)) + 543 & aRow("DATE_DIAG").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            DateDiag = xdateTime.ToString("d MMM yyyy")
                            li.SubItems.Add(DateDiag)
                        Else
                            li.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        DateDiag = ""
                        li.SubItems.Add("-")
                    End If
                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(aRow("CHRONIC")) Then
                    ' vICD10TH "1" chooses the Thai description (DESC_T) and any other value the
                    ' English one (DESC_E). The text is shown after the code in parentheses.
                    If ModVariable.vICD10TH = "1" Then
                        tmpDiag = aRow("CHRONIC") & " (" & aRow("DESC_T") & ")"
                        li.SubItems.Add(tmpDiag)
                    Else
                        tmpDiag = aRow("CHRONIC") & " (" & aRow("DESC_E") & ")"
                        li.SubItems.Add(tmpDiag)
                    End If
                Else
                    tmpDiag = ""
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(aRow("TYPEDISCH")) Then
                    li.SubItems.Add(aRow("TYPEDISCH"))
                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(aRow("DATE_DISCH")) Then
                    If aRow("DATE_DISCH") <> "" Then
                        ' The discharge date follows the same order of validating and then
                        ' converting as the diagnosis date. An empty value shows a blank, and null
                        ' shows "-".
                        Dim tmpDateDisch As Date = DateTime.ParseExact(aRow("DATE_DISCH"), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(tmpDateDisch.ToString("dd/MM/yyyy")) = True Then
                            li.SubItems.Add(DateTime.ParseExact(CDbl(aRow("DATE_DISCH").ToString.Substring(0, 4)) + 543 & aRow("DATE_DISCH").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            li.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        li.SubItems.Add("")
                    End If
                Else
                    li.SubItems.Add("-")
                End If
                If Not IsDBNull(aRow("D_UPDATE")) Then
                    ' A D_UPDATE that cannot be parsed shows a blank instead of aborting the list.
                    Try
                        li.SubItems.Add(DateTime.ParseExact(CDbl(aRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & aRow("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        li.SubItems.Add("")
                    End Try

                    li.SubItems.Add("")
                Else
                    li.SubItems.Add("")

                End If


                ' Even-numbered lines (0, 2, 4 …) get a MintCream background, which stripes the
                ' list.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If


                dsRpt.Tables.Clear()
                aRow = dt.NewRow
                aRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dt.Rows.Add(aRow)
                ' The first diagnosis starts tmpChronic and later ones are appended after a comma.
                ' A person with no rows leaves the previous person's value in place, because this
                ' method is not reached then.
                If i > 0 Then
                    tmpChronic = tmpChronic & "," & tmpDiag
                Else
                    tmpChronic = tmpDiag
                End If

            Next
            dsRpt.Tables.Add(dt)
            ListView2.EndUpdate()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Opens rptDMHT_FU.rdlc with dsRpt's first table bound as DataSet20F, so a person must have
    ''' been loaded first for dsRpt to hold a table. When ClsLicense.strForTest is "1", it stops
    ''' before showing the viewer.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim fReportview As New frmReportView
        Dim p As New ReportParameter("RateId")
        fReportview.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDMHT_FU.rdlc"
        fReportview.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        fReportview.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

            Exit Sub
        End If
        fReportview.ShowDialog()
    End Sub

    ''' <summary>
    ''' Lets the user pick a person by household in frmSearchPersonFromHome, which returns pPID, and
    ''' then loads that person in the same way as the PID search.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim pForm As New frmSearchPersonFromHome
        pForm.ShowDialog()

        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd for the person shown, passing the PID through the shared pPID. With no
    ''' PID shown, pPID keeps its previous value.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        If txtPID.Text <> "" Then
            pPID = txtPID.Text

        End If
        Dim pForm As New frmPersonAdd
        pForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Reloads the history so that ticking or clearing chk10 applies or removes the 12-row limit
    ''' for the current pPID.
    ''' </summary>
    Private Sub chk10_Click(sender As Object, e As EventArgs) Handles chk10.Click
        Showdata()
    End Sub
End Class
