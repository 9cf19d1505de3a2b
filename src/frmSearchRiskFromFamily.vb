' Flags people whose relatives have matching chronic records and lists them for follow-up.
' UpdateCIDChronic, run from cmdProcess, first copies each person's decoded CID into
' m_chronic.CID_CODE. It then runs eight queries that match people to chronic records of their
' father, of their mother, or of others sharing a father or mother, and upserts 'Y' into the
' matching DM_ or HT_ column of n_person_illness. ShowData2 reads those flags back, filtered by
' the minimum age in NumericUpDown1, and DisplayData2 renders them into ListView2. Double-clicking
' a row hands its PID to frmNcdscreenRiskReister through pPID and refreshes the list when that
' dialog closes.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports System.Drawing
Public Class frmSearchRiskFromFamily
    Dim ds As DataSet
    ''' <summary>
    ''' Receives the DataTable built by DisplayData2 once a fill loop finishes without error.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""
    ''' <summary>
    ''' The column order set here must match the order in which DisplayData2 adds subitems. ROWID
    ''' has width 0, so it stays in each item's text without being visible. Loading only shows the
    ''' flags already stored; they are recomputed only through cmdProcess.
    ''' </summary>
    Private Sub frmSearchRiskFromFamily_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("DM-แม่", 80, HorizontalAlignment.Center)
            .Columns.Add("DM-พ่อ", 80, HorizontalAlignment.Center)
            .Columns.Add("DM-พี่น้อง", 80, HorizontalAlignment.Center)
            .Columns.Add("HT-แม่", 80, HorizontalAlignment.Center)
            .Columns.Add("HT-พ่อ", 80, HorizontalAlignment.Center)
            .Columns.Add("HT-พี่น้อง", 80, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
        ShowData2()
    End Sub
    ''' <summary>
    ''' Every block here only ever writes 'Y', and no code path clears a flag, so the flags
    ''' accumulate across runs. Running it twice gives the same result, because each write is an
    ''' update-or-insert keyed on PID.
    ''' </summary>
    Private Sub UpdateCIDChronic()
        Cursor.Current = Cursors.WaitCursor
        ' Picks the chronic rows whose CID_CODE is NULL or empty, paired with the owning person's
        ' stored CID.
        Dim ds1 As DataSet = Lc_Business.SELECT_TABLE("A.ROWID,B.CID", "m_chronic A JOIN m_person B ON(A.PID = B.PID) ", " WHERE IFNULL(CID_CODE,'') = '' ")

        If ds1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                Dim rowid As String = ds1.Tables(0).Rows(i).Item("ROWID")
                ' The later queries compare m_person.FATHER and MOTHER against CID_CODE. A chronic
                ' row left without CID_CODE can never be matched as a parent's record.
                Lc_BusinessEntity.Updatem_table("m_chronic", " CID_CODE = '" & ModEnCrypt.Decode(ds1.Tables(0).Rows(i).Item("CID")) & "'", " ROWID = '" & rowid & "'")
            Next
        End If
        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################

        Dim dffa As DataSet = Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.FATHER = B.CID_CODE) ",
                                                       " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                                       " ) " &
                                                       " ")
        ' dffa holds people whose FATHER equals the CID_CODE of an m_chronic row that has CHRONIC
        ' containing E10 through E14 and STATUS_AF other than '8'. It is narrowed by TYPEAREA '1'
        ' or '3' and DISCHARGE '9', and drops any PID having an m_chronic row whose l_chronic code
        ' has DMHT 'Y' and TYPEDISCH '03'.
        If dffa.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dffa.Tables(0).Rows.Count - 1
                ' This is an update-or-insert on n_person_illness keyed by PID. If PID 100 already
                ' has a row, only DM_FATHER is set to 'Y'. Otherwise a new row is inserted. The
                ' same PID appearing twice in dffa just repeats the update.
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & dffa.Tables(0).Rows(i).Item("PID") & "' ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_FATHER = 'Y'", " PID = '" & dffa.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    ' The insert supplies only PID and this one flag, so the other flag columns
                    ' take whatever the table gives by default.
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_FATHER)", "'" & dffa.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If
        ' Empties the result set before the next block builds its own.
        dffa.Clear()
        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################
        Dim dfma As DataSet = Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.MOTHER = B.CID_CODE) ",
                                                       " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                                       " ) ")
        ' Same matching as the father block, but joined on MOTHER, and it sets DM_MOTHER.
        If dfma.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dfma.Tables(0).Rows.Count - 1
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & dfma.Tables(0).Rows(i).Item("PID") & "'  ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_MOTHER = 'Y'", " PID = '" & dfma.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_MOTHER)", "'" & dfma.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If
        dfma.Clear()

        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################
        Dim dfsther As DataSet = Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT FATHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND IFNULL(FATHER,'') <> '' ) AS ch ON(pe.FATHER = ch.FATHER) ",
                                              " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                              " ) AND DISCHARGE = '9' " &
                                              " ")

        ' The subquery gathers the FATHER values of people who have their own matching m_chronic
        ' row. The join then returns every person with that same FATHER, the affected person
        ' included, unless the NOT IN clause removes them. Several affected siblings produce
        ' repeated PIDs, which the update-or-insert absorbs.
        If dfsther.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dfsther.Tables(0).Rows.Count - 1
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & dfsther.Tables(0).Rows(i).Item("PID") & "'  " &
                                                                " ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_FAMILY = 'Y'", " PID = '" & dfsther.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_FAMILY)", "'" & dfsther.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If
        dfsther.Clear()

        Dim dfmoth As DataSet = Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT MOTHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND IFNULL(MOTHER,'') <> '' ) AS ch ON(pe.MOTHER = ch.MOTHER) ",
                                              " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                              " ) AND DISCHARGE = '9'  " &
                                              " ")

        ' Mirrors the sibling block via MOTHER and writes the same DM_FAMILY column. A person
        ' matched through either parent ends up with one 'Y'.
        If dfmoth.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dfmoth.Tables(0).Rows.Count - 1
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & dfmoth.Tables(0).Rows(i).Item("PID") & "'   ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "DM_FAMILY = 'Y'", " PID = '" & dfmoth.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,DM_FAMILY)", "'" & dfmoth.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If
        dfmoth.Clear()
        '##################################################################################################################################################################################################
        '##################################################################################################################################################################################################
        '##################################################################################################################################################################################################
        Dim htfa As DataSet = Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.FATHER = B.CID_CODE) ",
                                                       " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                                       " ) ")
        ' Same father matching as dffa, but CHRONIC only has to contain I1 anywhere, so both 'I10'
        ' and 'I15' match. The result goes to HT_FATHER instead of a DM_ column.
        If htfa.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To htfa.Tables(0).Rows.Count - 1
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & htfa.Tables(0).Rows(i).Item("PID") & "'  ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_FATHER = 'Y'", " PID = '" & htfa.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_FATHER)", "'" & htfa.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If
        htfa.Clear()

        Dim htma As DataSet = Lc_Business.SELECT_TABLE("A.PID", " m_person A JOIN m_chronic B ON(A.MOTHER = B.CID_CODE) ",
                                                       " WHERE TYPEAREA IN('1','3') AND B.STATUS_AF <> '8' AND  (CHRONIC LIKE '%I1%') AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                                       " ) ")
        ' Mother counterpart of the previous block, setting HT_MOTHER.
        If htma.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To htma.Tables(0).Rows.Count - 1
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & htma.Tables(0).Rows(i).Item("PID") & "'    ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_MOTHER = 'Y'", " PID = '" & htma.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_MOTHER)", "'" & htma.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If
        htma.Clear()
        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################
        '###########################################################################################################################################################################################
        Dim htfather As DataSet = Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT FATHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%') AND IFNULL(FATHER,'') <> '' ) AS ch ON(pe.FATHER = ch.FATHER) ",
                                              " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                              " )  AND DISCHARGE = '9' ")

        ' Sibling matching through a shared FATHER with the I1 pattern, setting HT_FAMILY.
        If htfather.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To htfather.Tables(0).Rows.Count - 1
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & htfather.Tables(0).Rows(i).Item("PID") & "'  ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_FAMILY = 'Y'", " PID = '" & htfather.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_FAMILY)", "'" & htfather.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If
        htfather.Clear()

        Dim htmother As DataSet = Lc_Business.SELECT_TABLE("PID", " m_person pe JOIN (SELECT MOTHER FROM m_person a JOIN m_chronic b ON(a.PID = b.PID) WHERE TYPEAREA IN('1','3') AND b.STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%') AND IFNULL(MOTHER,'') <> '' ) AS ch ON(pe.MOTHER = ch.MOTHER) ",
                                              " WHERE  TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic ch JOIN l_chronic ch2 ON(ch.CHRONIC = ch2.CODE) WHERE DMHT = 'Y' AND TYPEDISCH = '03' " &
                                              " ) AND DISCHARGE = '9' ")

        ' Sibling matching through a shared MOTHER with the I1 pattern, writing the same HT_FAMILY
        ' column as the father-side block.
        If htmother.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To htmother.Tables(0).Rows.Count - 1
                Dim dschk As DataSet = Lc_Business.SELECT_TABLE("PID", " n_person_illness ", " WHERE PID = '" & htmother.Tables(0).Rows(i).Item("PID") & "'  ")
                If dschk.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" n_person_illness ", "HT_FAMILY = 'Y'", " PID = '" & htmother.Tables(0).Rows(i).Item("PID") & "'")
                Else
                    Lc_BusinessEntity.Insertm_table("n_person_illness (PID,HT_FAMILY)", "'" & htmother.Tables(0).Rows(i).Item("PID") & "','Y'")
                End If
            Next
        End If


        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads every person who has at least one family flag and meets the age threshold, then hands
    ''' the rows to DisplayData2 and updates the count label.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' Turns the database date into a Gregorian yyyyMMdd string by taking 543 off the leading
        ' four-digit year. For example, "25670315" becomes 2567-543 = 2024 followed by "0315",
        ' giving "20240315".
        Dim tmpDate As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim tmptext As String = ""
        Dim tmptext2 As String = ""
        Dim strCnd As String
        Dim strDate As String


        strCnd = ""
        strDate = ""
        ' Computes age in whole years in SQL: the year difference, minus 1 when today's month-day
        ' is still before the birth month-day. With today 20240315 and BIRTH 1990-06-01, that is
        ' 2024-1990 = 34, minus 1 because '00-03-15' < '00-06-01', so 33. That is then compared
        ' against NumericUpDown1. tmpDate goes into the SQL unquoted, as a number.
        strDate = " AND ((DATE_FORMAT(" & tmpDate & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & NumericUpDown1.Value & " )"
        ' The inner join keeps only people who already have an n_person_illness row. IFNULL turns
        ' missing flags into '', so DisplayData2 can add them to the grid without DBNull checks.
        ds = Lc_Business.SELECT_TABLE("A.ROWID,A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(DM_MOTHER,'') AS DM_MOTHER,IFNULL(DM_FATHER,'') AS DM_FATHER,IFNULL(DM_FAMILY,'') AS DM_FAMILY,IFNULL(HT_MOTHER,'') AS HT_MOTHER,IFNULL(HT_FATHER,'') AS HT_FATHER,IFNULL(HT_FAMILY,'') AS HT_FAMILY",
                                      "m_person A JOIN n_person_illness B ON(A.PID = B.PID)  ", " WHERE TYPEAREA IN('1','3') AND DISCHARGE = '9' " & strDate & "  AND (IFNULL(DM_MOTHER,'') = 'Y' OR IFNULL(DM_FATHER,'') = 'Y' OR IFNULL(DM_FAMILY,'') = 'Y' OR IFNULL(HT_MOTHER,'') = 'Y' OR IFNULL(HT_FATHER,'') = 'Y' OR IFNULL(HT_FAMILY,'') = 'Y') ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The "#,##0" format groups thousands, so 1234 rows show as "1,234".
            Label17.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0").ToString + " รายการ"
        Else
            ' DisplayData2 is skipped when there are no rows, so the stale list has to be emptied
            ' here.
            ListView2.Items.Clear()

            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds ListView2 with one item per row of ds. Each row also triggers lookups for the
    ''' prename, the address and NCD screen registration, so fill time grows with the number of
    ''' rows.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ListViewRows() As String = Nothing
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12, dc13, dc14, dc15, dc16 As DataColumn
        Dim dr1 As DataRow
        Dim tmptext As String = ""
        Dim dt As New DataTable
        Dim lvitem As ListViewItem
        Dim age As String = ""
        Dim pid As String = ""

        ' dt gets 16 string columns. It is never given rows here, only attached to dsRpt after the
        ' loop.
        dt.Clear()
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dc15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dc16 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dt.Columns.Add(dc1)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc14)
        dt.Columns.Add(dc15)
        dt.Columns.Add(dc16)

        Dim cid As String = ""
        Dim tname1 As String = ""

        Dim chkr_gd As DataSet
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while items are added, and EndUpdate below redraws
            ' once.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim objrow As DataRow = ds.Tables(0).Rows(i)
                ' Clearing inside the loop still leaves dsRpt empty before dt is added at the end.
                ' Because dt is created new on each call, it belongs to no other DataSet when it
                ' is added.
                dsRpt.Tables.Clear()
                dr1 = dt.NewRow
                ' ROWID becomes the item text, the hidden column 0.
                If Not IsDBNull(objrow("ROWID")) Then
                    lvitem = ListView2.Items.Add(objrow("ROWID"))
                Else
                    lvitem = ListView2.Items.Add("")
                End If
                If Not IsDBNull(objrow("PID")) Then
                    lvitem.SubItems.Add(objrow("PID"))
                    ' pid is remembered so the error caption can name the row being processed.
                    pid = objrow("PID")
                Else
                    lvitem.SubItems.Add("-")
                End If
                If Not IsDBNull(objrow("HN")) Then
                    lvitem.SubItems.Add(objrow("HN"))
                Else
                    lvitem.SubItems.Add("-")
                End If
                If Not IsDBNull(objrow("CID")) Then
                    ' If decoding fails, the cell shows "ข้อมูลผิดพลาด" (data error) instead of
                    ' aborting the whole fill.
                    Try

                        lvitem.SubItems.Add(ModEnCrypt.Decode(objrow("CID")))
                        cid = ModEnCrypt.Decode(objrow("CID"))
                    Catch ex As Exception
                        lvitem.SubItems.Add("ข้อมูลผิดพลาด")
                        cid = ""
                    End Try

                Else
                    lvitem.SubItems.Add("-")
                End If

                ' The prename text is placed directly in front of the decoded first name, with no
                ' space between them.
                If Not IsDBNull(objrow("PRENAME")) Then
                    tmptext = Lc_Business.SELECT_NAME_PRENAME(objrow("PRENAME"))
                End If

                ' A decoding failure in either NAME or LNAME replaces the whole name cell with the
                ' error text.
                Try

                    lvitem.SubItems.Add(tmptext & ModEnCrypt.Decode(objrow("NAME")) & " " & ModEnCrypt.Decode(objrow("LNAME")))
                    tname1 = tmptext & ModEnCrypt.Decode(objrow("NAME")) & " " & ModEnCrypt.Decode(objrow("LNAME"))
                Catch ex As Exception
                    lvitem.SubItems.Add("ข้อมูลผิดพลาด")
                    tname1 = ""
                End Try
                If IsDBNull(objrow("BIRTH")) Then
                    lvitem.SubItems.Add("")
                Else
                    ' Adds 543 to the leading year of BIRTH's string form. For example, "19900601"
                    ' becomes "25330601". This assumes the string starts with a four-digit year
                    ' followed by month and day.
                    Dim strDate As String = CDbl(objrow("BIRTH").ToString.Substring(0, 4)) + 543 & objrow("BIRTH").ToString.Substring(4, 4)
                    ' The parse uses the current culture. The resulting calendar date, and whether
                    ' it falls before Date.Now, therefore depends on how that culture reads the
                    ' shifted year.
                    Dim datepp2 As DateTime = DateTime.ParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    ' The birth date and age are filled only when CheckDate accepts the dd/MM/yyyy
                    ' form. Otherwise two blank subitems keep the following columns aligned.
                    If CheckDate(datepp2.ToString("dd/MM/yyyy")) = True Then
                        Dim dateBirth = DateTime.ParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                        Dim myAge1 As Integer = 0
                        Dim myAge2 As Integer = 0
                        Dim myAge3 As Integer = 0
                        Dim age4 As String = Nothing
                        If dateBirth < Date.Now Then
                            ' Turns the elapsed time into a date counted from 0001-01-01, then
                            ' subtracts one from each part. A 400-day gap gives 0002-02-05, which
                            ' reads as 1 year, 1 month, 4 days.
                            Dim age11 As Date = New Date(Date.Now.Subtract(dateBirth).Ticks())
                            myAge1 = (age11.Year - 1)
                            myAge2 = (age11.Month - 1)
                            myAge3 = (age11.Day - 1)
                            age4 = myAge1.ToString() & " ปี " & myAge2.ToString() & " เดือน " & myAge3.ToString() & " วัน "
                            age = myAge1.ToString()
                        Else
                            ' A birth date not earlier than now shows "วันเดือนปีเกิดไม่ถูกต้อง"
                            ' (invalid birth date) in place of an age.
                            age4 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvitem.SubItems.Add(datepp2.ToString("d MMM yyyy"))
                        lvitem.SubItems.Add(age4)
                    Else
                        lvitem.SubItems.Add("")
                        lvitem.SubItems.Add("")
                    End If
                End If

                ' Looks up the address per PID, one query per row.
                lvitem.SubItems.Add(Lc_Business.SELECT_NAME_ADDRESS_PID(objrow("PID")))
                ' The six flag columns show the stored values as they are, either 'Y' or '' after
                ' IFNULL.
                lvitem.SubItems.Add(objrow("DM_MOTHER"))
                lvitem.SubItems.Add(objrow("DM_FATHER"))
                lvitem.SubItems.Add(objrow("DM_FAMILY"))

                lvitem.SubItems.Add(objrow("HT_MOTHER"))
                lvitem.SubItems.Add(objrow("HT_FATHER"))
                lvitem.SubItems.Add(objrow("HT_FAMILY"))

                ' Even-indexed rows get MintCream striping.
                If lvitem.Index Mod 2 = 0 Then lvitem.BackColor = Color.MintCream
                ' A row found in m_ncdscreen_regis with STATUS_AF '1' overrides the striping with
                ' GreenYellow, marking people who are already registered.
                chkr_gd = Lc_Business.SELECT_TABLE("PID", " m_ncdscreen_regis ", " WHERE STATUS_AF = '1' AND PID = '" & objrow("PID") & "' ")
                If chkr_gd.Tables(0).Rows.Count > 0 Then lvitem.BackColor = Color.GreenYellow

            Next
            ListView2.EndUpdate()

            ' Only reached when the loop finishes. An exception skips it and shows the message
            ' instead.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            ' The caption carries the last non-null PID seen, which points to the row that failed
            ' or the one just before it.
            MessageBox.Show(ex.Message, "Error002 " & pid, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes the flags first so that ShowData2 lists the freshly written values.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        UpdateCIDChronic()
        ShowData2()
    End Sub
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        ' With several rows selected, pPID ends up holding the last selected PID. SubItems(1) is
        ' the PID column, per the order set in Load. With nothing selected, pPID keeps its earlier
        ' value.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim lvitem As ListViewItem = ListView2.SelectedItems(i)
            pPID = lvitem.SubItems(1).Text
        Next

        ' ShowDialog blocks until the registration form closes, so the reset and refresh below run
        ' afterwards.
        Dim frm As New frmNcdscreenRiskReister
        frm.ShowDialog()
        ' Clearing pPID and pROWID keeps the next open from reusing this person. The refresh shows
        ' changes made in the dialog, such as a row turning GreenYellow after registration.
        pROWID = ""
        pPID = ""
        ShowData2()

    End Sub
End Class
