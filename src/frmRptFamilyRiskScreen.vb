' Builds a screening report for people at family risk of diabetes or high blood pressure, shown as
' a per-village summary and as a per-person list, each with a printable report. Load fills the
' village picker and sets up both grids, and AutoDate sets the date range. The process button runs
' four steps in order: it flags at-risk people from their parents' and siblings' chronic records,
' marks each person's latest screening inside the range, then counts target and screened people
' per village. The list button queries individual people using the same age and risk filters. Each
' display method fills a ListView and also builds a DataTable that the matching print button hands
' to a local report.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization

Public Class frmRptFamilyRiskScreen
    ''' <summary>
    ''' Holds the per-village summary query result; ShowData fills it and passes it to DisplayData.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-person report table; DisplayData2 fills it and cmdPrintReport2_Click reads
    ''' Tables(0) from it.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village report table; DisplayData fills it and cmdPrintReport1_Click reads
    ''' Tables(0) from it.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object, so Name and value are set late-bound in the print handlers; both print
    ''' buttons reuse this one instance and overwrite its name and table on each click.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Upper bound of the range as yyyyMMdd text with the year shifted down by 543; Load,
    ''' UpdateNCD_OLD, ShowData and ShowData2 each recompute it from DateTimePicker2.
    ''' </summary>
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Lower bound of the range, built the same way from DateTimePicker1; it is pasted unquoted
    ''' into SQL, so the database compares it with DATE_SERV as a number.
    ''' </summary>
    Dim tmpDate1 As String = ""


    Private Sub frmRptFamilyRiskScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The buttons stay disabled until ShowData or ShowData2 returns rows, because the print
        ' handlers read Tables(0) of report sets that those display methods fill.
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""

        ' The union gives one key (TV) for each village: normal villages use tambon id plus the
        ' VILLAGE number, and rows whose VILLAGE is '00' use tambon id plus VILLANAME instead;
        ' ShowData2 tells the two kinds apart by key length. The +0 on VILLANAME makes MySQL sort
        ' it by number, so 2 comes before 10.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION " & _
        "(SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' If the query returns no rows, the combo keeps no data source, and ShowData2 then cannot
        ' read a SelectedValue when the village filter is ticked.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If


        With ListView1
            ' The two zero-width columns hide the tambon and village codes so that each row still
            ' carries them; DisplayData adds subitems in exactly this column order.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Column order here must match the order of SubItems.Add calls in DisplayData2; ROWID,
            ' HN and DATE_SERV are kept at zero width as hidden values.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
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
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' AutoDate must run first so that the two date fields below come from the default range
        ' and not from the pickers' initial values.
        AutoDate()
        ' Example: if the picker formats as "25661001", the first four characters become 2566 -
        ' 543 = 2023, giving "20231001".
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub

    Private Sub AutoDate()
        Dim Temp_Year As String
        Dim Temp_Month As String
        ' Takes the year from the first four characters and the month from the next two, so it
        ' depends on MySQL_Sysdate text beginning with yyyyMM.
        Temp_Year = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Temp_Month = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)
        ' Picks the twelve-month range from 1 October to 30 September that contains today. For
        ' example, month 05 of year Y gives 01/10/(Y-1) to 30/09/Y, and month 11 gives 01/10/Y to
        ' 30/09/(Y+1).
        If CInt(Temp_Month) < 10 Then
            ' The string is turned into a Date by implicit conversion under the current culture,
            ' so this depends on day-first order; Temp_Year - 1 converts the text year to a number
            ' before the subtraction.
            DateTimePicker1.Value = "01/10/" & (Temp_Year - 1)
            DateTimePicker2.Value = "30/09/" & (Temp_Year)
        Else
            DateTimePicker1.Value = "01/10/" & (Temp_Year)
            DateTimePicker2.Value = "30/09/" & (Temp_Year + 1)
        End If
    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' The order matters: the family flags and the NCD_OLD marks must be written before
        ' ShowData counts them, and the labels must be set before DisplayData copies Label4 and
        ' Label5 into the report rows.
        UpdateCIDChronic()
        UpdateNCD_OLD()
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub UpdateCIDChronic()
        Cursor.Current = Cursors.WaitCursor
        ' Fills CID_CODE on chronic records that have none with the person's decoded CID. The
        ' parent queries below match m_person.FATHER and MOTHER against CID_CODE, so records left
        ' without it can never link a child to a parent.
        Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,B.CID", "m_chronic A JOIN m_person B ON(A.PID = B.PID) ", " WHERE IFNULL(CID_CODE,'') = '' ")
        If dss.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dss.Tables(0).Rows.Count - 1
                Dim Ir As String = dss.Tables(0).Rows(i)("ROWID")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", " CID_CODE = '" & ModEnCrypt.Decode(dss.Tables(0).Rows(i)("CID")) & "'", " ROWID = '" & Ir & "'")
            Next
        End If

        'NCD พ่อเป็นเบาหวาน ---------------------------------------------------------------------------------------------------------------------------------
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.FATHER = B.CID_CODE) ", " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR " & _
            "CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  ) " & _
            " ")
        ' Each block below does the same upsert: update the flag if the person already has an
        ' n_person_illness row, otherwise insert a row with only PID and that flag. A person
        ' returned more than once, for example through two matching records, just gets the same
        ' 'Y' written again.
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Looks up the person's row one at a time; a person who reaches this step twice
                ' already has a row by the second pass, so an update is done instead of a second
                ' insert.
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "' ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_FATHER = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_FATHER)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        ds.Clear()

        'NCD แม่เป็นเบาหวาน ---------------------------------------------------------------------------------------------------------------------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.MOTHER = B.CID_CODE) ", " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR " & _
           "CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  ) ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "'  ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_MOTHER = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_MOTHER)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        ds.Clear()

        'NCD พี่น้อง​ พ่อเดียวกัน----------------------------------------------------------------------------------------------------------------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT FATHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR " & _
        "CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND IFNULL(FATHER,'') <> '' ) AS ch ON(pe.FATHER = ch.FATHER) ", " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  ) AND DISCHARGE = '9'  ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "'   ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_FAMILY = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_FAMILY)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        ds.Clear()

        'NCD พี่น้อง แม่เดียวกัน ------------------------------------------------------------------------------------------------------------------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT MOTHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR " & _
        "CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND IFNULL(MOTHER,'') <> '' ) AS ch ON(pe.MOTHER = ch.MOTHER) ", " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  ) AND DISCHARGE = '9'   ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "'   ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_FAMILY = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_FAMILY)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        ds.Clear()

        '------------------------------------------------------------------------------------------------------------------------------------------------
        'NCD พ่อเป็นความดัน ---------------------------------------------------------------------------------------------------------------------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.FATHER = B.CID_CODE) ", " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  ) ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "'  ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_FATHER = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_FATHER)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        ds.Clear()

        'NCD แม่เป็นความดัน ---------------------------------------------------------------------------------------------------------------------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.MOTHER = B.CID_CODE) ", " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND  (CHRONIC LIKE '%I1%') AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  ) ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "'    ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_MOTHER = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_MOTHER)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        ds.Clear()
        'NCD พี่น้องพ่อเดียวกัน------------------------------------------------------------------------------------------------------------------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT FATHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%') AND IFNULL(FATHER,'') <> '' ) AS ch ON(pe.FATHER = ch.FATHER) ", " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  )  AND DISCHARGE = '9' ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "'  ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_FAMILY = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_FAMILY)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        ds.Clear()
        'NCD พี่น้องแม่เดียวกัน------------------------------------------------------------------------------------------------------------------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT MOTHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%') AND IFNULL(MOTHER,'') <> '' ) AS ch ON(pe.MOTHER = ch.MOTHER) ", " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03'  ) AND DISCHARGE = '9' ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dss2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & ds.Tables(0).Rows(i)("PID") & "'  ")
                If dss2.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_FAMILY = 'Y'", " PID = '" & ds.Tables(0).Rows(i)("PID") & "'")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_FAMILY)", "'" & ds.Tables(0).Rows(i)("PID") & "','Y'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub UpdateNCD_OLD()
        ' Recomputed from the pickers so the marks match the range currently shown, even if the
        ' user changed the dates after Load.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Clears every existing mark first; otherwise rows marked under an earlier date range
        ' would still count as the latest screening.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")
        ' Marks with '1' the row whose DATE_SERV equals the person's latest in-range, non-deleted
        ' screening date. Example: screenings on 20231105 and 20240310 in range mark only the
        ' 20240310 row, but two rows on the same latest date would both be marked.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")
    End Sub

    Private Sub ShowData()

        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Tmp_Date holds today in the same shifted yyyyMMdd form.
        Dim Tmp_Date As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim TmpSqlX As String = ""
        Dim AREAGRP As String = ""
        Dim WHERENCD As String = ""
        Dim AGE35 As String = ""
        ' Groups people by hospital and village. TAGET1 counts distinct people at least
        ' NumericUpDown1 years old on tmpDate2; NCD1 counts those among them who also have a
        ' marked screening inside the range.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=  " & NumericUpDown1.Value & ") THEN A.PID END)) AS TAGET1," & _
                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >=  " & NumericUpDown1.Value & ") " & _
                    "AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & WHERENCD & " AND NCD_OLD = '1' THEN A.PID END))  AS NCD1", _
                    "m_person A JOIN n_person_illness pi ON(A.PID = pi.PID) LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                    "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' " & _
                    " AND (IFNULL(DM_MOTHER,'') = 'Y' OR IFNULL(DM_FATHER,'') = 'Y' OR IFNULL(DM_FAMILY,'') = 'Y' OR IFNULL(HT_MOTHER,'') = 'Y' OR IFNULL(HT_FATHER,'') = 'Y' OR IFNULL(HT_FAMILY,'') = 'Y') " & _
                    "GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' When the query is empty, all three buttons are disabled and the summary list is cleared,
        ' so the report buttons cannot print stale tables.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dcBody As DataColumn
        Dim dcItemtype As DataColumn
        Dim dcitem As DataColumn
        Dim dcVariable As DataColumn
        Dim dcIcd10 As DataColumn
        Dim dcName As DataColumn
        Dim dcAge As DataColumn
        Dim dcDate As DataColumn
        Dim dcVillage As DataColumn
        Dim dcVilla As DataColumn
        Dim dcType As DataColumn
        Dim dcHos As DataColumn
        Dim dcRef As DataColumn
        Dim dcRefIn As DataColumn
        Dim dcHospRef As DataColumn
        Dim dcNumDxIllness As DataColumn
        Dim dcNumPtDxIllness As DataColumn
        Dim dcField18 As DataColumn
        Dim dcField19 As DataColumn
        Dim lvw As ListViewItem
        Dim intStartNo As Integer = 0
        Dim TargetAll As Integer = 0
        Dim NCDAll As Integer = 0
        Dim Target6M As Integer = 0
        Dim NCD6M As Integer = 0
        Dim Target1Y As Integer = 0
        Dim NCD1Y As Integer = 0
        Dim Target2M As Integer = 0
        Dim tmp_Type As String = ""

        ' Report table whose column names must match the fields of the report's dataset; the fifth
        ' column is named FEILD5 and is written under that name below.
        Dim dtb3 As New DataTable
        dtb3.Clear()

        dcVillage = New DataColumn("FIELD1")
        dcVilla = New DataColumn("FIELD2")
        dcType = New DataColumn("FIELD3")
        dcHos = New DataColumn("FIELD4")
        dcRef = New DataColumn("FEILD5")
        dcRefIn = New DataColumn("FIELD6")
        dcHospRef = New DataColumn("FIELD7")
        dcNumDxIllness = New DataColumn("FIELD8")
        dcNumPtDxIllness = New DataColumn("FIELD9")
        dcIcd10 = New DataColumn("FIELD10")
        dcName = New DataColumn("FIELD11")
        dcAge = New DataColumn("FIELD12")
        dcBody = New DataColumn("FIELD13")
        dcDate = New DataColumn("FIELD14")
        dcItemtype = New DataColumn("FIELD15")
        dcitem = New DataColumn("FIELD16")
        dcVariable = New DataColumn("FIELD17")
        dcField18 = New DataColumn("FIELD18")
        dcField19 = New DataColumn("FIELD19")

        dtb3.Columns.Add(dcVillage)
        dtb3.Columns.Add(dcVilla)
        dtb3.Columns.Add(dcType)
        dtb3.Columns.Add(dcHos)
        dtb3.Columns.Add(dcRef)
        dtb3.Columns.Add(dcRefIn)
        dtb3.Columns.Add(dcHospRef)
        dtb3.Columns.Add(dcNumDxIllness)
        dtb3.Columns.Add(dcNumPtDxIllness)
        dtb3.Columns.Add(dcIcd10)
        dtb3.Columns.Add(dcName)
        dtb3.Columns.Add(dcAge)
        dtb3.Columns.Add(dcBody)
        dtb3.Columns.Add(dcDate)
        dtb3.Columns.Add(dcItemtype)
        dtb3.Columns.Add(dcitem)
        dtb3.Columns.Add(dcVariable)
        dtb3.Columns.Add(dcField18)
        dtb3.Columns.Add(dcField19)

        Try
            ListView1.Items.Clear()
            ' Clears the pie points so each run shows only this run's totals.
            Chart2.Series("Series1").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dsRow As DataRow
                dsRow = ds.Tables(0).Rows(i)
                ' dsRpt2 is emptied on every pass, but dtb3 is attached only after the loop
                ' finishes, so the report sees the finished table.
                dsRpt2.Tables.Clear()
                Dim dtRow3 As DataRow = dtb3.NewRow

                ' The first two cells hold the hidden tambon and village codes, matching the
                ' zero-width columns set in Load.
                lvw = ListView1.Items.Add(dsRow("TAMBON"))
                lvw.SubItems.Add(dsRow("VILLAGE"))
                ' A TAMBON code of "000000" gets the fixed out-of-area label. For village '00' the
                ' label is the tambon name plus VILLANAME; otherwise it is the tambon name plus
                ' the village number with its leading zero dropped, so CInt("05").ToString("0")
                ' gives "5".
                If dsRow("TAMBON") <> "000000" Then
                    If dsRow("VILLAGE") = "00" Then
                        Tmp_Type = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dsRow("TAMBON")) & " " & dsRow("VILLANAME")
                        lvw.SubItems.Add(Tmp_Type)
                    Else
                        Tmp_Type = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dsRow("TAMBON")) & " หมู่ " & CInt(dsRow("VILLAGE")).ToString("0")
                        lvw.SubItems.Add(Tmp_Type)
                    End If
                Else
                    Tmp_Type = "นอกเขตฯ"
                    lvw.SubItems.Add(Tmp_Type)
                End If

                lvw.SubItems.Add(CInt(dsRow("TAGET1")).ToString("#,##0"))
                lvw.SubItems.Add(CInt(dsRow("NCD1")).ToString("#,##0"))
                ' Percentage screened, for example 45 screened of 60 targets gives 4500 / 60 =
                ' 75.00.
                lvw.SubItems.Add(CDbl((dsRow("NCD1") * 100) / dsRow("TAGET1")).ToString("#0.00"))


                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If

                ' Running totals feed the summary row and the pie chart added after the loop.
                TargetAll += CInt(dsRow("TAGET1"))
                NCDAll += CInt(dsRow("NCD1"))

                '--------------------------------------------------------------------------------------------------------------------------
                dtRow3("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dtRow3("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dtRow3("FIELD4") = "รายงานผลการคัดกรองเบาหวานความดันในกลุ่มเสี่ยง มีญาติในครอบครัวเป็นเบาหวาน ความดันฯ"
                dtRow3("FIELD3") = Tmp_Type
                dtRow3("FEILD5") = dsRow("TAGET1")
                dtRow3("FIELD6") = dsRow("NCD1")
                ' Targets not yet screened, for example 60 - 45 = 15.
                dtRow3("FIELD7") = CInt(dsRow("TAGET1")) - CInt(dsRow("NCD1"))
                dtRow3("FIELD8") = CDbl((dsRow("NCD1") * 100) / dsRow("TAGET1")).ToString("#0.00")
                dtb3.Rows.Add(dtRow3)
                '--------------------------------------------------------------------------------------------------------------------------

            Next
            ' Attached once so that cmdPrintReport1_Click finds the whole village table at
            ' Tables(0).
            dsRpt2.Tables.Add(dtb3)

            ' The total row has empty code cells and the label "รวม", and its percentage uses the
            ' summed counts rather than an average of the village percentages.
            lvw = ListView1.Items.Add("")
            lvw.SubItems.Add("")
            lvw.SubItems.Add("รวม")
            lvw.SubItems.Add(TargetAll.ToString("#,##0"))
            lvw.SubItems.Add(NCDAll.ToString("#,##0"))
            lvw.SubItems.Add((NCDAll * 100 / TargetAll).ToString("#0.00"))

            ' The two slices always add up to TargetAll, split into screened and not yet screened.
            Chart2.Series("Series1").Points.AddXY("คัดกรองแล้ว", NCDAll)
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", TargetAll - NCDAll)

        Catch ex As Exception
            ' Any exception stops the loop and shows its message; the rows already added to the
            ' list stay in place.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    Private Sub ShowData2()
        Dim WhereX As String = ""
        Dim WhereArea As String = ""

        Dim ds As DataSet

        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim Tmp_Date As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim TmpWhere As String = ""
        Dim vTmpWhere As String = ""
        WhereX = ""

        ' A key longer than 4 characters is matched against tambon plus VILLANAME, the form the
        ' Load query uses for '00' villages; shorter keys are matched against tambon plus VILLAGE.
        ' WhereArea is built but is not used in the query below.
        If chkVill.Checked Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                vTmpWhere = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
                WhereArea = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                vTmpWhere = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
                WhereArea = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If
        Else
            vTmpWhere = ""
            WhereArea = ""
        End If


        If optShow1.Checked Then '-----------ทั้งหมด---------------
            ' "All" keeps a person joined to their marked screening or to no screening, and also
            ' keeps people with no marked screening at all, whichever screening row they join to.
            WhereX = " AND ((NCD_OLD = '1' OR B.ROWID IS NULL) OR A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1'))  "
        ElseIf optShow2.Checked Then '-----------คัดกรองแล้ว---------------
            ' "Screened" keeps only joins to a marked screening row whose date falls inside the
            ' range.
            WhereX = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND NCD_OLD = '1') AND B.ROWID IS NOT NULL"
        ElseIf optShow3.Checked Then '----------ยังไม่คัดกรอง----------------
            ' "Not screened" keeps joins whose date is outside the range or with no screening row,
            ' and drops anyone who has a marked screening anywhere.
            WhereX = " AND ((DATE_SERV < " & tmpDate1 & " OR DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1') "
        End If

        ' Same age-at-tmpDate2 test as in ShowData, so both screens use the same minimum age from
        ' NumericUpDown1.
        TmpWhere = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & NumericUpDown1.Value & " )"
        ' GROUP BY A.PID returns one row per person, so the screening columns come from one of
        ' that person's joined rows. Unlike ShowData, TYPEAREA 5 is also included here, and rows
        ' are sorted by village, house number taken as a number, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME,IFNULL(NCD_OLD,'') AS  NCD_OLD", _
                "m_person A JOIN n_person_illness pi ON(A.PID = pi.PID) LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & TmpWhere & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & vTmpWhere & WhereX & _
                "  AND (IFNULL(DM_MOTHER,'') = 'Y' OR IFNULL(DM_FATHER,'') = 'Y' OR IFNULL(DM_FAMILY,'') = 'Y' OR IFNULL(HT_MOTHER,'') = 'Y' OR IFNULL(HT_FATHER,'') = 'Y' OR IFNULL(HT_FAMILY,'') = 'Y') " & _
                " GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count label shows the number of people after grouping, formatted with thousands
            ' separators.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If



        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dcBody As DataColumn
        Dim dcItemtype As DataColumn
        Dim dcitem As DataColumn
        Dim dcIcd10 As DataColumn
        Dim dcName As DataColumn
        Dim dcAge As DataColumn
        Dim dcDate As DataColumn
        Dim dcVillage As DataColumn
        Dim dcVilla As DataColumn
        Dim dcType As DataColumn
        Dim dcHos As DataColumn
        Dim dcRef As DataColumn
        Dim dcRefIn As DataColumn
        Dim dcHospRef As DataColumn
        Dim dcNumDxIllness As DataColumn
        Dim dcNumPtDxIllness As DataColumn

        Dim tmp_Type As String = ""

        ' Per-person report table with sixteen columns, FIELD1 to FIELD16; it must match the
        ' fields of the report's DataSet20F dataset.
        Dim dtb3 As New DataTable
        dtb3.Clear()

        dcVillage = New DataColumn("FIELD1")
        dcVilla = New DataColumn("FIELD2")
        dcType = New DataColumn("FIELD3")
        dcHos = New DataColumn("FIELD4")
        dcRef = New DataColumn("FIELD5")
        dcRefIn = New DataColumn("FIELD6")
        dcHospRef = New DataColumn("FIELD7")
        dcNumDxIllness = New DataColumn("FIELD8")
        dcNumPtDxIllness = New DataColumn("FIELD9")
        dcIcd10 = New DataColumn("FIELD10")
        dcName = New DataColumn("FIELD11")
        dcAge = New DataColumn("FIELD12")
        dcBody = New DataColumn("FIELD13")
        dcDate = New DataColumn("FIELD14")
        dcItemtype = New DataColumn("FIELD15")
        dcitem = New DataColumn("FIELD16")

        dtb3.Columns.Add(dcVillage)
        dtb3.Columns.Add(dcVilla)
        dtb3.Columns.Add(dcType)
        dtb3.Columns.Add(dcHos)
        dtb3.Columns.Add(dcRef)
        dtb3.Columns.Add(dcRefIn)
        dtb3.Columns.Add(dcHospRef)
        dtb3.Columns.Add(dcNumDxIllness)
        dtb3.Columns.Add(dcNumPtDxIllness)
        dtb3.Columns.Add(dcIcd10)
        dtb3.Columns.Add(dcName)
        dtb3.Columns.Add(dcAge)
        dtb3.Columns.Add(dcBody)
        dtb3.Columns.Add(dcDate)
        dtb3.Columns.Add(dcItemtype)
        dtb3.Columns.Add(dcitem)

        Dim strCID As String = ""
        Dim strAge As String = ""
        Dim strName As String = ""
        Dim strDIAG As String = ""
        Dim strDatescreen As String = ""
        Dim strBmi As String = ""
        Dim strHome As String = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate and EndUpdate stop the list from redrawing on every row while a long
            ' list is being filled.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dsRow As DataRow
                dsRow = ds.Tables(0).Rows(i)
                dsRpt.Tables.Clear()
                Dim dtRow3 As DataRow = dtb3.NewRow
                ' Resets the per-row values so a row with a missing or failed field does not carry
                ' over the previous person's data into the report.
                strCID = ""
                strAge = ""
                tmp_Type = ""
                strDatescreen = ""
                strBmi = ""

                Dim Lvw As ListViewItem
                If Not IsDBNull(dsRow("ROWID")) Then
                    Lvw = ListView2.Items.Add(dsRow("ROWID"))
                Else
                    Lvw = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dsRow("PID")) Then
                    Lvw.SubItems.Add(dsRow("PID"))
                Else
                    Lvw.SubItems.Add("-")
                End If

                If Not IsDBNull(dsRow("HN")) Then
                    Lvw.SubItems.Add(dsRow("HN"))
                Else
                    Lvw.SubItems.Add("-")
                End If


                If Not IsDBNull(dsRow("CID")) Then
                    Try
                        ' The decode is run inside the Try so that text that fails to decode shows
                        ' the error text in the list and leaves the report's CID blank instead of
                        ' stopping the whole list.
                        Lvw.SubItems.Add(ModEnCrypt.Decode(dsRow("CID")))
                        strCID = ModEnCrypt.Decode(dsRow("CID"))
                    Catch ex As Exception
                        Lvw.SubItems.Add("ข้อมูลผิดพลาด")
                        strCID = ""
                    End Try
                Else
                    Lvw.SubItems.Add("-")
                End If

                If Not IsDBNull(dsRow("PRENAME")) Then
                    ' The name prefix is looked up only when PRENAME is present; otherwise
                    ' tmp_Type stays empty from the reset above.
                    tmp_Type = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dsRow("PRENAME"))
                End If

                Try
                    Lvw.SubItems.Add(tmp_Type & ModEnCrypt.Decode(dsRow("NAME")) & " " & ModEnCrypt.Decode(dsRow("LNAME")))
                    strName = tmp_Type & ModEnCrypt.Decode(dsRow("NAME")) & " " & ModEnCrypt.Decode(dsRow("LNAME"))
                Catch ex As Exception
                    Lvw.SubItems.Add("ข้อมูลผิดพลาด")
                    strName = ""
                End Try

                If IsDBNull(dsRow("BIRTH")) Then
                    Lvw.SubItems.Add("")
                    Lvw.SubItems.Add("")
                Else
                    Dim sdate As Date
                    ' The year is shifted up by 543, the reverse of the shift on the picker dates,
                    ' before the text is parsed with the current culture.
                    Dim tmpdate As String = (CDbl(dsRow("BIRTH").ToString.Substring(0, 4)) + 543) & dsRow("BIRTH").ToString.Substring(4, 4)
                    sdate = Date.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(sdate.ToString("dd/MM/yyyy")) Then

                        Dim dateS As DateTime = DateTime.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim YY As Integer = 0
                        Dim MM As Integer = 0
                        Dim DD As Integer = 0
                        Dim tmpAge2 As String = Nothing
                        If dateS < DateTime.Now Then
                            Dim diff As TimeSpan = DateTime.Now.Subtract(dateS)
                            ' Treats the elapsed ticks as a DateTime counted from 1 January of
                            ' year 1 and subtracts 1 from each part. Example: 400 days gives 2
                            ' February 5 in year 2, which reads as 1 year 1 month 4 days.
                            Dim age As New DateTime(diff.Ticks)
                            YY = age.Year - 1
                            MM = age.Month - 1
                            DD = age.Day - 1
                            tmpAge2 = YY.ToString & " ปี " & MM.ToString & " เดือน " & DD.ToString & " วัน "
                            ' Only the whole years go to the report, and age is measured from the
                            ' current time, not from tmpDate2.
                            strAge = YY.ToString
                        Else
                            tmpAge2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        Lvw.SubItems.Add(Date.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Lvw.SubItems.Add(tmpAge2)

                    Else
                        Lvw.SubItems.Add("")
                        Lvw.SubItems.Add("")
                    End If

                End If

                If Not IsDBNull(dsRow("HOUSE")) Then
                    ' For village '00' the list shows the house plus VILLANAME, while the report
                    ' text puts the village word before VILLANAME.
                    If dsRow("VILLAGE") = "00" Then
                        Lvw.SubItems.Add(dsRow("HOUSE") & " " & dsRow("VILLANAME"))
                        strHome = dsRow("HOUSE") & " หมู่ " & dsRow("VILLANAME")
                    Else
                        Lvw.SubItems.Add(dsRow("HOUSE") & " หมู่ " & CInt(dsRow("VILLAGE")).ToString("0"))
                        strHome = dsRow("HOUSE") & " หมู่ " & CInt(dsRow("VILLAGE")).ToString("0")
                    End If
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                    strHome = ""
                End If

                ' Screening details are shown only for the row marked as latest in the range;
                ' other rows get no further cells, so those columns stay blank.
                If dsRow("NCD_OLD") = "1" Then
                    If Not IsDBNull(dsRow("DATE_SERV")) Then
                        ' The raw DATE_SERV goes into the hidden column and the shifted, formatted
                        ' date into the visible one.
                        Lvw.SubItems.Add(dsRow("DATE_SERV"))
                        Lvw.SubItems.Add(Date.ParseExact((CDbl(dsRow("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        strDatescreen = Date.ParseExact((CDbl(dsRow("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        Lvw.SubItems.Add("")
                        Lvw.SubItems.Add("")
                    End If

                    If Not IsDBNull(dsRow("WEIGHT")) Then
                        Lvw.SubItems.Add(dsRow("WEIGHT"))
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If


                    If Not IsDBNull(dsRow("HEIGHT")) Then
                        Lvw.SubItems.Add(dsRow("HEIGHT"))

                        Try
                            ' BMI is weight divided by height in metres squared. For example, 65
                            ' kg and 160 cm give 65 / (1.6 × 1.6) = 65 / 2.56 = 25.39; a null
                            ' WEIGHT makes this throw, and the catch shows the error text.
                            strBmi = (dsRow("WEIGHT") / ((dsRow("HEIGHT") / 100) * (dsRow("HEIGHT") / 100))).ToString("0.00")
                            Lvw.SubItems.Add(strBmi)
                        Catch ex As Exception
                            Lvw.SubItems.Add("ข้อมูลผิดพลาด")
                        End Try
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dsRow("WAIST_CM")) Then
                        Lvw.SubItems.Add(dsRow("WAIST_CM"))
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                    ' Both readings must be present to show a blood pressure pair; if either is
                    ' missing the "not recorded" text is shown.
                    If Not IsDBNull(dsRow("SBP_1")) And Not IsDBNull(dsRow("DBP_1")) Then
                        Lvw.SubItems.Add(dsRow("SBP_1") & "/" & dsRow("DBP_1"))
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dsRow("SBP_2")) And Not IsDBNull(dsRow("DBP_2")) Then
                        Lvw.SubItems.Add(dsRow("SBP_2") & "/" & dsRow("DBP_2"))
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dsRow("BSLEVEL")) Then
                        Lvw.SubItems.Add(dsRow("BSLEVEL"))
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dsRow("BSTEST")) Then
                        ' Maps test codes 1 to 4 to their labels; any other non-null code leaves
                        ' the cell empty.
                        If dsRow("BSTEST") = "1" Then
                            Lvw.SubItems.Add("FPG")
                        ElseIf dsRow("BSTEST") = "2" Then
                            Lvw.SubItems.Add("PG")
                        ElseIf dsRow("BSTEST") = "3" Then
                            Lvw.SubItems.Add("CFPG")
                        ElseIf dsRow("BSTEST") = "4" Then
                            Lvw.SubItems.Add("CPG")
                        Else
                            Lvw.SubItems.Add("")
                        End If
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dsRow("PROVIDER")) Then
                        Lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsRow("PROVIDER")))
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(dsRow("SCREENPLACE")) Then
                        Lvw.SubItems.Add(dsRow("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dsRow("SCREENPLACE")))
                    Else
                        Lvw.SubItems.Add("ไม่บันทึก")
                    End If

                End If

                ' Of the colour steps below, the two ROWID checks between them apply to every row,
                ' so the final colour is green-yellow when a screening row was joined and pink
                ' when none was, and it becomes pink again when DATE_SERV lies outside tmpDate1 to
                ' tmpDate2.
                If Lvw.Index Mod 2 = 0 Then
                    Lvw.BackColor = Color.MintCream
                End If

                If IsDBNull(dsRow("ROWID")) Then
                    Lvw.BackColor = Color.LightPink
                End If

                If Not IsDBNull(dsRow("ROWID")) Then
                    Lvw.BackColor = Color.GreenYellow
                End If

                If Not IsDBNull(dsRow("DATE_SERV")) Then
                    ' Compares against the range strings set in ShowData2 just before this method
                    ' ran.
                    If dsRow("DATE_SERV") < tmpDate1 Or dsRow("DATE_SERV") > tmpDate2 Then
                        Lvw.BackColor = Color.LightPink
                    End If
                End If

                '--------------------------------------------------------------------------------------------------------------------------
                dtRow3("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dtRow3("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                ' FIELD3 is the row's position in the list starting at 1, so report numbering
                ' follows the query's sort order.
                dtRow3("FIELD3") = (i + 1).ToString
                dtRow3("FIELD4") = strName
                dtRow3("FIELD5") = strCID
                dtRow3("FIELD6") = dsRow("PID")
                dtRow3("FIELD7") = strAge
                dtRow3("FIELD8") = strHome
                dtRow3("FIELD9") = strDatescreen
                ' Builds both blood pressure pairs as one text, for example "130/85,128/82"; null
                ' parts become empty text.
                dtRow3("FIELD10") = dsRow("SBP_1") & "/" & dsRow("DBP_1") & "," & dsRow("SBP_2") & "/" & dsRow("DBP_2")
                dtRow3("FIELD11") = dsRow("BSLEVEL")
                dtRow3("FIELD12") = strBmi
                dtRow3("FIELD13") = dsRow("WAIST_CM")
                ' The report title follows the option button that was checked when the list was
                ' built.
                If optShow1.Checked Then
                    dtRow3("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงเบาหวานและความดันฯ"
                ElseIf optShow2.Checked Then
                    dtRow3("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ดำเนินการคัดกรองแล้ว"
                ElseIf optShow3.Checked Then
                    dtRow3("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ยังไม่ดำเนินการคัดกรอง"
                End If
                dtRow3("FIELD15") = dsRow("WEIGHT")
                dtRow3("FIELD16") = dsRow("HEIGHT")
                '--------------------------------------------------------------------------------------------------------------------------
                dtb3.Rows.Add(dtRow3)
            Next
            ListView2.EndUpdate()
            ' Attached only after every row is built, so that cmdPrintReport2_Click reads the full
            ' list at Tables(0).
            dsRpt.Tables.Add(dtb3)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim rpt As New frmReportView
        Dim TmpRateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The report file is loaded from the Reports folder under the application's startup path.
        rpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget.rdlc"
        rpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name defined inside the report file, or the
        ' report will not find its data.
        CurrentReportDataSource.Name = "DataSet20F"
        ' Uses the table built by DisplayData2; the button is enabled only after ShowData2 has
        ' returned rows.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1" the report is set up but no dialog is shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rpt.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim rpt As New frmReportView
        Dim TmpRateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        rpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNutri_1.rdlc"
        rpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' Uses the per-village table that DisplayData put in dsRpt2, bound under the dataset name
        ' that the report file defines.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        rpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' Same test switch as the other print button: when it is "1" no dialog is shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rpt.ShowDialog()
        End If
    End Sub
End Class
